Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Me.CMB_TransientModel.Location = New System.Drawing.Point(103, 11)
		Me.CMB_TransientModel.Name = "CMB_TransientModel"
		Me.CMB_TransientModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TransientModel.Size = New System.Drawing.Size(241, 21)
		Me.CMB_TransientModel.TabIndex = 39
		Me.LBL_TransientType.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_TransientType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TransientType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TransientType.Location = New System.Drawing.Point(14, 16)
		Me.LBL_TransientType.Name = "LBL_TransientType"
		Me.LBL_TransientType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TransientType.Size = New System.Drawing.Size(90, 17)
		Me.LBL_TransientType.TabIndex = 93
		Me.LBL_TransientType.Text = "Transient Type:"
		Me.TAB_Optional.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_4)
		Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Optional.Name = "TAB_Optional"
		Me.TAB_Optional.Size = New System.Drawing.Size(722, 382)
		Me.TAB_Optional.TabIndex = 4
		Me.TAB_Optional.Text = "O&ptional"
		Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Display)
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Design)
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Icon)
		Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
		Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_4.Size = New System.Drawing.Size(722, 382)
		Me._FRM_TabFolder_4.TabIndex = 94
		Me._FRM_TabFolder_4.Text = "Frame1"
		Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
		Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Display.Location = New System.Drawing.Point(17, 11)
		Me.FRM_Display.Name = "FRM_Display"
		Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Display.Size = New System.Drawing.Size(204, 72)
		Me.FRM_Display.TabIndex = 103
		Me.FRM_Display.TabStop = False
		Me.FRM_Display.Text = "Display on Workspace"
		Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
		Me.CHK_DisplayName.Name = "CHK_DisplayName"
		Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
		Me.CHK_DisplayName.TabIndex = 105
		Me.CHK_DisplayName.Text = "J&unction Name"
		Me.CHK_DisplayName.UseVisualStyleBackColor = False
		Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
		Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
		Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
		Me.CHK_DisplayNumber.TabIndex = 104
		Me.CHK_DisplayNumber.Text = "Junction Numb&er"
		Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
		Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
		Me.FRM_Design.Controls.Add(Me.Label12)
		Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Design.Location = New System.Drawing.Point(17, 89)
		Me.FRM_Design.Name = "FRM_Design"
		Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
		Me.FRM_Design.TabIndex = 100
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
		Me.TXT_DesignFactorJct.TabIndex = 101
		Me.TXT_DesignFactorJct.Text = "1"
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(16, 21)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(132, 17)
		Me.Label12.TabIndex = 102
		Me.Label12.Text = "Junction &Friction Loss:"
		Me.FRM_Icon.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Icon.Controls.Add(Me.BTN_ChangeIcon)
		Me.FRM_Icon.Controls.Add(Me.CMB_IconSize)
		Me.FRM_Icon.Controls.Add(Me.CHK_DefaultIconSize)
		Me.FRM_Icon.Controls.Add(Me.IMG_Icon)
		Me.FRM_Icon.Controls.Add(Me.LBL_IconSize)
		Me.FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Icon.Location = New System.Drawing.Point(17, 139)
		Me.FRM_Icon.Name = "FRM_Icon"
		Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Icon.Size = New System.Drawing.Size(204, 105)
		Me.FRM_Icon.TabIndex = 95
		Me.FRM_Icon.TabStop = False
		Me.FRM_Icon.Text = "Workspace Icon"
		Me.BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
		Me.BTN_ChangeIcon.Name = "BTN_ChangeIcon"
		Me.BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
		Me.BTN_ChangeIcon.TabIndex = 98
		Me.BTN_ChangeIcon.Text = "Change &Icon..."
		Me.BTN_ChangeIcon.UseVisualStyleBackColor = False
		Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_IconSize.Enabled = False
		Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_IconSize.Location = New System.Drawing.Point(123, 74)
		Me.CMB_IconSize.Name = "CMB_IconSize"
		Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
		Me.CMB_IconSize.TabIndex = 97
		Me.CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DefaultIconSize.Checked = True
		Me.CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
		Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
		Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
		Me.CHK_DefaultIconSize.TabIndex = 96
		Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
		Me.CHK_DefaultIconSize.UseVisualStyleBackColor = False
		Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
		Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
		Me.IMG_Icon.Name = "IMG_Icon"
		Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
		Me.IMG_Icon.TabIndex = 99
		Me.IMG_Icon.TabStop = False
		Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_IconSize.Enabled = False
		Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_IconSize.Location = New System.Drawing.Point(33, 77)
		Me.LBL_IconSize.Name = "LBL_IconSize"
		Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
		Me.LBL_IconSize.TabIndex = 99
		Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
		Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
		Me.TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
		Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
		Me.TAB_DesignAlerts.Size = New System.Drawing.Size(722, 382)
		Me.TAB_DesignAlerts.TabIndex = 8
		Me.TAB_DesignAlerts.Text = "&Design Alerts"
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
		Me._FRM_DesignAlerts.Size = New System.Drawing.Size(722, 382)
		Me._FRM_DesignAlerts.TabIndex = 89
		Me._FRM_DesignAlerts.Text = "Frame1"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(26, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(185, 14)
		Me.Label3.TabIndex = 180
		Me.Label3.Text = "D&efined Design Alerts:"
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
		Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_5)
		Me.TAB_Sizing.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Sizing.Name = "TAB_Sizing"
		Me.TAB_Sizing.Size = New System.Drawing.Size(722, 382)
		Me.TAB_Sizing.TabIndex = 5
		Me.TAB_Sizing.Text = "Si&zing"
		Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Sizing)
		Me._FRM_TabFolder_5.Controls.Add(Me.BTN_SetJctCost)
		Me._FRM_TabFolder_5.Controls.Add(Me.LST_CostsInfo)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_CostDBDesc)
		Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
		Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_5.Size = New System.Drawing.Size(722, 382)
		Me._FRM_TabFolder_5.TabIndex = 106
		Me._FRM_TabFolder_5.Text = "Frame1"
		Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
		Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Sizing.Location = New System.Drawing.Point(17, 12)
		Me.FRM_Sizing.Name = "FRM_Sizing"
		Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
		Me.FRM_Sizing.TabIndex = 109
		Me.FRM_Sizing.TabStop = False
		Me.FRM_Sizing.Text = "Sizing and Cost"
		Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
		Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
		Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
		Me.OPT_IncludeCost_All.TabIndex = 112
		Me.OPT_IncludeCost_All.TabStop = True
		Me.OPT_IncludeCost_All.Tag = "2"
		Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
		Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
		Me.OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
		Me.OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
		Me.OPT_IncludeCost_CostReportOnly.TabIndex = 111
		Me.OPT_IncludeCost_CostReportOnly.TabStop = True
		Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
		Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
		Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
		Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
		Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
		Me.OPT_IncludeCost_DoNotInclude.TabIndex = 110
		Me.OPT_IncludeCost_DoNotInclude.TabStop = True
		Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
		Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
		Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
		Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SetJctCost.Location = New System.Drawing.Point(304, 233)
		Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
		Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
		Me.BTN_SetJctCost.TabIndex = 108
		Me.BTN_SetJctCost.Text = "Cost Application..."
		Me.BTN_SetJctCost.UseVisualStyleBackColor = False
		Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CostsInfo.Location = New System.Drawing.Point(304, 28)
		Me.LST_CostsInfo.Name = "LST_CostsInfo"
		Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CostsInfo.SelectedIndexLast = 0
		Me.LST_CostsInfo.Size = New System.Drawing.Size(297, 199)
		Me.LST_CostsInfo.TabIndex = 107
		Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CostDBDesc.Location = New System.Drawing.Point(304, 12)
		Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
		Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
		Me.LBL_CostDBDesc.TabIndex = 113
		Me.LBL_CostDBDesc.Text = "Cost Information:"
		Me.TAB_Notes.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_6)
		Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Notes.Name = "TAB_Notes"
		Me.TAB_Notes.Size = New System.Drawing.Size(722, 382)
		Me.TAB_Notes.TabIndex = 6
		Me.TAB_Notes.Text = "&Notes"
		Me._FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_6.Controls.Add(Me.TXT_Notes)
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_ClearText)
		Me._FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
		Me._FRM_TabFolder_6.Padding = New System.Windows.Forms.Padding(20, 19, 20, 56)
		Me._FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_6.Size = New System.Drawing.Size(722, 382)
		Me._FRM_TabFolder_6.TabIndex = 114
		Me._FRM_TabFolder_6.Text = "Frame1"
		Me.TXT_Notes.AcceptsReturn = True
		Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Notes.Location = New System.Drawing.Point(20, 27)
		Me.TXT_Notes.MaxLength = 0
		Me.TXT_Notes.Multiline = True
		Me.TXT_Notes.Name = "TXT_Notes"
		Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TXT_Notes.Size = New System.Drawing.Size(682, 296)
		Me.TXT_Notes.TabIndex = 116
		Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearText.Location = New System.Drawing.Point(308, 341)
		Me.BTN_ClearText.Name = "BTN_ClearText"
		Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
		Me.BTN_ClearText.TabIndex = 115
		Me.BTN_ClearText.Text = "Clear Te&xt"
		Me.BTN_ClearText.UseVisualStyleBackColor = False
		Me.TAB_Status.AllowDrop = True
		Me.TAB_Status.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_7)
		Me.TAB_Status.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Status.Name = "TAB_Status"
		Me.TAB_Status.Size = New System.Drawing.Size(722, 382)
		Me.TAB_Status.TabIndex = 7
		Me.TAB_Status.Text = "S&tatus"
		Me._FRM_TabFolder_7.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_7.Controls.Add(Me.LST_Undefined)
		Me._FRM_TabFolder_7.Controls.Add(Me.LBL_Undefined)
		Me._FRM_TabFolder_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_7.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
		Me._FRM_TabFolder_7.Padding = New System.Windows.Forms.Padding(20, 37, 20, 19)
		Me._FRM_TabFolder_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_7.Size = New System.Drawing.Size(722, 382)
		Me._FRM_TabFolder_7.TabIndex = 117
		Me._FRM_TabFolder_7.Text = "Frame1"
		Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
		Me.LST_Undefined.Name = "LST_Undefined"
		Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Undefined.SelectedIndexLast = 0
		Me.LST_Undefined.Size = New System.Drawing.Size(682, 290)
		Me.LST_Undefined.TabIndex = 118
		Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
		Me.LBL_Undefined.Name = "LBL_Undefined"
		Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Undefined.Size = New System.Drawing.Size(208, 13)
		Me.LBL_Undefined.TabIndex = 119
		Me.LBL_Undefined.Text = "Undefined Items:"
		Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem(){Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.mAddTime})
		Me.mEditGrid.Name = "ContextMenuStrip1"
		Me.mEditGrid.Size = New System.Drawing.Size(172, 114)
		Me.mPaste.Image = My.Resources.Resources.aft16_Paste
		Me.mPaste.Name = "mPaste"
		Me.mPaste.Size = New System.Drawing.Size(171, 22)
		Me.mPaste.Text = "&Paste"
		Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
		Me.mClear.Name = "mClear"
		Me.mClear.Size = New System.Drawing.Size(171, 22)
		Me.mClear.Text = "Clear All Data"
		Me.mImport.Name = "mImport"
		Me.mImport.Size = New System.Drawing.Size(171, 22)
		Me.mImport.Text = "Import From File..."
		Me.mCopy.Image = My.Resources.Resources.aft16_Copy
		Me.mCopy.Name = "mCopy"
		Me.mCopy.Size = New System.Drawing.Size(171, 22)
		Me.mCopy.Text = "C&opy to Clipboard"
		Me.mAddTime.Name = "mAddTime"
		Me.mAddTime.Size = New System.Drawing.Size(171, 22)
		Me.mAddTime.Text = "Add Time Offset"
		Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SameAs.Location = New System.Drawing.Point(128, 82)
		Me.CMB_SameAs.Name = "CMB_SameAs"
		Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
		Me.CMB_SameAs.TabIndex = 11
		Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Name.Location = New System.Drawing.Point(128, 35)
		Me.CMB_Name.Name = "CMB_Name"
		Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
		Me.CMB_Name.Sorted = True
		Me.CMB_Name.TabIndex = 7
		Me.CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_CustomList.Location = New System.Drawing.Point(128, 58)
		Me.CMB_CustomList.Name = "CMB_CustomList"
		Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
		Me.CMB_CustomList.Sorted = True
		Me.CMB_CustomList.TabIndex = 9
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(749, 540)
		Me.Controls.Add(Me.CMB_SameAs)
		Me.Controls.Add(Me.BTN_Jump)
		Me.Controls.Add(Me.CMB_Name)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.TXT_JctNumber)
		Me.Controls.Add(Me.CMB_CustomList)
		Me.Controls.Add(Me.TAB_Specs)
		Me.Controls.Add(Me.FRM_Elevation)
		Me.Controls.Add(Me.LBL_ZeroDepthMessage)
		Me.Controls.Add(Me.LBL_ReadOnly)
		Me.Controls.Add(Me.LBL_SameAs)
		Me.Controls.Add(Me.LBL_JctNumber)
		Me.Controls.Add(Me.LBL_Name)
		Me.Controls.Add(Me.LBL_CustomList)
		Me.Controls.Add(Me.LBL_NeededPipes)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(79, 147)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "TankForm"
		Me.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Reservoir Properties"
		Me.FRM_Elevation.ResumeLayout(False)
		Me.FRM_Elevation.PerformLayout()
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Specs.ResumeLayout(False)
		Me.TAB_TankModel.ResumeLayout(False)
		Me._FRM_TabFolder_1.ResumeLayout(False)
		Me.FRM_TankConditions.ResumeLayout(False)
		Me.FRM_TankConditions.PerformLayout()
		Me.TAB_ReservoirModel.ResumeLayout(False)
		Me._FRM_TabFolder_0.ResumeLayout(False)
		Me._FRM_TabFolder_0.PerformLayout()
		Me.FRM_ReservoirData.ResumeLayout(False)
		Me.FRM_ReservoirData.PerformLayout()
		Me.FRM_LiquidSurfaceBasis.ResumeLayout(False)
		Me.FRM_LiquidSurfaceBasis.PerformLayout()
		Me.FRM_TankArea.ResumeLayout(False)
		Me.FRM_TankArea.PerformLayout()
		Me.FRM_PipeLocationBasis.ResumeLayout(False)
		Me.FRM_PipeLocationBasis.PerformLayout()
		Me.FRM_Polytropic.ResumeLayout(False)
		Me.FRM_Polytropic.PerformLayout()
		Me.FRM_ReservoirModel.ResumeLayout(False)
		Me.FRM_InitialState.ResumeLayout(False)
		Me.FRM_PipeDepth.ResumeLayout(False)
		Me.FRM_PipeDepth.PerformLayout()
		Me.FRM_LiquidElevation.ResumeLayout(False)
		Me.FRM_LiquidElevation.PerformLayout()
		Me.FRM_TankHeight.ResumeLayout(False)
		Me.FRM_TankHeight.PerformLayout()
		CType(Me.IMG_ReservoirDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_PipeDepthAndLossCoefficiencts.ResumeLayout(False)
		Me._FRM_TabFolder_2.ResumeLayout(False)
		Me.FRM_DepthType.ResumeLayout(False)
		Me.FRM_DepthType.PerformLayout()
		Me.FRM_VariableTankDiagram.ResumeLayout(False)
		Me.FRM_VariableTankDiagram.PerformLayout()
		CType(Me.IMG_VariableTankAreaDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_TankGeometry.ResumeLayout(False)
		Me.FRM_TankGeometry.PerformLayout()
		CType(Me.PIC_AreaTableButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_TankVolume, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_PipeData, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Transient.ResumeLayout(False)
		Me._FRM_TabFolder_3.ResumeLayout(False)
		Me.FRM_TransientData.ResumeLayout(False)
		CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TransientData.ResumeLayout(False)
		Me.TAB_TransientData_FirstTransient.ResumeLayout(False)
		Me.FRM_TransientTab_FirstTransient.ResumeLayout(False)
		CType(Me.PIC_TransientButtonImage_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TransientData_SecondTransient.ResumeLayout(False)
		Me.FRM_TransientTab_SecondTransient.ResumeLayout(False)
		CType(Me.PIC_TransientButtonImage_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_Event.ResumeLayout(False)
		CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Event.ResumeLayout(False)
		Me.TAB_Event_FirstEvent.ResumeLayout(False)
		Me.FRM_EventTab_FirstEvent.ResumeLayout(False)
		Me.FRM_EventTab_FirstEvent.PerformLayout()
		Me.TAB_Event_SecondEvent.ResumeLayout(False)
		Me.FRM_EventTab_SecondEvent.ResumeLayout(False)
		Me.FRM_EventTab_SecondEvent.PerformLayout()
		Me.FRM_ApplyTransient.ResumeLayout(False)
		Me.TAB_Optional.ResumeLayout(False)
		Me._FRM_TabFolder_4.ResumeLayout(False)
		Me.FRM_Display.ResumeLayout(False)
		Me.FRM_Design.ResumeLayout(False)
		Me.FRM_Design.PerformLayout()
		Me.FRM_Icon.ResumeLayout(False)
		CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_DesignAlerts.ResumeLayout(False)
		Me._FRM_DesignAlerts.ResumeLayout(False)
		Me.TAB_Sizing.ResumeLayout(False)
		Me._FRM_TabFolder_5.ResumeLayout(False)
		Me.FRM_Sizing.ResumeLayout(False)
		Me.TAB_Notes.ResumeLayout(False)
		Me._FRM_TabFolder_6.ResumeLayout(False)
		Me._FRM_TabFolder_6.PerformLayout()
		Me.TAB_Status.ResumeLayout(False)
		Me._FRM_TabFolder_7.ResumeLayout(False)
		Me.mEditGrid.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

End Sub
#End Region
End Class
