Imports C1.Win.C1FlexGrid

Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

       <System.Diagnostics.DebuggerStepThrough()>
       Private Sub InitializeComponentPart3()
           Me.TXT_PolytropicConstant.Size = New System.Drawing.Size(67, 20)
           Me.TXT_PolytropicConstant.TabIndex = 112
           '
           'OPT_Thermal_Polytropic
           '
           Me.OPT_Thermal_Polytropic.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_Thermal_Polytropic.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_Thermal_Polytropic.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_Thermal_Polytropic.Location = New System.Drawing.Point(16, 37)
           Me.OPT_Thermal_Polytropic.Name = "OPT_Thermal_Polytropic"
           Me.OPT_Thermal_Polytropic.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_Thermal_Polytropic.Size = New System.Drawing.Size(73, 18)
           Me.OPT_Thermal_Polytropic.TabIndex = 111
           Me.OPT_Thermal_Polytropic.TabStop = True
           Me.OPT_Thermal_Polytropic.Tag = "1"
           Me.OPT_Thermal_Polytropic.Text = "Pol&ytropic"
           Me.OPT_Thermal_Polytropic.UseVisualStyleBackColor = False
           '
           'OPT_Thermal_Adiabatic
           '
           Me.OPT_Thermal_Adiabatic.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_Thermal_Adiabatic.Checked = True
           Me.OPT_Thermal_Adiabatic.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_Thermal_Adiabatic.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_Thermal_Adiabatic.Location = New System.Drawing.Point(16, 19)
           Me.OPT_Thermal_Adiabatic.Name = "OPT_Thermal_Adiabatic"
           Me.OPT_Thermal_Adiabatic.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_Thermal_Adiabatic.Size = New System.Drawing.Size(85, 18)
           Me.OPT_Thermal_Adiabatic.TabIndex = 110
           Me.OPT_Thermal_Adiabatic.TabStop = True
           Me.OPT_Thermal_Adiabatic.Tag = "0"
           Me.OPT_Thermal_Adiabatic.Text = "A&diabatic"
           Me.OPT_Thermal_Adiabatic.UseVisualStyleBackColor = False
           '
           'OPT_Thermal_FromEfficiencyData
           '
           Me.OPT_Thermal_FromEfficiencyData.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_Thermal_FromEfficiencyData.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_Thermal_FromEfficiencyData.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_Thermal_FromEfficiencyData.Location = New System.Drawing.Point(16, 56)
           Me.OPT_Thermal_FromEfficiencyData.Name = "OPT_Thermal_FromEfficiencyData"
           Me.OPT_Thermal_FromEfficiencyData.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_Thermal_FromEfficiencyData.Size = New System.Drawing.Size(205, 18)
           Me.OPT_Thermal_FromEfficiencyData.TabIndex = 109
           Me.OPT_Thermal_FromEfficiencyData.TabStop = True
           Me.OPT_Thermal_FromEfficiencyData.Tag = "2"
           Me.OPT_Thermal_FromEfficiencyData.Text = "&Determine From Efficiency Data"
           Me.OPT_Thermal_FromEfficiencyData.UseVisualStyleBackColor = False
           '
           'LBL_PolytropicConstant
           '
           Me.LBL_PolytropicConstant.BackColor = System.Drawing.SystemColors.Control
           Me.LBL_PolytropicConstant.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_PolytropicConstant.Enabled = False
           Me.LBL_PolytropicConstant.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_PolytropicConstant.Location = New System.Drawing.Point(103, 39)
           Me.LBL_PolytropicConstant.Name = "LBL_PolytropicConstant"
           Me.LBL_PolytropicConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_PolytropicConstant.Size = New System.Drawing.Size(65, 16)
           Me.LBL_PolytropicConstant.TabIndex = 114
           Me.LBL_PolytropicConstant.Text = "Co&nstant:"
           '
           'LBL_ThermalComment
           '
           Me.LBL_ThermalComment.BackColor = System.Drawing.SystemColors.Control
           Me.LBL_ThermalComment.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_ThermalComment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
           Me.LBL_ThermalComment.Location = New System.Drawing.Point(28, 76)
           Me.LBL_ThermalComment.Name = "LBL_ThermalComment"
           Me.LBL_ThermalComment.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_ThermalComment.Size = New System.Drawing.Size(236, 31)
           Me.LBL_ThermalComment.TabIndex = 113
           Me.LBL_ThermalComment.Text = "Comment"
           '
           'FRM_AssignedFlowPressure
           '
           Me.FRM_AssignedFlowPressure.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_FlowTypeSlurry)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.TXT_NominalNPSH)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_NominalNPSHUnits)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.TXT_NominalEfficiency)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_NominalEfficiencyUnits)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_FlowPressureUnits)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.TXT_AssignedFlowPressure)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalNPSHOption)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalEfficiencyOption)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalNPSH)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalEfficiency)
           Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_AssignedFlowPressure)
           Me.FRM_AssignedFlowPressure.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_AssignedFlowPressure.Location = New System.Drawing.Point(12, 223)
           Me.FRM_AssignedFlowPressure.Name = "FRM_AssignedFlowPressure"
           Me.FRM_AssignedFlowPressure.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_AssignedFlowPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_AssignedFlowPressure.Size = New System.Drawing.Size(335, 97)
           Me.FRM_AssignedFlowPressure.TabIndex = 36
           Me.FRM_AssignedFlowPressure.TabStop = False
           Me.FRM_AssignedFlowPressure.Text = "Fixed Conditions"
           '
           'CMB_FlowTypeSlurry
           '
           Me.CMB_FlowTypeSlurry.BackColor = System.Drawing.SystemColors.Window
           Me.CMB_FlowTypeSlurry.Cursor = System.Windows.Forms.Cursors.Default
           Me.CMB_FlowTypeSlurry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
           Me.CMB_FlowTypeSlurry.ForeColor = System.Drawing.SystemColors.WindowText
           Me.CMB_FlowTypeSlurry.Location = New System.Drawing.Point(280, 19)
           Me.CMB_FlowTypeSlurry.Name = "CMB_FlowTypeSlurry"
           Me.CMB_FlowTypeSlurry.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CMB_FlowTypeSlurry.Size = New System.Drawing.Size(109, 21)
           Me.CMB_FlowTypeSlurry.TabIndex = 141
           Me.CMB_FlowTypeSlurry.Visible = False
           '
           'TXT_NominalNPSH
           '
           Me.TXT_NominalNPSH.AcceptsReturn = True
           Me.TXT_NominalNPSH.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_NominalNPSH.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_NominalNPSH.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_NominalNPSH.Location = New System.Drawing.Point(112, 65)
           Me.TXT_NominalNPSH.MaxLength = 0
           Me.TXT_NominalNPSH.Name = "TXT_NominalNPSH"
           Me.TXT_NominalNPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_NominalNPSH.Size = New System.Drawing.Size(64, 20)
           Me.TXT_NominalNPSH.TabIndex = 46
           '
           'CMB_NominalNPSHUnits
           '
           Me.CMB_NominalNPSHUnits.BackColor = System.Drawing.SystemColors.Window
           Me.CMB_NominalNPSHUnits.Cursor = System.Windows.Forms.Cursors.Default
           Me.CMB_NominalNPSHUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
           Me.CMB_NominalNPSHUnits.ForeColor = System.Drawing.SystemColors.WindowText
           Me.CMB_NominalNPSHUnits.Location = New System.Drawing.Point(182, 65)
           Me.CMB_NominalNPSHUnits.Name = "CMB_NominalNPSHUnits"
           Me.CMB_NominalNPSHUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CMB_NominalNPSHUnits.Size = New System.Drawing.Size(93, 21)
           Me.CMB_NominalNPSHUnits.TabIndex = 47
           '
           'TXT_NominalEfficiency
           '
           Me.TXT_NominalEfficiency.AcceptsReturn = True
           Me.TXT_NominalEfficiency.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_NominalEfficiency.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_NominalEfficiency.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_NominalEfficiency.Location = New System.Drawing.Point(112, 42)
           Me.TXT_NominalEfficiency.MaxLength = 0
           Me.TXT_NominalEfficiency.Name = "TXT_NominalEfficiency"
           Me.TXT_NominalEfficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_NominalEfficiency.Size = New System.Drawing.Size(64, 20)
           Me.TXT_NominalEfficiency.TabIndex = 53
           '
           'CMB_NominalEfficiencyUnits
           '
           Me.CMB_NominalEfficiencyUnits.BackColor = System.Drawing.SystemColors.Window
           Me.CMB_NominalEfficiencyUnits.Cursor = System.Windows.Forms.Cursors.Default
           Me.CMB_NominalEfficiencyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
           Me.CMB_NominalEfficiencyUnits.ForeColor = System.Drawing.SystemColors.WindowText
           Me.CMB_NominalEfficiencyUnits.Location = New System.Drawing.Point(182, 42)
           Me.CMB_NominalEfficiencyUnits.Name = "CMB_NominalEfficiencyUnits"
           Me.CMB_NominalEfficiencyUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CMB_NominalEfficiencyUnits.Size = New System.Drawing.Size(93, 21)
           Me.CMB_NominalEfficiencyUnits.TabIndex = 44
           '
           'CMB_FlowPressureUnits
           '
           Me.CMB_FlowPressureUnits.BackColor = System.Drawing.SystemColors.Window
           Me.CMB_FlowPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
           Me.CMB_FlowPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
           Me.CMB_FlowPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
           Me.CMB_FlowPressureUnits.Location = New System.Drawing.Point(182, 19)
           Me.CMB_FlowPressureUnits.Name = "CMB_FlowPressureUnits"
           Me.CMB_FlowPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CMB_FlowPressureUnits.Size = New System.Drawing.Size(93, 21)
           Me.CMB_FlowPressureUnits.TabIndex = 41
           '
           'TXT_AssignedFlowPressure
           '
           Me.TXT_AssignedFlowPressure.AcceptsReturn = True
           Me.TXT_AssignedFlowPressure.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_AssignedFlowPressure.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_AssignedFlowPressure.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_AssignedFlowPressure.Location = New System.Drawing.Point(112, 19)
           Me.TXT_AssignedFlowPressure.MaxLength = 0
           Me.TXT_AssignedFlowPressure.Name = "TXT_AssignedFlowPressure"
           Me.TXT_AssignedFlowPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_AssignedFlowPressure.Size = New System.Drawing.Size(64, 20)
           Me.TXT_AssignedFlowPressure.TabIndex = 40
           '
           'LBL_NominalNPSHOption
           '
           Me.LBL_NominalNPSHOption.BackColor = System.Drawing.SystemColors.Control
           Me.LBL_NominalNPSHOption.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_NominalNPSHOption.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_NominalNPSHOption.Location = New System.Drawing.Point(278, 68)
           Me.LBL_NominalNPSHOption.Name = "LBL_NominalNPSHOption"
           Me.LBL_NominalNPSHOption.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_NominalNPSHOption.Size = New System.Drawing.Size(53, 19)
           Me.LBL_NominalNPSHOption.TabIndex = 51
           Me.LBL_NominalNPSHOption.Text = "(optional)"
           '
           'LBL_NominalEfficiencyOption
           '
           Me.LBL_NominalEfficiencyOption.BackColor = System.Drawing.SystemColors.Control
           Me.LBL_NominalEfficiencyOption.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_NominalEfficiencyOption.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_NominalEfficiencyOption.Location = New System.Drawing.Point(278, 45)
           Me.LBL_NominalEfficiencyOption.Name = "LBL_NominalEfficiencyOption"
           Me.LBL_NominalEfficiencyOption.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_NominalEfficiencyOption.Size = New System.Drawing.Size(53, 19)
           Me.LBL_NominalEfficiencyOption.TabIndex = 50
           Me.LBL_NominalEfficiencyOption.Text = "(optional)"
           '
           'LBL_NominalNPSH
           '
           Me.LBL_NominalNPSH.BackColor = System.Drawing.Color.Transparent
           Me.LBL_NominalNPSH.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_NominalNPSH.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_NominalNPSH.Location = New System.Drawing.Point(8, 70)
           Me.LBL_NominalNPSH.Name = "LBL_NominalNPSH"
           Me.LBL_NominalNPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_NominalNPSH.Size = New System.Drawing.Size(125, 19)
           Me.LBL_NominalNPSH.TabIndex = 45
           Me.LBL_NominalNPSH.Text = "&Nominal NPSHR:"
           '
           'LBL_NominalEfficiency
           '
           Me.LBL_NominalEfficiency.BackColor = System.Drawing.Color.Transparent
           Me.LBL_NominalEfficiency.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_NominalEfficiency.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_NominalEfficiency.Location = New System.Drawing.Point(8, 46)
           Me.LBL_NominalEfficiency.Name = "LBL_NominalEfficiency"
           Me.LBL_NominalEfficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_NominalEfficiency.Size = New System.Drawing.Size(125, 19)
           Me.LBL_NominalEfficiency.TabIndex = 42
           Me.LBL_NominalEfficiency.Text = "Nominal Efficienc&y:"
           '
           'LBL_AssignedFlowPressure
           '
           Me.LBL_AssignedFlowPressure.BackColor = System.Drawing.Color.Transparent
           Me.LBL_AssignedFlowPressure.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_AssignedFlowPressure.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_AssignedFlowPressure.Location = New System.Drawing.Point(8, 23)
           Me.LBL_AssignedFlowPressure.Name = "LBL_AssignedFlowPressure"
           Me.LBL_AssignedFlowPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_AssignedFlowPressure.Size = New System.Drawing.Size(125, 19)
           Me.LBL_AssignedFlowPressure.TabIndex = 39
           Me.LBL_AssignedFlowPressure.Text = "Assigned &Flow:"
           '
           'CHK_ModifyDensity
           '
           Me.CHK_ModifyDensity.BackColor = System.Drawing.SystemColors.Control
           Me.CHK_ModifyDensity.Cursor = System.Windows.Forms.Cursors.Default
           Me.CHK_ModifyDensity.ForeColor = System.Drawing.SystemColors.ControlText
           Me.CHK_ModifyDensity.Location = New System.Drawing.Point(314, 269)
           Me.CHK_ModifyDensity.Name = "CHK_ModifyDensity"
           Me.CHK_ModifyDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CHK_ModifyDensity.Size = New System.Drawing.Size(202, 17)
           Me.CHK_ModifyDensity.TabIndex = 115
           Me.CHK_ModifyDensity.Text = "&Modify Curve for Density Differences"
           Me.CHK_ModifyDensity.UseVisualStyleBackColor = False
           '
           'FRM_Density
           '
           Me.FRM_Density.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_Density.Controls.Add(Me.CMB_DensityUnits)
           Me.FRM_Density.Controls.Add(Me.TXT_Density)
           Me.FRM_Density.Controls.Add(Me.LBL_Density)
           Me.FRM_Density.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_Density.Location = New System.Drawing.Point(305, 270)
           Me.FRM_Density.Name = "FRM_Density"
           Me.FRM_Density.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_Density.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_Density.Size = New System.Drawing.Size(271, 54)
           Me.FRM_Density.TabIndex = 116
           Me.FRM_Density.TabStop = False
           '
           'CMB_DensityUnits
           '
           Me.CMB_DensityUnits.BackColor = System.Drawing.SystemColors.Window
           Me.CMB_DensityUnits.Cursor = System.Windows.Forms.Cursors.Default
           Me.CMB_DensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
           Me.CMB_DensityUnits.Enabled = False
           Me.CMB_DensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
           Me.CMB_DensityUnits.Location = New System.Drawing.Point(166, 19)
           Me.CMB_DensityUnits.Name = "CMB_DensityUnits"
           Me.CMB_DensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CMB_DensityUnits.Size = New System.Drawing.Size(93, 21)
           Me.CMB_DensityUnits.TabIndex = 118
           '
           'TXT_Density
           '
           Me.TXT_Density.AcceptsReturn = True
           Me.TXT_Density.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_Density.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_Density.Enabled = False
           Me.TXT_Density.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_Density.Location = New System.Drawing.Point(96, 20)
           Me.TXT_Density.MaxLength = 0
           Me.TXT_Density.Name = "TXT_Density"
           Me.TXT_Density.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_Density.Size = New System.Drawing.Size(65, 20)
           Me.TXT_Density.TabIndex = 117
           '
           'LBL_Density
           '
           Me.LBL_Density.BackColor = System.Drawing.SystemColors.Control
           Me.LBL_Density.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_Density.Enabled = False
           Me.LBL_Density.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_Density.Location = New System.Drawing.Point(7, 19)
           Me.LBL_Density.Name = "LBL_Density"
           Me.LBL_Density.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_Density.Size = New System.Drawing.Size(79, 29)
           Me.LBL_Density.TabIndex = 119
           Me.LBL_Density.Text = "Gas De&nsity for Curve:"
           '
           'FRM_ImpellerRatio
           '
           Me.FRM_ImpellerRatio.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_ImpellerRatio.Controls.Add(Me.TXT_ImpellerTrim)
           Me.FRM_ImpellerRatio.Controls.Add(Me.OPT_ImpellerRatio_RatioAsPercent)
           Me.FRM_ImpellerRatio.Controls.Add(Me.TXT_ImpellerRatio)
           Me.FRM_ImpellerRatio.Controls.Add(Me.OPT_ImpellerRatio_ActualImpeller)
           Me.FRM_ImpellerRatio.Controls.Add(Me.LBL_ImpellerTrimUnits)
           Me.FRM_ImpellerRatio.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_ImpellerRatio.Location = New System.Drawing.Point(12, 208)
           Me.FRM_ImpellerRatio.Name = "FRM_ImpellerRatio"
           Me.FRM_ImpellerRatio.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_ImpellerRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_ImpellerRatio.Size = New System.Drawing.Size(274, 63)
           Me.FRM_ImpellerRatio.TabIndex = 38
           Me.FRM_ImpellerRatio.TabStop = False
           '
           'TXT_ImpellerTrim
           '
           Me.TXT_ImpellerTrim.AcceptsReturn = True
           Me.TXT_ImpellerTrim.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_ImpellerTrim.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_ImpellerTrim.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_ImpellerTrim.Location = New System.Drawing.Point(130, 38)
           Me.TXT_ImpellerTrim.MaxLength = 0
           Me.TXT_ImpellerTrim.Name = "TXT_ImpellerTrim"
           Me.TXT_ImpellerTrim.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_ImpellerTrim.Size = New System.Drawing.Size(50, 20)
           Me.TXT_ImpellerTrim.TabIndex = 106
           '
           'OPT_ImpellerRatio_RatioAsPercent
           '
           Me.OPT_ImpellerRatio_RatioAsPercent.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ImpellerRatio_RatioAsPercent.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ImpellerRatio_RatioAsPercent.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ImpellerRatio_RatioAsPercent.Location = New System.Drawing.Point(12, 19)
           Me.OPT_ImpellerRatio_RatioAsPercent.Name = "OPT_ImpellerRatio_RatioAsPercent"
           Me.OPT_ImpellerRatio_RatioAsPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ImpellerRatio_RatioAsPercent.Size = New System.Drawing.Size(106, 19)
           Me.OPT_ImpellerRatio_RatioAsPercent.TabIndex = 49
           Me.OPT_ImpellerRatio_RatioAsPercent.TabStop = True
           Me.OPT_ImpellerRatio_RatioAsPercent.Tag = "1"
           Me.OPT_ImpellerRatio_RatioAsPercent.Text = "Ratio as Percent"
           Me.OPT_ImpellerRatio_RatioAsPercent.UseVisualStyleBackColor = False
           '
           'TXT_ImpellerRatio
           '
           Me.TXT_ImpellerRatio.AcceptsReturn = True
           Me.TXT_ImpellerRatio.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_ImpellerRatio.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_ImpellerRatio.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_ImpellerRatio.Location = New System.Drawing.Point(130, 17)
           Me.TXT_ImpellerRatio.MaxLength = 0
           Me.TXT_ImpellerRatio.Name = "TXT_ImpellerRatio"
           Me.TXT_ImpellerRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_ImpellerRatio.Size = New System.Drawing.Size(50, 20)
           Me.TXT_ImpellerRatio.TabIndex = 43
           '
           'OPT_ImpellerRatio_ActualImpeller
           '
           Me.OPT_ImpellerRatio_ActualImpeller.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ImpellerRatio_ActualImpeller.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ImpellerRatio_ActualImpeller.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ImpellerRatio_ActualImpeller.Location = New System.Drawing.Point(12, 37)
           Me.OPT_ImpellerRatio_ActualImpeller.Name = "OPT_ImpellerRatio_ActualImpeller"
           Me.OPT_ImpellerRatio_ActualImpeller.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ImpellerRatio_ActualImpeller.Size = New System.Drawing.Size(114, 19)
           Me.OPT_ImpellerRatio_ActualImpeller.TabIndex = 48
           Me.OPT_ImpellerRatio_ActualImpeller.TabStop = True
           Me.OPT_ImpellerRatio_ActualImpeller.Tag = "2"
           Me.OPT_ImpellerRatio_ActualImpeller.Text = "Actual Impeller Trim"
           Me.OPT_ImpellerRatio_ActualImpeller.UseVisualStyleBackColor = False
           '
           'LBL_ImpellerTrimUnits
           '
           Me.LBL_ImpellerTrimUnits.BackColor = System.Drawing.Color.Transparent
           Me.LBL_ImpellerTrimUnits.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_ImpellerTrimUnits.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_ImpellerTrimUnits.Location = New System.Drawing.Point(186, 40)
           Me.LBL_ImpellerTrimUnits.Name = "LBL_ImpellerTrimUnits"
           Me.LBL_ImpellerTrimUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_ImpellerTrimUnits.Size = New System.Drawing.Size(77, 15)
           Me.LBL_ImpellerTrimUnits.TabIndex = 107
           Me.LBL_ImpellerTrimUnits.Text = "inches"
           '
           'TAB_VariableSpeed
           '
           Me.TAB_VariableSpeed.BackColor = System.Drawing.SystemColors.Control
           Me.TAB_VariableSpeed.Controls.Add(Me._FRM_TabFolder_1)
           Me.TAB_VariableSpeed.Location = New System.Drawing.Point(2, 25)
           Me.TAB_VariableSpeed.Name = "TAB_VariableSpeed"
           Me.TAB_VariableSpeed.Size = New System.Drawing.Size(772, 443)
           Me.TAB_VariableSpeed.TabIndex = 1
           Me.TAB_VariableSpeed.Text = "Variab&le Speed"
           '
           '_FRM_TabFolder_1
           '
           Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
           Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Speed)
           Me._FRM_TabFolder_1.Controls.Add(Me.LBL_Speed)
           Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
           Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
           Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
           Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
           Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
           Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me._FRM_TabFolder_1.Size = New System.Drawing.Size(772, 443)
           Me._FRM_TabFolder_1.TabIndex = 70
           Me._FRM_TabFolder_1.Text = "Frame1"
           '
           'FRM_Speed
           '
           Me.FRM_Speed.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_Speed.Controls.Add(Me.LBL_MinSpeed)
           Me.FRM_Speed.Controls.Add(Me.TXT_MinSpeed)
           Me.FRM_Speed.Controls.Add(Me.OPT_Speed_Variable)
           Me.FRM_Speed.Controls.Add(Me.OPT_Speed_Fixed)
           Me.FRM_Speed.Controls.Add(Me.FRM_Control)
           Me.FRM_Speed.Controls.Add(Me.TXT_Speed)
           Me.FRM_Speed.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_Speed.Location = New System.Drawing.Point(11, 10)
           Me.FRM_Speed.Name = "FRM_Speed"
           Me.FRM_Speed.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_Speed.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_Speed.Size = New System.Drawing.Size(475, 244)
           Me.FRM_Speed.TabIndex = 71
           Me.FRM_Speed.TabStop = False
           Me.FRM_Speed.Text = "Pump Speed"
           '
           'LBL_MinSpeed
           '
           Me.LBL_MinSpeed.BackColor = System.Drawing.SystemColors.Control
           Me.LBL_MinSpeed.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_MinSpeed.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_MinSpeed.Location = New System.Drawing.Point(305, 22)
           Me.LBL_MinSpeed.Name = "LBL_MinSpeed"
           Me.LBL_MinSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_MinSpeed.Size = New System.Drawing.Size(102, 13)
           Me.LBL_MinSpeed.TabIndex = 77
           Me.LBL_MinSpeed.Text = "Minimum Speed (%)"
           Me.LBL_MinSpeed.Visible = False
           '
           'TXT_MinSpeed
           '
           Me.TXT_MinSpeed.AcceptsReturn = True
           Me.TXT_MinSpeed.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_MinSpeed.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_MinSpeed.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_MinSpeed.Location = New System.Drawing.Point(410, 19)
           Me.TXT_MinSpeed.MaxLength = 0
           Me.TXT_MinSpeed.Name = "TXT_MinSpeed"
           Me.TXT_MinSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_MinSpeed.Size = New System.Drawing.Size(53, 20)
           Me.TXT_MinSpeed.TabIndex = 76
           Me.TXT_MinSpeed.Visible = False
           '
           'OPT_Speed_Variable
           '
           Me.OPT_Speed_Variable.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_Speed_Variable.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_Speed_Variable.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_Speed_Variable.Location = New System.Drawing.Point(20, 43)
           Me.OPT_Speed_Variable.Name = "OPT_Speed_Variable"
           Me.OPT_Speed_Variable.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_Speed_Variable.Size = New System.Drawing.Size(183, 17)
           Me.OPT_Speed_Variable.TabIndex = 75
           Me.OPT_Speed_Variable.TabStop = True
           Me.OPT_Speed_Variable.Tag = "1"
           Me.OPT_Speed_Variable.Text = "Controlled Pump (Variable Speed)"
           Me.OPT_Speed_Variable.UseVisualStyleBackColor = False
           '
           'OPT_Speed_Fixed
           '
           Me.OPT_Speed_Fixed.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_Speed_Fixed.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_Speed_Fixed.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_Speed_Fixed.Location = New System.Drawing.Point(20, 22)
           Me.OPT_Speed_Fixed.Name = "OPT_Speed_Fixed"
           Me.OPT_Speed_Fixed.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_Speed_Fixed.Size = New System.Drawing.Size(104, 17)
           Me.OPT_Speed_Fixed.TabIndex = 72
           Me.OPT_Speed_Fixed.TabStop = True
           Me.OPT_Speed_Fixed.Tag = "0"
           Me.OPT_Speed_Fixed.Text = "Fixed Speed (%)"
           Me.OPT_Speed_Fixed.UseVisualStyleBackColor = False
           '
           'FRM_Control
           '
           Me.FRM_Control.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_Control.Controls.Add(Me.CMB_ControlFlowTypeSlurry)
           Me.FRM_Control.Controls.Add(Me.FRM_ControlExceed)
           Me.FRM_Control.Controls.Add(Me.OPT_ControlType_SuctionHead)
           Me.FRM_Control.Controls.Add(Me.OPT_ControlType_SuctionPressure)
           Me.FRM_Control.Controls.Add(Me.OPT_ControlType_DischargePressure)
           Me.FRM_Control.Controls.Add(Me.FRM_StagnationControl)
           Me.FRM_Control.Controls.Add(Me.CMB_ControlSetpointUnits)
           Me.FRM_Control.Controls.Add(Me.TXT_ControlSetpoint)
           Me.FRM_Control.Controls.Add(Me.OPT_ControlType_DischargeHead)
           Me.FRM_Control.Controls.Add(Me.OPT_ControlType_MassFlow)
           Me.FRM_Control.Controls.Add(Me.OPT_ControlType_VolumetricFlow)
           Me.FRM_Control.Controls.Add(Me.LBL_ControlFlowTypeSlurry)
           Me.FRM_Control.Controls.Add(Me.LBL_ControlledSetting)
           Me.FRM_Control.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_Control.Location = New System.Drawing.Point(12, 44)
           Me.FRM_Control.Name = "FRM_Control"
           Me.FRM_Control.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_Control.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_Control.Size = New System.Drawing.Size(451, 188)
           Me.FRM_Control.TabIndex = 74
           Me.FRM_Control.TabStop = False
           '
           'CMB_ControlFlowTypeSlurry
           '
           Me.CMB_ControlFlowTypeSlurry.BackColor = System.Drawing.SystemColors.Window
           Me.CMB_ControlFlowTypeSlurry.Cursor = System.Windows.Forms.Cursors.Default
           Me.CMB_ControlFlowTypeSlurry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
           Me.CMB_ControlFlowTypeSlurry.ForeColor = System.Drawing.SystemColors.WindowText
           Me.CMB_ControlFlowTypeSlurry.Location = New System.Drawing.Point(265, 45)
           Me.CMB_ControlFlowTypeSlurry.Name = "CMB_ControlFlowTypeSlurry"
           Me.CMB_ControlFlowTypeSlurry.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CMB_ControlFlowTypeSlurry.Size = New System.Drawing.Size(167, 21)
           Me.CMB_ControlFlowTypeSlurry.TabIndex = 317
           Me.CMB_ControlFlowTypeSlurry.Visible = False
           '
           'FRM_ControlExceed
           '
           Me.FRM_ControlExceed.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_ControlExceed.Controls.Add(Me.OPT_ControlExceed_BelowSetting)
           Me.FRM_ControlExceed.Controls.Add(Me.OPT_ControlExceed_ExceedsSetting)
           Me.FRM_ControlExceed.Controls.Add(Me.OPT_ControlExceed_Always)
           Me.FRM_ControlExceed.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_ControlExceed.Location = New System.Drawing.Point(177, 92)
           Me.FRM_ControlExceed.Name = "FRM_ControlExceed"
           Me.FRM_ControlExceed.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_ControlExceed.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_ControlExceed.Size = New System.Drawing.Size(255, 85)
           Me.FRM_ControlExceed.TabIndex = 88
           Me.FRM_ControlExceed.TabStop = False
           Me.FRM_ControlExceed.Text = "Control Applicability"
           '
           'OPT_ControlExceed_BelowSetting
           '
           Me.OPT_ControlExceed_BelowSetting.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlExceed_BelowSetting.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlExceed_BelowSetting.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlExceed_BelowSetting.Location = New System.Drawing.Point(12, 57)
           Me.OPT_ControlExceed_BelowSetting.Name = "OPT_ControlExceed_BelowSetting"
           Me.OPT_ControlExceed_BelowSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlExceed_BelowSetting.Size = New System.Drawing.Size(225, 19)
           Me.OPT_ControlExceed_BelowSetting.TabIndex = 91
           Me.OPT_ControlExceed_BelowSetting.TabStop = True
           Me.OPT_ControlExceed_BelowSetting.Tag = "2"
           Me.OPT_ControlExceed_BelowSetting.Text = "When Pressure/Head Is Below Setting"
           Me.OPT_ControlExceed_BelowSetting.UseVisualStyleBackColor = False
           '
           'OPT_ControlExceed_ExceedsSetting
           '
           Me.OPT_ControlExceed_ExceedsSetting.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlExceed_ExceedsSetting.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlExceed_ExceedsSetting.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlExceed_ExceedsSetting.Location = New System.Drawing.Point(12, 37)
           Me.OPT_ControlExceed_ExceedsSetting.Name = "OPT_ControlExceed_ExceedsSetting"
           Me.OPT_ControlExceed_ExceedsSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlExceed_ExceedsSetting.Size = New System.Drawing.Size(225, 19)
           Me.OPT_ControlExceed_ExceedsSetting.TabIndex = 90
           Me.OPT_ControlExceed_ExceedsSetting.TabStop = True
           Me.OPT_ControlExceed_ExceedsSetting.Tag = "1"
           Me.OPT_ControlExceed_ExceedsSetting.Text = "When Pressure/Head Exceeds Setti" & _
               "ng"
           Me.OPT_ControlExceed_ExceedsSetting.UseVisualStyleBackColor = False
           '
           'OPT_ControlExceed_Always
           '
           Me.OPT_ControlExceed_Always.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlExceed_Always.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlExceed_Always.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlExceed_Always.Location = New System.Drawing.Point(12, 17)
           Me.OPT_ControlExceed_Always.Name = "OPT_ControlExceed_Always"
           Me.OPT_ControlExceed_Always.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlExceed_Always.Size = New System.Drawing.Size(87, 19)
           Me.OPT_ControlExceed_Always.TabIndex = 89
           Me.OPT_ControlExceed_Always.TabStop = True
           Me.OPT_ControlExceed_Always.Tag = "0"
           Me.OPT_ControlExceed_Always.Text = "Always"
           Me.OPT_ControlExceed_Always.UseVisualStyleBackColor = False
           '
           'OPT_ControlType_SuctionHead
           '
           Me.OPT_ControlType_SuctionHead.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlType_SuctionHead.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlType_SuctionHead.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlType_SuctionHead.Location = New System.Drawing.Point(15, 108)
           Me.OPT_ControlType_SuctionHead.Name = "OPT_ControlType_SuctionHead"
           Me.OPT_ControlType_SuctionHead.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlType_SuctionHead.Size = New System.Drawing.Size(152, 18)
           Me.OPT_ControlType_SuctionHead.TabIndex = 80
           Me.OPT_ControlType_SuctionHead.TabStop = True
           Me.OPT_ControlType_SuctionHead.Tag = "5"
           Me.OPT_ControlType_SuctionHead.Text = "Suction Hea&d (HGL/EGL)"
           Me.OPT_ControlType_SuctionHead.UseVisualStyleBackColor = False
           '
           'OPT_ControlType_SuctionPressure
           '
           Me.OPT_ControlType_SuctionPressure.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlType_SuctionPressure.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlType_SuctionPressure.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlType_SuctionPressure.Location = New System.Drawing.Point(15, 130)
           Me.OPT_ControlType_SuctionPressure.Name = "OPT_ControlType_SuctionPressure"
           Me.OPT_ControlType_SuctionPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlType_SuctionPressure.Size = New System.Drawing.Size(134, 18)
           Me.OPT_ControlType_SuctionPressure.TabIndex = 81
           Me.OPT_ControlType_SuctionPressure.TabStop = True
           Me.OPT_ControlType_SuctionPressure.Tag = "6"
           Me.OPT_ControlType_SuctionPressure.Text = "S&uction Pressure"
           Me.OPT_ControlType_SuctionPressure.UseVisualStyleBackColor = False
           '
           'OPT_ControlType_DischargePressure
           '
           Me.OPT_ControlType_DischargePressure.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlType_DischargePressure.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlType_DischargePressure.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlType_DischargePressure.Location = New System.Drawing.Point(15, 86)
           Me.OPT_ControlType_DischargePressure.Name = "OPT_ControlType_DischargePressure"
           Me.OPT_ControlType_DischargePressure.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlType_DischargePressure.Size = New System.Drawing.Size(134, 18)
           Me.OPT_ControlType_DischargePressure.TabIndex = 79
           Me.OPT_ControlType_DischargePressure.TabStop = True
           Me.OPT_ControlType_DischargePressure.Tag = "4"
           Me.OPT_ControlType_DischargePressure.Text = "Dischar&ge Pressure"
           Me.OPT_ControlType_DischargePressure.UseVisualStyleBackColor = False
           '
           'FRM_StagnationControl
           '
           Me.FRM_StagnationControl.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_StagnationControl.Controls.Add(Me.OPT_StagnationControl_Static)
           Me.FRM_StagnationControl.Controls.Add(Me.OPT_StagnationControl_Stagnation)
           Me.FRM_StagnationControl.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_StagnationControl.Location = New System.Drawing.Point(177, 46)
           Me.FRM_StagnationControl.Name = "FRM_StagnationControl"
           Me.FRM_StagnationControl.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_StagnationControl.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_StagnationControl.Size = New System.Drawing.Size(255, 43)
           Me.FRM_StagnationControl.TabIndex = 85
           Me.FRM_StagnationControl.TabStop = False
           Me.FRM_StagnationControl.Text = "Control Pressure/Head Type"
           '
           'OPT_StagnationControl_Static
           '
           Me.OPT_StagnationControl_Static.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_StagnationControl_Static.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_StagnationControl_Static.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_StagnationControl_Static.Location = New System.Drawing.Point(114, 17)
           Me.OPT_StagnationControl_Static.Name = "OPT_StagnationControl_Static"
           Me.OPT_StagnationControl_Static.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_StagnationControl_Static.Size = New System.Drawing.Size(91, 19)
           Me.OPT_StagnationControl_Static.TabIndex = 87
           Me.OPT_StagnationControl_Static.TabStop = True
           Me.OPT_StagnationControl_Static.Tag = "1"
           Me.OPT_StagnationControl_Static.Text = "Stat&ic"
           Me.OPT_StagnationControl_Static.UseVisualStyleBackColor = False
           '
           'OPT_StagnationControl_Stagnation
           '
           Me.OPT_StagnationControl_Stagnation.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_StagnationControl_Stagnation.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_StagnationControl_Stagnation.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_StagnationControl_Stagnation.Location = New System.Drawing.Point(12, 17)
           Me.OPT_StagnationControl_Stagnation.Name = "OPT_StagnationControl_Stagnation"
           Me.OPT_StagnationControl_Stagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_StagnationControl_Stagnation.Size = New System.Drawing.Size(87, 19)
           Me.OPT_StagnationControl_Stagnation.TabIndex = 86
           Me.OPT_StagnationControl_Stagnation.TabStop = True
           Me.OPT_StagnationControl_Stagnation.Tag = "0"
           Me.OPT_StagnationControl_Stagnation.Text = "Stag&nation"
           Me.OPT_StagnationControl_Stagnation.UseVisualStyleBackColor = False
           '
           'CMB_ControlSetpointUnits
           '
           Me.CMB_ControlSetpointUnits.BackColor = System.Drawing.SystemColors.Window
           Me.CMB_ControlSetpointUnits.Cursor = System.Windows.Forms.Cursors.Default
           Me.CMB_ControlSetpointUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
           Me.CMB_ControlSetpointUnits.ForeColor = System.Drawing.SystemColors.WindowText
           Me.CMB_ControlSetpointUnits.Location = New System.Drawing.Point(336, 21)
           Me.CMB_ControlSetpointUnits.Name = "CMB_ControlSetpointUnits"
           Me.CMB_ControlSetpointUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.CMB_ControlSetpointUnits.Size = New System.Drawing.Size(96, 21)
           Me.CMB_ControlSetpointUnits.TabIndex = 84
           '
           'TXT_ControlSetpoint
           '
           Me.TXT_ControlSetpoint.AcceptsReturn = True
           Me.TXT_ControlSetpoint.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_ControlSetpoint.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_ControlSetpoint.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_ControlSetpoint.Location = New System.Drawing.Point(265, 21)
           Me.TXT_ControlSetpoint.MaxLength = 0
           Me.TXT_ControlSetpoint.Name = "TXT_ControlSetpoint"
           Me.TXT_ControlSetpoint.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_ControlSetpoint.Size = New System.Drawing.Size(66, 20)
           Me.TXT_ControlSetpoint.TabIndex = 83
           '
           'OPT_ControlType_DischargeHead
           '
           Me.OPT_ControlType_DischargeHead.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlType_DischargeHead.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlType_DischargeHead.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlType_DischargeHead.Location = New System.Drawing.Point(15, 64)
           Me.OPT_ControlType_DischargeHead.Name = "OPT_ControlType_DischargeHead"
           Me.OPT_ControlType_DischargeHead.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlType_DischargeHead.Size = New System.Drawing.Size(159, 18)
           Me.OPT_ControlType_DischargeHead.TabIndex = 78
           Me.OPT_ControlType_DischargeHead.TabStop = True
           Me.OPT_ControlType_DischargeHead.Tag = "3"
           Me.OPT_ControlType_DischargeHead.Text = "Discharge Hea&d (HGL/EGL)"
           Me.OPT_ControlType_DischargeHead.UseVisualStyleBackColor = False
           '
           'OPT_ControlType_MassFlow
           '
           Me.OPT_ControlType_MassFlow.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlType_MassFlow.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlType_MassFlow.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlType_MassFlow.Location = New System.Drawing.Point(15, 42)
           Me.OPT_ControlType_MassFlow.Name = "OPT_ControlType_MassFlow"
           Me.OPT_ControlType_MassFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlType_MassFlow.Size = New System.Drawing.Size(134, 18)
           Me.OPT_ControlType_MassFlow.TabIndex = 77
           Me.OPT_ControlType_MassFlow.TabStop = True
           Me.OPT_ControlType_MassFlow.Tag = "2"
           Me.OPT_ControlType_MassFlow.Text = "Mass Flo&w Rate"
           Me.OPT_ControlType_MassFlow.UseVisualStyleBackColor = False
           '
           'OPT_ControlType_VolumetricFlow
           '
           Me.OPT_ControlType_VolumetricFlow.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_ControlType_VolumetricFlow.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_ControlType_VolumetricFlow.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_ControlType_VolumetricFlow.Location = New System.Drawing.Point(15, 21)
           Me.OPT_ControlType_VolumetricFlow.Name = "OPT_ControlType_VolumetricFlow"
           Me.OPT_ControlType_VolumetricFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_ControlType_VolumetricFlow.Size = New System.Drawing.Size(134, 18)
           Me.OPT_ControlType_VolumetricFlow.TabIndex = 76
           Me.OPT_ControlType_VolumetricFlow.TabStop = True
           Me.OPT_ControlType_VolumetricFlow.Tag = "1"
           Me.OPT_ControlType_VolumetricFlow.Text = "Volumetric &Flow Rate"
           Me.OPT_ControlType_VolumetricFlow.UseVisualStyleBackColor = False
           '
           'LBL_ControlFlowTypeSlurry
           '
           Me.LBL_ControlFlowTypeSlurry.BackColor = System.Drawing.Color.Transparent
           Me.LBL_ControlFlowTypeSlurry.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_ControlFlowTypeSlurry.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_ControlFlowTypeSlurry.Location = New System.Drawing.Point(177, 50)
           Me.LBL_ControlFlowTypeSlurry.Name = "LBL_ControlFlowTypeSlurry"
           Me.LBL_ControlFlowTypeSlurry.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_ControlFlowTypeSlurry.Size = New System.Drawing.Size(89, 16)
           Me.LBL_ControlFlowTypeSlurry.TabIndex = 318
           Me.LBL_ControlFlowTypeSlurry.Text = "Flow Rate of:"
           '
           'LBL_ControlledSetting
           '
           Me.LBL_ControlledSetting.BackColor = System.Drawing.Color.Transparent
           Me.LBL_ControlledSetting.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_ControlledSetting.ForeColor = System.Drawing.SystemColors.ControlText
           Me.LBL_ControlledSetting.Location = New System.Drawing.Point(177, 26)
           Me.LBL_ControlledSetting.Name = "LBL_ControlledSetting"
           Me.LBL_ControlledSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_ControlledSetting.Size = New System.Drawing.Size(89, 16)
           Me.LBL_ControlledSetting.TabIndex = 82
           Me.LBL_ControlledSetting.Text = "Control Setpoint:"
           '
           'TXT_Speed
           '
           Me.TXT_Speed.AcceptsReturn = True
           Me.TXT_Speed.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_Speed.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_Speed.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_Speed.Location = New System.Drawing.Point(126, 19)
           Me.TXT_Speed.MaxLength = 0
           Me.TXT_Speed.Name = "TXT_Speed"
           Me.TXT_Speed.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_Speed.Size = New System.Drawing.Size(53, 20)
           Me.TXT_Speed.TabIndex = 73
           '
           'LBL_Speed
           '
           Me.LBL_Speed.BackColor = System.Drawing.Color.Transparent
           Me.LBL_Speed.Cursor = System.Windows.Forms.Cursors.Default
           Me.LBL_Speed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
           Me.LBL_Speed.Location = New System.Drawing.Point(492, 18)
           Me.LBL_Speed.Name = "LBL_Speed"
           Me.LBL_Speed.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.LBL_Speed.Size = New System.Drawing.Size(259, 73)
           Me.LBL_Speed.TabIndex = 92
           Me.LBL_Speed.Text = "The 'Speed' is the pump speed relative to entered pump curve data. Pumps operating" & _
               " on the entered pump curve data below should be entered as 100%. No entry is ass" & _
               "umed to mean 100%."
           '
           'TAB_Thermal
           '
           Me.TAB_Thermal.BackColor = System.Drawing.SystemColors.Control
           Me.TAB_Thermal.Controls.Add(Me._FRM_TabFolder_2)
           Me.TAB_Thermal.Location = New System.Drawing.Point(2, 25)
           Me.TAB_Thermal.Name = "TAB_Thermal"
           Me.TAB_Thermal.Size = New System.Drawing.Size(772, 443)
           Me.TAB_Thermal.TabIndex = 2
           Me.TAB_Thermal.Text = "&Thermal"
           '
           '_FRM_TabFolder_2
           '
           Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
           Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Thermal)
           Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
           Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
           Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
           Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
           Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
           Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me._FRM_TabFolder_2.Size = New System.Drawing.Size(772, 443)
           Me._FRM_TabFolder_2.TabIndex = 93
           Me._FRM_TabFolder_2.Text = "Frame1"
           '
           'FRM_Thermal
           '
           Me.FRM_Thermal.BackColor = System.Drawing.SystemColors.Control
           Me.FRM_Thermal.Controls.Add(Me.TXT_ThermalPercentage)
           Me.FRM_Thermal.Controls.Add(Me.OPT_HeatAddedType_PercentOfInefficiency)
           Me.FRM_Thermal.Controls.Add(Me.OPT_HeatAddedType_PercentOfIdeal)
           Me.FRM_Thermal.Controls.Add(Me.OPT_HeatAddedType_UserSpecified)
           Me.FRM_Thermal.Controls.Add(Me.CMB_ThermalPercentageUnits)
           Me.FRM_Thermal.ForeColor = System.Drawing.SystemColors.ControlText
           Me.FRM_Thermal.Location = New System.Drawing.Point(15, 12)
           Me.FRM_Thermal.Name = "FRM_Thermal"
           Me.FRM_Thermal.Padding = New System.Windows.Forms.Padding(0)
           Me.FRM_Thermal.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.FRM_Thermal.Size = New System.Drawing.Size(199, 111)
           Me.FRM_Thermal.TabIndex = 94
           Me.FRM_Thermal.TabStop = False
           Me.FRM_Thermal.Text = "Heat Added to Fluid"
           '
           'TXT_ThermalPercentage
           '
           Me.TXT_ThermalPercentage.AcceptsReturn = True
           Me.TXT_ThermalPercentage.BackColor = System.Drawing.SystemColors.Window
           Me.TXT_ThermalPercentage.Cursor = System.Windows.Forms.Cursors.IBeam
           Me.TXT_ThermalPercentage.ForeColor = System.Drawing.SystemColors.WindowText
           Me.TXT_ThermalPercentage.Location = New System.Drawing.Point(30, 82)
           Me.TXT_ThermalPercentage.MaxLength = 0
           Me.TXT_ThermalPercentage.Name = "TXT_ThermalPercentage"
           Me.TXT_ThermalPercentage.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.TXT_ThermalPercentage.Size = New System.Drawing.Size(54, 20)
           Me.TXT_ThermalPercentage.TabIndex = 98
           '
           'OPT_HeatAddedType_PercentOfInefficiency
           '
           Me.OPT_HeatAddedType_PercentOfInefficiency.BackColor = System.Drawing.SystemColors.Control
           Me.OPT_HeatAddedType_PercentOfInefficiency.Cursor = System.Windows.Forms.Cursors.Default
           Me.OPT_HeatAddedType_PercentOfInefficiency.ForeColor = System.Drawing.SystemColors.ControlText
           Me.OPT_HeatAddedType_PercentOfInefficiency.Location = New System.Drawing.Point(15, 39)
           Me.OPT_HeatAddedType_PercentOfInefficiency.Name = "OPT_HeatAddedType_PercentOfInefficiency"
           Me.OPT_HeatAddedType_PercentOfInefficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
           Me.OPT_HeatAddedType_PercentOfInefficiency.Size = New System.Drawing.Size(155, 19)
           Me.OPT_HeatAddedType_PercentOfInefficiency.TabIndex = 96
       End Sub
End Class
