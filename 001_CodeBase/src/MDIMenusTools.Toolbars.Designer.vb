Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        '
        'tb_View_PrintFormatInputLink
        '
        Me.tb_View_PrintFormatInputLink.Command = Me.tb_View_PrintFormatInput
        Me.tb_View_PrintFormatInputLink.SortOrder = 8
        '
        'tb_Configure_SelectGraphDataLink
        '
        Me.tb_Configure_SelectGraphDataLink.Command = Me.tb_View_SelectGraphData
        Me.tb_Configure_SelectGraphDataLink.Delimiter = True
        Me.tb_Configure_SelectGraphDataLink.SortOrder = 9
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.tb_gr_FormatQuick
        Me.C1CommandLink5.SortOrder = 10
        Me.C1CommandLink5.Text = "&Quick Graph Formatting..."
        '
        'tb_Options_CustomizeGraphlink
        '
        Me.tb_Options_CustomizeGraphlink.Command = Me.tb_Options_CustomizeGraph
        Me.tb_Options_CustomizeGraphlink.SortOrder = 11
        Me.tb_Options_CustomizeGraphlink.Text = "Detailed Gr&aph Formatting..."
        '
        'tb_Options_HotSpotlink
        '
        Me.tb_Options_HotSpotlink.Command = Me.tb_GR_HotSpot
        Me.tb_Options_HotSpotlink.SortOrder = 12
        '
        'tb_Configure_VisualReportControlLink
        '
        Me.tb_Configure_VisualReportControlLink.Command = Me.tb_View_VisualReportControl
        Me.tb_Configure_VisualReportControlLink.Delimiter = True
        Me.tb_Configure_VisualReportControlLink.SortOrder = 13
        '
        'tb_View_CostAppManagerlink
        '
        Me.tb_View_CostAppManagerlink.Command = Me.tb_View_CostAppManager
        Me.tb_View_CostAppManagerlink.Delimiter = True
        Me.tb_View_CostAppManagerlink.SortOrder = 14
        '
        'tb_View_CostSummarylink
        '
        Me.tb_View_CostSummarylink.Command = Me.tb_View_CostSummary
        Me.tb_View_CostSummarylink.SortOrder = 15
        '
        'tb_Configure_AnnotationManagerLink
        '
        Me.tb_Configure_AnnotationManagerLink.Command = Me.tb_View_AnnotationManager
        Me.tb_Configure_AnnotationManagerLink.Delimiter = True
        Me.tb_Configure_AnnotationManagerLink.SortOrder = 16
        '
        'tb_Options_Moduleslink
        '
        Me.tb_Options_Moduleslink.Command = Me.tb_Options_Modules
        Me.tb_Options_Moduleslink.Delimiter = True
        Me.tb_Options_Moduleslink.SortOrder = 17
        '
        'tb_Options_OutputLanguagelink
        '
        Me.tb_Options_OutputLanguagelink.Command = Me.ts_sm_Options_Language
        Me.tb_Options_OutputLanguagelink.SortOrder = 6
        '
        'tb_Tools_Customizelink
        '
        Me.tb_Tools_Customizelink.Command = Me.tb_Options_ToolbarCustomize
        Me.tb_Tools_Customizelink.Delimiter = True
        Me.tb_Tools_Customizelink.SortOrder = 20
        '
        'tb_Tools_Optionslink
        '
        Me.tb_Tools_Optionslink.Command = Me.tb_Tools_Options
        Me.tb_Tools_Optionslink.Delimiter = True
        Me.tb_Tools_Optionslink.SortOrder = 21
        '
        'tb_tool_ShowELicenseStatusLink
        '
        Me.tb_tool_ShowELicenseStatusLink.Command = Me.tb_tool_ShowELicenseStatus
        Me.tb_tool_ShowELicenseStatusLink.SortOrder = 18
        Me.tb_tool_ShowELicenseStatusLink.Text = "eLicense Information..."
        '
        'tb_tool_ShowELicenseStatus
        '
        Me.tb_tool_ShowELicenseStatus.Name = "tb_tool_ShowELicenseStatus"
        Me.tb_tool_ShowELicenseStatus.Text = "New Command"
        '
        'tb_tool_KeepNetworkLicenseCheckedOutLink
        '
        Me.tb_tool_KeepNetworkLicenseCheckedOutLink.Command = Me.tb_tool_KeepNetworkLicenseCheckedOut
        Me.tb_tool_KeepNetworkLicenseCheckedOutLink.SortOrder = 19
        '
        'tb_tool_KeepNetworkLicenseCheckedOut
        '
        Me.tb_tool_KeepNetworkLicenseCheckedOut.Name = "tb_tool_KeepNetworkLicenseCheckedOut"
        Me.tb_tool_KeepNetworkLicenseCheckedOut.Text = "Keep Network eLicense Checked Out"
        '
        'tb_Workspace_SelectIcon
        '
        Me.tb_Workspace_SelectIcon.Image = My.Resources.Resources.renvevia16_Activity_Go_To_Selected
        Me.tb_Workspace_SelectIcon.Name = "tb_Workspace_SelectIcon"
        Me.tb_Workspace_SelectIcon.Text = "Select Icon"
        '
        'tb_Common_SystemProperties
        '
        Me.tb_Common_SystemProperties.Image = My.Resources.Resources.Beaker
        Me.tb_Common_SystemProperties.Name = "tb_Common_SystemProperties"
        Me.tb_Common_SystemProperties.Text = "System Properties"
        '
        'tb_WindowHorz3
        '
        Me.tb_WindowHorz3.Name = "tb_WindowHorz3"
        Me.tb_WindowHorz3.Text = "Three H&orizontal Tabs"
        '
        'tb_gr_save
        '
        Me.tb_gr_save.Image = My.Resources.Resources.renvevia16_Chart_Save
        Me.tb_gr_save.Name = "tb_gr_save"
        Me.tb_gr_save.Text = "Update Graph Set"
        '
        'tb_gr_Create
        '
        Me.tb_gr_Create.Image = My.Resources.Resources.renvevia16_chart_bar_add
        Me.tb_gr_Create.Name = "tb_gr_Create"
        Me.tb_gr_Create.Text = "Create New Graph Set"
        '
        'tb_gr_hid
        '
        Me.tb_gr_hid.Name = "tb_gr_hid"
        Me.tb_gr_hid.Text = "< Graph Sets"
        '
        'tb_Analysis_SectionPipes
        '
        Me.tb_Analysis_SectionPipes.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink13})
        Me.tb_Analysis_SectionPipes.Name = "tb_Analysis_SectionPipes"
        Me.tb_Analysis_SectionPipes.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink13
        '
        Me.C1CommandLink13.Text = "New Command"
        '
        'tb_Gr_Label
        '
        Me.tb_Gr_Label.Image = My.Resources.Resources.renvevia16_LabelText
        Me.tb_Gr_Label.Name = "tb_Gr_Label"
        Me.tb_Gr_Label.Text = "Create Annotation"
        '
        'tb_Gr_ShowJctOverlay
        '
        Me.tb_Gr_ShowJctOverlay.Image = My.Resources.Resources.renvevia16_jctnotSelect
        Me.tb_Gr_ShowJctOverlay.Name = "tb_Gr_ShowJctOverlay"
        Me.tb_Gr_ShowJctOverlay.Text = "Show/Hde Juncton Overlay"
        '
        'tb_GR_Legend
        '
        Me.tb_GR_Legend.Image = My.Resources.Resources.renvevia16_legend
        Me.tb_GR_Legend.Name = "tb_GR_Legend"
        Me.tb_GR_Legend.Pressed = True
        Me.tb_GR_Legend.Text = "Show/Hide Legend"
        '
        'Search
        '
        Me.Search.Name = "Search"
        Me.Search.Text = "Search:"
        '
        'tb_GR_SelectGraphDataLinkGL
        '
        Me.tb_GR_SelectGraphDataLinkGL.Command = Me.tb_GR_SelectGraphData
        '
        'C1CommandLink12
        '
        Me.C1CommandLink12.Command = Me.tb_gr_FormatQuick
        Me.C1CommandLink12.SortOrder = 1
        Me.C1CommandLink12.Text = "&Quick Graph Formatting"
        '
        'C1CommandLink11
        '
        Me.C1CommandLink11.Command = Me.tb_gr_Create
        Me.C1CommandLink11.Delimiter = True
        Me.C1CommandLink11.SortOrder = 2
        '
        'tb_gr_saveLink
        '
        Me.tb_gr_saveLink.Command = Me.tb_gr_save
        Me.tb_gr_saveLink.SortOrder = 3
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.Command = Me.tb_gr_Load
        Me.C1CommandLink10.Delimiter = True
        Me.C1CommandLink10.SortOrder = 4
        Me.C1CommandLink10.Text = "Load Graph Set"
        '
        'tb_Gr_RenameLink
        '
        Me.tb_Gr_RenameLink.Command = Me.tb_Gr_Rename
        Me.tb_Gr_RenameLink.Delimiter = True
        Me.tb_Gr_RenameLink.SortOrder = 5
        '
        'tb_gr_deleteLink
        '
        Me.tb_gr_deleteLink.Command = Me.tb_gr_delete
        Me.tb_gr_deleteLink.Delimiter = True
        Me.tb_gr_deleteLink.SortOrder = 6
        '
        'tsb_Input
        '
        Me.tsb_Input.AccessibleName = "Tool Bar"
        Me.tsb_Input.Border.BottomEdge = False
        Me.tsb_Input.Border.LeftEdge = False
        Me.tsb_Input.Border.RightEdge = False
        Me.tsb_Input.Border.Width = 1
        Me.tsb_Input.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Input.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_modelDataLink, Me.C1CommandLink3, Me.tb_ModelDataPrintLink, Me.tb_ModelDataCopyLink, Me.tb_ExpandAllLink})
        Me.tsb_Input.Location = New System.Drawing.Point(0, 144)
        Me.tsb_Input.Movable = False
        Me.tsb_Input.Name = "tsb_Input"
        Me.tsb_Input.Size = New System.Drawing.Size(132, 24)
        Me.tsb_Input.Text = "C1ToolBar1"
        Me.tsb_Input.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_modelDataLink
        '
        Me.tb_modelDataLink.Command = Me.tb_modelData
        Me.tb_modelDataLink.ToolTipText = "Model Data Control"
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.ts_Edit_Global
        Me.C1CommandLink3.SortOrder = 1
        '
        'tb_ModelDataPrintLink
        '
        Me.tb_ModelDataPrintLink.Command = Me.tb_ModelDataPrint
        Me.tb_ModelDataPrintLink.SortOrder = 2
        Me.tb_ModelDataPrintLink.ToolTipText = "Model Data Print Content"
        '
        'tb_ModelDataCopyLink
        '
        Me.tb_ModelDataCopyLink.Command = Me.tb_ModelDataCopy
        Me.tb_ModelDataCopyLink.SortOrder = 3
        Me.tb_ModelDataCopyLink.ToolTipText = "Copy"
        '
        'tb_ExpandAllLink
        '
        Me.tb_ExpandAllLink.Command = Me.tb_ExpandAllInput
        Me.tb_ExpandAllLink.SortOrder = 4
        '
        'tsb_Workspace
        '
        Me.tsb_Workspace.AccessibleName = "Tool Bar"
        Me.tsb_Workspace.Border.BottomEdge = False
        Me.tsb_Workspace.Border.LeftEdge = False
        Me.tsb_Workspace.Border.RightEdge = False
        Me.tsb_Workspace.Border.Width = 1
        Me.tsb_Workspace.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Workspace.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tbHintsLink, Me.tb_Workspace_Undolink, Me.tb_Workspace_Cutlink, Me.tb_Workspace_Copylink, Me.tb_Workspace_Pastelink, Me.tb_Workspace_Duplicatelink, Me.tb_Workspace_Deletelink, Me.TB_GLOBAL_EDITlink, Me.tsbPointLink, Me.tsbPanLink, Me.tb_Workspace_Findlink, Me.tb_Workspace_Reverselink, Me.tb_Workspace_RotateIconsLeftlink, Me.tb_Workspace_RotateIconsRightlink, Me.tb_Workspace_locklink, Me.tb_Workspace_SelectIconLink, Me.tb_Workspace_LastViewlink, Me.tb_Workspace_SelectFlowPathlink, Me.tb_Workspace_AddRemoveSegmentlink, Me.TB_ALIGNlink, Me.TB_OPENSPEClink, Me.tb_Workspace_spec_condlink, Me.tb_Workspace_ListUndefinedObjectslink, Me.tb_Workspace_statuslink})
        Me.tsb_Workspace.Location = New System.Drawing.Point(0, 0)
        Me.tsb_Workspace.Movable = False
        Me.tsb_Workspace.Name = "tsb_Workspace"
        Me.tsb_Workspace.Size = New System.Drawing.Size(728, 24)
        Me.tsb_Workspace.Text = "tsb_Workspace"
        Me.tsb_Workspace.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tbHintsLink
        '
        Me.tbHintsLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text
        Me.tbHintsLink.Command = Me.tbWrkspaceHints
        '
        'tb_Workspace_Undolink
        '
        Me.tb_Workspace_Undolink.Command = Me.tb_Workspace_Undo
        Me.tb_Workspace_Undolink.Delimiter = True
        Me.tb_Workspace_Undolink.SortOrder = 1
        '
        'tb_Workspace_Cutlink
        '
        Me.tb_Workspace_Cutlink.Command = Me.tb_Workspace_Cut
        Me.tb_Workspace_Cutlink.SortOrder = 2
        '
        'tb_Workspace_Copylink
        '
        Me.tb_Workspace_Copylink.Command = Me.tb_Workspace_Copy
        Me.tb_Workspace_Copylink.SortOrder = 3
        '
        'tb_Workspace_Pastelink
        '
        Me.tb_Workspace_Pastelink.Command = Me.tb_Workspace_Paste
        Me.tb_Workspace_Pastelink.SortOrder = 4
        '
        'tb_Workspace_Duplicatelink
        '
        Me.tb_Workspace_Duplicatelink.Command = Me.tb_Workspace_Duplicate
        Me.tb_Workspace_Duplicatelink.Delimiter = True
        Me.tb_Workspace_Duplicatelink.SortOrder = 5
        '
        'tb_Workspace_Deletelink
        '
        Me.tb_Workspace_Deletelink.Command = Me.tb_Workspace_Delete
        Me.tb_Workspace_Deletelink.SortOrder = 6
        '
        'TB_GLOBAL_EDITlink
        '
        Me.TB_GLOBAL_EDITlink.Command = Me.ts_Edit_Global
        Me.TB_GLOBAL_EDITlink.Delimiter = True
        Me.TB_GLOBAL_EDITlink.SortOrder = 7
        '
        'tsbPointLink
        '
        Me.tsbPointLink.Command = Me.tsbPoint
        Me.tsbPointLink.Delimiter = True
        Me.tsbPointLink.SortOrder = 8
        Me.tsbPointLink.Text = "Selection Tool"
        Me.tsbPointLink.ToolTipText = "Selection Tool"
        '
        'tsbPanLink
        '
        Me.tsbPanLink.Command = Me.tsbPan
        Me.tsbPanLink.SortOrder = 9
        Me.tsbPanLink.ToolTipText = "Workspace Pan"
        '
        'tb_Workspace_Findlink
        '
        Me.tb_Workspace_Findlink.Command = Me.tb_Workspace_Find
        Me.tb_Workspace_Findlink.Delimiter = True
        Me.tb_Workspace_Findlink.SortOrder = 10
        Me.tb_Workspace_Findlink.ToolTipText = "Find"
        '
        'tb_Workspace_Reverselink
        '
        Me.tb_Workspace_Reverselink.Command = Me.tb_Workspace_Reverse
        Me.tb_Workspace_Reverselink.Delimiter = True
        Me.tb_Workspace_Reverselink.SortOrder = 11
        '
        'tb_Workspace_RotateIconsLeftlink
        '
        Me.tb_Workspace_RotateIconsLeftlink.Command = Me.tb_Workspace_RotateIconsLeft
        Me.tb_Workspace_RotateIconsLeftlink.Delimiter = True
        Me.tb_Workspace_RotateIconsLeftlink.SortOrder = 12
        '
        'tb_Workspace_RotateIconsRightlink
        '
        Me.tb_Workspace_RotateIconsRightlink.Command = Me.tb_Workspace_RotateIconsRight
        Me.tb_Workspace_RotateIconsRightlink.SortOrder = 13
        '
        'tb_Workspace_locklink
        '
        Me.tb_Workspace_locklink.Command = Me.tb_Workspace_lock
        Me.tb_Workspace_locklink.SortOrder = 14
        '
        'tb_Workspace_SelectIconLink
        '
        Me.tb_Workspace_SelectIconLink.Command = Me.tb_Workspace_SelectIcon
        Me.tb_Workspace_SelectIconLink.SortOrder = 15
        '
        'tb_Workspace_LastViewlink
        '
        Me.tb_Workspace_LastViewlink.Command = Me.tb_Workspace_LastView
        Me.tb_Workspace_LastViewlink.Delimiter = True
        Me.tb_Workspace_LastViewlink.SortOrder = 16
        '
        'tb_Workspace_SelectFlowPathlink
        '
        Me.tb_Workspace_SelectFlowPathlink.Command = Me.ts_sm_Edit_Flow_Path
        Me.tb_Workspace_SelectFlowPathlink.Delimiter = True
        Me.tb_Workspace_SelectFlowPathlink.SortOrder = 17
        '
        'tb_Workspace_AddRemoveSegmentlink
        '
        Me.tb_Workspace_AddRemoveSegmentlink.Command = Me.ts_sm_Arrange_Segments
        Me.tb_Workspace_AddRemoveSegmentlink.Delimiter = True
        Me.tb_Workspace_AddRemoveSegmentlink.SortOrder = 18
        '
        'TB_ALIGNlink
        '
        Me.TB_ALIGNlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text
        Me.TB_ALIGNlink.Command = Me.ts_Align
        Me.TB_ALIGNlink.SortOrder = 19
        '
        'TB_OPENSPEClink
        '
        Me.TB_OPENSPEClink.Command = Me.TB_OPENSPEC
        Me.TB_OPENSPEClink.Delimiter = True
        Me.TB_OPENSPEClink.SortOrder = 20
        '
        'tb_Workspace_spec_condlink
        '
        Me.tb_Workspace_spec_condlink.Command = Me.tb_Workspace_spec_cond
        Me.tb_Workspace_spec_condlink.SortOrder = 21
        '
        'tb_Workspace_ListUndefinedObjectslink
        '
        Me.tb_Workspace_ListUndefinedObjectslink.Command = Me.tb_Workspace_ListUndefinedObjects
        Me.tb_Workspace_ListUndefinedObjectslink.SortOrder = 22
        Me.tb_Workspace_ListUndefinedObjectslink.ToolTipText = "List Undefined Objects"
        '
        'tb_Workspace_statuslink
        '
        Me.tb_Workspace_statuslink.Command = Me.tb_Workspace_status
        Me.tb_Workspace_statuslink.SortOrder = 23
        '
        'tsb_Common
        '
        Me.tsb_Common.AccessibleName = "Tool Bar"
        Me.tsb_Common.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Common.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Common_Openlink, Me.tb_Common_Savelink, Me.tb_Common_Printlink, Me.C1CommandLink1, Me.C1CommandLink6, Me.C1CommandLink7, Me.C1CommandLink8, Me.tb_Common_ScenarioManagerlink, Me.tb_Common_LastScenariolink, Me.tb_Common_OutputControlLink, Me.tb_Common_SystemPropertieslink, Me.SearchLink, Me.tb_Common_Checklistlink, Me.tb_Common_Runlink})
        Me.tsb_Common.Location = New System.Drawing.Point(0, 48)
        Me.tsb_Common.Movable = False
        Me.tsb_Common.Name = "tsb_Common"
        Me.tsb_Common.Size = New System.Drawing.Size(376, 24)
        Me.tsb_Common.Text = "tsb_Common"
        Me.tsb_Common.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Common_Openlink
        '
        Me.tb_Common_Openlink.Command = Me.tb_Common_Open
        '
        'tb_Common_Savelink
        '
        Me.tb_Common_Savelink.Command = Me.tb_Common_Save
        Me.tb_Common_Savelink.SortOrder = 1
        '
        'tb_Common_Printlink
        '
        Me.tb_Common_Printlink.Command = Me.tb_Common_Print
        Me.tb_Common_Printlink.SortOrder = 2
        Me.tb_Common_Printlink.ToolTipText = "Print"
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.TB_WindowReset
        Me.C1CommandLink1.Delimiter = True
        Me.C1CommandLink1.SortOrder = 3
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.Command = Me.TB_WindowVert2
        Me.C1CommandLink6.SortOrder = 4
        '
        'C1CommandLink7
        '
        Me.C1CommandLink7.Command = Me.tb_WindowHorz2
        Me.C1CommandLink7.SortOrder = 5
        Me.C1CommandLink7.Text = "Two &Horizontal Panes"
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.Command = Me.tb_windowTile4
        Me.C1CommandLink8.SortOrder = 6
        Me.C1CommandLink8.Text = "Tile Four Panes"
        '
        'tb_Common_ScenarioManagerlink
        '
        Me.tb_Common_ScenarioManagerlink.Command = Me.tb_Common_ScenarioManager
        Me.tb_Common_ScenarioManagerlink.Delimiter = True
        Me.tb_Common_ScenarioManagerlink.SortOrder = 7
        Me.tb_Common_ScenarioManagerlink.ToolTipText = "Scenario Manager"
        '
        'tb_Common_LastScenariolink
        '
        Me.tb_Common_LastScenariolink.Command = Me.tb_Common_LastScenario
        Me.tb_Common_LastScenariolink.SortOrder = 8
        '
        'tb_Common_OutputControlLink
        '
        Me.tb_Common_OutputControlLink.Command = Me.tb_Common_OutputControl
        Me.tb_Common_OutputControlLink.Delimiter = True
        Me.tb_Common_OutputControlLink.SortOrder = 9
        '
        'tb_Common_SystemPropertieslink
        '
        Me.tb_Common_SystemPropertieslink.Command = Me.tb_Common_SystemProperties
        Me.tb_Common_SystemPropertieslink.SortOrder = 10
        '
        'SearchLink
        '
        Me.SearchLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.SearchLink.Command = Me.Search
        Me.SearchLink.Delimiter = True
        Me.SearchLink.SortOrder = 11
        '
        'tb_Common_Checklistlink
        '
        Me.tb_Common_Checklistlink.Command = Me.tb_Common_Checklist
        Me.tb_Common_Checklistlink.Delimiter = True
        Me.tb_Common_Checklistlink.SortOrder = 12
        Me.tb_Common_Checklistlink.ToolTipText = "Checklist"
        '
        'tb_Common_Runlink
        '
        Me.tb_Common_Runlink.Command = Me.tb_Common_Run
        Me.tb_Common_Runlink.SortOrder = 13
        Me.tb_Common_Runlink.ToolTipText = "Run Model"
        '
        'tsb_Visual_Report
        '
        Me.tsb_Visual_Report.AccessibleName = "Tool Bar"
        Me.tsb_Visual_Report.Border.BottomEdge = False
        Me.tsb_Visual_Report.Border.LeftEdge = False
        Me.tsb_Visual_Report.Border.RightEdge = False
        Me.tsb_Visual_Report.Border.Width = 1
        Me.tsb_Visual_Report.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Visual_Report.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_VR_Controllink, Me.TB_VR_LEGENDlink, Me.tb_VR_Create_Annotationlink, Me.TB_VR_FONTSlink, Me.TB_VR_FONT_INClink, Me.TB_VR_FONT_DEClink, Me.tb_VR_Copylink})
        Me.tsb_Visual_Report.Location = New System.Drawing.Point(0, 24)
        Me.tsb_Visual_Report.Movable = False
        Me.tsb_Visual_Report.Name = "tsb_Visual_Report"
        Me.tsb_Visual_Report.Size = New System.Drawing.Size(180, 24)
        Me.tsb_Visual_Report.Text = "tsb_VisualReport"
        Me.tsb_Visual_Report.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_VR_Controllink
        '
        Me.tb_VR_Controllink.Command = Me.tb_VR_Control
        Me.tb_VR_Controllink.ToolTipText = "Visual Report Control"
        '
        'TB_VR_LEGENDlink
        '
        Me.TB_VR_LEGENDlink.Command = Me.TB_VR_LEGEND
        Me.TB_VR_LEGENDlink.Delimiter = True
        Me.TB_VR_LEGENDlink.OwnerDraw = True
        Me.TB_VR_LEGENDlink.SortOrder = 1
        '
        'tb_VR_Create_Annotationlink
        '
        Me.tb_VR_Create_Annotationlink.Command = Me.tb_VR_Create_Annotation
        Me.tb_VR_Create_Annotationlink.SortOrder = 2
        '
        'TB_VR_FONTSlink
        '
        Me.TB_VR_FONTSlink.Command = Me.TB_VR_FONTS
        Me.TB_VR_FONTSlink.Delimiter = True
        Me.TB_VR_FONTSlink.SortOrder = 3
        '
        'TB_VR_FONT_INClink
        '
        Me.TB_VR_FONT_INClink.Command = Me.TB_VR_FONT_INC
        Me.TB_VR_FONT_INClink.Delimiter = True
        Me.TB_VR_FONT_INClink.SortOrder = 4
        Me.TB_VR_FONT_INClink.Text = "Font Increase"
        '
        'TB_VR_FONT_DEClink
        '
        Me.TB_VR_FONT_DEClink.Command = Me.TB_VR_FONT_DEC
        Me.TB_VR_FONT_DEClink.SortOrder = 5
        Me.TB_VR_FONT_DEClink.Text = "Font Decrease"
        '
        'tb_VR_Copylink
        '
        Me.tb_VR_Copylink.Command = Me.tb_VR_Copy
        Me.tb_VR_Copylink.Delimiter = True
        Me.tb_VR_Copylink.SortOrder = 6
        '
        'tsb_Optimization
        '
        Me.tsb_Optimization.AccessibleName = "Tool Bar"
        Me.tsb_Optimization.Border.BottomEdge = False
        Me.tsb_Optimization.Border.LeftEdge = False
        Me.tsb_Optimization.Border.RightEdge = False
        Me.tsb_Optimization.Border.Width = 1
        Me.tsb_Optimization.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Optimization.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_OptimizationControlOlink, Me.tb_LinkSelectedPipesOlink, Me.tb_SelectLinkedPipesOlink, Me.tb_ColorLinkedPipesOlink, Me.tb_OptimizationSummaryOlink, Me.tb_OptimizationAssistantOlink})
        Me.tsb_Optimization.Location = New System.Drawing.Point(0, 72)
        Me.tsb_Optimization.Movable = False
        Me.tsb_Optimization.Name = "tsb_Optimization"
        Me.tsb_Optimization.Size = New System.Drawing.Size(144, 24)
        Me.tsb_Optimization.Text = "tsb_Optimization"
        Me.tsb_Optimization.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_OptimizationControlOlink
        '
        Me.tb_OptimizationControlOlink.Command = Me.tb_OptimizationControlO
        '
        'tb_LinkSelectedPipesOlink
        '
        Me.tb_LinkSelectedPipesOlink.Command = Me.tb_LinkSelectedPipesO
        '
        'tb_SelectLinkedPipesOlink
        '
        Me.tb_SelectLinkedPipesOlink.Command = Me.tb_SelectLinkedPipesO
        '
        'tb_ColorLinkedPipesOlink
        '
        Me.tb_ColorLinkedPipesOlink.Command = Me.tb_ColorLinkedPipesO
        '
        'tb_OptimizationSummaryOlink
        '
        Me.tb_OptimizationSummaryOlink.Command = Me.tb_OptimizationSummaryO
        '
        'tb_OptimizationAssistantOlink
        '
        Me.tb_OptimizationAssistantOlink.Command = Me.tb_OptimizationAssistantO
        '
        'tsb_Output
        '
        Me.tsb_Output.AccessibleName = "Tool Bar"
        Me.tsb_Output.Border.BottomEdge = False
        Me.tsb_Output.Border.LeftEdge = False
        Me.tsb_Output.Border.RightEdge = False
        Me.tsb_Output.Border.Width = 1
        Me.tsb_Output.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Output.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Output_OutputControllink, Me.tb_Output_PrintFormatOutputlink, Me.tb_Output_SortOutputlink, Me.tb_Output_TransferResultsToInitiallink, Me.tb_Output_SuggestPumplink, Me.tb_Output_Copylink, Me.tb_Output_GenerateOptimizedScenariolink, Me.tb_ExpandAllOutputLink})
        Me.tsb_Output.Location = New System.Drawing.Point(0, 168)
        Me.tsb_Output.Movable = False
        Me.tsb_Output.Name = "tsb_Output"
        Me.tsb_Output.Size = New System.Drawing.Size(207, 24)
        Me.tsb_Output.Text = "tsb_Output"
        Me.tsb_Output.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Output_OutputControllink
        '
        Me.tb_Output_OutputControllink.Command = Me.tb_Output_OutputControl
        Me.tb_Output_OutputControllink.ToolTipText = "Output Control"
        '
        'tb_Output_PrintFormatOutputlink
        '
        Me.tb_Output_PrintFormatOutputlink.Command = Me.tb_Output_PrintFormatOutput
        Me.tb_Output_PrintFormatOutputlink.Delimiter = True
        Me.tb_Output_PrintFormatOutputlink.SortOrder = 1
        Me.tb_Output_PrintFormatOutputlink.ToolTipText = "Output Print Content"
        '
        'tb_Output_SortOutputlink
        '
        Me.tb_Output_SortOutputlink.Command = Me.tb_Output_SortOutput
        Me.tb_Output_SortOutputlink.SortOrder = 2
        Me.tb_Output_SortOutputlink.ToolTipText = "Sort Table By"
        '
        'tb_Output_TransferResultsToInitiallink
        '
        Me.tb_Output_TransferResultsToInitiallink.Command = Me.tb_Output_TransferResultsToInitial
        Me.tb_Output_TransferResultsToInitiallink.Delimiter = True
        Me.tb_Output_TransferResultsToInitiallink.SortOrder = 3
        '
        'tb_Output_SuggestPumplink
        '
        Me.tb_Output_SuggestPumplink.Command = Me.tb_Output_SuggestPump
        Me.tb_Output_SuggestPumplink.Delimiter = True
        Me.tb_Output_SuggestPumplink.SortOrder = 4
        Me.tb_Output_SuggestPumplink.ToolTipText = "Suggest Pump"
        '
        'tb_Output_Copylink
        '
        Me.tb_Output_Copylink.Command = Me.tb_Output_Copy
        Me.tb_Output_Copylink.Delimiter = True
        Me.tb_Output_Copylink.SortOrder = 5
        '
        'tb_Output_GenerateOptimizedScenariolink
        '
        Me.tb_Output_GenerateOptimizedScenariolink.Command = Me.tb_Output_GenerateOptimizedScenario
        Me.tb_Output_GenerateOptimizedScenariolink.Delimiter = True
        Me.tb_Output_GenerateOptimizedScenariolink.SortOrder = 6
        Me.tb_Output_GenerateOptimizedScenariolink.ToolTipText = "Generate Disconnected Scenario"
        '
        'tb_ExpandAllOutputLink
        '
        Me.tb_ExpandAllOutputLink.Command = Me.tb_ExpandAllOutput
        Me.tb_ExpandAllOutputLink.SortOrder = 7
        '
        'tsb_Graph_Results
        '
        Me.tsb_Graph_Results.AccessibleName = "Tool Bar"
        Me.tsb_Graph_Results.Border.BottomEdge = False
        Me.tsb_Graph_Results.Border.LeftEdge = False
        Me.tsb_Graph_Results.Border.RightEdge = False
        Me.tsb_Graph_Results.Border.Width = 1
        Me.tsb_Graph_Results.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Graph_Results.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_GR_SelectGraphDatalink, Me.C1CommandLink2, Me.C1CommandLink4, Me.tb_GR_HotSpotlink, Me.tb_gr_ShowDataLink, Me.tb_GR_LegendLink, Me.tb_GR_Copylink, Me.tb_GR_CopyDatalink, Me.tb_Gr_LabelLink, Me.tb_Gr_ShowJctOverlayLink})
        Me.tsb_Graph_Results.Location = New System.Drawing.Point(0, 120)
        Me.tsb_Graph_Results.Movable = False
        Me.tsb_Graph_Results.Name = "tsb_Graph_Results"
        Me.tsb_Graph_Results.Size = New System.Drawing.Size(255, 24)
        Me.tsb_Graph_Results.Text = "tsb_GraphResults"
        Me.tsb_Graph_Results.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_GR_SelectGraphDatalink
        '
        Me.tb_GR_SelectGraphDatalink.Command = Me.tb_GR_SelectGraphData
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.tb_gr_FormatQuick
        Me.C1CommandLink2.Delimiter = True
        Me.C1CommandLink2.SortOrder = 1
        Me.C1CommandLink2.Text = "&Quick Graph Formatting"
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.tb_GR_FormatDetail
        Me.C1CommandLink4.SortOrder = 2
        Me.C1CommandLink4.Text = "Detailed Graph &Formatting"
        '
        'tb_GR_HotSpotlink
        '
        Me.tb_GR_HotSpotlink.Command = Me.tb_GR_HotSpot
        Me.tb_GR_HotSpotlink.Delimiter = True
        Me.tb_GR_HotSpotlink.SortOrder = 3
        '
        'tb_gr_ShowDataLink
        '
        Me.tb_gr_ShowDataLink.Command = Me.tb_gr_ShowData
        Me.tb_gr_ShowDataLink.SortOrder = 4
        '
        'tb_GR_LegendLink
        '
        Me.tb_GR_LegendLink.Command = Me.tb_GR_Legend
        Me.tb_GR_LegendLink.SortOrder = 5
        '
        'tb_GR_Copylink
        '
        Me.tb_GR_Copylink.Command = Me.tb_GR_Copy
        Me.tb_GR_Copylink.Delimiter = True
        Me.tb_GR_Copylink.SortOrder = 6
        '
        'tb_GR_CopyDatalink
        '
        Me.tb_GR_CopyDatalink.Command = Me.tb_GR_CopyData
        Me.tb_GR_CopyDatalink.SortOrder = 7
        '
        'tb_Gr_LabelLink
        '
        Me.tb_Gr_LabelLink.Command = Me.tb_Gr_Label
        Me.tb_Gr_LabelLink.Delimiter = True
        Me.tb_Gr_LabelLink.SortOrder = 8
        '
        'tb_Gr_ShowJctOverlayLink
        '
        Me.tb_Gr_ShowJctOverlayLink.Command = Me.tb_Gr_ShowJctOverlay
        Me.tb_Gr_ShowJctOverlayLink.Delimiter = True
        Me.tb_Gr_ShowJctOverlayLink.SortOrder = 9
        '
        'cmbSearch
        '
        Me.cmbSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cmbSearch.Location = New System.Drawing.Point(0, 0)
        Me.cmbSearch.Name = "cmbSearch"
        Me.cmbSearch.Size = New System.Drawing.Size(121, 20)
        Me.cmbSearch.TabIndex = 2
        '
        'TB_ARRANGE_NUDGE_UPlink
        '
        Me.TB_ARRANGE_NUDGE_UPlink.Command = Me.TB_ARRANGE_NUDGE_UP
        '
        'TB_ARRANGE_NUDGE_DOWNlink
        '
        Me.TB_ARRANGE_NUDGE_DOWNlink.Command = Me.TB_ARRANGE_NUDGE_DOWN
        '
        'TB_ARRANGE_NUDGE_LEFTlink
        '
        Me.TB_ARRANGE_NUDGE_LEFTlink.Command = Me.TB_ARRANGE_NUDGE_LEFT
        '
        'TB_ARRANGE_NUDGE_RIGHTlink
        '
        Me.TB_ARRANGE_NUDGE_RIGHTlink.Command = Me.TB_ARRANGE_NUDGE_RIGHT
        '
        'ts_Main
        '
        Me.ts_Main.AccessibleName = "Menu Bar"
        Me.ts_Main.CommandHolder = Me.C1CommandHolder1
        Me.ts_Main.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Filelink, Me.tb_Editlink, Me.tb_Viewlink, Me.tb_Analysislink, Me.tb_ConfigureLink, Me.tb_Optimizationlink, Me.tb_Databaselink, Me.tb_Arrangelink, Me.tb_Windowlink, Me.tb_Helplink, Me.tb_Developerlink})
        Me.ts_Main.Dock = System.Windows.Forms.DockStyle.Top
        Me.ts_Main.Location = New System.Drawing.Point(0, 0)
        Me.ts_Main.Name = "ts_Main"
        Me.ts_Main.ShowToolTips = True
        Me.ts_Main.Size = New System.Drawing.Size(958, 21)
        Me.ts_Main.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Filelink
        '
        Me.tb_Filelink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Filelink.Command = Me.ts_File
        '
        'tb_Editlink
        '
        Me.tb_Editlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Editlink.Command = Me.ts_Edit
        Me.tb_Editlink.SortOrder = 1
        '
        'tb_Viewlink
        '
        Me.tb_Viewlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Viewlink.Command = Me.ts_View
        Me.tb_Viewlink.SortOrder = 2
        '
        'tb_Analysislink
        '
        Me.tb_Analysislink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Analysislink.Command = Me.ts_Analysis
        Me.tb_Analysislink.SortOrder = 3
        '
        'tb_ConfigureLink
        '
        Me.tb_ConfigureLink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_ConfigureLink.Command = Me.tb_Configure
        Me.tb_ConfigureLink.SortOrder = 4
        '
        'tb_Optimizationlink
        '
        Me.tb_Optimizationlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Optimizationlink.Command = Me.ts_Optimization
        Me.tb_Optimizationlink.SortOrder = 5
        '
        'tb_Databaselink
        '
        Me.tb_Databaselink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Databaselink.Command = Me.ts_Database
        Me.tb_Databaselink.SortOrder = 6
        '
        'tb_Arrangelink
        '
        Me.tb_Arrangelink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Arrangelink.Command = Me.ts_Arrange
        Me.tb_Arrangelink.SortOrder = 7
        '
        'tb_Windowlink
        '
        Me.tb_Windowlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Windowlink.Command = Me.ts_Window
        Me.tb_Windowlink.SortOrder = 8
        '
        'tb_Helplink
        '
        Me.tb_Helplink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Helplink.Command = Me.ts_Help
        Me.tb_Helplink.SortOrder = 9
        '
        'tb_Developerlink
        '
        Me.tb_Developerlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Developerlink.Command = Me.ts_Developer
        Me.tb_Developerlink.SortOrder = 10
        '
        'MDI_Form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.C1D)
        Me.Controls.Add(Me.ts_Main)
        Me.Controls.Add(Me.cmbSearch)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "MDI_Form"
        Me.Size = New System.Drawing.Size(958, 251)
        CType(Me.C1D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1D.ResumeLayout(False)
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
