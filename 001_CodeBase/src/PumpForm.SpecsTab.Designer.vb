Partial Class PumpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_EstimateInertia = New System.Windows.Forms.Button()
        Me.PIC_Compare4QuadImage = New System.Windows.Forms.PictureBox()
        Me.BTN_Compare4Quad = New System.Windows.Forms.Button()
        Me.PIC_Compare4QuadImage_SecondTab = New System.Windows.Forms.PictureBox()
        Me.BTN_Compare4Quad_SecondTab = New System.Windows.Forms.Button()
        Me.TXT_Check = New System.Windows.Forms.TextBox()
        Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(Me.components)
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
        Me.TXT_NPSHRefElevation = New System.Windows.Forms.TextBox()
        Me.TXT_Elevation = New System.Windows.Forms.TextBox()
        Me.CMB_ElevationUnits = New CodeBase.AFTComboBox()
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox()
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox()
        Me.LBL_NPSHElevation = New System.Windows.Forms.Label()
        Me.LBL_ElevationIn = New System.Windows.Forms.Label()
        Me.LBL_ElevationOut = New System.Windows.Forms.Label()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label()
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label()
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label()
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label()
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_PumpModel = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.FRM_PipingGroup = New System.Windows.Forms.GroupBox()
        Me.CMB_PipingGroup = New CodeBase.AFTComboBox()
        Me.CHK_SubmergedPump = New System.Windows.Forms.CheckBox()
        Me.FRM_SubmergedPump = New System.Windows.Forms.GroupBox()
        Me.TXT_SubmergedTemperature = New System.Windows.Forms.TextBox()
        Me.CMB_SubmergedTemperatureUnits = New CodeBase.AFTComboBox()
        Me.LBL_SubmergedTemperature = New System.Windows.Forms.Label()
        Me.TXT_SubmergedPressure = New System.Windows.Forms.TextBox()
        Me.CMB_SubmergedPressureUnits = New CodeBase.AFTComboBox()
        Me.OPT_SubmergedPressureType_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_SubmergedPressureType_Pressure = New System.Windows.Forms.RadioButton()
        Me.LBL_SubmergedPressure = New System.Windows.Forms.Label()
        Me.CHK_CheckValve = New System.Windows.Forms.CheckBox()
        Me.CHK_PreventBackRotation = New System.Windows.Forms.CheckBox()
        Me.FRM_CloseVelocity = New System.Windows.Forms.GroupBox()
        Me.OPT_DeltaPressureType_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_DeltaPressureType_Pressure = New System.Windows.Forms.RadioButton()
        Me.CMB_CloseVelocityUnits = New CodeBase.AFTComboBox()
        Me.TXT_CloseVelocity = New System.Windows.Forms.TextBox()
        Me.TXT_DeltaPressure = New System.Windows.Forms.TextBox()
        Me.CMB_DeltaPressureUnits = New CodeBase.AFTComboBox()
        Me.LBL_CloseVelocity = New System.Windows.Forms.Label()
        Me.LBL_DeltaPressure = New System.Windows.Forms.Label()
        Me.CHK_ImpellerRatio = New System.Windows.Forms.CheckBox()
        Me.FRM_Type = New System.Windows.Forms.GroupBox()
        Me.OPT_Type_FixedCompressionRatio = New System.Windows.Forms.RadioButton()
        Me.FRM_Stagnation = New System.Windows.Forms.GroupBox()
        Me.OPT_Stagnation_Stagnation = New System.Windows.Forms.RadioButton()
        Me.OPT_Stagnation_Static = New System.Windows.Forms.RadioButton()
        Me.BTN_PumpConfig = New System.Windows.Forms.Button()
        Me.OPT_Type_PressureRiseFixed = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_HeadRiseFixed = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_PumpCurve = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_VolumetricFlowFixed = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_MassFlowFixed = New System.Windows.Forms.RadioButton()
        Me.CMB_PumpConfig_RPM = New CodeBase.AFTComboBox()
        Me.CMB_PumpConfig_Impeller = New CodeBase.AFTComboBox()
        Me.LBL_ConfigName = New System.Windows.Forms.Label()
        Me.LBL_ConfigNameHeader = New System.Windows.Forms.Label()
        Me.LBL_ImpellerDia = New System.Windows.Forms.Label()
        Me.LBL_RPM = New System.Windows.Forms.Label()
        Me.TAB_Curve = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_Curve_PumpGraph = New C1.Win.C1Command.C1DockingTabPage()
        Me.GRA_Curve = New C1.Win.C1Chart.C1Chart()
        Me.LBL_MaxAxis_Pump = New System.Windows.Forms.Label()
        Me.BTN_UpdateGraph_Pump = New System.Windows.Forms.Button()
        Me.TXT_MaxAxisValue_Pump = New System.Windows.Forms.TextBox()
        Me.TAB_Curve_NPSHRGraph = New C1.Win.C1Command.C1DockingTabPage()
        Me.GRA_NPSHR = New C1.Win.C1Chart.C1Chart()
        Me.LBL_MaxAxis_NPSHR = New System.Windows.Forms.Label()
        Me.TXT_MaxAxisValue_NPSHR = New System.Windows.Forms.TextBox()
        Me.BTN_UpdateGraph_NPSHR = New System.Windows.Forms.Button()
        Me.TAB_Curve_EfficiencyGraph = New C1.Win.C1Command.C1DockingTabPage()
        Me.GRA_Efficiency = New C1.Win.C1Chart.C1Chart()
        Me.LBL_MaxAxis_Efficiency = New System.Windows.Forms.Label()
        Me.TXT_MaxAxisValue_Efficiency = New System.Windows.Forms.TextBox()
        Me.BTN_UpdateGraph_Efficiency = New System.Windows.Forms.Button()
        Me.TAB_Curve_ParametersAndConstants = New C1.Win.C1Command.C1DockingTabPage()
        Me.LBL_AffinityExponent = New System.Windows.Forms.Label()
        Me.LBL_EndofCurve = New System.Windows.Forms.Label()
        Me.IMG_Equation = New System.Windows.Forms.PictureBox()
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_CompressionThermodynamics = New System.Windows.Forms.GroupBox()
        Me.TXT_PolytropicConstant = New System.Windows.Forms.TextBox()
        Me.OPT_Thermal_Polytropic = New System.Windows.Forms.RadioButton()
        Me.OPT_Thermal_Adiabatic = New System.Windows.Forms.RadioButton()
        Me.OPT_Thermal_FromEfficiencyData = New System.Windows.Forms.RadioButton()
        Me.LBL_PolytropicConstant = New System.Windows.Forms.Label()
        Me.LBL_ThermalComment = New System.Windows.Forms.Label()
        Me.FRM_AssignedFlowPressure = New System.Windows.Forms.GroupBox()
        Me.CMB_FlowTypeSlurry = New CodeBase.AFTComboBox()
        Me.TXT_NominalNPSH = New System.Windows.Forms.TextBox()
        Me.CMB_NominalNPSHUnits = New CodeBase.AFTComboBox()
        Me.TXT_NominalEfficiency = New System.Windows.Forms.TextBox()
        Me.CMB_NominalEfficiencyUnits = New CodeBase.AFTComboBox()
        Me.CMB_FlowPressureUnits = New CodeBase.AFTComboBox()
        Me.TXT_AssignedFlowPressure = New System.Windows.Forms.TextBox()
        Me.LBL_NominalNPSHOption = New System.Windows.Forms.Label()
        Me.LBL_NominalEfficiencyOption = New System.Windows.Forms.Label()
        Me.LBL_NominalNPSH = New System.Windows.Forms.Label()
        Me.LBL_NominalEfficiency = New System.Windows.Forms.Label()
        Me.LBL_AssignedFlowPressure = New System.Windows.Forms.Label()
        Me.CHK_ModifyDensity = New System.Windows.Forms.CheckBox()
        Me.FRM_Density = New System.Windows.Forms.GroupBox()
        Me.CMB_DensityUnits = New CodeBase.AFTComboBox()
        Me.TXT_Density = New System.Windows.Forms.TextBox()
        Me.LBL_Density = New System.Windows.Forms.Label()
        Me.FRM_ImpellerRatio = New System.Windows.Forms.GroupBox()
        Me.TXT_ImpellerTrim = New System.Windows.Forms.TextBox()
        Me.OPT_ImpellerRatio_RatioAsPercent = New System.Windows.Forms.RadioButton()
        Me.TXT_ImpellerRatio = New System.Windows.Forms.TextBox()
        Me.OPT_ImpellerRatio_ActualImpeller = New System.Windows.Forms.RadioButton()
        Me.LBL_ImpellerTrimUnits = New System.Windows.Forms.Label()
        Me.TAB_VariableSpeed = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.FRM_Speed = New System.Windows.Forms.GroupBox()
        Me.LBL_MinSpeed = New System.Windows.Forms.Label()
        Me.TXT_MinSpeed = New System.Windows.Forms.TextBox()
        Me.OPT_Speed_Variable = New System.Windows.Forms.RadioButton()
        Me.OPT_Speed_Fixed = New System.Windows.Forms.RadioButton()
        Me.FRM_Control = New System.Windows.Forms.GroupBox()
        Me.CMB_ControlFlowTypeSlurry = New CodeBase.AFTComboBox()
        Me.FRM_ControlExceed = New System.Windows.Forms.GroupBox()
        Me.OPT_ControlExceed_BelowSetting = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlExceed_ExceedsSetting = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlExceed_Always = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlType_SuctionHead = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlType_SuctionPressure = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlType_DischargePressure = New System.Windows.Forms.RadioButton()
        Me.FRM_StagnationControl = New System.Windows.Forms.GroupBox()
        Me.OPT_StagnationControl_Static = New System.Windows.Forms.RadioButton()
        Me.OPT_StagnationControl_Stagnation = New System.Windows.Forms.RadioButton()
        Me.CMB_ControlSetpointUnits = New CodeBase.AFTComboBox()
        Me.TXT_ControlSetpoint = New System.Windows.Forms.TextBox()
        Me.OPT_ControlType_DischargeHead = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlType_MassFlow = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlType_VolumetricFlow = New System.Windows.Forms.RadioButton()
        Me.LBL_ControlFlowTypeSlurry = New System.Windows.Forms.Label()
        Me.LBL_ControlledSetting = New System.Windows.Forms.Label()
        Me.TXT_Speed = New System.Windows.Forms.TextBox()
        Me.LBL_Speed = New System.Windows.Forms.Label()
        Me.TAB_Thermal = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.FRM_Thermal = New System.Windows.Forms.GroupBox()
        Me.TXT_ThermalPercentage = New System.Windows.Forms.TextBox()
        Me.OPT_HeatAddedType_PercentOfInefficiency = New System.Windows.Forms.RadioButton()
        Me.OPT_HeatAddedType_PercentOfIdeal = New System.Windows.Forms.RadioButton()
        Me.OPT_HeatAddedType_UserSpecified = New System.Windows.Forms.RadioButton()
        Me.CMB_ThermalPercentageUnits = New CodeBase.AFTComboBox()
        Me.TAB_DeRating = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.FRM_UserDeratingFactors = New System.Windows.Forms.GroupBox()
        Me.TXT_UserHeadDerating = New System.Windows.Forms.TextBox()
        Me.TXT_UserFlowDerating = New System.Windows.Forms.TextBox()
        Me.TXT_UserEffDerating = New System.Windows.Forms.TextBox()
        Me.LBL_UserFlowDerating = New System.Windows.Forms.Label()
        Me.LBL_UserEffDerating = New System.Windows.Forms.Label()
        Me.LBL_UserHeadDerating = New System.Windows.Forms.Label()
        Me.FRM_EffDerating = New System.Windows.Forms.GroupBox()
        Me.OPT_EffDerating_EffSameAsHead = New System.Windows.Forms.RadioButton()
        Me.TXT_EffDerating = New System.Windows.Forms.TextBox()
        Me.OPT_EffDerating_UserSpecified = New System.Windows.Forms.RadioButton()
        Me.FRM_DeratingMethod = New System.Windows.Forms.GroupBox()
        Me.OPT_DeratingMethod_User = New System.Windows.Forms.RadioButton()
        Me.OPT_DeratingMethod_HIStandard = New System.Windows.Forms.RadioButton()
        Me.OPT_DeratingMethod_Warman = New System.Windows.Forms.RadioButton()
        Me.OPT_DeratingMethod_None = New System.Windows.Forms.RadioButton()
        Me.FRM_DeratingData = New System.Windows.Forms.GroupBox()
        Me.CMB_DerateImpellerSizeUnits = New CodeBase.AFTComboBox()
        Me.TXT_DerateImpellerSize = New System.Windows.Forms.TextBox()
        Me.TXT_DeratePercentFines = New System.Windows.Forms.TextBox()
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve = New System.Windows.Forms.RadioButton()
        Me.OPT_DeratingImpellerLink_Specify = New System.Windows.Forms.RadioButton()
        Me.LBL_DerateImpellerSize = New System.Windows.Forms.Label()
        Me.LBL_DeratePercentFinesUnits = New System.Windows.Forms.Label()
        Me.LBL_DeratePercentFines = New System.Windows.Forms.Label()
        Me.TAB_Transient = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox()
        Me.CMB_TorqueUnits = New CodeBase.AFTComboBox()
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton()
        Me.TAB_TransientData = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_TransientData_FirstTransient = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel()
        Me.PIC_TransientButtonImage_FirstTransient = New System.Windows.Forms.PictureBox()
        Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox()
        Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button()
        Me.BTN_EditTransGrid_FirstTransient = New System.Windows.Forms.Button()
        Me.TAB_TransientData_SecondTransient = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel()
        Me.PIC_TransientButtonImage_SecondTransient = New System.Windows.Forms.PictureBox()
        Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button()
        Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox()
        Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_EditTransGrid_SecondTransient = New System.Windows.Forms.Button()
        Me.LBL_TorqueUnits = New System.Windows.Forms.Label()
        Me.FRM_Event = New System.Windows.Forms.GroupBox()
        Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton()
        Me.TAB_Event = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_Event_FirstEvent = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel()
        Me.CMB_EventOperator_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondObject_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondLocation_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventFirstObject_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventFirstLocation_FirstEvent = New CodeBase.AFTComboBox()
        Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox()
        Me.CMB_EventValueUnits_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventParameter_FirstEvent = New CodeBase.AFTComboBox()
        Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label()
        Me.TAB_Event_SecondEvent = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel()
        Me.CMB_EventParameter_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventValueUnits_SecondEvent = New CodeBase.AFTComboBox()
        Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox()
        Me.CMB_EventFirstLocation_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventFirstObject_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondLocation_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondObject_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventOperator_SecondEvent = New CodeBase.AFTComboBox()
        Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label()
        Me.TAB_Event_InertialData = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_EventTab_InertialData = New System.Windows.Forms.Panel()
        Me.FRM_RatedConditions = New System.Windows.Forms.GroupBox()
        Me.OPT_RatedConditions_FourQuadInSteady = New System.Windows.Forms.RadioButton()
        Me.OPT_RatedConditions_SteadyState = New System.Windows.Forms.RadioButton()
        Me.OPT_RatedConditions_BEP = New System.Windows.Forms.RadioButton()
        Me.TXT_SynchronousSpeed = New System.Windows.Forms.TextBox()
        Me.TXT_Inertia = New System.Windows.Forms.TextBox()
        Me.CMB_InertiaUnits = New CodeBase.AFTComboBox()
        Me.TXT_NumAngleIncr = New System.Windows.Forms.TextBox()
        Me.CMB_FourQuadDataSource = New CodeBase.AFTComboBox()
        Me.OPT_AngleType_A = New System.Windows.Forms.RadioButton()
        Me.OPT_AngleType_B = New System.Windows.Forms.RadioButton()
        Me.IMG_AngleTypeDisabled_TypeB = New System.Windows.Forms.PictureBox()
        Me.IMG_AngleTypeDisabled_TypeA = New System.Windows.Forms.PictureBox()
        Me.LBL_SynchronousSpeed = New System.Windows.Forms.Label()
        Me.LBL_SynchronousSpeedUnits = New System.Windows.Forms.Label()
        Me.LBL_Inertia = New System.Windows.Forms.Label()
        Me.LBL_NumAngleIncr = New System.Windows.Forms.Label()
        Me.LBL_FourQuadDataSource = New System.Windows.Forms.Label()
        Me.IMG_AngleTypeEnabled_TypeA = New System.Windows.Forms.PictureBox()
        Me.IMG_AngleTypeEnabled_TypeB = New System.Windows.Forms.PictureBox()
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox()
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton()
        Me.CMB_TransientModel = New CodeBase.AFTComboBox()
        Me.LBL_TransientModel = New System.Windows.Forms.Label()
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
        Me.CHK_ViscosityCorrection = New System.Windows.Forms.CheckBox()
        Me.FRM_NumParallelPumps = New System.Windows.Forms.GroupBox()
        Me.CMB_NumPumps = New CodeBase.AFTComboBox()
        Me.OPT_MultiplePumps_OnePump = New System.Windows.Forms.RadioButton()
        Me.OPT_MultiplePumps_Parallel = New System.Windows.Forms.RadioButton()
        Me.OPT_MultiplePumps_Series = New System.Windows.Forms.RadioButton()
        Me.LBL_NumPumps = New System.Windows.Forms.Label()
        Me.FRM_Design = New System.Windows.Forms.GroupBox()
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
        Me.LBL_DesignFactor = New System.Windows.Forms.Label()
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox()
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox()
        Me.CMB_InitialTemperatureUnits = New CodeBase.AFTComboBox()
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton()
        Me.CMB_InitialPressureUnits = New CodeBase.AFTComboBox()
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox()
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label()
        Me.LBL_InitialPressure = New System.Windows.Forms.Label()
        Me.FRM_Display = New System.Windows.Forms.GroupBox()
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
        Me.FRM_Icon = New System.Windows.Forms.GroupBox()
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
        Me.CMB_IconSize = New CodeBase.AFTComboBox()
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.IMG_Icon = New System.Windows.Forms.PictureBox()
        Me.FRM_Viscosity = New System.Windows.Forms.GroupBox()
        Me.FRM_BEPFlow = New System.Windows.Forms.GroupBox()
        Me.OPT_BEPFlow_UserSpecified = New System.Windows.Forms.RadioButton()
        Me.OPT_BEPFlow_Calculated = New System.Windows.Forms.RadioButton()
        Me.TXT_MaxEffFlowRate = New System.Windows.Forms.TextBox()
        Me.CMB_MaxEffFlowRateUnits = New CodeBase.AFTComboBox()
        Me.OPT_HeadCorrection_AssumeFlowAtBEP = New System.Windows.Forms.RadioButton()
        Me.OPT_HeadCorrection_BaseCorrectionOnBEP = New System.Windows.Forms.RadioButton()
        Me.OPT_HeadCorrection_WarmanDerating = New System.Windows.Forms.RadioButton()
        Me.TXT_RatedPumpSpeedRPM = New System.Windows.Forms.TextBox()
        Me.LBL_HeadCorrection = New System.Windows.Forms.Label()
        Me.LBL_RatedPumpSpeedRPM = New System.Windows.Forms.Label()
        Me.FRM_AddEfficiencyData = New System.Windows.Forms.GroupBox()
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox()
        Me.CMB_EffPowerUnits = New CodeBase.AFTComboBox()
        Me.GRD_EfficiencyData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.LBL_EffPowerUnits = New System.Windows.Forms.Label()
        Me.LBL_OptionalColor = New System.Windows.Forms.Label()
        Me.BTN_EditLossGrid = New System.Windows.Forms.Button()
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox()
        Me.OPT_SpecialCondition_OffWithFlow = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_OffNoFlow = New System.Windows.Forms.RadioButton()
        Me.FRM_ImpellerDia = New System.Windows.Forms.GroupBox()
        Me.TXT_MinImpellerDia = New System.Windows.Forms.TextBox()
        Me.TXT_MaxImpellerDia = New System.Windows.Forms.TextBox()
        Me.CMB_ImpellerDiaUnits = New CodeBase.AFTComboBox()
        Me.LBL_MinImpellerDia = New System.Windows.Forms.Label()
        Me.LBL_MaxImpellerDia = New System.Windows.Forms.Label()
        Me.FRM_ShaftSize = New System.Windows.Forms.GroupBox()
        Me.CMB_ShaftSizeUnits = New CodeBase.AFTComboBox()
        Me.TXT_ShaftSize = New System.Windows.Forms.TextBox()
        Me.TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BTN_DAInvert = New System.Windows.Forms.Button()
        Me.BTN_DAAll = New System.Windows.Forms.Button()
        Me.BTN_DANone = New System.Windows.Forms.Button()
        Me.BTN_DAManager = New System.Windows.Forms.Button()
        Me.LST_DesignAlerts = New CodeBase.AFTCheckedListBox()
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel()
        Me.FRM_Linking = New System.Windows.Forms.GroupBox()
        Me.OPT_Linking_LinkTo = New System.Windows.Forms.RadioButton()
        Me.OPT_Linking_LinkBasis = New System.Windows.Forms.RadioButton()
        Me.OPT_Linking_NoLink = New System.Windows.Forms.RadioButton()
        Me.CMB_LinkToPump = New CodeBase.AFTComboBox()
        Me.LST_Constraints = New CodeBase.AFTCheckedListBox()
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
        Me.OPT_Optimize_Optimize = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_DoNotOptimize = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton()
        Me.LST_PumpList = New CodeBase.AFTListBox()
        Me.BTN_SetJctCost = New System.Windows.Forms.Button()
        Me.LST_CostsInfo = New CodeBase.AFTListBox()
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button()
        Me.BTN_SizingSummary = New System.Windows.Forms.Button()
        Me.BTN_Constraints = New System.Windows.Forms.Button()
        Me.LBL_Constraints = New System.Windows.Forms.Label()
        Me.LBL_PumpList = New System.Windows.Forms.Label()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel()
        Me.BTN_ClearText = New System.Windows.Forms.Button()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_8 = New System.Windows.Forms.Panel()
        Me.LST_Undefined = New CodeBase.AFTListBox()
        Me.LBL_Undefined = New System.Windows.Forms.Label()
        Me.CMB_SameAs = New CodeBase.AFTComboBox()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.CMB_Name = New CodeBase.AFTComboBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
        Me.CMB_CustomList = New CodeBase.AFTComboBox()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_JctNumber = New System.Windows.Forms.Label()
        Me.LBL_SameAs = New System.Windows.Forms.Label()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.LBL_CustomList = New System.Windows.Forms.Label()
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mForQuadCompare = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mHeadVsFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mEfficiencyVsFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPowerVsFlow = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PIC_Compare4QuadImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_Compare4QuadImage_SecondTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_PumpModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_PipingGroup.SuspendLayout()
        Me.FRM_SubmergedPump.SuspendLayout()
        Me.FRM_CloseVelocity.SuspendLayout()
        Me.FRM_Type.SuspendLayout()
        Me.FRM_Stagnation.SuspendLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve.SuspendLayout()
        Me.TAB_Curve_PumpGraph.SuspendLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_NPSHRGraph.SuspendLayout()
        CType(Me.GRA_NPSHR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_EfficiencyGraph.SuspendLayout()
        CType(Me.GRA_Efficiency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_ParametersAndConstants.SuspendLayout()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_CompressionThermodynamics.SuspendLayout()
        Me.FRM_AssignedFlowPressure.SuspendLayout()
        Me.FRM_Density.SuspendLayout()
        Me.FRM_ImpellerRatio.SuspendLayout()
        Me.TAB_VariableSpeed.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_Speed.SuspendLayout()
        Me.FRM_Control.SuspendLayout()
        Me.FRM_ControlExceed.SuspendLayout()
        Me.FRM_StagnationControl.SuspendLayout()
        Me.TAB_Thermal.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Thermal.SuspendLayout()
        Me.TAB_DeRating.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_UserDeratingFactors.SuspendLayout()
        Me.FRM_EffDerating.SuspendLayout()
        Me.FRM_DeratingMethod.SuspendLayout()
        Me.FRM_DeratingData.SuspendLayout()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.FRM_TransientData.SuspendLayout()
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData.SuspendLayout()
        Me.TAB_TransientData_FirstTransient.SuspendLayout()
        Me.FRM_TransientTab_FirstTransient.SuspendLayout()
        CType(Me.PIC_TransientButtonImage_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData_SecondTransient.SuspendLayout()
        Me.FRM_TransientTab_SecondTransient.SuspendLayout()
        CType(Me.PIC_TransientButtonImage_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Event.SuspendLayout()
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Event.SuspendLayout()
        Me.TAB_Event_FirstEvent.SuspendLayout()
        Me.FRM_EventTab_FirstEvent.SuspendLayout()
        Me.TAB_Event_SecondEvent.SuspendLayout()
        Me.FRM_EventTab_SecondEvent.SuspendLayout()
        Me.TAB_Event_InertialData.SuspendLayout()
        Me.FRM_EventTab_InertialData.SuspendLayout()
        Me.FRM_RatedConditions.SuspendLayout()
        CType(Me.IMG_AngleTypeDisabled_TypeB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_AngleTypeDisabled_TypeA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_AngleTypeEnabled_TypeA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_AngleTypeEnabled_TypeB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        Me.FRM_NumParallelPumps.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Viscosity.SuspendLayout()
        Me.FRM_BEPFlow.SuspendLayout()
        Me.FRM_AddEfficiencyData.SuspendLayout()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_EfficiencyData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_ImpellerDia.SuspendLayout()
        Me.FRM_ShaftSize.SuspendLayout()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_6.SuspendLayout()
        Me.FRM_Linking.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_7.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_8.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        Me.mForQuadCompare.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_EstimateInertia
        '
        Me.BTN_EstimateInertia.Location = New System.Drawing.Point(214, 164)
        Me.BTN_EstimateInertia.Name = "BTN_EstimateInertia"
        Me.BTN_EstimateInertia.Size = New System.Drawing.Size(109, 40)
        Me.BTN_EstimateInertia.TabIndex = 258
        Me.BTN_EstimateInertia.Text = "Estimate Inertia and Specific Speed..."
        Me.ToolTip1.SetToolTip(Me.BTN_EstimateInertia, "Estimate Rotating Inertia and Calculate Specific Speed")
        Me.BTN_EstimateInertia.UseVisualStyleBackColor = True
        '
        'PIC_Compare4QuadImage
        '
        Me.PIC_Compare4QuadImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_Compare4QuadImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_Compare4QuadImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_Compare4QuadImage.Image = CType(resources.GetObject("PIC_Compare4QuadImage.Image"), System.Drawing.Image)
        Me.PIC_Compare4QuadImage.Location = New System.Drawing.Point(286, 243)
        Me.PIC_Compare4QuadImage.Name = "PIC_Compare4QuadImage"
        Me.PIC_Compare4QuadImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_Compare4QuadImage.Size = New System.Drawing.Size(15, 10)
        Me.PIC_Compare4QuadImage.TabIndex = 301
        Me.PIC_Compare4QuadImage.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PIC_Compare4QuadImage, "Compare user and four-quadrant pump curves")
        Me.PIC_Compare4QuadImage.Visible = False
        '
        'BTN_Compare4Quad
        '
        Me.BTN_Compare4Quad.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Compare4Quad.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Compare4Quad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Compare4Quad.Location = New System.Drawing.Point(193, 236)
        Me.BTN_Compare4Quad.Name = "BTN_Compare4Quad"
        Me.BTN_Compare4Quad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Compare4Quad.Size = New System.Drawing.Size(115, 21)
        Me.BTN_Compare4Quad.TabIndex = 300
        Me.BTN_Compare4Quad.Text = "Compare Curves   "
        Me.ToolTip1.SetToolTip(Me.BTN_Compare4Quad, "Compare user and four-quadrant pump curves")
        Me.BTN_Compare4Quad.UseVisualStyleBackColor = False
        Me.BTN_Compare4Quad.Visible = False
        '
        'PIC_Compare4QuadImage_SecondTab
        '
        Me.PIC_Compare4QuadImage_SecondTab.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_Compare4QuadImage_SecondTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_Compare4QuadImage_SecondTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_Compare4QuadImage_SecondTab.Image = CType(resources.GetObject("PIC_Compare4QuadImage_SecondTab.Image"), System.Drawing.Image)
        Me.PIC_Compare4QuadImage_SecondTab.Location = New System.Drawing.Point(286, 243)
        Me.PIC_Compare4QuadImage_SecondTab.Name = "PIC_Compare4QuadImage_SecondTab"
        Me.PIC_Compare4QuadImage_SecondTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_Compare4QuadImage_SecondTab.Size = New System.Drawing.Size(15, 10)
        Me.PIC_Compare4QuadImage_SecondTab.TabIndex = 303
        Me.PIC_Compare4QuadImage_SecondTab.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PIC_Compare4QuadImage_SecondTab, "Compare user and four-quadrant pump curves")
        Me.PIC_Compare4QuadImage_SecondTab.Visible = False
        '
        'BTN_Compare4Quad_SecondTab
        '
        Me.BTN_Compare4Quad_SecondTab.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Compare4Quad_SecondTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Compare4Quad_SecondTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Compare4Quad_SecondTab.Location = New System.Drawing.Point(193, 236)
        Me.BTN_Compare4Quad_SecondTab.Name = "BTN_Compare4Quad_SecondTab"
        Me.BTN_Compare4Quad_SecondTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Compare4Quad_SecondTab.Size = New System.Drawing.Size(115, 21)
        Me.BTN_Compare4Quad_SecondTab.TabIndex = 302
        Me.BTN_Compare4Quad_SecondTab.Text = "Compare Curves   "
        Me.ToolTip1.SetToolTip(Me.BTN_Compare4Quad_SecondTab, "Compare user and four-quadrant pump curves")
        Me.BTN_Compare4Quad_SecondTab.UseVisualStyleBackColor = False
        Me.BTN_Compare4Quad_SecondTab.Visible = False
        '
        'TXT_Check
        '
        Me.TXT_Check.AcceptsReturn = True
        Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Check.Location = New System.Drawing.Point(808, 215)
        Me.TXT_Check.MaxLength = 0
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Check.Size = New System.Drawing.Size(65, 20)
        Me.TXT_Check.TabIndex = 140
        Me.TXT_Check.Text = "Text1"
        Me.TXT_Check.Visible = False
        '
        'TIM_ButtonFlash
        '
        Me.TIM_ButtonFlash.Interval = 250
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.TXT_NPSHRefElevation)
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
        Me.FRM_Elevation.Controls.Add(Me.LBL_NPSHElevation)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(350, 49)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(343, 67)
        Me.FRM_Elevation.TabIndex = 12
        Me.FRM_Elevation.TabStop = False
        Me.FRM_Elevation.Text = "Ele&vation"
        '
        'TXT_NPSHRefElevation
        '
        Me.TXT_NPSHRefElevation.AcceptsReturn = True
        Me.TXT_NPSHRefElevation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NPSHRefElevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NPSHRefElevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NPSHRefElevation.Location = New System.Drawing.Point(274, 41)
        Me.TXT_NPSHRefElevation.MaxLength = 0
        Me.TXT_NPSHRefElevation.Name = "TXT_NPSHRefElevation"
        Me.TXT_NPSHRefElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NPSHRefElevation.Size = New System.Drawing.Size(63, 20)
        Me.TXT_NPSHRefElevation.TabIndex = 20
        '
        'TXT_Elevation
        '
        Me.TXT_Elevation.AcceptsReturn = True
        Me.TXT_Elevation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Elevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Elevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Elevation.Location = New System.Drawing.Point(41, 18)
        Me.TXT_Elevation.MaxLength = 0
        Me.TXT_Elevation.Name = "TXT_Elevation"
        Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Elevation.TabIndex = 14
        '
        'CMB_ElevationUnits
        '
        Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ElevationUnits.Location = New System.Drawing.Point(107, 18)
        Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
        Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_ElevationUnits.TabIndex = 15
        '
        'TXT_ElevationOut
        '
        Me.TXT_ElevationOut.AcceptsReturn = True
        Me.TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ElevationOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ElevationOut.Location = New System.Drawing.Point(41, 41)
        Me.TXT_ElevationOut.MaxLength = 0
        Me.TXT_ElevationOut.Name = "TXT_ElevationOut"
        Me.TXT_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ElevationOut.Size = New System.Drawing.Size(63, 20)
        Me.TXT_ElevationOut.TabIndex = 17
        '
        'CHK_ElevationSame
        '
        Me.CHK_ElevationSame.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ElevationSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ElevationSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ElevationSame.Location = New System.Drawing.Point(107, 44)
        Me.CHK_ElevationSame.Name = "CHK_ElevationSame"
        Me.CHK_ElevationSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ElevationSame.Size = New System.Drawing.Size(91, 17)
        Me.CHK_ElevationSame.TabIndex = 18
        Me.CHK_ElevationSame.Text = "Same as Inlet"
        Me.CHK_ElevationSame.UseVisualStyleBackColor = False
        '
        'LBL_NPSHElevation
        '
        Me.LBL_NPSHElevation.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NPSHElevation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NPSHElevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NPSHElevation.Location = New System.Drawing.Point(198, 36)
        Me.LBL_NPSHElevation.Name = "LBL_NPSHElevation"
        Me.LBL_NPSHElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NPSHElevation.Size = New System.Drawing.Size(69, 28)
        Me.LBL_NPSHElevation.TabIndex = 19
        Me.LBL_NPSHElevation.Text = "NPSH Reference:"
        Me.LBL_NPSHElevation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_ElevationIn
        '
        Me.LBL_ElevationIn.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ElevationIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ElevationIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ElevationIn.Location = New System.Drawing.Point(6, 21)
        Me.LBL_ElevationIn.Name = "LBL_ElevationIn"
        Me.LBL_ElevationIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ElevationIn.Size = New System.Drawing.Size(33, 15)
        Me.LBL_ElevationIn.TabIndex = 13
        Me.LBL_ElevationIn.Text = "Inlet:"
        '
        'LBL_ElevationOut
        '
        Me.LBL_ElevationOut.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ElevationOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ElevationOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ElevationOut.Location = New System.Drawing.Point(6, 45)
        Me.LBL_ElevationOut.Name = "LBL_ElevationOut"
        Me.LBL_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ElevationOut.Size = New System.Drawing.Size(38, 15)
        Me.LBL_ElevationOut.TabIndex = 16
        Me.LBL_ElevationOut.Text = "Outlet:"
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(350, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(187, 45)
        Me.FRM_Pipes.TabIndex = 100
        Me.FRM_Pipes.TabStop = False
        '
        'LBL_ConnectedPipe_Downstream
        '
        Me.LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(133, 29)
        Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
        Me.LBL_ConnectedPipe_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Downstream.TabIndex = 104
        Me.LBL_ConnectedPipe_Downstream.Text = "2"
        Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_ConnectedPipe_Upstream
        '
        Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(133, 11)
        Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
        Me.LBL_ConnectedPipe_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 102
        Me.LBL_ConnectedPipe_Upstream.Text = "1"
        Me.LBL_ConnectedPipe_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_DownstreamPipe
        '
        Me.LBL_DownstreamPipe.AutoSize = True
        Me.LBL_DownstreamPipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DownstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DownstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DownstreamPipe.Location = New System.Drawing.Point(8, 29)
        Me.LBL_DownstreamPipe.Name = "LBL_DownstreamPipe"
        Me.LBL_DownstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DownstreamPipe.Size = New System.Drawing.Size(93, 13)
        Me.LBL_DownstreamPipe.TabIndex = 103
        Me.LBL_DownstreamPipe.Text = "Downstream Pipe:"
        '
        'LBL_UpstreamPipe
        '
        Me.LBL_UpstreamPipe.AutoSize = True
        Me.LBL_UpstreamPipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_UpstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_UpstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_UpstreamPipe.Location = New System.Drawing.Point(8, 11)
        Me.LBL_UpstreamPipe.Name = "LBL_UpstreamPipe"
        Me.LBL_UpstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_UpstreamPipe.Size = New System.Drawing.Size(79, 13)
        Me.LBL_UpstreamPipe.TabIndex = 101
        Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_PumpModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_VariableSpeed)
        Me.TAB_Specs.Controls.Add(Me.TAB_Thermal)
        Me.TAB_Specs.Controls.Add(Me.TAB_DeRating)
        Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 3
        Me.TAB_Specs.Size = New System.Drawing.Size(776, 470)
        Me.TAB_Specs.TabIndex = 21
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_PumpModel
        '
        Me.TAB_PumpModel.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_PumpModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_PumpModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_PumpModel.Name = "TAB_PumpModel"
        Me.TAB_PumpModel.Size = New System.Drawing.Size(772, 443)
        Me.TAB_PumpModel.TabIndex = 0
        Me.TAB_PumpModel.Text = "Pump Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PipingGroup)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_SubmergedPump)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_SubmergedPump)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_CheckValve)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_PreventBackRotation)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_CloseVelocity)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_ImpellerRatio)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Type)
        Me._FRM_TabFolder_0.Controls.Add(Me.TAB_Curve)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_CompressionThermodynamics)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_AssignedFlowPressure)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_ModifyDensity)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Density)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ImpellerRatio)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(772, 443)
        Me._FRM_TabFolder_0.TabIndex = 22
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'FRM_PipingGroup
        '
        Me.FRM_PipingGroup.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipingGroup.Controls.Add(Me.CMB_PipingGroup)
        Me.FRM_PipingGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipingGroup.Location = New System.Drawing.Point(12, 361)
        Me.FRM_PipingGroup.Name = "FRM_PipingGroup"
        Me.FRM_PipingGroup.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipingGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipingGroup.Size = New System.Drawing.Size(296, 64)
        Me.FRM_PipingGroup.TabIndex = 140
        Me.FRM_PipingGroup.TabStop = False
        Me.FRM_PipingGroup.Text = "Group For Pump Correction"
        '
        'CMB_PipingGroup
        '
        Me.CMB_PipingGroup.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PipingGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PipingGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipingGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PipingGroup.Location = New System.Drawing.Point(16, 28)
        Me.CMB_PipingGroup.Name = "CMB_PipingGroup"
        Me.CMB_PipingGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PipingGroup.Size = New System.Drawing.Size(267, 21)
        Me.CMB_PipingGroup.TabIndex = 135
        '
        'CHK_SubmergedPump
        '
        Me.CHK_SubmergedPump.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SubmergedPump.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SubmergedPump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SubmergedPump.Location = New System.Drawing.Point(315, 289)
        Me.CHK_SubmergedPump.Name = "CHK_SubmergedPump"
        Me.CHK_SubmergedPump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SubmergedPump.Size = New System.Drawing.Size(158, 19)
        Me.CHK_SubmergedPump.TabIndex = 138
        Me.CHK_SubmergedPump.Text = "Submerge&d Pump (optional)"
        Me.CHK_SubmergedPump.UseVisualStyleBackColor = False
        '
        'FRM_SubmergedPump
        '
        Me.FRM_SubmergedPump.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SubmergedPump.Controls.Add(Me.TXT_SubmergedTemperature)
        Me.FRM_SubmergedPump.Controls.Add(Me.CMB_SubmergedTemperatureUnits)
        Me.FRM_SubmergedPump.Controls.Add(Me.LBL_SubmergedTemperature)
        Me.FRM_SubmergedPump.Controls.Add(Me.TXT_SubmergedPressure)
        Me.FRM_SubmergedPump.Controls.Add(Me.CMB_SubmergedPressureUnits)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
    End Sub
End Class
