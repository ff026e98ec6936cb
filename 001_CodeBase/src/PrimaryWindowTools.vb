' Rebuilds the shared menu and toolbar state for the primary window passed in. ChangeMenus first
' resets fixed captions and zoom checks. It then walks each menu's links, asking CheckToolVisible
' whether each link shows and CheckToolEnable whether its item is disabled, and descends into
' submenus for some menus. Next it applies licence flag, app number and complexity level
' overrides, sets per-window group separators, and calls UpdateEditMenus and
' ChangeVisibleToolbars. Last it syncs selection toggles and the search box, records the window in
' FORMMDI.MenuIndex and refreshes menu text, so later steps override earlier loop results.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module PrimaryWindowTools
	
	''' <summary>
	''' PrimaryWindow is passed to every CheckToolVisible and CheckToolEnable call and is compared
	''' with ModelDataWindow, WorkSpaceWindow, OutputWindow, GraphResultsWindow and
	''' VisualReportWindow. Any other value still gets the loop results but no per-window separator
	''' branch. Everything touched here is shared form state, so a call for one window overwrites
	''' the menus built for the previous one.
	''' </summary>
	Public Sub ChangeMenus(ByVal PrimaryWindow As Integer)
        ' All six zoom check marks are cleared here. Only the Workspace and Visual Report branches
        ' further down call a zoom-menu update afterwards, so other windows end with none checked.
        FORMMenus.tb_View_Zoom25.Checked = False
        FORMMenus.tb_View_Zoom50.Checked = False
        FORMMenus.tb_View_Zoom75.Checked = False
        FORMMenus.tb_View_ZoomCustom.Checked = False
        FORMMenus.tb_View_ZoomFit.Checked = False
        FORMMenus.tb_View_ZoomNormal.Checked = False
        ' These appearance settings are applied on every call whatever the window: the checklist
        ' button is hidden, and the Run button gets a leading delimiter and shows both caption and
        ' glyph.
        FORMMenus.tb_Common_Checklist.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_Run.Delimiter = True
        FORMMenus.tb_Common_Run.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        FORMMenus.tb_Analysis_Steady.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
        ' Caption, Text and UserData get the same string so all three stay in step; the MOC
        ' transient button below follows the same pattern.
        FORMMenus.tb_Common_SystemProperties.Caption = "Fluid"
        FORMMenus.tb_Common_SystemProperties.Text = "Fluid"
        FORMMenus.tb_Common_SystemProperties.UserData = "Fluid"
        ' Pulsation button visibility depends on the PFAEnabled flag alone.
        If PFAEnabled Then
            FORMMenus.tb_Common_Pulsation.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            FORMMenus.tb_Common_Pulsation.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
        FORMMenus.tb_Common_SystemProperties.Delimiter = True
        ' These common buttons are hidden unconditionally on every call.
        FORMMenus.tb_Common_SolCtrl.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_SimMode.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_MOCSteady.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_EnvironmentalProps.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_Forces.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_AdvancedTransient.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_Sectioning.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        FORMMenus.tb_Common_MOCTransient.Caption = "Simulation Duration"
        FORMMenus.tb_Common_MOCTransient.Text = "Simulation Duration"
        FORMMenus.tb_Common_MOCTransient.UserData = "Simulation Duration"
        ' XTSEnabled drives the duration button and the transient analysis button together, so one
        ' is never shown without the other.
        If XTSEnabled Then
            FORMMenus.tb_Common_MOCTransient.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            FORMMenus.tb_Analysis_Transient.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            FORMMenus.tb_Common_MOCTransient.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            FORMMenus.tb_Analysis_Transient.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If

        ' i holds the integer result of CheckToolVisible or CheckToolEnable. Any nonzero value
        ' becomes True through CBool and, with Option Strict Off, in the bare If i Then tests.
        Dim i, ii As Integer
        Dim Item As RENVEVIABarItem
        Dim RENVEVIABtn As RENVEVIABarItem
        Dim RENVEVIASub As AFTBarSubItem
        Dim LC As DevExpress.XtraBars.BarItemLink
        Dim FLC As DevExpress.XtraBars.BarItemLink
        ' Separator is reset before most menus and set when any link in that menu is visible.
        ' Within this method it is read only by the global junction loop further down.
        Dim Separator As Boolean

        'Populate menus with appropriate items
        Separator = False
        ' The File menu itself is forced visible before its items are checked.
        FORMMenus.ts_File.Visible = True
        For Each LC In FORMMenus.ts_File.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            ' Unlike the other menus, File sets Visible on the item rather than on the link, after
            ' casting the item to RENVEVIABarItem. A File entry of any other type raises
            ' InvalidCastException here, outside the later Try block.
            CType(LC.Item, RENVEVIABarItem).Visible = CBool(i)
            If i Then Separator = True
        Next

        Separator = False
        For Each LC In FORMMenus.ts_Edit.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True

            'For Submenus (parents)
            If TypeOf LC.Item Is AFTBarSubItem Then
                RENVEVIASub = CType(LC.Item, AFTBarSubItem)
                For Each FLC In RENVEVIASub.CommandLinks
                    i = CheckToolVisible(PrimaryWindow, FLC)
                    FLC.Visible = CBool(i)
                Next FLC
            End If

        Next LC

        ' The popup set is walked through ItemLinks instead of CommandLinks, with the same visible
        ' rule.
        For Each LC In FORMMenus.ts_Popupsi.ItemLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True
        Next

        Separator = False
        For Each LC In FORMMenus.ts_View.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True
            'For Submenus (parents)
            If TypeOf LC.Item Is AFTBarSubItem Then
                RENVEVIASub = CType(LC.Item, AFTBarSubItem)
                ' The two colour submenus are matched by Name against the FORMMDI items and keep
                ' every child link visible, whatever CheckToolVisible would say. Every other View
                ' submenu checks each child.
                If RENVEVIASub.Name = FORMMDI.tb_Optimization_ColorLinks.Name Or RENVEVIASub.Name = FORMMDI.tb_View_ColorDRs.Name Then
                    For Each FLC In RENVEVIASub.CommandLinks
                        FLC.Visible = True
                    Next FLC
                Else
                    For Each FLC In RENVEVIASub.CommandLinks
                        i = CheckToolVisible(PrimaryWindow, FLC)
                        FLC.Visible = CBool(i)
                    Next FLC
                End If
            End If
        Next LC

        ' Configure links get the visible check with no submenu pass.
        For Each LC In FORMMenus.tb_Configure.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True
        Next


        Separator = False
        For Each LC In FORMMenus.ts_Analysis.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True

            'For Submenus (parents)
            If TypeOf LC.Item Is AFTBarSubItem Then
                RENVEVIASub = CType(LC.Item, AFTBarSubItem)
                For Each FLC In RENVEVIASub.CommandLinks
                    i = CheckToolVisible(PrimaryWindow, FLC)
                    FLC.Visible = CBool(i)
                Next FLC
            End If

        Next LC

        Separator = False
        ' The Optimization menu is hidden here and again after the licence checks below; nothing
        ' in this method shows it.
        FORMMenus.ts_Optimization.Visible = False

        Separator = False
        For Each LC In FORMMenus.ts_Database.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True
        Next LC

        Separator = False
        For Each LC In FORMMenus.ts_Arrange.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True

            'For Submenus (parents)
            If TypeOf LC.Item Is AFTBarSubItem Then
                RENVEVIASub = CType(LC.Item, AFTBarSubItem)
                For Each FLC In RENVEVIASub.CommandLinks
                    i = CheckToolVisible(PrimaryWindow, FLC)
                    FLC.Visible = CBool(i)
                Next FLC
            End If
        Next LC
        Separator = False
        ' Tools follows the same two-level pattern as Edit, Analysis and Arrange.
        For Each LC In FORMMenus.ts_Tools.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True

            If TypeOf LC.Item Is AFTBarSubItem Then
                RENVEVIASub = CType(LC.Item, AFTBarSubItem)
                For Each FLC In RENVEVIASub.CommandLinks
                    i = CheckToolVisible(PrimaryWindow, FLC)
                    FLC.Visible = CBool(i)
                Next FLC
            End If

        Next LC


        Separator = False
        For Each LC In FORMMenus.ts_Window.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True

        Next LC
        Separator = False
        For Each LC In FORMMenus.ts_Help.CommandLinks
            i = CheckToolVisible(PrimaryWindow, LC)
            LC.Visible = CBool(i)
            If i Then Separator = True

        Next LC

        ' The developer menu is shown only when EXE_Mode is False.
        If Not EXE_Mode Then
            FORMMenus.ts_Developer.Visible = True
        Else
            FORMMenus.ts_Developer.Visible = False
        End If

        If (APSEnabled = True Or ANSEnabled = True) Then
        Else
            FORMMenus.ts_Optimization.Visible = False
        End If

        FORMMenus.ts_Optimization.Visible = False

        ' Every snap-to-grid link is shown regardless of CheckToolVisible. Because this runs after
        ' the menu loops, it overrides any earlier hiding of these links.
        For Each LC In FORMMenus.tb_Arrange_SnaptoGridMenu.CommandLinks
            LC.Visible = True
        Next
        ' A ComplexityLevel of 100 or more hides the Database menu in every build; release builds
        ' hide more items further down.
        If ComplexityLevel >= 100 Then
            FORMMenus.ts_Database.Visible = False
        End If

        ' Standalone buttons get the same visible rule one at a time. Each value assigned to
        ' RENVEVIABtn is checked before the next assignment replaces it.
        RENVEVIABtn = FORMMenus.TB_ALIGN
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)
        RENVEVIABtn = FORMMenus.TB_OPENSPEC
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)
        RENVEVIABtn = FORMMenus.TB_GLOBAL_EDIT
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)
        RENVEVIABtn = FORMMenus.tb_Workspace_ListUndefinedObjects
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)


        ' This loop builds the global junction edit submenu. Each link's BeginGroup is true only
        ' for the common-edit item, and in the viewer build nothing else changes. Otherwise, for
        ' the Model Data and Workspace windows, each item's UserData is read with Val as a
        ' junction type number, and non-numeric text gives 0. An item whose type passes
        ' IsJctTypeValidForApp shows only if at least one component of that type exists. An item
        ' whose type fails keeps its current visibility.
        Separator = False
        For Each LC In FORMMenus.ts_sm_Edit_Global_Junction.CommandLinks
            Item = CType(LC.Item, RENVEVIABarItem)
            LC.BeginGroup = Item Is FORMMDI.TB_EDIT_GLOBALJCTCOMMON
            If Not ViewerVersion Then 'Viewer version always edits all via TB_EDIT_GLOBALJCTCOMMON
                Select Case PrimaryWindow
                    Case ModelDataWindow, WorkSpaceWindow
                        ii = CInt(Val(Item.UserData))
                        If IsJctTypeValidForApp(ii) Then
                            If NumberOfComponentTypes(ii) > 0 Then
                                Item.Visible = True
                                ' Only the first visible item gets a delimiter, only in the
                                ' Workspace window, and never the current-junction item. Example:
                                ' in the Workspace window the first visible item has type 3 with 2
                                ' components, so Delimiter and Separator become True, and a later
                                ' visible item then gets False. In the Model Data window every
                                ' item gets False. The common-edit item is forced to True on the
                                ' next line either way.
                                If Not Separator And Not Item Is FORMMDI.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT And PrimaryWindow <> ModelDataWindow Then
                                    Item.Delimiter = True
                                Else
                                    Item.Delimiter = False
                                End If
                                If Item Is FORMMDI.TB_EDIT_GLOBALJCTCOMMON Then Item.Delimiter = True ' added this line...
                                Separator = True
                            Else
                                Item.Visible = False
                            End If
                        End If
                End Select
            End If
        Next LC


        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)

        ' The visual report legend and font buttons use the same one-at-a-time visible rule.
        RENVEVIABtn = FORMMenus.TB_VR_LEGEND
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)
        RENVEVIABtn = FORMMenus.TB_VR_FONTS
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)
        RENVEVIABtn = FORMMenus.TB_VR_FONT_INC
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)
        RENVEVIABtn = FORMMenus.TB_VR_FONT_DEC
        i = CheckToolVisible(PrimaryWindow, RENVEVIABtn)
        RENVEVIABtn.Visible = CBool(i)


        ' The two suggest-pump items on FORMMDI show only when GetAppNumber returns the Fathom
        ' number.
        If GetAppNumber("") = appNumbers.appNumberFathom Then
            FORMMDI.tb_Output_SuggestPump.Visible = True
            FORMMDI.tb_Database_SuggestPump.Visible = True
        Else
            FORMMDI.tb_Output_SuggestPump.Visible = False
            FORMMDI.tb_Database_SuggestPump.Visible = False
        End If
        ' The disconnect-scenario item is hidden for the Impulse and XStream app numbers and shown
        ' for every other.
        If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then
            FORMMDI.tb_View_GenerateDisconnectScenario.Visible = False
        Else
            FORMMDI.tb_View_GenerateDisconnectScenario.Visible = True
        End If

        'enable toggling
        For Each LC In FORMMenus.ts_File.CommandLinks
            ' CheckToolEnable results are applied only when not positive. A positive i leaves
            ' Enabled as it was, zero sets it False, and a negative i also passes the test and
            ' sets it True through CBool. Example: i = 2 leaves a disabled item disabled, and i =
            ' 0 disables an enabled one. Enabled is set on the bar item, so every link to that
            ' item follows it.
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_Edit.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        ' Unlike the visible pass, these enable loops descend into submenus only for Arrange. Each
        ' submenu whose children need an enable check is therefore listed as its own loop,
        ' starting with the background-loading one.
        For Each LC In FORMMenus.tb_File_LoadBackground.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_Popupsi.ItemLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_Edit_Groups.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_Edit_Flow_Path.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_Renumber.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_View.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_View_Bookmarks.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_Analysis.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.tb_Configure.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_Analysis_Type.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_Analysis_GSC.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_Analysis_AutoSize.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_Optimization.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_Database.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        ' Arrange is the only enable loop that also checks each child of an AFTBarSubItem, with
        ' the same positive-leaves-alone rule.
        For Each LC In FORMMenus.ts_Arrange.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)

            'For Submenus (parents)
            If TypeOf LC.Item Is AFTBarSubItem Then
                RENVEVIASub = CType(LC.Item, AFTBarSubItem)
                For Each FLC In RENVEVIASub.CommandLinks
                    i = CheckToolEnable(PrimaryWindow, FLC)
                    If Not i > 0 Then FLC.Item.Enabled = CBool(i)
                Next FLC
            End If
        Next LC

        For Each LC In FORMMenus.ts_sm_Arrange_Primary_Windows.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_Tools.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_sm_Options_Language.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.ts_Window.CommandLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        ' The workspace and graph-results toolbars are walked through ItemLinks rather than
        ' CommandLinks.
        For Each LC In FORMMenus.tsb_Workspace.ItemLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        For Each LC In FORMMenus.tsb_Graph_Results.ItemLinks
            i = CheckToolEnable(PrimaryWindow, LC)
            If Not i > 0 Then LC.Item.Enabled = CBool(i)
        Next LC

        ' Single buttons outside the loops get the same enable rule one at a time.
        RENVEVIABtn = FORMMenus.tb_Output_SuggestPump
        i = CheckToolEnable(PrimaryWindow, RENVEVIABtn)
        If Not i > 0 Then RENVEVIABtn.Enabled = CBool(i)

        RENVEVIABtn = FORMMenus.TB_VR_LEGEND
        i = CheckToolEnable(PrimaryWindow, RENVEVIABtn)
        If Not i > 0 Then RENVEVIABtn.Enabled = CBool(i)

        RENVEVIABtn = FORMMenus.TB_VR_FONTS
        i = CheckToolEnable(PrimaryWindow, RENVEVIABtn)
        If Not i > 0 Then RENVEVIABtn.Enabled = CBool(i)

        RENVEVIABtn = FORMMenus.TB_VR_FONT_INC
        i = CheckToolEnable(PrimaryWindow, RENVEVIABtn)
        If Not i > 0 Then RENVEVIABtn.Enabled = CBool(i)

        RENVEVIABtn = FORMMenus.TB_VR_FONT_DEC
        i = CheckToolEnable(PrimaryWindow, RENVEVIABtn)
        If Not i > 0 Then RENVEVIABtn.Enabled = CBool(i)

        RENVEVIABtn = FORMMenus.tb_Common_LastScenario
        i = CheckToolEnable(PrimaryWindow, RENVEVIABtn)
        If Not i > 0 Then RENVEVIABtn.Enabled = CBool(i)

        RENVEVIABtn = FORMMenus.tb_VR_Create_Annotation
        i = CheckToolEnable(PrimaryWindow, RENVEVIABtn)
        If Not i > 0 Then RENVEVIABtn.Enabled = CBool(i)

#If CONFIG = "Debug" Then

#Else
        ' This block is compiled only when CONFIG is not Debug, so Debug builds keep these items
        ' at any complexity level. At 100 or more, release builds hide these scenario, navigation
        ' and output buttons and the first link of the overview ribbon group. Links(0) needs that
        ' group to have at least one link.
        If ComplexityLevel >= 100 Then
            FORMMenus.tb_Common_ScenarioManager.Visible = False
            FORMMenus.tb_Common_LastScenario.Visible = False
            FORMMenus.tsbPan.Visible = False
            FORMMenus.tb_Workspace_Find.Visible = False
            FORMMenus.tb_Workspace_LastView.Visible = False
            FORMMenus.tb_Output_SuggestPump.Visible = False
            FORMMenus.tb_Output_GenerateOptimizedScenario.Visible = False

            FORMMDIControls.rbOverview.Links(0).Visible = False
        End If
#End If

        'Update edit menus for Workspace
        Select Case PrimaryWindow
            ' Each branch uses SetToolBeginGroup to choose which tools start a new group in their
            ' menus, and the sets differ per window. For example, only Workspace and Model Data
            ' set groups for the Excel import and the global pipe and junction edits.
            Case WorkSpaceWindow
                ' Re-applies the Workspace zoom state after the zoom checks were cleared at the
                ' top.
                UpdateWorkspaceZoomMenu()


                SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_Excel_Import, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.ts_View_Select, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculator, False)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelCheck, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControl, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatus, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clear, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalPipeEdit, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalJunctionEdit, False)
                ' Energy cost starts a group unless the cost-calculation mode is full cost; the
                ' same test repeats in every branch.
                If FORMMDI.costcalcMode = GlobalDeclarations.costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, True)
                End If
                ' Viewer builds add extra group starts that the full build does not set.
                If ViewerVersion Then
                    SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_Groups, True)
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguage, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklist, False)
                End If
                ' The Delete caption is fetched through the language object before
                ' UpdateStaticEditMenus runs. The Visual Report branch sets an annotation-specific
                ' caption instead, and the other windows keep whatever caption was set last.
                FORMMenus.tb_Edit_Delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Delete", "", "", "", "", "", "")
                UpdateStaticEditMenus()

                'Update edit menus for Model Data Window
            Case ModelDataWindow
                SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_Excel_Import, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculator, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelCheck, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControl, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatus, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clear, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalPipeEdit, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalJunctionEdit, False)
                If FORMMDI.costcalcMode = GlobalDeclarations.costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, True)
                End If
                If ViewerVersion Then
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguage, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklist, True)
                End If
                UpdateStaticEditMenus()

                'Update edit menus for Output Window
            Case OutputWindow
                ' The Output and Graph Results branches set separators only and do not call
                ' UpdateStaticEditMenus.
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculator, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelCheck, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControl, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatus, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clear, True)
                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, True)
                End If
                If ViewerVersion Then
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguage, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklist, True)
                End If

                'Update edit menus for Graph Results Window
            Case GraphResultsWindow
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculator, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelCheck, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControl, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatus, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clear, True)
                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, True)
                End If
                If ViewerVersion Then
                    SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_savegraphas, True)
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguage, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklist, True)
                End If
            Case VisualReportWindow
                ' Re-applies the visual report zoom state after the zoom checks were cleared at
                ' the top.
                UpdateVisualReportZoomMenu()
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculator, True)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControl, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatus, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelCheck, False)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clear, True)
                If FORMMDI.costcalcMode = GlobalDeclarations.costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCost, True)
                End If

                FORMMenus.tb_Edit_Delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Delete Annotation", "", "", "", "", "", "")
        End Select

        ' This runs after all visibility, enable and grouping work above and is followed by the
        ' toolbar visibility update.
        UpdateEditMenus()

        ChangeVisibleToolbars()

        ' Any exception inside this block is caught and ignored. A failure skips the remaining
        ' selection and search updates, but the menu index, graph dropdown, dock panel and text
        ' refresh below still run.
        Try
            Dim ObjType As ComponentData.objtypesEnum
            Dim i1, i2 As Integer


            ' SetMenuAndToolbar is called only when exactly one object of one kind is selected,
            ' and its second index is always -1 here. Selections of several objects, of mixed
            ' kinds or of nothing skip the call.
            If SelectedObjs.NumSelectedJcts = 1 And SelectedObjs.NumSelectedPipes = 0 And SelectedObjs.NumSelectedAnnotations = 0 Then
                ObjType = ComponentData.objtypesEnum.objtypeJct
                i1 = SelectedObjs.GetSelectedJct(1)
                i2 = -1
                SetMenuAndToolbar(ObjType, i1, i2)
            ElseIf SelectedObjs.NumSelectedJcts = 0 And SelectedObjs.NumSelectedPipes = 1 And SelectedObjs.NumSelectedAnnotations = 0 Then
                ObjType = ComponentData.objtypesEnum.objtypePipe
                i1 = SelectedObjs.GetSelectedPipe(1)
                i2 = -1
                SetMenuAndToolbar(ObjType, i1, i2)
            ElseIf SelectedObjs.NumSelectedJcts = 0 And SelectedObjs.NumSelectedPipes() = 0 And SelectedObjs.NumSelectedAnnotations = 1 Then
                ObjType = ComponentData.objtypesEnum.objtypeAnnotation
                i1 = SelectedObjs.GetSelectedAnnotation(1)
                i2 = -1
                SetMenuAndToolbar(ObjType, i1, i2)
            End If

            ' Selection indexes run from 1 to the count. The two special-condition toggles are
            ' pressed when any selected junction or pipe has SpecialCondition above 0. Pipes are
            ' scanned only if no junction already matched, and an empty selection leaves both
            ' toggles unpressed.
            Dim SCDefined As Boolean = False
            For i1 = 1 To SelectedObjs.NumSelectedJcts
                If JctObj(SelectedObjs.GetSelectedJct(i1)).SpecialCondition > 0 Then
                    SCDefined = True
                    Exit For
                End If
            Next

            If SCDefined Then
            Else
                For i1 = 1 To SelectedObjs.NumSelectedPipes
                    If PipeObj(SelectedObjs.GetSelectedPipe(i1)).SpecialCondition > 0 Then
                        SCDefined = True
                        Exit For
                    End If
                Next
            End If

            If SCDefined Then

                FORMMenus.tb_Edit_specialconditions.Pressed = True
                FORMMenus.tb_Workspace_spec_cond.Pressed = True
            Else
                FORMMenus.tb_Edit_specialconditions.Pressed = False
                FORMMenus.tb_Workspace_spec_cond.Pressed = False
            End If

            ' The caption is refreshed through the language object on every call, whether or not
            ' the toggles changed.
            FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions", "", "", "", "", "", "")


            ' Search follows FORMMDI.PrimaryWindowActive, not the PrimaryWindow argument. It
            ' starts enabled and is turned off only for the visual report and graph results
            ' windows, so any other value leaves it enabled.
            FORMMDI.Search.Enabled = True
            Select Case FORMMDI.PrimaryWindowActive
                Case PrimaryWindowEnum.WORKSPACE_WINDOW
                    FORMMDI.Search.Enabled = True
                Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                    FORMMDI.Search.Enabled = False
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    FORMMDI.Search.Enabled = True
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    FORMMDI.Search.Enabled = True
                Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                    FORMMDI.Search.Enabled = False

            End Select

        Catch ex2 As Exception
            'Do Nothing.
        End Try

        ' Records which window the current menus were built for.
        FORMMDI.MenuIndex = PrimaryWindow

        ' The graph-all button's dropdown is reattached to the graph form's menu on every call.
        FORMMDI.tb_graphAll.DropDownControl = FORMGraph.cmGraphsi

        ' DockPanel6 is shown when any automated sizing is used or the sizing mode is none. It is
        ' hidden only when a sizing mode is set but no automated sizing is used.
        If IsAutomatedSizingUsedAny() Or FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone Then
            FORMMDI.DockLayer.DockPanel6.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
        Else
            FORMMDI.DockLayer.DockPanel6.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden

        End If

        ' Called last, after every caption and visibility change in this method.
        FORMMDI.UpdateMenuTextAndLanguage(True)

    End Sub


End Module
