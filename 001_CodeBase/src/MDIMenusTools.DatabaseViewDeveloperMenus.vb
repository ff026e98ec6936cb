#Region "MDIMenusTools Class"
Partial Public Class MDI_Form
Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        '
        'tb_Help_UserGuides_Quick_Start_English
        '
        Me.tb_Help_UserGuides_Quick_Start_English.Text = "&English Units..."
        '
        'tb_Help_UserGuides_Quick_Start_SIlink
        '
        Me.tb_Help_UserGuides_Quick_Start_SIlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_Quick_Start_SIlink.Command = Me.tb_Help_UserGuides_Quick_Start_SI
        Me.tb_Help_UserGuides_Quick_Start_SIlink.SortOrder = 1
        Me.tb_Help_UserGuides_Quick_Start_SIlink.Text = "&Metric Units..."
        '
        'tb_Help_UserGuides_Quick_Start_SI
        '
        Me.tb_Help_UserGuides_Quick_Start_SI.Name = "tb_Help_UserGuides_Quick_Start_SI"
        Me.tb_Help_UserGuides_Quick_Start_SI.Text = "&Metric Units..."
        '
        'ts_sm_Database_Kbase
        '
        Me.ts_sm_Database_Kbase.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Database_KbaseBuildlink, Me.tb_Database_KbaseEditlink, Me.tb_Database_KbaseReadlink, Me.tb_Database_KbaseValidatelink, Me.tb_Database_KbaseDeletelink})
        Me.ts_sm_Database_Kbase.HideNonRecentLinks = False
        Me.ts_sm_Database_Kbase.Name = "ts_sm_Database_Kbase"
        Me.ts_sm_Database_Kbase.Text = "Aspen &Kbase Cost Data"
        Me.ts_sm_Database_Kbase.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_KbaseBuildlink
        '
        Me.tb_Database_KbaseBuildlink.Command = Me.tb_Database_KbaseBuild
        '
        'tb_Database_KbaseBuild
        '
        Me.tb_Database_KbaseBuild.Name = "tb_Database_KbaseBuild"
        Me.tb_Database_KbaseBuild.Text = "&Build..."
        Me.tb_Database_KbaseBuild.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_KbaseEditlink
        '
        Me.tb_Database_KbaseEditlink.Command = Me.tb_Database_KbaseEdit
        '
        'tb_Database_KbaseEdit
        '
        Me.tb_Database_KbaseEdit.Name = "tb_Database_KbaseEdit"
        Me.tb_Database_KbaseEdit.Text = "&Edit..."
        Me.tb_Database_KbaseEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_KbaseReadlink
        '
        Me.tb_Database_KbaseReadlink.Command = Me.tb_Database_KbaseRead
        '
        'tb_Database_KbaseRead
        '
        Me.tb_Database_KbaseRead.Name = "tb_Database_KbaseRead"
        Me.tb_Database_KbaseRead.Text = "&Read..."
        Me.tb_Database_KbaseRead.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_KbaseValidatelink
        '
        Me.tb_Database_KbaseValidatelink.Command = Me.tb_Database_KbaseValidate
        '
        'tb_Database_KbaseValidate
        '
        Me.tb_Database_KbaseValidate.Name = "tb_Database_KbaseValidate"
        Me.tb_Database_KbaseValidate.Text = "&Validate..."
        Me.tb_Database_KbaseValidate.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_KbaseDeletelink
        '
        Me.tb_Database_KbaseDeletelink.Command = Me.tb_Database_KbaseDelete
        '
        'tb_Database_KbaseDelete
        '
        Me.tb_Database_KbaseDelete.Name = "tb_Database_KbaseDelete"
        Me.tb_Database_KbaseDelete.Text = "&Delete Components..."
        Me.tb_Database_KbaseDelete.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_AddComponent
        '
        Me.tb_Database_AddComponent.Image = My.Resources.Resources.aft16_Table_Add
        Me.tb_Database_AddComponent.Name = "tb_Database_AddComponent"
        Me.tb_Database_AddComponent.Text = "&Add Component to Database..."
        Me.tb_Database_AddComponent.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_CreatedCostDB
        '
        Me.tb_Database_CreatedCostDB.Image = My.Resources.Resources.aft16_Database_Tick
        Me.tb_Database_CreatedCostDB.Name = "tb_Database_CreatedCostDB"
        Me.tb_Database_CreatedCostDB.Text = "Cos&t Database..."
        Me.tb_Database_CreatedCostDB.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_EnergyCost
        '
        Me.tb_Database_EnergyCost.Image = My.Resources.Resources.ti_tb_Database_EnergyCost
        Me.tb_Database_EnergyCost.Name = "tb_Database_EnergyCost"
        Me.tb_Database_EnergyCost.Text = "&Energy Cost Database..."
        Me.tb_Database_EnergyCost.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_SuggestPump
        '
        Me.tb_Database_SuggestPump.Image = My.Resources.Resources.ti_tb_Database_SuggestPump
        Me.tb_Database_SuggestPump.Name = "tb_Database_SuggestPump"
        Me.tb_Database_SuggestPump.Text = "Suggest &Pump..."
        Me.tb_Database_SuggestPump.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_DatabaseManager
        '
        Me.tb_Database_DatabaseManager.Image = My.Resources.Resources.aft16_Database_Options
        Me.tb_Database_DatabaseManager.Name = "tb_Database_DatabaseManager"
        Me.tb_Database_DatabaseManager.Text = "&Database Manager..."
        Me.tb_Database_DatabaseManager.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_ReviewContent
        '
        Me.tb_Database_ReviewContent.Image = My.Resources.Resources.aft16_Database_Details
        Me.tb_Database_ReviewContent.Name = "tb_Database_ReviewContent"
        Me.tb_Database_ReviewContent.Text = "&Browse Database Content..."
        Me.tb_Database_ReviewContent.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_ComponentBrowse
        '
        Me.tb_Database_ComponentBrowse.Image = My.Resources.Resources.aft16_Database_Schema
        Me.tb_Database_ComponentBrowse.Name = "tb_Database_ComponentBrowse"
        Me.tb_Database_ComponentBrowse.Text = "&Component Database..."
        Me.tb_Database_ComponentBrowse.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_Reinitialize
        '
        Me.tb_Database_Reinitialize.Image = My.Resources.Resources.aft16_Database_Restore
        Me.tb_Database_Reinitialize.Name = "tb_Database_Reinitialize"
        Me.tb_Database_Reinitialize.Text = "&Reinitialize Databases"
        Me.tb_Database_Reinitialize.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ts_Database
        '
        Me.ts_Database.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Database_AddComponentlink, Me.tb_Database_ComponentBrowselink, Me.tb_Database_FluidEditlink, Me.tb_Database_MaterialEditlink, Me.tb_Database_InsulationEditlink, Me.tb_Database_Fittings_Losseslink, Me.tb_Database_SolidsEditlink, Me.tb_Database_CreatedCostDBlink, Me.tb_Database_EnergyCostlink, Me.tb_Database_KBaselink, Me.tb_Database_SuggestPumplink, Me.tb_Database_DatabaseManagerlink, Me.tb_Database_ReviewContentlink, Me.tb_Database_Reinitializelink})
        Me.ts_Database.HideNonRecentLinks = False
        Me.ts_Database.Name = "ts_Database"
        Me.ts_Database.ShowToolTips = True
        Me.ts_Database.Text = "&Database"
        Me.ts_Database.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_AddComponentlink
        '
        Me.tb_Database_AddComponentlink.Command = Me.tb_Database_AddComponent
        '
        'tb_Database_ComponentBrowselink
        '
        Me.tb_Database_ComponentBrowselink.Command = Me.tb_Database_ComponentBrowse
        '
        'tb_Database_FluidEditlink
        '
        Me.tb_Database_FluidEditlink.Command = Me.tb_Database_FluidEdit
        '
        'tb_Database_FluidEdit
        '
        Me.tb_Database_FluidEdit.Name = "tb_Database_FluidEdit"
        Me.tb_Database_FluidEdit.Text = "&Fluid Database..."
        Me.tb_Database_FluidEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_MaterialEditlink
        '
        Me.tb_Database_MaterialEditlink.Command = Me.tb_Database_MaterialEdit
        '
        'tb_Database_MaterialEdit
        '
        Me.tb_Database_MaterialEdit.Name = "tb_Database_MaterialEdit"
        Me.tb_Database_MaterialEdit.Text = "Pipe &Material Database..."
        Me.tb_Database_MaterialEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_InsulationEditlink
        '
        Me.tb_Database_InsulationEditlink.Command = Me.tb_Database_InsulationEdit
        '
        'tb_Database_InsulationEdit
        '
        Me.tb_Database_InsulationEdit.Name = "tb_Database_InsulationEdit"
        Me.tb_Database_InsulationEdit.Text = "&Insulation Database..."
        Me.tb_Database_InsulationEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_Fittings_Losseslink
        '
        Me.tb_Database_Fittings_Losseslink.Command = Me.tb_Database_Fittings_Losses
        '
        'tb_Database_Fittings_Losses
        '
        Me.tb_Database_Fittings_Losses.Name = "tb_Database_Fittings_Losses"
        Me.tb_Database_Fittings_Losses.Text = "Fittin&gs && Losses..."
        Me.tb_Database_Fittings_Losses.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_SolidsEditlink
        '
        Me.tb_Database_SolidsEditlink.Command = Me.tb_Database_SolidsEdit
        '
        'tb_Database_SolidsEdit
        '
        Me.tb_Database_SolidsEdit.Name = "tb_Database_SolidsEdit"
        Me.tb_Database_SolidsEdit.Text = "&Solids Database..."
        Me.tb_Database_SolidsEdit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Database_CreatedCostDBlink
        '
        Me.tb_Database_CreatedCostDBlink.Command = Me.tb_Database_CreatedCostDB
        Me.tb_Database_CreatedCostDBlink.Delimiter = True
        '
        'tb_Database_EnergyCostlink
        '
        Me.tb_Database_EnergyCostlink.Command = Me.tb_Database_EnergyCost
        Me.tb_Database_EnergyCostlink.Delimiter = True
        '
        'tb_Database_KBaselink
        '
        Me.tb_Database_KBaselink.Command = Me.ts_sm_Database_Kbase
        Me.tb_Database_KBaselink.Delimiter = True
        '
        'tb_Database_SuggestPumplink
        '
        Me.tb_Database_SuggestPumplink.Command = Me.tb_Database_SuggestPump
        Me.tb_Database_SuggestPumplink.Delimiter = True
        '
        'tb_Database_DatabaseManagerlink
        '
        Me.tb_Database_DatabaseManagerlink.Command = Me.tb_Database_DatabaseManager
        Me.tb_Database_DatabaseManagerlink.Delimiter = True
        '
        'tb_Database_ReviewContentlink
        '
        Me.tb_Database_ReviewContentlink.Command = Me.tb_Database_ReviewContent
        '
        'tb_Database_Reinitializelink
        '
        Me.tb_Database_Reinitializelink.Command = Me.tb_Database_Reinitialize
        Me.tb_Database_Reinitializelink.Delimiter = True
        '
        'tb_Database_KBase
        '
        Me.tb_Database_KBase.Name = "tb_Database_KBase"
        Me.tb_Database_KBase.Text = "Aspen &Kbase Cost Data"
        Me.tb_Database_KBase.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ScenarioManager
        '
        Me.tb_View_ScenarioManager.Image = My.Resources.Resources.aft16_chart_organisation
        Me.tb_View_ScenarioManager.Name = "tb_View_ScenarioManager"
        Me.tb_View_ScenarioManager.Text = "&Scenario Manager..."
        Me.tb_View_ScenarioManager.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_LastScenario
        '
        Me.tb_View_LastScenario.Image = My.Resources.Resources.aft16_chart_organisation_add
        Me.tb_View_LastScenario.Name = "tb_View_LastScenario"
        Me.tb_View_LastScenario.Text = "Las&t Scenario"
        Me.tb_View_LastScenario.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_GenerateDisconnectScenario
        '
        Me.tb_View_GenerateDisconnectScenario.Image = My.Resources.Resources.ti_tb_View_GenerateDisconnectScenario
        Me.tb_View_GenerateDisconnectScenario.Name = "tb_View_GenerateDisconnectScenario"
        Me.tb_View_GenerateDisconnectScenario.Text = "Ge&nerate Disconnected Scenario..."
        Me.tb_View_GenerateDisconnectScenario.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_VisualReportControl
        '
        Me.tb_View_VisualReportControl.Image = My.Resources.Resources.aft16_eye_pencil
        Me.tb_View_VisualReportControl.Name = "tb_View_VisualReportControl"
        Me.tb_View_VisualReportControl.Text = "&Visual Report Control..."
        Me.tb_View_VisualReportControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_SelectGraphData
        '
        Me.tb_View_SelectGraphData.Image = My.Resources.Resources.aft16_table_edit
        Me.tb_View_SelectGraphData.Name = "tb_View_SelectGraphData"
        Me.tb_View_SelectGraphData.Text = "Select &Graph Data..."
        Me.tb_View_SelectGraphData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ModelDataControl
        '
        Me.tb_View_ModelDataControl.Image = My.Resources.Resources.aft16_Notebook_Blue_Edit
        Me.tb_View_ModelDataControl.Name = "tb_View_ModelDataControl"
        Me.tb_View_ModelDataControl.Text = "Model Data Cont&rol..."
        Me.tb_View_ModelDataControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_PrintFormatInput
        '
        Me.tb_View_PrintFormatInput.Image = My.Resources.Resources.aft16_Print_Options
        Me.tb_View_PrintFormatInput.Name = "tb_View_PrintFormatInput"
        Me.tb_View_PrintFormatInput.Text = "Model Data Print &Content..."
        Me.tb_View_PrintFormatInput.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_PrintFormatOutput
        '
        Me.tb_View_PrintFormatOutput.Image = My.Resources.Resources.aft16_Print_Options
        Me.tb_View_PrintFormatOutput.Name = "tb_View_PrintFormatOutput"
        Me.tb_View_PrintFormatOutput.Text = "Output &Print Content..."
        Me.tb_View_PrintFormatOutput.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_CostAppManager
        '
        Me.tb_View_CostAppManager.Image = My.Resources.Resources.ti_tb_View_CostAppManager
        Me.tb_View_CostAppManager.Name = "tb_View_CostAppManager"
        Me.tb_View_CostAppManager.Text = "&Cost Application Manager..."
        Me.tb_View_CostAppManager.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_CostSummary
        '
        Me.tb_View_CostSummary.Image = My.Resources.Resources.ti_tb_View_CostSummary
        Me.tb_View_CostSummary.Name = "tb_View_CostSummary"
        Me.tb_View_CostSummary.Text = "Cost Summar&y..."
        Me.tb_View_CostSummary.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Last
        '
        Me.tb_View_Last.Image = My.Resources.Resources.aft16_Search_Previous
        Me.tb_View_Last.Name = "tb_View_Last"
        Me.tb_View_Last.Text = "Last &View"
        Me.tb_View_Last.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ZoomFit
        '
        Me.tb_View_ZoomFit.Image = My.Resources.Resources.aft16_View_Fit_To_Window
        Me.tb_View_ZoomFit.Name = "tb_View_ZoomFit"
        Me.tb_View_ZoomFit.Text = "Fit"
        Me.tb_View_ZoomFit.UserData = "Fit"
        Me.tb_View_ZoomFit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ZoomIn
        '
        Me.tb_View_ZoomIn.Image = My.Resources.Resources.aft16_magnifier_zoom_in
        Me.tb_View_ZoomIn.Name = "tb_View_ZoomIn"
        Me.tb_View_ZoomIn.Text = "Zoom &In"
        Me.tb_View_ZoomIn.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ZoomOut
        '
        Me.tb_View_ZoomOut.Image = My.Resources.Resources.aft16_magifier_zoom_out
        Me.tb_View_ZoomOut.Name = "tb_View_ZoomOut"
        Me.tb_View_ZoomOut.Text = "Zoom &Out"
        Me.tb_View_ZoomOut.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ShowObjectStatus
        '
        Me.tb_View_ShowObjectStatus.Image = My.Resources.Resources.aft16_lightbulb
        Me.tb_View_ShowObjectStatus.Name = "tb_View_ShowObjectStatus"
        Me.tb_View_ShowObjectStatus.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        Me.tb_View_ShowObjectStatus.Text = "&Show Object Status"
        Me.tb_View_ShowObjectStatus.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ListUndefined
        '
        Me.tb_View_ListUndefined.Image = My.Resources.Resources.aft16_Control_List_Box
        Me.tb_View_ListUndefined.Name = "tb_View_ListUndefined"
        Me.tb_View_ListUndefined.Text = "List &Undefined Objects..."
        Me.tb_View_ListUndefined.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Checklist
        '
        Me.tb_View_Checklist.Image = My.Resources.Resources.aft16_Check_Blue
        Me.tb_View_Checklist.Name = "tb_View_Checklist"
        Me.tb_View_Checklist.Text = "C&hecklist..."
        Me.tb_View_Checklist.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_BOOKMARK_SET
        '
        Me.TB_VIEW_BOOKMARK_SET.Image = My.Resources.Resources.ti_TB_VIEW_BOOKMARK_SET
        Me.TB_VIEW_BOOKMARK_SET.Name = "TB_VIEW_BOOKMARK_SET"
        Me.TB_VIEW_BOOKMARK_SET.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.TB_VIEW_BOOKMARK_SET.Text = "&Set Bookmark"
        Me.TB_VIEW_BOOKMARK_SET.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_BOOKMARK_DELETE
        '
        Me.TB_VIEW_BOOKMARK_DELETE.Image = My.Resources.Resources.ti_TB_VIEW_BOOKMARK_DELETE
        Me.TB_VIEW_BOOKMARK_DELETE.Name = "TB_VIEW_BOOKMARK_DELETE"
        Me.TB_VIEW_BOOKMARK_DELETE.Text = "&Delete Bookmark"
        Me.TB_VIEW_BOOKMARK_DELETE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_BOOKMARK_NEXT
        '
        Me.TB_VIEW_BOOKMARK_NEXT.Image = My.Resources.Resources.ti_TB_VIEW_BOOKMARK_NEXT
        Me.TB_VIEW_BOOKMARK_NEXT.Name = "TB_VIEW_BOOKMARK_NEXT"
        Me.TB_VIEW_BOOKMARK_NEXT.Shortcut = System.Windows.Forms.Shortcut.F9
        Me.TB_VIEW_BOOKMARK_NEXT.Text = "&Next Bookmark"
        Me.TB_VIEW_BOOKMARK_NEXT.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_BOOKMARK_PREVIOUS
        '
        Me.TB_VIEW_BOOKMARK_PREVIOUS.Image = My.Resources.Resources.ti_TB_VIEW_BOOKMARK_PREVIOUS
        Me.TB_VIEW_BOOKMARK_PREVIOUS.Name = "TB_VIEW_BOOKMARK_PREVIOUS"
        Me.TB_VIEW_BOOKMARK_PREVIOUS.Shortcut = System.Windows.Forms.Shortcut.ShiftF9
        Me.TB_VIEW_BOOKMARK_PREVIOUS.Text = "&Previous Bookmark"
        Me.TB_VIEW_BOOKMARK_PREVIOUS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Find
        '
        Me.tb_View_Find.Image = My.Resources.Resources.aft16_Search
        Me.tb_View_Find.Name = "tb_View_Find"
        Me.tb_View_Find.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.tb_View_Find.Text = "&Find..."
        Me.tb_View_Find.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Calculator
        '
        Me.tb_View_Calculator.Image = My.Resources.Resources.aft16_Calculator
        Me.tb_View_Calculator.Name = "tb_View_Calculator"
        Me.tb_View_Calculator.Shortcut = System.Windows.Forms.Shortcut.CtrlK
        Me.tb_View_Calculator.Text = "&Calculator..."
        Me.tb_View_Calculator.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ts_View_Select
        '
        Me.ts_View_Select.Image = My.Resources.Resources.aft16_point
        Me.ts_View_Select.Name = "ts_View_Select"
        Me.ts_View_Select.Text = "Select Ob&jects"
        '
        'ts_View_Pan
        '
        Me.ts_View_Pan.Image = My.Resources.Resources.aft16_hand
        Me.ts_View_Pan.Name = "ts_View_Pan"
        Me.ts_View_Pan.Text = "Workspace &Pan"
        '
        'tb_Options_Highlight
        '
        Me.tb_Options_Highlight.Image = My.Resources.Resources.aft16_Highlight_Box
        Me.tb_Options_Highlight.Name = "tb_Options_Highlight"
        Me.tb_Options_Highlight.Text = "&Highlight in Pipe and Jct Windows"
        Me.tb_Options_Highlight.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ShowMap
        '
        Me.tb_View_ShowMap.Image = My.Resources.Resources.aft16_Window_Details
        Me.tb_View_ShowMap.Name = "tb_View_ShowMap"
        Me.tb_View_ShowMap.Text = "Overview Map"
        Me.tb_View_ShowMap.ToolTipText = "Displays Workspace Map"
        '
        'ts_View
        '
        Me.ts_View.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_View_Lastlink, Me.ts_View_SelectLink, Me.tb_View_ShowMapLink, Me.ts_View_PanLink, Me.tb_View_ShowObjectStatuslink, Me.tb_View_ListUndefinedlink, Me.tb_View_ExtendedModelChecklink, Me.tb_View_Checklistlink, Me.tb_Options_Highlightlink, Me.tb_View_Bookmarklink, Me.tb_View_Findlink})
        Me.ts_View.HideNonRecentLinks = False
        Me.ts_View.Name = "ts_View"
        Me.ts_View.ShowToolTips = True
        Me.ts_View.Text = "&View"
        Me.ts_View.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Lastlink
        '
        Me.tb_View_Lastlink.Command = Me.tb_View_Last
        '
        'ts_View_SelectLink
        '
        Me.ts_View_SelectLink.Command = Me.ts_View_Select
        Me.ts_View_SelectLink.Delimiter = True
        Me.ts_View_SelectLink.SortOrder = 1
        '
        'tb_View_ShowMapLink
        '
        Me.tb_View_ShowMapLink.Command = Me.tb_View_ShowMap
        Me.tb_View_ShowMapLink.SortOrder = 2
        Me.tb_View_ShowMapLink.ToolTipText = "Workspace Overview Map"
        '
        'ts_View_PanLink
        '
        Me.ts_View_PanLink.Command = Me.ts_View_Pan
        Me.ts_View_PanLink.SortOrder = 3
        '
        'tb_View_ShowObjectStatuslink
        '
        Me.tb_View_ShowObjectStatuslink.Command = Me.tb_View_ShowObjectStatus
        Me.tb_View_ShowObjectStatuslink.Delimiter = True
        Me.tb_View_ShowObjectStatuslink.SortOrder = 4
        '
        'tb_View_ListUndefinedlink
        '
        Me.tb_View_ListUndefinedlink.Command = Me.tb_View_ListUndefined
        Me.tb_View_ListUndefinedlink.SortOrder = 5
        '
        'tb_View_ExtendedModelChecklink
        '
        Me.tb_View_ExtendedModelChecklink.Command = Me.tb_View_ExtendedModelCheck
        Me.tb_View_ExtendedModelChecklink.SortOrder = 6
        '
        'tb_View_ExtendedModelCheck
        '
        Me.tb_View_ExtendedModelCheck.Name = "tb_View_ExtendedModelCheck"
        Me.tb_View_ExtendedModelCheck.Text = "E&xtended Model Check"
        Me.tb_View_ExtendedModelCheck.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Checklistlink
        '
        Me.tb_View_Checklistlink.Command = Me.tb_View_Checklist
        Me.tb_View_Checklistlink.SortOrder = 7
        '
        'tb_Options_Highlightlink
        '
        Me.tb_Options_Highlightlink.Command = Me.tb_Options_Highlight
        Me.tb_Options_Highlightlink.Delimiter = True
        Me.tb_Options_Highlightlink.SortOrder = 8
        '
        'tb_View_Bookmarklink
        '
        Me.tb_View_Bookmarklink.Command = Me.ts_sm_View_Bookmarks
        Me.tb_View_Bookmarklink.Delimiter = True
        Me.tb_View_Bookmarklink.SortOrder = 9
        '
        'ts_sm_View_Bookmarks
        '
        Me.ts_sm_View_Bookmarks.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_VIEW_BOOKMARK_SETlink, Me.TB_VIEW_BOOKMARK_DELETElink, Me.TB_VIEW_BOOKMARK_DELETEALLlink, Me.TB_VIEW_BOOKMARK_NEXTlink, Me.TB_VIEW_BOOKMARK_PREVIOUSlink})
        Me.ts_sm_View_Bookmarks.HideNonRecentLinks = False
        Me.ts_sm_View_Bookmarks.Name = "ts_sm_View_Bookmarks"
        Me.ts_sm_View_Bookmarks.Text = "&Bookmarks"
        Me.ts_sm_View_Bookmarks.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_BOOKMARK_SETlink
        '
        Me.TB_VIEW_BOOKMARK_SETlink.Command = Me.TB_VIEW_BOOKMARK_SET
        '
        'TB_VIEW_BOOKMARK_DELETElink
        '
        Me.TB_VIEW_BOOKMARK_DELETElink.Command = Me.TB_VIEW_BOOKMARK_DELETE
        '
        'TB_VIEW_BOOKMARK_DELETEALLlink
        '
        Me.TB_VIEW_BOOKMARK_DELETEALLlink.Command = Me.TB_VIEW_BOOKMARK_DELETEALL
        '
        'TB_VIEW_BOOKMARK_DELETEALL
        '
        Me.TB_VIEW_BOOKMARK_DELETEALL.Name = "TB_VIEW_BOOKMARK_DELETEALL"
        Me.TB_VIEW_BOOKMARK_DELETEALL.Text = "Delete &All Bookmarks"
        Me.TB_VIEW_BOOKMARK_DELETEALL.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_BOOKMARK_NEXTlink
        '
        Me.TB_VIEW_BOOKMARK_NEXTlink.Command = Me.TB_VIEW_BOOKMARK_NEXT
        '
        'TB_VIEW_BOOKMARK_PREVIOUSlink
        '
        Me.TB_VIEW_BOOKMARK_PREVIOUSlink.Command = Me.TB_VIEW_BOOKMARK_PREVIOUS
        '
        'tb_View_Findlink
        '
        Me.tb_View_Findlink.Command = Me.tb_View_Find
        Me.tb_View_Findlink.Delimiter = True
        Me.tb_View_Findlink.SortOrder = 10
        '
        'tb_View_AnnotationManager
        '
        Me.tb_View_AnnotationManager.Name = "tb_View_AnnotationManager"
        Me.tb_View_AnnotationManager.Text = "&Annotation Manager..."
        Me.tb_View_AnnotationManager.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_WorkspaceSize
        '
        Me.tb_View_WorkspaceSize.Name = "tb_View_WorkspaceSize"
        Me.tb_View_WorkspaceSize.Text = "&Workspace Size..."
        Me.tb_View_WorkspaceSize.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_DisplayPipesAndJunctions
        '
        Me.tb_View_DisplayPipesAndJunctions.Name = "tb_View_DisplayPipesAndJunctions"
        Me.tb_View_DisplayPipesAndJunctions.Text = "Display Pipes and &Junctions..."
        Me.tb_View_DisplayPipesAndJunctions.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ts_sm_View_Zoom
        '
        Me.ts_sm_View_Zoom.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_View_ZoomNormallink, Me.tb_View_Zoom75link, Me.tb_View_Zoom50link, Me.tb_View_Zoom25link, Me.tb_View_ZoomFitlink})
        Me.ts_sm_View_Zoom.HideNonRecentLinks = False
        Me.ts_sm_View_Zoom.Name = "ts_sm_View_Zoom"
        Me.ts_sm_View_Zoom.Text = "&Zoom"
        Me.ts_sm_View_Zoom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ZoomNormallink
        '
        Me.tb_View_ZoomNormallink.Command = Me.tb_View_ZoomNormal
        '
        'tb_View_ZoomNormal
        '
        Me.tb_View_ZoomNormal.Name = "tb_View_ZoomNormal"
        Me.tb_View_ZoomNormal.Text = "Normal Size"
        Me.tb_View_ZoomNormal.UserData = 100
        Me.tb_View_ZoomNormal.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Zoom75link
        '
        Me.tb_View_Zoom75link.Command = Me.tb_View_Zoom75
        Me.tb_View_Zoom75link.SortOrder = 1
        '
        'tb_View_Zoom75
        '
        Me.tb_View_Zoom75.Name = "tb_View_Zoom75"
        Me.tb_View_Zoom75.Text = "75%"
        Me.tb_View_Zoom75.UserData = 75
        Me.tb_View_Zoom75.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Zoom50link
        '
        Me.tb_View_Zoom50link.Command = Me.tb_View_Zoom50
        Me.tb_View_Zoom50link.SortOrder = 2
        '
        'tb_View_Zoom50
        '
        Me.tb_View_Zoom50.Name = "tb_View_Zoom50"
        Me.tb_View_Zoom50.Text = "50%"
        Me.tb_View_Zoom50.UserData = 50
        Me.tb_View_Zoom50.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Zoom25link
        '
        Me.tb_View_Zoom25link.Command = Me.tb_View_Zoom25
        Me.tb_View_Zoom25link.SortOrder = 3
        '
        'tb_View_Zoom25
        '
        Me.tb_View_Zoom25.Name = "tb_View_Zoom25"
        Me.tb_View_Zoom25.Text = "25%"
        Me.tb_View_Zoom25.UserData = 25
        Me.tb_View_Zoom25.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ZoomFitlink
        '
        Me.tb_View_ZoomFitlink.Command = Me.tb_View_ZoomFit
        Me.tb_View_ZoomFitlink.SortOrder = 4
        '
        'tb_View_ZoomCustom
        '
        Me.tb_View_ZoomCustom.Name = "tb_View_ZoomCustom"
        Me.tb_View_ZoomCustom.Text = "Zoom Custom..."
        Me.tb_View_ZoomCustom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ts_sm_View_Show
        '
        Me.ts_sm_View_Show.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_VIEW_SHOWDATA_ALLlink, Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONSlink, Me.TB_VIEW_SHOWDATA_PIPESlink, Me.TB_VIEW_SHOWDATA_JUNCTIONSlink, Me.TB_VIEW_SHOWDATA_GENERALlink})
        Me.ts_sm_View_Show.HideNonRecentLinks = False
        Me.ts_sm_View_Show.Name = "ts_sm_View_Show"
        Me.ts_sm_View_Show.Text = "Show &Data Areas"
        Me.ts_sm_View_Show.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_SHOWDATA_ALLlink
        '
        Me.TB_VIEW_SHOWDATA_ALLlink.Command = Me.TB_VIEW_SHOWDATA_ALL
        '
        'TB_VIEW_SHOWDATA_ALL
        '
        Me.TB_VIEW_SHOWDATA_ALL.Name = "TB_VIEW_SHOWDATA_ALL"
        Me.TB_VIEW_SHOWDATA_ALL.Text = "Show G&eneral, Pipes and Junctions"
        Me.TB_VIEW_SHOWDATA_ALL.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_SHOWDATA_PIPESANDJUNCTIONSlink
        '
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONSlink.Command = Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS
        '
        'TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS
        '
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Name = "TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS"
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Text = "Show P&ipes and Junctions Only"
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_SHOWDATA_PIPESlink
        '
        Me.TB_VIEW_SHOWDATA_PIPESlink.Command = Me.TB_VIEW_SHOWDATA_PIPES
        '
        'TB_VIEW_SHOWDATA_PIPES
        '
        Me.TB_VIEW_SHOWDATA_PIPES.Name = "TB_VIEW_SHOWDATA_PIPES"
        Me.TB_VIEW_SHOWDATA_PIPES.Text = "Show &Pipes Only"
        Me.TB_VIEW_SHOWDATA_PIPES.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_SHOWDATA_JUNCTIONSlink
        '
        Me.TB_VIEW_SHOWDATA_JUNCTIONSlink.Command = Me.TB_VIEW_SHOWDATA_JUNCTIONS
        '
        'TB_VIEW_SHOWDATA_JUNCTIONS
        '
        Me.TB_VIEW_SHOWDATA_JUNCTIONS.Name = "TB_VIEW_SHOWDATA_JUNCTIONS"
        Me.TB_VIEW_SHOWDATA_JUNCTIONS.Text = "Show &Junctions Only"
        Me.TB_VIEW_SHOWDATA_JUNCTIONS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_VIEW_SHOWDATA_GENERALlink
        '
        Me.TB_VIEW_SHOWDATA_GENERALlink.Command = Me.TB_VIEW_SHOWDATA_GENERAL
        '
        'TB_VIEW_SHOWDATA_GENERAL
        '
        Me.TB_VIEW_SHOWDATA_GENERAL.Name = "TB_VIEW_SHOWDATA_GENERAL"
        Me.TB_VIEW_SHOWDATA_GENERAL.Text = "Show &General Only"
        Me.TB_VIEW_SHOWDATA_GENERAL.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_FlowTotal
        '
        Me.tb_View_FlowTotal.Name = "tb_View_FlowTotal"
        Me.tb_View_FlowTotal.Text = "F&low Total..."
        Me.tb_View_FlowTotal.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Zoom
        '
        Me.tb_View_Zoom.Name = "tb_View_Zoom"
        Me.tb_View_Zoom.Text = "&Zoom"
        Me.tb_View_Zoom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_ShowData
        '
        Me.tb_View_ShowData.Name = "tb_View_ShowData"
        Me.tb_View_ShowData.Text = "Show &Data"
        Me.tb_View_ShowData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_View_Bookmark
        '
        Me.tb_View_Bookmark.Name = "tb_View_Bookmark"
        Me.tb_View_Bookmark.Text = "&Bookmarks"
        Me.tb_View_Bookmark.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ts_sm_Edit_Groups
        '
        Me.ts_sm_Edit_Groups.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Edit_GroupSelectlink, Me.tb_Edit_GroupCreatelink, Me.tb_Edit_GroupManagerlink, Me.tb_Edit_GroupFluidslink})
        Me.ts_sm_Edit_Groups.HideNonRecentLinks = False
        Me.ts_sm_Edit_Groups.Image = My.Resources.Resources.aft16_Group
        Me.ts_sm_Edit_Groups.Name = "ts_sm_Edit_Groups"
        Me.ts_sm_Edit_Groups.Text = "G&roups"
        Me.ts_sm_Edit_Groups.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Edit_GroupSelectlink
        '
        Me.tb_Edit_GroupSelectlink.Command = Me.tb_Edit_GroupSelect
        '
        'tb_Edit_GroupSelect
        '
        Me.tb_Edit_GroupSelect.Name = "tb_Edit_GroupSelect"
        Me.tb_Edit_GroupSelect.Text = "&Select..."
        Me.tb_Edit_GroupSelect.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Edit_GroupCreatelink
        '
        Me.tb_Edit_GroupCreatelink.Command = Me.tb_Edit_GroupCreate
        '
        'tb_Edit_GroupCreate
        '
        Me.tb_Edit_GroupCreate.Name = "tb_Edit_GroupCreate"
        Me.tb_Edit_GroupCreate.Text = "&Create..."
        Me.tb_Edit_GroupCreate.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Edit_GroupManagerlink
        '
        Me.tb_Edit_GroupManagerlink.Command = Me.tb_Edit_GroupManager
        '
        'tb_Edit_GroupManager
        '
        Me.tb_Edit_GroupManager.Name = "tb_Edit_GroupManager"
        Me.tb_Edit_GroupManager.Text = "&Manager..."
        Me.tb_Edit_GroupManager.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Edit_GroupFluidslink
        '
        Me.tb_Edit_GroupFluidslink.Command = Me.tb_Edit_GroupFluids
        '
        'tb_Edit_GroupFluids
        '
        Me.tb_Edit_GroupFluids.Name = "tb_Edit_GroupFluids"
        Me.tb_Edit_GroupFluids.Text = "&Fluids..."
        Me.tb_Edit_GroupFluids.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ts_sm_Renumber
        '
        Me.ts_sm_Renumber.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Edit_RenumberWizardlink, Me.tb_Edit_RenumberAutomaticlink, Me.tb_Edit_RenumberIncrementlink})
        Me.ts_sm_Renumber.HideNonRecentLinks = False
        Me.ts_sm_Renumber.Image = My.Resources.Resources.aft16_renumber
        Me.ts_sm_Renumber.Name = "ts_sm_Renumber"
        Me.ts_sm_Renumber.Text = "Renum&ber"
        Me.ts_sm_Renumber.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Edit_RenumberWizardlink
        '
        Me.tb_Edit_RenumberWizardlink.Command = Me.tb_Edit_RenumberWizard
        '
        'tb_Edit_RenumberWizard
        '
        Me.tb_Edit_RenumberWizard.Name = "tb_Edit_RenumberWizard"
        Me.tb_Edit_RenumberWizard.Text = "Wi&zard..."
        Me.tb_Edit_RenumberWizard.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Edit_RenumberAutomaticlink
        '
        Me.tb_Edit_RenumberAutomaticlink.Command = Me.tb_Edit_RenumberAutomatic
        '
        'tb_Edit_RenumberAutomatic
        '
        Me.tb_Edit_RenumberAutomatic.Name = "tb_Edit_RenumberAutomatic"
        Me.tb_Edit_RenumberAutomatic.Text = "&Automatic..."
        Me.tb_Edit_RenumberAutomatic.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Edit_RenumberIncrementlink
        '
        Me.tb_Edit_RenumberIncrementlink.Command = Me.tb_Edit_RenumberIncrement
        '
        'tb_Edit_RenumberIncrement
        '
        Me.tb_Edit_RenumberIncrement.Name = "tb_Edit_RenumberIncrement"
        Me.tb_Edit_RenumberIncrement.Text = "&Increment..."
        Me.tb_Edit_RenumberIncrement.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'ts_Developer
        '
        Me.ts_Developer.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_DEVELOPER_PRINTINDEXESlink, Me.TB_DEVELOPER_PRINT_LABEL_INDEXlink, Me.TB_DEVELOPER_PRINTLEGSlink, Me.TB_DEVELOPER_PRINTLEGTYPESlink, Me.TB_DEVELOPER_EXEMODElink, Me.TB_DEVELOPER_SOLVERERRORTRAPPINGlink, Me.TB_DEVELOPER_OPT_DOTPRINTlink, Me.TB_DEVELOPER_OPT_OPENDOTFILElink, Me.TB_DEVELOPER_OPT_DEBUGLINKBASISlink, Me.TB_DEVELOPER_OPT_DEBUGALLlink, Me.TB_DEVELOPER_HIDEDEVELOPERMENUlink, Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBARlink, Me.TB_DEVELOPER_ENABLE_ALL_TBlink, Me.tb_IconRotationsLink, Me.b_IconRotationsOldLink, Me.TB_DEVELOPER_CHANGETEETOBRANCHlink, Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHESlink, Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERSlink, Me.TB_DEVELOPER_LUMP_SELECTED_PIPESlink, Me.TB_DEVELOPER_CLEAR_ARCHIVElink, Me.BreakToCodeToolStripMenuItemlink})
        Me.ts_Developer.HideNonRecentLinks = False
        Me.ts_Developer.Name = "ts_Developer"
        Me.ts_Developer.Text = "Developer"
        Me.ts_Developer.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_PRINTINDEXESlink
        '
        Me.TB_DEVELOPER_PRINTINDEXESlink.Command = Me.TB_DEVELOPER_PRINTINDEXES
        '
        'TB_DEVELOPER_PRINTINDEXES
        '
        Me.TB_DEVELOPER_PRINTINDEXES.Name = "TB_DEVELOPER_PRINTINDEXES"
        Me.TB_DEVELOPER_PRINTINDEXES.Text = "Print Pipe and Junction Indexes"
        Me.TB_DEVELOPER_PRINTINDEXES.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_PRINT_LABEL_INDEXlink
        '
        Me.TB_DEVELOPER_PRINT_LABEL_INDEXlink.Command = Me.TB_DEVELOPER_PRINT_LABEL_INDEX
        Me.TB_DEVELOPER_PRINT_LABEL_INDEXlink.SortOrder = 1
        '
        'TB_DEVELOPER_PRINT_LABEL_INDEX
        '
        Me.TB_DEVELOPER_PRINT_LABEL_INDEX.Name = "TB_DEVELOPER_PRINT_LABEL_INDEX"
        Me.TB_DEVELOPER_PRINT_LABEL_INDEX.Text = "Print Image Indexes"
        Me.TB_DEVELOPER_PRINT_LABEL_INDEX.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_PRINTLEGSlink
        '
        Me.TB_DEVELOPER_PRINTLEGSlink.Command = Me.TB_DEVELOPER_PRINTLEGS
        Me.TB_DEVELOPER_PRINTLEGSlink.SortOrder = 2
        '
        'TB_DEVELOPER_PRINTLEGS
        '
        Me.TB_DEVELOPER_PRINTLEGS.Name = "TB_DEVELOPER_PRINTLEGS"
        Me.TB_DEVELOPER_PRINTLEGS.Text = "Print Legs"
        Me.TB_DEVELOPER_PRINTLEGS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_PRINTLEGTYPESlink
        '
        Me.TB_DEVELOPER_PRINTLEGTYPESlink.Command = Me.TB_DEVELOPER_PRINTLEGTYPES
        Me.TB_DEVELOPER_PRINTLEGTYPESlink.SortOrder = 3
        '
        'TB_DEVELOPER_PRINTLEGTYPES
        '
        Me.TB_DEVELOPER_PRINTLEGTYPES.Name = "TB_DEVELOPER_PRINTLEGTYPES"
        Me.TB_DEVELOPER_PRINTLEGTYPES.Text = "Print Leg Types"
        Me.TB_DEVELOPER_PRINTLEGTYPES.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_EXEMODElink
        '
        Me.TB_DEVELOPER_EXEMODElink.Command = Me.TB_DEVELOPER_EXEMODE
        Me.TB_DEVELOPER_EXEMODElink.Delimiter = True
        Me.TB_DEVELOPER_EXEMODElink.SortOrder = 4
        '
        'TB_DEVELOPER_EXEMODE
        '
        Me.TB_DEVELOPER_EXEMODE.Name = "TB_DEVELOPER_EXEMODE"
        Me.TB_DEVELOPER_EXEMODE.Text = "EXE Mode"
        Me.TB_DEVELOPER_EXEMODE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_SOLVERERRORTRAPPINGlink
        '
        Me.TB_DEVELOPER_SOLVERERRORTRAPPINGlink.Command = Me.TB_DEVELOPER_SOLVERERRORTRAPPING
        Me.TB_DEVELOPER_SOLVERERRORTRAPPINGlink.SortOrder = 5
        '
        'TB_DEVELOPER_SOLVERERRORTRAPPING
        '
        Me.TB_DEVELOPER_SOLVERERRORTRAPPING.Name = "TB_DEVELOPER_SOLVERERRORTRAPPING"
        Me.TB_DEVELOPER_SOLVERERRORTRAPPING.Text = "Solver Error Trapping"
        Me.TB_DEVELOPER_SOLVERERRORTRAPPING.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_OPT_DOTPRINTlink
        '
        Me.TB_DEVELOPER_OPT_DOTPRINTlink.Command = Me.TB_DEVELOPER_OPT_DOTPRINT
        Me.TB_DEVELOPER_OPT_DOTPRINTlink.Delimiter = True
        Me.TB_DEVELOPER_OPT_DOTPRINTlink.SortOrder = 6
        '
        'TB_DEVELOPER_OPT_DOTPRINT
        '
        Me.TB_DEVELOPER_OPT_DOTPRINT.Name = "TB_DEVELOPER_OPT_DOTPRINT"
        Me.TB_DEVELOPER_OPT_DOTPRINT.Text = "Print DOT Info"
        Me.TB_DEVELOPER_OPT_DOTPRINT.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_OPT_OPENDOTFILElink
        '
        Me.TB_DEVELOPER_OPT_OPENDOTFILElink.Command = Me.TB_DEVELOPER_OPT_OPENDOTFILE
        Me.TB_DEVELOPER_OPT_OPENDOTFILElink.SortOrder = 7
        '
        'TB_DEVELOPER_OPT_OPENDOTFILE
        '
        Me.TB_DEVELOPER_OPT_OPENDOTFILE.Name = "TB_DEVELOPER_OPT_OPENDOTFILE"
        Me.TB_DEVELOPER_OPT_OPENDOTFILE.Text = "Open DOT Print File"
        Me.TB_DEVELOPER_OPT_OPENDOTFILE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_OPT_DEBUGLINKBASISlink
        '
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASISlink.Command = Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASISlink.Delimiter = True
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASISlink.SortOrder = 8
        '
        'TB_DEVELOPER_OPT_DEBUGLINKBASIS
        '
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Name = "TB_DEVELOPER_OPT_DEBUGLINKBASIS"
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Text = "Write Optimizer Debug Link Basis"
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_OPT_DEBUGALLlink
        '
        Me.TB_DEVELOPER_OPT_DEBUGALLlink.Command = Me.TB_DEVELOPER_OPT_DEBUGALL
        Me.TB_DEVELOPER_OPT_DEBUGALLlink.SortOrder = 9
        '
        'TB_DEVELOPER_OPT_DEBUGALL
        '
        Me.TB_DEVELOPER_OPT_DEBUGALL.Name = "TB_DEVELOPER_OPT_DEBUGALL"
        Me.TB_DEVELOPER_OPT_DEBUGALL.Text = "Write Optimizer Debug All Pipes"
        Me.TB_DEVELOPER_OPT_DEBUGALL.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_HIDEDEVELOPERMENUlink
        '
        Me.TB_DEVELOPER_HIDEDEVELOPERMENUlink.Command = Me.TB_DEVELOPER_HIDEDEVELOPERMENU
        Me.TB_DEVELOPER_HIDEDEVELOPERMENUlink.Delimiter = True
        Me.TB_DEVELOPER_HIDEDEVELOPERMENUlink.SortOrder = 10
        '
        'TB_DEVELOPER_HIDEDEVELOPERMENU
        '
        Me.TB_DEVELOPER_HIDEDEVELOPERMENU.Name = "TB_DEVELOPER_HIDEDEVELOPERMENU"
        Me.TB_DEVELOPER_HIDEDEVELOPERMENU.Text = "Hide Developer Menu"
        Me.TB_DEVELOPER_HIDEDEVELOPERMENU.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_LOAD_DEFAULT_TOOLBARlink
        '
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBARlink.Command = Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBARlink.SortOrder = 11
        '
        'TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR
        '
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR.Name = "TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR"
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR.Text = "Load Default Toolbar"
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_ENABLE_ALL_TBlink
        '
        Me.TB_DEVELOPER_ENABLE_ALL_TBlink.Command = Me.TB_DEVELOPER_ENABLE_ALL_TB
        Me.TB_DEVELOPER_ENABLE_ALL_TBlink.SortOrder = 12
        '
        'TB_DEVELOPER_ENABLE_ALL_TB
        '
        Me.TB_DEVELOPER_ENABLE_ALL_TB.Name = "TB_DEVELOPER_ENABLE_ALL_TB"
        Me.TB_DEVELOPER_ENABLE_ALL_TB.Text = "Enable All Toolbar Items"
        Me.TB_DEVELOPER_ENABLE_ALL_TB.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_IconRotationsLink
        '
        Me.tb_IconRotationsLink.Command = Me.tb_IconRotations
        Me.tb_IconRotationsLink.Delimiter = True
        Me.tb_IconRotationsLink.SortOrder = 13
        '
        'tb_IconRotations
        '
        Me.tb_IconRotations.Name = "tb_IconRotations"
        Me.tb_IconRotations.Text = "Icon Rotations..."
        '
        'b_IconRotationsOldLink
        '
        Me.b_IconRotationsOldLink.Command = Me.tb_IconRotationsOld
        Me.b_IconRotationsOldLink.SortOrder = 14
        '
        'tb_IconRotationsOld
        '
        Me.tb_IconRotationsOld.Name = "tb_IconRotationsOld"
        Me.tb_IconRotationsOld.Text = "Icon Rotations (Old)..."
        '
        'TB_DEVELOPER_CHANGETEETOBRANCHlink
        '
        Me.TB_DEVELOPER_CHANGETEETOBRANCHlink.Command = Me.TB_DEVELOPER_CHANGETEETOBRANCH
        Me.TB_DEVELOPER_CHANGETEETOBRANCHlink.Delimiter = True
        Me.TB_DEVELOPER_CHANGETEETOBRANCHlink.SortOrder = 15
        '
        'TB_DEVELOPER_CHANGETEETOBRANCH
        '
        Me.TB_DEVELOPER_CHANGETEETOBRANCH.Name = "TB_DEVELOPER_CHANGETEETOBRANCH"
        Me.TB_DEVELOPER_CHANGETEETOBRANCH.Text = "Change Tee to Branch"
        Me.TB_DEVELOPER_CHANGETEETOBRANCH.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_CHANGEALLTEESTOBRANCHESlink
        '
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHESlink.Command = Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHESlink.SortOrder = 16
        '
        'TB_DEVELOPER_CHANGEALLTEESTOBRANCHES
        '
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES.Name = "TB_DEVELOPER_CHANGEALLTEESTOBRANCHES"
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES.Text = "Change All Tees to Branches"
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERSlink
        '
        Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERSlink.Command = Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERS
        Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERSlink.SortOrder = 17
        '
        'TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERS
        '
        Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERS.Name = "TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERS"
        Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERS.Text = "Increment Pipe and Jct Numbers..."
        Me.TB_DEVELOPER_INCREMENT_PIPEJCT_NUMBERS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_LUMP_SELECTED_PIPESlink
        '
        Me.TB_DEVELOPER_LUMP_SELECTED_PIPESlink.Command = Me.TB_DEVELOPER_LUMP_SELECTED_PIPES
        Me.TB_DEVELOPER_LUMP_SELECTED_PIPESlink.SortOrder = 18
        '
        'TB_DEVELOPER_LUMP_SELECTED_PIPES
        '
        Me.TB_DEVELOPER_LUMP_SELECTED_PIPES.Name = "TB_DEVELOPER_LUMP_SELECTED_PIPES"
        Me.TB_DEVELOPER_LUMP_SELECTED_PIPES.Text = "Lump Selected Pipes/Jcts"
        Me.TB_DEVELOPER_LUMP_SELECTED_PIPES.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TB_DEVELOPER_CLEAR_ARCHIVElink
        '
        Me.TB_DEVELOPER_CLEAR_ARCHIVElink.Command = Me.TB_DEVELOPER_CLEAR_ARCHIVE
        Me.TB_DEVELOPER_CLEAR_ARCHIVElink.Delimiter = True
        Me.TB_DEVELOPER_CLEAR_ARCHIVElink.SortOrder = 19
        '
        'TB_DEVELOPER_CLEAR_ARCHIVE
        '
        Me.TB_DEVELOPER_CLEAR_ARCHIVE.Name = "TB_DEVELOPER_CLEAR_ARCHIVE"
        Me.TB_DEVELOPER_CLEAR_ARCHIVE.Text = "Clear Archive"
        Me.TB_DEVELOPER_CLEAR_ARCHIVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'BreakToCodeToolStripMenuItemlink
        '
        Me.BreakToCodeToolStripMenuItemlink.Command = Me.BreakToCodeToolStripMenuItem
        Me.BreakToCodeToolStripMenuItemlink.SortOrder = 20
        Me.BreakToCodeToolStripMenuItemlink.Text = "Break To Debug Code"
        '
        'BreakToCodeToolStripMenuItem
        '
        Me.BreakToCodeToolStripMenuItem.Name = "BreakToCodeToolStripMenuItem"
        Me.BreakToCodeToolStripMenuItem.Text = "call Calculator"
        Me.BreakToCodeToolStripMenuItem.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Help_Contents
        '
        Me.tb_Help_Contents.Image = My.Resources.Resources.ti_tb_Help_Contents
        Me.tb_Help_Contents.Name = "tb_Help_Contents"
        Me.tb_Help_Contents.Text = "&Contents and Index..."
        Me.tb_Help_Contents.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Help_OptAssistant
        '
        Me.tb_Help_OptAssistant.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.tb_Help_OptAssistant.Name = "tb_Help_OptAssistant"
        Me.tb_Help_OptAssistant.Text = "Optimi&zation Assistant..."
        Me.tb_Help_OptAssistant.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'tb_Help_Waterhammer_Assistant
        '
        Me.tb_Help_Waterhammer_Assistant.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.tb_Help_Waterhammer_Assistant.Name = "tb_Help_Waterhammer_Assistant"
        Me.tb_Help_Waterhammer_Assistant.Text = "Waterhammer Assistant..."
        '
        'tb_help_webSubscriptions
        '
        Me.tb_help_webSubscriptions.Image = My.Resources.Resources.aft16_news
        Me.tb_help_webSubscriptions.Name = "tb_help_webSubscriptions"
        Me.tb_help_webSubscriptions.Text = "New Command"
        '
        'ts_Help
        '
        Me.ts_Help.C1ContextMenu = Me.ts_Help
    End Sub

End Class
#End Region
