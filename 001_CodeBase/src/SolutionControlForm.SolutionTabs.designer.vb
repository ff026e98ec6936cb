Partial Class SolutionControlForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SolutionControlForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button
        Me.BTN_UserDefault = New System.Windows.Forms.Button
        Me.SSTab = New C1.Win.C1Command.C1DockingTab
        Me.SSTab_SolutionMethod = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.CHK_UseLumpedMethodFirst = New System.Windows.Forms.CheckBox
        Me.CHK_AllowIsothermalPipeOverride = New System.Windows.Forms.CheckBox
        Me.TXT_IsothermalTemperature = New System.Windows.Forms.TextBox
        Me.CMB_IsothermalTemperatureUnits = New AFTComboBox
        Me.OPT_SolutionMethod_LumpedIsothermal = New System.Windows.Forms.RadioButton
        Me.OPT_SolutionMethod_LumpedAdiabatic = New System.Windows.Forms.RadioButton
        Me.FRM_Control = New System.Windows.Forms.GroupBox
        Me.CMB_LengthUnits = New AFTComboBox
        Me.OPT_IncrementType_Absolute = New System.Windows.Forms.RadioButton
        Me.OPT_IncrementType_Percentage = New System.Windows.Forms.RadioButton
        Me.TXT_LengthSegments = New System.Windows.Forms.TextBox
        Me.TXT_MachIncrement = New System.Windows.Forms.TextBox
        Me.LBL_LengthSegments = New System.Windows.Forms.Label
        Me.LBL_MachIncrement = New System.Windows.Forms.Label
        Me.OPT_SolutionMethod_MachMarch = New System.Windows.Forms.RadioButton
        Me.OPT_SolutionMethod_LengthMarch = New System.Windows.Forms.RadioButton
        Me.OPT_SolutionMethod_LengthMachLimits = New System.Windows.Forms.RadioButton
        Me.OPT_SolutionMethod_MachLengthLimits = New System.Windows.Forms.RadioButton
        Me.LBL_IsothermalTemperature = New System.Windows.Forms.Label
        Me.LBL_SolutionExplanation = New System.Windows.Forms.Label
        Me.SSTab_Tolerance = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_SSPulTol = New System.Windows.Forms.GroupBox
        Me.LBL_SSPulRelTol = New System.Windows.Forms.Label
        Me.TXT_SSPulsationTolerance = New System.Windows.Forms.TextBox
        Me.FRM_EnthalpyTolerance = New System.Windows.Forms.GroupBox
        Me.OPT_EnthalpyToleranceType_Absolute = New System.Windows.Forms.RadioButton
        Me.OPT_EnthalpyToleranceType_Relative = New System.Windows.Forms.RadioButton
        Me.TXT_Enthalpy_Tolerance_Relative = New System.Windows.Forms.TextBox
        Me.CMB_Enthalpy_AbsToleranceUnits = New AFTComboBox
        Me.OPT_EnthalpyToleranceType_Either = New System.Windows.Forms.RadioButton
        Me.OPT_EnthalpyToleranceType_Both = New System.Windows.Forms.RadioButton
        Me.TXT_Enthalpy_Tolerance_Absolute = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.LBL_Enthalpy_Tolerance_Absolute = New System.Windows.Forms.Label
        Me.LBL_Enthalpy_Tolerance_Relative = New System.Windows.Forms.Label
        Me.FRM_ConcentrationTolerance = New System.Windows.Forms.GroupBox
        Me.TXT_Concentration_Tolerance_Absolute = New System.Windows.Forms.TextBox
        Me.OPT_ConcentrationToleranceType_Both = New System.Windows.Forms.RadioButton
        Me.OPT_ConcentrationToleranceType_Either = New System.Windows.Forms.RadioButton
        Me.TXT_Concentration_Tolerance_Relative = New System.Windows.Forms.TextBox
        Me.OPT_ConcentrationToleranceType_Relative = New System.Windows.Forms.RadioButton
        Me.OPT_ConcentrationToleranceType_Absolute = New System.Windows.Forms.RadioButton
        Me.LBL_Concentration_Tolerance_Relative = New System.Windows.Forms.Label
        Me.LBL_Concentration_Tolerance_Absolute = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.FRM_Flowrate = New System.Windows.Forms.GroupBox
        Me.TXT_Flowrate_Tolerance_Absolute = New System.Windows.Forms.TextBox
        Me.OPT_FlowToleranceType_Both = New System.Windows.Forms.RadioButton
        Me.OPT_FlowToleranceType_Either = New System.Windows.Forms.RadioButton
        Me.CMB_Flowrate_AbsToleranceUnits = New AFTComboBox
        Me.TXT_Flowrate_Tolerance_Relative = New System.Windows.Forms.TextBox
        Me.OPT_FlowToleranceType_Relative = New System.Windows.Forms.RadioButton
        Me.OPT_FlowToleranceType_Absolute = New System.Windows.Forms.RadioButton
        Me.LBL_Flowrate_Tolerance_Relative = New System.Windows.Forms.Label
        Me.LBL_Flowrate_Tolerance_Absolute = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.FRM_Pressure = New System.Windows.Forms.GroupBox
        Me.CHK_UseExhaustivePressureTolerance = New System.Windows.Forms.CheckBox
        Me.CMB_Pressure_AbsToleranceUnits = New AFTComboBox
        Me.TXT_Pressure_Tolerance_Relative = New System.Windows.Forms.TextBox
        Me.OPT_PressureToleranceType_Relative = New System.Windows.Forms.RadioButton
        Me.OPT_PressureToleranceType_Absolute = New System.Windows.Forms.RadioButton
        Me.TXT_Pressure_Tolerance_Absolute = New System.Windows.Forms.TextBox
        Me.OPT_PressureToleranceType_Either = New System.Windows.Forms.RadioButton
        Me.OPT_PressureToleranceType_Both = New System.Windows.Forms.RadioButton
        Me.LBL_Pressure_Tolerance_Absolute = New System.Windows.Forms.Label
        Me.LBL_Pressure_Tolerance_Relative = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SSTab_General = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_MaxIterations = New System.Windows.Forms.GroupBox
        Me.TXT_AutoDetect = New System.Windows.Forms.TextBox
        Me.TXT_MaxIterations = New System.Windows.Forms.TextBox
        Me.TXT_LocalIterations = New System.Windows.Forms.TextBox
        Me.LBL_AutoDetect = New System.Windows.Forms.Label
        Me.LBL_MaxIterations = New System.Windows.Forms.Label
        Me.LBL_LocalIterations = New System.Windows.Forms.Label
        Me.FRM_GlobalPressureLimits = New System.Windows.Forms.GroupBox
        Me.TXT_MaximumPressureLimit = New System.Windows.Forms.TextBox
        Me.TXT_MinimumPressureLimit = New System.Windows.Forms.TextBox
        Me.CMB_PressureLimitUnits = New AFTComboBox
        Me.LBL_MaximumPressureLimit = New System.Windows.Forms.Label
        Me.LBL_MinimumPressureLimit = New System.Windows.Forms.Label
        Me.FRM_LocalIteration = New System.Windows.Forms.GroupBox
        Me.TXT_LocalIterationTolerance = New System.Windows.Forms.TextBox
        Me.CMB_LocalIteration = New AFTComboBox
        Me.LBL_LocalIterationTolerance = New System.Windows.Forms.Label
        Me.LBL_LocalIteration = New System.Windows.Forms.Label
        Me.FRM_MatrixMethod = New System.Windows.Forms.GroupBox
        Me.CMB_MatrixMethod = New AFTComboBox
        Me.CHK_KeepHistory = New System.Windows.Forms.CheckBox
        Me.FRM_Relax = New System.Windows.Forms.GroupBox
        Me.TXT_ResistanceRelaxation = New System.Windows.Forms.TextBox
        Me.CHK_UseAutoRelax = New System.Windows.Forms.CheckBox
        Me.TXT_FlowRelaxation = New System.Windows.Forms.TextBox
        Me.TXT_PressureRelaxation = New System.Windows.Forms.TextBox
        Me.OPT_Relax_Automatic = New System.Windows.Forms.RadioButton
        Me.OPT_Relax_Fixed = New System.Windows.Forms.RadioButton
        Me.LBL_ResistanceRelaxation = New System.Windows.Forms.Label
        Me.LBL_PressureRelaxation = New System.Windows.Forms.Label
        Me.LBL_FlowRelaxation = New System.Windows.Forms.Label
        Me.FRM_GlobalTemperatureLimits = New System.Windows.Forms.GroupBox
        Me.CMB_TemperatureLimitUnits = New AFTComboBox
        Me.TXT_MinimumTemperatureLimit = New System.Windows.Forms.TextBox
        Me.TXT_MaximumTemperatureLimit = New System.Windows.Forms.TextBox
        Me.LBL_MinimumTemperatureLimit = New System.Windows.Forms.Label
        Me.LBL_MaximumTemperatureLimit = New System.Windows.Forms.Label
        Me.FRM_Disable = New System.Windows.Forms.GroupBox
        Me.CHK_NoEnergyBalance = New System.Windows.Forms.CheckBox
        Me.CHK_NoFlowBalance = New System.Windows.Forms.CheckBox
        Me.SSTab_OptimizationSpecific = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.FRM_SolverNonprogress = New System.Windows.Forms.GroupBox
        Me.TXT_SolverNonprogress = New System.Windows.Forms.TextBox
        Me.LBL_SolverNonprogress = New System.Windows.Forms.Label
        Me.SSTab_SpecialControls = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.BTN_AdvUserDefault = New System.Windows.Forms.Button
        Me.LBL_NumericalInfo = New System.Windows.Forms.Label
        Me.BTN_AdvSetAsDefault = New System.Windows.Forms.Button
        Me.LBL_Description = New System.Windows.Forms.Label
        Me.BTN_AdvDefaults = New System.Windows.Forms.Button
        Me.LBL_AdvParams = New System.Windows.Forms.Label
        Me.GRD_AdvancedParams = New RENVEVIAGrid
        Me.FRM_HTSectioning = New System.Windows.Forms.GroupBox
        Me.LBL_HEXLimitation = New System.Windows.Forms.Label
        Me.TXT_NumHEXThermSections = New System.Windows.Forms.TextBox
        Me.LBL_NumHEXThermSections = New System.Windows.Forms.Label
        Me.TXT_NumPipeThermSections = New System.Windows.Forms.TextBox
        Me.LBL_NumPipeThermSections = New System.Windows.Forms.Label
        Me.FRM_SlurryParams = New System.Windows.Forms.GroupBox
        Me.TXT_VsmMultiplier = New System.Windows.Forms.TextBox
        Me.LBL_VsmMultiplier = New System.Windows.Forms.Label
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_AppDefaults = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_SameAsParent = New System.Windows.Forms.Button
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.cmData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mSolutionMethodData = New System.Windows.Forms.ToolStripMenuItem
        Me.mToleranceData = New System.Windows.Forms.ToolStripMenuItem
        Me.mRelaxationData = New System.Windows.Forms.ToolStripMenuItem
        Me.mMaximumIterationData = New System.Windows.Forms.ToolStripMenuItem
        Me.mTemperatureLimitData = New System.Windows.Forms.ToolStripMenuItem
        Me.mOtherData = New System.Windows.Forms.ToolStripMenuItem
        Me.mAdvancedData = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mAllData = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab.SuspendLayout()
        Me.SSTab_SolutionMethod.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_Control.SuspendLayout()
        Me.SSTab_Tolerance.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_SSPulTol.SuspendLayout()
        Me.FRM_EnthalpyTolerance.SuspendLayout()
        Me.FRM_ConcentrationTolerance.SuspendLayout()
        Me.FRM_Flowrate.SuspendLayout()
        Me.FRM_Pressure.SuspendLayout()
        Me.SSTab_General.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_MaxIterations.SuspendLayout()
        Me.FRM_GlobalPressureLimits.SuspendLayout()
        Me.FRM_LocalIteration.SuspendLayout()
        Me.FRM_MatrixMethod.SuspendLayout()
        Me.FRM_Relax.SuspendLayout()
        Me.FRM_GlobalTemperatureLimits.SuspendLayout()
        Me.FRM_Disable.SuspendLayout()
        Me.SSTab_OptimizationSpecific.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_SolverNonprogress.SuspendLayout()
        Me.SSTab_SpecialControls.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        CType(Me.GRD_AdvancedParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_HTSectioning.SuspendLayout()
        Me.FRM_SlurryParams.SuspendLayout()
        Me.cmData.SuspendLayout()
        Me.SuspendLayout()
        '
        'PIC_ButtonImage
        '
        Me.PIC_ButtonImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(109, 346)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(14, 9)
        Me.PIC_ButtonImage.TabIndex = 120
        Me.PIC_ButtonImage.TabStop = False
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(417, 342)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(110, 21)
        Me.BTN_SetAsDefault.TabIndex = 5
        Me.BTN_SetAsDefault.Text = "&Set as Default"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = False
        '
        'BTN_UserDefault
        '
        Me.BTN_UserDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UserDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UserDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UserDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UserDefault.Location = New System.Drawing.Point(417, 314)
        Me.BTN_UserDefault.Name = "BTN_UserDefault"
        Me.BTN_UserDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UserDefault.Size = New System.Drawing.Size(110, 21)
        Me.BTN_UserDefault.TabIndex = 4
        Me.BTN_UserDefault.Text = "&User Default"
        Me.BTN_UserDefault.UseVisualStyleBackColor = False
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.SSTab_SolutionMethod)
        Me.SSTab.Controls.Add(Me.SSTab_Tolerance)
        Me.SSTab.Controls.Add(Me.SSTab_General)
        Me.SSTab.Controls.Add(Me.SSTab_OptimizationSpecific)
        Me.SSTab.Controls.Add(Me.SSTab_SpecialControls)
        Me.SSTab.Location = New System.Drawing.Point(12, 7)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 1
        Me.SSTab.Size = New System.Drawing.Size(772, 293)
        Me.SSTab.TabAreaSpacing = 0
        Me.SSTab.TabIndex = 7
        Me.SSTab.TabsSpacing = 0
        Me.SSTab.TabStyle = C1.Win.C1Command.TabStyleEnum.Sloping
        Me.SSTab.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.SSTab.VisualStyleBase = C1.Win.C1Command.VisualStyle.Windows7
        '
        'SSTab_SolutionMethod
        '
        Me.SSTab_SolutionMethod.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab_SolutionMethod.Controls.Add(Me._FRM_TabFolder_0)
        Me.SSTab_SolutionMethod.Location = New System.Drawing.Point(2, 23)
        Me.SSTab_SolutionMethod.Name = "SSTab_SolutionMethod"
        Me.SSTab_SolutionMethod.Size = New System.Drawing.Size(768, 268)
        Me.SSTab_SolutionMethod.TabIndex = 0
        Me.SSTab_SolutionMethod.Text = "  Solution &Method  "
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_UseLumpedMethodFirst)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_AllowIsothermalPipeOverride)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_IsothermalTemperature)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_IsothermalTemperatureUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LumpedIsothermal)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LumpedAdiabatic)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Control)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_MachMarch)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LengthMarch)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LengthMachLimits)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_MachLengthLimits)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_IsothermalTemperature)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_SolutionExplanation)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(768, 268)
        Me._FRM_TabFolder_0.TabIndex = 8
        '
        'CHK_UseLumpedMethodFirst
        '
        Me.CHK_UseLumpedMethodFirst.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_UseLumpedMethodFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_UseLumpedMethodFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_UseLumpedMethodFirst.Location = New System.Drawing.Point(26, 165)
        Me.CHK_UseLumpedMethodFirst.Name = "CHK_UseLumpedMethodFirst"
        Me.CHK_UseLumpedMethodFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_UseLumpedMethodFirst.Size = New System.Drawing.Size(449, 18)
        Me.CHK_UseLumpedMethodFirst.TabIndex = 19
        Me.CHK_UseLumpedMethodFirst.Text = "&First Use Lumped Adiabatic Method To Obtain Initial Starting Point For Marching " & _
            "Solution"
        Me.CHK_UseLumpedMethodFirst.UseVisualStyleBackColor = False
        '
        'CHK_AllowIsothermalPipeOverride
        '
        Me.CHK_AllowIsothermalPipeOverride.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_AllowIsothermalPipeOverride.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_AllowIsothermalPipeOverride.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_AllowIsothermalPipeOverride.Location = New System.Drawing.Point(347, 138)
        Me.CHK_AllowIsothermalPipeOverride.Name = "CHK_AllowIsothermalPipeOverride"
        Me.CHK_AllowIsothermalPipeOverride.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_AllowIsothermalPipeOverride.Size = New System.Drawing.Size(396, 19)
        Me.CHK_AllowIsothermalPipeOverride.TabIndex = 18
        Me.CHK_AllowIsothermalPipeOverride.Text = "Use Pipe Isot&hermal Temperatures When Available Instead of This Value"
        Me.CHK_AllowIsothermalPipeOverride.UseVisualStyleBackColor = False
        '
        'TXT_IsothermalTemperature
        '
        Me.TXT_IsothermalTemperature.AcceptsReturn = True
        Me.TXT_IsothermalTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_IsothermalTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_IsothermalTemperature.Enabled = False
        Me.TXT_IsothermalTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_IsothermalTemperature.Location = New System.Drawing.Point(184, 137)
        Me.TXT_IsothermalTemperature.MaxLength = 0
        Me.TXT_IsothermalTemperature.Name = "TXT_IsothermalTemperature"
        Me.TXT_IsothermalTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_IsothermalTemperature.Size = New System.Drawing.Size(63, 20)
        Me.TXT_IsothermalTemperature.TabIndex = 16
        '
        'CMB_IsothermalTemperatureUnits
        '
        Me.CMB_IsothermalTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IsothermalTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IsothermalTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IsothermalTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IsothermalTemperatureUnits.Location = New System.Drawing.Point(252, 137)
        Me.CMB_IsothermalTemperatureUnits.Name = "CMB_IsothermalTemperatureUnits"
        Me.CMB_IsothermalTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IsothermalTemperatureUnits.Size = New System.Drawing.Size(83, 21)
        Me.CMB_IsothermalTemperatureUnits.TabIndex = 17
        '
        'OPT_SolutionMethod_LumpedIsothermal
        '
        Me.OPT_SolutionMethod_LumpedIsothermal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SolutionMethod_LumpedIsothermal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SolutionMethod_LumpedIsothermal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SolutionMethod_LumpedIsothermal.Location = New System.Drawing.Point(23, 122)
        Me.OPT_SolutionMethod_LumpedIsothermal.Name = "OPT_SolutionMethod_LumpedIsothermal"
        Me.OPT_SolutionMethod_LumpedIsothermal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SolutionMethod_LumpedIsothermal.Size = New System.Drawing.Size(132, 17)
        Me.OPT_SolutionMethod_LumpedIsothermal.TabIndex = 14
        Me.OPT_SolutionMethod_LumpedIsothermal.TabStop = True
        Me.OPT_SolutionMethod_LumpedIsothermal.Tag = "7"
        Me.OPT_SolutionMethod_LumpedIsothermal.Text = "L&umped Isothermal"
        Me.OPT_SolutionMethod_LumpedIsothermal.UseVisualStyleBackColor = False
        '
        'OPT_SolutionMethod_LumpedAdiabatic
        '
        Me.OPT_SolutionMethod_LumpedAdiabatic.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SolutionMethod_LumpedAdiabatic.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SolutionMethod_LumpedAdiabatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SolutionMethod_LumpedAdiabatic.Location = New System.Drawing.Point(23, 102)
        Me.OPT_SolutionMethod_LumpedAdiabatic.Name = "OPT_SolutionMethod_LumpedAdiabatic"
        Me.OPT_SolutionMethod_LumpedAdiabatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SolutionMethod_LumpedAdiabatic.Size = New System.Drawing.Size(227, 17)
        Me.OPT_SolutionMethod_LumpedAdiabatic.TabIndex = 13
        Me.OPT_SolutionMethod_LumpedAdiabatic.TabStop = True
        Me.OPT_SolutionMethod_LumpedAdiabatic.Tag = "6"
        Me.OPT_SolutionMethod_LumpedAdiabatic.Text = "Lumped &Adiabatic"
        Me.OPT_SolutionMethod_LumpedAdiabatic.UseVisualStyleBackColor = False
        '
        'FRM_Control
        '
        Me.FRM_Control.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Control.Controls.Add(Me.CMB_LengthUnits)
        Me.FRM_Control.Controls.Add(Me.OPT_IncrementType_Absolute)
        Me.FRM_Control.Controls.Add(Me.OPT_IncrementType_Percentage)
        Me.FRM_Control.Controls.Add(Me.TXT_LengthSegments)
        Me.FRM_Control.Controls.Add(Me.TXT_MachIncrement)
        Me.FRM_Control.Controls.Add(Me.LBL_LengthSegments)
        Me.FRM_Control.Controls.Add(Me.LBL_MachIncrement)
        Me.FRM_Control.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Control.Location = New System.Drawing.Point(283, 9)
        Me.FRM_Control.Name = "FRM_Control"
        Me.FRM_Control.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Control.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Control.Size = New System.Drawing.Size(334, 94)
        Me.FRM_Control.TabIndex = 21
        Me.FRM_Control.TabStop = False
        Me.FRM_Control.Text = "Increment Size"
        '
        'CMB_LengthUnits
        '
        Me.CMB_LengthUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LengthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LengthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LengthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LengthUnits.Location = New System.Drawing.Point(243, 44)
        Me.CMB_LengthUnits.Name = "CMB_LengthUnits"
        Me.CMB_LengthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LengthUnits.Size = New System.Drawing.Size(83, 21)
        Me.CMB_LengthUnits.TabIndex = 26
        '
        'OPT_IncrementType_Absolute
        '
        Me.OPT_IncrementType_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncrementType_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncrementType_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncrementType_Absolute.Location = New System.Drawing.Point(166, 20)
        Me.OPT_IncrementType_Absolute.Name = "OPT_IncrementType_Absolute"
        Me.OPT_IncrementType_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncrementType_Absolute.Size = New System.Drawing.Size(115, 17)
        Me.OPT_IncrementType_Absolute.TabIndex = 23
        Me.OPT_IncrementType_Absolute.TabStop = True
        Me.OPT_IncrementType_Absolute.Tag = "1"
        Me.OPT_IncrementType_Absolute.Text = "A&bsolute"
        Me.OPT_IncrementType_Absolute.UseVisualStyleBackColor = False
        '
        'OPT_IncrementType_Percentage
        '
        Me.OPT_IncrementType_Percentage.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncrementType_Percentage.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncrementType_Percentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncrementType_Percentage.Location = New System.Drawing.Point(56, 20)
        Me.OPT_IncrementType_Percentage.Name = "OPT_IncrementType_Percentage"
        Me.OPT_IncrementType_Percentage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncrementType_Percentage.Size = New System.Drawing.Size(104, 17)
        Me.OPT_IncrementType_Percentage.TabIndex = 22
        Me.OPT_IncrementType_Percentage.TabStop = True
        Me.OPT_IncrementType_Percentage.Tag = "0"
        Me.OPT_IncrementType_Percentage.Text = "&Percentage"
        Me.OPT_IncrementType_Percentage.UseVisualStyleBackColor = False
        '
        'TXT_LengthSegments
        '
        Me.TXT_LengthSegments.AcceptsReturn = True
        Me.TXT_LengthSegments.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LengthSegments.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LengthSegments.Enabled = False
        Me.TXT_LengthSegments.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LengthSegments.Location = New System.Drawing.Point(175, 44)
        Me.TXT_LengthSegments.MaxLength = 0
        Me.TXT_LengthSegments.Name = "TXT_LengthSegments"
        Me.TXT_LengthSegments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LengthSegments.Size = New System.Drawing.Size(63, 20)
        Me.TXT_LengthSegments.TabIndex = 25
        '
        'TXT_MachIncrement
        '
        Me.TXT_MachIncrement.AcceptsReturn = True
        Me.TXT_MachIncrement.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MachIncrement.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MachIncrement.Enabled = False
        Me.TXT_MachIncrement.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MachIncrement.Location = New System.Drawing.Point(175, 69)
        Me.TXT_MachIncrement.MaxLength = 0
        Me.TXT_MachIncrement.Name = "TXT_MachIncrement"
        Me.TXT_MachIncrement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MachIncrement.Size = New System.Drawing.Size(63, 20)
        Me.TXT_MachIncrement.TabIndex = 28
        '
        'LBL_LengthSegments
        '
        Me.LBL_LengthSegments.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LengthSegments.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LengthSegments.Enabled = False
        Me.LBL_LengthSegments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LengthSegments.Location = New System.Drawing.Point(11, 47)
        Me.LBL_LengthSegments.Name = "LBL_LengthSegments"
        Me.LBL_LengthSegments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LengthSegments.Size = New System.Drawing.Size(149, 16)
        Me.LBL_LengthSegments.TabIndex = 24
        Me.LBL_LengthSegments.Text = "L&ength Segments Per Pipe:"
        '
        'LBL_MachIncrement
        '
        Me.LBL_MachIncrement.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MachIncrement.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MachIncrement.Enabled = False
        Me.LBL_MachIncrement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MachIncrement.Location = New System.Drawing.Point(11, 71)
        Me.LBL_MachIncrement.Name = "LBL_MachIncrement"
        Me.LBL_MachIncrement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MachIncrement.Size = New System.Drawing.Size(149, 16)
        Me.LBL_MachIncrement.TabIndex = 27
        Me.LBL_MachIncrement.Text = "Mach &Number Increment:"
        '
        'OPT_SolutionMethod_MachMarch
        '
        Me.OPT_SolutionMethod_MachMarch.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SolutionMethod_MachMarch.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SolutionMethod_MachMarch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SolutionMethod_MachMarch.Location = New System.Drawing.Point(23, 63)
        Me.OPT_SolutionMethod_MachMarch.Name = "OPT_SolutionMethod_MachMarch"
        Me.OPT_SolutionMethod_MachMarch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SolutionMethod_MachMarch.Size = New System.Drawing.Size(227, 17)
        Me.OPT_SolutionMethod_MachMarch.TabIndex = 11
        Me.OPT_SolutionMethod_MachMarch.TabStop = True
        Me.OPT_SolutionMethod_MachMarch.Tag = "2"
        Me.OPT_SolutionMethod_MachMarch.Text = "Mach Number Ma&rch"
        Me.OPT_SolutionMethod_MachMarch.UseVisualStyleBackColor = False
        '
        'OPT_SolutionMethod_LengthMarch
        '
        Me.OPT_SolutionMethod_LengthMarch.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SolutionMethod_LengthMarch.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SolutionMethod_LengthMarch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SolutionMethod_LengthMarch.Location = New System.Drawing.Point(23, 23)
        Me.OPT_SolutionMethod_LengthMarch.Name = "OPT_SolutionMethod_LengthMarch"
        Me.OPT_SolutionMethod_LengthMarch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SolutionMethod_LengthMarch.Size = New System.Drawing.Size(227, 17)
        Me.OPT_SolutionMethod_LengthMarch.TabIndex = 9
        Me.OPT_SolutionMethod_LengthMarch.TabStop = True
        Me.OPT_SolutionMethod_LengthMarch.Tag = "3"
        Me.OPT_SolutionMethod_LengthMarch.Text = "&Length March"
        Me.OPT_SolutionMethod_LengthMarch.UseVisualStyleBackColor = False
        '
        'OPT_SolutionMethod_LengthMachLimits
        '
        Me.OPT_SolutionMethod_LengthMachLimits.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SolutionMethod_LengthMachLimits.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SolutionMethod_LengthMachLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SolutionMethod_LengthMachLimits.Location = New System.Drawing.Point(23, 43)
        Me.OPT_SolutionMethod_LengthMachLimits.Name = "OPT_SolutionMethod_LengthMachLimits"
        Me.OPT_SolutionMethod_LengthMachLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SolutionMethod_LengthMachLimits.Size = New System.Drawing.Size(227, 17)
        Me.OPT_SolutionMethod_LengthMachLimits.TabIndex = 10
        Me.OPT_SolutionMethod_LengthMachLimits.TabStop = True
        Me.OPT_SolutionMethod_LengthMachLimits.Tag = "5"
        Me.OPT_SolutionMethod_LengthMachLimits.Text = "Length March &With Mach Number Limits"
        Me.OPT_SolutionMethod_LengthMachLimits.UseVisualStyleBackColor = False
        '
        'OPT_SolutionMethod_MachLengthLimits
        '
        Me.OPT_SolutionMethod_MachLengthLimits.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SolutionMethod_MachLengthLimits.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SolutionMethod_MachLengthLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SolutionMethod_MachLengthLimits.Location = New System.Drawing.Point(23, 83)
        Me.OPT_SolutionMethod_MachLengthLimits.Name = "OPT_SolutionMethod_MachLengthLimits"
        Me.OPT_SolutionMethod_MachLengthLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SolutionMethod_MachLengthLimits.Size = New System.Drawing.Size(227, 17)
        Me.OPT_SolutionMethod_MachLengthLimits.TabIndex = 12
        Me.OPT_SolutionMethod_MachLengthLimits.TabStop = True
        Me.OPT_SolutionMethod_MachLengthLimits.Tag = "4"
        Me.OPT_SolutionMethod_MachLengthLimits.Text = "Mach Number March W&ith Length Limits"
        Me.OPT_SolutionMethod_MachLengthLimits.UseVisualStyleBackColor = False
        '
        'LBL_IsothermalTemperature
        '
        Me.LBL_IsothermalTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_IsothermalTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IsothermalTemperature.Enabled = False
        Me.LBL_IsothermalTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IsothermalTemperature.Location = New System.Drawing.Point(55, 141)
        Me.LBL_IsothermalTemperature.Name = "LBL_IsothermalTemperature"
        Me.LBL_IsothermalTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IsothermalTemperature.Size = New System.Drawing.Size(125, 16)
        Me.LBL_IsothermalTemperature.TabIndex = 15
        Me.LBL_IsothermalTemperature.Text = "I&sothermal Temperature:"
        '
        'LBL_SolutionExplanation
        '
        Me.LBL_SolutionExplanation.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SolutionExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SolutionExplanation.ForeColor = System.Drawing.Color.Blue
        Me.LBL_SolutionExplanation.Location = New System.Drawing.Point(29, 189)
        Me.LBL_SolutionExplanation.Name = "LBL_SolutionExplanation"
        Me.LBL_SolutionExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SolutionExplanation.Size = New System.Drawing.Size(710, 74)
        Me.LBL_SolutionExplanation.TabIndex = 20
        Me.LBL_SolutionExplanation.Text = "The Length Solution"
        '
        'SSTab_Tolerance
        '
        Me.SSTab_Tolerance.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab_Tolerance.Controls.Add(Me._FRM_TabFolder_1)
        Me.SSTab_Tolerance.Location = New System.Drawing.Point(2, 23)
        Me.SSTab_Tolerance.Name = "SSTab_Tolerance"
        Me.SSTab_Tolerance.Size = New System.Drawing.Size(768, 268)
        Me.SSTab_Tolerance.TabIndex = 1
        Me.SSTab_Tolerance.Text = "  Toleran&ce  "
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_SSPulTol)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_EnthalpyTolerance)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_ConcentrationTolerance)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Flowrate)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Pressure)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(768, 268)
        Me._FRM_TabFolder_1.TabIndex = 29
        '
        'FRM_SSPulTol
        '
        Me.FRM_SSPulTol.Controls.Add(Me.LBL_SSPulRelTol)
        Me.FRM_SSPulTol.Controls.Add(Me.TXT_SSPulsationTolerance)
        Me.FRM_SSPulTol.Location = New System.Drawing.Point(25, 219)
        Me.FRM_SSPulTol.Name = "FRM_SSPulTol"
        Me.FRM_SSPulTol.Size = New System.Drawing.Size(185, 63)
        Me.FRM_SSPulTol.TabIndex = 58
        Me.FRM_SSPulTol.TabStop = False
        Me.FRM_SSPulTol.Text = "Steady-State Pulsation Tolerance"
        Me.FRM_SSPulTol.Visible = False
        '
        'LBL_SSPulRelTol
        '
        Me.LBL_SSPulRelTol.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SSPulRelTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SSPulRelTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SSPulRelTol.Location = New System.Drawing.Point(6, 22)
        Me.LBL_SSPulRelTol.Name = "LBL_SSPulRelTol"
        Me.LBL_SSPulRelTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SSPulRelTol.Size = New System.Drawing.Size(107, 16)
        Me.LBL_SSPulRelTol.TabIndex = 105
        Me.LBL_SSPulRelTol.Text = "Relative Tolerance:"
        '
        'TXT_SSPulsationTolerance
        '
        Me.TXT_SSPulsationTolerance.Location = New System.Drawing.Point(6, 38)
        Me.TXT_SSPulsationTolerance.Name = "TXT_SSPulsationTolerance"
        Me.TXT_SSPulsationTolerance.Size = New System.Drawing.Size(63, 20)
        Me.TXT_SSPulsationTolerance.TabIndex = 104
        '
        'FRM_EnthalpyTolerance
        '
        Me.FRM_EnthalpyTolerance.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Absolute)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Relative)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.TXT_Enthalpy_Tolerance_Relative)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.CMB_Enthalpy_AbsToleranceUnits)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Either)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Both)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.TXT_Enthalpy_Tolerance_Absolute)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.Label4)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.LBL_Enthalpy_Tolerance_Absolute)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.LBL_Enthalpy_Tolerance_Relative)
        Me.FRM_EnthalpyTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EnthalpyTolerance.Location = New System.Drawing.Point(394, 9)
        Me.FRM_EnthalpyTolerance.Name = "FRM_EnthalpyTolerance"
        Me.FRM_EnthalpyTolerance.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_EnthalpyTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EnthalpyTolerance.Size = New System.Drawing.Size(176, 235)
        Me.FRM_EnthalpyTolerance.TabIndex = 53
        Me.FRM_EnthalpyTolerance.TabStop = False
        Me.FRM_EnthalpyTolerance.Text = "Enthalpy Tolerance"
        '
        'OPT_EnthalpyToleranceType_Absolute
        '
        Me.OPT_EnthalpyToleranceType_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EnthalpyToleranceType_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnthalpyToleranceType_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnthalpyToleranceType_Absolute.Location = New System.Drawing.Point(9, 19)
        Me.OPT_EnthalpyToleranceType_Absolute.Name = "OPT_EnthalpyToleranceType_Absolute"
        Me.OPT_EnthalpyToleranceType_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnthalpyToleranceType_Absolute.Size = New System.Drawing.Size(157, 19)
        Me.OPT_EnthalpyToleranceType_Absolute.TabIndex = 54
        Me.OPT_EnthalpyToleranceType_Absolute.TabStop = True
        Me.OPT_EnthalpyToleranceType_Absolute.Tag = "0"
        Me.OPT_EnthalpyToleranceType_Absolute.Text = "Abso&lute"
        Me.OPT_EnthalpyToleranceType_Absolute.UseVisualStyleBackColor = False
        '
        'OPT_EnthalpyToleranceType_Relative
        '
        Me.OPT_EnthalpyToleranceType_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EnthalpyToleranceType_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnthalpyToleranceType_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnthalpyToleranceType_Relative.Location = New System.Drawing.Point(9, 39)
        Me.OPT_EnthalpyToleranceType_Relative.Name = "OPT_EnthalpyToleranceType_Relative"
        Me.OPT_EnthalpyToleranceType_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnthalpyToleranceType_Relative.Size = New System.Drawing.Size(157, 19)
        Me.OPT_EnthalpyToleranceType_Relative.TabIndex = 55
        Me.OPT_EnthalpyToleranceType_Relative.TabStop = True
        Me.OPT_EnthalpyToleranceType_Relative.Tag = "1"
        Me.OPT_EnthalpyToleranceType_Relative.Text = "Relativ&e"
        Me.OPT_EnthalpyToleranceType_Relative.UseVisualStyleBackColor = False
        '
        'TXT_Enthalpy_Tolerance_Relative
        '
        Me.TXT_Enthalpy_Tolerance_Relative.AcceptsReturn = True
        Me.TXT_Enthalpy_Tolerance_Relative.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Enthalpy_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Enthalpy_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Enthalpy_Tolerance_Relative.Location = New System.Drawing.Point(9, 183)
        Me.TXT_Enthalpy_Tolerance_Relative.MaxLength = 0
        Me.TXT_Enthalpy_Tolerance_Relative.Name = "TXT_Enthalpy_Tolerance_Relative"
        Me.TXT_Enthalpy_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Enthalpy_Tolerance_Relative.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Enthalpy_Tolerance_Relative.TabIndex = 63
        '
        'CMB_Enthalpy_AbsToleranceUnits
        '
        Me.CMB_Enthalpy_AbsToleranceUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Enthalpy_AbsToleranceUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Enthalpy_AbsToleranceUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Enthalpy_AbsToleranceUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Enthalpy_AbsToleranceUnits.Location = New System.Drawing.Point(83, 142)
        Me.CMB_Enthalpy_AbsToleranceUnits.Name = "CMB_Enthalpy_AbsToleranceUnits"
        Me.CMB_Enthalpy_AbsToleranceUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Enthalpy_AbsToleranceUnits.Size = New System.Drawing.Size(85, 21)
        Me.CMB_Enthalpy_AbsToleranceUnits.TabIndex = 61
        '
        'OPT_EnthalpyToleranceType_Either
        '
        Me.OPT_EnthalpyToleranceType_Either.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EnthalpyToleranceType_Either.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnthalpyToleranceType_Either.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnthalpyToleranceType_Either.Location = New System.Drawing.Point(9, 59)
        Me.OPT_EnthalpyToleranceType_Either.Name = "OPT_EnthalpyToleranceType_Either"
        Me.OPT_EnthalpyToleranceType_Either.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnthalpyToleranceType_Either.Size = New System.Drawing.Size(157, 19)
        Me.OPT_EnthalpyToleranceType_Either.TabIndex = 56
        Me.OPT_EnthalpyToleranceType_Either.TabStop = True
        Me.OPT_EnthalpyToleranceType_Either.Tag = "2"
        Me.OPT_EnthalpyToleranceType_Either.Text = "Either Absol&ute or Relative"
        Me.OPT_EnthalpyToleranceType_Either.UseVisualStyleBackColor = False
        '
        'OPT_EnthalpyToleranceType_Both
        '
        Me.OPT_EnthalpyToleranceType_Both.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EnthalpyToleranceType_Both.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnthalpyToleranceType_Both.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnthalpyToleranceType_Both.Location = New System.Drawing.Point(9, 80)
        Me.OPT_EnthalpyToleranceType_Both.Name = "OPT_EnthalpyToleranceType_Both"
        Me.OPT_EnthalpyToleranceType_Both.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnthalpyToleranceType_Both.Size = New System.Drawing.Size(157, 19)
        Me.OPT_EnthalpyToleranceType_Both.TabIndex = 57
        Me.OPT_EnthalpyToleranceType_Both.TabStop = True
        Me.OPT_EnthalpyToleranceType_Both.Tag = "3"
        Me.OPT_EnthalpyToleranceType_Both.Text = "Bot&h Absolute and Relative"
        Me.OPT_EnthalpyToleranceType_Both.UseVisualStyleBackColor = False
        '
        'TXT_Enthalpy_Tolerance_Absolute
        '
        Me.TXT_Enthalpy_Tolerance_Absolute.AcceptsReturn = True
        Me.TXT_Enthalpy_Tolerance_Absolute.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Enthalpy_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Enthalpy_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Enthalpy_Tolerance_Absolute.Location = New System.Drawing.Point(9, 142)
        Me.TXT_Enthalpy_Tolerance_Absolute.MaxLength = 0
        Me.TXT_Enthalpy_Tolerance_Absolute.Name = "TXT_Enthalpy_Tolerance_Absolute"
        Me.TXT_Enthalpy_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Enthalpy_Tolerance_Absolute.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Enthalpy_Tolerance_Absolute.TabIndex = 60
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(7, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "Setting"
        '
        'LBL_Enthalpy_Tolerance_Absolute
        '
        Me.LBL_Enthalpy_Tolerance_Absolute.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Enthalpy_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Enthalpy_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Enthalpy_Tolerance_Absolute.Location = New System.Drawing.Point(9, 127)
        Me.LBL_Enthalpy_Tolerance_Absolute.Name = "LBL_Enthalpy_Tolerance_Absolute"
        Me.LBL_Enthalpy_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Enthalpy_Tolerance_Absolute.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Enthalpy_Tolerance_Absolute.TabIndex = 59
        Me.LBL_Enthalpy_Tolerance_Absolute.Text = "Abolute Tolerance:"
        '
        'LBL_Enthalpy_Tolerance_Relative
        '
        Me.LBL_Enthalpy_Tolerance_Relative.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Enthalpy_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Enthalpy_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Enthalpy_Tolerance_Relative.Location = New System.Drawing.Point(9, 168)
        Me.LBL_Enthalpy_Tolerance_Relative.Name = "LBL_Enthalpy_Tolerance_Relative"
        Me.LBL_Enthalpy_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Enthalpy_Tolerance_Relative.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Enthalpy_Tolerance_Relative.TabIndex = 62
        Me.LBL_Enthalpy_Tolerance_Relative.Text = "Relative Tolerance:"
        '
        'FRM_ConcentrationTolerance
        '
        Me.FRM_ConcentrationTolerance.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.TXT_Concentration_Tolerance_Absolute)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Both)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Either)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.TXT_Concentration_Tolerance_Relative)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Relative)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Absolute)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.LBL_Concentration_Tolerance_Relative)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.LBL_Concentration_Tolerance_Absolute)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.Label5)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.Label6)
        Me.FRM_ConcentrationTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ConcentrationTolerance.Location = New System.Drawing.Point(582, 9)
        Me.FRM_ConcentrationTolerance.Name = "FRM_ConcentrationTolerance"
        Me.FRM_ConcentrationTolerance.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ConcentrationTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ConcentrationTolerance.Size = New System.Drawing.Size(176, 235)
        Me.FRM_ConcentrationTolerance.TabIndex = 64
        Me.FRM_ConcentrationTolerance.TabStop = False
        Me.FRM_ConcentrationTolerance.Text = "Concentration Tolerance"
        '
        'TXT_Concentration_Tolerance_Absolute
        '
        Me.TXT_Concentration_Tolerance_Absolute.AcceptsReturn = True
        Me.TXT_Concentration_Tolerance_Absolute.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Concentration_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Concentration_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Concentration_Tolerance_Absolute.Location = New System.Drawing.Point(20, 142)
        Me.TXT_Concentration_Tolerance_Absolute.MaxLength = 0
        Me.TXT_Concentration_Tolerance_Absolute.Name = "TXT_Concentration_Tolerance_Absolute"
        Me.TXT_Concentration_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Concentration_Tolerance_Absolute.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Concentration_Tolerance_Absolute.TabIndex = 71
        '
        'OPT_ConcentrationToleranceType_Both
        '
        Me.OPT_ConcentrationToleranceType_Both.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ConcentrationToleranceType_Both.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ConcentrationToleranceType_Both.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ConcentrationToleranceType_Both.Location = New System.Drawing.Point(9, 80)
        Me.OPT_ConcentrationToleranceType_Both.Name = "OPT_ConcentrationToleranceType_Both"
        Me.OPT_ConcentrationToleranceType_Both.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ConcentrationToleranceType_Both.Size = New System.Drawing.Size(154, 19)
        Me.OPT_ConcentrationToleranceType_Both.TabIndex = 68
        Me.OPT_ConcentrationToleranceType_Both.TabStop = True
        Me.OPT_ConcentrationToleranceType_Both.Tag = "3"
        Me.OPT_ConcentrationToleranceType_Both.Text = "Both Abso&lute and Relative"
        Me.OPT_ConcentrationToleranceType_Both.UseVisualStyleBackColor = False
        '
        'OPT_ConcentrationToleranceType_Either
        '
        Me.OPT_ConcentrationToleranceType_Either.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ConcentrationToleranceType_Either.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ConcentrationToleranceType_Either.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ConcentrationToleranceType_Either.Location = New System.Drawing.Point(9, 59)
        Me.OPT_ConcentrationToleranceType_Either.Name = "OPT_ConcentrationToleranceType_Either"
        Me.OPT_ConcentrationToleranceType_Either.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ConcentrationToleranceType_Either.Size = New System.Drawing.Size(154, 19)
        Me.OPT_ConcentrationToleranceType_Either.TabIndex = 67
        Me.OPT_ConcentrationToleranceType_Either.TabStop = True
        Me.OPT_ConcentrationToleranceType_Either.Tag = "2"
        Me.OPT_ConcentrationToleranceType_Either.Text = "Eithe&r Absolute or Relative"
        Me.OPT_ConcentrationToleranceType_Either.UseVisualStyleBackColor = False
        '
        'TXT_Concentration_Tolerance_Relative
        '
        Me.TXT_Concentration_Tolerance_Relative.AcceptsReturn = True
        Me.TXT_Concentration_Tolerance_Relative.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Concentration_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Concentration_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Concentration_Tolerance_Relative.Location = New System.Drawing.Point(20, 183)
        Me.TXT_Concentration_Tolerance_Relative.MaxLength = 0
        Me.TXT_Concentration_Tolerance_Relative.Name = "TXT_Concentration_Tolerance_Relative"
        Me.TXT_Concentration_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Concentration_Tolerance_Relative.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Concentration_Tolerance_Relative.TabIndex = 74
        '
        'OPT_ConcentrationToleranceType_Relative
        '
        Me.OPT_ConcentrationToleranceType_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ConcentrationToleranceType_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ConcentrationToleranceType_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ConcentrationToleranceType_Relative.Location = New System.Drawing.Point(9, 39)
        Me.OPT_ConcentrationToleranceType_Relative.Name = "OPT_ConcentrationToleranceType_Relative"
        Me.OPT_ConcentrationToleranceType_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ConcentrationToleranceType_Relative.Size = New System.Drawing.Size(154, 19)
        Me.OPT_ConcentrationToleranceType_Relative.TabIndex = 66
        Me.OPT_ConcentrationToleranceType_Relative.TabStop = True
        Me.OPT_ConcentrationToleranceType_Relative.Tag = "1"
        Me.OPT_ConcentrationToleranceType_Relative.Text = "Rel&ative"
        Me.OPT_ConcentrationToleranceType_Relative.UseVisualStyleBackColor = False
        '
        'OPT_ConcentrationToleranceType_Absolute
        '
        Me.OPT_ConcentrationToleranceType_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ConcentrationToleranceType_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ConcentrationToleranceType_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ConcentrationToleranceType_Absolute.Location = New System.Drawing.Point(9, 19)
        Me.OPT_ConcentrationToleranceType_Absolute.Name = "OPT_ConcentrationToleranceType_Absolute"
        Me.OPT_ConcentrationToleranceType_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ConcentrationToleranceType_Absolute.Size = New System.Drawing.Size(154, 19)
        Me.OPT_ConcentrationToleranceType_Absolute.TabIndex = 65
        Me.OPT_ConcentrationToleranceType_Absolute.TabStop = True
        Me.OPT_ConcentrationToleranceType_Absolute.Tag = "0"
        Me.OPT_ConcentrationToleranceType_Absolute.Text = "Ab&solute"
        Me.OPT_ConcentrationToleranceType_Absolute.UseVisualStyleBackColor = False
        '
        'LBL_Concentration_Tolerance_Relative
        '
        Me.LBL_Concentration_Tolerance_Relative.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Concentration_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Concentration_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Concentration_Tolerance_Relative.Location = New System.Drawing.Point(9, 168)
        Me.LBL_Concentration_Tolerance_Relative.Name = "LBL_Concentration_Tolerance_Relative"
        Me.LBL_Concentration_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Concentration_Tolerance_Relative.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Concentration_Tolerance_Relative.TabIndex = 73
        Me.LBL_Concentration_Tolerance_Relative.Text = "Relative Tolerance:"
        '
        'LBL_Concentration_Tolerance_Absolute
        '
        Me.LBL_Concentration_Tolerance_Absolute.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Concentration_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Concentration_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Concentration_Tolerance_Absolute.Location = New System.Drawing.Point(9, 127)
        Me.LBL_Concentration_Tolerance_Absolute.Name = "LBL_Concentration_Tolerance_Absolute"
        Me.LBL_Concentration_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Concentration_Tolerance_Absolute.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Concentration_Tolerance_Absolute.TabIndex = 70
        Me.LBL_Concentration_Tolerance_Absolute.Text = "Absolute Tolerance:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Setting"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(92, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(71, 15)
        Me.Label6.TabIndex = 72
        Me.Label6.Text = "(%)"
        '
        'FRM_Flowrate
        '
        Me.FRM_Flowrate.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Flowrate.Controls.Add(Me.TXT_Flowrate_Tolerance_Absolute)
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Both)
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Either)
        Me.FRM_Flowrate.Controls.Add(Me.CMB_Flowrate_AbsToleranceUnits)
        Me.FRM_Flowrate.Controls.Add(Me.TXT_Flowrate_Tolerance_Relative)
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Relative)
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Absolute)
        Me.FRM_Flowrate.Controls.Add(Me.LBL_Flowrate_Tolerance_Relative)
        Me.FRM_Flowrate.Controls.Add(Me.LBL_Flowrate_Tolerance_Absolute)
        Me.FRM_Flowrate.Controls.Add(Me.Label7)
        Me.FRM_Flowrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Flowrate.Location = New System.Drawing.Point(205, 9)
        Me.FRM_Flowrate.Name = "FRM_Flowrate"
        Me.FRM_Flowrate.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Flowrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Flowrate.Size = New System.Drawing.Size(176, 235)
        Me.FRM_Flowrate.TabIndex = 42
        Me.FRM_Flowrate.TabStop = False
        Me.FRM_Flowrate.Text = "Flow Rate Tolerance"
        '
        'TXT_Flowrate_Tolerance_Absolute
        '
        Me.TXT_Flowrate_Tolerance_Absolute.AcceptsReturn = True
        Me.TXT_Flowrate_Tolerance_Absolute.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Flowrate_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Flowrate_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Flowrate_Tolerance_Absolute.Location = New System.Drawing.Point(9, 142)
        Me.TXT_Flowrate_Tolerance_Absolute.MaxLength = 0
        Me.TXT_Flowrate_Tolerance_Absolute.Name = "TXT_Flowrate_Tolerance_Absolute"
        Me.TXT_Flowrate_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Flowrate_Tolerance_Absolute.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Flowrate_Tolerance_Absolute.TabIndex = 49
        '
        'OPT_FlowToleranceType_Both
        '
        Me.OPT_FlowToleranceType_Both.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FlowToleranceType_Both.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FlowToleranceType_Both.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FlowToleranceType_Both.Location = New System.Drawing.Point(9, 81)
        Me.OPT_FlowToleranceType_Both.Name = "OPT_FlowToleranceType_Both"
        Me.OPT_FlowToleranceType_Both.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FlowToleranceType_Both.Size = New System.Drawing.Size(158, 19)
        Me.OPT_FlowToleranceType_Both.TabIndex = 46
        Me.OPT_FlowToleranceType_Both.TabStop = True
        Me.OPT_FlowToleranceType_Both.Tag = "3"
        Me.OPT_FlowToleranceType_Both.Text = "B&oth Absolute and Relative"
        Me.OPT_FlowToleranceType_Both.UseVisualStyleBackColor = False
        '
        'OPT_FlowToleranceType_Either
        '
        Me.OPT_FlowToleranceType_Either.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FlowToleranceType_Either.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FlowToleranceType_Either.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FlowToleranceType_Either.Location = New System.Drawing.Point(9, 60)
        Me.OPT_FlowToleranceType_Either.Name = "OPT_FlowToleranceType_Either"
        Me.OPT_FlowToleranceType_Either.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FlowToleranceType_Either.Size = New System.Drawing.Size(158, 19)
        Me.OPT_FlowToleranceType_Either.TabIndex = 45
        Me.OPT_FlowToleranceType_Either.TabStop = True
        Me.OPT_FlowToleranceType_Either.Tag = "2"
        Me.OPT_FlowToleranceType_Either.Text = "E&ither Absolute or Relative"
        Me.OPT_FlowToleranceType_Either.UseVisualStyleBackColor = False
        '
        'CMB_Flowrate_AbsToleranceUnits
        '
        Me.CMB_Flowrate_AbsToleranceUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Flowrate_AbsToleranceUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Flowrate_AbsToleranceUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Flowrate_AbsToleranceUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Flowrate_AbsToleranceUnits.Location = New System.Drawing.Point(83, 142)
        Me.CMB_Flowrate_AbsToleranceUnits.Name = "CMB_Flowrate_AbsToleranceUnits"
        Me.CMB_Flowrate_AbsToleranceUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Flowrate_AbsToleranceUnits.Size = New System.Drawing.Size(85, 21)
        Me.CMB_Flowrate_AbsToleranceUnits.TabIndex = 50
        '
        'TXT_Flowrate_Tolerance_Relative
        '
        Me.TXT_Flowrate_Tolerance_Relative.AcceptsReturn = True
        Me.TXT_Flowrate_Tolerance_Relative.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Flowrate_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Flowrate_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Flowrate_Tolerance_Relative.Location = New System.Drawing.Point(9, 183)
        Me.TXT_Flowrate_Tolerance_Relative.MaxLength = 0
        Me.TXT_Flowrate_Tolerance_Relative.Name = "TXT_Flowrate_Tolerance_Relative"
        Me.TXT_Flowrate_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Flowrate_Tolerance_Relative.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Flowrate_Tolerance_Relative.TabIndex = 52
        '
        'OPT_FlowToleranceType_Relative
        '
        Me.OPT_FlowToleranceType_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FlowToleranceType_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FlowToleranceType_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FlowToleranceType_Relative.Location = New System.Drawing.Point(9, 39)
        Me.OPT_FlowToleranceType_Relative.Name = "OPT_FlowToleranceType_Relative"
        Me.OPT_FlowToleranceType_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FlowToleranceType_Relative.Size = New System.Drawing.Size(158, 19)
        Me.OPT_FlowToleranceType_Relative.TabIndex = 44
        Me.OPT_FlowToleranceType_Relative.TabStop = True
        Me.OPT_FlowToleranceType_Relative.Tag = "1"
        Me.OPT_FlowToleranceType_Relative.Text = "Relati&ve"
        Me.OPT_FlowToleranceType_Relative.UseVisualStyleBackColor = False
        '
        'OPT_FlowToleranceType_Absolute
        '
        Me.OPT_FlowToleranceType_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FlowToleranceType_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FlowToleranceType_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FlowToleranceType_Absolute.Location = New System.Drawing.Point(9, 19)
        Me.OPT_FlowToleranceType_Absolute.Name = "OPT_FlowToleranceType_Absolute"
        Me.OPT_FlowToleranceType_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FlowToleranceType_Absolute.Size = New System.Drawing.Size(158, 19)
        Me.OPT_FlowToleranceType_Absolute.TabIndex = 43
        Me.OPT_FlowToleranceType_Absolute.TabStop = True
        Me.OPT_FlowToleranceType_Absolute.Tag = "0"
        Me.OPT_FlowToleranceType_Absolute.Text = "A&bsolute"
        Me.OPT_FlowToleranceType_Absolute.UseVisualStyleBackColor = False
        '
        'LBL_Flowrate_Tolerance_Relative
        '
        Me.LBL_Flowrate_Tolerance_Relative.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Flowrate_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Flowrate_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Flowrate_Tolerance_Relative.Location = New System.Drawing.Point(9, 168)
        Me.LBL_Flowrate_Tolerance_Relative.Name = "LBL_Flowrate_Tolerance_Relative"
        Me.LBL_Flowrate_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Flowrate_Tolerance_Relative.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Flowrate_Tolerance_Relative.TabIndex = 51
        Me.LBL_Flowrate_Tolerance_Relative.Text = "Relative Tolerance:"
        '
        'LBL_Flowrate_Tolerance_Absolute
        '
        Me.LBL_Flowrate_Tolerance_Absolute.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Flowrate_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Flowrate_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Flowrate_Tolerance_Absolute.Location = New System.Drawing.Point(9, 127)
        Me.LBL_Flowrate_Tolerance_Absolute.Name = "LBL_Flowrate_Tolerance_Absolute"
        Me.LBL_Flowrate_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Flowrate_Tolerance_Absolute.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Flowrate_Tolerance_Absolute.TabIndex = 48
        Me.LBL_Flowrate_Tolerance_Absolute.Text = "Absolute Tolerance:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(7, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Setting"
        '
        'FRM_Pressure
        '
        Me.FRM_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pressure.Controls.Add(Me.CHK_UseExhaustivePressureTolerance)
        Me.FRM_Pressure.Controls.Add(Me.CMB_Pressure_AbsToleranceUnits)
        Me.FRM_Pressure.Controls.Add(Me.TXT_Pressure_Tolerance_Relative)
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Relative)
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Absolute)
        Me.FRM_Pressure.Controls.Add(Me.TXT_Pressure_Tolerance_Absolute)
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Either)
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Both)
        Me.FRM_Pressure.Controls.Add(Me.LBL_Pressure_Tolerance_Absolute)
        Me.FRM_Pressure.Controls.Add(Me.LBL_Pressure_Tolerance_Relative)
        Me.FRM_Pressure.Controls.Add(Me.Label3)
        Me.FRM_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pressure.Location = New System.Drawing.Point(16, 9)
        Me.FRM_Pressure.Name = "FRM_Pressure"
        Me.FRM_Pressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pressure.Size = New System.Drawing.Size(176, 235)
        Me.FRM_Pressure.TabIndex = 30
        Me.FRM_Pressure.TabStop = False
        Me.FRM_Pressure.Text = "Pressure Tolerance"
        '
        'CHK_UseExhaustivePressureTolerance
        '
        Me.CHK_UseExhaustivePressureTolerance.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_UseExhaustivePressureTolerance.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_UseExhaustivePressureTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_UseExhaustivePressureTolerance.Location = New System.Drawing.Point(9, 210)
        Me.CHK_UseExhaustivePressureTolerance.Name = "CHK_UseExhaustivePressureTolerance"
        Me.CHK_UseExhaustivePressureTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_UseExhaustivePressureTolerance.Size = New System.Drawing.Size(163, 19)
        Me.CHK_UseExhaustivePressureTolerance.TabIndex = 41
        Me.CHK_UseExhaustivePressureTolerance.Text = "E&xhaustive Tolerance Criteria"
        Me.CHK_UseExhaustivePressureTolerance.UseVisualStyleBackColor = False
        '
        'CMB_Pressure_AbsToleranceUnits
        '
        Me.CMB_Pressure_AbsToleranceUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Pressure_AbsToleranceUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Pressure_AbsToleranceUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Pressure_AbsToleranceUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Pressure_AbsToleranceUnits.Location = New System.Drawing.Point(83, 142)
        Me.CMB_Pressure_AbsToleranceUnits.Name = "CMB_Pressure_AbsToleranceUnits"
        Me.CMB_Pressure_AbsToleranceUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Pressure_AbsToleranceUnits.Size = New System.Drawing.Size(85, 21)
        Me.CMB_Pressure_AbsToleranceUnits.TabIndex = 38
        '
        'TXT_Pressure_Tolerance_Relative
        '
        Me.TXT_Pressure_Tolerance_Relative.AcceptsReturn = True
        Me.TXT_Pressure_Tolerance_Relative.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Pressure_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Pressure_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Pressure_Tolerance_Relative.Location = New System.Drawing.Point(9, 183)
        Me.TXT_Pressure_Tolerance_Relative.MaxLength = 0
        Me.TXT_Pressure_Tolerance_Relative.Name = "TXT_Pressure_Tolerance_Relative"
        Me.TXT_Pressure_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Pressure_Tolerance_Relative.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Pressure_Tolerance_Relative.TabIndex = 40
        '
        'OPT_PressureToleranceType_Relative
        '
        Me.OPT_PressureToleranceType_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PressureToleranceType_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PressureToleranceType_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PressureToleranceType_Relative.Location = New System.Drawing.Point(9, 38)
        Me.OPT_PressureToleranceType_Relative.Name = "OPT_PressureToleranceType_Relative"
        Me.OPT_PressureToleranceType_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PressureToleranceType_Relative.Size = New System.Drawing.Size(155, 19)
        Me.OPT_PressureToleranceType_Relative.TabIndex = 32
        Me.OPT_PressureToleranceType_Relative.TabStop = True
        Me.OPT_PressureToleranceType_Relative.Tag = "1"
        Me.OPT_PressureToleranceType_Relative.Text = "&Relative"
        Me.OPT_PressureToleranceType_Relative.UseVisualStyleBackColor = False
        '
        'OPT_PressureToleranceType_Absolute
        '
        Me.OPT_PressureToleranceType_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PressureToleranceType_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PressureToleranceType_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PressureToleranceType_Absolute.Location = New System.Drawing.Point(9, 19)
        Me.OPT_PressureToleranceType_Absolute.Name = "OPT_PressureToleranceType_Absolute"
        Me.OPT_PressureToleranceType_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PressureToleranceType_Absolute.Size = New System.Drawing.Size(155, 19)
        Me.OPT_PressureToleranceType_Absolute.TabIndex = 31
        Me.OPT_PressureToleranceType_Absolute.TabStop = True
        Me.OPT_PressureToleranceType_Absolute.Tag = "0"
        Me.OPT_PressureToleranceType_Absolute.Text = "&Absolute"
        Me.OPT_PressureToleranceType_Absolute.UseVisualStyleBackColor = False
        '
        'TXT_Pressure_Tolerance_Absolute
        '
        Me.TXT_Pressure_Tolerance_Absolute.AcceptsReturn = True
        Me.TXT_Pressure_Tolerance_Absolute.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Pressure_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Pressure_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Pressure_Tolerance_Absolute.Location = New System.Drawing.Point(9, 142)
        Me.TXT_Pressure_Tolerance_Absolute.MaxLength = 0
        Me.TXT_Pressure_Tolerance_Absolute.Name = "TXT_Pressure_Tolerance_Absolute"
        Me.TXT_Pressure_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Pressure_Tolerance_Absolute.Size = New System.Drawing.Size(69, 20)
        Me.TXT_Pressure_Tolerance_Absolute.TabIndex = 37
        '
        'OPT_PressureToleranceType_Either
        '
        Me.OPT_PressureToleranceType_Either.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PressureToleranceType_Either.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PressureToleranceType_Either.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PressureToleranceType_Either.Location = New System.Drawing.Point(9, 58)
        Me.OPT_PressureToleranceType_Either.Name = "OPT_PressureToleranceType_Either"
        Me.OPT_PressureToleranceType_Either.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PressureToleranceType_Either.Size = New System.Drawing.Size(155, 19)
        Me.OPT_PressureToleranceType_Either.TabIndex = 33
        Me.OPT_PressureToleranceType_Either.TabStop = True
        Me.OPT_PressureToleranceType_Either.Tag = "2"
        Me.OPT_PressureToleranceType_Either.Text = "&Either Absolute or Relative"
        Me.OPT_PressureToleranceType_Either.UseVisualStyleBackColor = False
        '
        'OPT_PressureToleranceType_Both
        '
        Me.OPT_PressureToleranceType_Both.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PressureToleranceType_Both.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PressureToleranceType_Both.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PressureToleranceType_Both.Location = New System.Drawing.Point(9, 78)
        Me.OPT_PressureToleranceType_Both.Name = "OPT_PressureToleranceType_Both"
        Me.OPT_PressureToleranceType_Both.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PressureToleranceType_Both.Size = New System.Drawing.Size(155, 19)
        Me.OPT_PressureToleranceType_Both.TabIndex = 34
        Me.OPT_PressureToleranceType_Both.TabStop = True
        Me.OPT_PressureToleranceType_Both.Tag = "3"
        Me.OPT_PressureToleranceType_Both.Text = "&Both Absolute and Relative"
        Me.OPT_PressureToleranceType_Both.UseVisualStyleBackColor = False
        '
        'LBL_Pressure_Tolerance_Absolute
        '
        Me.LBL_Pressure_Tolerance_Absolute.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Pressure_Tolerance_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Pressure_Tolerance_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Pressure_Tolerance_Absolute.Location = New System.Drawing.Point(9, 127)
        Me.LBL_Pressure_Tolerance_Absolute.Name = "LBL_Pressure_Tolerance_Absolute"
        Me.LBL_Pressure_Tolerance_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Pressure_Tolerance_Absolute.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Pressure_Tolerance_Absolute.TabIndex = 36
        Me.LBL_Pressure_Tolerance_Absolute.Text = "Absolute Tolerance:"
        '
        'LBL_Pressure_Tolerance_Relative
        '
        Me.LBL_Pressure_Tolerance_Relative.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Pressure_Tolerance_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Pressure_Tolerance_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Pressure_Tolerance_Relative.Location = New System.Drawing.Point(9, 168)
        Me.LBL_Pressure_Tolerance_Relative.Name = "LBL_Pressure_Tolerance_Relative"
        Me.LBL_Pressure_Tolerance_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Pressure_Tolerance_Relative.Size = New System.Drawing.Size(107, 16)
        Me.LBL_Pressure_Tolerance_Relative.TabIndex = 39
        Me.LBL_Pressure_Tolerance_Relative.Text = "Relative Tolerance:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(7, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Setting"
        '
        'SSTab_General
        '
        Me.SSTab_General.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab_General.Controls.Add(Me._FRM_TabFolder_2)
        Me.SSTab_General.Location = New System.Drawing.Point(2, 23)
        Me.SSTab_General.Name = "SSTab_General"
        Me.SSTab_General.Size = New System.Drawing.Size(768, 268)
        Me.SSTab_General.TabIndex = 2
        Me.SSTab_General.Text = "  &General  "
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_MaxIterations)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_GlobalPressureLimits)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_LocalIteration)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_MatrixMethod)
        Me._FRM_TabFolder_2.Controls.Add(Me.CHK_KeepHistory)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Relax)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_GlobalTemperatureLimits)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Disable)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(768, 268)
        Me._FRM_TabFolder_2.TabIndex = 75
        '
        'FRM_MaxIterations
        '
        Me.FRM_MaxIterations.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MaxIterations.Controls.Add(Me.TXT_AutoDetect)
        Me.FRM_MaxIterations.Controls.Add(Me.TXT_MaxIterations)
        Me.FRM_MaxIterations.Controls.Add(Me.TXT_LocalIterations)
        Me.FRM_MaxIterations.Controls.Add(Me.LBL_AutoDetect)
        Me.FRM_MaxIterations.Controls.Add(Me.LBL_MaxIterations)
        Me.FRM_MaxIterations.Controls.Add(Me.LBL_LocalIterations)
        Me.FRM_MaxIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MaxIterations.Location = New System.Drawing.Point(266, 59)
        Me.FRM_MaxIterations.Name = "FRM_MaxIterations"
        Me.FRM_MaxIterations.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MaxIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MaxIterations.Size = New System.Drawing.Size(262, 102)
        Me.FRM_MaxIterations.TabIndex = 94
        Me.FRM_MaxIterations.TabStop = False
        Me.FRM_MaxIterations.Text = "Iteration Limit"
        '
        'TXT_AutoDetect
        '
        Me.TXT_AutoDetect.AcceptsReturn = True
        Me.TXT_AutoDetect.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AutoDetect.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_AutoDetect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AutoDetect.Location = New System.Drawing.Point(168, 46)
        Me.TXT_AutoDetect.MaxLength = 0
        Me.TXT_AutoDetect.Name = "TXT_AutoDetect"
        Me.TXT_AutoDetect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AutoDetect.Size = New System.Drawing.Size(63, 20)
        Me.TXT_AutoDetect.TabIndex = 98
        '
        'TXT_MaxIterations
        '
        Me.TXT_MaxIterations.AcceptsReturn = True
        Me.TXT_MaxIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxIterations.Location = New System.Drawing.Point(168, 20)
        Me.TXT_MaxIterations.MaxLength = 0
        Me.TXT_MaxIterations.Name = "TXT_MaxIterations"
        Me.TXT_MaxIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxIterations.Size = New System.Drawing.Size(63, 20)
        Me.TXT_MaxIterations.TabIndex = 96
        '
        'TXT_LocalIterations
        '
        Me.TXT_LocalIterations.AcceptsReturn = True
        Me.TXT_LocalIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LocalIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LocalIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LocalIterations.Location = New System.Drawing.Point(168, 72)
        Me.TXT_LocalIterations.MaxLength = 0
        Me.TXT_LocalIterations.Name = "TXT_LocalIterations"
        Me.TXT_LocalIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LocalIterations.Size = New System.Drawing.Size(63, 20)
        Me.TXT_LocalIterations.TabIndex = 100
        '
        'LBL_AutoDetect
        '
        Me.LBL_AutoDetect.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_AutoDetect.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AutoDetect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AutoDetect.Location = New System.Drawing.Point(14, 50)
        Me.LBL_AutoDetect.Name = "LBL_AutoDetect"
        Me.LBL_AutoDetect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AutoDetect.Size = New System.Drawing.Size(148, 15)
        Me.LBL_AutoDetect.TabIndex = 97
        Me.LBL_AutoDetect.Text = "Iteration Span for AutoDetect:"
        '
        'LBL_MaxIterations
        '
        Me.LBL_MaxIterations.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxIterations.Location = New System.Drawing.Point(14, 24)
        Me.LBL_MaxIterations.Name = "LBL_MaxIterations"
        Me.LBL_MaxIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxIterations.Size = New System.Drawing.Size(103, 14)
        Me.LBL_MaxIterations.TabIndex = 95
        Me.LBL_MaxIterations.Text = "Glo&bal Iterations:"
        '
        'LBL_LocalIterations
        '
        Me.LBL_LocalIterations.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LocalIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LocalIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LocalIterations.Location = New System.Drawing.Point(14, 76)
        Me.LBL_LocalIterations.Name = "LBL_LocalIterations"
        Me.LBL_LocalIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LocalIterations.Size = New System.Drawing.Size(103, 14)
        Me.LBL_LocalIterations.TabIndex = 99
        Me.LBL_LocalIterations.Text = "Local &Iterations:"
        '
        'FRM_GlobalPressureLimits
        '
        Me.FRM_GlobalPressureLimits.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.TXT_MaximumPressureLimit)
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.TXT_MinimumPressureLimit)
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.CMB_PressureLimitUnits)
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.LBL_MaximumPressureLimit)
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.LBL_MinimumPressureLimit)
        Me.FRM_GlobalPressureLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_GlobalPressureLimits.Location = New System.Drawing.Point(266, 172)
        Me.FRM_GlobalPressureLimits.Name = "FRM_GlobalPressureLimits"
        Me.FRM_GlobalPressureLimits.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_GlobalPressureLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_GlobalPressureLimits.Size = New System.Drawing.Size(262, 76)
        Me.FRM_GlobalPressureLimits.TabIndex = 101
        Me.FRM_GlobalPressureLimits.TabStop = False
        Me.FRM_GlobalPressureLimits.Text = "Pressure Limits (Optional)"
        '
        'TXT_MaximumPressureLimit
        '
        Me.TXT_MaximumPressureLimit.AcceptsReturn = True
        Me.TXT_MaximumPressureLimit.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaximumPressureLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaximumPressureLimit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaximumPressureLimit.Location = New System.Drawing.Point(76, 22)
        Me.TXT_MaximumPressureLimit.MaxLength = 0
        Me.TXT_MaximumPressureLimit.Name = "TXT_MaximumPressureLimit"
        Me.TXT_MaximumPressureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaximumPressureLimit.Size = New System.Drawing.Size(60, 20)
        Me.TXT_MaximumPressureLimit.TabIndex = 103
        '
        'TXT_MinimumPressureLimit
        '
        Me.TXT_MinimumPressureLimit.AcceptsReturn = True
        Me.TXT_MinimumPressureLimit.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MinimumPressureLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MinimumPressureLimit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MinimumPressureLimit.Location = New System.Drawing.Point(76, 48)
        Me.TXT_MinimumPressureLimit.MaxLength = 0
        Me.TXT_MinimumPressureLimit.Name = "TXT_MinimumPressureLimit"
        Me.TXT_MinimumPressureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MinimumPressureLimit.Size = New System.Drawing.Size(60, 20)
        Me.TXT_MinimumPressureLimit.TabIndex = 106
        '
        'CMB_PressureLimitUnits
        '
        Me.CMB_PressureLimitUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PressureLimitUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PressureLimitUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PressureLimitUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PressureLimitUnits.Location = New System.Drawing.Point(141, 22)
        Me.CMB_PressureLimitUnits.Name = "CMB_PressureLimitUnits"
        Me.CMB_PressureLimitUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PressureLimitUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_PressureLimitUnits.TabIndex = 104
        '
        'LBL_MaximumPressureLimit
        '
        Me.LBL_MaximumPressureLimit.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaximumPressureLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaximumPressureLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaximumPressureLimit.Location = New System.Drawing.Point(14, 25)
        Me.LBL_MaximumPressureLimit.Name = "LBL_MaximumPressureLimit"
        Me.LBL_MaximumPressureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaximumPressureLimit.Size = New System.Drawing.Size(87, 19)
        Me.LBL_MaximumPressureLimit.TabIndex = 102
        Me.LBL_MaximumPressureLimit.Text = "Ma&ximum:"
        '
        'LBL_MinimumPressureLimit
        '
        Me.LBL_MinimumPressureLimit.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MinimumPressureLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MinimumPressureLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MinimumPressureLimit.Location = New System.Drawing.Point(14, 51)
        Me.LBL_MinimumPressureLimit.Name = "LBL_MinimumPressureLimit"
        Me.LBL_MinimumPressureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MinimumPressureLimit.Size = New System.Drawing.Size(87, 19)
        Me.LBL_MinimumPressureLimit.TabIndex = 105
        Me.LBL_MinimumPressureLimit.Text = "Mi&nimum:"
        '
        'FRM_LocalIteration
        '
        Me.FRM_LocalIteration.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LocalIteration.Controls.Add(Me.TXT_LocalIterationTolerance)
        Me.FRM_LocalIteration.Controls.Add(Me.CMB_LocalIteration)
        Me.FRM_LocalIteration.Controls.Add(Me.LBL_LocalIterationTolerance)
        Me.FRM_LocalIteration.Controls.Add(Me.LBL_LocalIteration)
        Me.FRM_LocalIteration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LocalIteration.Location = New System.Drawing.Point(539, 9)
        Me.FRM_LocalIteration.Name = "FRM_LocalIteration"
        Me.FRM_LocalIteration.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LocalIteration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LocalIteration.Size = New System.Drawing.Size(212, 129)
        Me.FRM_LocalIteration.TabIndex = 107
        Me.FRM_LocalIteration.TabStop = False
        Me.FRM_LocalIteration.Text = "Local Iteration Control"
        '
        'TXT_LocalIterationTolerance
        '
        Me.TXT_LocalIterationTolerance.AcceptsReturn = True
        Me.TXT_LocalIterationTolerance.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LocalIterationTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LocalIterationTolerance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LocalIterationTolerance.Location = New System.Drawing.Point(27, 97)
        Me.TXT_LocalIterationTolerance.MaxLength = 0
        Me.TXT_LocalIterationTolerance.Name = "TXT_LocalIterationTolerance"
        Me.TXT_LocalIterationTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LocalIterationTolerance.Size = New System.Drawing.Size(55, 20)
        Me.TXT_LocalIterationTolerance.TabIndex = 111
        '
        'CMB_LocalIteration
        '
        Me.CMB_LocalIteration.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LocalIteration.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LocalIteration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LocalIteration.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LocalIteration.Location = New System.Drawing.Point(27, 51)
        Me.CMB_LocalIteration.Name = "CMB_LocalIteration"
        Me.CMB_LocalIteration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LocalIteration.Size = New System.Drawing.Size(55, 21)
        Me.CMB_LocalIteration.TabIndex = 109
        '
        'LBL_LocalIterationTolerance
        '
        Me.LBL_LocalIterationTolerance.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LocalIterationTolerance.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LocalIterationTolerance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LocalIterationTolerance.Location = New System.Drawing.Point(8, 83)
        Me.LBL_LocalIterationTolerance.Name = "LBL_LocalIterationTolerance"
        Me.LBL_LocalIterationTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LocalIterationTolerance.Size = New System.Drawing.Size(198, 18)
        Me.LBL_LocalIterationTolerance.TabIndex = 110
        Me.LBL_LocalIterationTolerance.Text = "Factor on Allowable Tolerance Violation:"
        '
        'LBL_LocalIteration
        '
        Me.LBL_LocalIteration.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LocalIteration.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LocalIteration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LocalIteration.Location = New System.Drawing.Point(8, 23)
        Me.LBL_LocalIteration.Name = "LBL_LocalIteration"
        Me.LBL_LocalIteration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LocalIteration.Size = New System.Drawing.Size(194, 35)
        Me.LBL_LocalIteration.TabIndex = 108
        Me.LBL_LocalIteration.Text = "Max Number of Retries After Incomplete Local Con&vergence:"
        '
        'FRM_MatrixMethod
        '
        Me.FRM_MatrixMethod.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MatrixMethod.Controls.Add(Me.CMB_MatrixMethod)
        Me.FRM_MatrixMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MatrixMethod.Location = New System.Drawing.Point(266, 9)
        Me.FRM_MatrixMethod.Name = "FRM_MatrixMethod"
        Me.FRM_MatrixMethod.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MatrixMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MatrixMethod.Size = New System.Drawing.Size(262, 47)
        Me.FRM_MatrixMethod.TabIndex = 92
        Me.FRM_MatrixMethod.TabStop = False
        Me.FRM_MatrixMethod.Text = "Matrix Method"
        '
        'CMB_MatrixMethod
        '
        Me.CMB_MatrixMethod.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MatrixMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MatrixMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MatrixMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MatrixMethod.Location = New System.Drawing.Point(14, 19)
        Me.CMB_MatrixMethod.Name = "CMB_MatrixMethod"
        Me.CMB_MatrixMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MatrixMethod.Size = New System.Drawing.Size(237, 21)
        Me.CMB_MatrixMethod.Sorted = True
        Me.CMB_MatrixMethod.TabIndex = 93
        '
        'CHK_KeepHistory
        '
        Me.CHK_KeepHistory.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_KeepHistory.Checked = True
        Me.CHK_KeepHistory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_KeepHistory.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_KeepHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_KeepHistory.Location = New System.Drawing.Point(582, 230)
        Me.CHK_KeepHistory.Name = "CHK_KeepHistory"
        Me.CHK_KeepHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_KeepHistory.Size = New System.Drawing.Size(183, 27)
        Me.CHK_KeepHistory.TabIndex = 115
        Me.CHK_KeepHistory.Text = "&Keep Track of Iteration History"
        Me.CHK_KeepHistory.UseVisualStyleBackColor = False
        '
        'FRM_Relax
        '
        Me.FRM_Relax.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Relax.Controls.Add(Me.TXT_ResistanceRelaxation)
        Me.FRM_Relax.Controls.Add(Me.CHK_UseAutoRelax)
        Me.FRM_Relax.Controls.Add(Me.TXT_FlowRelaxation)
        Me.FRM_Relax.Controls.Add(Me.TXT_PressureRelaxation)
        Me.FRM_Relax.Controls.Add(Me.OPT_Relax_Automatic)
        Me.FRM_Relax.Controls.Add(Me.OPT_Relax_Fixed)
        Me.FRM_Relax.Controls.Add(Me.LBL_ResistanceRelaxation)
        Me.FRM_Relax.Controls.Add(Me.LBL_PressureRelaxation)
        Me.FRM_Relax.Controls.Add(Me.LBL_FlowRelaxation)
        Me.FRM_Relax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Relax.Location = New System.Drawing.Point(18, 9)
        Me.FRM_Relax.Name = "FRM_Relax"
        Me.FRM_Relax.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Relax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Relax.Size = New System.Drawing.Size(235, 152)
        Me.FRM_Relax.TabIndex = 76
        Me.FRM_Relax.TabStop = False
        Me.FRM_Relax.Text = "Relaxation"
        '
        'TXT_ResistanceRelaxation
        '
        Me.TXT_ResistanceRelaxation.AcceptsReturn = True
        Me.TXT_ResistanceRelaxation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ResistanceRelaxation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ResistanceRelaxation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ResistanceRelaxation.Location = New System.Drawing.Point(152, 102)
        Me.TXT_ResistanceRelaxation.MaxLength = 0
        Me.TXT_ResistanceRelaxation.Name = "TXT_ResistanceRelaxation"
        Me.TXT_ResistanceRelaxation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ResistanceRelaxation.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ResistanceRelaxation.TabIndex = 84
        '
        'CHK_UseAutoRelax
        '
        Me.CHK_UseAutoRelax.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_UseAutoRelax.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_UseAutoRelax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_UseAutoRelax.Location = New System.Drawing.Point(26, 128)
        Me.CHK_UseAutoRelax.Name = "CHK_UseAutoRelax"
        Me.CHK_UseAutoRelax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_UseAutoRelax.Size = New System.Drawing.Size(201, 17)
        Me.CHK_UseAutoRelax.TabIndex = 85
        Me.CHK_UseAutoRelax.Text = "Use Automatic Relaxation Reduction"
        Me.CHK_UseAutoRelax.UseVisualStyleBackColor = False
        '
        'TXT_FlowRelaxation
        '
        Me.TXT_FlowRelaxation.AcceptsReturn = True
        Me.TXT_FlowRelaxation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FlowRelaxation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FlowRelaxation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FlowRelaxation.Location = New System.Drawing.Point(152, 57)
        Me.TXT_FlowRelaxation.MaxLength = 0
        Me.TXT_FlowRelaxation.Name = "TXT_FlowRelaxation"
        Me.TXT_FlowRelaxation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FlowRelaxation.Size = New System.Drawing.Size(67, 20)
        Me.TXT_FlowRelaxation.TabIndex = 80
        '
        'TXT_PressureRelaxation
        '
        Me.TXT_PressureRelaxation.AcceptsReturn = True
        Me.TXT_PressureRelaxation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PressureRelaxation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PressureRelaxation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PressureRelaxation.Location = New System.Drawing.Point(152, 80)
        Me.TXT_PressureRelaxation.MaxLength = 0
        Me.TXT_PressureRelaxation.Name = "TXT_PressureRelaxation"
        Me.TXT_PressureRelaxation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PressureRelaxation.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PressureRelaxation.TabIndex = 82
        '
        'OPT_Relax_Automatic
        '
        Me.OPT_Relax_Automatic.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Relax_Automatic.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Relax_Automatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Relax_Automatic.Location = New System.Drawing.Point(10, 19)
        Me.OPT_Relax_Automatic.Name = "OPT_Relax_Automatic"
        Me.OPT_Relax_Automatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Relax_Automatic.Size = New System.Drawing.Size(95, 19)
        Me.OPT_Relax_Automatic.TabIndex = 77
        Me.OPT_Relax_Automatic.TabStop = True
        Me.OPT_Relax_Automatic.Tag = "0"
        Me.OPT_Relax_Automatic.Text = "&Automatic"
        Me.OPT_Relax_Automatic.UseVisualStyleBackColor = False
        '
        'OPT_Relax_Fixed
        '
        Me.OPT_Relax_Fixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Relax_Fixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Relax_Fixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Relax_Fixed.Location = New System.Drawing.Point(10, 37)
        Me.OPT_Relax_Fixed.Name = "OPT_Relax_Fixed"
        Me.OPT_Relax_Fixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Relax_Fixed.Size = New System.Drawing.Size(109, 19)
        Me.OPT_Relax_Fixed.TabIndex = 78
        Me.OPT_Relax_Fixed.TabStop = True
        Me.OPT_Relax_Fixed.Tag = "1"
        Me.OPT_Relax_Fixed.Text = "&Fixed"
        Me.OPT_Relax_Fixed.UseVisualStyleBackColor = False
        '
        'LBL_ResistanceRelaxation
        '
        Me.LBL_ResistanceRelaxation.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ResistanceRelaxation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ResistanceRelaxation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ResistanceRelaxation.Location = New System.Drawing.Point(28, 104)
        Me.LBL_ResistanceRelaxation.Name = "LBL_ResistanceRelaxation"
        Me.LBL_ResistanceRelaxation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ResistanceRelaxation.Size = New System.Drawing.Size(118, 15)
        Me.LBL_ResistanceRelaxation.TabIndex = 83
        Me.LBL_ResistanceRelaxation.Text = "Resistance Re&laxation:"
        '
        'LBL_PressureRelaxation
        '
        Me.LBL_PressureRelaxation.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PressureRelaxation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PressureRelaxation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PressureRelaxation.Location = New System.Drawing.Point(28, 82)
        Me.LBL_PressureRelaxation.Name = "LBL_PressureRelaxation"
        Me.LBL_PressureRelaxation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PressureRelaxation.Size = New System.Drawing.Size(118, 15)
        Me.LBL_PressureRelaxation.TabIndex = 81
        Me.LBL_PressureRelaxation.Text = "&Pressure Relaxation:"
        '
        'LBL_FlowRelaxation
        '
        Me.LBL_FlowRelaxation.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FlowRelaxation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FlowRelaxation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FlowRelaxation.Location = New System.Drawing.Point(28, 60)
        Me.LBL_FlowRelaxation.Name = "LBL_FlowRelaxation"
        Me.LBL_FlowRelaxation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FlowRelaxation.Size = New System.Drawing.Size(118, 15)
        Me.LBL_FlowRelaxation.TabIndex = 79
        Me.LBL_FlowRelaxation.Text = "Flow &Rate Relaxation:"
        '
        'FRM_GlobalTemperatureLimits
        '
        Me.FRM_GlobalTemperatureLimits.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.CMB_TemperatureLimitUnits)
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.TXT_MinimumTemperatureLimit)
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.TXT_MaximumTemperatureLimit)
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.LBL_MinimumTemperatureLimit)
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.LBL_MaximumTemperatureLimit)
        Me.FRM_GlobalTemperatureLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_GlobalTemperatureLimits.Location = New System.Drawing.Point(18, 172)
        Me.FRM_GlobalTemperatureLimits.Name = "FRM_GlobalTemperatureLimits"
        Me.FRM_GlobalTemperatureLimits.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_GlobalTemperatureLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_GlobalTemperatureLimits.Size = New System.Drawing.Size(235, 76)
        Me.FRM_GlobalTemperatureLimits.TabIndex = 86
        Me.FRM_GlobalTemperatureLimits.TabStop = False
        Me.FRM_GlobalTemperatureLimits.Text = "Temperature Limits (Optional)"
        '
        'CMB_TemperatureLimitUnits
        '
        Me.CMB_TemperatureLimitUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TemperatureLimitUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TemperatureLimitUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TemperatureLimitUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TemperatureLimitUnits.Location = New System.Drawing.Point(136, 22)
        Me.CMB_TemperatureLimitUnits.Name = "CMB_TemperatureLimitUnits"
        Me.CMB_TemperatureLimitUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TemperatureLimitUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_TemperatureLimitUnits.TabIndex = 89
        '
        'TXT_MinimumTemperatureLimit
        '
        Me.TXT_MinimumTemperatureLimit.AcceptsReturn = True
        Me.TXT_MinimumTemperatureLimit.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MinimumTemperatureLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MinimumTemperatureLimit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MinimumTemperatureLimit.Location = New System.Drawing.Point(71, 48)
        Me.TXT_MinimumTemperatureLimit.MaxLength = 0
        Me.TXT_MinimumTemperatureLimit.Name = "TXT_MinimumTemperatureLimit"
        Me.TXT_MinimumTemperatureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MinimumTemperatureLimit.Size = New System.Drawing.Size(60, 20)
        Me.TXT_MinimumTemperatureLimit.TabIndex = 91
        '
        'TXT_MaximumTemperatureLimit
        '
        Me.TXT_MaximumTemperatureLimit.AcceptsReturn = True
        Me.TXT_MaximumTemperatureLimit.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaximumTemperatureLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaximumTemperatureLimit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaximumTemperatureLimit.Location = New System.Drawing.Point(71, 22)
        Me.TXT_MaximumTemperatureLimit.MaxLength = 0
        Me.TXT_MaximumTemperatureLimit.Name = "TXT_MaximumTemperatureLimit"
        Me.TXT_MaximumTemperatureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaximumTemperatureLimit.Size = New System.Drawing.Size(60, 20)
        Me.TXT_MaximumTemperatureLimit.TabIndex = 88
        '
        'LBL_MinimumTemperatureLimit
        '
        Me.LBL_MinimumTemperatureLimit.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MinimumTemperatureLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MinimumTemperatureLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MinimumTemperatureLimit.Location = New System.Drawing.Point(9, 51)
        Me.LBL_MinimumTemperatureLimit.Name = "LBL_MinimumTemperatureLimit"
        Me.LBL_MinimumTemperatureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MinimumTemperatureLimit.Size = New System.Drawing.Size(87, 19)
        Me.LBL_MinimumTemperatureLimit.TabIndex = 90
        Me.LBL_MinimumTemperatureLimit.Text = "Mi&nimum:"
        '
        'LBL_MaximumTemperatureLimit
        '
        Me.LBL_MaximumTemperatureLimit.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaximumTemperatureLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaximumTemperatureLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaximumTemperatureLimit.Location = New System.Drawing.Point(9, 25)
        Me.LBL_MaximumTemperatureLimit.Name = "LBL_MaximumTemperatureLimit"
        Me.LBL_MaximumTemperatureLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaximumTemperatureLimit.Size = New System.Drawing.Size(87, 19)
        Me.LBL_MaximumTemperatureLimit.TabIndex = 87
        Me.LBL_MaximumTemperatureLimit.Text = "Ma&ximum:"
        '
        'FRM_Disable
        '
        Me.FRM_Disable.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Disable.Controls.Add(Me.CHK_NoEnergyBalance)
        Me.FRM_Disable.Controls.Add(Me.CHK_NoFlowBalance)
        Me.FRM_Disable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Disable.Location = New System.Drawing.Point(539, 143)
        Me.FRM_Disable.Name = "FRM_Disable"
        Me.FRM_Disable.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Disable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Disable.Size = New System.Drawing.Size(212, 76)
        Me.FRM_Disable.TabIndex = 112
        Me.FRM_Disable.TabStop = False
        Me.FRM_Disable.Text = "Global Balance"
        '
        'CHK_NoEnergyBalance
        '
        Me.CHK_NoEnergyBalance.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_NoEnergyBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_NoEnergyBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_NoEnergyBalance.Location = New System.Drawing.Point(13, 40)
        Me.CHK_NoEnergyBalance.Name = "CHK_NoEnergyBalance"
        Me.CHK_NoEnergyBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_NoEnergyBalance.Size = New System.Drawing.Size(173, 24)
        Me.CHK_NoEnergyBalance.TabIndex = 114
        Me.CHK_NoEnergyBalance.Text = "Disable Global Energy Balance"
        Me.CHK_NoEnergyBalance.UseVisualStyleBackColor = False
        '
        'CHK_NoFlowBalance
        '
        Me.CHK_NoFlowBalance.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_NoFlowBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_NoFlowBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_NoFlowBalance.Location = New System.Drawing.Point(13, 19)
        Me.CHK_NoFlowBalance.Name = "CHK_NoFlowBalance"
        Me.CHK_NoFlowBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_NoFlowBalance.Size = New System.Drawing.Size(173, 24)
        Me.CHK_NoFlowBalance.TabIndex = 113
        Me.CHK_NoFlowBalance.Text = "Disabl&e Global Mass Balance"
        Me.CHK_NoFlowBalance.UseVisualStyleBackColor = False
        '
        'SSTab_OptimizationSpecific
        '
        Me.SSTab_OptimizationSpecific.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab_OptimizationSpecific.Controls.Add(Me._FRM_TabFolder_3)
        Me.SSTab_OptimizationSpecific.Location = New System.Drawing.Point(2, 23)
        Me.SSTab_OptimizationSpecific.Name = "SSTab_OptimizationSpecific"
        Me.SSTab_OptimizationSpecific.Size = New System.Drawing.Size(768, 268)
        Me.SSTab_OptimizationSpecific.TabIndex = 3
        Me.SSTab_OptimizationSpecific.Text = "  Optimi&zation Specific  "
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_SolverNonprogress)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(768, 268)
        Me._FRM_TabFolder_3.TabIndex = 116
        '
        'FRM_SolverNonprogress
        '
        Me.FRM_SolverNonprogress.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SolverNonprogress.Controls.Add(Me.TXT_SolverNonprogress)
        Me.FRM_SolverNonprogress.Controls.Add(Me.LBL_SolverNonprogress)
        Me.FRM_SolverNonprogress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SolverNonprogress.Location = New System.Drawing.Point(19, 12)
        Me.FRM_SolverNonprogress.Name = "FRM_SolverNonprogress"
        Me.FRM_SolverNonprogress.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SolverNonprogress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SolverNonprogress.Size = New System.Drawing.Size(313, 55)
        Me.FRM_SolverNonprogress.TabIndex = 117
        Me.FRM_SolverNonprogress.TabStop = False
        Me.FRM_SolverNonprogress.Text = "Solver Non-Progress Criteria During Optimization"
        '
        'TXT_SolverNonprogress
        '
        Me.TXT_SolverNonprogress.AcceptsReturn = True
        Me.TXT_SolverNonprogress.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SolverNonprogress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SolverNonprogress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SolverNonprogress.Location = New System.Drawing.Point(242, 21)
        Me.TXT_SolverNonprogress.MaxLength = 0
        Me.TXT_SolverNonprogress.Name = "TXT_SolverNonprogress"
        Me.TXT_SolverNonprogress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SolverNonprogress.Size = New System.Drawing.Size(55, 20)
        Me.TXT_SolverNonprogress.TabIndex = 119
        '
        'LBL_SolverNonprogress
        '
        Me.LBL_SolverNonprogress.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_SolverNonprogress.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SolverNonprogress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SolverNonprogress.Location = New System.Drawing.Point(13, 23)
        Me.LBL_SolverNonprogress.Name = "LBL_SolverNonprogress"
        Me.LBL_SolverNonprogress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SolverNonprogress.Size = New System.Drawing.Size(228, 16)
        Me.LBL_SolverNonprogress.TabIndex = 118
        Me.LBL_SolverNonprogress.Text = "&Maximum Iterations Before Discarding Design:"
        '
        'SSTab_SpecialControls
        '
        Me.SSTab_SpecialControls.BackColor = System.Drawing.SystemColors.Control
        Me.SSTab_SpecialControls.Controls.Add(Me._FRM_TabFolder_4)
        Me.SSTab_SpecialControls.Location = New System.Drawing.Point(2, 23)
        Me.SSTab_SpecialControls.Name = "SSTab_SpecialControls"
        Me.SSTab_SpecialControls.Size = New System.Drawing.Size(768, 268)
        Me.SSTab_SpecialControls.TabIndex = 4
        Me.SSTab_SpecialControls.Text = "Special Controls"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_AdvUserDefault)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_NumericalInfo)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_AdvSetAsDefault)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_Description)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_AdvDefaults)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_AdvParams)
        Me._FRM_TabFolder_4.Controls.Add(Me.GRD_AdvancedParams)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_HTSectioning)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_SlurryParams)
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(768, 268)
        Me._FRM_TabFolder_4.TabIndex = 0
        '
        'BTN_AdvUserDefault
        '
        Me.BTN_AdvUserDefault.AutoSize = True
        Me.BTN_AdvUserDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AdvUserDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AdvUserDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AdvUserDefault.Location = New System.Drawing.Point(654, 61)
        Me.BTN_AdvUserDefault.Name = "BTN_AdvUserDefault"
        Me.BTN_AdvUserDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AdvUserDefault.Size = New System.Drawing.Size(100, 23)
        Me.BTN_AdvUserDefault.TabIndex = 98
        Me.BTN_AdvUserDefault.Text = "&User Default"
        Me.BTN_AdvUserDefault.UseVisualStyleBackColor = False
        '
        'LBL_NumericalInfo
        '
        Me.LBL_NumericalInfo.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumericalInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_NumericalInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumericalInfo.ForeColor = System.Drawing.Color.Red
        Me.LBL_NumericalInfo.Location = New System.Drawing.Point(276, 214)
        Me.LBL_NumericalInfo.Name = "LBL_NumericalInfo"
        Me.LBL_NumericalInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumericalInfo.Size = New System.Drawing.Size(482, 48)
        Me.LBL_NumericalInfo.TabIndex = 95
        Me.LBL_NumericalInfo.Text = resources.GetString("LBL_NumericalInfo.Text")
        '
        'BTN_AdvSetAsDefault
        '
        Me.BTN_AdvSetAsDefault.AutoSize = True
        Me.BTN_AdvSetAsDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AdvSetAsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AdvSetAsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AdvSetAsDefault.Location = New System.Drawing.Point(654, 90)
        Me.BTN_AdvSetAsDefault.Name = "BTN_AdvSetAsDefault"
        Me.BTN_AdvSetAsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AdvSetAsDefault.Size = New System.Drawing.Size(100, 23)
        Me.BTN_AdvSetAsDefault.TabIndex = 99
        Me.BTN_AdvSetAsDefault.Text = "&Set as Default"
        Me.BTN_AdvSetAsDefault.UseVisualStyleBackColor = False
        '
        'LBL_Description
        '
        Me.LBL_Description.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Description.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Description.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_Description.Location = New System.Drawing.Point(273, 183)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Description.Size = New System.Drawing.Size(481, 31)
        Me.LBL_Description.TabIndex = 96
        Me.LBL_Description.Text = "Description:"
        '
        'BTN_AdvDefaults
        '
        Me.BTN_AdvDefaults.AutoSize = True
        Me.BTN_AdvDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AdvDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AdvDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AdvDefaults.Location = New System.Drawing.Point(654, 32)
        Me.BTN_AdvDefaults.Name = "BTN_AdvDefaults"
        Me.BTN_AdvDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AdvDefaults.Size = New System.Drawing.Size(100, 23)
        Me.BTN_AdvDefaults.TabIndex = 97
        Me.BTN_AdvDefaults.Text = "Load &Defaults"
        Me.BTN_AdvDefaults.UseVisualStyleBackColor = False
        '
        'LBL_AdvParams
        '
        Me.LBL_AdvParams.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_AdvParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AdvParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AdvParams.Location = New System.Drawing.Point(273, 13)
        Me.LBL_AdvParams.Name = "LBL_AdvParams"
        Me.LBL_AdvParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AdvParams.Size = New System.Drawing.Size(223, 19)
        Me.LBL_AdvParams.TabIndex = 93
        Me.LBL_AdvParams.Text = "Advanced Parameter Settings:"
        '
        'GRD_AdvancedParams
        '
        Me.GRD_AdvancedParams.Cols = 3
        Me.GRD_AdvancedParams.ColumnInfo = "3,0,0,0,0,95,Columns:"
        Me.GRD_AdvancedParams.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_AdvancedParams.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_AdvancedParams.FixedCols = 0
        Me.GRD_AdvancedParams.FixedRows = 0
        Me.GRD_AdvancedParams.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_AdvancedParams.GridCollapsed = True
        Me.GRD_AdvancedParams.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_AdvancedParams.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.GRD_AdvancedParams.Location = New System.Drawing.Point(276, 32)
        Me.GRD_AdvancedParams.MouseDownCol = 0
        Me.GRD_AdvancedParams.MouseDownRow = 0
        Me.GRD_AdvancedParams.Name = "GRD_AdvancedParams"
        Me.GRD_AdvancedParams.NodeClosedPicture = Nothing
        Me.GRD_AdvancedParams.NodeOpenPicture = Nothing
        Me.GRD_AdvancedParams.OutlineCol = -1
        Me.GRD_AdvancedParams.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.GRD_AdvancedParams.Size = New System.Drawing.Size(365, 148)
        Me.GRD_AdvancedParams.TabIndex = 94
        Me.GRD_AdvancedParams.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_HTSectioning
        '
        Me.FRM_HTSectioning.Controls.Add(Me.LBL_HEXLimitation)
        Me.FRM_HTSectioning.Controls.Add(Me.TXT_NumHEXThermSections)
        Me.FRM_HTSectioning.Controls.Add(Me.LBL_NumHEXThermSections)
        Me.FRM_HTSectioning.Controls.Add(Me.TXT_NumPipeThermSections)
        Me.FRM_HTSectioning.Controls.Add(Me.LBL_NumPipeThermSections)
        Me.FRM_HTSectioning.Location = New System.Drawing.Point(9, 67)
        Me.FRM_HTSectioning.Name = "FRM_HTSectioning"
        Me.FRM_HTSectioning.Size = New System.Drawing.Size(252, 198)
        Me.FRM_HTSectioning.TabIndex = 1
        Me.FRM_HTSectioning.TabStop = False
        Me.FRM_HTSectioning.Text = "Heat Transfer Sectioning"
        '
        'LBL_HEXLimitation
        '
        Me.LBL_HEXLimitation.ForeColor = System.Drawing.Color.Blue
        Me.LBL_HEXLimitation.Location = New System.Drawing.Point(24, 73)
        Me.LBL_HEXLimitation.Name = "LBL_HEXLimitation"
        Me.LBL_HEXLimitation.Size = New System.Drawing.Size(212, 122)
        Me.LBL_HEXLimitation.TabIndex = 6
        Me.LBL_HEXLimitation.Text = "Heat exchanger thermal sectioning only works for these heat exchanger models:"
        '
        'TXT_NumHEXThermSections
        '
        Me.TXT_NumHEXThermSections.Location = New System.Drawing.Point(187, 44)
        Me.TXT_NumHEXThermSections.Name = "TXT_NumHEXThermSections"
        Me.TXT_NumHEXThermSections.Size = New System.Drawing.Size(50, 20)
        Me.TXT_NumHEXThermSections.TabIndex = 5
        '
        'LBL_NumHEXThermSections
        '
        Me.LBL_NumHEXThermSections.AutoSize = True
        Me.LBL_NumHEXThermSections.Location = New System.Drawing.Point(11, 47)
        Me.LBL_NumHEXThermSections.Name = "LBL_NumHEXThermSections"
        Me.LBL_NumHEXThermSections.Size = New System.Drawing.Size(172, 13)
        Me.LBL_NumHEXThermSections.TabIndex = 4
        Me.LBL_NumHEXThermSections.Text = "Heat Exchanger Thermal Sections:"
        '
        'TXT_NumPipeThermSections
        '
        Me.TXT_NumPipeThermSections.Location = New System.Drawing.Point(187, 19)
        Me.TXT_NumPipeThermSections.Name = "TXT_NumPipeThermSections"
        Me.TXT_NumPipeThermSections.Size = New System.Drawing.Size(50, 20)
        Me.TXT_NumPipeThermSections.TabIndex = 3
        '
        'LBL_NumPipeThermSections
        '
        Me.LBL_NumPipeThermSections.AutoSize = True
        Me.LBL_NumPipeThermSections.Location = New System.Drawing.Point(11, 22)
        Me.LBL_NumPipeThermSections.Name = "LBL_NumPipeThermSections"
        Me.LBL_NumPipeThermSections.Size = New System.Drawing.Size(116, 13)
        Me.LBL_NumPipeThermSections.TabIndex = 2
        Me.LBL_NumPipeThermSections.Text = "Pipe Thermal Sections:"
        '
        'FRM_SlurryParams
        '
        Me.FRM_SlurryParams.Controls.Add(Me.TXT_VsmMultiplier)
        Me.FRM_SlurryParams.Controls.Add(Me.LBL_VsmMultiplier)
        Me.FRM_SlurryParams.Location = New System.Drawing.Point(9, 12)
        Me.FRM_SlurryParams.Name = "FRM_SlurryParams"
        Me.FRM_SlurryParams.Size = New System.Drawing.Size(252, 49)
        Me.FRM_SlurryParams.TabIndex = 0
        Me.FRM_SlurryParams.TabStop = False
        Me.FRM_SlurryParams.Text = "Slurry Parameters"
        '
        'TXT_VsmMultiplier
        '
        Me.TXT_VsmMultiplier.Location = New System.Drawing.Point(190, 20)
        Me.TXT_VsmMultiplier.Name = "TXT_VsmMultiplier"
        Me.TXT_VsmMultiplier.Size = New System.Drawing.Size(50, 20)
        Me.TXT_VsmMultiplier.TabIndex = 1
        '
        'LBL_VsmMultiplier
        '
        Me.LBL_VsmMultiplier.AutoSize = True
        Me.LBL_VsmMultiplier.Location = New System.Drawing.Point(11, 22)
        Me.LBL_VsmMultiplier.Name = "LBL_VsmMultiplier"
        Me.LBL_VsmMultiplier.Size = New System.Drawing.Size(170, 13)
        Me.LBL_VsmMultiplier.TabIndex = 0
        Me.LBL_VsmMultiplier.Text = "Initial Velocity Guess Ratio V/Vsm:"
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(545, 342)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(110, 21)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_AppDefaults
        '
        Me.BTN_AppDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_AppDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AppDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AppDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AppDefaults.Location = New System.Drawing.Point(545, 315)
        Me.BTN_AppDefaults.Name = "BTN_AppDefaults"
        Me.BTN_AppDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AppDefaults.Size = New System.Drawing.Size(110, 21)
        Me.BTN_AppDefaults.TabIndex = 2
        Me.BTN_AppDefaults.Text = "Arrow &Defaults"
        Me.BTN_AppDefaults.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(673, 342)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(110, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(673, 315)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(110, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_SameAsParent
        '
        Me.BTN_SameAsParent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SameAsParent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SameAsParent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SameAsParent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SameAsParent.Location = New System.Drawing.Point(11, 339)
        Me.BTN_SameAsParent.Name = "BTN_SameAsParent"
        Me.BTN_SameAsParent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SameAsParent.Size = New System.Drawing.Size(119, 21)
        Me.BTN_SameAsParent.TabIndex = 6
        Me.BTN_SameAsParent.Text = "Same As Paren&t    "
        Me.BTN_SameAsParent.UseVisualStyleBackColor = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(687, 312)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 121
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'cmData
        '
        Me.cmData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSolutionMethodData, Me.mToleranceData, Me.mRelaxationData, Me.mMaximumIterationData, Me.mTemperatureLimitData, Me.mOtherData, Me.mAdvancedData, Me.ToolStripSeparator1, Me.mAllData})
        Me.cmData.Name = "cmData"
        Me.cmData.Size = New System.Drawing.Size(203, 186)
        '
        'mSolutionMethodData
        '
        Me.mSolutionMethodData.Name = "mSolutionMethodData"
        Me.mSolutionMethodData.Size = New System.Drawing.Size(202, 22)
        Me.mSolutionMethodData.Text = "Solution Method Data"
        '
        'mToleranceData
        '
        Me.mToleranceData.Name = "mToleranceData"
        Me.mToleranceData.Size = New System.Drawing.Size(202, 22)
        Me.mToleranceData.Text = "Tolerance Data"
        '
        'mRelaxationData
        '
        Me.mRelaxationData.Name = "mRelaxationData"
        Me.mRelaxationData.Size = New System.Drawing.Size(202, 22)
        Me.mRelaxationData.Text = "Relaxation Data"
        '
        'mMaximumIterationData
        '
        Me.mMaximumIterationData.Name = "mMaximumIterationData"
        Me.mMaximumIterationData.Size = New System.Drawing.Size(202, 22)
        Me.mMaximumIterationData.Text = "Maximum Iteration Data"
        '
        'mTemperatureLimitData
        '
        Me.mTemperatureLimitData.Name = "mTemperatureLimitData"
        Me.mTemperatureLimitData.Size = New System.Drawing.Size(202, 22)
        Me.mTemperatureLimitData.Text = "Temperature Limit Data"
        '
        'mOtherData
        '
        Me.mOtherData.Name = "mOtherData"
        Me.mOtherData.Size = New System.Drawing.Size(202, 22)
        Me.mOtherData.Text = "Other Data"
        '
        'mAdvancedData
        '
        Me.mAdvancedData.Name = "mAdvancedData"
        Me.mAdvancedData.Size = New System.Drawing.Size(202, 22)
        Me.mAdvancedData.Text = "Advanced Setting Data"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(199, 6)
        '
        'mAllData
        '
        Me.mAllData.Name = "mAllData"
        Me.mAllData.Size = New System.Drawing.Size(202, 22)
        Me.mAllData.Text = "All Data"
        '
        'SolutionControlForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(793, 372)
        Me.ControlBox = False
        Me.Controls.Add(Me.PIC_ButtonImage)
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.BTN_UserDefault)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_AppDefaults)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_SameAsParent)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(169, 151)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SolutionControlForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Solution Control"
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab.ResumeLayout(False)
        Me.SSTab_SolutionMethod.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        Me.FRM_Control.ResumeLayout(False)
        Me.FRM_Control.PerformLayout()
        Me.SSTab_Tolerance.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_SSPulTol.ResumeLayout(False)
        Me.FRM_SSPulTol.PerformLayout()
        Me.FRM_EnthalpyTolerance.ResumeLayout(False)
        Me.FRM_EnthalpyTolerance.PerformLayout()
        Me.FRM_ConcentrationTolerance.ResumeLayout(False)
        Me.FRM_ConcentrationTolerance.PerformLayout()
        Me.FRM_Flowrate.ResumeLayout(False)
        Me.FRM_Flowrate.PerformLayout()
        Me.FRM_Pressure.ResumeLayout(False)
        Me.FRM_Pressure.PerformLayout()
        Me.SSTab_General.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_MaxIterations.ResumeLayout(False)
        Me.FRM_MaxIterations.PerformLayout()
        Me.FRM_GlobalPressureLimits.ResumeLayout(False)
        Me.FRM_GlobalPressureLimits.PerformLayout()
        Me.FRM_LocalIteration.ResumeLayout(False)
        Me.FRM_LocalIteration.PerformLayout()
        Me.FRM_MatrixMethod.ResumeLayout(False)
        Me.FRM_Relax.ResumeLayout(False)
        Me.FRM_Relax.PerformLayout()
        Me.FRM_GlobalTemperatureLimits.ResumeLayout(False)
        Me.FRM_GlobalTemperatureLimits.PerformLayout()
        Me.FRM_Disable.ResumeLayout(False)
        Me.SSTab_OptimizationSpecific.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me.FRM_SolverNonprogress.ResumeLayout(False)
        Me.FRM_SolverNonprogress.PerformLayout()
        Me.SSTab_SpecialControls.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me._FRM_TabFolder_4.PerformLayout()
        CType(Me.GRD_AdvancedParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_HTSectioning.ResumeLayout(False)
        Me.FRM_HTSectioning.PerformLayout()
        Me.FRM_SlurryParams.ResumeLayout(False)
        Me.FRM_SlurryParams.PerformLayout()
        Me.cmData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
