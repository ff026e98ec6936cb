Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "


    Friend WithEvents tb_Database_Reinitialize As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents ts_View As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_View_ScenarioManager As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_LastScenariolink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_LastScenario As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_GenerateDisconnectScenariolink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_GenerateDisconnectScenario As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_VisualReportControl As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_SelectGraphData As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_GSCManager As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_ModelDataControl As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_PrintFormatInput As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_PrintFormatOutput As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_AnnotationManager As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_CostAppManagerlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_CostAppManager As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_CostSummarylink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_CostSummary As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_WorkspaceSize As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Lastlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_Last As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_DisplayPipesAndJunctions As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Zoom As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_View_ZoomIn As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_ZoomOut As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_ShowData As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_View_ShowObjectStatuslink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_ShowObjectStatus As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_ListUndefinedlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_ListUndefined As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_ExtendedModelChecklink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_ExtendedModelCheck As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Checklistlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_Checklist As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_FlowTotal As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Bookmarklink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_Bookmark As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_View_Findlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_Find As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Calculator As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents ts_sm_View_Zoom As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_View_ZoomNormallink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_ZoomNormal As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Zoom75link As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_Zoom75 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Zoom50link As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_Zoom50 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_Zoom25link As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_Zoom25 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_ZoomFitlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_ZoomFit As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_View_ZoomCustom As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents ts_sm_View_Show As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents TB_VIEW_SHOWDATA_ALLlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_SHOWDATA_ALL As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_SHOWDATA_PIPESANDJUNCTIONSlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_SHOWDATA_PIPESlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_SHOWDATA_PIPES As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_SHOWDATA_JUNCTIONSlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_SHOWDATA_JUNCTIONS As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_SHOWDATA_GENERALlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_SHOWDATA_GENERAL As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents ts_sm_View_Bookmarks As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents TB_VIEW_BOOKMARK_SETlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_BOOKMARK_SET As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_BOOKMARK_DELETElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_BOOKMARK_DELETE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_BOOKMARK_DELETEALLlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_BOOKMARK_DELETEALL As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_BOOKMARK_NEXTlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_BOOKMARK_NEXT As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_VIEW_BOOKMARK_PREVIOUSlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_VIEW_BOOKMARK_PREVIOUS As C1.Win.C1Command.C1CommandMenu
#End Region
End Class
