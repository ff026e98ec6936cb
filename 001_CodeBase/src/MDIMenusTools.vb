' Declares the fields behind the main MDI window's menus and toolbars, plus a few saved style
' values. Actions are C1Command objects (C1CommandMenu where an entry opens nested items,
' C1CommandControl where it hosts a control). Each visible entry is a C1CommandLink, and the links
' are grouped under C1ContextMenu and C1CommandMenu containers. Because the fields are WithEvents,
' Handles clauses in any part of the partial class can bind to them, and assigning a new object to
' a field moves those bindings to it. Friend access lets other code in the same assembly reach the
' commands directly.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1List
Imports C1.Win.C1Chart
Imports C1.C1Report

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IContainer is the standard Windows Forms holder for components that have no parent control.
    ''' Declaring it creates nothing, so the field is Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A C1CommandLink only places a command inside a menu or bar. Its Command property names the
    ''' C1Command whose Click event and Enabled, Visible and Checked state the link shows. One
    ''' command can therefore appear through several links, and changing the command's state changes
    ''' every link that points at it.
    ''' </summary>
    Friend WithEvents tb_gr_deleteLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' A C1ContextMenu is a popup rather than a docked bar. It renders only the links in its
    ''' CommandLinks collection, so adding a command to the form does not put it in this menu until
    ''' a link to it is added there.
    ''' </summary>
    Friend WithEvents ts_GraphList As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_GR_CustomizeGraphLinkPU As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Gr_RenameLinkPU As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_deleteLinkPU As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_ShowData As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_ShowDataLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_GR_HotSpot As C1.Win.C1Command.C1Command
    Friend WithEvents tb_modelData As C1.Win.C1Command.C1Command
    Friend WithEvents tb_ModelDataPrint As C1.Win.C1Command.C1Command
    Friend WithEvents tb_ModelDataCopy As C1.Win.C1Command.C1Command
    Friend WithEvents ts_View_SelectLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_View_Select As C1.Win.C1Command.C1Command
    Friend WithEvents ts_View_PanLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_View_Pan As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Common_OutputControl As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Common_OutputControlLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Configure As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_Configure_ScenarioManagerLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_ConfigureLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_P_CustomIconLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_P_CustomIcon As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Edit_CustomIconLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Edit_CustomIcon As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Workspace_SelectIcon As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Workspace_SelectIconLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_P_Edit_Flow_Path As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_P_SFP_PipesOnlyLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_P_SFP_JunctionsOnlylink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_P_SFP_AllObjectsExcludingLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_P_SFP_AllObjectsIncludingLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_P_Arrange_Objects As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents ts_P_Arrange_Align_Both As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_P_Arrange_Align_Junctions As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_P_Arrange_Align_Pipes As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_P_Arrange_Segments As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents TB_P_ARRANGE_SEGMENTPIPE_ADD_ONE As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_P_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_P_ARRANGE_SEGMENTPIPE_ADD_MULTI As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ONE As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_P_ARRANGE_SEGMENTPIPE_REMOVE_ALL As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Common_SystemProperties As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Common_SystemPropertieslink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Configure_OutputControlLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Configure_GSCManagerLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Configure_AnnotationManagerLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Configure_ModelDataControlLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Configure_SelectGraphDataLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Configure_VisualReportControlLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_PrintFormatInputLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_PrintFormatOutputLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Analysis_CostControllink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_sm_Analysis_CostCalc As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents tb_Analysis_Cost_DontCalclink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Analysis_Cost_Calculatelink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Analysis_Cost_DontCalc As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_Cost_Calculate As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_Cost_PumpEnergylink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Analysis_Cost_PumpEnergy As C1.Win.C1Command.C1Command
    Friend WithEvents tb_WindowHorz2Link As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_WindowHorz2 As C1.Win.C1Command.C1Command
    Friend WithEvents tb_WindowHorz3 As C1.Win.C1Command.C1Command
    Friend WithEvents tb_WindowTile4Link As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_windowTile4 As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' Link fields with numbered names give no hint of what they show. The command behind each one
    ''' is whatever its Command property is set to, so look that up before renaming, removing or
    ''' reusing one of them.
    ''' </summary>
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so this field and any new one spelled tb_WindowReset
    ''' would be the same name and fail to compile. The mix of TB_ and tb_ prefixes here carries no
    ''' meaning to the compiler.
    ''' </summary>
    Friend WithEvents TB_WindowReset As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Arrangelink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_QuickStartVideoLink As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' A C1CommandMenu is itself a command that owns its own CommandLinks. A link pointing at it
    ''' therefore opens a submenu of those links instead of raising a single action.
    ''' </summary>
    Friend WithEvents ts_quickstartvideo As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_QuickStartVideoEnglishLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_QuickStartVideoEnglish As C1.Win.C1Command.C1Command
    Friend WithEvents tb_QuickStartVideoSILink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_QuickStartVideoSI As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Help_VideoTutorialsLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_VideoTutorial As C1.Win.C1Command.C1Command
    Friend WithEvents tb_IconRotationsLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_IconRotations As C1.Win.C1Command.C1Command
    Friend WithEvents b_IconRotationsOldLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_IconRotationsOld As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_save As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_Load As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_Create As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_hid As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_LoadLink12 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink11 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_FormatQuick As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink12 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_File_ExportForceFileCaesar As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_SectionPipes As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandLink13 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_tools_Integration_QueryLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_tools_Integration_Query As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_SectionLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Analysis_Section As C1.Win.C1Command.C1Command
    Friend WithEvents tb_File_ExportForceLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ts_sm_ExportForce As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1CommandLink14 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink15 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_File_ExportForceFileTriflex As C1.Win.C1Command.C1Command
    Friend WithEvents tb_View_ShowMapLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_View_ShowMap As C1.Win.C1Command.C1Command
    Friend WithEvents tb_help_webSubscriptionsLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_help_webSubscriptions As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Gr_Label As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Gr_LabelLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Gr_ShowJctOverlay As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Gr_ShowJctOverlayLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_GR_Legend As C1.Win.C1Command.C1Command
    Friend WithEvents tb_GR_LegendLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_WaterhammerAssistantLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_Waterhammer_Assistant As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' A plain Windows Forms TextBox, not a C1 command. It raises ordinary control events such as
    ''' TextChanged and KeyDown, which its WithEvents declaration lets handlers bind to.
    ''' </summary>
    Friend WithEvents cmbSearch As System.Windows.Forms.TextBox
    ''' <summary>
    ''' C1CommandControl is the C1 command type that embeds an ordinary Windows Forms control in a
    ''' toolbar or menu through its Control property. Like any other command, it is placed on a bar
    ''' by a link, here SearchLink.
    ''' </summary>
    Friend WithEvents Search As C1.Win.C1Command.C1CommandControl
    Friend WithEvents SearchLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_TechnicalSeminars As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink17 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Help_FlowExpertPackage As C1.Win.C1Command.C1Command
    Friend WithEvents TB_EDIT_GLOBALJCTLIQUID_ACCUMULATORlink As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The global accumulator, surge tank, vacuum valve, weir and separator entries below are all
    ''' C1CommandMenu, not C1Command. Each therefore opens its own list of links, and the matching
    ''' link fields only place that submenu in a parent menu.
    ''' </summary>
    Friend WithEvents TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTGAS_ACCUMULATORLINK As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTGAS_ACCUMULATOR As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTSURGE_TANK As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTVACUUM_VALVE As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTWEIR As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTSEPARATOR As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents TB_EDIT_GLOBALJCTSEPARATORlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTSURGE_TANKlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTVACUUM_VALVElink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents TB_EDIT_GLOBALJCTWEIRlink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_saveLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_tool_KeepNetworkLicenseCheckedOutLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_tool_KeepNetworkLicenseCheckedOut As C1.Win.C1Command.C1Command
    Friend WithEvents tb_tool_ShowELicenseStatusLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_tool_ShowELicenseStatus As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' The Save fields are Private, so only members of MDI_Form, in any of its partial parts, can
    ''' read or write them. Enum-typed fields among them start at 0 until assigned.
    ''' </summary>
    Private SaveMDIStyle As C1.Win.C1Command.VisualStyle
    Private SaveMDIPrimaryTabStyle As C1.Win.C1Command.TabStyleEnum
    Private SaveMDIPrimaryTabAlign As System.Windows.Forms.TabAlignment
    Private SaveMDIMainTabStyle As C1.Win.C1Command.TabStyleEnum
    Private SaveMDISecondaryTabStyle As C1.Win.C1Command.TabStyleEnum
    Private SaveMDIBackColor As System.Drawing.Color
    ''' <summary>
    ''' Starts as False until some code assigns it.
    ''' </summary>
    Private SaveMDIShowTitles As Boolean
    ''' <summary>
    ''' Fully qualified because C1.Win.C1Command, C1.Win.C1Ribbon and C1.Win.C1FlexGrid are all
    ''' imported and each defines a VisualStyle enum. An unqualified VisualStyle would be ambiguous
    ''' and fail to compile, and the three enums are not interchangeable.
    ''' </summary>
    Private SaveMDIStatusBarStyle As C1.Win.C1Ribbon.VisualStyle
    Private SaveWorkspaceToolBarStyle As AFTToolstripVisualStyle
    ''' <summary>
    ''' The grid's VisualStyle is a third, separate enum. A value read from a C1Command or C1Ribbon
    ''' style cannot be stored here without an explicit conversion, and even then the numeric values
    ''' need not name matching styles.
    ''' </summary>
    Private SaveGridStyle As C1.Win.C1FlexGrid.VisualStyle
    Private SaveScenarioPanelDock As RENVEVIADock.Docking.DockState
    ''' <summary>
    ''' Until assigned, the colour fields hold Color.Empty. Its IsEmpty is True, and it compares
    ''' unequal to Color.Black even though its ARGB value is zero, so an unset field can be told
    ''' apart from a deliberately chosen colour.
    ''' </summary>
    Private SaveOutputHeaderColor As System.Drawing.Color
    Private SaveOutputFixedColor As System.Drawing.Color
    Private SaveMDHeaderColor As System.Drawing.Color
    Private SaveMDFixedColor As System.Drawing.Color
End Class
