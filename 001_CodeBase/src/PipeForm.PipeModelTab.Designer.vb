Partial Class PipeForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		'Required by the Windows Form Designer
		components = New System.ComponentModel.Container()
		ToolTip1 = New System.Windows.Forms.ToolTip(components)
		BTN_SameAsPrev = New System.Windows.Forms.Button
		BTN_SetColors = New System.Windows.Forms.Button
		TAB_Specs = New C1.Win.C1Command.C1DockingTab
		TAB_PipeModel = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_0 = New System.Windows.Forms.Panel
		FRM_Wavespeed = New System.Windows.Forms.GroupBox
		CMB_RestraintType = New AFTComboBox
		TXT_C1 = New System.Windows.Forms.TextBox
		OPT_Wavespeed_User = New System.Windows.Forms.RadioButton
		OPT_Wavespeed_Calculated = New System.Windows.Forms.RadioButton
		TXT_Wavespeed = New System.Windows.Forms.TextBox
		CMB_WavespeedUnits = New AFTComboBox
		LBL_RestraintType = New System.Windows.Forms.Label
		LBL_C1 = New System.Windows.Forms.Label
		LBL_Wavespeed = New System.Windows.Forms.Label
		FRM_Size = New System.Windows.Forms.GroupBox
		TXT_ModulusElasticity = New System.Windows.Forms.TextBox
		CMB_ModulusElasticityUnits = New AFTComboBox
		TXT_WallThickness = New System.Windows.Forms.TextBox
		CMB_WallThicknessUnits = New AFTComboBox
		TXT_PoissonRatio = New System.Windows.Forms.TextBox
		CHK_Scaling = New System.Windows.Forms.CheckBox
		TXT_ScalingFactor = New System.Windows.Forms.TextBox
		CMB_Material = New AFTComboBox
		CMB_NonCylinder1Units = New AFTComboBox
		TXT_NonCylinder1 = New System.Windows.Forms.TextBox
		CMB_NonCylinder2Units = New AFTComboBox
		TXT_NonCylinder2 = New System.Windows.Forms.TextBox
		CMB_Size = New AFTComboBox
		CMB_Type = New AFTComboBox
		CMB_Geometry = New AFTComboBox
		TXT_InnerDiameter = New System.Windows.Forms.TextBox
		CMB_InnerDiameterUnits = New AFTComboBox
		LBL_WallThickness = New System.Windows.Forms.Label
		LBL_ModulusElasticity = New System.Windows.Forms.Label
		LBL_PoissonRatio = New System.Windows.Forms.Label
		LBL_Scaling2 = New System.Windows.Forms.Label
		LBL_Material = New System.Windows.Forms.Label
		LBL_NonCylinder2 = New System.Windows.Forms.Label
		LBL_NonCylinder1 = New System.Windows.Forms.Label
		LBL_Size = New System.Windows.Forms.Label
		LBL_Type = New System.Windows.Forms.Label
		LBL_Geometry = New System.Windows.Forms.Label
		LBL_InnerDiameter = New System.Windows.Forms.Label
		FRM_Friction = New System.Windows.Forms.GroupBox
		FRM_FrictionDatabase = New System.Windows.Forms.GroupBox
		CMB_FrictionDatabase = New AFTComboBox
		OPT_FrictionDatabase_Unspecified = New System.Windows.Forms.RadioButton
		OPT_FrictionDatabase_Database = New System.Windows.Forms.RadioButton
		BTN_LoadDefaultFrictionDataSet = New System.Windows.Forms.Button
		CMB_FrictionUnits = New AFTComboBox
		TXT_Friction = New System.Windows.Forms.TextBox
		CMB_FrictionType = New AFTComboBox
		FRM_Length = New System.Windows.Forms.GroupBox
		TXT_Length = New System.Windows.Forms.TextBox
		CMB_Length = New AFTComboBox
		TAB_FittingsAndLosses = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_1 = New System.Windows.Forms.Panel
		BTN_ClearAllEquivLength = New System.Windows.Forms.Button
		LBL_TotalEquivLength_Units = New System.Windows.Forms.Label
		LBL_AdditionalEquivLength_Units = New System.Windows.Forms.Label
		BTN_Losses = New System.Windows.Forms.Button
		TXT_EquivLength_Total = New System.Windows.Forms.TextBox
		LBL_EquivLength_Total = New System.Windows.Forms.Label
		TXT_EquivLength_User = New System.Windows.Forms.TextBox
		LBL_EquivLength_User = New System.Windows.Forms.Label
		GRD_Equivalent_Lengths = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		LBL_PlusDynamicLosses = New System.Windows.Forms.Label
		TXT_TotalLosses = New System.Windows.Forms.TextBox
		LST_Summary = New AFTListBox
		LBL_TotalHeader = New System.Windows.Forms.Label
		LBL_QuantityTitle = New System.Windows.Forms.Label
		LBL_KTitle = New System.Windows.Forms.Label
		LBL_ComponentTitle = New System.Windows.Forms.Label
		FRM_Abbreviations = New System.Windows.Forms.Panel
		LBL_Abbreviations_D_Po = New System.Windows.Forms.Label
		LBL_Abbreviations_Crane_Idelchik_Miller = New System.Windows.Forms.Label
		LBL_Abbreviations_C_I_M = New System.Windows.Forms.Label
		LBL_Abbreviations_AreaRatio_Deg = New System.Windows.Forms.Label
		LBL_Abbreviations_AR_Deg = New System.Windows.Forms.Label
		LBL_Abbreviations_Dia_PctOpen = New System.Windows.Forms.Label
		LBL_Abbreviations = New System.Windows.Forms.Label
		LBL_EquivLength_Units = New System.Windows.Forms.Label
		TAB_HeatTransfer = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_2 = New System.Windows.Forms.Panel
		FRM_Insulation = New System.Windows.Forms.Panel
		CMB_InsulationType = New AFTComboBox
		CMB_InsulationDataName = New AFTComboBox
		CMB_InsulationDataSource = New AFTComboBox
		CMB_InsulationThicknessUnits = New AFTComboBox
		TXT_InsulationThickness = New System.Windows.Forms.TextBox
		LBL_InsulationThickness = New System.Windows.Forms.Label
		LBL_InsulationDataName = New System.Windows.Forms.Label
		LBL_InsulationDataSource = New System.Windows.Forms.Label
		LBL_InsulationType = New System.Windows.Forms.Label
		FRM_HeatTransfer = New System.Windows.Forms.Panel
		TXT_HeatFlux = New System.Windows.Forms.TextBox
		CMB_HeatFluxUnits = New AFTComboBox
		LBL_HeatFlux = New System.Windows.Forms.Label
		CMB_HeatTransferModel = New AFTComboBox
		TXT_TAmb = New System.Windows.Forms.TextBox
		CMB_ConvectionCoefficientUnits = New AFTComboBox
		CMB_TAmbUnits = New AFTComboBox
		CMB_ConductivityUnits = New AFTComboBox
		CMB_ResistanceGeometry = New AFTComboBox
		CMB_ThicknessUnits = New AFTComboBox
		CMB_NumInsulations = New AFTComboBox
		BTN_LoadDefaultheatTransferData = New System.Windows.Forms.Button
		GRD_HeatTransfer = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		LBL_InternalInsulation = New System.Windows.Forms.Label
		LBL_ConvectionCoefficient = New System.Windows.Forms.Label
		LBL_AmbientTemperature = New System.Windows.Forms.Label
		LBL_HeatTransferModel = New System.Windows.Forms.Label
		LBL_Conductivity = New System.Windows.Forms.Label
		LBL_Resistance = New System.Windows.Forms.Label
		LBL_Thickness = New System.Windows.Forms.Label
		LBL_NumInsulations = New System.Windows.Forms.Label
		TXT_HTAreaRatio = New System.Windows.Forms.TextBox
		LBL_HTAreaRatio = New System.Windows.Forms.Label
		TAB_FluidProperties = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_3 = New System.Windows.Forms.Panel
		BTN_InfoVolBalance = New System.Windows.Forms.Button
		LBL_FluidPropInfo = New System.Windows.Forms.Label
		TXT_ViscosityData = New System.Windows.Forms.TextBox
		BTN_FluidProperties = New System.Windows.Forms.Button
		GRD_Fluid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_4 = New System.Windows.Forms.Panel
		Label3 = New System.Windows.Forms.Label
		BTN_DAInvert = New System.Windows.Forms.Button
		BTN_DAAll = New System.Windows.Forms.Button
		BTN_DANone = New System.Windows.Forms.Button
		BTN_DAManager = New System.Windows.Forms.Button
		LST_DesignAlerts = New AFTCheckedListBox
		TAB_Optional = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_5 = New System.Windows.Forms.Panel
		FRM_RefPressure = New System.Windows.Forms.GroupBox
		CMB_RefPressureUpDown = New AFTComboBox
		OPT_RefPressure_Pressure = New System.Windows.Forms.RadioButton
		OPT_RefPressure_Head = New System.Windows.Forms.RadioButton
		CMB_RefPressureUnits = New AFTComboBox
		TXT_RefPressure = New System.Windows.Forms.TextBox
		CHK_PartiallyFull = New System.Windows.Forms.CheckBox
		FRM_PartiallyFull = New System.Windows.Forms.GroupBox
		TXT_PartiallyFull = New System.Windows.Forms.TextBox
		LBL_PartiallyFullExplanation = New System.Windows.Forms.Label
		LBL_PartiallyFull = New System.Windows.Forms.Label
		CHK_UsePipeElev = New System.Windows.Forms.CheckBox
		FRM_PipeElev = New System.Windows.Forms.GroupBox
		BTN_ShowElevGraph = New System.Windows.Forms.Button
		PIC_ButtonImage = New System.Windows.Forms.PictureBox
		BTN_EditElevGrid = New System.Windows.Forms.Button
		CMB_ElevationUnits = New AFTComboBox
		CMB_NumIntermediateElevations = New AFTComboBox
		GRD_PipeElev = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		LBL_ElevationUnits = New System.Windows.Forms.Label
		LBL_NumIntermediateElevations = New System.Windows.Forms.Label
		FRM_ParallelPipes = New System.Windows.Forms.GroupBox
		TXT_ParallelPipes = New System.Windows.Forms.TextBox
		LBL_ParallelPipes = New System.Windows.Forms.Label
		FRM_SizeColor = New System.Windows.Forms.GroupBox
		FRM_PipeLineSize = New System.Windows.Forms.GroupBox
		Lin_Sample = New System.Windows.Forms.Label
		CMB_PipeThickness = New AFTComboBox
		LBL_Sample = New System.Windows.Forms.Label
		LBL_PipeThickness = New System.Windows.Forms.Label
		OPT_SizeDefaults_Customize = New System.Windows.Forms.RadioButton
		OPT_SizeDefaults_Workspace = New System.Windows.Forms.RadioButton
		FRM_Color = New System.Windows.Forms.Panel
		FRM_PipeLineColor = New System.Windows.Forms.GroupBox
		LBL_PipeLineColor = New System.Windows.Forms.Label
		LBL_PipeColor = New System.Windows.Forms.Label
		OPT_ColorDefaults_Workspace = New System.Windows.Forms.RadioButton
		OPT_ColorDefaults_Customize = New System.Windows.Forms.RadioButton
		FRM_InitialFlow = New System.Windows.Forms.GroupBox
		CMB_InitialFlowUnits = New AFTComboBox
		TXT_InitialFlow = New System.Windows.Forms.TextBox
		CMB_FlowParameterType = New AFTComboBox
		FRM_SpecialCondition = New System.Windows.Forms.GroupBox
		OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton
		OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
		FRM_Design = New System.Windows.Forms.GroupBox
		TXT_DesignFactorHeatTransfer = New System.Windows.Forms.TextBox
		TXT_DesignFactorPipeLosses = New System.Windows.Forms.TextBox
		TXT_DesignFactorPipe = New System.Windows.Forms.TextBox
		LBL_DesignFactorHeatTransfer = New System.Windows.Forms.Label
		LBL_DesignFactorPipeLosses = New System.Windows.Forms.Label
		LBL_DesignFactorPipe = New System.Windows.Forms.Label
		FRM_Display = New System.Windows.Forms.GroupBox
		CHK_DisplaySize = New System.Windows.Forms.CheckBox
		CHK_DisplaySchedule = New System.Windows.Forms.CheckBox
		CHK_DisplayNumber = New System.Windows.Forms.CheckBox
		CHK_DisplayName = New System.Windows.Forms.CheckBox
		FRM_SpecialLoss = New System.Windows.Forms.GroupBox
		Label2 = New System.Windows.Forms.Label
		Label1 = New System.Windows.Forms.Label
		TXT_AngleUpstream = New System.Windows.Forms.TextBox
		CHK_UseStaticDownstream = New System.Windows.Forms.CheckBox
		TXT_AngleDownstream = New System.Windows.Forms.TextBox
		OPT_UpstreamSpecialLoss_None = New System.Windows.Forms.RadioButton
		OPT_UpstreamSpecialLoss_UseStaticPress = New System.Windows.Forms.RadioButton
		OPT_UpstreamSpecialLoss_UseMomentumMix = New System.Windows.Forms.RadioButton
		LBL_AngleUpstream = New System.Windows.Forms.Label
		LBL_AngleDownstream = New System.Windows.Forms.Label
		TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_6 = New System.Windows.Forms.Panel
		BTN_SelectConstraint_Invert = New System.Windows.Forms.Button
		BTN_SelectConstraint_All = New System.Windows.Forms.Button
		BTN_SelectConstraint_None = New System.Windows.Forms.Button
		LST_CostsInfo = New AFTListBox
		BTN_SetPipeCost = New System.Windows.Forms.Button
		FRM_Linking = New System.Windows.Forms.GroupBox
		CMB_LinkDependentToPipe = New AFTComboBox
		OPT_Linking_DependentDesignCase = New System.Windows.Forms.RadioButton
		OPT_Linking_LinkToPipe = New System.Windows.Forms.RadioButton
		OPT_Linking_LinkBasis = New System.Windows.Forms.RadioButton
		OPT_Linking_NoLink = New System.Windows.Forms.RadioButton
		CMB_LinkToPipe = New AFTComboBox
		BTN_SizingSummary = New System.Windows.Forms.Button
		BTN_Constraints = New System.Windows.Forms.Button
		FRM_Sizing = New System.Windows.Forms.GroupBox
		CHK_ZeroInitialCost = New System.Windows.Forms.CheckBox
		BTN_ZeroCostInfo = New System.Windows.Forms.Button
		FRM_Cost = New System.Windows.Forms.Panel
		PNL_SizeLineGraphic = New AFTPanel
		OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
		OPT_IncludeCost_ReportOnly = New System.Windows.Forms.RadioButton
		OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
		OPT_Optimize_Optimize = New System.Windows.Forms.RadioButton
		OPT_Optimize_DoNotOptimize = New System.Windows.Forms.RadioButton
		LST_Constraints = New AFTCheckedListBox
		LST_SizeRanges = New AFTListBox
		LBL_Constraints = New System.Windows.Forms.Label
		LBL_CostDBDesc = New System.Windows.Forms.Label
		LBL_SizeRange = New System.Windows.Forms.Label
		TAB_Notes = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_7 = New System.Windows.Forms.Panel
		BTN_ClearText = New System.Windows.Forms.Button
		TXT_Notes = New System.Windows.Forms.TextBox
		TAB_Status = New C1.Win.C1Command.C1DockingTabPage
		_FRM_TabFolder_8 = New System.Windows.Forms.Panel
		LST_Undefined = New AFTListBox
		LBL_Undefined = New System.Windows.Forms.Label
		CMB_SameAs = New AFTComboBox
		BTN_Jump = New System.Windows.Forms.Button
		CMB_Name = New AFTComboBox
		FRM_Junctions = New System.Windows.Forms.GroupBox
		LBL_ConnectedJct_Upstream = New System.Windows.Forms.Label
		LBL_ConnectedJct_Downstream = New System.Windows.Forms.Label
		LBL_Downstream = New System.Windows.Forms.Label
		LBL_Upstream = New System.Windows.Forms.Label
		BTN_Help = New System.Windows.Forms.Button
		TXT_PipeNumber = New System.Windows.Forms.TextBox
		BTN_Cancel = New System.Windows.Forms.Button
		BTN_OK = New System.Windows.Forms.Button
		LBL_ReadOnly = New System.Windows.Forms.Label
		LBL_SameAs = New System.Windows.Forms.Label
		LBL_Name = New System.Windows.Forms.Label
		LBL_PipeNumber = New System.Windows.Forms.Label
		mEditGrid = New System.Windows.Forms.ContextMenuStrip(components)
		mPaste = New System.Windows.Forms.ToolStripMenuItem
		mClear = New System.Windows.Forms.ToolStripMenuItem
		mImport = New System.Windows.Forms.ToolStripMenuItem
		mCopy = New System.Windows.Forms.ToolStripMenuItem
		CType(TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
		TAB_Specs.SuspendLayout()
		TAB_PipeModel.SuspendLayout()
		_FRM_TabFolder_0.SuspendLayout()
		FRM_Wavespeed.SuspendLayout()
		FRM_Size.SuspendLayout()
		FRM_Friction.SuspendLayout()
		FRM_FrictionDatabase.SuspendLayout()
		FRM_Length.SuspendLayout()
		TAB_FittingsAndLosses.SuspendLayout()
		_FRM_TabFolder_1.SuspendLayout()
		CType(GRD_Equivalent_Lengths, System.ComponentModel.ISupportInitialize).BeginInit()
		FRM_Abbreviations.SuspendLayout()
		TAB_HeatTransfer.SuspendLayout()
		_FRM_TabFolder_2.SuspendLayout()
		FRM_Insulation.SuspendLayout()
		FRM_HeatTransfer.SuspendLayout()
		CType(GRD_HeatTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
		TAB_FluidProperties.SuspendLayout()
		_FRM_TabFolder_3.SuspendLayout()
		CType(GRD_Fluid, System.ComponentModel.ISupportInitialize).BeginInit()
		TAB_DesignAlerts.SuspendLayout()
		_FRM_TabFolder_4.SuspendLayout()
		TAB_Optional.SuspendLayout()
		_FRM_TabFolder_5.SuspendLayout()
		FRM_RefPressure.SuspendLayout()
		FRM_PartiallyFull.SuspendLayout()
		FRM_PipeElev.SuspendLayout()
		CType(PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(GRD_PipeElev, System.ComponentModel.ISupportInitialize).BeginInit()
		FRM_ParallelPipes.SuspendLayout()
		FRM_SizeColor.SuspendLayout()
		FRM_PipeLineSize.SuspendLayout()
		FRM_Color.SuspendLayout()
		FRM_PipeLineColor.SuspendLayout()
		FRM_InitialFlow.SuspendLayout()
		FRM_SpecialCondition.SuspendLayout()
		FRM_Design.SuspendLayout()
		FRM_Display.SuspendLayout()
		FRM_SpecialLoss.SuspendLayout()
		TAB_Sizing.SuspendLayout()
		_FRM_TabFolder_6.SuspendLayout()
		FRM_Linking.SuspendLayout()
		FRM_Sizing.SuspendLayout()
		FRM_Cost.SuspendLayout()
		TAB_Notes.SuspendLayout()
		_FRM_TabFolder_7.SuspendLayout()
		TAB_Status.SuspendLayout()
		_FRM_TabFolder_8.SuspendLayout()
		FRM_Junctions.SuspendLayout()
		mEditGrid.SuspendLayout()
		Me.SuspendLayout()
		'
		'BTN_SameAsPrev
		'
		Me.BTN_SameAsPrev.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SameAsPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SameAsPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SameAsPrev.Location = New System.Drawing.Point(388, 59)
		Me.BTN_SameAsPrev.Name = "BTN_SameAsPrev"
		Me.BTN_SameAsPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SameAsPrev.Size = New System.Drawing.Size(92, 21)
		Me.BTN_SameAsPrev.TabIndex = 10
		Me.BTN_SameAsPrev.Text = "Copy Previous..."
		Me.ToolTip1.SetToolTip(Me.BTN_SameAsPrev, "Copy Data From Previous Pipe")
		Me.BTN_SameAsPrev.UseVisualStyleBackColor = False
		'
		'BTN_SetColors
		'
		Me.BTN_SetColors.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SetColors.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SetColors.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SetColors.Image = My.Resources.Resources.renvevia16_Color_Mode_Spot_Color
		Me.BTN_SetColors.Location = New System.Drawing.Point(161, 15)
		Me.BTN_SetColors.Name = "BTN_SetColors"
		Me.BTN_SetColors.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SetColors.Size = New System.Drawing.Size(20, 20)
		Me.BTN_SetColors.TabIndex = 143
		Me.ToolTip1.SetToolTip(Me.BTN_SetColors, "Select Color")
		Me.BTN_SetColors.UseVisualStyleBackColor = False
		'
		'TAB_Specs
		'
		Me.TAB_Specs.Controls.Add(TAB_PipeModel)
		Me.TAB_Specs.Controls.Add(TAB_FittingsAndLosses)
		Me.TAB_Specs.Controls.Add(TAB_HeatTransfer)
		Me.TAB_Specs.Controls.Add(TAB_FluidProperties)
		Me.TAB_Specs.Controls.Add(TAB_DesignAlerts)
		Me.TAB_Specs.Controls.Add(TAB_Optional)
		Me.TAB_Specs.Controls.Add(TAB_Sizing)
		Me.TAB_Specs.Controls.Add(TAB_Notes)
		Me.TAB_Specs.Controls.Add(TAB_Status)
		Me.TAB_Specs.Location = New System.Drawing.Point(10, 114)
		Me.TAB_Specs.Name = "TAB_Specs"
		Me.TAB_Specs.SelectedIndex = 3
		Me.TAB_Specs.Size = New System.Drawing.Size(775, 395)
		Me.TAB_Specs.TabIndex = 11
		Me.TAB_Specs.TabsSpacing = 0
		Me.TAB_Specs.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
		Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
		Me.TAB_Specs.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
		'
		'TAB_PipeModel
		'
		Me.TAB_PipeModel.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_PipeModel.Controls.Add(Me._FRM_TabFolder_0)
		Me.TAB_PipeModel.Location = New System.Drawing.Point(2, 25)
		Me.TAB_PipeModel.Name = "TAB_PipeModel"
		Me.TAB_PipeModel.Size = New System.Drawing.Size(771, 368)
		Me.TAB_PipeModel.TabIndex = 0
		Me.TAB_PipeModel.Text = "  Pipe Mode&l  "
		'
		'_FRM_TabFolder_0
		'
		Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Wavespeed)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Size)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Friction)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Length)
		Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
		Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_0.Size = New System.Drawing.Size(771, 368)
		Me._FRM_TabFolder_0.TabIndex = 12
		Me._FRM_TabFolder_0.Text = "Frame1"
		'
		'FRM_Wavespeed
		'
		Me.FRM_Wavespeed.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Wavespeed.Controls.Add(Me.CMB_RestraintType)
		Me.FRM_Wavespeed.Controls.Add(Me.TXT_C1)
		Me.FRM_Wavespeed.Controls.Add(Me.OPT_Wavespeed_User)
		Me.FRM_Wavespeed.Controls.Add(Me.OPT_Wavespeed_Calculated)
		Me.FRM_Wavespeed.Controls.Add(Me.TXT_Wavespeed)
		Me.FRM_Wavespeed.Controls.Add(Me.CMB_WavespeedUnits)
		Me.FRM_Wavespeed.Controls.Add(Me.LBL_RestraintType)
		Me.FRM_Wavespeed.Controls.Add(Me.LBL_C1)
		Me.FRM_Wavespeed.Controls.Add(Me.LBL_Wavespeed)
		Me.FRM_Wavespeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Wavespeed.Location = New System.Drawing.Point(357, 64)
		Me.FRM_Wavespeed.Name = "FRM_Wavespeed"
		Me.FRM_Wavespeed.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Wavespeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Wavespeed.Size = New System.Drawing.Size(339, 161)
		Me.FRM_Wavespeed.TabIndex = 206
		Me.FRM_Wavespeed.TabStop = False
		Me.FRM_Wavespeed.Text = "Wavespeed"
		'
		'CMB_RestraintType
		'
		Me.CMB_RestraintType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_RestraintType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_RestraintType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RestraintType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_RestraintType.Location = New System.Drawing.Point(89, 60)
		Me.CMB_RestraintType.Name = "CMB_RestraintType"
		Me.CMB_RestraintType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_RestraintType.Size = New System.Drawing.Size(231, 21)
		Me.CMB_RestraintType.TabIndex = 212
		'
		'TXT_C1
		'
		Me.TXT_C1.AcceptsReturn = True
		Me.TXT_C1.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_C1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_C1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_C1.Location = New System.Drawing.Point(89, 91)
		Me.TXT_C1.MaxLength = 0
		Me.TXT_C1.Name = "TXT_C1"
		Me.TXT_C1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_C1.Size = New System.Drawing.Size(56, 20)
		Me.TXT_C1.TabIndex = 211
		'
		'OPT_Wavespeed_User
		'
		Me.OPT_Wavespeed_User.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Wavespeed_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Wavespeed_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Wavespeed_User.Location = New System.Drawing.Point(12, 19)
		Me.OPT_Wavespeed_User.Name = "OPT_Wavespeed_User"
		Me.OPT_Wavespeed_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Wavespeed_User.Size = New System.Drawing.Size(227, 17)
		Me.OPT_Wavespeed_User.TabIndex = 210
		Me.OPT_Wavespeed_User.TabStop = True
		Me.OPT_Wavespeed_User.Tag = "0"
		Me.OPT_Wavespeed_User.Text = "User Spe&cified Wavespeed"
		Me.OPT_Wavespeed_User.UseVisualStyleBackColor = False
		'
		'OPT_Wavespeed_Calculated
		'
		Me.OPT_Wavespeed_Calculated.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Wavespeed_Calculated.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Wavespeed_Calculated.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Wavespeed_Calculated.Location = New System.Drawing.Point(12, 37)
		Me.OPT_Wavespeed_Calculated.Name = "OPT_Wavespeed_Calculated"
		Me.OPT_Wavespeed_Calculated.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Wavespeed_Calculated.Size = New System.Drawing.Size(150, 17)
		Me.OPT_Wavespeed_Calculated.TabIndex = 209
		Me.OPT_Wavespeed_Calculated.TabStop = True
		Me.OPT_Wavespeed_Calculated.Tag = "1"
		Me.OPT_Wavespeed_Calculated.Text = "&Calculated Wavespeed"
		Me.OPT_Wavespeed_Calculated.UseVisualStyleBackColor = False
		'
		'TXT_Wavespeed
		'
		Me.TXT_Wavespeed.AcceptsReturn = True
		Me.TXT_Wavespeed.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Wavespeed.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Wavespeed.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Wavespeed.Location = New System.Drawing.Point(89, 122)
		Me.TXT_Wavespeed.MaxLength = 0
		Me.TXT_Wavespeed.Name = "TXT_Wavespeed"
		Me.TXT_Wavespeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Wavespeed.Size = New System.Drawing.Size(75, 20)
		Me.TXT_Wavespeed.TabIndex = 208
		'
		'CMB_WavespeedUnits
		'
		Me.CMB_WavespeedUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_WavespeedUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_WavespeedUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_WavespeedUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_WavespeedUnits.Location = New System.Drawing.Point(168, 122)
		Me.CMB_WavespeedUnits.Name = "CMB_WavespeedUnits"
		Me.CMB_WavespeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_WavespeedUnits.Size = New System.Drawing.Size(106, 21)
		Me.CMB_WavespeedUnits.TabIndex = 207
		'
		'LBL_RestraintType
		'
		Me.LBL_RestraintType.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_RestraintType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_RestraintType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_RestraintType.Location = New System.Drawing.Point(9, 65)
		Me.LBL_RestraintType.Name = "LBL_RestraintType"
		Me.LBL_RestraintType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_RestraintType.Size = New System.Drawing.Size(75, 14)
		Me.LBL_RestraintType.TabIndex = 215
		Me.LBL_RestraintType.Text = "Pipe Support:"
		Me.LBL_RestraintType.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_C1
		'
		Me.LBL_C1.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_C1.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_C1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_C1.Location = New System.Drawing.Point(45, 95)
		Me.LBL_C1.Name = "LBL_C1"
		Me.LBL_C1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_C1.Size = New System.Drawing.Size(39, 14)
		Me.LBL_C1.TabIndex = 214
		Me.LBL_C1.Text = "c1:"
		Me.LBL_C1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_Wavespeed
		'
		Me.LBL_Wavespeed.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Wavespeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Wavespeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Wavespeed.Location = New System.Drawing.Point(11, 125)
		Me.LBL_Wavespeed.Name = "LBL_Wavespeed"
		Me.LBL_Wavespeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Wavespeed.Size = New System.Drawing.Size(73, 14)
		Me.LBL_Wavespeed.TabIndex = 213
		Me.LBL_Wavespeed.Text = "&Wavespeed:"
		Me.LBL_Wavespeed.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FRM_Size
		'
		Me.FRM_Size.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Size.Controls.Add(Me.TXT_ModulusElasticity)
		Me.FRM_Size.Controls.Add(Me.CMB_ModulusElasticityUnits)
		Me.FRM_Size.Controls.Add(Me.TXT_WallThickness)
		Me.FRM_Size.Controls.Add(Me.CMB_WallThicknessUnits)
		Me.FRM_Size.Controls.Add(Me.TXT_PoissonRatio)
		Me.FRM_Size.Controls.Add(Me.CHK_Scaling)
		Me.FRM_Size.Controls.Add(Me.TXT_ScalingFactor)
		Me.FRM_Size.Controls.Add(Me.CMB_Material)
		Me.FRM_Size.Controls.Add(Me.CMB_NonCylinder1Units)
		Me.FRM_Size.Controls.Add(Me.TXT_NonCylinder1)
		Me.FRM_Size.Controls.Add(Me.CMB_NonCylinder2Units)
		Me.FRM_Size.Controls.Add(Me.TXT_NonCylinder2)
		Me.FRM_Size.Controls.Add(Me.CMB_Size)
		Me.FRM_Size.Controls.Add(Me.CMB_Type)
		Me.FRM_Size.Controls.Add(Me.CMB_Geometry)
		Me.FRM_Size.Controls.Add(Me.TXT_InnerDiameter)
		Me.FRM_Size.Controls.Add(Me.CMB_InnerDiameterUnits)
		Me.FRM_Size.Controls.Add(Me.LBL_WallThickness)
		Me.FRM_Size.Controls.Add(Me.LBL_ModulusElasticity)
		Me.FRM_Size.Controls.Add(Me.LBL_PoissonRatio)
		Me.FRM_Size.Controls.Add(Me.LBL_Scaling2)
		Me.FRM_Size.Controls.Add(Me.LBL_Material)
		Me.FRM_Size.Controls.Add(Me.LBL_NonCylinder2)
		Me.FRM_Size.Controls.Add(Me.LBL_NonCylinder1)
		Me.FRM_Size.Controls.Add(Me.LBL_Size)
		Me.FRM_Size.Controls.Add(Me.LBL_Type)
		Me.FRM_Size.Controls.Add(Me.LBL_Geometry)
		Me.FRM_Size.Controls.Add(Me.LBL_InnerDiameter)
		Me.FRM_Size.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Size.Location = New System.Drawing.Point(17, 12)
		Me.FRM_Size.Name = "FRM_Size"
		Me.FRM_Size.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Size.Size = New System.Drawing.Size(326, 282)
		Me.FRM_Size.TabIndex = 13
		Me.FRM_Size.TabStop = False
		Me.FRM_Size.Text = "Size"
		'
		'TXT_ModulusElasticity
		'
		Me.TXT_ModulusElasticity.AcceptsReturn = True
		Me.TXT_ModulusElasticity.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_ModulusElasticity.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_ModulusElasticity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_ModulusElasticity.Location = New System.Drawing.Point(134, 234)
		Me.TXT_ModulusElasticity.MaxLength = 0
		Me.TXT_ModulusElasticity.Name = "TXT_ModulusElasticity"
		Me.TXT_ModulusElasticity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_ModulusElasticity.Size = New System.Drawing.Size(78, 20)
		Me.TXT_ModulusElasticity.TabIndex = 220
		'
		'CMB_ModulusElasticityUnits
		'
		Me.CMB_ModulusElasticityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ModulusElasticityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ModulusElasticityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ModulusElasticityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ModulusElasticityUnits.Location = New System.Drawing.Point(216, 234)
		Me.CMB_ModulusElasticityUnits.Name = "CMB_ModulusElasticityUnits"
		Me.CMB_ModulusElasticityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ModulusElasticityUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_ModulusElasticityUnits.TabIndex = 219
		'
		'TXT_WallThickness
		'
		Me.TXT_WallThickness.AcceptsReturn = True
		Me.TXT_WallThickness.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_WallThickness.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_WallThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_WallThickness.Location = New System.Drawing.Point(134, 210)
		Me.TXT_WallThickness.MaxLength = 0
		Me.TXT_WallThickness.Name = "TXT_WallThickness"
		Me.TXT_WallThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_WallThickness.Size = New System.Drawing.Size(78, 20)
		Me.TXT_WallThickness.TabIndex = 218
		'
		'CMB_WallThicknessUnits
		'
		Me.CMB_WallThicknessUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_WallThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_WallThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_WallThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_WallThicknessUnits.Location = New System.Drawing.Point(216, 210)
		Me.CMB_WallThicknessUnits.Name = "CMB_WallThicknessUnits"
		Me.CMB_WallThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_WallThicknessUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_WallThicknessUnits.TabIndex = 217
		'
		'TXT_PoissonRatio
		'
		Me.TXT_PoissonRatio.AcceptsReturn = True
		Me.TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_PoissonRatio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_PoissonRatio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_PoissonRatio.Location = New System.Drawing.Point(134, 257)
		Me.TXT_PoissonRatio.MaxLength = 0
		Me.TXT_PoissonRatio.Name = "TXT_PoissonRatio"
		Me.TXT_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_PoissonRatio.Size = New System.Drawing.Size(78, 20)
		Me.TXT_PoissonRatio.TabIndex = 216
		'
		'CHK_Scaling
		'
		Me.CHK_Scaling.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Scaling.Checked = True
		Me.CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_Scaling.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Scaling.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Scaling.Location = New System.Drawing.Point(16, 186)
		Me.CHK_Scaling.Name = "CHK_Scaling"
		Me.CHK_Scaling.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Scaling.Size = New System.Drawing.Size(140, 17)
		Me.CHK_Scaling.TabIndex = 31
		Me.CHK_Scaling.Text = "ID Reduction (Scaling):"
		Me.CHK_Scaling.UseVisualStyleBackColor = False
		'
		'TXT_ScalingFactor
		'
		Me.TXT_ScalingFactor.AcceptsReturn = True
		Me.TXT_ScalingFactor.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_ScalingFactor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_ScalingFactor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_ScalingFactor.Location = New System.Drawing.Point(162, 184)
		Me.TXT_ScalingFactor.MaxLength = 0
		Me.TXT_ScalingFactor.Name = "TXT_ScalingFactor"
		Me.TXT_ScalingFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_ScalingFactor.Size = New System.Drawing.Size(50, 20)
		Me.TXT_ScalingFactor.TabIndex = 32
		'
		'CMB_Material
		'
		Me.CMB_Material.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Material.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Material.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Material.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Material.Location = New System.Drawing.Point(98, 17)
		Me.CMB_Material.Name = "CMB_Material"
		Me.CMB_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Material.Size = New System.Drawing.Size(213, 21)
		Me.CMB_Material.Sorted = True
		Me.CMB_Material.TabIndex = 15
		'
		'CMB_NonCylinder1Units
		'
		Me.CMB_NonCylinder1Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NonCylinder1Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NonCylinder1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NonCylinder1Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NonCylinder1Units.Location = New System.Drawing.Point(216, 137)
		Me.CMB_NonCylinder1Units.Name = "CMB_NonCylinder1Units"
		Me.CMB_NonCylinder1Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NonCylinder1Units.Size = New System.Drawing.Size(95, 21)
		Me.CMB_NonCylinder1Units.TabIndex = 27
		'
		'TXT_NonCylinder1
		'
		Me.TXT_NonCylinder1.AcceptsReturn = True
		Me.TXT_NonCylinder1.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NonCylinder1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NonCylinder1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NonCylinder1.Location = New System.Drawing.Point(134, 137)
		Me.TXT_NonCylinder1.MaxLength = 0
		Me.TXT_NonCylinder1.Name = "TXT_NonCylinder1"
		Me.TXT_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NonCylinder1.Size = New System.Drawing.Size(78, 20)
		Me.TXT_NonCylinder1.TabIndex = 26
		'
		'CMB_NonCylinder2Units
		'
		Me.CMB_NonCylinder2Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NonCylinder2Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NonCylinder2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NonCylinder2Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NonCylinder2Units.Location = New System.Drawing.Point(216, 161)
		Me.CMB_NonCylinder2Units.Name = "CMB_NonCylinder2Units"
		Me.CMB_NonCylinder2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NonCylinder2Units.Size = New System.Drawing.Size(95, 21)
		Me.CMB_NonCylinder2Units.TabIndex = 30
		'
		'TXT_NonCylinder2
		'
		Me.TXT_NonCylinder2.AcceptsReturn = True
		Me.TXT_NonCylinder2.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NonCylinder2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NonCylinder2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NonCylinder2.Location = New System.Drawing.Point(134, 160)
		Me.TXT_NonCylinder2.MaxLength = 0
		Me.TXT_NonCylinder2.Name = "TXT_NonCylinder2"
		Me.TXT_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NonCylinder2.Size = New System.Drawing.Size(78, 20)
		Me.TXT_NonCylinder2.TabIndex = 29
		'
		'CMB_Size
		'
		Me.CMB_Size.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Size.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Size.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Size.Enabled = False
		Me.CMB_Size.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Size.Location = New System.Drawing.Point(134, 65)
		Me.CMB_Size.Name = "CMB_Size"
		Me.CMB_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Size.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Size.TabIndex = 19
		'
		'CMB_Type
		'
		Me.CMB_Type.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Type.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Type.Enabled = False
		Me.CMB_Type.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Type.Location = New System.Drawing.Point(134, 89)
		Me.CMB_Type.Name = "CMB_Type"
		Me.CMB_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Type.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Type.TabIndex = 21
		'
		'CMB_Geometry
		'
		Me.CMB_Geometry.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Geometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Geometry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Geometry.Location = New System.Drawing.Point(134, 41)
		Me.CMB_Geometry.Name = "CMB_Geometry"
		Me.CMB_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Geometry.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Geometry.Sorted = True
		Me.CMB_Geometry.TabIndex = 17
		Me.CMB_Geometry.Tag = "-1"
		'
		'TXT_InnerDiameter
		'
		Me.TXT_InnerDiameter.AcceptsReturn = True
		Me.TXT_InnerDiameter.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_InnerDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_InnerDiameter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_InnerDiameter.Location = New System.Drawing.Point(134, 113)
		Me.TXT_InnerDiameter.MaxLength = 0
		Me.TXT_InnerDiameter.Name = "TXT_InnerDiameter"
		Me.TXT_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_InnerDiameter.Size = New System.Drawing.Size(78, 20)
		Me.TXT_InnerDiameter.TabIndex = 23
		'
		'CMB_InnerDiameterUnits
		'
		Me.CMB_InnerDiameterUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InnerDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InnerDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InnerDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InnerDiameterUnits.Location = New System.Drawing.Point(216, 113)
		Me.CMB_InnerDiameterUnits.Name = "CMB_InnerDiameterUnits"
		Me.CMB_InnerDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InnerDiameterUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_InnerDiameterUnits.TabIndex = 24
		'
		'LBL_WallThickness
		'
		Me.LBL_WallThickness.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_WallThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_WallThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_WallThickness.Location = New System.Drawing.Point(16, 214)
		Me.LBL_WallThickness.Name = "LBL_WallThickness"
		Me.LBL_WallThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_WallThickness.Size = New System.Drawing.Size(107, 14)
		Me.LBL_WallThickness.TabIndex = 223
		Me.LBL_WallThickness.Text = "Wall Thic&kness:"
		'
		'LBL_ModulusElasticity
		'
		Me.LBL_ModulusElasticity.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ModulusElasticity.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ModulusElasticity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ModulusElasticity.Location = New System.Drawing.Point(16, 238)
		Me.LBL_ModulusElasticity.Name = "LBL_ModulusElasticity"
		Me.LBL_ModulusElasticity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ModulusElasticity.Size = New System.Drawing.Size(107, 14)
		Me.LBL_ModulusElasticity.TabIndex = 222
		Me.LBL_ModulusElasticity.Text = "Modulu&s of Elasticity:"
		'
		'LBL_PoissonRatio
		'
		Me.LBL_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PoissonRatio.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PoissonRatio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PoissonRatio.Location = New System.Drawing.Point(16, 261)
		Me.LBL_PoissonRatio.Name = "LBL_PoissonRatio"
		Me.LBL_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PoissonRatio.Size = New System.Drawing.Size(107, 14)
		Me.LBL_PoissonRatio.TabIndex = 221
		Me.LBL_PoissonRatio.Text = "Poi&sson Ratio:"
		'
		'LBL_Scaling2
		'
		Me.LBL_Scaling2.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Scaling2.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Scaling2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Scaling2.Location = New System.Drawing.Point(220, 189)
		Me.LBL_Scaling2.Name = "LBL_Scaling2"
		Me.LBL_Scaling2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Scaling2.Size = New System.Drawing.Size(93, 14)
		Me.LBL_Scaling2.TabIndex = 33
		Me.LBL_Scaling2.Text = "%   (optional)"
		'
		'LBL_Material
		'
		Me.LBL_Material.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Material.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Material.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Material.Location = New System.Drawing.Point(16, 23)
		Me.LBL_Material.Name = "LBL_Material"
		Me.LBL_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Material.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Material.TabIndex = 14
		Me.LBL_Material.Text = "Pipe Mate&rial:"
		'
		'LBL_NonCylinder2
		'
		Me.LBL_NonCylinder2.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NonCylinder2.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NonCylinder2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NonCylinder2.Location = New System.Drawing.Point(16, 163)
		Me.LBL_NonCylinder2.Name = "LBL_NonCylinder2"
		Me.LBL_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NonCylinder2.Size = New System.Drawing.Size(107, 14)
		Me.LBL_NonCylinder2.TabIndex = 28
		Me.LBL_NonCylinder2.Text = "Du&ct Height:"
		'
		'LBL_NonCylinder1
		'
		Me.LBL_NonCylinder1.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NonCylinder1.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NonCylinder1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NonCylinder1.Location = New System.Drawing.Point(16, 140)
		Me.LBL_NonCylinder1.Name = "LBL_NonCylinder1"
		Me.LBL_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NonCylinder1.Size = New System.Drawing.Size(107, 14)
		Me.LBL_NonCylinder1.TabIndex = 25
		Me.LBL_NonCylinder1.Text = "Duct &Width:"
		'
		'LBL_Size
		'
		Me.LBL_Size.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Size.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Size.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Size.Location = New System.Drawing.Point(16, 68)
		Me.LBL_Size.Name = "LBL_Size"
		Me.LBL_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Size.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Size.TabIndex = 18
		Me.LBL_Size.Text = "Si&ze:"
		'
		'LBL_Type
		'
		Me.LBL_Type.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Type.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Type.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Type.Location = New System.Drawing.Point(16, 91)
		Me.LBL_Type.Name = "LBL_Type"
		Me.LBL_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Type.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Type.TabIndex = 20
		Me.LBL_Type.Text = "T&ype:"
		'
		'LBL_Geometry
		'
		Me.LBL_Geometry.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Geometry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Geometry.Location = New System.Drawing.Point(16, 44)
		Me.LBL_Geometry.Name = "LBL_Geometry"
		Me.LBL_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Geometry.Size = New System.Drawing.Size(107, 14)
		Me.LBL_Geometry.TabIndex = 16
		Me.LBL_Geometry.Text = "Pipe G&eometry:"
		'
		'LBL_InnerDiameter
		'
		Me.LBL_InnerDiameter.BackColor = System.Drawing.Color.Transparent
		Me.LBL_InnerDiameter.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InnerDiameter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InnerDiameter.Location = New System.Drawing.Point(16, 116)
		Me.LBL_InnerDiameter.Name = "LBL_InnerDiameter"
		Me.LBL_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InnerDiameter.Size = New System.Drawing.Size(107, 14)
		Me.LBL_InnerDiameter.TabIndex = 22
		Me.LBL_InnerDiameter.Text = "Inner &Diameter:"
		'
		'FRM_Friction
		'
		Me.FRM_Friction.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Friction.Controls.Add(Me.FRM_FrictionDatabase)
		Me.FRM_Friction.Controls.Add(Me.BTN_LoadDefaultFrictionDataSet)
		Me.FRM_Friction.Controls.Add(Me.CMB_FrictionUnits)
		Me.FRM_Friction.Controls.Add(Me.TXT_Friction)
		Me.FRM_Friction.Controls.Add(Me.CMB_FrictionType)
		Me.FRM_Friction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Friction.Location = New System.Drawing.Point(17, 246)
		Me.FRM_Friction.Name = "FRM_Friction"
		Me.FRM_Friction.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Friction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Friction.Size = New System.Drawing.Size(678, 89)
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
		InitializeComponentPart5()
	End Sub
#End Region
End Class
