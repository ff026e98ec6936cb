Partial Class ValveForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(components)
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label()
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label()
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label()
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox()
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox()
        Me.CMB_ElevationUnits = New AFTComboBox()
        Me.TXT_Elevation = New System.Windows.Forms.TextBox()
        Me.LBL_ElevationOut = New System.Windows.Forms.Label()
        Me.LBL_ElevationIn = New System.Windows.Forms.Label()
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_LossModel = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.LBL_EquivLengthModified_Units = New System.Windows.Forms.Label()
        Me.LBL_EquivLengthTable_Units = New System.Windows.Forms.Label()
        Me.TXT_Loss3 = New System.Windows.Forms.TextBox()
        Me.TXT_Loss2 = New System.Windows.Forms.TextBox()
        Me.CHK_RedPortLoss = New System.Windows.Forms.CheckBox()
        Me.FRM_RedPortLoss = New System.Windows.Forms.GroupBox()
        Me.CMB_RedPortUnits = New AFTComboBox()
        Me.CMB_RedPortType = New AFTComboBox()
        Me.LBL_RedPortType = New System.Windows.Forms.Label()
        Me.LBL_OutletAngle = New System.Windows.Forms.Label()
        Me.LBL_InletAngle = New System.Windows.Forms.Label()
        Me.LBL_PortDia = New System.Windows.Forms.Label()
        Me.CHK_AngleSame = New System.Windows.Forms.CheckBox()
        Me.TXT_OutletAngle = New System.Windows.Forms.TextBox()
        Me.TXT_InletAngle = New System.Windows.Forms.TextBox()
        Me.TXT_PortDia = New System.Windows.Forms.TextBox()
        Me.IMG_RedPortType = New System.Windows.Forms.PictureBox()
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox()
        Me.LBL_GenericValveMessage = New System.Windows.Forms.Label()
        Me.CHK_ExitValve = New System.Windows.Forms.CheckBox()
        Me.FRM_LossSource = New System.Windows.Forms.GroupBox()
        Me.LBL_OptionalTabNote = New System.Windows.Forms.Label()
        Me.OPT_FromOpenPctTable = New System.Windows.Forms.RadioButton()
        Me.OPT_FixedLoss = New System.Windows.Forms.RadioButton()
        Me.TXT_PctOpen = New System.Windows.Forms.TextBox()
        Me.LBL_PctOpen = New System.Windows.Forms.Label()
        Me.CMB_IDUnits = New AFTComboBox()
        Me.TXT_ID = New System.Windows.Forms.TextBox()
        Me.BTN_IDInfo = New System.Windows.Forms.Button()
        Me.BTN_FDInfo = New System.Windows.Forms.Button()
        Me.BTN_FLInfo = New System.Windows.Forms.Button()
        Me.BTN_CVGuide = New System.Windows.Forms.Button()
        Me.TXT_FD = New System.Windows.Forms.TextBox()
        Me.TXT_FL = New System.Windows.Forms.TextBox()
        Me.TXT_xt = New System.Windows.Forms.TextBox()
        Me.CHK_Special = New System.Windows.Forms.CheckBox()
        Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox()
        Me.CMB_RestrictedAreaUnits = New AFTComboBox()
        Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox()
        Me.TAB_Curve = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_Curve_LossMultipliers = New C1.Win.C1Command.C1DockingTabPage()
        Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label()
        Me.LBL_OptionalColor = New System.Windows.Forms.Label()
        Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox()
        Me.CMB_MultiplierDiameterUnits = New AFTComboBox()
        Me.TXT_Check = New System.Windows.Forms.TextBox()
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button()
        Me.BTN_GetNominalID = New System.Windows.Forms.Button()
        Me.BTN_EditLossGrid = New System.Windows.Forms.Button()
        Me.TAB_Curve_Graph = New C1.Win.C1Command.C1DockingTabPage()
        Me.GRA_Curve = New C1.Win.C1Chart.C1Chart()
        Me.TXT_MaxAxisValue = New System.Windows.Forms.TextBox()
        Me.BTN_UpdateGraph = New System.Windows.Forms.Button()
        Me.LBL_MaxAxis = New System.Windows.Forms.Label()
        Me.TAB_Curve_ParametersAndConstants = New C1.Win.C1Command.C1DockingTabPage()
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.IMG_Equation = New System.Windows.Forms.PictureBox()
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox()
        Me.CMB_UserBaseAreaUnits = New AFTComboBox()
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox()
        Me.CMB_BaseAreaType = New AFTComboBox()
        Me.FRM_ValveSource = New System.Windows.Forms.GroupBox()
        Me.OPT_ValveSource_EquivLength = New System.Windows.Forms.RadioButton()
        Me.BTN_AltLossInfo = New System.Windows.Forms.Button()
        Me.CMB_AltLoss = New AFTComboBox()
        Me.OPT_ValveSource_Darby3K = New System.Windows.Forms.RadioButton()
        Me.CMB_GenericValves = New AFTComboBox()
        Me.OPT_ValveSource_User = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveSource_Handbook = New System.Windows.Forms.RadioButton()
        Me.TXT_Loss = New System.Windows.Forms.TextBox()
        Me.FRM_LossModel = New System.Windows.Forms.GroupBox()
        Me.OPT_Loss_KvConstant = New System.Windows.Forms.RadioButton()
        Me.BTN_CVInfo = New System.Windows.Forms.Button()
        Me.BTN_Constants = New System.Windows.Forms.Button()
        Me.OPT_Loss_CvConstant = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_KConstant = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_ResistanceCurve = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_EquivLength = New System.Windows.Forms.RadioButton()
        Me.LBL_IDOptional = New System.Windows.Forms.Label()
        Me.LBL_ID = New System.Windows.Forms.Label()
        Me.LBL_FDOptional = New System.Windows.Forms.Label()
        Me.LBL_FLOptional = New System.Windows.Forms.Label()
        Me.LBL_FD = New System.Windows.Forms.Label()
        Me.LBL_FL = New System.Windows.Forms.Label()
        Me.LBL_xt = New System.Windows.Forms.Label()
        Me.LBL_Loss = New System.Windows.Forms.Label()
        Me.FRM_ValveDef = New System.Windows.Forms.GroupBox()
        Me.LBL_Abbreviations_Miller = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Abbreviations = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Dia = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_PctOpen = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_AreaRatio = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Degrees = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Crane = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Idelchik = New System.Windows.Forms.Label()
        Me.FRM_ExitValve = New System.Windows.Forms.GroupBox()
        Me.TXT_BackTemperature = New System.Windows.Forms.TextBox()
        Me.CMB_BackTemperatureUnits = New AFTComboBox()
        Me.CMB_BackPressureUnits = New AFTComboBox()
        Me.TXT_BackPressure = New System.Windows.Forms.TextBox()
        Me.OPT_BackPressureType_Pressure = New System.Windows.Forms.RadioButton()
        Me.OPT_BackPressureType_Head = New System.Windows.Forms.RadioButton()
        Me.LBL_BackTemperature = New System.Windows.Forms.Label()
        Me.LBL_BackPressure = New System.Windows.Forms.Label()
        Me.LBL_Image = New System.Windows.Forms.Label()
        Me.IMG_3KEquation = New System.Windows.Forms.PictureBox()
        Me.LBL_Loss3 = New System.Windows.Forms.Label()
        Me.LBL_Loss2 = New System.Windows.Forms.Label()
        Me.LBL_EquivLength_Note = New System.Windows.Forms.Label()
        Me.TAB_Transient = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox()
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton()
        Me.FRM_Event = New System.Windows.Forms.GroupBox()
        Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton()
        Me.TAB_Event = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_Event_FirstEvent = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel()
        Me.CMB_EventParameter_FirstEvent = New AFTComboBox()
        Me.CMB_EventValueUnits_FirstEvent = New AFTComboBox()
        Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox()
        Me.CMB_EventFirstLocation_FirstEvent = New AFTComboBox()
        Me.CMB_EventFirstObject_FirstEvent = New AFTComboBox()
        Me.CMB_EventSecondLocation_FirstEvent = New AFTComboBox()
        Me.CMB_EventSecondObject_FirstEvent = New AFTComboBox()
        Me.CMB_EventOperator_FirstEvent = New AFTComboBox()
        Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label()
        Me.TAB_Event_SecondEvent = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel()
        Me.CMB_EventOperator_SecondEvent = New AFTComboBox()
        Me.CMB_EventSecondObject_SecondEvent = New AFTComboBox()
        Me.CMB_EventSecondLocation_SecondEvent = New AFTComboBox()
        Me.CMB_EventFirstObject_SecondEvent = New AFTComboBox()
        Me.CMB_EventFirstLocation_SecondEvent = New AFTComboBox()
        Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox()
        Me.CMB_EventValueUnits_SecondEvent = New AFTComboBox()
        Me.CMB_EventParameter_SecondEvent = New AFTComboBox()
        Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label()
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox()
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton()
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton()
        Me.TAB_TransientData = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_TransientData_FirstTransient = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel()
        Me.PIC_TransientButtonImage_FirstTransient = New System.Windows.Forms.PictureBox()
        Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button()
        Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox()
        Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_EditTransGrid_FirstTransient = New System.Windows.Forms.Button()
        Me.TAB_TransientData_SecondTransient = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel()
        Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox()
        Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button()
        Me.PIC_TransientButtonImage_SecondTransient = New System.Windows.Forms.PictureBox()
        Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_EditTransGrid_SecondTransient = New System.Windows.Forms.Button()
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.FRM_OpenPct = New System.Windows.Forms.GroupBox()
        Me.BTN_ShowCVOpenPctGraph = New System.Windows.Forms.Button()
        Me.PIC_PctOpenButton = New System.Windows.Forms.PictureBox()
        Me.BTN_EditPctOpenGrid = New System.Windows.Forms.Button()
        Me.CMB_AutofillGrid = New AFTComboBox()
        Me.BTN_AutofillGrid = New System.Windows.Forms.Button()
        Me.TXT_CheckOpenPct = New System.Windows.Forms.TextBox()
        Me.CMB_FlowAreaUnits = New AFTComboBox()
        Me.GRD_PctOpen = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.LBL_OpenPctOptionalData = New System.Windows.Forms.Label()
        Me.LBL_Autofill = New System.Windows.Forms.Label()
        Me.LBL_FlowAreaUnits = New System.Windows.Forms.Label()
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox()
        Me.OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton()
        Me.FRM_Display = New System.Windows.Forms.GroupBox()
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox()
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox()
        Me.CMB_InitialPressureUnits = New AFTComboBox()
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton()
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton()
        Me.CMB_InitialTemperatureUnits = New AFTComboBox()
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox()
        Me.LBL_InitialPressure = New System.Windows.Forms.Label()
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label()
        Me.FRM_Design = New System.Windows.Forms.GroupBox()
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label()
        Me.FRM_Icon = New System.Windows.Forms.GroupBox()
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
        Me.CMB_IconSize = New AFTComboBox()
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.IMG_Icon = New System.Windows.Forms.PictureBox()
        Me.CHK_GroveFlexFlo = New System.Windows.Forms.CheckBox()
        Me.FRM_GroveFlexFlo = New System.Windows.Forms.GroupBox()
        Me.CMB_GroveFlexFloUnits = New AFTComboBox()
        Me.LBL_GroveFlexFlo = New System.Windows.Forms.Label()
        Me.TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BTN_DAInvert = New System.Windows.Forms.Button()
        Me.BTN_DAAll = New System.Windows.Forms.Button()
        Me.BTN_DANone = New System.Windows.Forms.Button()
        Me.BTN_DAManager = New System.Windows.Forms.Button()
        Me.LST_DesignAlerts = New AFTCheckedListBox()
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.BTN_Constraints = New System.Windows.Forms.Button()
        Me.BTN_SizingSummary = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button()
        Me.LST_Constraints = New AFTCheckedListBox()
        Me.BTN_SetJctCost = New System.Windows.Forms.Button()
        Me.LST_CostsInfo = New AFTListBox()
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton()
        Me.LBL_Constraints = New System.Windows.Forms.Label()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.BTN_ClearText = New System.Windows.Forms.Button()
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
        Me.LST_Undefined = New AFTListBox()
        Me.LBL_Undefined = New System.Windows.Forms.Label()
        Me.IMG_LargeRedPortType = New System.Windows.Forms.PictureBox()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_JctNumber = New System.Windows.Forms.Label()
        Me.LBL_SameAs = New System.Windows.Forms.Label()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.LBL_CustomList = New System.Windows.Forms.Label()
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCvVsTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCvVsOpenPct = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMB_SameAs = New AFTComboBox()
        Me.CMB_Name = New AFTComboBox()
        Me.CMB_CustomList = New AFTComboBox()
        Me.FRM_Pipes.SuspendLayout()
        Me.FRM_Elevation.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_LossModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_RedPortLoss.SuspendLayout()
        CType(Me.IMG_RedPortType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_LossSource.SuspendLayout()
        Me.FRM_RestrictedArea.SuspendLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve.SuspendLayout()
        Me.TAB_Curve_LossMultipliers.SuspendLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_Graph.SuspendLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_ParametersAndConstants.SuspendLayout()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_ValveSource.SuspendLayout()
        Me.FRM_LossModel.SuspendLayout()
        Me.FRM_ValveDef.SuspendLayout()
        Me.FRM_ExitValve.SuspendLayout()
        CType(Me.IMG_3KEquation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.FRM_Event.SuspendLayout()
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Event.SuspendLayout()
        Me.TAB_Event_FirstEvent.SuspendLayout()
        Me.FRM_EventTab_FirstEvent.SuspendLayout()
        Me.TAB_Event_SecondEvent.SuspendLayout()
        Me.FRM_EventTab_SecondEvent.SuspendLayout()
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
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_OpenPct.SuspendLayout()
        CType(Me.PIC_PctOpenButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PctOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_GroveFlexFlo.SuspendLayout()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        CType(Me.IMG_LargeRedPortType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'TIM_ButtonFlash
        '
        Me.TIM_ButtonFlash.Interval = 250
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(701, 11)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Location = New System.Drawing.Point(701, 65)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "&Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(203, 45)
        Me.FRM_Pipes.TabIndex = 178
        Me.FRM_Pipes.TabStop = False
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
        Me.LBL_UpstreamPipe.TabIndex = 179
        Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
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
        Me.LBL_DownstreamPipe.TabIndex = 181
        Me.LBL_DownstreamPipe.Text = "Downstream Pipe:"
        '
        'LBL_ConnectedPipe_Upstream
        '
        Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(149, 11)
        Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
        Me.LBL_ConnectedPipe_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 180
        Me.LBL_ConnectedPipe_Upstream.Text = "1"
        Me.LBL_ConnectedPipe_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_ConnectedPipe_Downstream
        '
        Me.LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(149, 29)
        Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
        Me.LBL_ConnectedPipe_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Downstream.TabIndex = 182
        Me.LBL_ConnectedPipe_Downstream.Text = "2"
        Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(701, 38)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(701, 92)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
        Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(353, 50)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(203, 67)
        Me.FRM_Elevation.TabIndex = 12
        Me.FRM_Elevation.TabStop = False
        Me.FRM_Elevation.Text = "Ele&vation"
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
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_LossModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.Size = New System.Drawing.Size(774, 499)
        Me.TAB_Specs.TabIndex = 19
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = C1.Win.C1Command.VisualStyle.Classic
        '
        'TAB_LossModel
        '
        Me.TAB_LossModel.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_LossModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_LossModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_LossModel.Name = "TAB_LossModel"
        Me.TAB_LossModel.Size = New System.Drawing.Size(770, 472)
        Me.TAB_LossModel.TabIndex = 0
        Me.TAB_LossModel.Text = "&Loss Model"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLengthModified_Units)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLengthTable_Units)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss3)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss2)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_RedPortLoss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RedPortLoss)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_BaseArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_GenericValveMessage)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_ExitValve)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossSource)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_IDUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_IDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FLInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_CVGuide)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_Special)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RestrictedArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.TAB_Curve)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_BaseAreaType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveSource)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_IDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FLOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveDef)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ExitValve)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Image)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_3KEquation)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss3)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss2)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLength_Note)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(770, 472)
        Me._FRM_TabFolder_0.TabIndex = 20
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'LBL_EquivLengthModified_Units
        '
        Me.LBL_EquivLengthModified_Units.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EquivLengthModified_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EquivLengthModified_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EquivLengthModified_Units.Location = New System.Drawing.Point(706, 424)
        Me.LBL_EquivLengthModified_Units.Name = "LBL_EquivLengthModified_Units"
        Me.LBL_EquivLengthModified_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EquivLengthModified_Units.Size = New System.Drawing.Size(40, 15)
        Me.LBL_EquivLengthModified_Units.TabIndex = 225
        Me.LBL_EquivLengthModified_Units.Text = "feet"
        '
        'LBL_EquivLengthTable_Units
        '
        Me.LBL_EquivLengthTable_Units.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EquivLengthTable_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EquivLengthTable_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EquivLengthTable_Units.Location = New System.Drawing.Point(706, 401)
        Me.LBL_EquivLengthTable_Units.Name = "LBL_EquivLengthTable_Units"
        Me.LBL_EquivLengthTable_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EquivLengthTable_Units.Size = New System.Drawing.Size(40, 15)
        Me.LBL_EquivLengthTable_Units.TabIndex = 224
        Me.LBL_EquivLengthTable_Units.Text = "meters"
        '
        'TXT_Loss3
        '
        Me.TXT_Loss3.AcceptsReturn = True
        Me.TXT_Loss3.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss3.Location = New System.Drawing.Point(623, 422)
        Me.TXT_Loss3.MaxLength = 0
        Me.TXT_Loss3.Name = "TXT_Loss3"
        Me.TXT_Loss3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss3.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Loss3.TabIndex = 222
        '
        'TXT_Loss2
        '
        Me.TXT_Loss2.AcceptsReturn = True
        Me.TXT_Loss2.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss2.Location = New System.Drawing.Point(623, 399)
        Me.TXT_Loss2.MaxLength = 0
        Me.TXT_Loss2.Name = "TXT_Loss2"
        Me.TXT_Loss2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss2.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Loss2.TabIndex = 220
        '
        'CHK_RedPortLoss
        '
        Me.CHK_RedPortLoss.AutoSize = True
        Me.CHK_RedPortLoss.Location = New System.Drawing.Point(353, 257)
        Me.CHK_RedPortLoss.Name = "CHK_RedPortLoss"
        Me.CHK_RedPortLoss.Size = New System.Drawing.Size(128, 17)
        Me.CHK_RedPortLoss.TabIndex = 216
        Me.CHK_RedPortLoss.Text = "Reduced Port Losses"
        Me.CHK_RedPortLoss.UseVisualStyleBackColor = True
        '
        'FRM_RedPortLoss
        '
        Me.FRM_RedPortLoss.Controls.Add(Me.CMB_RedPortUnits)
        Me.FRM_RedPortLoss.Controls.Add(Me.CMB_RedPortType)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_RedPortType)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_OutletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_InletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.LBL_PortDia)
        Me.FRM_RedPortLoss.Controls.Add(Me.CHK_AngleSame)
        Me.FRM_RedPortLoss.Controls.Add(Me.TXT_OutletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.TXT_InletAngle)
        Me.FRM_RedPortLoss.Controls.Add(Me.TXT_PortDia)
        Me.FRM_RedPortLoss.Controls.Add(Me.IMG_RedPortType)
        Me.FRM_RedPortLoss.Enabled = False
        Me.FRM_RedPortLoss.Location = New System.Drawing.Point(341, 258)
        Me.FRM_RedPortLoss.Name = "FRM_RedPortLoss"
        Me.FRM_RedPortLoss.Size = New System.Drawing.Size(398, 135)
        Me.FRM_RedPortLoss.TabIndex = 218
        Me.FRM_RedPortLoss.TabStop = False
        '
        'CMB_RedPortUnits
        '
        Me.CMB_RedPortUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RedPortUnits.FormattingEnabled = True
        Me.CMB_RedPortUnits.Location = New System.Drawing.Point(170, 49)
        Me.CMB_RedPortUnits.Name = "CMB_RedPortUnits"
        Me.CMB_RedPortUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_RedPortUnits.TabIndex = 12
        '
        'CMB_RedPortType
        '
        Me.CMB_RedPortType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RedPortType.FormattingEnabled = True
        Me.CMB_RedPortType.Location = New System.Drawing.Point(104, 24)
        Me.CMB_RedPortType.Name = "CMB_RedPortType"
        Me.CMB_RedPortType.Size = New System.Drawing.Size(157, 21)
        Me.CMB_RedPortType.TabIndex = 11
        '
        'LBL_RedPortType
        '
        Me.LBL_RedPortType.AutoSize = True
        Me.LBL_RedPortType.Location = New System.Drawing.Point(6, 28)
        Me.LBL_RedPortType.Name = "LBL_RedPortType"
        Me.LBL_RedPortType.Size = New System.Drawing.Size(64, 13)
        Me.LBL_RedPortType.TabIndex = 10
        Me.LBL_RedPortType.Text = "Valve Type:"
        '
        'LBL_OutletAngle
        '
        Me.LBL_OutletAngle.AutoSize = True
        Me.LBL_OutletAngle.Location = New System.Drawing.Point(6, 103)
        Me.LBL_OutletAngle.Name = "LBL_OutletAngle"
        Me.LBL_OutletAngle.Size = New System.Drawing.Size(68, 13)
        Me.LBL_OutletAngle.TabIndex = 8
        Me.LBL_OutletAngle.Text = "Outlet Angle:"
        '
        'LBL_InletAngle
        '
        Me.LBL_InletAngle.AutoSize = True
        Me.LBL_InletAngle.Location = New System.Drawing.Point(6, 79)
        Me.LBL_InletAngle.Name = "LBL_InletAngle"
        Me.LBL_InletAngle.Size = New System.Drawing.Size(60, 13)
        Me.LBL_InletAngle.TabIndex = 7
        Me.LBL_InletAngle.Text = "Inlet Angle:"
        '
        'LBL_PortDia
        '
        Me.LBL_PortDia.AutoSize = True
        Me.LBL_PortDia.Location = New System.Drawing.Point(6, 54)
        Me.LBL_PortDia.Name = "LBL_PortDia"
        Me.LBL_PortDia.Size = New System.Drawing.Size(95, 13)
        Me.LBL_PortDia.TabIndex = 6
        Me.LBL_PortDia.Text = "Port Diameter (d1):"
        '
        'CHK_AngleSame
        '
        Me.CHK_AngleSame.AutoSize = True
        Me.CHK_AngleSame.Location = New System.Drawing.Point(171, 101)
        Me.CHK_AngleSame.Name = "CHK_AngleSame"
        Me.CHK_AngleSame.Size = New System.Drawing.Size(90, 17)
        Me.CHK_AngleSame.TabIndex = 5
        Me.CHK_AngleSame.Text = "Same as Inlet"
        Me.CHK_AngleSame.UseVisualStyleBackColor = True
        '
        'TXT_OutletAngle
        '
        Me.TXT_OutletAngle.Location = New System.Drawing.Point(104, 99)
        Me.TXT_OutletAngle.Name = "TXT_OutletAngle"
        Me.TXT_OutletAngle.Size = New System.Drawing.Size(63, 20)
        Me.TXT_OutletAngle.TabIndex = 4
        '
        'TXT_InletAngle
        '
        Me.TXT_InletAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InletAngle.Location = New System.Drawing.Point(104, 75)
        Me.TXT_InletAngle.Name = "TXT_InletAngle"
        Me.TXT_InletAngle.Size = New System.Drawing.Size(63, 20)
        Me.TXT_InletAngle.TabIndex = 3
        '
        'TXT_PortDia
        '
        Me.TXT_PortDia.AcceptsReturn = True
        Me.TXT_PortDia.Location = New System.Drawing.Point(104, 50)
        Me.TXT_PortDia.Name = "TXT_PortDia"
        Me.TXT_PortDia.Size = New System.Drawing.Size(63, 20)
        Me.TXT_PortDia.TabIndex = 0
        '
        'IMG_RedPortType
        '
        Me.IMG_RedPortType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_RedPortType.Location = New System.Drawing.Point(267, 17)
        Me.IMG_RedPortType.Name = "IMG_RedPortType"
        Me.IMG_RedPortType.Size = New System.Drawing.Size(122, 106)
        Me.IMG_RedPortType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_RedPortType.TabIndex = 1
        Me.IMG_RedPortType.TabStop = False
        Me.IMG_RedPortType.Visible = False
        '
        'TXT_BaseArea
        '
        Me.TXT_BaseArea.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_BaseArea.HideSelection = False
        Me.TXT_BaseArea.Location = New System.Drawing.Point(14, 350)
        Me.TXT_BaseArea.MaxLength = 0
        Me.TXT_BaseArea.Multiline = True
        Me.TXT_BaseArea.Name = "TXT_BaseArea"
        Me.TXT_BaseArea.ReadOnly = True
        Me.TXT_BaseArea.Size = New System.Drawing.Size(180, 37)
        Me.TXT_BaseArea.TabIndex = 212
        Me.TXT_BaseArea.Text = "Base Area: Upstream pipe not specified"
        '
        'LBL_GenericValveMessage
        '
        Me.LBL_GenericValveMessage.BackColor = System.Drawing.Color.Transparent
        Me.LBL_GenericValveMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GenericValveMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_GenericValveMessage.Location = New System.Drawing.Point(376, 102)
        Me.LBL_GenericValveMessage.Name = "LBL_GenericValveMessage"
        Me.LBL_GenericValveMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GenericValveMessage.Size = New System.Drawing.Size(205, 44)
        Me.LBL_GenericValveMessage.TabIndex = 39
        Me.LBL_GenericValveMessage.Text = "This type of generic valve requires a base diameter for loss factor calculation. " &
            "Basis area has not yet been specified."
        Me.LBL_GenericValveMessage.Visible = False
        '
        'CHK_ExitValve
        '
        Me.CHK_ExitValve.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ExitValve.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ExitValve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ExitValve.Location = New System.Drawing.Point(211, 390)
        Me.CHK_ExitValve.Name = "CHK_ExitValve"
        Me.CHK_ExitValve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ExitValve.Size = New System.Drawing.Size(119, 19)
        Me.CHK_ExitValve.TabIndex = 42
        Me.CHK_ExitValve.Text = "E&xit Valve (optional)"
        Me.CHK_ExitValve.UseVisualStyleBackColor = False
        '
        'FRM_LossSource
        '
        Me.FRM_LossSource.Controls.Add(Me.LBL_OptionalTabNote)
        Me.FRM_LossSource.Controls.Add(Me.OPT_FromOpenPctTable)
        Me.FRM_LossSource.Controls.Add(Me.OPT_FixedLoss)
        Me.FRM_LossSource.Controls.Add(Me.TXT_PctOpen)
        Me.FRM_LossSource.Controls.Add(Me.LBL_PctOpen)
        Me.FRM_LossSource.Location = New System.Drawing.Point(201, 137)
        Me.FRM_LossSource.Name = "FRM_LossSource"
        Me.FRM_LossSource.Size = New System.Drawing.Size(169, 102)
        Me.FRM_LossSource.TabIndex = 213
        Me.FRM_LossSource.TabStop = False
        Me.FRM_LossSource.Text = "Loss Source"
        '
        'LBL_OptionalTabNote
        '
        Me.LBL_OptionalTabNote.AutoSize = True
        Me.LBL_OptionalTabNote.Location = New System.Drawing.Point(24, 53)
        Me.LBL_OptionalTabNote.Name = "LBL_OptionalTabNote"
        Me.LBL_OptionalTabNote.Size = New System.Drawing.Size(92, 13)
        Me.LBL_OptionalTabNote.TabIndex = 37
        Me.LBL_OptionalTabNote.Text = " (on Optional Tab)"
        '
        'OPT_FromOpenPctTable
        '
        Me.OPT_FromOpenPctTable.AutoSize = True
        Me.OPT_FromOpenPctTable.Location = New System.Drawing.Point(11, 38)
        Me.OPT_FromOpenPctTable.Name = "OPT_FromOpenPctTable"
        Me.OPT_FromOpenPctTable.Size = New System.Drawing.Size(147, 17)
        Me.OPT_FromOpenPctTable.TabIndex = 1
        Me.OPT_FromOpenPctTable.TabStop = True
        Me.OPT_FromOpenPctTable.Text = "From Open Percent Table"
        Me.OPT_FromOpenPctTable.UseVisualStyleBackColor = True
        '
        'OPT_FixedLoss
        '
        Me.OPT_FixedLoss.AutoSize = True
        Me.OPT_FixedLoss.Location = New System.Drawing.Point(11, 17)
        Me.OPT_FixedLoss.Name = "OPT_FixedLoss"
        Me.OPT_FixedLoss.Size = New System.Drawing.Size(66, 17)
        Me.OPT_FixedLoss.TabIndex = 0
        Me.OPT_FixedLoss.TabStop = True
        Me.OPT_FixedLoss.Text = "Fixed Cv"
        Me.OPT_FixedLoss.UseVisualStyleBackColor = True
        '
        'TXT_PctOpen
        '
        Me.TXT_PctOpen.AcceptsReturn = True
        Me.TXT_PctOpen.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PctOpen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PctOpen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PctOpen.Location = New System.Drawing.Point(80, 73)
        Me.TXT_PctOpen.MaxLength = 0
        Me.TXT_PctOpen.Name = "TXT_PctOpen"
        Me.TXT_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PctOpen.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PctOpen.TabIndex = 36
        '
        'LBL_PctOpen
        '
        Me.LBL_PctOpen.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PctOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PctOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PctOpen.Location = New System.Drawing.Point(31, 76)
        Me.LBL_PctOpen.Name = "LBL_PctOpen"
        Me.LBL_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()

    End Sub
#End Region
End Class
