Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tt_GraphDat = New System.Windows.Forms.ToolTip(Me.components)
        Me.AftTableLayout1 = New CodeBase.RENVEVIATableLayout
        Me.AftTableLayout2 = New CodeBase.RENVEVIATableLayout
        Me.AftTableLayout4 = New CodeBase.RENVEVIATableLayout
        Me.btn_PvSCurveGenerationHelp = New System.Windows.Forms.Button
        Me.btn_ForcesComponentsDefault = New System.Windows.Forms.Button
        Me.opt_DisplayPairs_ShowApplied = New System.Windows.Forms.RadioButton
        Me.opt_DisplayPairs_ShowAll = New System.Windows.Forms.RadioButton
        Me.btn_Apply = New AFTButtonSplit
        Me.mnu_Generate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGenerate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGenerateReset = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGenerateToCSVFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tab_Specs = New DevExpress.XtraTab.XtraTabControl
        Me.tab_PvS = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_PVS = New System.Windows.Forms.Panel
        Me.tl_PvS = New RENVEVIATableLayout
        Me.chk_PvSShowIndividualPumpCurves = New System.Windows.Forms.CheckBox
        Me.lbl_PvSShowCompositePumpCurves = New System.Windows.Forms.Label
        Me.chk_PvSShowCompositePumpCurves = New System.Windows.Forms.CheckBox
        Me.pnl_PVSControlValves = New System.Windows.Forms.Panel
        Me.chklst_PvSControlValves = New AFTCheckedListBox
        Me.lbl_PvSShowCompositeEfficiencyCurve = New System.Windows.Forms.Label
        Me.cmb_PvSDataPoints = New AFTComboBox
        Me.lbl_PvSShowIndividualPumpCurves = New System.Windows.Forms.Label
        Me.chk_PvSShowCompositeEfficiencyCurve = New System.Windows.Forms.CheckBox
        Me.lbl_PvSDataPoints = New System.Windows.Forms.Label
        Me.lbl_PvSGenerationMethod = New System.Windows.Forms.Label
        Me.lbl_PvSValveStateChanges = New System.Windows.Forms.Label
        Me.chk_PvSValveStateChanges = New System.Windows.Forms.CheckBox
        Me.pnl_PvSPumpsDDLeft = New System.Windows.Forms.Panel
        Me.pnl_PVSPumpsListCommands = New System.Windows.Forms.Panel
        Me.btn_PvSSelectNonePumps = New System.Windows.Forms.Button
        Me.btn_PvSSelectAllPumps = New System.Windows.Forms.Button
        Me.lbl_PvSPumps = New System.Windows.Forms.Label
        Me.pnl_PvSPumpsDDRight = New System.Windows.Forms.Panel
        Me.chklst_PvSMultiplePumps = New AFTCheckedListBox
        Me.lst_PvSSinglePumps = New AFTListBox
        Me.cmb_PvSGenerationMethod = New System.Windows.Forms.ComboBox
        Me.pnl_PvSControlValvesDDLeft = New System.Windows.Forms.Panel
        Me.pnl_PVSControlValvesListCommands = New System.Windows.Forms.Panel
        Me.btn_PvSSelectNoneControlValves = New System.Windows.Forms.Button
        Me.btn_PvSSelectAllControlValves = New System.Windows.Forms.Button
        Me.lbl_PVSNeglectPressure = New System.Windows.Forms.Label
        Me.lbl_PvSControlValves = New System.Windows.Forms.Label
        Me.tl_PvSFlowRateUser = New System.Windows.Forms.TableLayoutPanel
        Me.lbl_PvSFlowStartUnits = New System.Windows.Forms.Label
        Me.txt_PvSFlowEnd = New System.Windows.Forms.TextBox
        Me.txt_PvSFlowStart = New System.Windows.Forms.TextBox
        Me.pnl_PvSFlowRange = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.opt_PvSFlowRangeUser = New System.Windows.Forms.RadioButton
        Me.opt_PvSFlowRangeAutomatic = New System.Windows.Forms.RadioButton
        Me.lbl_PvSFlowRateUser = New System.Windows.Forms.Label
        Me.lbl_PvSFlowRange = New System.Windows.Forms.Label
        Me.tvw_PVSMultiPump = New GraphDatMultiPump
        Me.tl_PVSTop = New RENVEVIATableLayout
        Me.pnl_PvSXUnits = New System.Windows.Forms.Panel
        Me.cmb_PvSXUnits = New AFTComboBox
        Me.cmb_PVSFlowType = New System.Windows.Forms.ComboBox
        Me.pnl_PvSYUnits = New System.Windows.Forms.Panel
        Me.cmb_PvSYUnits = New AFTComboBox
        Me.cmb_PvSPressureType = New System.Windows.Forms.ComboBox
        Me.lbl_PvSFlowType = New System.Windows.Forms.Label
        Me.lbl_PvSPressureType = New System.Windows.Forms.Label
        Me.cmb_PvSCurveType = New System.Windows.Forms.ComboBox
        Me.lbl_PVSCurveType = New System.Windows.Forms.Label
        Me.tab_SystemCurve = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_SystemCurve = New System.Windows.Forms.Panel
        Me.tl_System = New RENVEVIATableLayout
        Me.pnl_SystemFlowRate = New System.Windows.Forms.Panel
        Me.LBL_SystemFlowUnits = New System.Windows.Forms.Label
        Me.txt_SystemFlowEnd = New System.Windows.Forms.TextBox
        Me.txt_SystemFlowStart = New System.Windows.Forms.TextBox
        Me.chk_SystemValveStateChanges = New System.Windows.Forms.CheckBox
        Me.cmb_SystemDataPoints = New AFTComboBox
        Me.lbl_SystemDataPoints = New System.Windows.Forms.Label
        Me.lbl_SystemValveStateChanges = New System.Windows.Forms.Label
        Me.lbl_SystemJunctions = New System.Windows.Forms.Label
        Me.lbl_SystemFlowRate = New System.Windows.Forms.Label
        Me.lbl_SystemPressureType = New System.Windows.Forms.Label
        Me.lbl_SystemFlowType = New System.Windows.Forms.Label
        Me.lbl_SystemSearchMethod = New System.Windows.Forms.Label
        Me.cmb_SystemSearchMethod = New System.Windows.Forms.ComboBox
        Me.cmb_SystemJunctions = New AFTComboBox
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.cmb_SystemXUnits = New AFTComboBox
        Me.cmb_SystemFlowType = New System.Windows.Forms.ComboBox
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.cmb_SystemYUnits = New AFTComboBox
        Me.cmb_SystemPressureType = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tab_TransientPipe = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_TransientPipe = New System.Windows.Forms.Panel
        Me.RenveviaTableLayout1 = New RENVEVIATableLayout
        Me.lbl_TransientPipeDesignAlerts = New System.Windows.Forms.Label
        Me.CHK_TransientPipeDesignAlerts = New System.Windows.Forms.CheckBox
        Me.pnl_TransientPipeY2 = New System.Windows.Forms.Panel
        Me.cmb_TransientPipeParametersY2 = New AFTComboBox
        Me.cmb_TransientPipeYUnitsY2 = New AFTComboBox
        Me.lbl_TransientPipeParameterY1 = New RENVEVIATableLayoutLabelWithButton
        Me.lbl_TransientPipeParameterY2 = New System.Windows.Forms.Label
        Me.pnl_TransientPipeY1 = New System.Windows.Forms.Panel
        Me.cmb_TransientPipeParameters = New AFTComboBox
        Me.cmb_TransientPipeYUnits = New AFTComboBox
        Me.tvw_TransientPipeParameters = New GraphDataMultiGraph_Form
        Me.tl_TransientPipe = New RENVEVIATableLayout
        Me.cmb_TransientPipeXUnits = New AFTComboBox
        Me.tl_TransientPipeTimes = New System.Windows.Forms.TableLayoutPanel
        Me.txt_TransientPipeStoptime = New System.Windows.Forms.TextBox
        Me.txt_TransientPipeStartTime = New System.Windows.Forms.TextBox
        Me.lbl_TransientPipeSelectPipeStationsHeader = New System.Windows.Forms.Label
        Me.lbl_TransientPipePipeStation = New System.Windows.Forms.Panel
        Me.lbl_TransientPipeSection = New System.Windows.Forms.Label
        Me.lbl_TransientPipePipe = New System.Windows.Forms.Label
        Me.lbl_TransientPipeXUnits = New System.Windows.Forms.Label
        Me.lbl_TransientPipeSelect = New System.Windows.Forms.Label
        Me.lbl_TransientPipeTimes = New System.Windows.Forms.Label
        Me.lbl_TransientPipeTimeFrame = New System.Windows.Forms.Label
        Me.lbl_TransientPipeSectionHeader = New System.Windows.Forms.Label
        Me.pnl_TransientPipeSelect = New System.Windows.Forms.Panel
        Me.TVW_TransientPipeSelect = New System.Windows.Forms.TreeView
        Me.pnl_TransientPipeSelectBtns = New System.Windows.Forms.Panel
        Me.btn_TransientPipeSelectClearPipes = New System.Windows.Forms.Button
        Me.btn_TransientPipeSelectRemovePipe = New System.Windows.Forms.Button
        Me.btn_TransientPipeSelectAddPipe = New System.Windows.Forms.Button
        Me.pnl_TransientPipeSelected = New System.Windows.Forms.Panel
        Me.lst_TransientPipeSections = New AFTListBox
        Me.pnl_TransientPipeTimeFrame = New System.Windows.Forms.Panel
        Me.pnl_TransientPipeTimes = New System.Windows.Forms.Panel
        Me.opt_TransientPipeStartStoptimeUserSpecified = New System.Windows.Forms.RadioButton
        Me.opt_TransientPipeStartStoptimeAllTimes = New System.Windows.Forms.RadioButton
        Me.tab_TransientJct = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_TransientJunction = New System.Windows.Forms.Panel
        Me.tl_TransientJunctions = New RENVEVIATableLayout
        Me.pnl_TransientJctY2 = New System.Windows.Forms.Panel
        Me.cmb_TransientJunctionsParameterY2 = New AFTComboBox
        Me.cmb_TransientJunctionsY2Units = New AFTComboBox
        Me.lbl_TransientJunctionsParameterY1 = New RENVEVIATableLayoutLabelWithButton
        Me.lbl_TransientJunctionsParameterY2 = New System.Windows.Forms.Label
        Me.pnl_TransientJctY1 = New System.Windows.Forms.Panel
        Me.cmb_TransientJunctionsParameter = New AFTComboBox
        Me.cmb_TransientJunctionsYUnits = New AFTComboBox
        Me.tvw_TransientJunctionParameters = New GraphDataMultiGraph_Form
        Me.RenveviaTableLayout2 = New RENVEVIATableLayout
        Me.chk_TransientJunctionsDesignAlerts = New System.Windows.Forms.CheckBox
        Me.tl_TransientJunctionTimes = New System.Windows.Forms.TableLayoutPanel
        Me.txt_TransientJunctionsStoptime = New System.Windows.Forms.TextBox
        Me.txt_TransientJunctionsStartTime = New System.Windows.Forms.TextBox
        Me.lbl_TransientJunctionTimes = New System.Windows.Forms.Label
        Me.pnl_TransientJunctionsTimeFrame = New System.Windows.Forms.Panel
        Me.pnl_TransientJunctionsTimeAuto = New System.Windows.Forms.Panel
        Me.opt_TransientJunctionsTimeUserSpecified = New System.Windows.Forms.RadioButton
        Me.opt_TransientJunctionsTimeAllTimes = New System.Windows.Forms.RadioButton
        Me.cmb_TransientJunctionsXUnits = New AFTComboBox
        Me.lbl_TransientJunctionsDesignAlerts = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.lbl_TransientJunctions = New System.Windows.Forms.Label
        Me.lbl_TransientJunctionsSelect = New System.Windows.Forms.Label
        Me.pnl_TransientJunctionsSelected = New System.Windows.Forms.Panel
        Me.lst_TransientJunctions = New AFTListBox
        Me.pnl_TransientJunctionsSelect = New System.Windows.Forms.Panel
        Me.lst_TransientJunctionsSelect = New AFTListBox
        Me.pnl_TransientJunctionsBtns = New System.Windows.Forms.Panel
        Me.btn_TransientJunctionsClearJunctions = New System.Windows.Forms.Button
        Me.btn_TransientJunctionsRemoveJunction = New System.Windows.Forms.Button
        Me.btn_TransientJunctionsAddJunction = New System.Windows.Forms.Button
        Me.lbl_TransientJunctionsXUnits = New System.Windows.Forms.Label
        Me.lbl_TransientJunctionsTimeFrame = New System.Windows.Forms.Label
        Me.tab_Profile = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_Profile = New System.Windows.Forms.Panel
        Me.tvw_ProfileParameters = New GraphDataMultiGraph_Form
        Me.tl_Profile = New RENVEVIATableLayout
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnl_ProfileParameterY2 = New System.Windows.Forms.Panel
        Me.cmb_ProfileParametersY2 = New AFTComboBox
        Me.cmb_ProfileY2Units = New AFTComboBox
        Me.lbl_ProfilePipes = New System.Windows.Forms.Label
        Me.lbl_ProfilePathType = New System.Windows.Forms.Label
        Me.pnl_ProfilePipesDDRight = New System.Windows.Forms.Panel
        Me.GRD_ProfilePipes = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.chklst_ProfilePipes = New AFTCheckedListBox
        Me.lbl_ProfileParameterY2 = New System.Windows.Forms.Label
        Me.lbl_ProfileParameter = New RENVEVIATableLayoutLabelWithButton
        Me.pnl_ProfilePipes = New System.Windows.Forms.Panel
        Me.pnl_ProfilePipeListCommands = New System.Windows.Forms.Panel
        Me.btn_ProfilePipesSelectList_Special = New System.Windows.Forms.Button
        Me.btn_ProfilePipesSelectList_Workspace = New System.Windows.Forms.Button
        Me.btn_ProfilePipesSelectList_Invert = New System.Windows.Forms.Button
        Me.btn_ProfilePipesSelectList_None = New System.Windows.Forms.Button
        Me.btn_ProfilePipesSelectList_All = New System.Windows.Forms.Button
        Me.pnl_ProfileParameterY1 = New System.Windows.Forms.Panel
        Me.cmb_ProfileParameters = New AFTComboBox
        Me.cmb_ProfileYUnits = New AFTComboBox
        Me.cmb_ProfilePathType = New System.Windows.Forms.ComboBox
        Me.lbl_ProfileXUnits = New System.Windows.Forms.Label
        Me.cmb_ProfileXUnits = New AFTComboBox
        Me.lbl_ProfileAnimate = New System.Windows.Forms.Label
        Me.pnl_ProfileAnimate = New System.Windows.Forms.Panel
        Me.Opt_ProfileAnimateSolver = New System.Windows.Forms.RadioButton
        Me.Opt_ProfileAnimateOutput = New System.Windows.Forms.RadioButton
        Me.opt_ProfileAnimateNone = New System.Windows.Forms.RadioButton
        Me.lbl_ProfileAnimationTimeUnits = New System.Windows.Forms.Label
        Me.cmb_ProfileAnimationTimeUnits = New AFTComboBox
        Me.lbl_ProfileMaxMin = New System.Windows.Forms.Label
        Me.cmb_ProfileMaxMin = New System.Windows.Forms.ComboBox
        Me.lbl_ProfileSteadyState = New System.Windows.Forms.Label
        Me.chk_ProfileSteadyState = New System.Windows.Forms.CheckBox
        Me.lbl_ProfileDesignAlert = New System.Windows.Forms.Label
        Me.chk_ProfileDesignAlerts = New System.Windows.Forms.CheckBox
        Me.tab_Gradeline = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_Gradeline = New System.Windows.Forms.Panel
        Me.tl_Gradeline = New RENVEVIATableLayout
        Me.cmb_GradelineAnimationTimeUnits = New AFTComboBox
        Me.lbl_GradelineAnimationTimeUnits = New System.Windows.Forms.Label
        Me.pnl_GradelineMaxMin = New System.Windows.Forms.Panel
        Me.chk_GradelineMin = New System.Windows.Forms.CheckBox
        Me.chk_GradelineMax = New System.Windows.Forms.CheckBox
        Me.pnl_GradelineAnimate = New System.Windows.Forms.Panel
        Me.OPT_GradelineAnimateSolver = New System.Windows.Forms.RadioButton
        Me.OPT_GradelineAnimateOutput = New System.Windows.Forms.RadioButton
        Me.OPT_GradelineAnimateNone = New System.Windows.Forms.RadioButton
        Me.lbl_GradelineSteadyState = New System.Windows.Forms.Label
        Me.chk_GradelineSteadyState = New System.Windows.Forms.CheckBox
        Me.pnl_GradelineParameters = New System.Windows.Forms.Panel
        Me.chklst_GradelineParameters = New AFTCheckedListBox
        Me.lbl_GradelinePathType = New System.Windows.Forms.Label
        Me.pnl_GradelinePipesDDRight = New System.Windows.Forms.Panel
        Me.GRD_GradelinePipes = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.chklst_GradelinePipes = New AFTCheckedListBox
        Me.lbl_GradelineMaxMin = New System.Windows.Forms.Label
        Me.lbl_GradelineAnimate = New System.Windows.Forms.Label
        Me.cmb_GradelinePathType = New System.Windows.Forms.ComboBox
        Me.lbl_GradelineParametersDDLeft = New System.Windows.Forms.Label
        Me.lbl_GradelineDesignAlert = New System.Windows.Forms.Label
        Me.chk_GradelineDesignAlerts = New System.Windows.Forms.CheckBox
        Me.pnl_GradelinePipes = New System.Windows.Forms.Panel
        Me.pnl_GradelinePipesCommands = New System.Windows.Forms.Panel
        Me.btn_GradelineSelectList_Special = New System.Windows.Forms.Button
        Me.btn_GradelineSelectList_Workspace = New System.Windows.Forms.Button
        Me.btn_GradelineSelectList_Invert = New System.Windows.Forms.Button
        Me.btn_GradelineSelectList_None = New System.Windows.Forms.Button
        Me.btn_GradelineSelectList_All = New System.Windows.Forms.Button
        Me.lbl_GradelineXUnits = New System.Windows.Forms.Label
        Me.cmb_GradelineXUnits = New AFTComboBox
        Me.lbl_GradelineYUnits = New System.Windows.Forms.Label
        Me.cmb_GradelineYUnits = New AFTComboBox
        Me.tab_Solutions = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_Solutions = New System.Windows.Forms.Panel
        Me.tl_Solutions = New RENVEVIATableLayout
        Me.cmb_SolutionsParameter = New System.Windows.Forms.ComboBox
        Me.lbl_SolutionsPipesOrJunctions = New System.Windows.Forms.Label
        Me.pnl_SolutionsComponentsDDRight = New System.Windows.Forms.Panel
        Me.chklst_SolutionsComponents = New AFTCheckedListBox
        Me.grd_SolutionsComponents = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.cmb_SolutionsComponentsFilter = New System.Windows.Forms.ComboBox
        Me.pnl_SolutionsParametersSelectedDDRight = New System.Windows.Forms.Panel
        Me.chklst_SolutionsParameters = New AFTCheckedListBox
        Me.lbl_SolutionsParameterFilter = New System.Windows.Forms.Label
        Me.pnl_SolutionsPipes = New System.Windows.Forms.Panel
        Me.pnl_SolutionsComponentsCommands = New System.Windows.Forms.Panel
        Me.btn_SolutionsComponentsSelectListSelected_Special = New System.Windows.Forms.Button
        Me.btn_SolutionsComponentsSelectListSelected_Workspace = New System.Windows.Forms.Button
        Me.btn_SolutionsComponentsSelectListSelected_Invert = New System.Windows.Forms.Button
        Me.btn_SolutionsComponentsSelectListSelected_None = New System.Windows.Forms.Button
        Me.btn_SolutionsComponentsSelectListSelected_All = New System.Windows.Forms.Button
        Me.lbl_SolutionsComponents = New System.Windows.Forms.Label
        Me.cmb_SolutionsXUnits = New AFTComboBox
        Me.lbl_SolutionsXUnits = New System.Windows.Forms.Label
        Me.cmb_SolutionsYUnits = New AFTComboBox
        Me.lbl_SolutionsYUnits = New System.Windows.Forms.Label
        Me.pnl_SolutionsParameter = New System.Windows.Forms.Panel
        Me.lbl_SolutionsParameters = New System.Windows.Forms.Label
        Me.tab_XTS = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_XTS = New System.Windows.Forms.Panel
        Me.tvw_XTSParameters = New GraphDataMultiGraph_Form
        Me.tl_XTS = New RENVEVIATableLayout
        Me.tl_XTSTimes = New System.Windows.Forms.TableLayoutPanel
        Me.txt_XTSTimeRangeStop = New System.Windows.Forms.TextBox
        Me.txt_XTSTimeRangeStart = New System.Windows.Forms.TextBox
        Me.pnl_XTSParameterY2 = New System.Windows.Forms.Panel
        Me.cmb_XTSParameterY2 = New AFTComboBox
        Me.cmb_XTSY2Units = New AFTComboBox
        Me.pnl_XTSParameterY = New System.Windows.Forms.Panel
        Me.cmb_XTSParameterY = New AFTComboBox
        Me.cmb_XTSYUnits = New AFTComboBox
        Me.lbl_XTSTimeRange = New System.Windows.Forms.Label
        Me.pnl_XTSTimeRange = New System.Windows.Forms.Panel
        Me.pnl_XTSTimeRangeOption = New System.Windows.Forms.Panel
        Me.opt_XTSTimeRange_UserSpecified = New System.Windows.Forms.RadioButton
        Me.opt_XTSTimeRange_AllTimes = New System.Windows.Forms.RadioButton
        Me.lbl_XTSTypes = New System.Windows.Forms.Label
        Me.pnl_XTSObjectsRight = New System.Windows.Forms.Panel
        Me.chklst_XTSObjects = New AFTCheckedListBox
        Me.cmb_XTSTypes = New AFTComboBox
        Me.pnl_XTSObjectsLeft = New System.Windows.Forms.Panel
        Me.pnl_XTSObjectsCommands = New System.Windows.Forms.Panel
        Me.btn_XTSObjects_All = New System.Windows.Forms.Button
        Me.btn_XTSObjects_None = New System.Windows.Forms.Button
        Me.btn_XTSObjects_Invert = New System.Windows.Forms.Button
        Me.btn_XTSObjects_Workspace = New System.Windows.Forms.Button
        Me.btn_XTSObjects_Special = New System.Windows.Forms.Button
        Me.lbl_XTSObjects = New System.Windows.Forms.Label
        Me.lbl_XTSParameters = New RENVEVIATableLayoutLabelWithButton
        Me.lbl_XTSParameterY2 = New System.Windows.Forms.Label
        Me.lbl_XTSXUnits = New System.Windows.Forms.Label
        Me.cmb_XTSXUnits = New AFTComboBox
        Me.lbl_XTSTimes = New System.Windows.Forms.Label
        Me.lbl_XTSDesignAlerts = New System.Windows.Forms.Label
        Me.chk_XTSDesignAlerts = New System.Windows.Forms.CheckBox
        Me.lbl_XTSParameterFilter = New System.Windows.Forms.Label
        Me.cmb_XTSParameterFilter = New System.Windows.Forms.ComboBox
        Me.tab_SlurrySystem = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_Slurry = New System.Windows.Forms.Panel
        Me.tl_Slurry = New RENVEVIATableLayout
        Me.lbl_SlurryStartSystemCurve = New System.Windows.Forms.Label
        Me.cmb_SlurryDataPoints = New AFTComboBox
        Me.lbl_SlurryVsmHeader = New System.Windows.Forms.Label
        Me.lbl_SlurryOperatingPointHeader = New System.Windows.Forms.Label
        Me.lbl_SlurryVsm = New System.Windows.Forms.Label
        Me.lbl_SlurryOperatingPoint = New System.Windows.Forms.Label
        Me.lbl_SlurryPumpCurve = New System.Windows.Forms.Label
        Me.chk_SlurryShowPumpCurve = New System.Windows.Forms.CheckBox
        Me.chk_SlurryShowWaterCurve = New System.Windows.Forms.CheckBox
        Me.lbl_SlurryWaterSystemCurve = New System.Windows.Forms.Label
        Me.lbl_SlurryDataPoints = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lbl_SlurryStart = New System.Windows.Forms.Label
        Me.txt_SlurryEnd = New System.Windows.Forms.TextBox
        Me.txt_SlurryStart = New System.Windows.Forms.TextBox
        Me.lbl_SlurryFlowParameter = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.cmb_SlurryXUnits = New AFTComboBox
        Me.cmb_SlurryFlowParameter = New AFTComboBox
        Me.lbl_SlurryPressureParameter = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.cmb_SlurryYUnits = New AFTComboBox
        Me.cmb_SlurryPressureParameter = New AFTComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbl_SlurryInverseTime = New System.Windows.Forms.Label
        Me.tab_Forces = New DevExpress.XtraTab.XtraTabPage
        Me.pnl_ForcesAll = New System.Windows.Forms.Panel
        Me.tl_Forces = New RENVEVIATableLayout
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmb_YUnits_ForcesY2 = New AFTComboBox
        Me.lbl_ForcesSets = New System.Windows.Forms.Label
        Me.lbl_ForcesYUnitsY2 = New System.Windows.Forms.Label
        Me.tl_ForcesTimes = New System.Windows.Forms.TableLayoutPanel
        Me.txt_Stoptimeforce = New System.Windows.Forms.TextBox
        Me.txt_StartTimeForce = New System.Windows.Forms.TextBox
        Me.lbl_ForcesTimes = New System.Windows.Forms.Label
        Me.pnl_ForceSelected = New System.Windows.Forms.Panel
        Me.chklst_Forces = New AFTCheckedListBox
        Me.frm_TimeFrameForce = New System.Windows.Forms.Panel
        Me.opt_StartStoptimeForce_UserSpecified = New System.Windows.Forms.RadioButton
        Me.opt_StartStoptimeForce_AllTimes = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.lbl_ForcesTimeFrame = New System.Windows.Forms.Label
        Me.pnl_Forces = New System.Windows.Forms.Panel
        Me.pnl_ForcesBtns = New System.Windows.Forms.Panel
        Me.btn_ForcesDetails = New System.Windows.Forms.Button
        Me.btn_ForcesInvert = New System.Windows.Forms.Button
        Me.btn_ForcesNone = New System.Windows.Forms.Button
        Me.btn_ForcesAll = New System.Windows.Forms.Button
        Me.pnl_ForceWarningsList = New System.Windows.Forms.Panel
        Me.lst_ForceWarnings = New AFTListBox
        Me.pnl_ForcesWarnings = New System.Windows.Forms.Panel
        Me.btn_ForcesWarningHelp = New System.Windows.Forms.Button
        Me.lbl_ForcesWarningsHeader = New System.Windows.Forms.Label
        Me.cmb_YUnits_Forces = New AFTComboBox
        Me.lbl_ForcesYUnits = New System.Windows.Forms.Label
        Me.pnl_ForceComponentsChk = New System.Windows.Forms.Panel
        Me.chk_ForcesComponentsMomentum = New System.Windows.Forms.CheckBox
        Me.chk_ForcesComponentsFriction = New System.Windows.Forms.CheckBox
        Me.lbl_ForcesXUnits = New System.Windows.Forms.Label
        Me.cmb_XUnits_Forces = New AFTComboBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btn_ForcesComponentsIncludeFrictionHelp = New System.Windows.Forms.Button
        Me.lbl_ForcesComponents = New System.Windows.Forms.Label
        Me.pnl_ForceGrid = New System.Windows.Forms.Panel
        Me.Panel28 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.btn_SelectGridPair_Invert = New System.Windows.Forms.Button
        Me.btn_SelectGridPair_None = New System.Windows.Forms.Button
        Me.btn_SelectGridPair_All = New System.Windows.Forms.Button
        Me.GRD_ForcesGraphData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.tab_PFA = New DevExpress.XtraTab.XtraTabPage
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.RenveviaTableLayout4 = New RENVEVIATableLayout
        Me.cmb_PFAFlowUnits = New AFTComboBox
        Me.cmb_PFAPressureUnits = New AFTComboBox
        Me.lbl_PFAPipeStationSelect = New System.Windows.Forms.Label
        Me.pnl_PFAPipeStationSelected = New System.Windows.Forms.Panel
        Me.lbl_PFAPipeStationSelectedStationHeader = New System.Windows.Forms.Label
        Me.lbl_PFAPipeStationSelectedPipeHeader = New System.Windows.Forms.Label
        Me.lbl_PFAPressureUnits = New System.Windows.Forms.Label
        Me.lbl_PFAPipeStationExisting = New System.Windows.Forms.Label
        Me.lbl_PFAPipeStationSelected = New System.Windows.Forms.Label
        Me.pnl_PFAPipeStationSelect = New System.Windows.Forms.Panel
        Me.tvw_PFAPipeStationSelect = New System.Windows.Forms.TreeView
        Me.pnl_PFAPipeStationSelectCmds = New System.Windows.Forms.Panel
        Me.btn_PFAPipeStationSelectRemoveAll = New System.Windows.Forms.Button
        Me.btn_PFAPipeStationSelectRemove = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.btn_PFA_Group = New System.Windows.Forms.Button
        Me.btn_PFAPipeStationSelectAddAll = New System.Windows.Forms.Button
        Me.btn_PFAPipeStationSelectAdd = New System.Windows.Forms.Button
        Me.pnl_PFAPipeStationSelectedList = New System.Windows.Forms.Panel
        Me.lst_PFAPipeStationSelected = New AFTListBox
        Me.lbl_PFAFlowUnits = New System.Windows.Forms.Label
        Me.lbl_Error = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lbl_DataPointsSlurrySystem = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.lbl_Stacked = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.pnl_Apply = New System.Windows.Forms.TableLayoutPanel
        Me.btn_Close = New System.Windows.Forms.Button
        Me.lbl_Directions = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu_Generate.SuspendLayout()
        CType(Me.tab_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_Specs.SuspendLayout()
        Me.tab_PvS.SuspendLayout()
        Me.pnl_PVS.SuspendLayout()
        Me.tl_PvS.SuspendLayout()
        Me.pnl_PVSControlValves.SuspendLayout()
        Me.pnl_PvSPumpsDDLeft.SuspendLayout()
        Me.pnl_PVSPumpsListCommands.SuspendLayout()
        Me.pnl_PvSPumpsDDRight.SuspendLayout()
        Me.pnl_PvSControlValvesDDLeft.SuspendLayout()
        Me.pnl_PVSControlValvesListCommands.SuspendLayout()
        Me.tl_PvSFlowRateUser.SuspendLayout()
        Me.pnl_PvSFlowRange.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tl_PVSTop.SuspendLayout()
        Me.pnl_PvSXUnits.SuspendLayout()
        Me.pnl_PvSYUnits.SuspendLayout()
        Me.tab_SystemCurve.SuspendLayout()
        Me.pnl_SystemCurve.SuspendLayout()
        Me.tl_System.SuspendLayout()
        Me.pnl_SystemFlowRate.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.tab_TransientPipe.SuspendLayout()
        Me.pnl_TransientPipe.SuspendLayout()
        Me.RenveviaTableLayout1.SuspendLayout()
        Me.pnl_TransientPipeY2.SuspendLayout()
        Me.pnl_TransientPipeY1.SuspendLayout()
        Me.tl_TransientPipe.SuspendLayout()
        Me.tl_TransientPipeTimes.SuspendLayout()
        Me.lbl_TransientPipePipeStation.SuspendLayout()
        Me.pnl_TransientPipeSelect.SuspendLayout()
        Me.pnl_TransientPipeSelectBtns.SuspendLayout()
        Me.pnl_TransientPipeSelected.SuspendLayout()
        Me.pnl_TransientPipeTimeFrame.SuspendLayout()
        Me.pnl_TransientPipeTimes.SuspendLayout()
        Me.tab_TransientJct.SuspendLayout()
        Me.pnl_TransientJunction.SuspendLayout()
        Me.tl_TransientJunctions.SuspendLayout()
        Me.pnl_TransientJctY2.SuspendLayout()
        Me.pnl_TransientJctY1.SuspendLayout()
        Me.RenveviaTableLayout2.SuspendLayout()
        Me.tl_TransientJunctionTimes.SuspendLayout()
        Me.pnl_TransientJunctionsTimeFrame.SuspendLayout()
        Me.pnl_TransientJunctionsTimeAuto.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.pnl_TransientJunctionsSelected.SuspendLayout()
        Me.pnl_TransientJunctionsSelect.SuspendLayout()
        Me.pnl_TransientJunctionsBtns.SuspendLayout()
        Me.tab_Profile.SuspendLayout()
        Me.pnl_Profile.SuspendLayout()
        Me.tl_Profile.SuspendLayout()
        Me.pnl_ProfileParameterY2.SuspendLayout()
        Me.pnl_ProfilePipesDDRight.SuspendLayout()
        CType(Me.GRD_ProfilePipes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_ProfilePipes.SuspendLayout()
        Me.pnl_ProfilePipeListCommands.SuspendLayout()
        Me.pnl_ProfileParameterY1.SuspendLayout()
        Me.pnl_ProfileAnimate.SuspendLayout()
        Me.tab_Gradeline.SuspendLayout()
        Me.pnl_Gradeline.SuspendLayout()
        Me.tl_Gradeline.SuspendLayout()
        Me.pnl_GradelineMaxMin.SuspendLayout()
        Me.pnl_GradelineAnimate.SuspendLayout()
        Me.pnl_GradelineParameters.SuspendLayout()
        Me.pnl_GradelinePipesDDRight.SuspendLayout()
        CType(Me.GRD_GradelinePipes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_GradelinePipes.SuspendLayout()
        Me.pnl_GradelinePipesCommands.SuspendLayout()
        Me.tab_Solutions.SuspendLayout()
        Me.pnl_Solutions.SuspendLayout()
        Me.tl_Solutions.SuspendLayout()
        Me.pnl_SolutionsComponentsDDRight.SuspendLayout()
        CType(Me.grd_SolutionsComponents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_SolutionsParametersSelectedDDRight.SuspendLayout()
        Me.pnl_SolutionsPipes.SuspendLayout()
        Me.pnl_SolutionsComponentsCommands.SuspendLayout()
        Me.pnl_SolutionsParameter.SuspendLayout()
        Me.tab_XTS.SuspendLayout()
        Me.pnl_XTS.SuspendLayout()
        Me.tl_XTS.SuspendLayout()
        Me.tl_XTSTimes.SuspendLayout()
        Me.pnl_XTSParameterY2.SuspendLayout()
        Me.pnl_XTSParameterY.SuspendLayout()
        Me.pnl_XTSTimeRange.SuspendLayout()
        Me.pnl_XTSTimeRangeOption.SuspendLayout()
        Me.pnl_XTSObjectsRight.SuspendLayout()
        Me.pnl_XTSObjectsLeft.SuspendLayout()
        Me.pnl_XTSObjectsCommands.SuspendLayout()
        Me.tab_SlurrySystem.SuspendLayout()
        Me.pnl_Slurry.SuspendLayout()
        Me.tl_Slurry.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.tab_Forces.SuspendLayout()
        Me.pnl_ForcesAll.SuspendLayout()
        Me.tl_Forces.SuspendLayout()
        Me.tl_ForcesTimes.SuspendLayout()
        Me.pnl_ForceSelected.SuspendLayout()
        Me.frm_TimeFrameForce.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnl_Forces.SuspendLayout()
        Me.pnl_ForcesBtns.SuspendLayout()
        Me.pnl_ForceWarningsList.SuspendLayout()
        Me.pnl_ForcesWarnings.SuspendLayout()
        Me.pnl_ForceComponentsChk.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnl_ForceGrid.SuspendLayout()
        Me.Panel28.SuspendLayout()
        CType(Me.GRD_ForcesGraphData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_PFA.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.RenveviaTableLayout4.SuspendLayout()
        Me.pnl_PFAPipeStationSelected.SuspendLayout()
        Me.pnl_PFAPipeStationSelect.SuspendLayout()
        Me.pnl_PFAPipeStationSelectCmds.SuspendLayout()
        Me.pnl_PFAPipeStationSelectedList.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnl_Apply.SuspendLayout()
        Me.cmGroups.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_PvSCurveGenerationHelp
        '
        Me.btn_PvSCurveGenerationHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PvSCurveGenerationHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PvSCurveGenerationHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PvSCurveGenerationHelp.Location = New System.Drawing.Point(11, 392)
        Me.btn_PvSCurveGenerationHelp.Name = "btn_PvSCurveGenerationHelp"
        Me.btn_PvSCurveGenerationHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PvSCurveGenerationHelp.Size = New System.Drawing.Size(20, 20)
        Me.btn_PvSCurveGenerationHelp.TabIndex = 2
        Me.btn_PvSCurveGenerationHelp.Text = "?"
        Me.tt_GraphDat.SetToolTip(Me.btn_PvSCurveGenerationHelp, "Help to Explain Different Curve Generation Methods")
        Me.btn_PvSCurveGenerationHelp.UseVisualStyleBackColor = False
        Me.btn_PvSCurveGenerationHelp.Visible = False
        '
        'btn_ForcesComponentsDefault
        '
        Me.btn_ForcesComponentsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesComponentsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesComponentsDefault.Location = New System.Drawing.Point(119, 11)
        Me.btn_ForcesComponentsDefault.Name = "btn_ForcesComponentsDefault"
        Me.btn_ForcesComponentsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesComponentsDefault.Size = New System.Drawing.Size(89, 21)
        Me.btn_ForcesComponentsDefault.TabIndex = 91
        Me.btn_ForcesComponentsDefault.Text = "Set As Defau&lt"
        Me.tt_GraphDat.SetToolTip(Me.btn_ForcesComponentsDefault, "Sets new force component default for future models")
        Me.btn_ForcesComponentsDefault.UseVisualStyleBackColor = False
        '
        'opt_DisplayPairs_ShowApplied
        '
        Me.opt_DisplayPairs_ShowApplied.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt_DisplayPairs_ShowApplied.BackColor = System.Drawing.SystemColors.Control
        Me.opt_DisplayPairs_ShowApplied.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_DisplayPairs_ShowApplied.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_DisplayPairs_ShowApplied.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_DisplayPairs_ShowApplied.Location = New System.Drawing.Point(124, 4)
        Me.opt_DisplayPairs_ShowApplied.Name = "opt_DisplayPairs_ShowApplied"
        Me.opt_DisplayPairs_ShowApplied.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_DisplayPairs_ShowApplied.Size = New System.Drawing.Size(22, 23)
        Me.opt_DisplayPairs_ShowApplied.TabIndex = 98
        Me.opt_DisplayPairs_ShowApplied.TabStop = True
        Me.opt_DisplayPairs_ShowApplied.Tag = "1"
        Me.opt_DisplayPairs_ShowApplied.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tt_GraphDat.SetToolTip(Me.opt_DisplayPairs_ShowApplied, "Show Applied Force Pairs Only")
        Me.opt_DisplayPairs_ShowApplied.UseVisualStyleBackColor = False
        '
        'opt_DisplayPairs_ShowAll
        '
        Me.opt_DisplayPairs_ShowAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt_DisplayPairs_ShowAll.BackColor = System.Drawing.SystemColors.Control
        Me.opt_DisplayPairs_ShowAll.Checked = True
        Me.opt_DisplayPairs_ShowAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_DisplayPairs_ShowAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_DisplayPairs_ShowAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_DisplayPairs_ShowAll.Location = New System.Drawing.Point(146, 4)
        Me.opt_DisplayPairs_ShowAll.Name = "opt_DisplayPairs_ShowAll"
        Me.opt_DisplayPairs_ShowAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_DisplayPairs_ShowAll.Size = New System.Drawing.Size(22, 23)
        Me.opt_DisplayPairs_ShowAll.TabIndex = 97
        Me.opt_DisplayPairs_ShowAll.TabStop = True
        Me.opt_DisplayPairs_ShowAll.Tag = "0"
        Me.opt_DisplayPairs_ShowAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tt_GraphDat.SetToolTip(Me.opt_DisplayPairs_ShowAll, "Show All Force Pairs")
        Me.opt_DisplayPairs_ShowAll.UseVisualStyleBackColor = False
        '
        'btn_Apply
        '
        Me.btn_Apply.AutoSize = True
        Me.btn_Apply.ContextMenuStrip = Me.mnu_Generate
        Me.btn_Apply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Apply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Apply.Location = New System.Drawing.Point(3, 3)
        Me.btn_Apply.Name = "btn_Apply"
        Me.btn_Apply.Padding = New System.Windows.Forms.Padding(2)
        Me.btn_Apply.Size = New System.Drawing.Size(93, 27)
        Me.btn_Apply.SplitMenu = Nothing
        Me.btn_Apply.SplitMenuStrip = Me.mnu_Generate
        Me.btn_Apply.TabIndex = 30
        Me.btn_Apply.Text = "     Generate"
        Me.btn_Apply.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tt_GraphDat.SetToolTip(Me.btn_Apply, "Generate New Graph")
        Me.btn_Apply.UseVisualStyleBackColor = True
        '
        'mnu_Generate
        '
        Me.mnu_Generate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGenerate, Me.mnuGenerateReset, Me.mnuSeparator, Me.mnuGenerateToCSVFile})
        Me.mnu_Generate.Name = "mnu_Generate"
        Me.mnu_Generate.Size = New System.Drawing.Size(233, 76)
        '
        'mnuGenerate
        '
        Me.mnuGenerate.Name = "mnuGenerate"
        Me.mnuGenerate.Size = New System.Drawing.Size(232, 22)
        Me.mnuGenerate.Text = "Generate (Keep Formatting)"
        '
        'mnuGenerateReset
        '
        Me.mnuGenerateReset.Name = "mnuGenerateReset"
        Me.mnuGenerateReset.Size = New System.Drawing.Size(232, 22)
        Me.mnuGenerateReset.Text = "Generate (Default Formatting)"
        '
        'mnuSeparator
        '
        Me.mnuSeparator.Name = "mnuSeparator"
        Me.mnuSeparator.Size = New System.Drawing.Size(229, 6)
        '
        'mnuGenerateToCSVFile
        '
        Me.mnuGenerateToCSVFile.Name = "mnuGenerateToCSVFile"
        Me.mnuGenerateToCSVFile.Size = New System.Drawing.Size(232, 22)
        Me.mnuGenerateToCSVFile.Text = "Generate to CSV File..."
        '
        'tab_Specs
        '
        Me.tab_Specs.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.tab_Specs.Appearance.Options.UseBackColor = True
        Me.tab_Specs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tab_Specs.Location = New System.Drawing.Point(0, 8)
        Me.tab_Specs.MultiLine = DevExpress.Utils.DefaultBoolean.[True]
        Me.tab_Specs.Name = "tab_Specs"
        Me.tab_Specs.SelectedTabPage = Me.tab_PvS
        Me.tab_Specs.Size = New System.Drawing.Size(453, 632)
        Me.tab_Specs.TabIndex = 0
        Me.tab_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tab_PvS, Me.tab_SystemCurve, Me.tab_TransientPipe, Me.tab_TransientJct, Me.tab_Profile, Me.tab_Gradeline, Me.tab_Solutions, Me.tab_XTS, Me.tab_SlurrySystem, Me.tab_Forces, Me.tab_PFA})
        '
        'tab_PvS
        '
        Me.tab_PvS.Appearance.PageClient.BackColor = System.Drawing.Color.Gainsboro
        Me.tab_PvS.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_PvS.AutoScroll = True
        Me.tab_PvS.Controls.Add(Me.pnl_PVS)
        Me.tab_PvS.Controls.Add(Me.btn_PvSCurveGenerationHelp)
        Me.tab_PvS.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_PvS.Name = "tab_PvS"
        Me.tab_PvS.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_PvS.Size = New System.Drawing.Size(447, 582)
        Me.tab_PvS.Text = "&Pump vs. System"
        '
        'pnl_PVS
        '
        Me.pnl_PVS.AutoSize = True
        Me.pnl_PVS.Controls.Add(Me.tl_PvS)
        Me.pnl_PVS.Controls.Add(Me.tvw_PVSMultiPump)
        Me.pnl_PVS.Controls.Add(Me.tl_PVSTop)
        Me.pnl_PVS.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_PVS.Location = New System.Drawing.Point(5, 5)
        Me.pnl_PVS.Name = "pnl_PVS"
        Me.pnl_PVS.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_PVS.Size = New System.Drawing.Size(437, 413)
        Me.pnl_PVS.TabIndex = 5
        '
        'tl_PvS
        '
        Me.tl_PvS.AFTCellHeight = 20
        Me.tl_PvS.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_PvS.AFTColorRight = System.Drawing.Color.White
        Me.tl_PvS.AFTControlborder = 1
        Me.tl_PvS.AFTControlPadding = 4
        Me.tl_PvS.AFTHeightAdjust = 0
        Me.tl_PvS.AFTPerformLayout = True
        Me.tl_PvS.BackColor = System.Drawing.Color.DarkGray
        Me.tl_PvS.ColumnCount = 2
        Me.tl_PvS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.tl_PvS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 273.0!))
        Me.tl_PvS.Controls.Add(Me.chk_PvSShowIndividualPumpCurves, 1, 6)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSShowCompositePumpCurves, 0, 7)
        Me.tl_PvS.Controls.Add(Me.chk_PvSShowCompositePumpCurves, 1, 7)
        Me.tl_PvS.Controls.Add(Me.pnl_PVSControlValves, 1, 1)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSShowCompositeEfficiencyCurve, 0, 8)
        Me.tl_PvS.Controls.Add(Me.cmb_PvSDataPoints, 1, 9)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSShowIndividualPumpCurves, 0, 6)
        Me.tl_PvS.Controls.Add(Me.chk_PvSShowCompositeEfficiencyCurve, 1, 8)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSDataPoints, 0, 9)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSGenerationMethod, 0, 5)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSValveStateChanges, 0, 4)
        Me.tl_PvS.Controls.Add(Me.chk_PvSValveStateChanges, 1, 4)
        Me.tl_PvS.Controls.Add(Me.pnl_PvSPumpsDDLeft, 0, 0)
        Me.tl_PvS.Controls.Add(Me.pnl_PvSPumpsDDRight, 1, 0)
        Me.tl_PvS.Controls.Add(Me.cmb_PvSGenerationMethod, 1, 5)
        Me.tl_PvS.Controls.Add(Me.pnl_PvSControlValvesDDLeft, 0, 1)
        Me.tl_PvS.Controls.Add(Me.tl_PvSFlowRateUser, 1, 3)
        Me.tl_PvS.Controls.Add(Me.pnl_PvSFlowRange, 1, 2)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSFlowRateUser, 0, 3)
        Me.tl_PvS.Controls.Add(Me.lbl_PvSFlowRange, 0, 2)
        Me.tl_PvS.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_PvS.Location = New System.Drawing.Point(3, 111)
        Me.tl_PvS.Name = "tl_PvS"
        Me.tl_PvS.RowCount = 10
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PvS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_PvS.Size = New System.Drawing.Size(431, 299)
        Me.tl_PvS.TabIndex = 3
        '
        'chk_PvSShowIndividualPumpCurves
        '
        Me.chk_PvSShowIndividualPumpCurves.BackColor = System.Drawing.Color.White
        Me.chk_PvSShowIndividualPumpCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_PvSShowIndividualPumpCurves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_PvSShowIndividualPumpCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_PvSShowIndividualPumpCurves.Location = New System.Drawing.Point(159, 211)
        Me.chk_PvSShowIndividualPumpCurves.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_PvSShowIndividualPumpCurves.Name = "chk_PvSShowIndividualPumpCurves"
        Me.chk_PvSShowIndividualPumpCurves.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_PvSShowIndividualPumpCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_PvSShowIndividualPumpCurves.Size = New System.Drawing.Size(271, 21)
        Me.chk_PvSShowIndividualPumpCurves.TabIndex = 1
        Me.chk_PvSShowIndividualPumpCurves.Text = "Show"
        Me.chk_PvSShowIndividualPumpCurves.UseVisualStyleBackColor = False
        '
        'lbl_PvSShowCompositePumpCurves
        '
        Me.lbl_PvSShowCompositePumpCurves.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSShowCompositePumpCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSShowCompositePumpCurves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSShowCompositePumpCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSShowCompositePumpCurves.Location = New System.Drawing.Point(1, 233)
        Me.lbl_PvSShowCompositePumpCurves.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSShowCompositePumpCurves.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowCompositePumpCurves.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowCompositePumpCurves.Name = "lbl_PvSShowCompositePumpCurves"
        Me.lbl_PvSShowCompositePumpCurves.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSShowCompositePumpCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSShowCompositePumpCurves.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSShowCompositePumpCurves.TabIndex = 10
        Me.lbl_PvSShowCompositePumpCurves.Text = "All Composite Combinations:"
        Me.lbl_PvSShowCompositePumpCurves.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_PvSShowCompositePumpCurves
        '
        Me.chk_PvSShowCompositePumpCurves.BackColor = System.Drawing.Color.White
        Me.chk_PvSShowCompositePumpCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_PvSShowCompositePumpCurves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_PvSShowCompositePumpCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_PvSShowCompositePumpCurves.Location = New System.Drawing.Point(159, 233)
        Me.chk_PvSShowCompositePumpCurves.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_PvSShowCompositePumpCurves.Name = "chk_PvSShowCompositePumpCurves"
        Me.chk_PvSShowCompositePumpCurves.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_PvSShowCompositePumpCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_PvSShowCompositePumpCurves.Size = New System.Drawing.Size(271, 21)
        Me.chk_PvSShowCompositePumpCurves.TabIndex = 2
        Me.chk_PvSShowCompositePumpCurves.Text = "Show"
        Me.chk_PvSShowCompositePumpCurves.UseVisualStyleBackColor = False
        '
        'pnl_PVSControlValves
        '
        Me.pnl_PVSControlValves.BackColor = System.Drawing.Color.White
        Me.pnl_PVSControlValves.Controls.Add(Me.chklst_PvSControlValves)
        Me.pnl_PVSControlValves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PVSControlValves.Location = New System.Drawing.Point(159, 62)
        Me.pnl_PVSControlValves.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PVSControlValves.MaximumSize = New System.Drawing.Size(0, 60)
        Me.pnl_PVSControlValves.MinimumSize = New System.Drawing.Size(0, 60)
        Me.pnl_PVSControlValves.Name = "pnl_PVSControlValves"
        Me.pnl_PVSControlValves.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PVSControlValves.Size = New System.Drawing.Size(271, 60)
        Me.pnl_PVSControlValves.TabIndex = 33
        '
        'chklst_PvSControlValves
        '
        Me.chklst_PvSControlValves.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_PvSControlValves.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_PvSControlValves.CheckOnClick = True
        Me.chklst_PvSControlValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_PvSControlValves.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_PvSControlValves.IntegralHeight = False
        Me.chklst_PvSControlValves.Location = New System.Drawing.Point(4, 4)
        Me.chklst_PvSControlValves.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chklst_PvSControlValves.Name = "chklst_PvSControlValves"
        Me.chklst_PvSControlValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_PvSControlValves.SelectedIndexLast = 0
        Me.chklst_PvSControlValves.Size = New System.Drawing.Size(210, 52)
        Me.chklst_PvSControlValves.TabIndex = 0
        '
        'lbl_PvSShowCompositeEfficiencyCurve
        '
        Me.lbl_PvSShowCompositeEfficiencyCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSShowCompositeEfficiencyCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSShowCompositeEfficiencyCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSShowCompositeEfficiencyCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSShowCompositeEfficiencyCurve.Location = New System.Drawing.Point(1, 255)
        Me.lbl_PvSShowCompositeEfficiencyCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSShowCompositeEfficiencyCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowCompositeEfficiencyCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowCompositeEfficiencyCurve.Name = "lbl_PvSShowCompositeEfficiencyCurve"
        Me.lbl_PvSShowCompositeEfficiencyCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSShowCompositeEfficiencyCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSShowCompositeEfficiencyCurve.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSShowCompositeEfficiencyCurve.TabIndex = 9
        Me.lbl_PvSShowCompositeEfficiencyCurve.Text = "Efficiency Curve:"
        Me.lbl_PvSShowCompositeEfficiencyCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_PvSDataPoints
        '
        Me.cmb_PvSDataPoints.BackColor = System.Drawing.Color.White
        Me.cmb_PvSDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_PvSDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PvSDataPoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PvSDataPoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PvSDataPoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_PvSDataPoints.Location = New System.Drawing.Point(159, 277)
        Me.cmb_PvSDataPoints.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_PvSDataPoints.Name = "cmb_PvSDataPoints"
        Me.cmb_PvSDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
        InitializeComponentPart10()
    End Sub
End Class
