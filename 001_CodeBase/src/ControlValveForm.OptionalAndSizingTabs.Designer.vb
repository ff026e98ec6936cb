Partial Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

	Private Sub InitializeComponentPart4()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlValveForm))
		FRM_ApplyTransient.Controls.Add(OPT_ApplyTransient_None)
		Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ApplyTransient.Location = New System.Drawing.Point(11, 16)
		Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
		Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ApplyTransient.Size = New System.Drawing.Size(330, 63)
		Me.FRM_ApplyTransient.TabIndex = 143
		Me.FRM_ApplyTransient.TabStop = False
		Me.FRM_ApplyTransient.Text = "Transient Special Condition"
		Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 36)
		Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
		Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
		Me.OPT_ApplyTransient_Ignore.TabIndex = 145
		Me.OPT_ApplyTransient_Ignore.TabStop = True
		Me.OPT_ApplyTransient_Ignore.Tag = "1"
		Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
		Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
		Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 17)
		Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
		Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
		Me.OPT_ApplyTransient_None.TabIndex = 144
		Me.OPT_ApplyTransient_None.TabStop = True
		Me.OPT_ApplyTransient_None.Tag = "0"
		Me.OPT_ApplyTransient_None.Text = "&None"
		Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
		Me.TAB_Optional.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_3)
		Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Optional.Name = "TAB_Optional"
		Me.TAB_Optional.Size = New System.Drawing.Size(747, 369)
		Me.TAB_Optional.TabIndex = 3
		Me.TAB_Optional.Text = "O&ptional"
		Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_OpenPct)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Display)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_InitialPressure)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Design)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Icon)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_SpecialCondition)
		Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
		Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_3.Size = New System.Drawing.Size(747, 369)
		Me._FRM_TabFolder_3.TabIndex = 105
		Me._FRM_TabFolder_3.Text = "Frame1"
		Me.FRM_OpenPct.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_OpenPct.Controls.Add(Me.PIC_PctOpenButton)
		Me.FRM_OpenPct.Controls.Add(Me.CMB_AutofillGrid)
		Me.FRM_OpenPct.Controls.Add(Me.BTN_AutofillGrid)
		Me.FRM_OpenPct.Controls.Add(Me.TXT_Check)
		Me.FRM_OpenPct.Controls.Add(Me.CMB_FlowAreaUnits)
		Me.FRM_OpenPct.Controls.Add(Me.BTN_ShowCVOpenPctGraph)
		Me.FRM_OpenPct.Controls.Add(Me.GRD_PctOpen)
		Me.FRM_OpenPct.Controls.Add(Me.BTN_EditLossGrid)
		Me.FRM_OpenPct.Controls.Add(Me.LBL_OptionalColor)
		Me.FRM_OpenPct.Controls.Add(Me.LBL_Autofill)
		Me.FRM_OpenPct.Controls.Add(Me.LBL_FlowAreaUnits)
		Me.FRM_OpenPct.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_OpenPct.Location = New System.Drawing.Point(239, 103)
		Me.FRM_OpenPct.Name = "FRM_OpenPct"
		Me.FRM_OpenPct.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_OpenPct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_OpenPct.Size = New System.Drawing.Size(451, 182)
		Me.FRM_OpenPct.TabIndex = 130
		Me.FRM_OpenPct.TabStop = False
		Me.FRM_OpenPct.Text = "Open Percentage Data"
		Me.PIC_PctOpenButton.BackColor = System.Drawing.SystemColors.Control
		Me.PIC_PctOpenButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.PIC_PctOpenButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PIC_PctOpenButton.Image = CType(resources.GetObject("PIC_PctOpenButton.Image"), System.Drawing.Image)
		Me.PIC_PctOpenButton.Location = New System.Drawing.Point(417, 34)
		Me.PIC_PctOpenButton.Name = "PIC_PctOpenButton"
		Me.PIC_PctOpenButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PIC_PctOpenButton.Size = New System.Drawing.Size(13, 9)
		Me.PIC_PctOpenButton.TabIndex = 190
		Me.PIC_PctOpenButton.TabStop = False
		Me.CMB_AutofillGrid.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_AutofillGrid.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_AutofillGrid.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_AutofillGrid.Location = New System.Drawing.Point(325, 148)
		Me.CMB_AutofillGrid.Name = "CMB_AutofillGrid"
		Me.CMB_AutofillGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_AutofillGrid.Size = New System.Drawing.Size(54, 21)
		Me.CMB_AutofillGrid.TabIndex = 135
		Me.BTN_AutofillGrid.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_AutofillGrid.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_AutofillGrid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_AutofillGrid.Location = New System.Drawing.Point(384, 147)
		Me.BTN_AutofillGrid.Name = "BTN_AutofillGrid"
		Me.BTN_AutofillGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_AutofillGrid.Size = New System.Drawing.Size(58, 21)
		Me.BTN_AutofillGrid.TabIndex = 134
		Me.BTN_AutofillGrid.Text = "Autofill"
		Me.BTN_AutofillGrid.UseVisualStyleBackColor = False
		Me.TXT_Check.AcceptsReturn = True
		Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Check.Location = New System.Drawing.Point(168, 7)
		Me.TXT_Check.MaxLength = 0
		Me.TXT_Check.Name = "TXT_Check"
		Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Check.Size = New System.Drawing.Size(49, 20)
		Me.TXT_Check.TabIndex = 133
		Me.TXT_Check.Visible = False
		Me.CMB_FlowAreaUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FlowAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FlowAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FlowAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FlowAreaUnits.Location = New System.Drawing.Point(101, 148)
		Me.CMB_FlowAreaUnits.Name = "CMB_FlowAreaUnits"
		Me.CMB_FlowAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FlowAreaUnits.Size = New System.Drawing.Size(98, 21)
		Me.CMB_FlowAreaUnits.TabIndex = 132
		Me.BTN_ShowCVOpenPctGraph.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ShowCVOpenPctGraph.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ShowCVOpenPctGraph.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ShowCVOpenPctGraph.Location = New System.Drawing.Point(360, 54)
		Me.BTN_ShowCVOpenPctGraph.Name = "BTN_ShowCVOpenPctGraph"
		Me.BTN_ShowCVOpenPctGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ShowCVOpenPctGraph.Size = New System.Drawing.Size(83, 21)
		Me.BTN_ShowCVOpenPctGraph.TabIndex = 131
		Me.BTN_ShowCVOpenPctGraph.Text = "Sho&w Graph..."
		Me.BTN_ShowCVOpenPctGraph.UseVisualStyleBackColor = False
		Me.GRD_PctOpen.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.GRD_PctOpen.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_PctOpen.ExtendLastCol = True
		Me.GRD_PctOpen.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_PctOpen.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_PctOpen.Location = New System.Drawing.Point(12, 27)
		Me.GRD_PctOpen.Name = "GRD_PctOpen"
		Me.GRD_PctOpen.NodeClosedPicture = Nothing
		Me.GRD_PctOpen.NodeOpenPicture = Nothing
		Me.GRD_PctOpen.OutlineCol = -1
		Me.GRD_PctOpen.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_PctOpen.Size = New System.Drawing.Size(270, 105)
		Me.GRD_PctOpen.TabIndex = 137
		Me.GRD_PctOpen.TreeColor = System.Drawing.Color.DarkGray
		Me.BTN_EditLossGrid.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_EditLossGrid.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_EditLossGrid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_EditLossGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.BTN_EditLossGrid.Location = New System.Drawing.Point(360, 27)
		Me.BTN_EditLossGrid.Name = "BTN_EditLossGrid"
		Me.BTN_EditLossGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_EditLossGrid.Size = New System.Drawing.Size(83, 21)
		Me.BTN_EditLossGrid.TabIndex = 138
		Me.BTN_EditLossGrid.Text = "Edit Table"
		Me.BTN_EditLossGrid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_EditLossGrid.UseVisualStyleBackColor = False
		Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LBL_OptionalColor.Location = New System.Drawing.Point(352, 125)
		Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
		Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
		Me.LBL_OptionalColor.TabIndex = 141
		Me.LBL_OptionalColor.Text = "Optional Data"
		Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.LBL_Autofill.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Autofill.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Autofill.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Autofill.Location = New System.Drawing.Point(220, 152)
		Me.LBL_Autofill.Name = "LBL_Autofill"
		Me.LBL_Autofill.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Autofill.Size = New System.Drawing.Size(115, 14)
		Me.LBL_Autofill.TabIndex = 140
		Me.LBL_Autofill.Text = "Open Pct Increment:"
		Me.LBL_FlowAreaUnits.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_FlowAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_FlowAreaUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_FlowAreaUnits.Location = New System.Drawing.Point(12, 152)
		Me.LBL_FlowAreaUnits.Name = "LBL_FlowAreaUnits"
		Me.LBL_FlowAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_FlowAreaUnits.Size = New System.Drawing.Size(95, 14)
		Me.LBL_FlowAreaUnits.TabIndex = 139
		Me.LBL_FlowAreaUnits.Text = "Flow Area Units:"
		Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
		Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Display.Location = New System.Drawing.Point(239, 11)
		Me.FRM_Display.Name = "FRM_Display"
		Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Display.Size = New System.Drawing.Size(149, 85)
		Me.FRM_Display.TabIndex = 127
		Me.FRM_Display.TabStop = False
		Me.FRM_Display.Text = "Display on Workspace"
		Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
		Me.CHK_DisplayName.Name = "CHK_DisplayName"
		Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
		Me.CHK_DisplayName.TabIndex = 129
		Me.CHK_DisplayName.Text = "J&unction Name"
		Me.CHK_DisplayName.UseVisualStyleBackColor = False
		Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
		Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
		Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
		Me.CHK_DisplayNumber.TabIndex = 128
		Me.CHK_DisplayNumber.Text = "Junction Numb&er"
		Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
		Me.FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Head)
		Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Pressure)
		Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialPressure)
		Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialPressureUnits)
		Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialTemperatureUnits)
		Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialTemperature)
		Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialTemperature)
		Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialPressure)
		Me.FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_InitialPressure.Location = New System.Drawing.Point(17, 11)
		Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
		Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
		Me.FRM_InitialPressure.TabIndex = 118
		Me.FRM_InitialPressure.TabStop = False
		Me.FRM_InitialPressure.Text = "Initial Guesses"
		Me.OPT_InitialPressure_Head.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_InitialPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_InitialPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_InitialPressure_Head.Location = New System.Drawing.Point(16, 16)
		Me.OPT_InitialPressure_Head.Name = "OPT_InitialPressure_Head"
		Me.OPT_InitialPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_InitialPressure_Head.Size = New System.Drawing.Size(82, 17)
		Me.OPT_InitialPressure_Head.TabIndex = 124
		Me.OPT_InitialPressure_Head.TabStop = True
		Me.OPT_InitialPressure_Head.Tag = "0"
		Me.OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
		Me.OPT_InitialPressure_Head.UseVisualStyleBackColor = False
		Me.OPT_InitialPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_InitialPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_InitialPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_InitialPressure_Pressure.Location = New System.Drawing.Point(107, 16)
		Me.OPT_InitialPressure_Pressure.Name = "OPT_InitialPressure_Pressure"
		Me.OPT_InitialPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_InitialPressure_Pressure.Size = New System.Drawing.Size(73, 17)
		Me.OPT_InitialPressure_Pressure.TabIndex = 123
		Me.OPT_InitialPressure_Pressure.TabStop = True
		Me.OPT_InitialPressure_Pressure.Tag = "1"
		Me.OPT_InitialPressure_Pressure.Text = "Pressu&re"
		Me.OPT_InitialPressure_Pressure.UseVisualStyleBackColor = False
		Me.TXT_InitialPressure.AcceptsReturn = True
		Me.TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_InitialPressure.Location = New System.Drawing.Point(14, 35)
		Me.TXT_InitialPressure.MaxLength = 0
		Me.TXT_InitialPressure.Name = "TXT_InitialPressure"
		Me.TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_InitialPressure.Size = New System.Drawing.Size(67, 20)
		Me.TXT_InitialPressure.TabIndex = 122
		Me.CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 35)
		Me.CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
		Me.CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_InitialPressureUnits.TabIndex = 121
		Me.CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 73)
		Me.CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
		Me.CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_InitialTemperatureUnits.TabIndex = 120
		Me.TXT_InitialTemperature.AcceptsReturn = True
		Me.TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_InitialTemperature.Location = New System.Drawing.Point(14, 73)
		Me.TXT_InitialTemperature.MaxLength = 0
		Me.TXT_InitialTemperature.Name = "TXT_InitialTemperature"
		Me.TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_InitialTemperature.Size = New System.Drawing.Size(67, 20)
		Me.TXT_InitialTemperature.TabIndex = 119
		Me.LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InitialTemperature.Location = New System.Drawing.Point(15, 58)
		Me.LBL_InitialTemperature.Name = "LBL_InitialTemperature"
		Me.LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InitialTemperature.Size = New System.Drawing.Size(135, 13)
		Me.LBL_InitialTemperature.TabIndex = 126
		Me.LBL_InitialTemperature.Text = "Initial Temperatu&re:"
		Me.LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InitialPressure.Location = New System.Drawing.Point(15, 19)
		Me.LBL_InitialPressure.Name = "LBL_InitialPressure"
		Me.LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InitialPressure.Size = New System.Drawing.Size(135, 13)
		Me.LBL_InitialPressure.TabIndex = 125
		Me.LBL_InitialPressure.Text = "Initial Pressu&re:"
		Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactor)
		Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Design.Location = New System.Drawing.Point(17, 117)
		Me.FRM_Design.Name = "FRM_Design"
		Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
		Me.FRM_Design.TabIndex = 115
		Me.FRM_Design.TabStop = False
		Me.FRM_Design.Text = "Design Factor"
		Me.TXT_DesignFactorJct.AcceptsReturn = True
		Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
		Me.TXT_DesignFactorJct.MaxLength = 0
		Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
		Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 20)
		Me.TXT_DesignFactorJct.TabIndex = 116
		Me.TXT_DesignFactorJct.Text = "1"
		Me.LBL_DesignFactor.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactor.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactor.Location = New System.Drawing.Point(16, 21)
		Me.LBL_DesignFactor.Name = "LBL_DesignFactor"
		Me.LBL_DesignFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactor.Size = New System.Drawing.Size(133, 17)
		Me.LBL_DesignFactor.TabIndex = 117
		Me.LBL_DesignFactor.Text = "Junction &Friction Loss:"
		Me.FRM_Icon.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Icon.Controls.Add(Me.CHK_DefaultIconSize)
		Me.FRM_Icon.Controls.Add(Me.CMB_IconSize)
		Me.FRM_Icon.Controls.Add(Me.BTN_ChangeIcon)
		Me.FRM_Icon.Controls.Add(Me.LBL_IconSize)
		Me.FRM_Icon.Controls.Add(Me.IMG_Icon)
		Me.FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Icon.Location = New System.Drawing.Point(17, 167)
		Me.FRM_Icon.Name = "FRM_Icon"
		Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
		Me.FRM_Icon.TabIndex = 110
		Me.FRM_Icon.TabStop = False
		Me.FRM_Icon.Text = "Workspace Icon"
		Me.CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DefaultIconSize.Checked = True
		Me.CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
		Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
		Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
		Me.CHK_DefaultIconSize.TabIndex = 113
		Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
		Me.CHK_DefaultIconSize.UseVisualStyleBackColor = False
		Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_IconSize.Enabled = False
		Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_IconSize.Location = New System.Drawing.Point(123, 72)
		Me.CMB_IconSize.Name = "CMB_IconSize"
		Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
		Me.CMB_IconSize.TabIndex = 112
		Me.BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
		Me.BTN_ChangeIcon.Name = "BTN_ChangeIcon"
		Me.BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
		Me.BTN_ChangeIcon.TabIndex = 111
		Me.BTN_ChangeIcon.Text = "Change &Icon..."
		Me.BTN_ChangeIcon.UseVisualStyleBackColor = False
		Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_IconSize.Enabled = False
		Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_IconSize.Location = New System.Drawing.Point(33, 75)
		Me.LBL_IconSize.Name = "LBL_IconSize"
		Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
		Me.LBL_IconSize.TabIndex = 114
		Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
		Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
		Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
		Me.IMG_Icon.Name = "IMG_Icon"
		Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
		Me.IMG_Icon.TabIndex = 115
		Me.IMG_Icon.TabStop = False
		Me.FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_NoControl)
		Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_Closed)
		Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_None)
		Me.FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_SpecialCondition.Location = New System.Drawing.Point(402, 11)
		Me.FRM_SpecialCondition.Name = "FRM_SpecialCondition"
		Me.FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_SpecialCondition.Size = New System.Drawing.Size(193, 85)
		Me.FRM_SpecialCondition.TabIndex = 106
		Me.FRM_SpecialCondition.TabStop = False
		Me.FRM_SpecialCondition.Text = "Special Condition"
		Me.OPT_SpecialCondition_NoControl.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_SpecialCondition_NoControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_SpecialCondition_NoControl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_SpecialCondition_NoControl.Location = New System.Drawing.Point(13, 58)
		Me.OPT_SpecialCondition_NoControl.Name = "OPT_SpecialCondition_NoControl"
		Me.OPT_SpecialCondition_NoControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_SpecialCondition_NoControl.Size = New System.Drawing.Size(147, 19)
		Me.OPT_SpecialCondition_NoControl.TabIndex = 109
		Me.OPT_SpecialCondition_NoControl.TabStop = True
		Me.OPT_SpecialCondition_NoControl.Tag = "2"
		Me.OPT_SpecialCondition_NoControl.Text = "Fully Open - &No Control (can regain control)"
		Me.OPT_SpecialCondition_NoControl.UseVisualStyleBackColor = False
		Me.OPT_SpecialCondition_Closed.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_SpecialCondition_Closed.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_SpecialCondition_Closed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_SpecialCondition_Closed.Location = New System.Drawing.Point(13, 38)
		Me.OPT_SpecialCondition_Closed.Name = "OPT_SpecialCondition_Closed"
		Me.OPT_SpecialCondition_Closed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_SpecialCondition_Closed.Size = New System.Drawing.Size(147, 19)
		Me.OPT_SpecialCondition_Closed.TabIndex = 108
		Me.OPT_SpecialCondition_Closed.TabStop = True
		Me.OPT_SpecialCondition_Closed.Tag = "1"
		Me.OPT_SpecialCondition_Closed.Text = "Closed"
		Me.OPT_SpecialCondition_Closed.UseVisualStyleBackColor = False
		Me.OPT_SpecialCondition_None.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_SpecialCondition_None.Checked = True
		Me.OPT_SpecialCondition_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_SpecialCondition_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_SpecialCondition_None.Location = New System.Drawing.Point(13, 18)
		Me.OPT_SpecialCondition_None.Name = "OPT_SpecialCondition_None"
		Me.OPT_SpecialCondition_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_SpecialCondition_None.Size = New System.Drawing.Size(71, 19)
		Me.OPT_SpecialCondition_None.TabIndex = 107
		Me.OPT_SpecialCondition_None.TabStop = True
		Me.OPT_SpecialCondition_None.Tag = "0"
		Me.OPT_SpecialCondition_None.Text = "&None"
		Me.OPT_SpecialCondition_None.UseVisualStyleBackColor = False
		Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
		Me.TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
		Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
		Me.TAB_DesignAlerts.Size = New System.Drawing.Size(747, 369)
		Me.TAB_DesignAlerts.TabIndex = 7
		Me.TAB_DesignAlerts.Text = "&Design Alerts"
		Me._FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_DesignAlerts.Controls.Add(Me.Label1)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAInvert)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAAll)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DANone)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAManager)
		Me._FRM_DesignAlerts.Controls.Add(Me.LST_DesignAlerts)
		Me._FRM_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_DesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_DesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_DesignAlerts.Location = New System.Drawing.Point(0, 0)
		Me._FRM_DesignAlerts.Name = "_FRM_DesignAlerts"
		Me._FRM_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_DesignAlerts.Size = New System.Drawing.Size(747, 369)
		Me._FRM_DesignAlerts.TabIndex = 89
		Me._FRM_DesignAlerts.Text = "Frame1"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(26, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(185, 14)
		Me.Label1.TabIndex = 180
		Me.Label1.Text = "D&efined Design Alerts:"
		Me.BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DAInvert.Location = New System.Drawing.Point(110, 191)
		Me.BTN_DAInvert.Name = "BTN_DAInvert"
		Me.BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
		Me.BTN_DAInvert.TabIndex = 177
		Me.BTN_DAInvert.Text = "Invert"
		Me.BTN_DAInvert.UseVisualStyleBackColor = False
		Me.BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DAAll.Location = New System.Drawing.Point(28, 191)
		Me.BTN_DAAll.Name = "BTN_DAAll"
		Me.BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAAll.Size = New System.Drawing.Size(41, 21)
		Me.BTN_DAAll.TabIndex = 175
		Me.BTN_DAAll.Text = "All"
		Me.BTN_DAAll.UseVisualStyleBackColor = False
		Me.BTN_DANone.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DANone.Location = New System.Drawing.Point(69, 191)
		Me.BTN_DANone.Name = "BTN_DANone"
		Me.BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DANone.Size = New System.Drawing.Size(41, 21)
		Me.BTN_DANone.TabIndex = 176
		Me.BTN_DANone.Text = "None"
		Me.BTN_DANone.UseVisualStyleBackColor = False
		Me.BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DAManager.Location = New System.Drawing.Point(342, 191)
		Me.BTN_DAManager.Name = "BTN_DAManager"
		Me.BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAManager.Size = New System.Drawing.Size(134, 21)
		Me.BTN_DAManager.TabIndex = 179
		Me.BTN_DAManager.Text = "Design Alert &Manager..."
		Me.BTN_DAManager.UseVisualStyleBackColor = False
		Me.LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
		Me.LST_DesignAlerts.CheckOnClick = True
		Me.LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_DesignAlerts.HorizontalScrollbar = True
		Me.LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
		Me.LST_DesignAlerts.Name = "LST_DesignAlerts"
		Me.LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_DesignAlerts.SelectedIndexLast = 0
		Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 154)
		Me.LST_DesignAlerts.TabIndex = 174
		Me.TAB_Sizing.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_4)
		Me.TAB_Sizing.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Sizing.Name = "TAB_Sizing"
		Me.TAB_Sizing.Size = New System.Drawing.Size(747, 369)
		Me.TAB_Sizing.TabIndex = 4
		Me.TAB_Sizing.Text = "Si&zing"
		Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Sizing)
		Me._FRM_TabFolder_4.Controls.Add(Me.LST_Constraints)
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Linking)
		Me._FRM_TabFolder_4.Controls.Add(Me.LST_CostsInfo)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_SetJctCost)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_SelectConstraint_Invert)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_SelectConstraint_All)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_SelectConstraint_None)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_SizingSummary)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_Constraints)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_Constraints)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_CostDBDesc)
		Me._FRM_TabFolder_4.Controls.Add(Me.LST_CVList)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_CVList)
		Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
		Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_4.Size = New System.Drawing.Size(747, 369)
		Me._FRM_TabFolder_4.TabIndex = 81
		Me._FRM_TabFolder_4.Text = "Frame1"
		Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_DoNotOptimize)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
		Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_Optimize)
		Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Sizing.Location = New System.Drawing.Point(14, 17)
		Me.FRM_Sizing.Name = "FRM_Sizing"
		Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Sizing.Size = New System.Drawing.Size(292, 87)
		Me.FRM_Sizing.TabIndex = 96
		Me.FRM_Sizing.TabStop = False
		Me.FRM_Sizing.Text = "Sizing and Cost"
		Me.OPT_Optimize_DoNotOptimize.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Optimize_DoNotOptimize.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Optimize_DoNotOptimize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Optimize_DoNotOptimize.Location = New System.Drawing.Point(231, 9)
		Me.OPT_Optimize_DoNotOptimize.Name = "OPT_Optimize_DoNotOptimize"
		Me.OPT_Optimize_DoNotOptimize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Optimize_DoNotOptimize.Size = New System.Drawing.Size(110, 19)
		Me.OPT_Optimize_DoNotOptimize.TabIndex = 97
		Me.OPT_Optimize_DoNotOptimize.TabStop = True
		Me.OPT_Optimize_DoNotOptimize.Tag = "0"
		Me.OPT_Optimize_DoNotOptimize.Text = "Do &Not Size"
		Me.OPT_Optimize_DoNotOptimize.UseVisualStyleBackColor = False
		Me.OPT_Optimize_DoNotOptimize.Visible = False
		Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
		Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
		Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
		Me.OPT_IncludeCost_DoNotInclude.TabIndex = 101
		Me.OPT_IncludeCost_DoNotInclude.TabStop = True
		Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
		Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
		Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
		Me.OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
		Me.OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(276, 19)
		Me.OPT_IncludeCost_CostReportOnly.TabIndex = 100
		Me.OPT_IncludeCost_CostReportOnly.TabStop = True
		Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
		Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
		Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
		Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
		Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(273, 19)
		Me.OPT_IncludeCost_All.TabIndex = 99
		Me.OPT_IncludeCost_All.TabStop = True
		Me.OPT_IncludeCost_All.Tag = "2"
		Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
		Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
		Me.OPT_Optimize_Optimize.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Optimize_Optimize.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Optimize_Optimize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Optimize_Optimize.Location = New System.Drawing.Point(231, 30)
		Me.OPT_Optimize_Optimize.Name = "OPT_Optimize_Optimize"
		Me.OPT_Optimize_Optimize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Optimize_Optimize.Size = New System.Drawing.Size(110, 19)
		Me.OPT_Optimize_Optimize.TabIndex = 98
		Me.OPT_Optimize_Optimize.TabStop = True
		Me.OPT_Optimize_Optimize.Tag = "1"
		Me.OPT_Optimize_Optimize.Text = "&Automated Size"
		Me.OPT_Optimize_Optimize.UseVisualStyleBackColor = False
		Me.OPT_Optimize_Optimize.Visible = False
		Me.LST_Constraints.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Constraints.Location = New System.Drawing.Point(328, 163)
		Me.LST_Constraints.Name = "LST_Constraints"
		Me.LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Constraints.SelectedIndexLast = 0
		Me.LST_Constraints.Size = New System.Drawing.Size(372, 94)
		Me.LST_Constraints.Sorted = True
		Me.LST_Constraints.TabIndex = 94
		Me.FRM_Linking.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkTo)
		Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkBasis)
		Me.FRM_Linking.Controls.Add(Me.OPT_Linking_NoLink)
		Me.FRM_Linking.Controls.Add(Me.CMB_LinkToCV)
		Me.FRM_Linking.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Linking.Location = New System.Drawing.Point(13, 113)
		Me.FRM_Linking.Name = "FRM_Linking"
		Me.FRM_Linking.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Linking.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Linking.Size = New System.Drawing.Size(292, 113)
		Me.FRM_Linking.TabIndex = 89
		Me.FRM_Linking.TabStop = False
		Me.FRM_Linking.Text = "Linking"
		Me.FRM_Linking.Visible = False
		Me.OPT_Linking_LinkTo.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Linking_LinkTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Linking_LinkTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Linking_LinkTo.Location = New System.Drawing.Point(10, 63)
		Me.OPT_Linking_LinkTo.Name = "OPT_Linking_LinkTo"
		Me.OPT_Linking_LinkTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Linking_LinkTo.Size = New System.Drawing.Size(151, 17)
		Me.OPT_Linking_LinkTo.TabIndex = 93
		Me.OPT_Linking_LinkTo.TabStop = True
		Me.OPT_Linking_LinkTo.Tag = "2"
		Me.OPT_Linking_LinkTo.Text = "Lin&k to Control Valve:"
		Me.OPT_Linking_LinkTo.UseVisualStyleBackColor = False
		Me.OPT_Linking_LinkBasis.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Linking_LinkBasis.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Linking_LinkBasis.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Linking_LinkBasis.Location = New System.Drawing.Point(10, 43)
		Me.OPT_Linking_LinkBasis.Name = "OPT_Linking_LinkBasis"
		Me.OPT_Linking_LinkBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Linking_LinkBasis.Size = New System.Drawing.Size(198, 17)
		Me.OPT_Linking_LinkBasis.TabIndex = 92
		Me.OPT_Linking_LinkBasis.TabStop = True
		Me.OPT_Linking_LinkBasis.Tag = "1"
		Me.OPT_Linking_LinkBasis.Text = "&Use as a Link Basis Control Valve"
		Me.OPT_Linking_LinkBasis.UseVisualStyleBackColor = False
		Me.OPT_Linking_NoLink.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Linking_NoLink.Checked = True
		Me.OPT_Linking_NoLink.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Linking_NoLink.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Linking_NoLink.Location = New System.Drawing.Point(10, 22)
		Me.OPT_Linking_NoLink.Name = "OPT_Linking_NoLink"
		Me.OPT_Linking_NoLink.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Linking_NoLink.Size = New System.Drawing.Size(198, 17)
		Me.OPT_Linking_NoLink.TabIndex = 91
		Me.OPT_Linking_NoLink.TabStop = True
		Me.OPT_Linking_NoLink.Tag = "0"
		Me.OPT_Linking_NoLink.Text = "&No Link"
		Me.OPT_Linking_NoLink.UseVisualStyleBackColor = False
		Me.CMB_LinkToCV.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_LinkToCV.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_LinkToCV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_LinkToCV.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_LinkToCV.Location = New System.Drawing.Point(27, 81)
		Me.CMB_LinkToCV.Name = "CMB_LinkToCV"
	End Sub
End Class
