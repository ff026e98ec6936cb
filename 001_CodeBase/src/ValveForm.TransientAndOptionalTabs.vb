#Region "Imports"
Imports DevExpress.XtraEditors

Imports System.ComponentModel
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.CellStyleFlagsEnum
Imports DevExpress.XtraCharts

#End Region

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValveForm))
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_SecondTransient)
        Me.TAB_TransientData.Location = New System.Drawing.Point(16, 59)
        Me.TAB_TransientData.Name = "TAB_TransientData"
        Me.TAB_TransientData.SelectedIndex = 1
        Me.TAB_TransientData.Size = New System.Drawing.Size(256, 233)
        Me.TAB_TransientData.TabIndex = 185
        Me.TAB_TransientData.TabsSpacing = 0
        Me.TAB_TransientData.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_TransientData.VisualStyle = CType(12, C1.Win.C1Command.VisualStyle)
        Me.TAB_TransientData.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_TransientData_FirstTransient
        '
        Me.TAB_TransientData_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_FirstTransient.Controls.Add(Me.FRM_TransientTab_FirstTransient)
        Me.TAB_TransientData_FirstTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_FirstTransient.Name = "TAB_TransientData_FirstTransient"
        Me.TAB_TransientData_FirstTransient.Size = New System.Drawing.Size(252, 206)
        Me.TAB_TransientData_FirstTransient.TabIndex = 0
        Me.TAB_TransientData_FirstTransient.Text = "&First Transient"
        '
        'FRM_TransientTab_FirstTransient
        '
        Me.FRM_TransientTab_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.PIC_TransientButtonImage_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_ShowGraph_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.CHK_RepeatTransient_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.GRD_TransientData_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_EditTransGrid_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_FirstTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_FirstTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_FirstTransient.Name = "FRM_TransientTab_FirstTransient"
        Me.FRM_TransientTab_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_FirstTransient.Size = New System.Drawing.Size(252, 206)
        Me.FRM_TransientTab_FirstTransient.TabIndex = 113
        Me.FRM_TransientTab_FirstTransient.Text = "Frame1"
        '
        'PIC_TransientButtonImage_FirstTransient
        '
        Me.PIC_TransientButtonImage_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TransientButtonImage_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TransientButtonImage_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TransientButtonImage_FirstTransient.Image = CType(resources.GetObject("PIC_TransientButtonImage_FirstTransient.Image"), System.Drawing.Image)
        Me.PIC_TransientButtonImage_FirstTransient.Location = New System.Drawing.Point(65, 167)
        Me.PIC_TransientButtonImage_FirstTransient.Name = "PIC_TransientButtonImage_FirstTransient"
        Me.PIC_TransientButtonImage_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TransientButtonImage_FirstTransient.Size = New System.Drawing.Size(13, 8)
        Me.PIC_TransientButtonImage_FirstTransient.TabIndex = 186
        Me.PIC_TransientButtonImage_FirstTransient.TabStop = False
        '
        'BTN_ShowGraph_FirstTransient
        '
        Me.BTN_ShowGraph_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_FirstTransient.Location = New System.Drawing.Point(93, 160)
        Me.BTN_ShowGraph_FirstTransient.Name = "BTN_ShowGraph_FirstTransient"
        Me.BTN_ShowGraph_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_FirstTransient.Size = New System.Drawing.Size(93, 21)
        Me.BTN_ShowGraph_FirstTransient.TabIndex = 116
        Me.BTN_ShowGraph_FirstTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_FirstTransient.UseVisualStyleBackColor = False
        '
        'CHK_RepeatTransient_FirstTransient
        '
        Me.CHK_RepeatTransient_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_FirstTransient.Location = New System.Drawing.Point(5, 183)
        Me.CHK_RepeatTransient_FirstTransient.Name = "CHK_RepeatTransient_FirstTransient"
        Me.CHK_RepeatTransient_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_FirstTransient.Size = New System.Drawing.Size(114, 23)
        Me.CHK_RepeatTransient_FirstTransient.TabIndex = 117
        Me.CHK_RepeatTransient_FirstTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_FirstTransient.UseVisualStyleBackColor = False
        '
        'GRD_TransientData_FirstTransient
        '
        Me.GRD_TransientData_FirstTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_TransientData_FirstTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_FirstTransient.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.GRD_TransientData_FirstTransient.ExtendLastCol = True
        Me.GRD_TransientData_FirstTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_FirstTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_FirstTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_FirstTransient.Name = "GRD_TransientData_FirstTransient"
        Me.GRD_TransientData_FirstTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_FirstTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_FirstTransient.OutlineCol = -1
        Me.GRD_TransientData_FirstTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_FirstTransient.Size = New System.Drawing.Size(242, 152)
        Me.GRD_TransientData_FirstTransient.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        Me.GRD_TransientData_FirstTransient.TabIndex = 114
        Me.GRD_TransientData_FirstTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'BTN_EditTransGrid_FirstTransient
        '
        Me.BTN_EditTransGrid_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_FirstTransient.Location = New System.Drawing.Point(4, 160)
        Me.BTN_EditTransGrid_FirstTransient.Name = "BTN_EditTransGrid_FirstTransient"
        Me.BTN_EditTransGrid_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_FirstTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_FirstTransient.TabIndex = 115
        Me.BTN_EditTransGrid_FirstTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_FirstTransient.UseVisualStyleBackColor = False
        '
        'TAB_TransientData_SecondTransient
        '
        Me.TAB_TransientData_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_SecondTransient.Controls.Add(Me.FRM_TransientTab_SecondTransient)
        Me.TAB_TransientData_SecondTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_SecondTransient.Name = "TAB_TransientData_SecondTransient"
        Me.TAB_TransientData_SecondTransient.Size = New System.Drawing.Size(252, 206)
        Me.TAB_TransientData_SecondTransient.TabIndex = 1
        Me.TAB_TransientData_SecondTransient.Text = "S&econd Transient"
        '
        'FRM_TransientTab_SecondTransient
        '
        Me.FRM_TransientTab_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.CHK_RepeatTransient_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_ShowGraph_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.PIC_TransientButtonImage_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.GRD_TransientData_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_EditTransGrid_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_SecondTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_SecondTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_SecondTransient.Name = "FRM_TransientTab_SecondTransient"
        Me.FRM_TransientTab_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_SecondTransient.Size = New System.Drawing.Size(252, 206)
        Me.FRM_TransientTab_SecondTransient.TabIndex = 118
        Me.FRM_TransientTab_SecondTransient.Text = "Frame1"
        '
        'CHK_RepeatTransient_SecondTransient
        '
        Me.CHK_RepeatTransient_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_SecondTransient.Location = New System.Drawing.Point(5, 183)
        Me.CHK_RepeatTransient_SecondTransient.Name = "CHK_RepeatTransient_SecondTransient"
        Me.CHK_RepeatTransient_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_SecondTransient.Size = New System.Drawing.Size(111, 23)
        Me.CHK_RepeatTransient_SecondTransient.TabIndex = 122
        Me.CHK_RepeatTransient_SecondTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_SecondTransient.UseVisualStyleBackColor = False
        '
        'BTN_ShowGraph_SecondTransient
        '
        Me.BTN_ShowGraph_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_SecondTransient.Location = New System.Drawing.Point(93, 160)
        Me.BTN_ShowGraph_SecondTransient.Name = "BTN_ShowGraph_SecondTransient"
        Me.BTN_ShowGraph_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_SecondTransient.Size = New System.Drawing.Size(93, 21)
        Me.BTN_ShowGraph_SecondTransient.TabIndex = 121
        Me.BTN_ShowGraph_SecondTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_SecondTransient.UseVisualStyleBackColor = False
        '
        'PIC_TransientButtonImage_SecondTransient
        '
        Me.PIC_TransientButtonImage_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TransientButtonImage_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TransientButtonImage_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TransientButtonImage_SecondTransient.Image = CType(resources.GetObject("PIC_TransientButtonImage_SecondTransient.Image"), System.Drawing.Image)
        Me.PIC_TransientButtonImage_SecondTransient.Location = New System.Drawing.Point(65, 167)
        Me.PIC_TransientButtonImage_SecondTransient.Name = "PIC_TransientButtonImage_SecondTransient"
        Me.PIC_TransientButtonImage_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TransientButtonImage_SecondTransient.Size = New System.Drawing.Size(13, 9)
        Me.PIC_TransientButtonImage_SecondTransient.TabIndex = 187
        Me.PIC_TransientButtonImage_SecondTransient.TabStop = False
        '
        'GRD_TransientData_SecondTransient
        '
        Me.GRD_TransientData_SecondTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_TransientData_SecondTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_SecondTransient.ExtendLastCol = True
        Me.GRD_TransientData_SecondTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_SecondTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_SecondTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_SecondTransient.Name = "GRD_TransientData_SecondTransient"
        Me.GRD_TransientData_SecondTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_SecondTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_SecondTransient.OutlineCol = -1
        Me.GRD_TransientData_SecondTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_SecondTransient.Size = New System.Drawing.Size(242, 152)
        Me.GRD_TransientData_SecondTransient.TabIndex = 119
        Me.GRD_TransientData_SecondTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'BTN_EditTransGrid_SecondTransient
        '
        Me.BTN_EditTransGrid_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_SecondTransient.Location = New System.Drawing.Point(4, 160)
        Me.BTN_EditTransGrid_SecondTransient.Name = "BTN_EditTransGrid_SecondTransient"
        Me.BTN_EditTransGrid_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_SecondTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_SecondTransient.TabIndex = 120
        Me.BTN_EditTransGrid_SecondTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_SecondTransient.UseVisualStyleBackColor = False
        '
        'TAB_Optional
        '
        Me.TAB_Optional.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(770, 472)
        Me.TAB_Optional.TabIndex = 2
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_OpenPct)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_2.Controls.Add(Me.CHK_GroveFlexFlo)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_GroveFlexFlo)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(770, 472)
        Me._FRM_TabFolder_2.TabIndex = 123
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'FRM_OpenPct
        '
        Me.FRM_OpenPct.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_OpenPct.Controls.Add(Me.BTN_ShowCVOpenPctGraph)
        Me.FRM_OpenPct.Controls.Add(Me.PIC_PctOpenButton)
        Me.FRM_OpenPct.Controls.Add(Me.BTN_EditPctOpenGrid)
        Me.FRM_OpenPct.Controls.Add(Me.CMB_AutofillGrid)
        Me.FRM_OpenPct.Controls.Add(Me.BTN_AutofillGrid)
        Me.FRM_OpenPct.Controls.Add(Me.TXT_CheckOpenPct)
        Me.FRM_OpenPct.Controls.Add(Me.CMB_FlowAreaUnits)
        Me.FRM_OpenPct.Controls.Add(Me.GRD_PctOpen)
        Me.FRM_OpenPct.Controls.Add(Me.LBL_OpenPctOptionalData)
        Me.FRM_OpenPct.Controls.Add(Me.LBL_Autofill)
        Me.FRM_OpenPct.Controls.Add(Me.LBL_FlowAreaUnits)
        Me.FRM_OpenPct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_OpenPct.Location = New System.Drawing.Point(236, 89)
        Me.FRM_OpenPct.Name = "FRM_OpenPct"
        Me.FRM_OpenPct.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_OpenPct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_OpenPct.Size = New System.Drawing.Size(451, 182)
        Me.FRM_OpenPct.TabIndex = 146
        Me.FRM_OpenPct.TabStop = False
        Me.FRM_OpenPct.Text = "Open Percentage Data"
        '
        'BTN_ShowCVOpenPctGraph
        '
        Me.BTN_ShowCVOpenPctGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowCVOpenPctGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowCVOpenPctGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowCVOpenPctGraph.Location = New System.Drawing.Point(358, 50)
        Me.BTN_ShowCVOpenPctGraph.Name = "BTN_ShowCVOpenPctGraph"
        Me.BTN_ShowCVOpenPctGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowCVOpenPctGraph.Size = New System.Drawing.Size(84, 21)
        Me.BTN_ShowCVOpenPctGraph.TabIndex = 150
        Me.BTN_ShowCVOpenPctGraph.Text = "Sho&w Graph..."
        Me.BTN_ShowCVOpenPctGraph.UseVisualStyleBackColor = False
        '
        'PIC_PctOpenButton
        '
        Me.PIC_PctOpenButton.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_PctOpenButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_PctOpenButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_PctOpenButton.Image = CType(resources.GetObject("PIC_PctOpenButton.Image"), System.Drawing.Image)
        Me.PIC_PctOpenButton.Location = New System.Drawing.Point(417, 29)
        Me.PIC_PctOpenButton.Name = "PIC_PctOpenButton"
        Me.PIC_PctOpenButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_PctOpenButton.Size = New System.Drawing.Size(13, 9)
        Me.PIC_PctOpenButton.TabIndex = 189
        Me.PIC_PctOpenButton.TabStop = False
        '
        'BTN_EditPctOpenGrid
        '
        Me.BTN_EditPctOpenGrid.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditPctOpenGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditPctOpenGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditPctOpenGrid.Location = New System.Drawing.Point(358, 22)
        Me.BTN_EditPctOpenGrid.Name = "BTN_EditPctOpenGrid"
        Me.BTN_EditPctOpenGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditPctOpenGrid.Size = New System.Drawing.Size(83, 21)
        Me.BTN_EditPctOpenGrid.TabIndex = 149
        Me.BTN_EditPctOpenGrid.Text = "Edit Table      "
        Me.BTN_EditPctOpenGrid.UseVisualStyleBackColor = False
        '
        'CMB_AutofillGrid
        '
        Me.CMB_AutofillGrid.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AutofillGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AutofillGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AutofillGrid.Location = New System.Drawing.Point(325, 148)
        Me.CMB_AutofillGrid.Name = "CMB_AutofillGrid"
        Me.CMB_AutofillGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AutofillGrid.Size = New System.Drawing.Size(54, 21)
        Me.CMB_AutofillGrid.TabIndex = 154
        '
        'BTN_AutofillGrid
        '
        Me.BTN_AutofillGrid.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AutofillGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AutofillGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AutofillGrid.Location = New System.Drawing.Point(384, 147)
        Me.BTN_AutofillGrid.Name = "BTN_AutofillGrid"
        Me.BTN_AutofillGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AutofillGrid.Size = New System.Drawing.Size(58, 21)
        Me.BTN_AutofillGrid.TabIndex = 155
        Me.BTN_AutofillGrid.Text = "Autofill"
        Me.BTN_AutofillGrid.UseVisualStyleBackColor = False
        '
        'TXT_CheckOpenPct
        '
        Me.TXT_CheckOpenPct.AcceptsReturn = True
        Me.TXT_CheckOpenPct.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_CheckOpenPct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_CheckOpenPct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_CheckOpenPct.Location = New System.Drawing.Point(299, 27)
        Me.TXT_CheckOpenPct.MaxLength = 0
        Me.TXT_CheckOpenPct.Name = "TXT_CheckOpenPct"
        Me.TXT_CheckOpenPct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_CheckOpenPct.Size = New System.Drawing.Size(49, 20)
        Me.TXT_CheckOpenPct.TabIndex = 147
        Me.TXT_CheckOpenPct.Visible = False
        '
        'CMB_FlowAreaUnits
        '
        Me.CMB_FlowAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FlowAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FlowAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FlowAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FlowAreaUnits.Location = New System.Drawing.Point(101, 148)
        Me.CMB_FlowAreaUnits.Name = "CMB_FlowAreaUnits"
        Me.CMB_FlowAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FlowAreaUnits.Size = New System.Drawing.Size(98, 21)
        Me.CMB_FlowAreaUnits.TabIndex = 152
        '
        'GRD_PctOpen
        '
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
        Me.GRD_PctOpen.Size = New System.Drawing.Size(270, 115)
        Me.GRD_PctOpen.TabIndex = 148
        Me.GRD_PctOpen.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_OpenPctOptionalData
        '
        Me.LBL_OpenPctOptionalData.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OpenPctOptionalData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OpenPctOptionalData.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OpenPctOptionalData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OpenPctOptionalData.Location = New System.Drawing.Point(352, 125)
        Me.LBL_OpenPctOptionalData.Name = "LBL_OpenPctOptionalData"
        Me.LBL_OpenPctOptionalData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OpenPctOptionalData.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OpenPctOptionalData.TabIndex = 156
        Me.LBL_OpenPctOptionalData.Text = "Optional Data"
        Me.LBL_OpenPctOptionalData.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_Autofill
        '
        Me.LBL_Autofill.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Autofill.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Autofill.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Autofill.Location = New System.Drawing.Point(220, 152)
        Me.LBL_Autofill.Name = "LBL_Autofill"
        Me.LBL_Autofill.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Autofill.Size = New System.Drawing.Size(115, 19)
        Me.LBL_Autofill.TabIndex = 153
        Me.LBL_Autofill.Text = "Open Pct Increment:"
        '
        'LBL_FlowAreaUnits
        '
        Me.LBL_FlowAreaUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_FlowAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FlowAreaUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FlowAreaUnits.Location = New System.Drawing.Point(12, 152)
        Me.LBL_FlowAreaUnits.Name = "LBL_FlowAreaUnits"
        Me.LBL_FlowAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FlowAreaUnits.Size = New System.Drawing.Size(95, 19)
        Me.LBL_FlowAreaUnits.TabIndex = 151
        Me.LBL_FlowAreaUnits.Text = "Flow Area Units:"
        '
        'FRM_SpecialCondition
        '
        Me.FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_Closed)
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_None)
        Me.FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SpecialCondition.Location = New System.Drawing.Point(403, 8)
        Me.FRM_SpecialCondition.Name = "FRM_SpecialCondition"
        Me.FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SpecialCondition.Size = New System.Drawing.Size(181, 72)
        Me.FRM_SpecialCondition.TabIndex = 143
        Me.FRM_SpecialCondition.TabStop = False
        Me.FRM_SpecialCondition.Text = "Special Condition"
        '
        'OPT_SpecialCondition_Closed
        '
        Me.OPT_SpecialCondition_Closed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_Closed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_Closed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_Closed.Location = New System.Drawing.Point(16, 42)
        Me.OPT_SpecialCondition_Closed.Name = "OPT_SpecialCondition_Closed"
        Me.OPT_SpecialCondition_Closed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_Closed.Size = New System.Drawing.Size(79, 19)
        Me.OPT_SpecialCondition_Closed.TabIndex = 145
        Me.OPT_SpecialCondition_Closed.TabStop = True
        Me.OPT_SpecialCondition_Closed.Tag = "1"
        Me.OPT_SpecialCondition_Closed.Text = "Clo&sed"
        Me.OPT_SpecialCondition_Closed.UseVisualStyleBackColor = False
        '
        'OPT_SpecialCondition_None
        '
        Me.OPT_SpecialCondition_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_None.Location = New System.Drawing.Point(16, 21)
        Me.OPT_SpecialCondition_None.Name = "OPT_SpecialCondition_None"
        Me.OPT_SpecialCondition_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_None.Size = New System.Drawing.Size(71, 19)
        Me.OPT_SpecialCondition_None.TabIndex = 144
        Me.OPT_SpecialCondition_None.TabStop = True
        Me.OPT_SpecialCondition_None.Tag = "0"
        Me.OPT_SpecialCondition_None.Text = "&None"
        Me.OPT_SpecialCondition_None.UseVisualStyleBackColor = False
        '
        'FRM_Display
        '
        Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
        Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Display.Location = New System.Drawing.Point(236, 8)
        Me.FRM_Display.Name = "FRM_Display"
        Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Display.Size = New System.Drawing.Size(149, 72)
        Me.FRM_Display.TabIndex = 140
        Me.FRM_Display.TabStop = False
        Me.FRM_Display.Text = "Display on Workspace"
        '
        'CHK_DisplayName
        '
        Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
        Me.CHK_DisplayName.Name = "CHK_DisplayName"
        Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayName.TabIndex = 142
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = False
        '
        'CHK_DisplayNumber
        '
        Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
        Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
        Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayNumber.TabIndex = 141
        Me.CHK_DisplayNumber.Text = "Junction Numb&er"
        Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
        '
        'FRM_InitialPressure
        '
        Me.FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialPressureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Pressure)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Head)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialTemperatureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialTemperature)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialTemperature)
        Me.FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialPressure.Location = New System.Drawing.Point(14, 8)
        Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
        Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialPressure.TabIndex = 124
        Me.FRM_InitialPressure.TabStop = False
        Me.FRM_InitialPressure.Text = "Initial Guesses"
        '
        'TXT_InitialPressure
        '
        Me.TXT_InitialPressure.AcceptsReturn = True
        Me.TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPressure.Location = New System.Drawing.Point(14, 35)
        Me.TXT_InitialPressure.MaxLength = 0
        Me.TXT_InitialPressure.Name = "TXT_InitialPressure"
        Me.TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPressure.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialPressure.TabIndex = 127
        '
        'CMB_InitialPressureUnits
        '
        Me.CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 35)
        Me.CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
        Me.CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialPressureUnits.TabIndex = 128
        '
        'OPT_InitialPressure_Pressure
        '
        Me.OPT_InitialPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Pressure.Location = New System.Drawing.Point(107, 16)
        Me.OPT_InitialPressure_Pressure.Name = "OPT_InitialPressure_Pressure"
        Me.OPT_InitialPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Pressure.Size = New System.Drawing.Size(73, 18)
        Me.OPT_InitialPressure_Pressure.TabIndex = 126
        Me.OPT_InitialPressure_Pressure.TabStop = True
        Me.OPT_InitialPressure_Pressure.Tag = "1"
        Me.OPT_InitialPressure_Pressure.Text = "Pressu&re"
        Me.OPT_InitialPressure_Pressure.UseVisualStyleBackColor = False
        '
        'OPT_InitialPressure_Head
        '
        Me.OPT_InitialPressure_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Head.Location = New System.Drawing.Point(16, 16)
        Me.OPT_InitialPressure_Head.Name = "OPT_InitialPressure_Head"
        Me.OPT_InitialPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Head.Size = New System.Drawing.Size(82, 18)
        Me.OPT_InitialPressure_Head.TabIndex = 125
        Me.OPT_InitialPressure_Head.TabStop = True
        Me.OPT_InitialPressure_Head.Tag = "0"
        Me.OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
        Me.OPT_InitialPressure_Head.UseVisualStyleBackColor = False
        '
        'CMB_InitialTemperatureUnits
        '
        Me.CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 73)
        Me.CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
        Me.CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialTemperatureUnits.TabIndex = 131
        '
        'TXT_InitialTemperature
        '
        Me.TXT_InitialTemperature.AcceptsReturn = True
        Me.TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialTemperature.Location = New System.Drawing.Point(14, 73)
        Me.TXT_InitialTemperature.MaxLength = 0
        Me.TXT_InitialTemperature.Name = "TXT_InitialTemperature"
        Me.TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialTemperature.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialTemperature.TabIndex = 130
        '
        'LBL_InitialPressure
        '
        Me.LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialPressure.Location = New System.Drawing.Point(15, 19)
        Me.LBL_InitialPressure.Name = "LBL_InitialPressure"
        Me.LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialPressure.Size = New System.Drawing.Size(135, 12)
        Me.LBL_InitialPressure.TabIndex = 212
        Me.LBL_InitialPressure.Text = "Initial &Pressure:"
        '
        'LBL_InitialTemperature
        '
        Me.LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialTemperature.Location = New System.Drawing.Point(15, 58)
        Me.LBL_InitialTemperature.Name = "LBL_InitialTemperature"
        Me.LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialTemperature.Size = New System.Drawing.Size(135, 12)
        Me.LBL_InitialTemperature.TabIndex = 129
        Me.LBL_InitialTemperature.Text = "Initial Temperatu&re:"
        '
        'FRM_Design
        '
        Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
        Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
        Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Design.Location = New System.Drawing.Point(14, 120)
        Me.FRM_Design.Name = "FRM_Design"
        Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
        Me.FRM_Design.TabIndex = 132
        Me.FRM_Design.TabStop = False
        Me.FRM_Design.Text = "Design Factor"
        '
        'TXT_DesignFactorJct
        '
        Me.TXT_DesignFactorJct.AcceptsReturn = True
        Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
        Me.TXT_DesignFactorJct.MaxLength = 0
        Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
        Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 20)
        Me.TXT_DesignFactorJct.TabIndex = 134
        Me.TXT_DesignFactorJct.Text = "1"
        '
        'LBL_DesignFactorJct
        '
        Me.LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 21)
        Me.LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
        Me.LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DesignFactorJct.Size = New System.Drawing.Size(133, 17)
        Me.LBL_DesignFactorJct.TabIndex = 133
        Me.LBL_DesignFactorJct.Text = "Junction &Friction Loss:"
        '
        'FRM_Icon
        '
        Me.FRM_Icon.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Icon.Controls.Add(Me.CHK_DefaultIconSize)
        Me.FRM_Icon.Controls.Add(Me.CMB_IconSize)
        Me.FRM_Icon.Controls.Add(Me.BTN_ChangeIcon)
        Me.FRM_Icon.Controls.Add(Me.LBL_IconSize)
        Me.FRM_Icon.Controls.Add(Me.IMG_Icon)
        Me.FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Icon.Location = New System.Drawing.Point(14, 174)
        Me.FRM_Icon.Name = "FRM_Icon"
        Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
        Me.FRM_Icon.TabIndex = 135
        Me.FRM_Icon.TabStop = False
        Me.FRM_Icon.Text = "Workspace Icon"
        '
        'CHK_DefaultIconSize
        '
        Me.CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
        Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
        Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
        Me.CHK_DefaultIconSize.TabIndex = 137
        Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
        Me.CHK_DefaultIconSize.UseVisualStyleBackColor = False
        '
        'CMB_IconSize
        '
        Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IconSize.Enabled = False
        Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IconSize.Location = New System.Drawing.Point(123, 72)
        Me.CMB_IconSize.Name = "CMB_IconSize"
        Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
        Me.CMB_IconSize.TabIndex = 139
        '
        'BTN_ChangeIcon
        '
        Me.BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
        Me.BTN_ChangeIcon.Name = "BTN_ChangeIcon"
        Me.BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
        Me.BTN_ChangeIcon.TabIndex = 136
        Me.BTN_ChangeIcon.Text = "Change &Icon..."
        Me.BTN_ChangeIcon.UseVisualStyleBackColor = False
        '
        'LBL_IconSize
        '
        Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IconSize.Enabled = False
        Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IconSize.Location = New System.Drawing.Point(33, 75)
        Me.LBL_IconSize.Name = "LBL_IconSize"
        Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
        Me.LBL_IconSize.TabIndex = 138
        Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
        '
        'IMG_Icon
        '
        Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
        Me.IMG_Icon.Name = "IMG_Icon"
        Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
        Me.IMG_Icon.TabIndex = 140
        Me.IMG_Icon.TabStop = False
        '
        'CHK_GroveFlexFlo
        '
        Me.CHK_GroveFlexFlo.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_GroveFlexFlo.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_GroveFlexFlo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_GroveFlexFlo.Location = New System.Drawing.Point(24, 277)
        Me.CHK_GroveFlexFlo.Name = "CHK_GroveFlexFlo"
        Me.CHK_GroveFlexFlo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_GroveFlexFlo.Size = New System.Drawing.Size(188, 18)
        Me.CHK_GroveFlexFlo.TabIndex = 213
        Me.CHK_GroveFlexFlo.Text = "Model Grove Flexflo Surge Reliever"
        Me.CHK_GroveFlexFlo.UseVisualStyleBackColor = False
        Me.CHK_GroveFlexFlo.Visible = False
        '
        'FRM_GroveFlexFlo
        '
        Me.FRM_GroveFlexFlo.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_GroveFlexFlo.Controls.Add(Me.CMB_GroveFlexFloUnits)
        Me.FRM_GroveFlexFlo.Controls.Add(Me.LBL_GroveFlexFlo)
        Me.FRM_GroveFlexFlo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_GroveFlexFlo.Location = New System.Drawing.Point(14, 280)
        Me.FRM_GroveFlexFlo.Name = "FRM_GroveFlexFlo"
        Me.FRM_GroveFlexFlo.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_GroveFlexFlo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_GroveFlexFlo.Size = New System.Drawing.Size(204, 44)
        Me.FRM_GroveFlexFlo.TabIndex = 214
        Me.FRM_GroveFlexFlo.TabStop = False
        Me.FRM_GroveFlexFlo.Visible = False
        '
        'CMB_GroveFlexFloUnits
        '
        Me.CMB_GroveFlexFloUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GroveFlexFloUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GroveFlexFloUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GroveFlexFloUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GroveFlexFloUnits.Location = New System.Drawing.Point(102, 18)
        Me.CMB_GroveFlexFloUnits.Name = "CMB_GroveFlexFloUnits"
        Me.CMB_GroveFlexFloUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GroveFlexFloUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_GroveFlexFloUnits.TabIndex = 215
        '
        'LBL_GroveFlexFlo
        '
        Me.LBL_GroveFlexFlo.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GroveFlexFlo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GroveFlexFlo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GroveFlexFlo.Location = New System.Drawing.Point(12, 21)
        Me.LBL_GroveFlexFlo.Name = "LBL_GroveFlexFlo"
        Me.LBL_GroveFlexFlo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GroveFlexFlo.Size = New System.Drawing.Size(92, 18)
        Me.LBL_GroveFlexFlo.TabIndex = 216
        Me.LBL_GroveFlexFlo.Text = "Valve DP Units:"
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
        Me.TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(770, 472)
        Me.TAB_DesignAlerts.TabIndex = 6
        Me.TAB_DesignAlerts.Text = "&Design Alerts"
        '
        '_FRM_DesignAlerts
        '
        Me._FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_DesignAlerts.Controls.Add(Me.Label3)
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
        Me._FRM_DesignAlerts.Size = New System.Drawing.Size(770, 472)
        Me._FRM_DesignAlerts.TabIndex = 89
        Me._FRM_DesignAlerts.Text = "Frame1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(26, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(185, 14)
        Me.Label3.TabIndex = 180
        Me.Label3.Text = "D&efined Design Alerts:"
        '
        'BTN_DAInvert
        '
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
        '
        'BTN_DAAll
        '
        Me.BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub

End Class
