Partial Class ReliefValveForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        RENVEVIAComboBoxesInitialized = False
        RENVEVIAListBoxesInitialized = False
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then

            If Not bw Then
                bw = True
            End If

            If Not (components Is Nothing) Then
                components.Dispose()
            End If

        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents TXT_xt As System.Windows.Forms.TextBox
    Public WithEvents TXT_FL As System.Windows.Forms.TextBox
    Public WithEvents TXT_FD As System.Windows.Forms.TextBox
    Public WithEvents TXT_ID As System.Windows.Forms.TextBox
    Public WithEvents CMB_IDUnits As CodeBase.AFTComboBox
    Public WithEvents BTN_FLInfo As System.Windows.Forms.Button
    Public WithEvents BTN_FDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_IDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_CVGuide As System.Windows.Forms.Button
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents LBL_xt As System.Windows.Forms.Label
    Public WithEvents LBL_FL As System.Windows.Forms.Label
    Public WithEvents LBL_FD As System.Windows.Forms.Label
    Public WithEvents LBL_ID As System.Windows.Forms.Label
    Public WithEvents LBL_FLOptional As System.Windows.Forms.Label
    Public WithEvents LBL_FDOptional As System.Windows.Forms.Label
    Public WithEvents LBL_IDOptional As System.Windows.Forms.Label
    Public WithEvents FRM_Loss As System.Windows.Forms.Panel
    Public WithEvents CMB_RestrictedAreaUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents CMB_BaseAreaType As CodeBase.AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_UserBaseAreaUnits As CodeBase.AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    Public WithEvents TXT_BackPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_BackPressureUnits As CodeBase.AFTComboBox
    Public WithEvents CMB_PressureUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_Pressure As System.Windows.Forms.TextBox
    Public WithEvents LBL_BackPressure As System.Windows.Forms.Label
    Public WithEvents LBL_PressureControl As System.Windows.Forms.Label
    Public WithEvents FRM_CrackingPressures As System.Windows.Forms.Panel
    Public WithEvents FRM_Pressure As System.Windows.Forms.GroupBox
    Public WithEvents OPT_ValveType_InlineExit As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_Internal As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_Exit As System.Windows.Forms.RadioButton
    Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents BTN_EditLossGrid As System.Windows.Forms.Button

    ' Creates the form's controls and components; InitializeComponentPart1 to Part4 set them up
    ' and place them.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me._PIC_ButtonImage_1 = New System.Windows.Forms.PictureBox()
        Me.CMB_MultiplierDiameterUnits = New AFTComboBox()
        Me.TXT_Check = New System.Windows.Forms.TextBox()
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button()
        Me.BTN_GetNominalID = New System.Windows.Forms.Button()
        Me.TAB_Curve_LossMultipliers = New C1.Win.C1Command.C1DockingTabPage()
        Me.LBL_MaxXValue = New System.Windows.Forms.Label()
        Me.TXT_MaxAxisValue = New System.Windows.Forms.TextBox()
        Me.BTN_UpdateGraph = New System.Windows.Forms.Button()
        Me.TAB_Curve_Graph = New C1.Win.C1Command.C1DockingTabPage()
        Me.IMG_Equation = New System.Windows.Forms.PictureBox()
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.TAB_Curve_ParametersAndConstants = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_Curve = New C1.Win.C1Command.C1DockingTab()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.TAB_ValveModel = New C1.Win.C1Command.C1DockingTabPage()
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton()
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox()
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton()
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton()
        Me.BTN_EditTransGrid_OpeningTransient = New System.Windows.Forms.Button()
        Me.PIC_ButtonImage_OpeningTransient = New System.Windows.Forms.PictureBox()
        Me.BTN_ShowGraph_OpeningTransient = New System.Windows.Forms.Button()
        Me.GRD_TransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_TransientTab_OpeningTransient = New System.Windows.Forms.Panel()
        Me.TAB_TransientData_OpeningTransient = New C1.Win.C1Command.C1DockingTabPage()
        Me.BTN_EditTransGrid_ClosingTransient = New System.Windows.Forms.Button()
        Me.BTN_ShowGraph_ClosingTransient = New System.Windows.Forms.Button()
        Me.PIC_ButtonImage_ClosingTransient = New System.Windows.Forms.PictureBox()
        Me.GRD_TransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_TransientTab_ClosingTransient = New System.Windows.Forms.Panel()
        Me.TAB_TransientData_ClosingTransient = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_TransientData = New C1.Win.C1Command.C1DockingTab()
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.TAB_Transient = New C1.Win.C1Command.C1DockingTabPage()
        Me.OPT_SpecialCondition_Ignore = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_FailedOpen = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton()
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox()
        Me.GRD_RateLimits = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CMB_NumRatePoints = New AFTComboBox()
        Me.BTN_ClearRateLimitTable = New System.Windows.Forms.Button()
        Me.BTN_ConstantsArrow = New System.Windows.Forms.Button()
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTN_DAInvert = New System.Windows.Forms.Button()
        Me.BTN_DAAll = New System.Windows.Forms.Button()
        Me.BTN_DANone = New System.Windows.Forms.Button()
        Me.BTN_DAManager = New System.Windows.Forms.Button()
        Me.LST_DesignAlerts = New AFTCheckedListBox()
        Me.TXT_RemoteSetpoint_Low = New System.Windows.Forms.TextBox()
        Me.CMB_RemoteSetpointUnits_Low = New AFTComboBox()
        Me.TXT_RemoteSetpoint_High = New System.Windows.Forms.TextBox()
        Me.CMB_RemoteSetpointUnits_High = New AFTComboBox()
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
        Me.FRM_Display = New System.Windows.Forms.GroupBox()
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton()
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox()
        Me.CMB_InitialPressureUnits = New AFTComboBox()
        Me.CMB_InitialTemperatureUnits = New AFTComboBox()
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox()
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label()
        Me.LBL_InitialPressure = New System.Windows.Forms.Label()
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox()
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
        Me.LBL_JctFrictionLoss = New System.Windows.Forms.Label()
        Me.FRM_Design = New System.Windows.Forms.GroupBox()
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
        Me.CMB_IconSize = New AFTComboBox()
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.IMG_Icon = New System.Windows.Forms.PictureBox()
        Me.FRM_Icon = New System.Windows.Forms.GroupBox()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage()
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton()
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
        Me.LST_CostsInfo = New AFTListBox()
        Me.BTN_SetJctCost = New System.Windows.Forms.Button()
        Me.LST_Constraints = New AFTCheckedListBox()
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button()
        Me.BTN_SizingSummary = New System.Windows.Forms.Button()
        Me.BTN_Constraints = New System.Windows.Forms.Button()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.LBL_Constraints = New System.Windows.Forms.Label()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage()
        Me.LST_Undefined = New AFTListBox()
        Me.LBL_Undefined = New System.Windows.Forms.Label()
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab()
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
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox()
        Me.GRA_Curve = New C1.Win.C1Chart.C1Chart()
        Me.BTN_ClearText = New System.Windows.Forms.Button()
        Me.TAB_LossModel = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_LossModel = New System.Windows.Forms.GroupBox()
        Me.BTN_Constants = New System.Windows.Forms.Button()
        Me.OPT_Loss_KvVariable = New System.Windows.Forms.RadioButton()
        Me.BTN_CVInfo = New System.Windows.Forms.Button()
        Me.OPT_Loss_KvConstant = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_CvVariable = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_ResistanceCurve = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_KConstant = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_CvConstant = New System.Windows.Forms.RadioButton()
        Me.FRM_ValveSetpoints = New System.Windows.Forms.GroupBox()
        Me.FRM_ExitPressure = New System.Windows.Forms.GroupBox()
        Me.FRM_RemoteSensing = New System.Windows.Forms.GroupBox()
        Me.CHK_RemoteSensing = New System.Windows.Forms.CheckBox()
        Me.OPT_RemoteOutlet = New System.Windows.Forms.RadioButton()
        Me.OPT_RemoteInlet = New System.Windows.Forms.RadioButton()
        Me.CMB_RemotePipe = New AFTComboBox()
        Me.LBL_RemotePipe = New System.Windows.Forms.Label()
        Me.CMB_BlowdownPressureUnits = New AFTComboBox()
        Me.TXT_BlowdownPressure = New System.Windows.Forms.TextBox()
        Me.LBL_BlowdownPressure = New System.Windows.Forms.Label()
        Me.CMB_OverpressureUnits = New AFTComboBox()
        Me.TXT_Overpressure = New System.Windows.Forms.TextBox()
        Me.LBL_OverPressure = New System.Windows.Forms.Label()
        Me.CHK_ConstantBackpressure = New System.Windows.Forms.CheckBox()
        Me.OPT_PressureControlType_Pressure = New System.Windows.Forms.RadioButton()
        Me.OPT_PressureControlType_Head = New System.Windows.Forms.RadioButton()
        Me.FRM_ClosingType = New System.Windows.Forms.GroupBox()
        Me.OPT_CloseType_Time = New System.Windows.Forms.RadioButton()
        Me.OPT_CloseType_Snap = New System.Windows.Forms.RadioButton()
        Me.OPT_CloseType_Pressure = New System.Windows.Forms.RadioButton()
        Me.FRM_OpeningType = New System.Windows.Forms.GroupBox()
        Me.OPT_OpenType_Time = New System.Windows.Forms.RadioButton()
        Me.OPT_OpenType_Snap = New System.Windows.Forms.RadioButton()
        Me.OPT_OpenType_Pressure = New System.Windows.Forms.RadioButton()
        Me.LBL_PressureControlType = New System.Windows.Forms.Label()
        Me.LBL_InlineExit = New System.Windows.Forms.Label()
        Me.LBL_Exit = New System.Windows.Forms.Label()
        Me.LBL_Internal = New System.Windows.Forms.Label()
        Me.FRM_Profiles = New System.Windows.Forms.GroupBox()
        Me.OPT_CloseType_Never = New System.Windows.Forms.RadioButton()
        Me.PIC_PressureIllustration = New System.Windows.Forms.PictureBox()
        Me.LBL_PicturePressure = New System.Windows.Forms.Label()
        Me.LBL_PictureCv = New System.Windows.Forms.Label()
        Me.PIC_Overpressure = New System.Windows.Forms.PictureBox()
        Me.PIC_SetPressure = New System.Windows.Forms.PictureBox()
        Me.PIC_Blowdown = New System.Windows.Forms.PictureBox()
        Me.IMG_PressureIllustrations = New System.Windows.Forms.ImageList(Me.components)
        Me.TXT_FullOpenLoss = New System.Windows.Forms.TextBox()
        Me.LBL_FullOpenLoss = New System.Windows.Forms.Label()
        Me.OPT_NonlinearLoss = New System.Windows.Forms.RadioButton()
        Me.OPT_LinearLoss = New System.Windows.Forms.RadioButton()
        Me.FRM_VariableLossData = New System.Windows.Forms.GroupBox()
        Me.TXT_Elevation = New System.Windows.Forms.TextBox()
        Me.CMB_ElevationUnits = New CodeBase.AFTComboBox()
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox()
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox()
        Me.LBL_ElevationIn = New System.Windows.Forms.Label()
        Me.LBL_ElevationOut = New System.Windows.Forms.Label()
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label()
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label()
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label()
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.CMB_SameAs = New CodeBase.AFTComboBox()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.CMB_Name = New CodeBase.AFTComboBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
        Me.CMB_CustomList = New CodeBase.AFTComboBox()
        Me.TXT_Loss = New System.Windows.Forms.TextBox()
        Me.TXT_xt = New System.Windows.Forms.TextBox()
        Me.TXT_FL = New System.Windows.Forms.TextBox()
        Me.TXT_FD = New System.Windows.Forms.TextBox()
        Me.TXT_ID = New System.Windows.Forms.TextBox()
        Me.CMB_IDUnits = New CodeBase.AFTComboBox()
        Me.BTN_FLInfo = New System.Windows.Forms.Button()
        Me.BTN_FDInfo = New System.Windows.Forms.Button()
        Me.BTN_IDInfo = New System.Windows.Forms.Button()
        Me.BTN_CVGuide = New System.Windows.Forms.Button()
        Me.LBL_Loss = New System.Windows.Forms.Label()
        Me.LBL_xt = New System.Windows.Forms.Label()
        Me.LBL_FL = New System.Windows.Forms.Label()
        Me.LBL_FD = New System.Windows.Forms.Label()
        Me.LBL_ID = New System.Windows.Forms.Label()
        Me.LBL_FLOptional = New System.Windows.Forms.Label()
        Me.LBL_FDOptional = New System.Windows.Forms.Label()
        Me.LBL_IDOptional = New System.Windows.Forms.Label()
        Me.FRM_Loss = New System.Windows.Forms.Panel()
        Me.CMB_RestrictedAreaUnits = New CodeBase.AFTComboBox()
        Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox()
        Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox()
        Me.CMB_BaseAreaType = New CodeBase.AFTComboBox()
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox()
        Me.CMB_UserBaseAreaUnits = New CodeBase.AFTComboBox()
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox()
        Me.TXT_BackPressure = New System.Windows.Forms.TextBox()
        Me.CMB_BackPressureUnits = New CodeBase.AFTComboBox()
        Me.CMB_PressureUnits = New CodeBase.AFTComboBox()
        Me.TXT_Pressure = New System.Windows.Forms.TextBox()
        Me.LBL_BackPressure = New System.Windows.Forms.Label()
        Me.LBL_PressureControl = New System.Windows.Forms.Label()
        Me.FRM_CrackingPressures = New System.Windows.Forms.Panel()
        Me.FRM_Pressure = New System.Windows.Forms.GroupBox()
        Me.OPT_ValveType_InlineExit = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveType_Internal = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveType_Exit = New System.Windows.Forms.RadioButton()
        Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label()
        Me.LBL_OptionalColor = New System.Windows.Forms.Label()
        Me.BTN_EditLossGrid = New System.Windows.Forms.Button()
        Me.LST_Profiles = New CodeBase.AFTListBox()
        Me.FRM_RateLimits = New System.Windows.Forms.GroupBox()
        Me.CHK_ApplyClosingRate = New System.Windows.Forms.CheckBox()
        Me.CHK_ApplyOpeningRate = New System.Windows.Forms.CheckBox()
        Me.FRM_ApplyLimits = New System.Windows.Forms.GroupBox()
        Me.LBL_LossModelNote = New System.Windows.Forms.Label()
        Me.LBL_TimeDataNote = New System.Windows.Forms.Label()
        Me.TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage()
        Me.FRM_RemoteSetPoints = New System.Windows.Forms.GroupBox()
        Me.LBL_RemoteSetpoint_Low = New System.Windows.Forms.Label()
        Me.LBL_RemoteSetpoint_High = New System.Windows.Forms.Label()
        Me.LBL_SurgeAnticipation = New System.Windows.Forms.Label()
        Me.CHK_SurgeAnticipation = New System.Windows.Forms.CheckBox()
        Me.FRM_OpeningLimit = New System.Windows.Forms.GroupBox()
        Me.OPT_OpeningLimit_SurgeAnticipation = New System.Windows.Forms.RadioButton()
        Me.OPT_OpeningLimit_Always = New System.Windows.Forms.RadioButton()
        Me.mCvVsTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.TAB_Curve_LossMultipliers.SuspendLayout()
        Me.TAB_Curve_Graph.SuspendLayout()
        Me.TAB_Curve_ParametersAndConstants.SuspendLayout()
        Me.TAB_Curve.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.TAB_ValveModel.SuspendLayout()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.FRM_TransientTab_OpeningTransient.SuspendLayout()
        Me.TAB_TransientData_OpeningTransient.SuspendLayout()
        Me.FRM_TransientTab_ClosingTransient.SuspendLayout()
        Me.TAB_TransientData_ClosingTransient.SuspendLayout()
        Me.TAB_TransientData.SuspendLayout()
        Me.FRM_TransientData.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.TAB_Transient.SuspendLayout()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me.TAB_Specs.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        Me.TAB_LossModel.SuspendLayout()
        Me.FRM_LossModel.SuspendLayout()
        Me.FRM_ValveSetpoints.SuspendLayout()
        Me.FRM_ExitPressure.SuspendLayout()
        Me.FRM_RemoteSensing.SuspendLayout()
        Me.FRM_ClosingType.SuspendLayout()
        Me.FRM_OpeningType.SuspendLayout()
        Me.FRM_Profiles.SuspendLayout()
        Me.FRM_VariableLossData.SuspendLayout()
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        Me.FRM_Loss.SuspendLayout()
        Me.FRM_RestrictedArea.SuspendLayout()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_CrackingPressures.SuspendLayout()
        Me.FRM_Pressure.SuspendLayout()
        Me.FRM_RateLimits.SuspendLayout()
        Me.FRM_ApplyLimits.SuspendLayout()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me.FRM_RemoteSetPoints.SuspendLayout()
        Me.FRM_OpeningLimit.SuspendLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._PIC_ButtonImage_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_ButtonImage_OpeningTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_ButtonImage_ClosingTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_RateLimits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_PressureIllustration, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_Overpressure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_SetPressure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_Blowdown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.InitializeComponentPart1()
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
