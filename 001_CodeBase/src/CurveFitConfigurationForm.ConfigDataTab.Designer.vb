Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurveFitConfigurationForm))
        Me.LBL_CurveOrder.Location = New System.Drawing.Point(7, 145)
        Me.LBL_CurveOrder.Name = "LBL_CurveOrder"
        Me.LBL_CurveOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CurveOrder.Size = New System.Drawing.Size(82, 18)
        Me.LBL_CurveOrder.TabIndex = 18
        Me.LBL_CurveOrder.Text = "Curve Fit Order:"
        Me.LBL_CurveFitType.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CurveFitType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CurveFitType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CurveFitType.Location = New System.Drawing.Point(8, 17)
        Me.LBL_CurveFitType.Name = "LBL_CurveFitType"
        Me.LBL_CurveFitType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CurveFitType.Size = New System.Drawing.Size(115, 15)
        Me.LBL_CurveFitType.TabIndex = 12
        Me.LBL_CurveFitType.Text = "Curve Fit Type:"
        Me.TAB_ConfigData.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ConfigData.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_ConfigData.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ConfigData.Name = "TAB_ConfigData"
        Me.TAB_ConfigData.Size = New System.Drawing.Size(790, 368)
        Me.TAB_ConfigData.TabIndex = 1
        Me.TAB_ConfigData.Text = "Configuration Data"
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_AOR)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_POR)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_ParticleSize)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_MExponent)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TermVelParam)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_BEP)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Runout)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_NPSH)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(790, 368)
        Me._FRM_TabFolder_1.TabIndex = 32
        Me._FRM_TabFolder_1.Text = "Frame1"
        Me.FRM_POR.Controls.Add(Me.OPT_PORNone)
        Me.FRM_POR.Controls.Add(Me.Label1)
        Me.FRM_POR.Controls.Add(Me.TXT_PORHigh)
        Me.FRM_POR.Controls.Add(Me.CMB_HIStandard)
        Me.FRM_POR.Controls.Add(Me.OPT_PORUserSpec)
        Me.FRM_POR.Controls.Add(Me.TXT_PORLow)
        Me.FRM_POR.Controls.Add(Me.OPT_PORHIStandard)
        Me.FRM_POR.Controls.Add(Me.LBL_PORHighBEPQ)
        Me.FRM_POR.Controls.Add(Me.LBL_PORHighEnd)
        Me.FRM_POR.Controls.Add(Me.LBL_PORLowBEPQ)
        Me.FRM_POR.Controls.Add(Me.LBL_PORLowEnd)
        Me.FRM_POR.Location = New System.Drawing.Point(588, 9)
        Me.FRM_POR.Name = "FRM_POR"
        Me.FRM_POR.Size = New System.Drawing.Size(200, 203)
        Me.FRM_POR.TabIndex = 1
        Me.FRM_POR.TabStop = False
        Me.FRM_POR.Text = "Preferred Operating Region (POR)"
        Me.FRM_POR.Visible = False
        Me.OPT_PORNone.AutoSize = True
        Me.OPT_PORNone.Location = New System.Drawing.Point(14, 20)
        Me.OPT_PORNone.Name = "OPT_PORNone"
        Me.OPT_PORNone.Size = New System.Drawing.Size(51, 17)
        Me.OPT_PORNone.TabIndex = 137
        Me.OPT_PORNone.TabStop = True
        Me.OPT_PORNone.Text = "None"
        Me.OPT_PORNone.UseVisualStyleBackColor = True
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Specific Speed (US Customary):"
        Me.TXT_PORHigh.Location = New System.Drawing.Point(64, 174)
        Me.TXT_PORHigh.Name = "TXT_PORHigh"
        Me.TXT_PORHigh.Size = New System.Drawing.Size(58, 20)
        Me.TXT_PORHigh.TabIndex = 9
        Me.OPT_PORUserSpec.AutoSize = True
        Me.OPT_PORUserSpec.Location = New System.Drawing.Point(14, 111)
        Me.OPT_PORUserSpec.Name = "OPT_PORUserSpec"
        Me.OPT_PORUserSpec.Size = New System.Drawing.Size(94, 17)
        Me.OPT_PORUserSpec.TabIndex = 3
        Me.OPT_PORUserSpec.TabStop = True
        Me.OPT_PORUserSpec.Text = "User Specified"
        Me.OPT_PORUserSpec.UseVisualStyleBackColor = True
        Me.TXT_PORLow.Location = New System.Drawing.Point(64, 148)
        Me.TXT_PORLow.Name = "TXT_PORLow"
        Me.TXT_PORLow.Size = New System.Drawing.Size(58, 20)
        Me.TXT_PORLow.TabIndex = 8
        Me.OPT_PORHIStandard.AutoSize = True
        Me.OPT_PORHIStandard.Location = New System.Drawing.Point(14, 41)
        Me.OPT_PORHIStandard.Name = "OPT_PORHIStandard"
        Me.OPT_PORHIStandard.Size = New System.Drawing.Size(142, 17)
        Me.OPT_PORHIStandard.TabIndex = 2
        Me.OPT_PORHIStandard.TabStop = True
        Me.OPT_PORHIStandard.Text = "HI Standard (9.6.3-2017)"
        Me.OPT_PORHIStandard.UseVisualStyleBackColor = True
        Me.LBL_PORHighBEPQ.AutoSize = True
        Me.LBL_PORHighBEPQ.Location = New System.Drawing.Point(126, 177)
        Me.LBL_PORHighBEPQ.Name = "LBL_PORHighBEPQ"
        Me.LBL_PORHighBEPQ.Size = New System.Drawing.Size(59, 13)
        Me.LBL_PORHighBEPQ.TabIndex = 4
        Me.LBL_PORHighBEPQ.Text = "% of BEPQ"
        Me.LBL_PORHighEnd.AutoSize = True
        Me.LBL_PORHighEnd.Location = New System.Drawing.Point(10, 177)
        Me.LBL_PORHighEnd.Name = "LBL_PORHighEnd"
        Me.LBL_PORHighEnd.Size = New System.Drawing.Size(51, 13)
        Me.LBL_PORHighEnd.TabIndex = 5
        Me.LBL_PORHighEnd.Text = "High End"
        Me.LBL_PORLowBEPQ.AutoSize = True
        Me.LBL_PORLowBEPQ.Location = New System.Drawing.Point(126, 151)
        Me.LBL_PORLowBEPQ.Name = "LBL_PORLowBEPQ"
        Me.LBL_PORLowBEPQ.Size = New System.Drawing.Size(59, 13)
        Me.LBL_PORLowBEPQ.TabIndex = 6
        Me.LBL_PORLowBEPQ.Text = "% of BEPQ"
        Me.LBL_PORLowEnd.AutoSize = True
        Me.LBL_PORLowEnd.Location = New System.Drawing.Point(10, 151)
        Me.LBL_PORLowEnd.Name = "LBL_PORLowEnd"
        Me.LBL_PORLowEnd.Size = New System.Drawing.Size(49, 13)
        Me.LBL_PORLowEnd.TabIndex = 7
        Me.LBL_PORLowEnd.Text = "Low End"
        Me.FRM_ParticleSize.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ParticleSize.Controls.Add(Me.CMB_D50_Units)
        Me.FRM_ParticleSize.Controls.Add(Me.TXT_D50)
        Me.FRM_ParticleSize.Controls.Add(Me.TXT_D85)
        Me.FRM_ParticleSize.Controls.Add(Me.CHK_UseMeshData)
        Me.FRM_ParticleSize.Controls.Add(Me.FRM_MeshData)
        Me.FRM_ParticleSize.Controls.Add(Me.LBL_D50)
        Me.FRM_ParticleSize.Controls.Add(Me.LBL_D85)
        Me.FRM_ParticleSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ParticleSize.Location = New System.Drawing.Point(242, 11)
        Me.FRM_ParticleSize.Name = "FRM_ParticleSize"
        Me.FRM_ParticleSize.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ParticleSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ParticleSize.Size = New System.Drawing.Size(341, 276)
        Me.FRM_ParticleSize.TabIndex = 155
        Me.FRM_ParticleSize.TabStop = False
        Me.FRM_ParticleSize.Text = "Particle Size"
        Me.FRM_ParticleSize.Visible = False
        Me.FRM_AOR.Controls.Add(Me.LBL_AORFlowUnits)
        Me.FRM_AOR.Controls.Add(Me.TXT_AORHighFlowMinSpeed)
        Me.FRM_AOR.Controls.Add(Me.TXT_AORHighFlowFullSpeed)
        Me.FRM_AOR.Controls.Add(Me.OPT_AORUserSpec)
        Me.FRM_AOR.Controls.Add(Me.OPT_AORNone)
        Me.FRM_AOR.Controls.Add(Me.TXT_AORLowFlowMinSpeed)
        Me.FRM_AOR.Controls.Add(Me.TXT_AORLowFlowFullSpeed)
        Me.FRM_AOR.Controls.Add(Me.LBL_AORLowFlow)
        Me.FRM_AOR.Controls.Add(Me.LBL_AORMinSpeed)
        Me.FRM_AOR.Controls.Add(Me.LBL_AORFullSpeed)
        Me.FRM_AOR.Controls.Add(Me.LBL_AORHighFlow)
        Me.FRM_AOR.Location = New System.Drawing.Point(588, 219)
        Me.FRM_AOR.Name = "FRM_AOR"
        Me.FRM_AOR.Size = New System.Drawing.Size(200, 188)
        Me.FRM_AOR.TabIndex = 0
        Me.FRM_AOR.TabStop = False
        Me.FRM_AOR.Text = "Allowable Operating Region (AOR)"
        Me.FRM_AOR.Visible = False
        Me.LBL_AORFlowUnits.AutoSize = True
        Me.LBL_AORFlowUnits.Location = New System.Drawing.Point(11, 76)
        Me.LBL_AORFlowUnits.Name = "LBL_AORFlowUnits"
        Me.LBL_AORFlowUnits.Size = New System.Drawing.Size(62, 13)
        Me.LBL_AORFlowUnits.TabIndex = 143
        Me.LBL_AORFlowUnits.Text = "Flow Units: "
        Me.TXT_AORHighFlowMinSpeed.Location = New System.Drawing.Point(134, 149)
        Me.TXT_AORHighFlowMinSpeed.Name = "TXT_AORHighFlowMinSpeed"
        Me.TXT_AORHighFlowMinSpeed.Size = New System.Drawing.Size(58, 20)
        Me.TXT_AORHighFlowMinSpeed.TabIndex = 141
        Me.TXT_AORHighFlowFullSpeed.Location = New System.Drawing.Point(134, 123)
        Me.TXT_AORHighFlowFullSpeed.Name = "TXT_AORHighFlowFullSpeed"
        Me.TXT_AORHighFlowFullSpeed.Size = New System.Drawing.Size(58, 20)
        Me.TXT_AORHighFlowFullSpeed.TabIndex = 140
        Me.OPT_AORUserSpec.AutoSize = True
        Me.OPT_AORUserSpec.Location = New System.Drawing.Point(14, 41)
        Me.OPT_AORUserSpec.Name = "OPT_AORUserSpec"
        Me.OPT_AORUserSpec.Size = New System.Drawing.Size(94, 17)
        Me.OPT_AORUserSpec.TabIndex = 139
        Me.OPT_AORUserSpec.TabStop = True
        Me.OPT_AORUserSpec.Text = "User Specified"
        Me.OPT_AORUserSpec.UseVisualStyleBackColor = True
        Me.OPT_AORNone.AutoSize = True
        Me.OPT_AORNone.Location = New System.Drawing.Point(14, 20)
        Me.OPT_AORNone.Name = "OPT_AORNone"
        Me.OPT_AORNone.Size = New System.Drawing.Size(51, 17)
        Me.OPT_AORNone.TabIndex = 138
        Me.OPT_AORNone.TabStop = True
        Me.OPT_AORNone.Text = "None"
        Me.OPT_AORNone.UseVisualStyleBackColor = True
        Me.TXT_AORLowFlowMinSpeed.Location = New System.Drawing.Point(71, 149)
        Me.TXT_AORLowFlowMinSpeed.Name = "TXT_AORLowFlowMinSpeed"
        Me.TXT_AORLowFlowMinSpeed.Size = New System.Drawing.Size(58, 20)
        Me.TXT_AORLowFlowMinSpeed.TabIndex = 15
        Me.TXT_AORLowFlowFullSpeed.Location = New System.Drawing.Point(71, 123)
        Me.TXT_AORLowFlowFullSpeed.Name = "TXT_AORLowFlowFullSpeed"
        Me.TXT_AORLowFlowFullSpeed.Size = New System.Drawing.Size(58, 20)
        Me.TXT_AORLowFlowFullSpeed.TabIndex = 14
        Me.LBL_AORLowFlow.AutoSize = True
        Me.LBL_AORLowFlow.Location = New System.Drawing.Point(74, 104)
        Me.LBL_AORLowFlow.Name = "LBL_AORLowFlow"
        Me.LBL_AORLowFlow.Size = New System.Drawing.Size(52, 13)
        Me.LBL_AORLowFlow.TabIndex = 13
        Me.LBL_AORLowFlow.Text = "Low Flow"
        Me.LBL_AORMinSpeed.AutoSize = True
        Me.LBL_AORMinSpeed.Location = New System.Drawing.Point(11, 152)
        Me.LBL_AORMinSpeed.Name = "LBL_AORMinSpeed"
        Me.LBL_AORMinSpeed.Size = New System.Drawing.Size(58, 13)
        Me.LBL_AORMinSpeed.TabIndex = 10
        Me.LBL_AORMinSpeed.Text = "Min Speed"
        Me.LBL_AORFullSpeed.AutoSize = True
        Me.LBL_AORFullSpeed.Location = New System.Drawing.Point(11, 126)
        Me.LBL_AORFullSpeed.Name = "LBL_AORFullSpeed"
        Me.LBL_AORFullSpeed.Size = New System.Drawing.Size(57, 13)
        Me.LBL_AORFullSpeed.TabIndex = 12
        Me.LBL_AORFullSpeed.Text = "Full Speed"
        Me.LBL_AORHighFlow.AutoSize = True
        Me.LBL_AORHighFlow.Location = New System.Drawing.Point(135, 104)
        Me.LBL_AORHighFlow.Name = "LBL_AORHighFlow"
        Me.LBL_AORHighFlow.Size = New System.Drawing.Size(54, 13)
        Me.LBL_AORHighFlow.TabIndex = 11
        Me.LBL_AORHighFlow.Text = "High Flow"
        Me.TXT_D50.AcceptsReturn = True
        Me.TXT_D50.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_D50.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_D50.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_D50.Location = New System.Drawing.Point(118, 13)
        Me.TXT_D50.MaxLength = 0
        Me.TXT_D50.Name = "TXT_D50"
        Me.TXT_D50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_D50.Size = New System.Drawing.Size(81, 20)
        Me.TXT_D50.TabIndex = 158
        Me.TXT_D85.AcceptsReturn = True
        Me.TXT_D85.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_D85.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_D85.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_D85.Location = New System.Drawing.Point(118, 37)
        Me.TXT_D85.MaxLength = 0
        Me.TXT_D85.Name = "TXT_D85"
        Me.TXT_D85.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_D85.Size = New System.Drawing.Size(81, 20)
        Me.TXT_D85.TabIndex = 157
        Me.CHK_UseMeshData.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_UseMeshData.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_UseMeshData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_UseMeshData.Location = New System.Drawing.Point(20, 69)
        Me.CHK_UseMeshData.Name = "CHK_UseMeshData"
        Me.CHK_UseMeshData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_UseMeshData.Size = New System.Drawing.Size(189, 18)
        Me.CHK_UseMeshData.TabIndex = 156
        Me.CHK_UseMeshData.Text = "Use Particle Size Distribution Table"
        Me.CHK_UseMeshData.UseVisualStyleBackColor = False
        Me.FRM_MeshData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MeshData.Controls.Add(Me.TXT_CheckPct)
        Me.FRM_MeshData.Controls.Add(Me.GRD_MeshData)
        Me.FRM_MeshData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MeshData.Location = New System.Drawing.Point(10, 71)
        Me.FRM_MeshData.Name = "FRM_MeshData"
        Me.FRM_MeshData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MeshData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MeshData.Size = New System.Drawing.Size(318, 194)
        Me.FRM_MeshData.TabIndex = 160
        Me.FRM_MeshData.TabStop = False
        Me.TXT_CheckPct.AcceptsReturn = True
        Me.TXT_CheckPct.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_CheckPct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_CheckPct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_CheckPct.Location = New System.Drawing.Point(206, 7)
        Me.TXT_CheckPct.MaxLength = 0
        Me.TXT_CheckPct.Name = "TXT_CheckPct"
        Me.TXT_CheckPct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_CheckPct.Size = New System.Drawing.Size(49, 20)
        Me.TXT_CheckPct.TabIndex = 161
        Me.TXT_CheckPct.Visible = False
        Me.GRD_MeshData.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_MeshData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_MeshData.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_MeshData.Location = New System.Drawing.Point(22, 22)
        Me.GRD_MeshData.Name = "GRD_MeshData"
        Me.GRD_MeshData.NodeClosedPicture = Nothing
        Me.GRD_MeshData.NodeOpenPicture = Nothing
        Me.GRD_MeshData.OutlineCol = -1
        Me.GRD_MeshData.Size = New System.Drawing.Size(279, 161)
        Me.GRD_MeshData.TabIndex = 162
        Me.GRD_MeshData.TreeColor = System.Drawing.Color.DarkGray
        Me.LBL_D50.AutoSize = True
        Me.LBL_D50.BackColor = System.Drawing.Color.Transparent
        Me.LBL_D50.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_D50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_D50.Location = New System.Drawing.Point(6, 15)
        Me.LBL_D50.Name = "LBL_D50"
        Me.LBL_D50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_D50.Size = New System.Drawing.Size(110, 13)
        Me.LBL_D50.TabIndex = 164
        Me.LBL_D50.Text = "d50 (mass mean dia.):"
        Me.LBL_D85.AutoSize = True
        Me.LBL_D85.BackColor = System.Drawing.Color.Transparent
        Me.LBL_D85.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_D85.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_D85.Location = New System.Drawing.Point(6, 39)
        Me.LBL_D85.Name = "LBL_D85"
        Me.LBL_D85.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_D85.Size = New System.Drawing.Size(77, 13)
        Me.LBL_D85.TabIndex = 163
        Me.LBL_D85.Text = "d85 (85% dia.):"
        Me.FRM_MExponent.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MExponent.Controls.Add(Me.TXT_MValue)
        Me.FRM_MExponent.Controls.Add(Me.BTN_SlurryCalcM)
        Me.FRM_MExponent.Controls.Add(Me.OPT_MCalc_User)
        Me.FRM_MExponent.Controls.Add(Me.OPT_MCalc_Calculated)
        Me.FRM_MExponent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MExponent.Location = New System.Drawing.Point(15, 80)
        Me.FRM_MExponent.Name = "FRM_MExponent"
        Me.FRM_MExponent.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MExponent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MExponent.Size = New System.Drawing.Size(221, 92)
        Me.FRM_MExponent.TabIndex = 150
        Me.FRM_MExponent.TabStop = False
        Me.FRM_MExponent.Text = "M (Stratification Ratio Exponent)"
        Me.FRM_MExponent.Visible = False
        Me.TXT_MValue.AcceptsReturn = True
        Me.TXT_MValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MValue.Location = New System.Drawing.Point(128, 37)
        Me.TXT_MValue.MaxLength = 0
        Me.TXT_MValue.Name = "TXT_MValue"
        Me.TXT_MValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MValue.Size = New System.Drawing.Size(57, 20)
        Me.TXT_MValue.TabIndex = 154
        Me.BTN_SlurryCalcM.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SlurryCalcM.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SlurryCalcM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SlurryCalcM.Location = New System.Drawing.Point(30, 62)
        Me.BTN_SlurryCalcM.Name = "BTN_SlurryCalcM"
        Me.BTN_SlurryCalcM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SlurryCalcM.Size = New System.Drawing.Size(95, 21)
        Me.BTN_SlurryCalcM.TabIndex = 153
        Me.BTN_SlurryCalcM.Text = "M Curve Fit..."
        Me.BTN_SlurryCalcM.UseVisualStyleBackColor = False
        Me.OPT_MCalc_User.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MCalc_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MCalc_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MCalc_User.Location = New System.Drawing.Point(16, 39)
        Me.OPT_MCalc_User.Name = "OPT_MCalc_User"
        Me.OPT_MCalc_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MCalc_User.Size = New System.Drawing.Size(91, 17)
        Me.OPT_MCalc_User.TabIndex = 152
        Me.OPT_MCalc_User.TabStop = True
        Me.OPT_MCalc_User.Text = "User Specified"
        Me.OPT_MCalc_User.UseVisualStyleBackColor = False
        Me.OPT_MCalc_Calculated.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MCalc_Calculated.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MCalc_Calculated.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MCalc_Calculated.Location = New System.Drawing.Point(16, 20)
        Me.OPT_MCalc_Calculated.Name = "OPT_MCalc_Calculated"
        Me.OPT_MCalc_Calculated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MCalc_Calculated.Size = New System.Drawing.Size(91, 17)
        Me.OPT_MCalc_Calculated.TabIndex = 151
        Me.OPT_MCalc_Calculated.TabStop = True
        Me.OPT_MCalc_Calculated.Text = "Calculated"
        Me.OPT_MCalc_Calculated.UseVisualStyleBackColor = False
        Me.FRM_TermVelParam.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TermVelParam.Controls.Add(Me.TXT_SolidTermVelParam)
        Me.FRM_TermVelParam.Controls.Add(Me.OPT_TermVelParam_VtVts)
        Me.FRM_TermVelParam.Controls.Add(Me.OPT_TermVelParam_ShapeFactorK)
        Me.FRM_TermVelParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TermVelParam.Location = New System.Drawing.Point(15, 11)
        Me.FRM_TermVelParam.Name = "FRM_TermVelParam"
        Me.FRM_TermVelParam.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TermVelParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TermVelParam.Size = New System.Drawing.Size(221, 62)
        Me.FRM_TermVelParam.TabIndex = 146
        Me.FRM_TermVelParam.TabStop = False
        Me.FRM_TermVelParam.Text = "Terminal Velocity Parameter"
        Me.FRM_TermVelParam.Visible = False
        Me.TXT_SolidTermVelParam.AcceptsReturn = True
        Me.TXT_SolidTermVelParam.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SolidTermVelParam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SolidTermVelParam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SolidTermVelParam.Location = New System.Drawing.Point(128, 26)
        Me.TXT_SolidTermVelParam.MaxLength = 0
        Me.TXT_SolidTermVelParam.Name = "TXT_SolidTermVelParam"
        Me.TXT_SolidTermVelParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SolidTermVelParam.Size = New System.Drawing.Size(57, 20)
        Me.TXT_SolidTermVelParam.TabIndex = 149
        Me.OPT_TermVelParam_VtVts.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TermVelParam_VtVts.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TermVelParam_VtVts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TermVelParam_VtVts.Location = New System.Drawing.Point(16, 39)
        Me.OPT_TermVelParam_VtVts.Name = "OPT_TermVelParam_VtVts"
        Me.OPT_TermVelParam_VtVts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TermVelParam_VtVts.Size = New System.Drawing.Size(109, 17)
        Me.OPT_TermVelParam_VtVts.TabIndex = 148
        Me.OPT_TermVelParam_VtVts.TabStop = True
        Me.OPT_TermVelParam_VtVts.Text = "Vt / Vts (Xi)"
        Me.OPT_TermVelParam_VtVts.UseVisualStyleBackColor = False
        Me.OPT_TermVelParam_ShapeFactorK.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TermVelParam_ShapeFactorK.Checked = True
        Me.OPT_TermVelParam_ShapeFactorK.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TermVelParam_ShapeFactorK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TermVelParam_ShapeFactorK.Location = New System.Drawing.Point(16, 20)
        Me.OPT_TermVelParam_ShapeFactorK.Name = "OPT_TermVelParam_ShapeFactorK"
        Me.OPT_TermVelParam_ShapeFactorK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TermVelParam_ShapeFactorK.Size = New System.Drawing.Size(109, 17)
        Me.OPT_TermVelParam_ShapeFactorK.TabIndex = 147
        Me.OPT_TermVelParam_ShapeFactorK.TabStop = True
        Me.OPT_TermVelParam_ShapeFactorK.Text = "Shape Factor (K)"
        Me.OPT_TermVelParam_ShapeFactorK.UseVisualStyleBackColor = False
        Me.FRM_BEP.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BEP.Controls.Add(Me.OPT_BEP_UserSpecified)
        Me.FRM_BEP.Controls.Add(Me.OPT_BEP_Calculate)
        Me.FRM_BEP.Controls.Add(Me.TXT_BEP)
        Me.FRM_BEP.Controls.Add(Me.LBL_BEPUnits)
        Me.FRM_BEP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BEP.Location = New System.Drawing.Point(16, 9)
        Me.FRM_BEP.Name = "FRM_BEP"
        Me.FRM_BEP.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BEP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BEP.Size = New System.Drawing.Size(250, 91)
        Me.FRM_BEP.TabIndex = 23
        Me.FRM_BEP.TabStop = False
        Me.FRM_BEP.Text = "Best Efficiency Point (BEP)"
        Me.FRM_BEP.Visible = False
        Me.OPT_BEP_UserSpecified.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_BEP_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_BEP_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_BEP_UserSpecified.Location = New System.Drawing.Point(14, 37)
        Me.OPT_BEP_UserSpecified.Name = "OPT_BEP_UserSpecified"
        Me.OPT_BEP_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_BEP_UserSpecified.Size = New System.Drawing.Size(161, 19)
        Me.OPT_BEP_UserSpecified.TabIndex = 25
        Me.OPT_BEP_UserSpecified.TabStop = True
        Me.OPT_BEP_UserSpecified.Text = "User Specified"
        Me.OPT_BEP_UserSpecified.UseVisualStyleBackColor = False
        Me.OPT_BEP_Calculate.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_BEP_Calculate.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_BEP_Calculate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_BEP_Calculate.Location = New System.Drawing.Point(14, 18)
        Me.OPT_BEP_Calculate.Name = "OPT_BEP_Calculate"
        Me.OPT_BEP_Calculate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_BEP_Calculate.Size = New System.Drawing.Size(204, 19)
        Me.OPT_BEP_Calculate.TabIndex = 24
        Me.OPT_BEP_Calculate.TabStop = True
        Me.OPT_BEP_Calculate.Text = "Calculate from Efficiency/Power Data"
        Me.OPT_BEP_Calculate.UseVisualStyleBackColor = False
        Me.TXT_BEP.AcceptsReturn = True
        Me.TXT_BEP.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_BEP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_BEP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_BEP.Location = New System.Drawing.Point(18, 63)
        Me.TXT_BEP.MaxLength = 0
        Me.TXT_BEP.Name = "TXT_BEP"
        Me.TXT_BEP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_BEP.Size = New System.Drawing.Size(85, 20)
        Me.TXT_BEP.TabIndex = 26
        Me.LBL_BEPUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_BEPUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_BEPUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_BEPUnits.Location = New System.Drawing.Point(115, 67)
        Me.LBL_BEPUnits.Name = "LBL_BEPUnits"
        Me.LBL_BEPUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_BEPUnits.Size = New System.Drawing.Size(98, 15)
        Me.LBL_BEPUnits.TabIndex = 61
        Me.FRM_Runout.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Runout.Controls.Add(Me.TXT_RunoutFlowRate)
        Me.FRM_Runout.Controls.Add(Me.LBL_RunOutUnits)
        Me.FRM_Runout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Runout.Location = New System.Drawing.Point(16, 111)
        Me.FRM_Runout.Name = "FRM_Runout"
        Me.FRM_Runout.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Runout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Runout.Size = New System.Drawing.Size(250, 52)
        Me.FRM_Runout.TabIndex = 27
        Me.FRM_Runout.TabStop = False
        Me.FRM_Runout.Text = "End Of Cu&rve Flow Rate (optional)"
        Me.FRM_Runout.Visible = False
        Me.TXT_RunoutFlowRate.AcceptsReturn = True
        Me.TXT_RunoutFlowRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RunoutFlowRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RunoutFlowRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RunoutFlowRate.Location = New System.Drawing.Point(18, 23)
        Me.TXT_RunoutFlowRate.MaxLength = 0
        Me.TXT_RunoutFlowRate.Name = "TXT_RunoutFlowRate"
        Me.TXT_RunoutFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RunoutFlowRate.Size = New System.Drawing.Size(85, 20)
        Me.TXT_RunoutFlowRate.TabIndex = 28
        Me.LBL_RunOutUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_RunOutUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RunOutUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RunOutUnits.Location = New System.Drawing.Point(115, 27)
        Me.LBL_RunOutUnits.Name = "LBL_RunOutUnits"
        Me.LBL_RunOutUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RunOutUnits.Size = New System.Drawing.Size(98, 15)
        Me.LBL_RunOutUnits.TabIndex = 33
        Me.FRM_NPSH.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_NPSH.Controls.Add(Me.TXT_NPSHVarSpeed)
        Me.FRM_NPSH.Controls.Add(Me.LBL_NPSH)
        Me.FRM_NPSH.Controls.Add(Me.LBL_Affinity)
        Me.FRM_NPSH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_NPSH.Location = New System.Drawing.Point(16, 171)
        Me.FRM_NPSH.Name = "FRM_NPSH"
        Me.FRM_NPSH.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_NPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_NPSH.Size = New System.Drawing.Size(250, 160)
        Me.FRM_NPSH.TabIndex = 29
        Me.FRM_NPSH.TabStop = False
        Me.FRM_NPSH.Text = "NPSHR Affinity Exponent At Operating Speed"
        Me.FRM_NPSH.Visible = False
        Me.TXT_NPSHVarSpeed.AcceptsReturn = True
        Me.TXT_NPSHVarSpeed.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NPSHVarSpeed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NPSHVarSpeed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NPSHVarSpeed.Location = New System.Drawing.Point(35, 25)
        Me.TXT_NPSHVarSpeed.MaxLength = 0
        Me.TXT_NPSHVarSpeed.Name = "TXT_NPSHVarSpeed"
        Me.TXT_NPSHVarSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NPSHVarSpeed.Size = New System.Drawing.Size(68, 20)
        Me.TXT_NPSHVarSpeed.TabIndex = 31
        Me.LBL_NPSH.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NPSH.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NPSH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_NPSH.Location = New System.Drawing.Point(8, 57)
        Me.LBL_NPSH.Name = "LBL_NPSH"
        Me.LBL_NPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NPSH.Size = New System.Drawing.Size(235, 100)
        Me.LBL_NPSH.TabIndex = 34
        Me.LBL_NPSH.Text = resources.GetString("LBL_NPSH.Text")
        Me.LBL_Affinity.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Affinity.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Affinity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Affinity.Location = New System.Drawing.Point(9, 28)
        Me.LBL_Affinity.Name = "LBL_Affinity"
        Me.LBL_Affinity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Affinity.Size = New System.Drawing.Size(33, 13)
        Me.LBL_Affinity.TabIndex = 30
        Me.LBL_Affinity.Text = "&k ="
        Me.TAB_EnthalpyData.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_EnthalpyData.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_EnthalpyData.Location = New System.Drawing.Point(2, 25)
        Me.TAB_EnthalpyData.Name = "TAB_EnthalpyData"
        Me.TAB_EnthalpyData.Size = New System.Drawing.Size(790, 368)
        Me.TAB_EnthalpyData.TabIndex = 2
        Me.TAB_EnthalpyData.Text = "Enthalpy Data"
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Enthalpy)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_PipeDensity)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_DensityPressures)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_PoissonRatio)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Constants)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(790, 368)
        Me._FRM_TabFolder_2.TabIndex = 98
        Me._FRM_TabFolder_2.Text = "Frame1"
        Me.FRM_Enthalpy.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Enthalpy.Controls.Add(Me.TXT_RefEnthalpy)
        Me.FRM_Enthalpy.Controls.Add(Me.TXT_RefTemp)
        Me.FRM_Enthalpy.Controls.Add(Me.CMB_PressEnthUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.BTN_EnthalpyInfo)
        Me.FRM_Enthalpy.Controls.Add(Me.PIC_EditEnthalpyPressures)
        Me.FRM_Enthalpy.Controls.Add(Me.CMB_RefEnthalpyUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.BTN_EditEnthalpyPressures)
        Me.FRM_Enthalpy.Controls.Add(Me.GRD_PressEnthalpy)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefEnthUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefEnthalpy)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefTemp)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_EnthPress)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_PressEnthUnits)
        Me.FRM_Enthalpy.Controls.Add(Me.LBL_RefTempUnits)
        Me.FRM_Enthalpy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Enthalpy.Location = New System.Drawing.Point(329, 7)
        Me.FRM_Enthalpy.Name = "FRM_Enthalpy"
        Me.FRM_Enthalpy.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Enthalpy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Enthalpy.Size = New System.Drawing.Size(254, 315)
        Me.FRM_Enthalpy.TabIndex = 113
        Me.FRM_Enthalpy.TabStop = False
        Me.FRM_Enthalpy.Text = "Enthalpy Data"
        Me.FRM_Enthalpy.Visible = False
        Me.TXT_RefEnthalpy.AcceptsReturn = True
        Me.TXT_RefEnthalpy.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RefEnthalpy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RefEnthalpy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RefEnthalpy.Location = New System.Drawing.Point(51, 74)
        Me.TXT_RefEnthalpy.MaxLength = 0
        Me.TXT_RefEnthalpy.Name = "TXT_RefEnthalpy"
        Me.TXT_RefEnthalpy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RefEnthalpy.Size = New System.Drawing.Size(50, 20)
        Me.TXT_RefEnthalpy.TabIndex = 120
        Me.TXT_RefTemp.AcceptsReturn = True
        Me.TXT_RefTemp.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RefTemp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RefTemp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RefTemp.Location = New System.Drawing.Point(51, 37)
        Me.TXT_RefTemp.MaxLength = 0
        Me.TXT_RefTemp.Name = "TXT_RefTemp"
        Me.TXT_RefTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RefTemp.Size = New System.Drawing.Size(50, 20)
        Me.TXT_RefTemp.TabIndex = 119
        Me.PIC_EditEnthalpyPressures.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_EditEnthalpyPressures.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_EditEnthalpyPressures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_EditEnthalpyPressures.Image = CType(resources.GetObject("PIC_EditEnthalpyPressures.Image"), System.Drawing.Image)
        Me.PIC_EditEnthalpyPressures.Location = New System.Drawing.Point(225, 183)
        Me.PIC_EditEnthalpyPressures.Name = "PIC_EditEnthalpyPressures"
        Me.PIC_EditEnthalpyPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_EditEnthalpyPressures.Size = New System.Drawing.Size(15, 9)
        Me.PIC_EditEnthalpyPressures.TabIndex = 116
        Me.PIC_EditEnthalpyPressures.TabStop = False
        Me.BTN_EditEnthalpyPressures.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditEnthalpyPressures.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditEnthalpyPressures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditEnthalpyPressures.Location = New System.Drawing.Point(162, 175)
        Me.BTN_EditEnthalpyPressures.Name = "BTN_EditEnthalpyPressures"
        Me.BTN_EditEnthalpyPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditEnthalpyPressures.Size = New System.Drawing.Size(83, 21)
        Me.BTN_EditEnthalpyPressures.TabIndex = 114
        Me.BTN_EditEnthalpyPressures.Text = " Ed&it Table      "
        Me.BTN_EditEnthalpyPressures.UseVisualStyleBackColor = False
        Me.GRD_PressEnthalpy.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_PressEnthalpy.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_PressEnthalpy.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PressEnthalpy.ExtendLastCol = True
        Me.GRD_PressEnthalpy.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PressEnthalpy.Location = New System.Drawing.Point(10, 175)
        Me.GRD_PressEnthalpy.Name = "GRD_PressEnthalpy"
        Me.GRD_PressEnthalpy.NodeClosedPicture = Nothing
        Me.GRD_PressEnthalpy.NodeOpenPicture = Nothing
        Me.GRD_PressEnthalpy.OutlineCol = -1
        Me.GRD_PressEnthalpy.Size = New System.Drawing.Size(150, 103)
        Me.GRD_PressEnthalpy.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        Me.GRD_PressEnthalpy.TabIndex = 121
        Me.GRD_PressEnthalpy.TreeColor = System.Drawing.Color.DarkGray
        Me.LBL_RefEnthUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefEnthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefEnthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_RefEnthUnits.Location = New System.Drawing.Point(107, 76)
        Me.LBL_RefEnthUnits.Name = "LBL_RefEnthUnits"
        Me.LBL_RefEnthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefEnthUnits.Size = New System.Drawing.Size(60, 14)
        Me.LBL_RefEnthUnits.TabIndex = 127
        Me.LBL_RefEnthUnits.Text = "BTU/lbm"
        Me.LBL_RefEnthalpy.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefEnthalpy.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefEnthalpy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RefEnthalpy.Location = New System.Drawing.Point(14, 59)
        Me.LBL_RefEnthalpy.Name = "LBL_RefEnthalpy"
        Me.LBL_RefEnthalpy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefEnthalpy.Size = New System.Drawing.Size(148, 15)
        Me.LBL_RefEnthalpy.TabIndex = 126
        Me.LBL_RefEnthalpy.Text = "Reference &Enthalpy:"
        Me.LBL_RefTemp.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RefTemp.Location = New System.Drawing.Point(14, 21)
        Me.LBL_RefTemp.Name = "LBL_RefTemp"
        Me.LBL_RefTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefTemp.Size = New System.Drawing.Size(148, 19)
        Me.LBL_RefTemp.TabIndex = 125
        Me.LBL_RefTemp.Text = "Reference &Temperature:"
        Me.LBL_EnthPress.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EnthPress.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnthPress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EnthPress.Location = New System.Drawing.Point(9, 158)
        Me.LBL_EnthPress.Name = "LBL_EnthPress"
        Me.LBL_EnthPress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnthPress.Size = New System.Drawing.Size(239, 24)
        Me.LBL_EnthPress.TabIndex = 124
        Me.LBL_EnthPress.Text = "Pressure Data Points for Enthalpy Curve Fit:"
        Me.LBL_PressEnthUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PressEnthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PressEnthUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PressEnthUnits.Location = New System.Drawing.Point(9, 289)
        Me.LBL_PressEnthUnits.Name = "LBL_PressEnthUnits"
        Me.LBL_PressEnthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PressEnthUnits.Size = New System.Drawing.Size(103, 13)
        Me.LBL_PressEnthUnits.TabIndex = 123
        Me.LBL_PressEnthUnits.Text = "Pressure Units:"
        Me.LBL_RefTempUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RefTempUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefTempUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_RefTempUnits.Location = New System.Drawing.Point(107, 40)
        Me.LBL_RefTempUnits.Name = "LBL_RefTempUnits"
        Me.LBL_RefTempUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefTempUnits.Size = New System.Drawing.Size(60, 14)
        Me.LBL_RefTempUnits.TabIndex = 122
        Me.LBL_RefTempUnits.Text = "deg. F"
        Me.FRM_PipeDensity.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipeDensity.Controls.Add(Me.TXT_MaterialDensity)
        Me.FRM_PipeDensity.Controls.Add(Me.CMB_MaterialDensityUnits)
        Me.FRM_PipeDensity.Controls.Add(Me.BTN_DensityConversion)
        Me.FRM_PipeDensity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipeDensity.Location = New System.Drawing.Point(13, 7)
        Me.FRM_PipeDensity.Name = "FRM_PipeDensity"
        Me.FRM_PipeDensity.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipeDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipeDensity.Size = New System.Drawing.Size(205, 82)
        Me.FRM_PipeDensity.TabIndex = 109
        Me.FRM_PipeDensity.TabStop = False
        Me.FRM_PipeDensity.Text = "Material Density"
        Me.FRM_PipeDensity.Visible = False
        Me.TXT_MaterialDensity.AcceptsReturn = True
        Me.TXT_MaterialDensity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaterialDensity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaterialDensity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaterialDensity.Location = New System.Drawing.Point(12, 19)
        Me.TXT_MaterialDensity.MaxLength = 0
        Me.TXT_MaterialDensity.Name = "TXT_MaterialDensity"
        Me.TXT_MaterialDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaterialDensity.Size = New System.Drawing.Size(78, 20)
        Me.TXT_MaterialDensity.TabIndex = 112
        Me.BTN_DensityConversion.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DensityConversion.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DensityConversion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DensityConversion.Location = New System.Drawing.Point(12, 48)
        Me.BTN_DensityConversion.Name = "BTN_DensityConversion"
        Me.BTN_DensityConversion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DensityConversion.Size = New System.Drawing.Size(178, 21)
        Me.BTN_DensityConversion.TabIndex = 110
        Me.BTN_DensityConversion.Text = "Unit Weight/Density Conversion..."
        Me.BTN_DensityConversion.UseVisualStyleBackColor = False
        Me.FRM_DensityPressures.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DensityPressures.Controls.Add(Me.BTN_DensityInfo)
        Me.FRM_DensityPressures.Controls.Add(Me.CMB_PressDensityUnits)
        Me.FRM_DensityPressures.Controls.Add(Me.PIC_EditDensityPressures)
        Me.FRM_DensityPressures.Controls.Add(Me.BTN_EditDensityPressures)
        Me.FRM_DensityPressures.Controls.Add(Me.GRD_PressDensity)
        Me.FRM_DensityPressures.Controls.Add(Me.LBL_PressDensityUnits)
        Me.FRM_DensityPressures.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
#End Region
End Class
