Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()

        Dim resources As System.ComponentModel.ComponentResourceManager
        resources = New System.ComponentModel.ComponentResourceManager(GetType(MDI_Form))
        'ts_Help
        '
        Me.ts_Help.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Help_Contentslink, Me.tb_Help_UserGuides_Quick_Startlink, Me.tb_Help_QuickStartVideoLink, Me.tb_Help_OptAssistantlink, Me.tb_Help_WaterhammerAssistantLink, Me.tb_Help_Keyboardlink, Me.tb_Help_Overviewlink, Me.tb_Help_HowtoOrderlink, Me.tb_Help_ChangeDemoOptionlink, Me.tb_Help_ShowWalkThrulink, Me.tb_Help_VideoTutorialsLink, Me.C1CommandLink16, Me.C1CommandLink17, Me.tb_Help_WebHomelink, Me.tb_Help_WebSupportlink, Me.tb_Help_Buglink, Me.tb_Help_WebLatest_Releaselink, Me.tb_Help_ContactInformationlink, Me.tb_help_webSubscriptionsLink, Me.tb_Help_Aboutlink})
        Me.ts_Help.HideNonRecentLinks = False
        Me.ts_Help.Name = "ts_Help"
        Me.ts_Help.ShowToolTips = True
        Me.ts_Help.Text = "&Help"
        Me.ts_Help.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_Contentslink
        '
        Me.tb_Help_Contentslink.Command = Me.tb_Help_Contents
        '
        'tb_Help_UserGuides_Quick_Startlink
        '
        Me.tb_Help_UserGuides_Quick_Startlink.Command = Me.tb_Help_UserGuides_Quick_Start
        Me.tb_Help_UserGuides_Quick_Startlink.SortOrder = 1
        '
        'tb_Help_QuickStartVideoLink
        '
        Me.tb_Help_QuickStartVideoLink.Command = Me.ts_quickstartvideo
        Me.tb_Help_QuickStartVideoLink.SortOrder = 2
        '
        'ts_quickstartvideo
        '
        Me.ts_quickstartvideo.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_QuickStartVideoEnglishLink, Me.tb_QuickStartVideoSILink})
        Me.ts_quickstartvideo.HideNonRecentLinks = False
        Me.ts_quickstartvideo.Name = "ts_quickstartvideo"
        Me.ts_quickstartvideo.ShowToolTips = True
        Me.ts_quickstartvideo.Text = "Q&uick Start Video"
        Me.ts_quickstartvideo.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_QuickStartVideoEnglishLink
        '
        Me.tb_QuickStartVideoEnglishLink.Command = Me.tb_Help_QuickStartVideoEnglish
        '
        'tb_Help_QuickStartVideoEnglish
        '
        Me.tb_Help_QuickStartVideoEnglish.Name = "tb_Help_QuickStartVideoEnglish"
        Me.tb_Help_QuickStartVideoEnglish.Text = "&English Units..."
        '
        'tb_QuickStartVideoSILink
        '
        Me.tb_QuickStartVideoSILink.Command = Me.tb_Help_QuickStartVideoSI
        Me.tb_QuickStartVideoSILink.SortOrder = 1
        Me.tb_QuickStartVideoSILink.Text = "&Metric Units..."
        '
        'tb_Help_QuickStartVideoSI
        '
        Me.tb_Help_QuickStartVideoSI.Name = "tb_Help_QuickStartVideoSI"
        Me.tb_Help_QuickStartVideoSI.Text = "&Metric Units..."
        '
        'tb_Help_OptAssistantlink
        '
        Me.tb_Help_OptAssistantlink.Command = Me.tb_Help_OptAssistant
        Me.tb_Help_OptAssistantlink.SortOrder = 3
        '
        'tb_Help_WaterhammerAssistantLink
        '
        Me.tb_Help_WaterhammerAssistantLink.Command = Me.tb_Help_Waterhammer_Assistant
        Me.tb_Help_WaterhammerAssistantLink.SortOrder = 4
        Me.tb_Help_WaterhammerAssistantLink.Text = "Waterhammer Assistant..."
        '
        'tb_Help_Keyboardlink
        '
        Me.tb_Help_Keyboardlink.Command = Me.tb_Help_Keyboard
        Me.tb_Help_Keyboardlink.SortOrder = 5
        '
        'tb_Help_Keyboard
        '
        Me.tb_Help_Keyboard.Name = "tb_Help_Keyboard"
        Me.tb_Help_Keyboard.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.tb_Help_Keyboard.Text = "&Keyboard Shortcuts..."
        Me.tb_Help_Keyboard.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_Overviewlink
        '
        Me.tb_Help_Overviewlink.Command = Me.tb_Help_Overview
        Me.tb_Help_Overviewlink.Delimiter = True
        Me.tb_Help_Overviewlink.SortOrder = 6
        '
        'tb_Help_Overview
        '
        Me.tb_Help_Overview.Name = "tb_Help_Overview"
        Me.tb_Help_Overview.Text = "Zentrix Mercury &Overview..."
        Me.tb_Help_Overview.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_HowtoOrderlink
        '
        Me.tb_Help_HowtoOrderlink.Command = Me.tb_Help_HowtoOrder
        Me.tb_Help_HowtoOrderlink.Delimiter = True
        Me.tb_Help_HowtoOrderlink.SortOrder = 7
        '
        'tb_Help_HowtoOrder
        '
        Me.tb_Help_HowtoOrder.Name = "tb_Help_HowtoOrder"
        Me.tb_Help_HowtoOrder.Text = "&How to Order Zentrix Mercury..."
        Me.tb_Help_HowtoOrder.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_ChangeDemoOptionlink
        '
        Me.tb_Help_ChangeDemoOptionlink.Command = Me.tb_Help_ChangeDemoOption
        Me.tb_Help_ChangeDemoOptionlink.Delimiter = True
        Me.tb_Help_ChangeDemoOptionlink.SortOrder = 8
        '
        'tb_Help_ChangeDemoOption
        '
        Me.tb_Help_ChangeDemoOption.Name = "tb_Help_ChangeDemoOption"
        Me.tb_Help_ChangeDemoOption.Text = "Change &Demo Option (1)..."
        Me.tb_Help_ChangeDemoOption.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_ShowWalkThrulink
        '
        Me.tb_Help_ShowWalkThrulink.Command = Me.ts_sm_Examples
        Me.tb_Help_ShowWalkThrulink.SortOrder = 9
        '
        'tb_Help_VideoTutorialsLink
        '
        Me.tb_Help_VideoTutorialsLink.Command = Me.tb_Help_VideoTutorial
        Me.tb_Help_VideoTutorialsLink.Delimiter = True
        Me.tb_Help_VideoTutorialsLink.SortOrder = 10
        '
        'tb_Help_VideoTutorial
        '
        Me.tb_Help_VideoTutorial.Name = "tb_Help_VideoTutorial"
        Me.tb_Help_VideoTutorial.Text = "&Video Tutorials..."
        '
        'C1CommandLink16
        '
        Me.C1CommandLink16.Command = Me.tb_Help_TechnicalSeminars
        Me.C1CommandLink16.SortOrder = 11
        '
        'tb_Help_TechnicalSeminars
        '
        Me.tb_Help_TechnicalSeminars.Name = "tb_Help_TechnicalSeminars"
        Me.tb_Help_TechnicalSeminars.Text = "T&echnical Seminars..."
        '
        'C1CommandLink17
        '
        Me.C1CommandLink17.Command = Me.tb_Help_FlowExpertPackage
        Me.C1CommandLink17.SortOrder = 12
        Me.C1CommandLink17.Text = "Flow Expert &Package..."
        '
        'tb_Help_FlowExpertPackage
        '
        Me.tb_Help_FlowExpertPackage.Name = "tb_Help_FlowExpertPackage"
        Me.tb_Help_FlowExpertPackage.Text = "Flow Expert &Package"
        '
        'tb_Help_WebHomelink
        '
        Me.tb_Help_WebHomelink.Command = Me.tb_Help_WebHome
        Me.tb_Help_WebHomelink.Delimiter = True
        Me.tb_Help_WebHomelink.SortOrder = 13
        Me.tb_Help_WebHomelink.Text = "Zentrix &Home Page..."
        '
        'tb_Help_WebHome
        '
        Me.tb_Help_WebHome.Name = "tb_Help_WebHome"
        Me.tb_Help_WebHome.Text = "Zentrix &Home Page..."
        Me.tb_Help_WebHome.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_WebSupportlink
        '
        Me.tb_Help_WebSupportlink.Command = Me.tb_Help_WebSupport
        Me.tb_Help_WebSupportlink.SortOrder = 14
        Me.tb_Help_WebSupportlink.Text = "Send Email to &Support"
        '
        'tb_Help_WebSupport
        '
        Me.tb_Help_WebSupport.Name = "tb_Help_WebSupport"
        Me.tb_Help_WebSupport.Text = "Internet &Support..."
        Me.tb_Help_WebSupport.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_Buglink
        '
        Me.tb_Help_Buglink.Command = Me.tb_Help_Bug
        Me.tb_Help_Buglink.Delimiter = True
        Me.tb_Help_Buglink.SortOrder = 15
        '
        'tb_Help_Bug
        '
        Me.tb_Help_Bug.Name = "tb_Help_Bug"
        Me.tb_Help_Bug.Text = "Submit Bug Report..."
        '
        'tb_Help_WebLatest_Releaselink
        '
        Me.tb_Help_WebLatest_Releaselink.Command = Me.tb_Help_WebLatest_Release
        Me.tb_Help_WebLatest_Releaselink.SortOrder = 16
        '
        'tb_Help_WebLatest_Release
        '
        Me.tb_Help_WebLatest_Release.Name = "tb_Help_WebLatest_Release"
        Me.tb_Help_WebLatest_Release.Text = "&Latest Release..."
        Me.tb_Help_WebLatest_Release.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_ContactInformationlink
        '
        Me.tb_Help_ContactInformationlink.Command = Me.tb_Help_ContactInformation
        Me.tb_Help_ContactInformationlink.SortOrder = 17
        '
        'tb_Help_ContactInformation
        '
        Me.tb_Help_ContactInformation.Name = "tb_Help_ContactInformation"
        Me.tb_Help_ContactInformation.Text = "Con&tact Information..."
        Me.tb_Help_ContactInformation.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_help_webSubscriptionsLink
        '
        Me.tb_help_webSubscriptionsLink.Command = Me.tb_help_webSubscriptions
        Me.tb_help_webSubscriptionsLink.SortOrder = 18
        Me.tb_help_webSubscriptionsLink.Text = "Zentrix &Notifications..."
        '
        'tb_Help_Aboutlink
        '
        Me.tb_Help_Aboutlink.Command = Me.tb_Help_About
        Me.tb_Help_Aboutlink.Delimiter = True
        Me.tb_Help_Aboutlink.SortOrder = 19
        '
        'tb_Help_About
        '
        Me.tb_Help_About.Name = "tb_Help_About"
        Me.tb_Help_About.Text = "&About Zentrix Mercury..."
        Me.tb_Help_About.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_UserGuides
        '
        Me.tb_Help_UserGuides.Name = "tb_Help_UserGuides"
        Me.tb_Help_UserGuides.Text = "&User Guides (PDF Format)"
        Me.tb_Help_UserGuides.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_QuickStartGuide
        '
        Me.tb_Help_QuickStartGuide.Name = "tb_Help_QuickStartGuide"
        Me.tb_Help_QuickStartGuide.Text = "Quick Start G&uide (PDF Format)"
        Me.tb_Help_QuickStartGuide.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Help_ShowWalkThru
        '
        Me.tb_Help_ShowWalkThru.Name = "tb_Help_ShowWalkThru"
        Me.tb_Help_ShowWalkThru.Text = "Show E&xamples"
        Me.tb_Help_ShowWalkThru.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_ParameterandUnitPreferences
        '
        Me.tb_Options_ParameterandUnitPreferences.Image = My.Resources.Resources.ti_tb_Options_ParameterandUnitPreferences
        Me.tb_Options_ParameterandUnitPreferences.Name = "tb_Options_ParameterandUnitPreferences"
        Me.tb_Options_ParameterandUnitPreferences.Text = "&Parameter and Unit Preferences..."
        Me.tb_Options_ParameterandUnitPreferences.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_WorkspacePreferences
        '
        Me.tb_Options_WorkspacePreferences.Image = My.Resources.Resources.ti_tb_Options_WorkspacePreferences
        Me.tb_Options_WorkspacePreferences.Name = "tb_Options_WorkspacePreferences"
        Me.tb_Options_WorkspacePreferences.Text = "&Workspace Preferences..."
        Me.tb_Options_WorkspacePreferences.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_CustomizeGraph
        '
        Me.tb_Options_CustomizeGraph.Image = My.Resources.Resources.aft16_chart_bar_edit
        Me.tb_Options_CustomizeGraph.Name = "tb_Options_CustomizeGraph"
        Me.tb_Options_CustomizeGraph.Text = "Detail Gr&aph Format"
        Me.tb_Options_CustomizeGraph.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_GR_HotSpot
        '
        Me.tb_GR_HotSpot.Image = My.Resources.Resources.aft16_chart_line
        Me.tb_GR_HotSpot.Name = "tb_GR_HotSpot"
        Me.tb_GR_HotSpot.Text = "&Hot Spot on Graph"
        '
        'tb_Options_ToolbarCustomize
        '
        Me.tb_Options_ToolbarCustomize.Image = My.Resources.Resources.aft16_settingstoolbars
        Me.tb_Options_ToolbarCustomize.Name = "tb_Options_ToolbarCustomize"
        Me.tb_Options_ToolbarCustomize.Text = "C&ustomize Toolbars..."
        Me.tb_Options_ToolbarCustomize.Visible = False
        Me.tb_Options_ToolbarCustomize.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Tools_Options
        '
        Me.tb_Tools_Options.Image = My.Resources.Resources.Gears_Meshed_Gold
        Me.tb_Tools_Options.Name = "tb_Tools_Options"
        Me.tb_Tools_Options.Text = "&User Options..."
        Me.tb_Tools_Options.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'ts_Tools
        '
        Me.ts_Tools.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_View_Calculatorlink})
        Me.ts_Tools.HideNonRecentLinks = False
        Me.ts_Tools.Name = "ts_Tools"
        Me.ts_Tools.Text = "&Tools"
        Me.ts_Tools.Visible = False
        Me.ts_Tools.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_View_Calculatorlink
        '
        Me.tb_View_Calculatorlink.Command = Me.tb_View_Calculator
        Me.tb_View_Calculatorlink.Delimiter = True
        '
        'tb_Options_ToolboxPreferences
        '
        Me.tb_Options_ToolboxPreferences.Name = "tb_Options_ToolboxPreferences"
        Me.tb_Options_ToolboxPreferences.Text = "Too&lbox Preferences..."
        Me.tb_Options_ToolboxPreferences.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_ToolbarandTooltips
        '
        Me.tb_Options_ToolbarandTooltips.Name = "tb_Options_ToolbarandTooltips"
        Me.tb_Options_ToolbarandTooltips.Text = "&Toolbar Styles and Tooltips..."
        Me.tb_Options_ToolbarandTooltips.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_Modules
        '
        Me.tb_Options_Modules.Name = "tb_Options_Modules"
        Me.tb_Options_Modules.Text = "Activate &Modules..."
        Me.tb_Options_Modules.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'ts_sm_Options_Language
        '
        Me.ts_sm_Options_Language.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Options_language_Englishlink, Me.tb_Options_language_Frenchlink, Me.tb_Options_language_Spanishlink, Me.tb_Options_language_Germanlink, Me.tb_Options_language_Italianlink, Me.tb_Options_language_Japaneselink, Me.tb_Options_language_Chineselink, Me.tb_Options_language_UserSpecifiedlink})
        Me.ts_sm_Options_Language.HideNonRecentLinks = False
        Me.ts_sm_Options_Language.Name = "ts_sm_Options_Language"
        Me.ts_sm_Options_Language.ShowToolTips = True
        Me.ts_sm_Options_Language.Text = "Output &Language"
        Me.ts_sm_Options_Language.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_Englishlink
        '
        Me.tb_Options_language_Englishlink.Command = Me.tb_Options_language_English
        '
        'tb_Options_language_English
        '
        Me.tb_Options_language_English.Name = "tb_Options_language_English"
        Me.tb_Options_language_English.Text = "English"
        Me.tb_Options_language_English.UserData = "0"
        Me.tb_Options_language_English.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_Frenchlink
        '
        Me.tb_Options_language_Frenchlink.Command = Me.tb_Options_language_French
        Me.tb_Options_language_Frenchlink.SortOrder = 1
        '
        'tb_Options_language_French
        '
        Me.tb_Options_language_French.Name = "tb_Options_language_French"
        Me.tb_Options_language_French.Text = "French"
        Me.tb_Options_language_French.UserData = "1"
        Me.tb_Options_language_French.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_Spanishlink
        '
        Me.tb_Options_language_Spanishlink.Command = Me.tb_Options_language_Spanish
        Me.tb_Options_language_Spanishlink.SortOrder = 2
        '
        'tb_Options_language_Spanish
        '
        Me.tb_Options_language_Spanish.Name = "tb_Options_language_Spanish"
        Me.tb_Options_language_Spanish.Text = "Spanish"
        Me.tb_Options_language_Spanish.UserData = "2"
        Me.tb_Options_language_Spanish.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_Germanlink
        '
        Me.tb_Options_language_Germanlink.Command = Me.tb_Options_language_German
        Me.tb_Options_language_Germanlink.SortOrder = 3
        '
        'tb_Options_language_German
        '
        Me.tb_Options_language_German.Name = "tb_Options_language_German"
        Me.tb_Options_language_German.Text = "German"
        Me.tb_Options_language_German.UserData = "3"
        Me.tb_Options_language_German.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_Italianlink
        '
        Me.tb_Options_language_Italianlink.Command = Me.tb_Options_language_Italian
        Me.tb_Options_language_Italianlink.SortOrder = 4
        '
        'tb_Options_language_Italian
        '
        Me.tb_Options_language_Italian.Name = "tb_Options_language_Italian"
        Me.tb_Options_language_Italian.Text = "Italian"
        Me.tb_Options_language_Italian.UserData = "4"
        Me.tb_Options_language_Italian.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_Japaneselink
        '
        Me.tb_Options_language_Japaneselink.Command = Me.tb_Options_language_Japanese
        Me.tb_Options_language_Japaneselink.SortOrder = 5
        '
        'tb_Options_language_Japanese
        '
        Me.tb_Options_language_Japanese.Name = "tb_Options_language_Japanese"
        Me.tb_Options_language_Japanese.Text = "Japanese"
        Me.tb_Options_language_Japanese.UserData = "5"
        Me.tb_Options_language_Japanese.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_Chineselink
        '
        Me.tb_Options_language_Chineselink.Command = Me.tb_Options_language_Chinese
        Me.tb_Options_language_Chineselink.SortOrder = 6
        '
        'tb_Options_language_Chinese
        '
        Me.tb_Options_language_Chinese.Name = "tb_Options_language_Chinese"
        Me.tb_Options_language_Chinese.Text = "Chinese"
        Me.tb_Options_language_Chinese.UserData = "6"
        Me.tb_Options_language_Chinese.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_language_UserSpecifiedlink
        '
        Me.tb_Options_language_UserSpecifiedlink.Command = Me.tb_Options_language_UserSpecified
        Me.tb_Options_language_UserSpecifiedlink.SortOrder = 7
        '
        'tb_Options_language_UserSpecified
        '
        Me.tb_Options_language_UserSpecified.Name = "tb_Options_language_UserSpecified"
        Me.tb_Options_language_UserSpecified.Text = "User Specified"
        Me.tb_Options_language_UserSpecified.UserData = "99"
        Me.tb_Options_language_UserSpecified.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Options_OutputLanguage
        '
        Me.tb_Options_OutputLanguage.Name = "tb_Options_OutputLanguage"
        Me.tb_Options_OutputLanguage.Text = "&Output Language"
        Me.tb_Options_OutputLanguage.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Window_Workspace
        '
        Me.tb_Window_Workspace.Image = My.Resources.Resources.aft16_hammer
        Me.tb_Window_Workspace.Name = "tb_Window_Workspace"
        Me.tb_Window_Workspace.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Me.tb_Window_Workspace.Text = "&Workspace"
        Me.tb_Window_Workspace.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Window_ModelData
        '
        Me.tb_Window_ModelData.Image = My.Resources.Resources.aft16_Notebook_Blue_Details
        Me.tb_Window_ModelData.Name = "tb_Window_ModelData"
        Me.tb_Window_ModelData.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.tb_Window_ModelData.Text = "&Model Data"
        Me.tb_Window_ModelData.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Window_Output
        '
        Me.tb_Window_Output.Image = My.Resources.Resources.aft16_Datasheet_View
        Me.tb_Window_Output.Name = "tb_Window_Output"
        Me.tb_Window_Output.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.tb_Window_Output.Text = "&Output"
        Me.tb_Window_Output.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Window_GraphResults
        '
        Me.tb_Window_GraphResults.Image = My.Resources.Resources.aft16_Chart
        Me.tb_Window_GraphResults.Name = "tb_Window_GraphResults"
        Me.tb_Window_GraphResults.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.tb_Window_GraphResults.Text = "&Graph Results"
        Me.tb_Window_GraphResults.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Window_VisualReport
        '
        Me.tb_Window_VisualReport.Image = My.Resources.Resources.aft16_eye
        Me.tb_Window_VisualReport.Name = "tb_Window_VisualReport"
        Me.tb_Window_VisualReport.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.tb_Window_VisualReport.Text = "&Visual Report"
        Me.tb_Window_VisualReport.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'ts_Window
        '
        Me.ts_Window.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Window_Workspacelink, Me.tb_Window_ModelDatalink, Me.tb_Window_Outputlink, Me.tb_Window_GraphResultslink, Me.tb_Window_VisualReportlink})
        Me.ts_Window.HideNonRecentLinks = False
        Me.ts_Window.Name = "ts_Window"
        Me.ts_Window.ShowToolTips = True
        Me.ts_Window.Text = "&Window"
        Me.ts_Window.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Window_Workspacelink
        '
        Me.tb_Window_Workspacelink.Command = Me.tb_Window_Workspace
        '
        'tb_Window_ModelDatalink
        '
        Me.tb_Window_ModelDatalink.Command = Me.tb_Window_ModelData
        '
        'tb_Window_Outputlink
        '
        Me.tb_Window_Outputlink.Command = Me.tb_Window_Output
        Me.tb_Window_Outputlink.Delimiter = True
        '
        'tb_Window_GraphResultslink
        '
        Me.tb_Window_GraphResultslink.Command = Me.tb_Window_GraphResults
        '
        'tb_Window_VisualReportlink
        '
        Me.tb_Window_VisualReportlink.Command = Me.tb_Window_VisualReport
        '
        'ts_Primary
        '
        Me.ts_Primary.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_ChangeWorkspacePlink, Me.tb_ChangeModelDataPlink, Me.tb_ChangeOutputPlink, Me.tb_ChangeGraphResultsPlink, Me.tb_ChangeVisualReportPlink})
        Me.ts_Primary.HideNonRecentLinks = False
        Me.ts_Primary.Image = My.Resources.Resources.aft16_hammer
        Me.ts_Primary.Name = "ts_Primary"
        Me.ts_Primary.ShowToolTips = True
        Me.ts_Primary.Text = "&Workspace"
        Me.ts_Primary.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_ChangeWorkspacePlink
        '
        Me.tb_ChangeWorkspacePlink.Command = Me.tb_ChangeWorkspaceP
        '
        'tb_ChangeWorkspaceP
        '
        Me.tb_ChangeWorkspaceP.Image = My.Resources.Resources.aft16_hammer
        Me.tb_ChangeWorkspaceP.Name = "tb_ChangeWorkspaceP"
        Me.tb_ChangeWorkspaceP.Text = "&Workspace"
        Me.tb_ChangeWorkspaceP.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_ChangeModelDataPlink
        '
        Me.tb_ChangeModelDataPlink.Command = Me.tb_ChangeModelDataP
        '
        'tb_ChangeModelDataP
        '
        Me.tb_ChangeModelDataP.Image = My.Resources.Resources.aft16_Notebook_Blue_Details
        Me.tb_ChangeModelDataP.Name = "tb_ChangeModelDataP"
        Me.tb_ChangeModelDataP.Text = "&Model Data"
        Me.tb_ChangeModelDataP.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_ChangeOutputPlink
        '
        Me.tb_ChangeOutputPlink.Command = Me.tb_ChangeOutputP
        '
        'tb_ChangeOutputP
        '
        Me.tb_ChangeOutputP.Image = My.Resources.Resources.aft16_Database_Edit
        Me.tb_ChangeOutputP.Name = "tb_ChangeOutputP"
        Me.tb_ChangeOutputP.Text = "&Output"
        Me.tb_ChangeOutputP.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_ChangeGraphResultsPlink
        '
        Me.tb_ChangeGraphResultsPlink.Command = Me.tb_ChangeGraphResultsP
        '
        'tb_ChangeGraphResultsP
        '
        Me.tb_ChangeGraphResultsP.Image = My.Resources.Resources.aft16_Chart
        Me.tb_ChangeGraphResultsP.Name = "tb_ChangeGraphResultsP"
        Me.tb_ChangeGraphResultsP.Text = "&Graph Results"
        Me.tb_ChangeGraphResultsP.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_ChangeVisualReportPlink
        '
        Me.tb_ChangeVisualReportPlink.Command = Me.tb_ChangeVisualReportP
        '
        'tb_ChangeVisualReportP
        '
        Me.tb_ChangeVisualReportP.Image = My.Resources.Resources.aft16_eye
        Me.tb_ChangeVisualReportP.Name = "tb_ChangeVisualReportP"
        Me.tb_ChangeVisualReportP.Text = "&Visual Report"
        Me.tb_ChangeVisualReportP.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_new
        '
        Me.tb_File_new.Image = My.Resources.Resources.aft16_Document_New
        Me.tb_File_new.Name = "tb_File_new"
        Me.tb_File_new.Text = "&New"
        Me.tb_File_new.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_open
        '
        Me.tb_File_open.Image = CType(resources.GetObject("tb_File_open.Image"), System.Drawing.Image)
        Me.tb_File_open.Name = "tb_File_open"
        Me.tb_File_open.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.tb_File_open.Text = "&Open..."
        Me.tb_File_open.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_save
        '
        Me.tb_File_save.Image = My.Resources.Resources.aft16_Save_Tick
        Me.tb_File_save.Name = "tb_File_save"
        Me.tb_File_save.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.tb_File_save.Text = "&Save"
        Me.tb_File_save.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_print
        '
        Me.tb_File_print.Image = My.Resources.Resources.aft16_Print
        Me.tb_File_print.Name = "tb_File_print"
        Me.tb_File_print.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.tb_File_print.Text = "&Print Preview..."
        Me.tb_File_print.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_PrintPreViewSpecial
        '
        Me.tb_File_PrintPreViewSpecial.Image = My.Resources.Resources.ti_tb_File_PrintPreViewSpecial
        Me.tb_File_PrintPreViewSpecial.Name = "tb_File_PrintPreViewSpecial"
        Me.tb_File_PrintPreViewSpecial.Text = "Print Previe&w/Special..."
        Me.tb_File_PrintPreViewSpecial.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_printsetup
        '
        Me.tb_File_printsetup.Image = My.Resources.Resources.ti_tb_File_printsetup
        Me.tb_File_printsetup.Name = "tb_File_printsetup"
        Me.tb_File_printsetup.Text = "P&rint Setup..."
        Me.tb_File_printsetup.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Export_PDF
        '
        Me.tb_File_Export_PDF.Image = My.Resources.Resources.aft16_filetype_pdf
        Me.tb_File_Export_PDF.Name = "tb_File_Export_PDF"
        Me.tb_File_Export_PDF.Text = "Create A&dobe PDF..."
        Me.tb_File_Export_PDF.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Excel_Import
        '
        Me.tb_File_Excel_Import.Image = My.Resources.Resources.aft16_Import_Excel
        Me.tb_File_Excel_Import.Name = "tb_File_Excel_Import"
        Me.tb_File_Excel_Import.Text = "Import Excel C&hange Data..."
        Me.tb_File_Excel_Import.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_saveas
        '
        Me.tb_File_saveas.Image = My.Resources.Resources.aft16_Save_As
        Me.tb_File_saveas.Name = "tb_File_saveas"
        Me.tb_File_saveas.Text = "Save &As..."
        Me.tb_File_saveas.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'ts_File
        '
        Me.ts_File.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_File_newlink, Me.tb_File_openlink, Me.tb_File_savelink, Me.tb_File_saveaslink, Me.tb_File_SaveInputlink, Me.tb_File_ExportInputlink, Me.tb_File_saveOutputlink, Me.tb_File_saveoutputaslink, Me.tb_File_savegraphaslink, Me.tb_File_savegraphdataaslink, Me.tb_File_exportoutputlink, Me.tb_File_ExportForceLink, Me.tb_File_mergelink, Me.tb_File_printlink, Me.tb_File_startBatchRunlink, Me.tb_File_BillOfMaterialslink, Me.tb_File_Export_PDFlink, Me.tb_File_ExportPicturelink, Me.tb_File_LoadBackgroundPicturelink, Me.tb_File_Excel_Importlink, Me.tb_File_SmartPlantlink, Me.tb_File_Previous1link, Me.tb_File_Previous2link, Me.tb_File_Previous3link, Me.tb_File_Previous4link, Me.tb_File_exitlink})
        Me.ts_File.HideNonRecentLinks = False
        Me.ts_File.LargeMenuDisplay = CType(1, C1.Win.C1Command.LargeMenuDisplayEnum)
        Me.ts_File.Name = "ts_File"
        Me.ts_File.ShowToolTips = True
        Me.ts_File.Text = "&File"
        Me.ts_File.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_newlink
        '
        Me.tb_File_newlink.Command = Me.tb_File_new
        '
        'tb_File_openlink
        '
        Me.tb_File_openlink.Command = Me.tb_File_open
        Me.tb_File_openlink.SortOrder = 1
        '
        'tb_File_savelink
        '
        Me.tb_File_savelink.Command = Me.tb_File_save
        Me.tb_File_savelink.Delimiter = True
        Me.tb_File_savelink.SortOrder = 2
        '
        'tb_File_saveaslink
        '
        Me.tb_File_saveaslink.Command = Me.tb_File_saveas
        Me.tb_File_saveaslink.SortOrder = 3
        '
        'tb_File_SaveInputlink
        '
        Me.tb_File_SaveInputlink.Command = Me.tb_File_SaveInput
        Me.tb_File_SaveInputlink.SortOrder = 4
        '
        'tb_File_SaveInput
        '
        Me.tb_File_SaveInput.Name = "tb_File_SaveInput"
        Me.tb_File_SaveInput.Text = "Sa&ve Model Data to File..."
        Me.tb_File_SaveInput.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_ExportInputlink
        '
        Me.tb_File_ExportInputlink.Command = Me.tb_File_ExportInput
        Me.tb_File_ExportInputlink.SortOrder = 5
        '
        'tb_File_ExportInput
        '
        Me.tb_File_ExportInput.Name = "tb_File_ExportInput"
        Me.tb_File_ExportInput.Text = "&Export Model Data..."
        Me.tb_File_ExportInput.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_saveOutputlink
        '
        Me.tb_File_saveOutputlink.Command = Me.tb_File_saveOutput
        Me.tb_File_saveOutputlink.SortOrder = 6
        '
        'tb_File_saveOutput
        '
        Me.tb_File_saveOutput.Name = "tb_File_saveOutput"
        Me.tb_File_saveOutput.Text = "Sa&ve Output..."
        Me.tb_File_saveOutput.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_saveoutputaslink
        '
        Me.tb_File_saveoutputaslink.Command = Me.tb_File_saveoutputas
        Me.tb_File_saveoutputaslink.SortOrder = 7
        '
        'tb_File_saveoutputas
        '
        Me.tb_File_saveoutputas.Name = "tb_File_saveoutputas"
        Me.tb_File_saveoutputas.Text = "Save O&utput As..."
        Me.tb_File_saveoutputas.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_savegraphaslink
        '
        Me.tb_File_savegraphaslink.Command = Me.tb_File_savegraphas
        Me.tb_File_savegraphaslink.SortOrder = 8
        '
        'tb_File_savegraphas
        '
        Me.tb_File_savegraphas.Name = "tb_File_savegraphas"
        Me.tb_File_savegraphas.Text = "Sa&ve Graph As..."
        Me.tb_File_savegraphas.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_savegraphdataaslink
        '
        Me.tb_File_savegraphdataaslink.Command = Me.tb_File_savegraphdataas
        Me.tb_File_savegraphdataaslink.SortOrder = 9
        '
        'tb_File_savegraphdataas
        '
        Me.tb_File_savegraphdataas.Name = "tb_File_savegraphdataas"
        Me.tb_File_savegraphdataas.Text = "Save &Graph Data As..."
        Me.tb_File_savegraphdataas.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_exportoutputlink
        '
        Me.tb_File_exportoutputlink.Command = Me.tb_File_exportoutput
        Me.tb_File_exportoutputlink.SortOrder = 10
        '
        'tb_File_exportoutput
        '
        Me.tb_File_exportoutput.Name = "tb_File_exportoutput"
        Me.tb_File_exportoutput.Text = "&Export Output..."
        Me.tb_File_exportoutput.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_ExportForceLink
        '
        Me.tb_File_ExportForceLink.Command = Me.ts_sm_ExportForce
        Me.tb_File_ExportForceLink.SortOrder = 11
        '
        'ts_sm_ExportForce
        '
        Me.ts_sm_ExportForce.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink14, Me.C1CommandLink15})
        Me.ts_sm_ExportForce.HideNonRecentLinks = False
        Me.ts_sm_ExportForce.Name = "ts_sm_ExportForce"
        Me.ts_sm_ExportForce.Text = "Expor&t Force File"
        Me.ts_sm_ExportForce.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'C1CommandLink14
        '
        Me.C1CommandLink14.Command = Me.TB_File_ExportForceFileCaesar
        '
        'TB_File_ExportForceFileCaesar
        '
        Me.TB_File_ExportForceFileCaesar.Name = "TB_File_ExportForceFileCaesar"
        Me.TB_File_ExportForceFileCaesar.Text = "&CAESAR II® Force File..."
        '
        'C1CommandLink15
        '
        Me.C1CommandLink15.Command = Me.TB_File_ExportForceFileTriflex
        Me.C1CommandLink15.SortOrder = 1
        '
        'TB_File_ExportForceFileTriflex
        '
        Me.TB_File_ExportForceFileTriflex.Name = "TB_File_ExportForceFileTriflex"
        Me.TB_File_ExportForceFileTriflex.Text = "&TRIFLEX® Force File..."
        '
        'tb_File_mergelink
        '
        Me.tb_File_mergelink.Command = Me.tb_File_merge
        Me.tb_File_mergelink.Delimiter = True
        Me.tb_File_mergelink.SortOrder = 12
        '
        'tb_File_merge
        '
        Me.tb_File_merge.Name = "tb_File_merge"
        Me.tb_File_merge.Text = "&Merge..."
        Me.tb_File_merge.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_printlink
        '
        Me.tb_File_printlink.Command = Me.tb_File_print
        Me.tb_File_printlink.Delimiter = True
        Me.tb_File_printlink.SortOrder = 13
        '
        'tb_File_startBatchRunlink
        '
        Me.tb_File_startBatchRunlink.Command = Me.tb_File_startBatchRun
        Me.tb_File_startBatchRunlink.Delimiter = True
        Me.tb_File_startBatchRunlink.SortOrder = 14
        '
        'tb_File_startBatchRun
        '
        Me.tb_File_startBatchRun.Name = "tb_File_startBatchRun"
        Me.tb_File_startBatchRun.Text = "Start Ba&tch Run..."
        Me.tb_File_startBatchRun.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_BillOfMaterialslink
        '
        Me.tb_File_BillOfMaterialslink.Command = Me.tb_File_BillOfMaterials
        Me.tb_File_BillOfMaterialslink.SortOrder = 15
        '
        'tb_File_BillOfMaterials
        '
        Me.tb_File_BillOfMaterials.Name = "tb_File_BillOfMaterials"
        Me.tb_File_BillOfMaterials.Text = "&Bill of Materials..."
        Me.tb_File_BillOfMaterials.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Export_PDFlink
        '
        Me.tb_File_Export_PDFlink.Command = Me.tb_File_Export_PDF
        Me.tb_File_Export_PDFlink.Delimiter = True
        Me.tb_File_Export_PDFlink.SortOrder = 16
        '
        'tb_File_ExportPicturelink
        '
        Me.tb_File_ExportPicturelink.Command = Me.tb_File_ExportPicture
        Me.tb_File_ExportPicturelink.SortOrder = 17
        '
        'tb_File_ExportPicture
        '
        Me.tb_File_ExportPicture.Name = "tb_File_ExportPicture"
        Me.tb_File_ExportPicture.Text = "Export As Pi&cture..."
        Me.tb_File_ExportPicture.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_LoadBackgroundPicturelink
        '
        Me.tb_File_LoadBackgroundPicturelink.Command = Me.tb_File_LoadBackgroundPicture
        Me.tb_File_LoadBackgroundPicturelink.SortOrder = 18
        '
        'tb_File_LoadBackgroundPicture
        '
        Me.tb_File_LoadBackgroundPicture.Name = "tb_File_LoadBackgroundPicture"
        Me.tb_File_LoadBackgroundPicture.Text = "&Load Background Picture..."
        Me.tb_File_LoadBackgroundPicture.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Excel_Importlink
        '
        Me.tb_File_Excel_Importlink.Command = Me.tb_File_Excel_Import
        Me.tb_File_Excel_Importlink.Delimiter = True
        Me.tb_File_Excel_Importlink.SortOrder = 19
        '
        'tb_File_SmartPlantlink
        '
        Me.tb_File_SmartPlantlink.Command = Me.ts_sm_Smart_Plant
        Me.tb_File_SmartPlantlink.SortOrder = 20
        Me.tb_File_SmartPlantlink.Text = "Smart Plant"
        '
        'ts_sm_Smart_Plant
        '
        Me.ts_sm_Smart_Plant.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_TB_File_ImportSPPIDlink, Me.tb_TB_File_ExportSPPIDlink})
        Me.ts_sm_Smart_Plant.HideNonRecentLinks = False
        Me.ts_sm_Smart_Plant.Name = "ts_sm_Smart_Plant"
        Me.ts_sm_Smart_Plant.Text = "SmartPlant"
        Me.ts_sm_Smart_Plant.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_TB_File_ImportSPPIDlink
        '
        Me.tb_TB_File_ImportSPPIDlink.Command = Me.tb_TB_File_ImportSPPID
        '
        'tb_TB_File_ImportSPPID
        '
        Me.tb_TB_File_ImportSPPID.Name = "tb_TB_File_ImportSPPID"
        Me.tb_TB_File_ImportSPPID.Text = "&Import SmartPlant..."
        Me.tb_TB_File_ImportSPPID.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_TB_File_ExportSPPIDlink
        '
        Me.tb_TB_File_ExportSPPIDlink.Command = Me.tb_TB_File_ExportSPPID
        '
        'tb_TB_File_ExportSPPID
        '
        Me.tb_TB_File_ExportSPPID.Name = "tb_TB_File_ExportSPPID"
        Me.tb_TB_File_ExportSPPID.Text = "&Export to SmartPlant..."
        Me.tb_TB_File_ExportSPPID.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Previous1link
        '
        Me.tb_File_Previous1link.Command = Me.tb_File_Previous1
        Me.tb_File_Previous1link.Delimiter = True
        Me.tb_File_Previous1link.SortOrder = 21
        '
        'tb_File_Previous1
        '
        Me.tb_File_Previous1.Name = "tb_File_Previous1"
        Me.tb_File_Previous1.ShowTextAsToolTip = False
        Me.tb_File_Previous1.ShowToolTips = True
        Me.tb_File_Previous1.Text = "Recent File 1"
        Me.tb_File_Previous1.Visible = False
        Me.tb_File_Previous1.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Previous2link
        '
        Me.tb_File_Previous2link.Command = Me.tb_File_Previous2
        Me.tb_File_Previous2link.SortOrder = 22
        '
        'tb_File_Previous2
        '
        Me.tb_File_Previous2.Name = "tb_File_Previous2"
        Me.tb_File_Previous2.ShowTextAsToolTip = False
        Me.tb_File_Previous2.ShowToolTips = True
        Me.tb_File_Previous2.Text = "Recent File 2"
        Me.tb_File_Previous2.Visible = False
        Me.tb_File_Previous2.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Previous3link
        '
        Me.tb_File_Previous3link.Command = Me.tb_File_Previous3
        Me.tb_File_Previous3link.SortOrder = 23
        '
        'tb_File_Previous3
        '
        Me.tb_File_Previous3.Name = "tb_File_Previous3"
        Me.tb_File_Previous3.ShowTextAsToolTip = False
        Me.tb_File_Previous3.ShowToolTips = True
        Me.tb_File_Previous3.Text = "Recent File 3"
        Me.tb_File_Previous3.Visible = False
        Me.tb_File_Previous3.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_Previous4link
        '
        Me.tb_File_Previous4link.Command = Me.tb_File_Previous4
        Me.tb_File_Previous4link.SortOrder = 24
        '
        'tb_File_Previous4
        '
        Me.tb_File_Previous4.Name = "tb_File_Previous4"
        Me.tb_File_Previous4.ShowTextAsToolTip = False
        Me.tb_File_Previous4.ShowToolTips = True
        Me.tb_File_Previous4.Text = "Recent File 4"
        Me.tb_File_Previous4.Visible = False
        Me.tb_File_Previous4.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_exitlink
        '
        Me.tb_File_exitlink.Command = Me.tb_File_exit
        Me.tb_File_exitlink.Delimiter = True
        Me.tb_File_exitlink.SortOrder = 25
        '
        'tb_File_exit
        '
        Me.tb_File_exit.Name = "tb_File_exit"
        Me.tb_File_exit.Text = "E&xit"
        Me.tb_File_exit.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_importGraphData
        '
        Me.tb_File_importGraphData.Name = "tb_File_importGraphData"
        Me.tb_File_importGraphData.Text = "&Import Graph Data..."
        Me.tb_File_importGraphData.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_File_SmartPlant
        '
        Me.tb_File_SmartPlant.Name = "tb_File_SmartPlant"
        Me.tb_File_SmartPlant.Text = "SmartPlant"
        Me.tb_File_SmartPlant.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_Undo
        '
        Me.tb_Edit_Undo.Image = My.Resources.Resources.aft16_Undo
        Me.tb_Edit_Undo.Name = "tb_Edit_Undo"
        Me.tb_Edit_Undo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.tb_Edit_Undo.Text = "&Undo"
        Me.tb_Edit_Undo.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_Cut
        '
        Me.tb_Edit_Cut.Image = My.Resources.Resources.aft16_Cut
        Me.tb_Edit_Cut.Name = "tb_Edit_Cut"
        Me.tb_Edit_Cut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.tb_Edit_Cut.Text = "Cu&t"
        Me.tb_Edit_Cut.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_Copy
        '
        Me.tb_Edit_Copy.Image = My.Resources.Resources.aft16_Copy
        Me.tb_Edit_Copy.Name = "tb_Edit_Copy"
        Me.tb_Edit_Copy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.tb_Edit_Copy.Text = "&Copy"
        Me.tb_Edit_Copy.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_CopyData
        '
        Me.tb_Edit_CopyData.Image = My.Resources.Resources.aft16_database_copy
        Me.tb_Edit_CopyData.Name = "tb_Edit_CopyData"
        Me.tb_Edit_CopyData.Text = "Copy &X-Y Data"
        Me.tb_Edit_CopyData.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_Paste
        '
        Me.tb_Edit_Paste.Image = My.Resources.Resources.aft16_Paste
        Me.tb_Edit_Paste.Name = "tb_Edit_Paste"
        Me.tb_Edit_Paste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.tb_Edit_Paste.Text = "&Paste"
        Me.tb_Edit_Paste.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_Delete
        '
        Me.tb_Edit_Delete.Image = My.Resources.Resources.aft16_Delete
        Me.tb_Edit_Delete.Name = "tb_Edit_Delete"
        Me.tb_Edit_Delete.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.tb_Edit_Delete.Text = "&Delete"
        Me.tb_Edit_Delete.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_Duplicate
        '
        Me.tb_Edit_Duplicate.Image = My.Resources.Resources.aft16_dupe
        Me.tb_Edit_Duplicate.Name = "tb_Edit_Duplicate"
        Me.tb_Edit_Duplicate.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.tb_Edit_Duplicate.Text = "Dupl&icate"
        Me.tb_Edit_Duplicate.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_CreateAnnotation
        '
        Me.tb_Edit_CreateAnnotation.Image = My.Resources.Resources.aft16_Text_Box
        Me.tb_Edit_CreateAnnotation.Name = "tb_Edit_CreateAnnotation"
        Me.tb_Edit_CreateAnnotation.Text = "Create Ann&otation"
        Me.tb_Edit_CreateAnnotation.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_SelectSpecial
        '
        Me.tb_Edit_SelectSpecial.Image = My.Resources.Resources.ti_tb_Edit_SelectSpecial
        Me.tb_Edit_SelectSpecial.Name = "tb_Edit_SelectSpecial"
        Me.tb_Edit_SelectSpecial.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.tb_Edit_SelectSpecial.Text = "&Select Special..."
        Me.tb_Edit_SelectSpecial.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_SelectLinkedPipes
        '
        Me.tb_Edit_SelectLinkedPipes.Image = My.Resources.Resources.ti_tb_Edit_SelectLinkedPipes
        Me.tb_Edit_SelectLinkedPipes.Name = "tb_Edit_SelectLinkedPipes"
        Me.tb_Edit_SelectLinkedPipes.Text = "Select Lin&ked Pipes"
        Me.tb_Edit_SelectLinkedPipes.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_specialconditions
        '
        Me.tb_Edit_specialconditions.Image = My.Resources.Resources.aft16_cancel
        Me.tb_Edit_specialconditions.Name = "tb_Edit_specialconditions"
        Me.tb_Edit_specialconditions.Text = "Specia&l Conditions"
        Me.tb_Edit_specialconditions.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_TransferResultsToInitial
        '
        Me.tb_Edit_TransferResultsToInitial.Image = My.Resources.Resources.aft16_pin
        Me.tb_Edit_TransferResultsToInitial.Name = "tb_Edit_TransferResultsToInitial"
        Me.tb_Edit_TransferResultsToInitial.Text = "Trans&fer Results to Initial Guesses"
        Me.tb_Edit_TransferResultsToInitial.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_clear
        '
        Me.tb_Edit_clear.Image = My.Resources.Resources.aft16_Eraser
        Me.tb_Edit_clear.Name = "tb_Edit_clear"
        Me.tb_Edit_clear.Text = "Clear I&nitial Guesses..."
        Me.tb_Edit_clear.VisualStyleBase = CType(11, C1.Win.C1Command.VisualStyle)
        '
        'tb_Edit_CustomIcon
        '
        Me.tb_Edit_CustomIcon.Image = My.Resources.Resources.aft16_Activity_Go_To_Selected
        Me.tb_Edit_CustomIcon.Name = "tb_Edit_CustomIcon"
        Me.tb_Edit_CustomIcon.Text = "Customi&ze Icon..."
        '
        'ts_Edit
        '
        Me.ts_Edit.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Edit_Undolink, Me.tb_Edit_Cutlink, Me.tb_Edit_Copylink, Me.tb_Edit_CopyDatalink, Me.tb_Edit_CopyGraphicslink, Me.tb_Edit_Pastelink, Me.tb_Edit_Deletelink, Me.tb_Edit_Duplicatelink, Me.tb_Edit_DuplicateSpeciallink, Me.tb_Edit_CreateAnnotationlink, Me.tb_Edit_SelectAlllink, Me.tb_Edit_SelectLastSelectionlink, Me.tb_Edit_SelectSpeciallink, Me.tb_Edit_SelectFlowPathlink, Me.tb_Edit_SelectLinkedPipeslink, Me.tb_Edit_CustomIconLink, Me.tb_Edit_specialconditionslink, Me.tb_Edit_Groupslink, Me.tb_Edit_Renumberlink, Me.tb_Edit_GlobalPipeEditlink, Me.tb_Edit_GlobalJunctionEditlink, Me.tb_Edit_TransferResultsToInitiallink, Me.tb_Edit_clearlink})
        Me.ts_Edit.HideNonRecentLinks = False
        Me.ts_Edit.Name = "ts_Edit"
        Me.ts_Edit.ShowToolTips = True

    End Sub

End Class
