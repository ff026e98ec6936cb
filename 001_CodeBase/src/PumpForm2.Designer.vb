Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpForm))
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        Me.OPT_HeatAddedType_PercentOfInefficiency.TabStop = True
        Me.OPT_HeatAddedType_PercentOfInefficiency.Tag = "1"
        Me.OPT_HeatAddedType_PercentOfInefficiency.Text = "Percent of &Inefficiency"
        Me.OPT_HeatAddedType_PercentOfInefficiency.UseVisualStyleBackColor = False
        Me.OPT_HeatAddedType_PercentOfIdeal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_HeatAddedType_PercentOfIdeal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_HeatAddedType_PercentOfIdeal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_HeatAddedType_PercentOfIdeal.Location = New System.Drawing.Point(15, 19)
        Me.OPT_HeatAddedType_PercentOfIdeal.Name = "OPT_HeatAddedType_PercentOfIdeal"
        Me.OPT_HeatAddedType_PercentOfIdeal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_HeatAddedType_PercentOfIdeal.Size = New System.Drawing.Size(149, 19)
        Me.OPT_HeatAddedType_PercentOfIdeal.TabIndex = 95
        Me.OPT_HeatAddedType_PercentOfIdeal.TabStop = True
        Me.OPT_HeatAddedType_PercentOfIdeal.Tag = "0"
        Me.OPT_HeatAddedType_PercentOfIdeal.Text = "Percent of Ideal Efficienc&y"
        Me.OPT_HeatAddedType_PercentOfIdeal.UseVisualStyleBackColor = False
        Me.OPT_HeatAddedType_UserSpecified.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_HeatAddedType_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_HeatAddedType_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_HeatAddedType_UserSpecified.Location = New System.Drawing.Point(15, 58)
        Me.OPT_HeatAddedType_UserSpecified.Name = "OPT_HeatAddedType_UserSpecified"
        Me.OPT_HeatAddedType_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_HeatAddedType_UserSpecified.Size = New System.Drawing.Size(155, 19)
        Me.OPT_HeatAddedType_UserSpecified.TabIndex = 97
        Me.OPT_HeatAddedType_UserSpecified.TabStop = True
        Me.OPT_HeatAddedType_UserSpecified.Tag = "2"
        Me.OPT_HeatAddedType_UserSpecified.Text = "User Specified Heat Rate"
        Me.OPT_HeatAddedType_UserSpecified.UseVisualStyleBackColor = False
        Me.CMB_ThermalPercentageUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalPercentageUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalPercentageUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalPercentageUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalPercentageUnits.Location = New System.Drawing.Point(88, 82)
        Me.CMB_ThermalPercentageUnits.Name = "CMB_ThermalPercentageUnits"
        Me.CMB_ThermalPercentageUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalPercentageUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalPercentageUnits.TabIndex = 99
        Me.TAB_DeRating.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_DeRating.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_DeRating.Location = New System.Drawing.Point(2, 25)
        Me.TAB_DeRating.Name = "TAB_DeRating"
        Me.TAB_DeRating.Size = New System.Drawing.Size(772, 443)
        Me.TAB_DeRating.TabIndex = 3
        Me.TAB_DeRating.Text = "&Slurry De-Rating"
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_UserDeratingFactors)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_EffDerating)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_DeratingMethod)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_DeratingData)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(772, 443)
        Me._FRM_TabFolder_3.TabIndex = 303
        Me.FRM_UserDeratingFactors.Controls.Add(Me.TXT_UserHeadDerating)
        Me.FRM_UserDeratingFactors.Controls.Add(Me.TXT_UserFlowDerating)
        Me.FRM_UserDeratingFactors.Controls.Add(Me.TXT_UserEffDerating)
        Me.FRM_UserDeratingFactors.Controls.Add(Me.LBL_UserFlowDerating)
        Me.FRM_UserDeratingFactors.Controls.Add(Me.LBL_UserEffDerating)
        Me.FRM_UserDeratingFactors.Controls.Add(Me.LBL_UserHeadDerating)
        Me.FRM_UserDeratingFactors.Location = New System.Drawing.Point(301, 13)
        Me.FRM_UserDeratingFactors.Name = "FRM_UserDeratingFactors"
        Me.FRM_UserDeratingFactors.Size = New System.Drawing.Size(183, 109)
        Me.FRM_UserDeratingFactors.TabIndex = 320
        Me.FRM_UserDeratingFactors.TabStop = False
        Me.FRM_UserDeratingFactors.Text = "User De-rating Factors"
        Me.TXT_UserHeadDerating.Location = New System.Drawing.Point(90, 25)
        Me.TXT_UserHeadDerating.Name = "TXT_UserHeadDerating"
        Me.TXT_UserHeadDerating.Size = New System.Drawing.Size(79, 20)
        Me.TXT_UserHeadDerating.TabIndex = 5
        Me.TXT_UserFlowDerating.Location = New System.Drawing.Point(90, 50)
        Me.TXT_UserFlowDerating.Name = "TXT_UserFlowDerating"
        Me.TXT_UserFlowDerating.Size = New System.Drawing.Size(79, 20)
        Me.TXT_UserFlowDerating.TabIndex = 4
        Me.TXT_UserEffDerating.Location = New System.Drawing.Point(90, 75)
        Me.TXT_UserEffDerating.Name = "TXT_UserEffDerating"
        Me.TXT_UserEffDerating.Size = New System.Drawing.Size(79, 20)
        Me.TXT_UserEffDerating.TabIndex = 3
        Me.LBL_UserFlowDerating.AutoSize = True
        Me.LBL_UserFlowDerating.Location = New System.Drawing.Point(9, 53)
        Me.LBL_UserFlowDerating.Name = "LBL_UserFlowDerating"
        Me.LBL_UserFlowDerating.Size = New System.Drawing.Size(56, 13)
        Me.LBL_UserFlowDerating.TabIndex = 2
        Me.LBL_UserFlowDerating.Text = "Flow (CQ):"
        Me.LBL_UserEffDerating.AutoSize = True
        Me.LBL_UserEffDerating.Location = New System.Drawing.Point(9, 78)
        Me.LBL_UserEffDerating.Name = "LBL_UserEffDerating"
        Me.LBL_UserEffDerating.Size = New System.Drawing.Size(79, 13)
        Me.LBL_UserEffDerating.TabIndex = 1
        Me.LBL_UserEffDerating.Text = "Efficiency (CE):"
        Me.LBL_UserHeadDerating.AutoSize = True
        Me.LBL_UserHeadDerating.Location = New System.Drawing.Point(9, 28)
        Me.LBL_UserHeadDerating.Name = "LBL_UserHeadDerating"
        Me.LBL_UserHeadDerating.Size = New System.Drawing.Size(60, 13)
        Me.LBL_UserHeadDerating.TabIndex = 0
        Me.LBL_UserHeadDerating.Text = "Head (CH):"
        Me.LBL_UserHeadDerating.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.FRM_EffDerating.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EffDerating.Controls.Add(Me.OPT_EffDerating_EffSameAsHead)
        Me.FRM_EffDerating.Controls.Add(Me.TXT_EffDerating)
        Me.FRM_EffDerating.Controls.Add(Me.OPT_EffDerating_UserSpecified)
        Me.FRM_EffDerating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EffDerating.Location = New System.Drawing.Point(20, 240)
        Me.FRM_EffDerating.Name = "FRM_EffDerating"
        Me.FRM_EffDerating.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_EffDerating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EffDerating.Size = New System.Drawing.Size(272, 66)
        Me.FRM_EffDerating.TabIndex = 319
        Me.FRM_EffDerating.TabStop = False
        Me.FRM_EffDerating.Text = "Efficiency De-Rating Data"
        Me.OPT_EffDerating_EffSameAsHead.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EffDerating_EffSameAsHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EffDerating_EffSameAsHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EffDerating_EffSameAsHead.Location = New System.Drawing.Point(13, 19)
        Me.OPT_EffDerating_EffSameAsHead.Name = "OPT_EffDerating_EffSameAsHead"
        Me.OPT_EffDerating_EffSameAsHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EffDerating_EffSameAsHead.Size = New System.Drawing.Size(247, 18)
        Me.OPT_EffDerating_EffSameAsHead.TabIndex = 322
        Me.OPT_EffDerating_EffSameAsHead.TabStop = True
        Me.OPT_EffDerating_EffSameAsHead.Tag = "0"
        Me.OPT_EffDerating_EffSameAsHead.Text = "Efficiency De-Rating Same as Head De-Rating"
        Me.OPT_EffDerating_EffSameAsHead.UseVisualStyleBackColor = False
        Me.TXT_EffDerating.AcceptsReturn = True
        Me.TXT_EffDerating.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_EffDerating.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EffDerating.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EffDerating.Location = New System.Drawing.Point(194, 37)
        Me.TXT_EffDerating.MaxLength = 0
        Me.TXT_EffDerating.Name = "TXT_EffDerating"
        Me.TXT_EffDerating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EffDerating.Size = New System.Drawing.Size(61, 20)
        Me.TXT_EffDerating.TabIndex = 320
        Me.OPT_EffDerating_UserSpecified.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EffDerating_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EffDerating_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EffDerating_UserSpecified.Location = New System.Drawing.Point(13, 38)
        Me.OPT_EffDerating_UserSpecified.Name = "OPT_EffDerating_UserSpecified"
        Me.OPT_EffDerating_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EffDerating_UserSpecified.Size = New System.Drawing.Size(247, 18)
        Me.OPT_EffDerating_UserSpecified.TabIndex = 321
        Me.OPT_EffDerating_UserSpecified.TabStop = True
        Me.OPT_EffDerating_UserSpecified.Tag = "1"
        Me.OPT_EffDerating_UserSpecified.Text = "User-Specified De-Rating Factor"
        Me.OPT_EffDerating_UserSpecified.UseVisualStyleBackColor = False
        Me.FRM_DeratingMethod.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DeratingMethod.Controls.Add(Me.OPT_DeratingMethod_User)
        Me.FRM_DeratingMethod.Controls.Add(Me.OPT_DeratingMethod_HIStandard)
        Me.FRM_DeratingMethod.Controls.Add(Me.OPT_DeratingMethod_Warman)
        Me.FRM_DeratingMethod.Controls.Add(Me.OPT_DeratingMethod_None)
        Me.FRM_DeratingMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DeratingMethod.Location = New System.Drawing.Point(20, 13)
        Me.FRM_DeratingMethod.Name = "FRM_DeratingMethod"
        Me.FRM_DeratingMethod.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DeratingMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DeratingMethod.Size = New System.Drawing.Size(272, 109)
        Me.FRM_DeratingMethod.TabIndex = 313
        Me.FRM_DeratingMethod.TabStop = False
        Me.FRM_DeratingMethod.Text = "De-Rating Method"
        Me.OPT_DeratingMethod_User.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingMethod_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingMethod_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingMethod_User.Location = New System.Drawing.Point(13, 78)
        Me.OPT_DeratingMethod_User.Name = "OPT_DeratingMethod_User"
        Me.OPT_DeratingMethod_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingMethod_User.Size = New System.Drawing.Size(194, 18)
        Me.OPT_DeratingMethod_User.TabIndex = 317
        Me.OPT_DeratingMethod_User.TabStop = True
        Me.OPT_DeratingMethod_User.Tag = "3"
        Me.OPT_DeratingMethod_User.Text = "User Defined"
        Me.OPT_DeratingMethod_User.UseVisualStyleBackColor = False
        Me.OPT_DeratingMethod_HIStandard.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingMethod_HIStandard.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingMethod_HIStandard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingMethod_HIStandard.Location = New System.Drawing.Point(13, 40)
        Me.OPT_DeratingMethod_HIStandard.Name = "OPT_DeratingMethod_HIStandard"
        Me.OPT_DeratingMethod_HIStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingMethod_HIStandard.Size = New System.Drawing.Size(194, 18)
        Me.OPT_DeratingMethod_HIStandard.TabIndex = 316
        Me.OPT_DeratingMethod_HIStandard.TabStop = True
        Me.OPT_DeratingMethod_HIStandard.Tag = "1"
        Me.OPT_DeratingMethod_HIStandard.Text = "ANSI/HI Standard 12.1-12.6-2011"
        Me.OPT_DeratingMethod_HIStandard.UseVisualStyleBackColor = False
        Me.OPT_DeratingMethod_Warman.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingMethod_Warman.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingMethod_Warman.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingMethod_Warman.Location = New System.Drawing.Point(13, 59)
        Me.OPT_DeratingMethod_Warman.Name = "OPT_DeratingMethod_Warman"
        Me.OPT_DeratingMethod_Warman.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingMethod_Warman.Size = New System.Drawing.Size(194, 18)
        Me.OPT_DeratingMethod_Warman.TabIndex = 315
        Me.OPT_DeratingMethod_Warman.TabStop = True
        Me.OPT_DeratingMethod_Warman.Tag = "2"
        Me.OPT_DeratingMethod_Warman.Text = "Warman"
        Me.OPT_DeratingMethod_Warman.UseVisualStyleBackColor = False
        Me.OPT_DeratingMethod_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingMethod_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingMethod_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingMethod_None.Location = New System.Drawing.Point(13, 21)
        Me.OPT_DeratingMethod_None.Name = "OPT_DeratingMethod_None"
        Me.OPT_DeratingMethod_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingMethod_None.Size = New System.Drawing.Size(194, 18)
        Me.OPT_DeratingMethod_None.TabIndex = 314
        Me.OPT_DeratingMethod_None.TabStop = True
        Me.OPT_DeratingMethod_None.Tag = "0"
        Me.OPT_DeratingMethod_None.Text = "None - Do Not De-Rate"
        Me.OPT_DeratingMethod_None.UseVisualStyleBackColor = False
        Me.FRM_DeratingData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DeratingData.Controls.Add(Me.CMB_DerateImpellerSizeUnits)
        Me.FRM_DeratingData.Controls.Add(Me.TXT_DerateImpellerSize)
        Me.FRM_DeratingData.Controls.Add(Me.TXT_DeratePercentFines)
        Me.FRM_DeratingData.Controls.Add(Me.OPT_DeratingImpellerLink_LinkToPumpCurve)
        Me.FRM_DeratingData.Controls.Add(Me.OPT_DeratingImpellerLink_Specify)
        Me.FRM_DeratingData.Controls.Add(Me.LBL_DerateImpellerSize)
        Me.FRM_DeratingData.Controls.Add(Me.LBL_DeratePercentFinesUnits)
        Me.FRM_DeratingData.Controls.Add(Me.LBL_DeratePercentFines)
        Me.FRM_DeratingData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DeratingData.Location = New System.Drawing.Point(20, 125)
        Me.FRM_DeratingData.Name = "FRM_DeratingData"
        Me.FRM_DeratingData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DeratingData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DeratingData.Size = New System.Drawing.Size(272, 110)
        Me.FRM_DeratingData.TabIndex = 304
        Me.FRM_DeratingData.TabStop = False
        Me.FRM_DeratingData.Text = "Head De-Rating Data"
        Me.CMB_DerateImpellerSizeUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DerateImpellerSizeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DerateImpellerSizeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DerateImpellerSizeUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DerateImpellerSizeUnits.Location = New System.Drawing.Point(169, 84)
        Me.CMB_DerateImpellerSizeUnits.Name = "CMB_DerateImpellerSizeUnits"
        Me.CMB_DerateImpellerSizeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DerateImpellerSizeUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_DerateImpellerSizeUnits.TabIndex = 309
        Me.TXT_DerateImpellerSize.AcceptsReturn = True
        Me.TXT_DerateImpellerSize.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DerateImpellerSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DerateImpellerSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DerateImpellerSize.Location = New System.Drawing.Point(99, 84)
        Me.TXT_DerateImpellerSize.MaxLength = 0
        Me.TXT_DerateImpellerSize.Name = "TXT_DerateImpellerSize"
        Me.TXT_DerateImpellerSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DerateImpellerSize.Size = New System.Drawing.Size(66, 20)
        Me.TXT_DerateImpellerSize.TabIndex = 308
        Me.TXT_DeratePercentFines.AcceptsReturn = True
        Me.TXT_DeratePercentFines.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DeratePercentFines.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DeratePercentFines.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DeratePercentFines.Location = New System.Drawing.Point(99, 19)
        Me.TXT_DeratePercentFines.MaxLength = 0
        Me.TXT_DeratePercentFines.Name = "TXT_DeratePercentFines"
        Me.TXT_DeratePercentFines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DeratePercentFines.Size = New System.Drawing.Size(66, 20)
        Me.TXT_DeratePercentFines.TabIndex = 307
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Location = New System.Drawing.Point(13, 45)
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Name = "OPT_DeratingImpellerLink_LinkToPumpCurve"
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Size = New System.Drawing.Size(254, 19)
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.TabIndex = 306
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.TabStop = True
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Tag = "0"
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Text = "Link to Pump Curve Configuration Impeller Data"
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.UseVisualStyleBackColor = False
        Me.OPT_DeratingImpellerLink_Specify.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingImpellerLink_Specify.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingImpellerLink_Specify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingImpellerLink_Specify.Location = New System.Drawing.Point(13, 63)
        Me.OPT_DeratingImpellerLink_Specify.Name = "OPT_DeratingImpellerLink_Specify"
        Me.OPT_DeratingImpellerLink_Specify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingImpellerLink_Specify.Size = New System.Drawing.Size(254, 19)
        Me.OPT_DeratingImpellerLink_Specify.TabIndex = 305
        Me.OPT_DeratingImpellerLink_Specify.TabStop = True
        Me.OPT_DeratingImpellerLink_Specify.Tag = "1"
        Me.OPT_DeratingImpellerLink_Specify.Text = "Specify Impeller Size Directly"
        Me.OPT_DeratingImpellerLink_Specify.UseVisualStyleBackColor = False
        Me.LBL_DerateImpellerSize.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DerateImpellerSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DerateImpellerSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DerateImpellerSize.Location = New System.Drawing.Point(16, 89)
        Me.LBL_DerateImpellerSize.Name = "LBL_DerateImpellerSize"
        Me.LBL_DerateImpellerSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DerateImpellerSize.Size = New System.Drawing.Size(117, 19)
        Me.LBL_DerateImpellerSize.TabIndex = 312
        Me.LBL_DerateImpellerSize.Text = "Impeller Size:"
        Me.LBL_DeratePercentFinesUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DeratePercentFinesUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DeratePercentFinesUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DeratePercentFinesUnits.Location = New System.Drawing.Point(170, 22)
        Me.LBL_DeratePercentFinesUnits.Name = "LBL_DeratePercentFinesUnits"
        Me.LBL_DeratePercentFinesUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DeratePercentFinesUnits.Size = New System.Drawing.Size(52, 19)
        Me.LBL_DeratePercentFinesUnits.TabIndex = 311
        Me.LBL_DeratePercentFinesUnits.Text = "%"
        Me.LBL_DeratePercentFines.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DeratePercentFines.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DeratePercentFines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DeratePercentFines.Location = New System.Drawing.Point(16, 22)
        Me.LBL_DeratePercentFines.Name = "LBL_DeratePercentFines"
        Me.LBL_DeratePercentFines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DeratePercentFines.Size = New System.Drawing.Size(117, 19)
        Me.LBL_DeratePercentFines.TabIndex = 310
        Me.LBL_DeratePercentFines.Text = "Percent Fines:"
        Me.TAB_Transient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Transient.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Transient.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Transient.Name = "TAB_Transient"
        Me.TAB_Transient.Size = New System.Drawing.Size(772, 443)
        Me.TAB_Transient.TabIndex = 4
        Me.TAB_Transient.Text = "&Transient"
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_TransientData)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Event)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_ApplyTransient)
        Me._FRM_TabFolder_4.Controls.Add(Me.CMB_TransientModel)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_TransientModel)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(772, 443)
        Me._FRM_TabFolder_4.TabIndex = 232
        Me._FRM_TabFolder_4.Text = "Frame1"
        Me.FRM_TransientData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientData.Controls.Add(Me.CMB_TorqueUnits)
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Relative)
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Absolute)
        Me.FRM_TransientData.Controls.Add(Me.TAB_TransientData)
        Me.FRM_TransientData.Controls.Add(Me.LBL_TorqueUnits)
        Me.FRM_TransientData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientData.Location = New System.Drawing.Point(381, 46)
        Me.FRM_TransientData.Name = "FRM_TransientData"
        Me.FRM_TransientData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientData.Size = New System.Drawing.Size(345, 386)
        Me.FRM_TransientData.TabIndex = 284
        Me.FRM_TransientData.TabStop = False
        Me.FRM_TransientData.Text = "Transient Data"
        Me.CMB_TorqueUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TorqueUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TorqueUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TorqueUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TorqueUnits.Location = New System.Drawing.Point(98, 17)
        Me.CMB_TorqueUnits.Name = "CMB_TorqueUnits"
        Me.CMB_TorqueUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TorqueUnits.Size = New System.Drawing.Size(83, 21)
        Me.CMB_TorqueUnits.TabIndex = 300
        Me.CMB_TorqueUnits.Visible = False
        Me.OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
        Me.OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
        Me.OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
        Me.OPT_AbsoluteTransient_Relative.TabIndex = 286
        Me.OPT_AbsoluteTransient_Relative.TabStop = True
        Me.OPT_AbsoluteTransient_Relative.Tag = "1"
        Me.OPT_AbsoluteTransient_Relative.Text = "Relative To Steady-State Val&ue"
        Me.OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
        Me.OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
        Me.OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
        Me.OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(102, 19)
        Me.OPT_AbsoluteTransient_Absolute.TabIndex = 285
        Me.OPT_AbsoluteTransient_Absolute.TabStop = True
        Me.OPT_AbsoluteTransient_Absolute.Tag = "0"
        Me.OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
        Me.OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
        Me.TAB_TransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_FirstTransient)
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_SecondTransient)
        Me.TAB_TransientData.Location = New System.Drawing.Point(16, 61)
        Me.TAB_TransientData.Name = "TAB_TransientData"
        Me.TAB_TransientData.Size = New System.Drawing.Size(319, 313)
        Me.TAB_TransientData.TabIndex = 287
        Me.TAB_TransientData.TabsSpacing = 0
        Me.TAB_TransientData.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.TAB_TransientData.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
        Me.TAB_TransientData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        Me.TAB_TransientData_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_FirstTransient.Controls.Add(Me.FRM_TransientTab_FirstTransient)
        Me.TAB_TransientData_FirstTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_FirstTransient.Name = "TAB_TransientData_FirstTransient"
        Me.TAB_TransientData_FirstTransient.Size = New System.Drawing.Size(315, 286)
        Me.TAB_TransientData_FirstTransient.TabIndex = 0
        Me.TAB_TransientData_FirstTransient.Text = "&First Transient"
        Me.FRM_TransientTab_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.PIC_Compare4QuadImage)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.PIC_TransientButtonImage_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.CHK_RepeatTransient_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.GRD_TransientData_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_ShowGraph_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_EditTransGrid_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_Compare4Quad)
        Me.FRM_TransientTab_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_FirstTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_FirstTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_FirstTransient.Name = "FRM_TransientTab_FirstTransient"
        Me.FRM_TransientTab_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_FirstTransient.Size = New System.Drawing.Size(315, 286)
        Me.FRM_TransientTab_FirstTransient.TabIndex = 294
        Me.FRM_TransientTab_FirstTransient.Text = "Frame1"
        Me.PIC_TransientButtonImage_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TransientButtonImage_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TransientButtonImage_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TransientButtonImage_FirstTransient.Image = CType(resources.GetObject("PIC_TransientButtonImage_FirstTransient.Image"), System.Drawing.Image)
        Me.PIC_TransientButtonImage_FirstTransient.Location = New System.Drawing.Point(65, 243)
        Me.PIC_TransientButtonImage_FirstTransient.Name = "PIC_TransientButtonImage_FirstTransient"
        Me.PIC_TransientButtonImage_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TransientButtonImage_FirstTransient.Size = New System.Drawing.Size(15, 10)
        Me.PIC_TransientButtonImage_FirstTransient.TabIndex = 295
        Me.PIC_TransientButtonImage_FirstTransient.TabStop = False
        Me.CHK_RepeatTransient_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_FirstTransient.Location = New System.Drawing.Point(5, 260)
        Me.CHK_RepeatTransient_FirstTransient.Name = "CHK_RepeatTransient_FirstTransient"
        Me.CHK_RepeatTransient_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_FirstTransient.Size = New System.Drawing.Size(119, 19)
        Me.CHK_RepeatTransient_FirstTransient.TabIndex = 297
        Me.CHK_RepeatTransient_FirstTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_FirstTransient.UseVisualStyleBackColor = False
        Me.GRD_TransientData_FirstTransient.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_TransientData_FirstTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_TransientData_FirstTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_FirstTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_FirstTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_FirstTransient.Location = New System.Drawing.Point(14, 5)
        Me.GRD_TransientData_FirstTransient.Name = "GRD_TransientData_FirstTransient"
        Me.GRD_TransientData_FirstTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_FirstTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_FirstTransient.OutlineCol = -1
        Me.GRD_TransientData_FirstTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_FirstTransient.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.GRD_TransientData_FirstTransient.Size = New System.Drawing.Size(281, 225)
        Me.GRD_TransientData_FirstTransient.TabIndex = 299
        Me.GRD_TransientData_FirstTransient.TreeColor = System.Drawing.Color.DarkGray
        Me.BTN_ShowGraph_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_FirstTransient.Location = New System.Drawing.Point(94, 236)
        Me.BTN_ShowGraph_FirstTransient.Name = "BTN_ShowGraph_FirstTransient"
        Me.BTN_ShowGraph_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_FirstTransient.Size = New System.Drawing.Size(93, 21)
        Me.BTN_ShowGraph_FirstTransient.TabIndex = 296
        Me.BTN_ShowGraph_FirstTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_FirstTransient.UseVisualStyleBackColor = False
        Me.BTN_EditTransGrid_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_FirstTransient.Location = New System.Drawing.Point(5, 236)
        Me.BTN_EditTransGrid_FirstTransient.Name = "BTN_EditTransGrid_FirstTransient"
        Me.BTN_EditTransGrid_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_FirstTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_FirstTransient.TabIndex = 298
        Me.BTN_EditTransGrid_FirstTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_FirstTransient.UseVisualStyleBackColor = False
        Me.TAB_TransientData_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_SecondTransient.Controls.Add(Me.FRM_TransientTab_SecondTransient)
        Me.TAB_TransientData_SecondTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_SecondTransient.Name = "TAB_TransientData_SecondTransient"
        Me.TAB_TransientData_SecondTransient.Size = New System.Drawing.Size(315, 286)
        Me.TAB_TransientData_SecondTransient.TabIndex = 1
        Me.TAB_TransientData_SecondTransient.Text = "S&econd Transient"
        Me.FRM_TransientTab_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.PIC_Compare4QuadImage_SecondTab)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.PIC_TransientButtonImage_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_ShowGraph_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.CHK_RepeatTransient_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.GRD_TransientData_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_EditTransGrid_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_Compare4Quad_SecondTab)
        Me.FRM_TransientTab_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_SecondTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_SecondTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_SecondTransient.Name = "FRM_TransientTab_SecondTransient"
        Me.FRM_TransientTab_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_SecondTransient.Size = New System.Drawing.Size(315, 286)
        Me.FRM_TransientTab_SecondTransient.TabIndex = 288
        Me.FRM_TransientTab_SecondTransient.Text = "Frame1"
        Me.PIC_TransientButtonImage_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TransientButtonImage_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TransientButtonImage_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TransientButtonImage_SecondTransient.Image = CType(resources.GetObject("PIC_TransientButtonImage_SecondTransient.Image"), System.Drawing.Image)
        Me.PIC_TransientButtonImage_SecondTransient.Location = New System.Drawing.Point(65, 243)
        Me.PIC_TransientButtonImage_SecondTransient.Name = "PIC_TransientButtonImage_SecondTransient"
        Me.PIC_TransientButtonImage_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TransientButtonImage_SecondTransient.Size = New System.Drawing.Size(15, 9)
        Me.PIC_TransientButtonImage_SecondTransient.TabIndex = 291
        Me.PIC_TransientButtonImage_SecondTransient.TabStop = False
        Me.BTN_ShowGraph_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_SecondTransient.Location = New System.Drawing.Point(94, 236)
        Me.BTN_ShowGraph_SecondTransient.Name = "BTN_ShowGraph_SecondTransient"
        Me.BTN_ShowGraph_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_SecondTransient.Size = New System.Drawing.Size(93, 21)
        Me.BTN_ShowGraph_SecondTransient.TabIndex = 290
        Me.BTN_ShowGraph_SecondTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_SecondTransient.UseVisualStyleBackColor = False
        Me.CHK_RepeatTransient_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_SecondTransient.Location = New System.Drawing.Point(5, 261)
        Me.CHK_RepeatTransient_SecondTransient.Name = "CHK_RepeatTransient_SecondTransient"
        Me.CHK_RepeatTransient_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_SecondTransient.Size = New System.Drawing.Size(115, 18)
        Me.CHK_RepeatTransient_SecondTransient.TabIndex = 289
        Me.CHK_RepeatTransient_SecondTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_SecondTransient.UseVisualStyleBackColor = False
        Me.GRD_TransientData_SecondTransient.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_TransientData_SecondTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_TransientData_SecondTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_SecondTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_SecondTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_SecondTransient.Location = New System.Drawing.Point(14, 5)
        Me.GRD_TransientData_SecondTransient.Name = "GRD_TransientData_SecondTransient"
        Me.GRD_TransientData_SecondTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_SecondTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_SecondTransient.OutlineCol = -1
        Me.GRD_TransientData_SecondTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_SecondTransient.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.GRD_TransientData_SecondTransient.Size = New System.Drawing.Size(281, 225)
        Me.GRD_TransientData_SecondTransient.TabIndex = 293
        Me.GRD_TransientData_SecondTransient.TreeColor = System.Drawing.Color.DarkGray
        Me.BTN_EditTransGrid_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_SecondTransient.Location = New System.Drawing.Point(5, 236)
        Me.BTN_EditTransGrid_SecondTransient.Name = "BTN_EditTransGrid_SecondTransient"
        Me.BTN_EditTransGrid_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_SecondTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_SecondTransient.TabIndex = 292
        Me.BTN_EditTransGrid_SecondTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_SecondTransient.UseVisualStyleBackColor = False
        Me.LBL_TorqueUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TorqueUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TorqueUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TorqueUnits.Location = New System.Drawing.Point(16, 20)
        Me.LBL_TorqueUnits.Name = "LBL_TorqueUnits"
        Me.LBL_TorqueUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TorqueUnits.Size = New System.Drawing.Size(108, 19)
        Me.LBL_TorqueUnits.TabIndex = 301
        Me.LBL_TorqueUnits.Text = "Torque Units:"
        Me.LBL_TorqueUnits.Visible = False
        Me.FRM_Event.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualSequential)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Single)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Time)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualCyclic)
        Me.FRM_Event.Controls.Add(Me.TAB_Event)
        Me.FRM_Event.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Event.Location = New System.Drawing.Point(11, 114)
        Me.FRM_Event.Name = "FRM_Event"
        Me.FRM_Event.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Event.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Event.Size = New System.Drawing.Size(360, 318)
        Me.FRM_Event.TabIndex = 237
        Me.FRM_Event.TabStop = False
        Me.FRM_Event.Text = "Initiation of Transient"
        Me.OPT_StartTransient_DualSequential.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_DualSequential.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_DualSequential.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_DualSequential.Location = New System.Drawing.Point(118, 36)
        Me.OPT_StartTransient_DualSequential.Name = "OPT_StartTransient_DualSequential"
        Me.OPT_StartTransient_DualSequential.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_DualSequential.Size = New System.Drawing.Size(137, 19)
        Me.OPT_StartTransient_DualSequential.TabIndex = 241
        Me.OPT_StartTransient_DualSequential.TabStop = True
        Me.OPT_StartTransient_DualSequential.Tag = "3"
        Me.OPT_StartTransient_DualSequential.Text = "Dual Event Se&quential"
        Me.OPT_StartTransient_DualSequential.UseVisualStyleBackColor = False
        Me.OPT_StartTransient_Single.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_Single.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_Single.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_Single.Location = New System.Drawing.Point(22, 36)
        Me.OPT_StartTransient_Single.Name = "OPT_StartTransient_Single"
        Me.OPT_StartTransient_Single.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_Single.Size = New System.Drawing.Size(89, 19)
        Me.OPT_StartTransient_Single.TabIndex = 240
        Me.OPT_StartTransient_Single.TabStop = True
        Me.OPT_StartTransient_Single.Tag = "1"
        Me.OPT_StartTransient_Single.Text = "&Single Event"
        Me.OPT_StartTransient_Single.UseVisualStyleBackColor = False
        Me.OPT_StartTransient_Time.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_Time.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_Time.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_Time.Location = New System.Drawing.Point(22, 18)
        Me.OPT_StartTransient_Time.Name = "OPT_StartTransient_Time"
        Me.OPT_StartTransient_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_Time.Size = New System.Drawing.Size(49, 19)
        Me.OPT_StartTransient_Time.TabIndex = 239
        Me.OPT_StartTransient_Time.TabStop = True
        Me.OPT_StartTransient_Time.Tag = "0"
        Me.OPT_StartTransient_Time.Text = "T&ime"
        Me.OPT_StartTransient_Time.UseVisualStyleBackColor = False
        Me.OPT_StartTransient_DualCyclic.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_DualCyclic.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_DualCyclic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_DualCyclic.Location = New System.Drawing.Point(118, 18)
        Me.OPT_StartTransient_DualCyclic.Name = "OPT_StartTransient_DualCyclic"
        Me.OPT_StartTransient_DualCyclic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_DualCyclic.Size = New System.Drawing.Size(153, 19)
        Me.OPT_StartTransient_DualCyclic.TabIndex = 238
        Me.OPT_StartTransient_DualCyclic.TabStop = True
        Me.OPT_StartTransient_DualCyclic.Tag = "2"
        Me.OPT_StartTransient_DualCyclic.Text = "Dual Event C&yclic"
        Me.OPT_StartTransient_DualCyclic.UseVisualStyleBackColor = False
        Me.TAB_Event.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Event.Controls.Add(Me.TAB_Event_FirstEvent)
        Me.TAB_Event.Controls.Add(Me.TAB_Event_SecondEvent)
        Me.TAB_Event.Controls.Add(Me.TAB_Event_InertialData)
        Me.TAB_Event.Location = New System.Drawing.Point(16, 60)
        Me.TAB_Event.Name = "TAB_Event"
        Me.TAB_Event.SelectedIndex = 2
        Me.TAB_Event.Size = New System.Drawing.Size(333, 246)
        Me.TAB_Event.TabIndex = 242
        Me.TAB_Event.TabsSpacing = 0
        Me.TAB_Event.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.TAB_Event.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
    End Sub
#End Region
End Class
