Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.tb_P_SFP_PipesOnlyLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_SFP_JunctionsOnlylink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_SFP_AllObjectsExcludingLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_SFP_AllObjectsIncludingLink = New C1.Win.C1Command.C1CommandLink
        Me.ts_P_Arrange_Segments = New C1.Win.C1Command.C1ContextMenu
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_ONE = New C1.Win.C1Command.C1CommandLink
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE = New C1.Win.C1Command.C1CommandLink
        Me.TB_P_ARRANGE_SEGMENTPIPE_ADD_MULTI = New C1.Win.C1Command.C1CommandLink
        Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ONE = New C1.Win.C1Command.C1CommandLink
        Me.TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ALL = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_CustomIcon = New C1.Win.C1Command.C1Command
        Me.ts_Popup = New C1.Win.C1Command.C1ContextMenu
        Me.tb_P_CutLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_CopyLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_Duplicatelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_Paste = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_Deletelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_SelectAlllink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_SelectSpeciallink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_SelectFlowPathlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_Alignlink = New C1.Win.C1Command.C1CommandLink
        Me.ts_P_Arrange_Objects = New C1.Win.C1Command.C1ContextMenu
        Me.ts_P_Arrange_Align_Both = New C1.Win.C1Command.C1CommandLink
        Me.ts_P_Arrange_Align_Junctions = New C1.Win.C1Command.C1CommandLink
        Me.ts_P_Arrange_Align_Pipes = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_Zoomlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_AddRemoveSegmentlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_CustomIconLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_P_SelectAll = New C1.Win.C1Command.C1CommandMenu
        Me.tb_P_Align = New C1.Win.C1Command.C1ContextMenu
        Me.tb_P_Zoom = New C1.Win.C1Command.C1ContextMenu
        Me.tb_P_SelectFlowPath = New C1.Win.C1Command.C1ContextMenu
        Me.ts_Customize = New C1.Win.C1Command.C1ContextMenu
        Me.CustomizeToolStripMenuItemlink = New C1.Win.C1Command.C1CommandLink
        Me.CustomizeToolStripMenuItem = New C1.Win.C1Command.C1CommandMenu
        Me.tb_Workspace_Undo = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_Cut = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_Copy = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_Duplicate = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_Delete = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_Find = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_Reverse = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_RotateIconsLeft = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_RotateIconsRight = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_lock = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_LastView = New C1.Win.C1Command.C1Command
        Me.TB_ZOOMHEADER_WS = New C1.Win.C1Command.C1Command
        Me.TB_ZOOMWS = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Workspace_ZoomIn = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_ZoomOut = New C1.Win.C1Command.C1Command
        Me.TB_ZOOM100 = New C1.Win.C1Command.C1Command
        Me.TB_OPENSPEC = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_spec_cond = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_ListUndefinedObjects = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_status = New C1.Win.C1Command.C1Command
        Me.TB_GLOBAL_EDIT = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Workspace_SelectFlowPath = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Workspace_AddRemoveSegment = New C1.Win.C1Command.C1ContextMenu
        Me.TB_ALIGN = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Common_Open = New C1.Win.C1Command.C1Command
        Me.tb_Common_Save = New C1.Win.C1Command.C1Command
        Me.tb_Common_Print = New C1.Win.C1Command.C1Command
        Me.tb_tabReset = New C1.Win.C1Command.C1Command
        Me.tb_tabH = New C1.Win.C1Command.C1Command
        Me.tbTabV = New C1.Win.C1Command.C1Command
        Me.tb_Common_ScenarioManager = New C1.Win.C1Command.C1Command
        Me.tb_Common_LastScenario = New C1.Win.C1Command.C1Command
        Me.tb_Common_Checklist = New C1.Win.C1Command.C1Command
        Me.tb_Common_Run = New C1.Win.C1Command.C1Command
        Me.tb_Common_ChangeWorkspace = New C1.Win.C1Command.C1ContextMenu
        Me.tb_NudgeUpNudge = New C1.Win.C1Command.C1Command
        Me.tb_NudgeDownNudge = New C1.Win.C1Command.C1Command
        Me.tb_NudgeLeftNudge = New C1.Win.C1Command.C1Command
        Me.tb_NudgeRightNudge = New C1.Win.C1Command.C1Command
        Me.TB_SHOWHEADER_OP = New C1.Win.C1Command.C1Command
        Me.tb_SHOWOP = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Output_OutputControl = New C1.Win.C1Command.C1Command
        Me.tb_Output_PrintFormatOutput = New C1.Win.C1Command.C1Command
        Me.tb_Output_SortOutput = New C1.Win.C1Command.C1Command
        Me.tb_Output_TransferResultsToInitial = New C1.Win.C1Command.C1Command
        Me.tb_Output_SuggestPump = New C1.Win.C1Command.C1Command
        Me.tb_Output_Copy = New C1.Win.C1Command.C1Command
        Me.tb_Output_GenerateOptimizedScenario = New C1.Win.C1Command.C1Command
        Me.tb_GR_SelectGraphData = New C1.Win.C1Command.C1Command
        Me.tb_GR_FormatDetail = New C1.Win.C1Command.C1Command
        Me.tb_GR_GraphFormatting = New C1.Win.C1Command.C1Command
        Me.tb_GR_Copy = New C1.Win.C1Command.C1Command
        Me.tb_GR_CopyData = New C1.Win.C1Command.C1Command
        Me.tb_OptimizationControlO = New C1.Win.C1Command.C1Command
        Me.tb_LinkSelectedPipesO = New C1.Win.C1Command.C1Command
        Me.tb_SelectLinkedPipesO = New C1.Win.C1Command.C1Command
        Me.tb_ColorLinkedPipesO = New C1.Win.C1Command.C1Command
        Me.tb_OptimizationSummaryO = New C1.Win.C1Command.C1Command
        Me.tb_OptimizationAssistantO = New C1.Win.C1Command.C1Command
        Me.tb_VR_Control = New C1.Win.C1Command.C1Command
        Me.TB_VR_LEGEND = New C1.Win.C1Command.C1Command
        Me.tb_VR_Create_Annotation = New C1.Win.C1Command.C1Command
        Me.TB_VR_FONTS = New C1.Win.C1Command.C1Command
        Me.TB_VR_FONT_INC = New C1.Win.C1Command.C1Command
        Me.TB_VR_FONT_DEC = New C1.Win.C1Command.C1Command
        Me.TB_ZOOMHEADER_VR = New C1.Win.C1Command.C1Command
        Me.tb_VR_ZoomIn = New C1.Win.C1Command.C1Command
        Me.TB_ZOOM100alt = New C1.Win.C1Command.C1Command
        Me.tb_VR_Copy = New C1.Win.C1Command.C1Command
        Me.tb_File = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Edit = New C1.Win.C1Command.C1ContextMenu
        Me.tb_View = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Analysis = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Optimization = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Database = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Arrange = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Options = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Window = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Help = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Developer = New C1.Win.C1Command.C1ContextMenu
        Me.ToolBoxPipe = New C1.Win.C1Command.C1Command
        Me.ToolboxSelection = New C1.Win.C1Command.C1Command
        Me.ToolBoxZoom = New C1.Win.C1Command.C1Command
        Me.toolboxAnnotation = New C1.Win.C1Command.C1Command
        Me.IMGToolBox01 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox02 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox03 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox04 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox05 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox06 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox07 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox08 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox09 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox10 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox11 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox12 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox13 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox14 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox15 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox16 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox17 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox18 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox19 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox20 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox21 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox22 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox23 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox24 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox25 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox26 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox27 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox28 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox29 = New C1.Win.C1Command.C1Command
        Me.IMGToolBox30 = New C1.Win.C1Command.C1Command
        Me.AlternateIconsToolStripMenuItem = New C1.Win.C1Command.C1Command
        Me.mnuAddRemoveButtons = New C1.Win.C1Command.C1Command
        Me.mnuToolbarsOnTabs = New C1.Win.C1Command.C1Command
        Me.mnuCustomizeLink = New C1.Win.C1Command.C1ContextMenu
        Me.mnuToolBarsOnTabsLink = New C1.Win.C1Command.C1CommandLink
        Me.mnuStyles = New C1.Win.C1Command.C1Command
        Me.tb_ExpandAllInput = New C1.Win.C1Command.C1Command
        Me.tb_InputExpandTabs = New C1.Win.C1Command.C1Command
        Me.tbWrkspaceHints = New C1.Win.C1Command.C1Command
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE = New C1.Win.C1Command.C1Command
        Me.RemoveSegment = New C1.Win.C1Command.C1CommandMenu
        Me.Remove2Link = New C1.Win.C1Command.C1CommandLink
        Me.Remove2 = New C1.Win.C1Command.C1Command
        Me.Remove3Link = New C1.Win.C1Command.C1CommandLink
        Me.Remove3 = New C1.Win.C1Command.C1Command
        Me.Remove4Link = New C1.Win.C1Command.C1CommandLink
        Me.Remove4 = New C1.Win.C1Command.C1Command
        Me.Remove5Link = New C1.Win.C1Command.C1CommandLink
        Me.Remove5 = New C1.Win.C1Command.C1Command
        Me.cmIcon = New C1.Win.C1Command.C1ContextMenu
        Me.IconDefaultLink = New C1.Win.C1Command.C1CommandLink
        Me.IconSpecialLink = New C1.Win.C1Command.C1CommandLink
        Me.IconSpecial = New C1.Win.C1Command.C1CommandControl
        Me.IconDefault = New C1.Win.C1Command.C1CommandControl
        Me.SegmentTopLeft = New C1.Win.C1Command.C1Command
        Me.SegmentTopRight = New C1.Win.C1Command.C1Command
        Me.tb_ = New C1.Win.C1Command.C1ContextMenu
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink
        Me.tb_ExpandAllOutput = New C1.Win.C1Command.C1Command
        Me.tsbPan = New C1.Win.C1Command.C1Command
        Me.tsbPoint = New C1.Win.C1Command.C1Command
        Me.tb_bug = New C1.Win.C1Command.C1Command
        Me.tb_Gr_Rename = New C1.Win.C1Command.C1Command
        Me.tb_gr_delete = New C1.Win.C1Command.C1Command
        Me.tb_gr_Load = New C1.Win.C1Command.C1Command
        Me.ts_GraphList = New C1.Win.C1Command.C1ContextMenu
        Me.tb_gr_LoadLink12 = New C1.Win.C1Command.C1CommandLink
        Me.tb_GR_CustomizeGraphLinkPU = New C1.Win.C1Command.C1CommandLink
        Me.tb_Gr_RenameLinkPU = New C1.Win.C1Command.C1CommandLink
        Me.tb_gr_deleteLinkPU = New C1.Win.C1Command.C1CommandLink
        Me.tb_gr_ShowData = New C1.Win.C1Command.C1Command
        Me.tb_modelData = New C1.Win.C1Command.C1Command
        Me.tb_ModelDataPrint = New C1.Win.C1Command.C1Command
        Me.tb_ModelDataCopy = New C1.Win.C1Command.C1Command
        Me.tb_Common_OutputControl = New C1.Win.C1Command.C1Command
        Me.tb_gr_FormatQuick = New C1.Win.C1Command.C1Command
        Me.tb_Configure = New C1.Win.C1Command.C1ContextMenu
        Me.tb_Configure_ScenarioManagerLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_View_LastScenariolink = New C1.Win.C1Command.C1CommandLink
        Me.tb_View_GenerateDisconnectScenariolink = New C1.Win.C1Command.C1CommandLink
        Me.tb_tools_Integration_QueryLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_tools_Integration_Query = New C1.Win.C1Command.C1Command
        Me.tb_Configure_OutputControlLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_View_PrintFormatOutputLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Configure_ModelDataControlLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_View_PrintFormatInputLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Configure_SelectGraphDataLink = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.tb_Options_CustomizeGraphlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Options_HotSpotlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Configure_VisualReportControlLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_View_CostAppManagerlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_View_CostSummarylink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Configure_AnnotationManagerLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Options_Moduleslink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Options_OutputLanguagelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Tools_Customizelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Tools_Optionslink = New C1.Win.C1Command.C1CommandLink
        Me.tb_tool_ShowELicenseStatusLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_tool_ShowELicenseStatus = New C1.Win.C1Command.C1Command
        Me.tb_tool_KeepNetworkLicenseCheckedOutLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_tool_KeepNetworkLicenseCheckedOut = New C1.Win.C1Command.C1Command
        Me.tb_Workspace_SelectIcon = New C1.Win.C1Command.C1Command
        Me.tb_Common_SystemProperties = New C1.Win.C1Command.C1Command
        Me.tb_WindowHorz3 = New C1.Win.C1Command.C1Command
        Me.tb_gr_save = New C1.Win.C1Command.C1Command
        Me.tb_gr_Create = New C1.Win.C1Command.C1Command
        Me.tb_gr_hid = New C1.Win.C1Command.C1Command
        Me.tb_Analysis_SectionPipes = New C1.Win.C1Command.C1ContextMenu
        Me.C1CommandLink13 = New C1.Win.C1Command.C1CommandLink
        Me.tb_Gr_Label = New C1.Win.C1Command.C1Command
        Me.tb_Gr_ShowJctOverlay = New C1.Win.C1Command.C1Command
        Me.tb_GR_Legend = New C1.Win.C1Command.C1Command
        Me.Search = New C1.Win.C1Command.C1CommandControl
        Me.tb_GR_SelectGraphDataLinkGL = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink12 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink11 = New C1.Win.C1Command.C1CommandLink
        Me.tb_gr_saveLink = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink
        Me.tb_Gr_RenameLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_gr_deleteLink = New C1.Win.C1Command.C1CommandLink
        Me.tsb_Input = New C1.Win.C1Command.C1ToolBar
        Me.tb_modelDataLink = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.tb_ModelDataPrintLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_ModelDataCopyLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_ExpandAllLink = New C1.Win.C1Command.C1CommandLink
        Me.tsb_Workspace = New C1.Win.C1Command.C1ToolBar
        Me.tbHintsLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Undolink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Cutlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Copylink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Pastelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Duplicatelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Deletelink = New C1.Win.C1Command.C1CommandLink
        Me.TB_GLOBAL_EDITlink = New C1.Win.C1Command.C1CommandLink
        Me.tsbPointLink = New C1.Win.C1Command.C1CommandLink
        Me.tsbPanLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Findlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_Reverselink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_RotateIconsLeftlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_RotateIconsRightlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_locklink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_SelectIconLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_LastViewlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_SelectFlowPathlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_AddRemoveSegmentlink = New C1.Win.C1Command.C1CommandLink
        Me.TB_ALIGNlink = New C1.Win.C1Command.C1CommandLink
        Me.TB_OPENSPEClink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_spec_condlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_ListUndefinedObjectslink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Workspace_statuslink = New C1.Win.C1Command.C1CommandLink
        Me.tsb_Common = New C1.Win.C1Command.C1ToolBar
        Me.tb_Common_Openlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_Savelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_Printlink = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_ScenarioManagerlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_LastScenariolink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_OutputControlLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_SystemPropertieslink = New C1.Win.C1Command.C1CommandLink
        Me.SearchLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_Checklistlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Common_Runlink = New C1.Win.C1Command.C1CommandLink
        Me.tsb_Visual_Report = New C1.Win.C1Command.C1ToolBar
        Me.tb_VR_Controllink = New C1.Win.C1Command.C1CommandLink
        Me.TB_VR_LEGENDlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_VR_Create_Annotationlink = New C1.Win.C1Command.C1CommandLink
        Me.TB_VR_FONTSlink = New C1.Win.C1Command.C1CommandLink
        Me.TB_VR_FONT_INClink = New C1.Win.C1Command.C1CommandLink
        Me.TB_VR_FONT_DEClink = New C1.Win.C1Command.C1CommandLink
        Me.tb_VR_Copylink = New C1.Win.C1Command.C1CommandLink
        Me.tsb_Optimization = New C1.Win.C1Command.C1ToolBar
        Me.tb_OptimizationControlOlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_LinkSelectedPipesOlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_SelectLinkedPipesOlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_ColorLinkedPipesOlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_OptimizationSummaryOlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_OptimizationAssistantOlink = New C1.Win.C1Command.C1CommandLink
        Me.tsb_Output = New C1.Win.C1Command.C1ToolBar
        Me.tb_Output_OutputControllink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Output_PrintFormatOutputlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Output_SortOutputlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Output_TransferResultsToInitiallink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Output_SuggestPumplink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Output_Copylink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Output_GenerateOptimizedScenariolink = New C1.Win.C1Command.C1CommandLink
        Me.tb_ExpandAllOutputLink = New C1.Win.C1Command.C1CommandLink
        Me.tsb_Graph_Results = New C1.Win.C1Command.C1ToolBar
        Me.tb_GR_SelectGraphDatalink = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.tb_GR_HotSpotlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_gr_ShowDataLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_GR_LegendLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_GR_Copylink = New C1.Win.C1Command.C1CommandLink
        Me.tb_GR_CopyDatalink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Gr_LabelLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Gr_ShowJctOverlayLink = New C1.Win.C1Command.C1CommandLink
        Me.cmbSearch = New System.Windows.Forms.TextBox
        Me.TB_ARRANGE_NUDGE_UPlink = New C1.Win.C1Command.C1CommandLink
        Me.TB_ARRANGE_NUDGE_DOWNlink = New C1.Win.C1Command.C1CommandLink
        Me.TB_ARRANGE_NUDGE_LEFTlink = New C1.Win.C1Command.C1CommandLink
        Me.TB_ARRANGE_NUDGE_RIGHTlink = New C1.Win.C1Command.C1CommandLink
        Me.ts_Main = New C1.Win.C1Command.C1MainMenu
        Me.tb_Filelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Editlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Viewlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Analysislink = New C1.Win.C1Command.C1CommandLink
        Me.tb_ConfigureLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Optimizationlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Databaselink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Arrangelink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Windowlink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Helplink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Developerlink = New C1.Win.C1Command.C1CommandLink
        CType(Me.C1D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1D.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1D
        '
        Me.C1D.BackColor = System.Drawing.Color.Silver
        Me.C1D.Controls.Add(Me.tsb_GraphList)
        Me.C1D.Controls.Add(Me.tsb_Input)
        Me.C1D.Controls.Add(Me.tsb_Workspace)
        Me.C1D.Controls.Add(Me.tsb_Common)
        Me.C1D.Controls.Add(Me.tsb_Visual_Report)
        Me.C1D.Controls.Add(Me.tsb_Optimization)
        Me.C1D.Controls.Add(Me.tsb_Output)
        Me.C1D.Controls.Add(Me.tsb_Graph_Results)
        Me.C1D.Id = 1
        Me.C1D.Location = New System.Drawing.Point(0, 21)
        Me.C1D.Name = "C1D"
        Me.C1D.Size = New System.Drawing.Size(958, 216)
        '
        'tsb_GraphList
        '
        Me.tsb_GraphList.AccessibleName = "Tool Bar"
        Me.tsb_GraphList.Border.BottomEdge = False
        Me.tsb_GraphList.Border.LeftEdge = False
        Me.tsb_GraphList.Border.RightEdge = False
        Me.tsb_GraphList.Border.Width = 1
        Me.tsb_GraphList.CommandHolder = Me.C1CommandHolder1
        Me.tsb_GraphList.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_GR_SelectGraphDataLinkGL, Me.C1CommandLink12, Me.C1CommandLink11, Me.tb_gr_saveLink, Me.C1CommandLink10, Me.tb_Gr_RenameLink, Me.tb_gr_deleteLink})
        Me.tsb_GraphList.Location = New System.Drawing.Point(0, 96)
        Me.tsb_GraphList.Movable = False
        Me.tsb_GraphList.Name = "tsb_GraphList"
        Me.tsb_GraphList.Size = New System.Drawing.Size(180, 24)
        Me.tsb_GraphList.Text = "tsb_GraphResults"
        Me.tsb_GraphList.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)

        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.ts_Edit_Global)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GE_GlobalPipeEdit)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Edit_Global_Junction)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTAREA_CHANGE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTFLOW_KNOWN)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTELBOW)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTBRANCH)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTCHECK_VALVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTCONTROL_VALVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTDEAD_END)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTGENCOMP)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTHEAT_EXCH)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTJET_PUMP)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTORIFICE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTPUMP)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTRELIEF_VALVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTRESERVOIR)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTSCREEN_LOSS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTSPRAY)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTTEE_AND_WYE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTVALVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTVENTURI)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_EDIT_GLOBALJCTCOMMON)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GE_GlobalJunctionEditGEM)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Edit_Flow_Path)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SFP_PipesOnly)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SFP_JunctionsOnly)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SFP_AllObjectsExcluding)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SFP_AllObjectsIncluding)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Arrange_Segments)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_ADD)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_MANAGER)
        Me.C1CommandHolder1.Commands.Add(Me.tb_AlignLeft)
        Me.C1CommandHolder1.Commands.Add(Me.tb_AlignCenter)
        Me.C1CommandHolder1.Commands.Add(Me.tb_AlignRight)
        Me.C1CommandHolder1.Commands.Add(Me.tb_AlignTop)
        Me.C1CommandHolder1.Commands.Add(Me.tb_AlignMiddle)
        Me.C1CommandHolder1.Commands.Add(Me.tb_AlignBottom)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Align)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization_PipeParameters)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization_PumpParameters)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization_ControlValveParameters)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization_GeneralJunctionParameters)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization_Linking)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization_ColorLinks)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Optimization_Summary)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Optimization)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_SolutionControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_OutputControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_SystemProperties)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_OptimizationControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_CostSettings)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_TransientControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_RunModel)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_GSCManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Section)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Analysis)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Analysis_Type)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Steady)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Transient)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Analysis_GSC)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_GSC_Ignore)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_GSC_USE)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Analysis_Slurry)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Slurry_Settling)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Slurry_Disable)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_AnalysisType)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_GoalSeekControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Analysis_Slurry)
        Me.C1CommandHolder1.Commands.Add(Me.TB_WindowVert2)
        Me.C1CommandHolder1.Commands.Add(Me.TB_WindowVert3)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_SortTables)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_RotateIconRight)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_RotateIconLeft)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_RotateSelectionRight)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_RotateSelectionLeft)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_BOTH_left)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_BOTH_Center)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_BOTH_right)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_BOTH_Top)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_BOTH_Middle)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_BOTH_Bottom)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_PIPES_Left)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_PIPES_Center)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_PIPES_Right)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_PIPES_Top)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_PIPES_Middle)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_PIPES_Bottom)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_NUDGE_UP)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_NUDGE_DOWN)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_NUDGE_LEFT)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_NUDGE_RIGHT)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_SnaptoGrid)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_Orthogonal)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_lock)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_ReverseDirection)
        Me.C1CommandHolder1.Commands.Add(Me.TB_WindowReset)
        Me.C1CommandHolder1.Commands.Add(Me.ToggleDockScenarioTab)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_ShowGrid)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_ScaleFlipWorkspace)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_ResetLabels)
        Me.C1CommandHolder1.Commands.Add(Me.tb_WindowHorz2)
        Me.C1CommandHolder1.Commands.Add(Me.tb_windowTile4)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Arrange)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Arrange_Primary_Windows)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Arrange_Objects)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Arrange_Align_Both)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Arrange_Align_Junctions)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Arrange_Align_Pipes)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_OrthogonalizeSelected)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_FlipVertex)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_SetLocationsToParent)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_PrimaryWindows)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_Align)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Arrange_Nudge)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_BOTH)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_JUNCTIONS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_ARRANGE_ALIGN_PIPES)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_User_Guides)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Examples)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_Examples_English)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_Examples_SI)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Standard)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Quick_Start)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides_Modules)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Database_Kbase)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_KbaseBuild)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_KbaseEdit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_KbaseRead)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_KbaseValidate)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_KbaseDelete)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_AddComponent)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_CreatedCostDB)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_EnergyCost)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_SuggestPump)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_DatabaseManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_ReviewContent)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_ComponentBrowse)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_Reinitialize)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Database)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_FluidEdit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_MaterialEdit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_InsulationEdit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_Fittings_Losses)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_SolidsEdit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Database_KBase)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ScenarioManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_LastScenario)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_GenerateDisconnectScenario)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_VisualReportControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_SelectGraphData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ModelDataControl)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_PrintFormatInput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_PrintFormatOutput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_CostAppManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_CostSummary)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Last)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ZoomFit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ZoomIn)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ZoomOut)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ShowObjectStatus)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ListUndefined)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Checklist)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_BOOKMARK_SET)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_BOOKMARK_DELETE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_BOOKMARK_NEXT)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_BOOKMARK_PREVIOUS)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Find)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Calculator)
        Me.C1CommandHolder1.Commands.Add(Me.ts_View_Select)
        Me.C1CommandHolder1.Commands.Add(Me.ts_View_Pan)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_Highlight)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ShowMap)
        Me.C1CommandHolder1.Commands.Add(Me.ts_View)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_AnnotationManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_WorkspaceSize)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_DisplayPipesAndJunctions)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_View_Zoom)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ZoomNormal)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Zoom75)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Zoom50)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Zoom25)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ZoomCustom)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_View_Show)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_SHOWDATA_ALL)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_SHOWDATA_PIPES)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_SHOWDATA_JUNCTIONS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_SHOWDATA_GENERAL)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ExtendedModelCheck)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_FlowTotal)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_View_Bookmarks)
        Me.C1CommandHolder1.Commands.Add(Me.TB_VIEW_BOOKMARK_DELETEALL)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Zoom)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_ShowData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_View_Bookmark)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Edit_Groups)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_GroupSelect)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_GroupCreate)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_GroupManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_GroupFluids)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Renumber)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_RenumberWizard)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_RenumberAutomatic)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_RenumberIncrement)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Developer)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_PRINTINDEXES)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_PRINT_LABEL_INDEX)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_PRINTLEGS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_PRINTLEGTYPES)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_EXEMODE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_SOLVERERRORTRAPPING)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_OPT_DOTPRINT)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_OPT_OPENDOTFILE)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_OPT_DEBUGALL)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_HIDEDEVELOPERMENU)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_ENABLE_ALL_TB)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_CHANGETEETOBRANCH)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERS)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_LUMP_SELECTED_PIPES)
        Me.C1CommandHolder1.Commands.Add(Me.TB_DEVELOPER_CLEAR_ARCHIVE)
        Me.C1CommandHolder1.Commands.Add(Me.BreakToCodeToolStripMenuItem)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_Contents)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_OptAssistant)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_Waterhammer_Assistant)
        Me.C1CommandHolder1.Commands.Add(Me.tb_help_webSubscriptions)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Help)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_Keyboard)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_Overview)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_HowtoOrder)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_ChangeDemoOption)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_WebHome)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_WebSupport)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_WebLatest_Release)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_ContactInformation)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_About)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_UserGuides)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_QuickStartGuide)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Help_ShowWalkThru)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_ParameterandUnitPreferences)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_WorkspacePreferences)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_CustomizeGraph)
        Me.C1CommandHolder1.Commands.Add(Me.tb_GR_HotSpot)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_ToolbarCustomize)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Tools_Options)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Tools)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_ToolboxPreferences)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_ToolbarandTooltips)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_Modules)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Options_Language)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_English)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_French)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_Spanish)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_German)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_Italian)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_Japanese)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_Chinese)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_language_UserSpecified)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Options_OutputLanguage)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Window_Workspace)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Window_ModelData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Window_Output)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Window_GraphResults)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Window_VisualReport)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Window)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Primary)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ChangeWorkspaceP)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ChangeModelDataP)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ChangeOutputP)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ChangeGraphResultsP)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ChangeVisualReportP)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_new)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_open)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_save)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_print)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_PrintPreViewSpecial)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_printsetup)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_Export_PDF)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_Excel_Import)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_saveas)
        Me.C1CommandHolder1.Commands.Add(Me.ts_File)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_importGraphData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_SaveInput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_ExportInput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_saveOutput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_saveoutputas)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_savegraphas)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_savegraphdataas)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_exportoutput)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_merge)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_startBatchRun)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_BillOfMaterials)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_ExportPicture)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_LoadBackgroundPicture)
        Me.C1CommandHolder1.Commands.Add(Me.ts_sm_Smart_Plant)
        Me.C1CommandHolder1.Commands.Add(Me.tb_TB_File_ImportSPPID)
        Me.C1CommandHolder1.Commands.Add(Me.tb_TB_File_ExportSPPID)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_Previous1)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_Previous2)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_Previous3)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_Previous4)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_exit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_File_SmartPlant)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Undo)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Cut)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Copy)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_CopyData)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Paste)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Delete)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Duplicate)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_CreateAnnotation)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SelectSpecial)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SelectLinkedPipes)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_specialconditions)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_TransferResultsToInitial)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_clear)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_CustomIcon)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Edit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_CopyGraphics)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_DuplicateSpecial)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SelectAll)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SelectLastSelection)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_GlobalPipeEdit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_SelectFlowPath)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Groups)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_Renumber)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Edit_GlobalJunctionEdit)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_Delete)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_Duplicate)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_AddRemoveSegment)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_ScenarioManager)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_SelectSpecial)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Paste)
        Me.C1CommandHolder1.Commands.Add(Me.ts_P_Edit_Flow_Path)
        Me.C1CommandHolder1.Commands.Add(Me.ts_P_Arrange_Segments)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_CustomIcon)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Popup)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_SelectAll)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_Align)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_Zoom)
        Me.C1CommandHolder1.Commands.Add(Me.tb_P_SelectFlowPath)
        Me.C1CommandHolder1.Commands.Add(Me.ts_Customize)
        Me.C1CommandHolder1.Commands.Add(Me.CustomizeToolStripMenuItem)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Undo)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Cut)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Copy)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Duplicate)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Workspace_Delete)
    End Sub

   End Class
