Partial Class MDI_Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents tb_Help_HowtoOrder As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Help_ChangeDemoOptionlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_ChangeDemoOption As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Help_ShowWalkThrulink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_ShowWalkThru As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_Help_WebHomelink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_WebHome As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Help_WebSupportlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_WebSupport As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Help_WebLatest_Releaselink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_WebLatest_Release As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Help_ContactInformationlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_ContactInformation As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Help_Aboutlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_About As C1.Win.C1Command.C1CommandMenu

    Friend WithEvents ts_Tools As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_Options_ParameterandUnitPreferences As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_WorkspacePreferences As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_ToolboxPreferences As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Tools_Optionslink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Tools_Options As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_CustomizeGraphlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_CustomizeGraph As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_HotSpotlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_ToolbarCustomize As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_ToolbarandTooltips As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_Highlightlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_Highlight As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_Moduleslink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_Modules As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_OutputLanguagelink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_OutputLanguage As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents ts_sm_Options_Language As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_Options_language_Englishlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_English As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_language_Frenchlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_French As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_language_Spanishlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_Spanish As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_language_Germanlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_German As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_language_Italianlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_Italian As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_language_Japaneselink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_Japanese As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_language_Chineselink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_Chinese As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Options_language_UserSpecifiedlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Options_language_UserSpecified As C1.Win.C1Command.C1CommandMenu

    Friend WithEvents ts_Window As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_Window_Workspacelink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Window_Workspace As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Window_ModelDatalink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Window_ModelData As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Window_Outputlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Window_Output As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Window_GraphResultslink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Window_GraphResults As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Window_VisualReportlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Window_VisualReport As C1.Win.C1Command.C1CommandMenu


    Friend WithEvents ts_Primary As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_ChangeWorkspacePlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_ChangeWorkspaceP As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_ChangeModelDataPlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_ChangeModelDataP As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_ChangeOutputPlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_ChangeOutputP As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_ChangeGraphResultsPlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_ChangeGraphResultsP As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_ChangeVisualReportPlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_ChangeVisualReportP As C1.Win.C1Command.C1CommandMenu


    Friend WithEvents ts_File As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_File_newlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_File_new As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_File_openlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_File_open As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_File_importGraphData As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_File_savelink As C1.Win.C1Command.C1CommandLink

End Class
