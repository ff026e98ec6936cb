Partial Class CheckValveForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		'
		'TXT_InitialPressure
		'
		TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_InitialPressure.Size = New System.Drawing.Size(67, 20)
		TXT_InitialPressure.TabIndex = 118
		'
		'CMB_InitialPressureUnits
		'
		CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
		CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
		CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 35)
		CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
		CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
		CMB_InitialPressureUnits.TabIndex = 117
		'
		'CMB_InitialTemperatureUnits
		'
		CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
		CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
		CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 73)
		CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
		CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
		CMB_InitialTemperatureUnits.TabIndex = 116
		'
		'TXT_InitialTemperature
		'
		TXT_InitialTemperature.AcceptsReturn = True
		TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
		TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_InitialTemperature.Location = New System.Drawing.Point(14, 73)
		TXT_InitialTemperature.MaxLength = 0
		TXT_InitialTemperature.Name = "TXT_InitialTemperature"
		TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_InitialTemperature.Size = New System.Drawing.Size(67, 20)
		TXT_InitialTemperature.TabIndex = 115
		'
		'LBL_InitialTemperature
		'
		LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
		LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
		LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_InitialTemperature.Location = New System.Drawing.Point(15, 58)
		LBL_InitialTemperature.Name = "LBL_InitialTemperature"
		LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_InitialTemperature.Size = New System.Drawing.Size(135, 13)
		LBL_InitialTemperature.TabIndex = 122
		LBL_InitialTemperature.Text = "Initial Temperatu&re:"
		'
		'LBL_InitialPressure
		'
		LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
		LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
		LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_InitialPressure.Location = New System.Drawing.Point(15, 19)
		LBL_InitialPressure.Name = "LBL_InitialPressure"
		LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_InitialPressure.Size = New System.Drawing.Size(135, 13)
		LBL_InitialPressure.TabIndex = 121
		LBL_InitialPressure.Text = "Initial Pressu&re:"
		'
		'FRM_Design
		'
		FRM_Design.BackColor = System.Drawing.SystemColors.Control
		FRM_Design.Controls.Add(TXT_DesignFactorJct)
		FRM_Design.Controls.Add(LBL_DesignFactorJct)
		FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_Design.Location = New System.Drawing.Point(14, 114)
		FRM_Design.Name = "FRM_Design"
		FRM_Design.Padding = New System.Windows.Forms.Padding(0)
		FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_Design.Size = New System.Drawing.Size(204, 45)
		FRM_Design.TabIndex = 111
		FRM_Design.TabStop = False
		FRM_Design.Text = "Design Factor"
		'
		'TXT_DesignFactorJct
		'
		TXT_DesignFactorJct.AcceptsReturn = True
		TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
		TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
		TXT_DesignFactorJct.MaxLength = 0
		TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
		TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 20)
		TXT_DesignFactorJct.TabIndex = 112
		TXT_DesignFactorJct.Text = "1"
		'
		'LBL_DesignFactorJct
		'
		LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
		LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
		LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 21)
		LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
		LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_DesignFactorJct.Size = New System.Drawing.Size(133, 17)
		LBL_DesignFactorJct.TabIndex = 113
		LBL_DesignFactorJct.Text = "Junction Friction Loss:"
		'
		'FRM_Icon
		'
		FRM_Icon.BackColor = System.Drawing.SystemColors.Control
		FRM_Icon.Controls.Add(CHK_DefaultIconSize)
		FRM_Icon.Controls.Add(CMB_IconSize)
		FRM_Icon.Controls.Add(BTN_ChangeIcon)
		FRM_Icon.Controls.Add(LBL_IconSize)
		FRM_Icon.Controls.Add(IMG_Icon)
		FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_Icon.Location = New System.Drawing.Point(14, 164)
		FRM_Icon.Name = "FRM_Icon"
		FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
		FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_Icon.Size = New System.Drawing.Size(204, 100)
		FRM_Icon.TabIndex = 106
		FRM_Icon.TabStop = False
		FRM_Icon.Text = "Workspace Icon"
		'
		'CHK_DefaultIconSize
		'
		CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
		CHK_DefaultIconSize.Checked = True
		CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
		CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
		CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
		CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
		CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
		CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
		CHK_DefaultIconSize.TabIndex = 109
		CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
		CHK_DefaultIconSize.UseVisualStyleBackColor = False
		'
		'CMB_IconSize
		'
		CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
		CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CMB_IconSize.Enabled = False
		CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
		CMB_IconSize.Location = New System.Drawing.Point(123, 72)
		CMB_IconSize.Name = "CMB_IconSize"
		CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		CMB_IconSize.Size = New System.Drawing.Size(73, 21)
		CMB_IconSize.TabIndex = 108
		'
		'BTN_ChangeIcon
		'
		BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
		BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
		BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
		BTN_ChangeIcon.Name = "BTN_ChangeIcon"
		BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
		BTN_ChangeIcon.TabIndex = 107
		BTN_ChangeIcon.Text = "Change &Icon..."
		BTN_ChangeIcon.UseVisualStyleBackColor = False
		'
		'LBL_IconSize
		'
		LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
		LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		LBL_IconSize.Enabled = False
		LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_IconSize.Location = New System.Drawing.Point(33, 75)
		LBL_IconSize.Name = "LBL_IconSize"
		LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_IconSize.Size = New System.Drawing.Size(97, 14)
		LBL_IconSize.TabIndex = 110
		LBL_IconSize.Text = "Custom Icon Si&ze:"
		'
		'IMG_Icon
		'
		IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
		IMG_Icon.Location = New System.Drawing.Point(16, 17)
		IMG_Icon.Name = "IMG_Icon"
		IMG_Icon.Size = New System.Drawing.Size(42, 32)
		IMG_Icon.TabIndex = 111
		IMG_Icon.TabStop = False
		'
		'TAB_DesignAlerts
		'
		TAB_DesignAlerts.Controls.Add(_FRM_DesignAlerts)
		TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
		TAB_DesignAlerts.Name = "TAB_DesignAlerts"
		TAB_DesignAlerts.Size = New System.Drawing.Size(768, 466)
		TAB_DesignAlerts.TabIndex = 6
		TAB_DesignAlerts.Text = "&Design Alerts"
		'
		'_FRM_DesignAlerts
		'
		_FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
		_FRM_DesignAlerts.Controls.Add(Label3)
		_FRM_DesignAlerts.Controls.Add(BTN_DAInvert)
		_FRM_DesignAlerts.Controls.Add(BTN_DAAll)
		_FRM_DesignAlerts.Controls.Add(BTN_DANone)
		_FRM_DesignAlerts.Controls.Add(BTN_DAManager)
		_FRM_DesignAlerts.Controls.Add(LST_DesignAlerts)
		_FRM_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		_FRM_DesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
		_FRM_DesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
		_FRM_DesignAlerts.Location = New System.Drawing.Point(0, 0)
		_FRM_DesignAlerts.Name = "_FRM_DesignAlerts"
		_FRM_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		_FRM_DesignAlerts.Size = New System.Drawing.Size(768, 466)
		_FRM_DesignAlerts.TabIndex = 89
		_FRM_DesignAlerts.Text = "Frame1"
		'
		'Label3
		'
		Label3.BackColor = System.Drawing.SystemColors.Control
		Label3.Cursor = System.Windows.Forms.Cursors.Default
		Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Label3.Location = New System.Drawing.Point(26, 16)
		Label3.Name = "Label3"
		Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label3.Size = New System.Drawing.Size(185, 14)
		Label3.TabIndex = 180
		Label3.Text = "D&efined Design Alerts:"
		'
		'BTN_DAInvert
		'
		BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
		BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
		BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_DAInvert.Location = New System.Drawing.Point(110, 191)
		BTN_DAInvert.Name = "BTN_DAInvert"
		BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
		BTN_DAInvert.TabIndex = 177
		BTN_DAInvert.Text = "Invert"
		BTN_DAInvert.UseVisualStyleBackColor = False
		'
		'BTN_DAAll
		'
		BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
		BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
		BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_DAAll.Location = New System.Drawing.Point(28, 191)
		BTN_DAAll.Name = "BTN_DAAll"
		BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_DAAll.Size = New System.Drawing.Size(41, 21)
		BTN_DAAll.TabIndex = 175
		BTN_DAAll.Text = "All"
		BTN_DAAll.UseVisualStyleBackColor = False
		'
		'BTN_DANone
		'
		BTN_DANone.BackColor = System.Drawing.SystemColors.Control
		BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
		BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_DANone.Location = New System.Drawing.Point(69, 191)
		BTN_DANone.Name = "BTN_DANone"
		BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_DANone.Size = New System.Drawing.Size(41, 21)
		BTN_DANone.TabIndex = 176
		BTN_DANone.Text = "None"
		BTN_DANone.UseVisualStyleBackColor = False
		'
		'BTN_DAManager
		'
		BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
		BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
		BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_DAManager.Location = New System.Drawing.Point(342, 191)
		BTN_DAManager.Name = "BTN_DAManager"
		BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_DAManager.Size = New System.Drawing.Size(134, 21)
		BTN_DAManager.TabIndex = 179
		BTN_DAManager.Text = "Design Alert &Manager..."
		BTN_DAManager.UseVisualStyleBackColor = False
		'
		'LST_DesignAlerts
		'
		LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
		LST_DesignAlerts.CheckOnClick = True
		LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
		LST_DesignAlerts.HorizontalScrollbar = True
		LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
		LST_DesignAlerts.Name = "LST_DesignAlerts"
		LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		LST_DesignAlerts.SelectedIndexLast = 0
		LST_DesignAlerts.Size = New System.Drawing.Size(448, 154)
		LST_DesignAlerts.TabIndex = 174
		'
		'TAB_Sizing
		'
		TAB_Sizing.BackColor = System.Drawing.SystemColors.Control
		TAB_Sizing.Controls.Add(_FRM_TabFolder_3)
		TAB_Sizing.Location = New System.Drawing.Point(2, 25)
		TAB_Sizing.Name = "TAB_Sizing"
		TAB_Sizing.Size = New System.Drawing.Size(768, 466)
		TAB_Sizing.TabIndex = 3
		TAB_Sizing.Text = "Si&zing"
		'
		'_FRM_TabFolder_3
		'
		_FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
		_FRM_TabFolder_3.Controls.Add(LST_Constraints)
		_FRM_TabFolder_3.Controls.Add(FRM_Sizing)
		_FRM_TabFolder_3.Controls.Add(BTN_SetJctCost)
		_FRM_TabFolder_3.Controls.Add(LST_CostsInfo)
		_FRM_TabFolder_3.Controls.Add(BTN_SelectConstraint_Invert)
		_FRM_TabFolder_3.Controls.Add(BTN_SelectConstraint_All)
		_FRM_TabFolder_3.Controls.Add(BTN_SelectConstraint_None)
		_FRM_TabFolder_3.Controls.Add(BTN_SizingSummary)
		_FRM_TabFolder_3.Controls.Add(BTN_Constraints)
		_FRM_TabFolder_3.Controls.Add(LBL_Constraints)
		_FRM_TabFolder_3.Controls.Add(LBL_CostDBDesc)
		_FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
		_FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
		_FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
		_FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
		_FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
		_FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		_FRM_TabFolder_3.Size = New System.Drawing.Size(768, 466)
		_FRM_TabFolder_3.TabIndex = 90
		_FRM_TabFolder_3.Text = "Frame1"
		'
		'LST_Constraints
		'
		LST_Constraints.BackColor = System.Drawing.SystemColors.Window
		LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
		LST_Constraints.Location = New System.Drawing.Point(316, 163)
		LST_Constraints.Name = "LST_Constraints"
		LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		LST_Constraints.SelectedIndexLast = 0
		LST_Constraints.Size = New System.Drawing.Size(334, 79)
		LST_Constraints.Sorted = True
		LST_Constraints.TabIndex = 102
		'
		'FRM_Sizing
		'
		FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
		FRM_Sizing.Controls.Add(OPT_IncludeCost_All)
		FRM_Sizing.Controls.Add(OPT_IncludeCost_CostReportOnly)
		FRM_Sizing.Controls.Add(OPT_IncludeCost_DoNotInclude)
		FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_Sizing.Location = New System.Drawing.Point(17, 12)
		FRM_Sizing.Name = "FRM_Sizing"
		FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
		FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_Sizing.Size = New System.Drawing.Size(268, 87)
		FRM_Sizing.TabIndex = 98
		FRM_Sizing.TabStop = False
		FRM_Sizing.Text = "Sizing and Cost"
		'
		'OPT_IncludeCost_All
		'
		OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
		OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
		OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
		OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
		OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
		OPT_IncludeCost_All.TabIndex = 101
		OPT_IncludeCost_All.TabStop = True
		OPT_IncludeCost_All.Tag = "2"
		OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
		OPT_IncludeCost_All.UseVisualStyleBackColor = False
		'
		'OPT_IncludeCost_CostReportOnly
		'
		OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
		OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
		OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
		OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
		OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
		OPT_IncludeCost_CostReportOnly.TabIndex = 100
		OPT_IncludeCost_CostReportOnly.TabStop = True
		OPT_IncludeCost_CostReportOnly.Tag = "1"
		OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
		OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
		'
		'OPT_IncludeCost_DoNotInclude
		'
		OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
		OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
		OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
		OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
		OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
		OPT_IncludeCost_DoNotInclude.TabIndex = 99
		OPT_IncludeCost_DoNotInclude.TabStop = True
		OPT_IncludeCost_DoNotInclude.Tag = "0"
		OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
		OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
		'
		'BTN_SetJctCost
		'
		BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
		BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
		BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_SetJctCost.Location = New System.Drawing.Point(316, 112)
		BTN_SetJctCost.Name = "BTN_SetJctCost"
		BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
		BTN_SetJctCost.TabIndex = 97
		BTN_SetJctCost.Text = "Cost Application..."
		BTN_SetJctCost.UseVisualStyleBackColor = False
		'
		'LST_CostsInfo
		'
		LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
		LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
		LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
		LST_CostsInfo.Location = New System.Drawing.Point(316, 24)
		LST_CostsInfo.Name = "LST_CostsInfo"
		LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		LST_CostsInfo.SelectedIndexLast = 0
		LST_CostsInfo.Size = New System.Drawing.Size(334, 69)
		LST_CostsInfo.TabIndex = 96
		'
		'BTN_SelectConstraint_Invert
		'
		BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
		BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
		BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(400, 246)
		BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
		BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(42, 20)
		BTN_SelectConstraint_Invert.TabIndex = 95
		BTN_SelectConstraint_Invert.Text = "Invert"
		BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
		'
		'BTN_SelectConstraint_All
		'
		BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
		BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
		BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_SelectConstraint_All.Location = New System.Drawing.Point(316, 246)
		BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
		BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 20)
		BTN_SelectConstraint_All.TabIndex = 94
		BTN_SelectConstraint_All.Text = "All"
		BTN_SelectConstraint_All.UseVisualStyleBackColor = False
		'
		'BTN_SelectConstraint_None
		'
		BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
		BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
		BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_SelectConstraint_None.Location = New System.Drawing.Point(358, 246)
		BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
		BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 20)
		BTN_SelectConstraint_None.TabIndex = 93
		BTN_SelectConstraint_None.Text = "None"
		BTN_SelectConstraint_None.UseVisualStyleBackColor = False
		'
		'BTN_SizingSummary
		'
		BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
		BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
		BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_SizingSummary.Location = New System.Drawing.Point(316, 272)
		BTN_SizingSummary.Name = "BTN_SizingSummary"
		BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
		BTN_SizingSummary.TabIndex = 92
		BTN_SizingSummary.Text = "Sizing Summar&y..."
		BTN_SizingSummary.UseVisualStyleBackColor = False
		'
		'BTN_Constraints
		'
		BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
		BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_Constraints.Location = New System.Drawing.Point(438, 272)
		BTN_Constraints.Name = "BTN_Constraints"
		BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_Constraints.Size = New System.Drawing.Size(118, 21)
		BTN_Constraints.TabIndex = 91
		BTN_Constraints.Text = "Sizing &Parameters..."
		BTN_Constraints.UseVisualStyleBackColor = False
		'
		'LBL_Constraints
		'
		LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
		LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_Constraints.Location = New System.Drawing.Point(316, 147)
		LBL_Constraints.Name = "LBL_Constraints"
		LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_Constraints.Size = New System.Drawing.Size(168, 14)
		LBL_Constraints.TabIndex = 104
		LBL_Constraints.Text = "Design Requirements:"
		'
		'LBL_CostDBDesc
		'
		LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
		LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
		LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_CostDBDesc.Location = New System.Drawing.Point(316, 8)
		LBL_CostDBDesc.Name = "LBL_CostDBDesc"
		LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
		LBL_CostDBDesc.TabIndex = 103
		LBL_CostDBDesc.Text = "Cost Information:"
		'
		'TAB_Notes
		'
		TAB_Notes.BackColor = System.Drawing.SystemColors.Control
		TAB_Notes.Controls.Add(_FRM_TabFolder_4)
		TAB_Notes.Location = New System.Drawing.Point(2, 25)
		TAB_Notes.Name = "TAB_Notes"
		TAB_Notes.Size = New System.Drawing.Size(768, 466)
		TAB_Notes.TabIndex = 4
		TAB_Notes.Text = "No&tes"
		'
		'_FRM_TabFolder_4
		'
		_FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
		_FRM_TabFolder_4.Controls.Add(BTN_ClearText)
		_FRM_TabFolder_4.Controls.Add(TXT_Notes)
		_FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
		_FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
		_FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
		_FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
		_FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
		_FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		_FRM_TabFolder_4.Size = New System.Drawing.Size(768, 466)
		_FRM_TabFolder_4.TabIndex = 87
		_FRM_TabFolder_4.Text = "Frame1"
		'
		'BTN_ClearText
		'
		BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
		BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
		BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
		BTN_ClearText.Location = New System.Drawing.Point(332, 281)
		BTN_ClearText.Name = "BTN_ClearText"
		BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_ClearText.Size = New System.Drawing.Size(105, 21)
		BTN_ClearText.TabIndex = 89
		BTN_ClearText.Text = "Clear Te&xt"
		BTN_ClearText.UseVisualStyleBackColor = False
		'
		'TXT_Notes
		'
		TXT_Notes.AcceptsReturn = True
		TXT_Notes.BackColor = System.Drawing.SystemColors.Window
		TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_Notes.Location = New System.Drawing.Point(20, 27)
		TXT_Notes.MaxLength = 0
		TXT_Notes.Multiline = True
		TXT_Notes.Name = "TXT_Notes"
		TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		TXT_Notes.Size = New System.Drawing.Size(725, 236)
		TXT_Notes.TabIndex = 88
		'
		'TAB_Status
		'
		TAB_Status.BackColor = System.Drawing.SystemColors.Control
		TAB_Status.Controls.Add(_FRM_TabFolder_5)
		TAB_Status.Location = New System.Drawing.Point(2, 25)
		TAB_Status.Name = "TAB_Status"
		TAB_Status.Size = New System.Drawing.Size(768, 466)
		TAB_Status.TabIndex = 5
		TAB_Status.Text = "&Status"
		'
		'_FRM_TabFolder_5
		'
		_FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
		_FRM_TabFolder_5.Controls.Add(LST_Undefined)
		_FRM_TabFolder_5.Controls.Add(LBL_Undefined)
		_FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
		_FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
		_FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
		_FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
		_FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
		_FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		_FRM_TabFolder_5.Size = New System.Drawing.Size(768, 466)
		_FRM_TabFolder_5.TabIndex = 84
		_FRM_TabFolder_5.Text = "Frame1"
		'
		'LST_Undefined
		'
		LST_Undefined.BackColor = System.Drawing.SystemColors.Window
		LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
		LST_Undefined.Location = New System.Drawing.Point(20, 36)
		LST_Undefined.Name = "LST_Undefined"
		LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		LST_Undefined.SelectedIndexLast = 0
		LST_Undefined.Size = New System.Drawing.Size(725, 225)
		LST_Undefined.TabIndex = 85
		'
		'LBL_Undefined
		'
		LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
		LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_Undefined.Location = New System.Drawing.Point(17, 17)
		LBL_Undefined.Name = "LBL_Undefined"
		LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_Undefined.Size = New System.Drawing.Size(208, 13)
		LBL_Undefined.TabIndex = 86
		LBL_Undefined.Text = "Undefined Items:"
		'
		'LBL_ReadOnly
		'
		LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
		LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
		LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
		LBL_ReadOnly.Location = New System.Drawing.Point(260, 6)
		LBL_ReadOnly.Name = "LBL_ReadOnly"
		LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
		LBL_ReadOnly.TabIndex = 60
		LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
		LBL_ReadOnly.Visible = False
		'
		'LBL_JctNumber
		'
		LBL_JctNumber.AutoSize = True
		LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
		LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
		LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
		LBL_JctNumber.Name = "LBL_JctNumber"
		LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
		LBL_JctNumber.TabIndex = 4
		LBL_JctNumber.Text = "Num&ber:"
		LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_SameAs
		'
		LBL_SameAs.AutoSize = True
		LBL_SameAs.BackColor = System.Drawing.Color.Transparent
		LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_SameAs.Location = New System.Drawing.Point(19, 85)
		LBL_SameAs.Name = "LBL_SameAs"
		LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_SameAs.Size = New System.Drawing.Size(109, 13)
		LBL_SameAs.TabIndex = 10
		LBL_SameAs.Text = "Copy Data From J&ct..."
		'
		'LBL_Name
		'
		LBL_Name.AutoSize = True
		LBL_Name.BackColor = System.Drawing.Color.Transparent
		LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
		LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_Name.Location = New System.Drawing.Point(19, 39)
		LBL_Name.Name = "LBL_Name"
		LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_Name.Size = New System.Drawing.Size(38, 13)
		LBL_Name.TabIndex = 6
		LBL_Name.Text = "Na&me:"
		'
		'LBL_CustomList
		'
		LBL_CustomList.AutoSize = True
		LBL_CustomList.BackColor = System.Drawing.Color.Transparent
		LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
		LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_CustomList.Location = New System.Drawing.Point(19, 62)
		LBL_CustomList.Name = "LBL_CustomList"
		LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_CustomList.Size = New System.Drawing.Size(75, 13)
		LBL_CustomList.TabIndex = 8
		LBL_CustomList.Text = "D&atabase List:"
		'
		'mEditGrid
		'
		mEditGrid.ImageScalingSize = New System.Drawing.Size(20, 20)
		mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mPaste, mClear, mImport, mCopy, mAddTime, mCvVsTime})
		mEditGrid.Name = "ContextMenuStrip1"
		mEditGrid.Size = New System.Drawing.Size(290, 160)
		'
		'mPaste
		'
		mPaste.Image = My.Resources.Resources.renvevia16_Paste
		mPaste.Name = "mPaste"
		mPaste.Size = New System.Drawing.Size(289, 26)
		mPaste.Text = "&Paste"
		'
		'mClear
		'
		mClear.Image = My.Resources.Resources.renvevia16_Eraser_2
		mClear.Name = "mClear"
		mClear.Size = New System.Drawing.Size(289, 26)
		mClear.Text = "Clear All Data"
		'
		'mImport
		'
		mImport.Name = "mImport"
		mImport.Size = New System.Drawing.Size(289, 26)
		mImport.Text = "Import From File..."
		'
		'mCopy
		'
		mCopy.Image = My.Resources.Resources.renvevia16_Copy
		mCopy.Name = "mCopy"
		mCopy.Size = New System.Drawing.Size(289, 26)
		mCopy.Text = "C&opy to Clipboard"
		'
		'mAddTime
		'
		mAddTime.Name = "mAddTime"
		mAddTime.Size = New System.Drawing.Size(289, 26)
		mAddTime.Text = "Add Time Offset..."
		'
		'mCvVsTime
		'
		mCvVsTime.Name = "mCvVsTime"
		mCvVsTime.Size = New System.Drawing.Size(289, 26)
		mCvVsTime.Text = "Create Cv vs. Time from Open Percent..."
		'
		'CheckValveForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(794, 629)
		Me.Controls.Add(FRM_Elevation)
		Me.Controls.Add(FRM_Pipes)
		Me.Controls.Add(CMB_SameAs)
		Me.Controls.Add(BTN_Jump)
		Me.Controls.Add(CMB_Name)
		Me.Controls.Add(BTN_OK)
		Me.Controls.Add(BTN_Cancel)
		Me.Controls.Add(BTN_Help)
		Me.Controls.Add(TXT_JctNumber)
		Me.Controls.Add(CMB_CustomList)
		Me.Controls.Add(TAB_Specs)
		Me.Controls.Add(LBL_ReadOnly)
		Me.Controls.Add(LBL_JctNumber)
		Me.Controls.Add(LBL_SameAs)
		Me.Controls.Add(LBL_Name)
		Me.Controls.Add(LBL_CustomList)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(174, 160)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "CheckValveForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Check Valve Properties"
		FRM_Elevation.ResumeLayout(False)
		FRM_Elevation.PerformLayout()
		FRM_Pipes.ResumeLayout(False)
		FRM_Pipes.PerformLayout()
		CType(TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_Specs.ResumeLayout(False)
		TAB_ValveModel.ResumeLayout(False)
		_FRM_TabFolder_0.ResumeLayout(False)
		_FRM_TabFolder_0.PerformLayout()
		FRM_SwingCheck_Model.ResumeLayout(False)
		FRM_SwingCheck_Model.PerformLayout()
		FRM_PipeSlope.ResumeLayout(False)
		CType(PIC_ValveOrientationAngle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(PIC_CheckValveDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		FRM_ValveCvData.ResumeLayout(False)
		CType(PIC_CvThetaButton, System.ComponentModel.ISupportInitialize).EndInit()
		CType(GRD_CvVsTheta, System.ComponentModel.ISupportInitialize).EndInit()
		FRM_CloseVelocity.ResumeLayout(False)
		FRM_CloseVelocity.PerformLayout()
		FRM_LossModel.ResumeLayout(False)
		FRM_LossModel.PerformLayout()
		CType(TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_Curve.ResumeLayout(False)
		TAB_LossMultipliers.ResumeLayout(False)
		TAB_LossMultipliers.PerformLayout()
		CType(GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
		CType(PIC_ButtonImage_EditLossGrid, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_Curve_Graph.ResumeLayout(False)
		TAB_Curve_Graph.PerformLayout()
		CType(GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_Parameters.ResumeLayout(False)
		TAB_Parameters.PerformLayout()
		CType(IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
		CType(GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
		FRM_BaseAreaType.ResumeLayout(False)
		FRM_BaseAreaType.PerformLayout()
		FRM_RestrictedArea.ResumeLayout(False)
		FRM_RestrictedArea.PerformLayout()
		FRM_DeltaPressure.ResumeLayout(False)
		FRM_DeltaPressure.PerformLayout()
		FRM_InertiaModel.ResumeLayout(False)
		FRM_InertiaModel.PerformLayout()
		CType(PIC_DynamicPerf, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_Transient.ResumeLayout(False)
		_FRM_TabFolder_1.ResumeLayout(False)
		FRM_TransientData.ResumeLayout(False)
		CType(TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_TransientData.ResumeLayout(False)
		TAB_OpeningTransient.ResumeLayout(False)
		FRM_TransientTab_OpeningTransient.ResumeLayout(False)
		CType(PIC_ButtonImage_OpeningTransient, System.ComponentModel.ISupportInitialize).EndInit()
		CType(GRD_TransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_ClosingTransient.ResumeLayout(False)
		FRM_TransientTab_ClosingTransient.ResumeLayout(False)
		CType(PIC_ButtonImage_ClosingTransient, System.ComponentModel.ISupportInitialize).EndInit()
		CType(GRD_TransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).EndInit()
		FRM_ApplyTransient.ResumeLayout(False)
		TAB_Optional.ResumeLayout(False)
		_FRM_TabFolder_2.ResumeLayout(False)
		FRM_SpecialCondition.ResumeLayout(False)
		FRM_SpecialCondition.PerformLayout()
		FRM_Display.ResumeLayout(False)
		FRM_InitialPressure.ResumeLayout(False)
		FRM_InitialPressure.PerformLayout()
		FRM_Design.ResumeLayout(False)
		FRM_Design.PerformLayout()
		FRM_Icon.ResumeLayout(False)
		CType(IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
		TAB_DesignAlerts.ResumeLayout(False)
		_FRM_DesignAlerts.ResumeLayout(False)
		TAB_Sizing.ResumeLayout(False)
		_FRM_TabFolder_3.ResumeLayout(False)
		FRM_Sizing.ResumeLayout(False)
		TAB_Notes.ResumeLayout(False)
		_FRM_TabFolder_4.ResumeLayout(False)
		_FRM_TabFolder_4.PerformLayout()
		TAB_Status.ResumeLayout(False)
		_FRM_TabFolder_5.ResumeLayout(False)
		mEditGrid.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
