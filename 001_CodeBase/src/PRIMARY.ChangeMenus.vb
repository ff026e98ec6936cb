' Reconfigures the shared menus and toolbars on FORMMenus each time the active primary window
' changes, driven entirely by the PrimaryWindow value passed in. It runs in stages: visibility
' from CheckToolVisible, then enabled state from CheckToolEnable, then per-window grouping and
' captions, then selection-dependent command states and the search control. Product and mode flags
' (EXE_Mode, APSEnabled, ANSEnabled, ViewerVersion, ComplexityLevel), the selection arrays and
' FORMMDI settings are read as shared state. Some steps only ever hide or only touch certain
' windows, so what a command shows can depend on earlier calls as well as on this one.
Imports C1.Win.C1Command
Imports DevExpress.XtraBars.Docking
Imports Northwoods.Go

Partial Module PRIMARY

    ''' <summary>
    ''' PrimaryWindow is compared against PrimaryWindowEnum members. CheckToolVisible and
    ''' CheckToolEnable return Integers that are assigned straight to Boolean properties. Any
    ''' nonzero value becomes True and zero becomes False.
    ''' </summary>
    Sub ChangeMenus(ByVal PrimaryWindow As Integer)

        '
        'MENUS
        '

        'Setup events that enable special code prior to displaying Alignment menu
        RemoveHandler CType(FORMMenus.ts_Analysis, C1CommandMenu).CommandLinks(1).Command.VisibleChanged, AddressOf vc
        ' ChangeMenus runs on every window switch. Removing the handler before adding it keeps
        ' exactly one subscription of vc on the second Analysis link's command. RemoveHandler does
        ' nothing when vc is not yet attached, so the first call is fine. Without the removal,
        ' each switch would add another subscription and vc would run once per earlier call.
        AddHandler CType(FORMMenus.ts_Analysis, C1CommandMenu).CommandLinks(1).Command.VisibleChanged, AddressOf vc

        ' All six zoom check marks are cleared up front. Only the workspace and visual report
        ' branches further down call a zoom-menu update routine, so the other windows leave these
        ' six unchecked.
        FORMMenus.tb_View_Zoom25.Checked = False
        FORMMenus.tb_View_Zoom50.Checked = False
        FORMMenus.tb_View_Zoom75.Checked = False
        FORMMenus.tb_View_ZoomCustom.Checked = False
        FORMMenus.tb_View_ZoomFit.Checked = False
        FORMMenus.tb_View_ZoomNormal.Checked = False
        'change menu for primary windows

        Dim ToolVisible2 As Integer
        Dim FoundAtLeastOne2 As Boolean = False

        ' Visibility pass. Every link in each top-level menu is rewritten from CheckToolVisible,
        ' so nothing carries over from the previously active window. For example, a result of 0
        ' hides the command, while -1 or 1 both show it.
        For Each cl As C1CommandLink In CType(FORMMenus.ts_File, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
        Next

        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Edit, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If

            ' An Edit item whose command is itself a submenu has its own links evaluated as well.
            ' Only this one extra level is visited; submenus nested deeper keep whatever
            ' visibility they had.
            If TypeOf (cl.Command) Is C1.Win.C1Command.C1ContextMenu Then
                Dim cm As C1.Win.C1Command.C1ContextMenu = cl.Command
                For Each cl2 As C1CommandLink In CType(cm, C1CommandMenu).CommandLinks
                    ToolVisible2 = CheckToolVisible(PrimaryWindow, cl2)
                    cl2.Command.Visible = ToolVisible2
                Next
            End If

        Next
        ' Popup menu links are flat here, so no nested walk is done.
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Popup, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
        Next


        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_View, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
            ' Same one-level nested walk as in Edit, applied to View submenus.
            If TypeOf (cl.Command) Is C1.Win.C1Command.C1ContextMenu Then
                Dim cm As C1.Win.C1Command.C1ContextMenu = cl.Command
                For Each cl2 As C1CommandLink In CType(cm, C1CommandMenu).CommandLinks
                    ToolVisible2 = CheckToolVisible(PrimaryWindow, cl2)
                    cl2.Command.Visible = ToolVisible2
                Next
            End If

        Next
        ' The Configure menu is handled like the other flat menus, without a nested walk.
        For Each cl As C1CommandLink In CType(FORMMenus.tb_Configure, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
        Next

        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Analysis, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
            ' Analysis submenus are walked one level deep. This includes the menu whose second
            ' link carries the vc handler attached above.
            If TypeOf (cl.Command) Is C1.Win.C1Command.C1ContextMenu Then
                Dim cm As C1.Win.C1Command.C1ContextMenu = cl.Command
                For Each cl2 As C1CommandLink In CType(cm, C1CommandMenu).CommandLinks
                    ToolVisible2 = CheckToolVisible(PrimaryWindow, cl2)
                    cl2.Command.Visible = ToolVisible2
                Next
            End If
        Next

        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Optimization, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
        Next
        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Database, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
        Next
        FoundAtLeastOne2 = False
        ' Arrange submenus are walked one level deep, just like Edit, View and Analysis.
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Arrange, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
            If TypeOf (cl.Command) Is C1.Win.C1Command.C1ContextMenu Then
                Dim cm As C1.Win.C1Command.C1ContextMenu = cl.Command
                For Each cl2 As C1CommandLink In CType(cm, C1CommandMenu).CommandLinks
                    ToolVisible2 = CheckToolVisible(PrimaryWindow, cl2)
                    cl2.Command.Visible = ToolVisible2
                Next
            End If
        Next
        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Tools, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
            ' Tools submenus get the same one-level walk.
            If TypeOf (cl.Command) Is C1.Win.C1Command.C1ContextMenu Then
                Dim cm As C1.Win.C1Command.C1ContextMenu = cl.Command
                For Each cl2 As C1CommandLink In CType(cm, C1CommandMenu).CommandLinks
                    ToolVisible2 = CheckToolVisible(PrimaryWindow, cl2)
                    cl2.Command.Visible = ToolVisible2
                Next
            End If
            ' The graph command's visibility is forced after the generic assignment just above, so
            ' it shows only in the graph results window whatever CheckToolVisible returned. Moving
            ' this before that assignment would let the generic result overwrite it.
            If (cl.Command Is FORMGraph.cmGraph) Then
                If PrimaryWindow = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then
                    cl.Command.Visible = True
                Else
                    cl.Command.Visible = False
                End If
            End If

        Next
        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Window, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
        Next
        FoundAtLeastOne2 = False
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Help, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolVisible(PrimaryWindow, cl)
            cl.Command.Visible = ToolVisible2
            If (ToolVisible2) Then
                FoundAtLeastOne2 = True
            End If
        Next

        ' The developer menu is shown only when EXE_Mode is False.
        If EXE_Mode = False Then
            FORMMenus.ts_Developer.Visible = True
        Else
            FORMMenus.ts_Developer.Visible = False
        End If

        ' This sets the Optimization menu as a whole, after its items were already evaluated. With
        ' neither APS nor ANS enabled, the menu is hidden even if some of its items came out
        ' visible.
        If APSEnabled Or ANSEnabled Then
            FORMMenus.ts_Optimization.Visible = True
        Else
            FORMMenus.ts_Optimization.Visible = False
        End If

        ' This only ever hides the Database menu. Nothing in this routine makes it visible again
        ' when ComplexityLevel is below 100.
        If ComplexityLevel >= 100 Then
            FORMMenus.ts_Database.Visible = False
        End If

        '
        'TOOLBARS
        '

        'PRIMARY TOOLBAR *************
        'file-------------------------
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.TB_ALIGNlink)
        ' Toolbar links outside the menus are set one by one with the same nonzero-means-visible
        ' rule.
        FORMMenus.TB_ALIGNlink.Command.Visible = ToolVisible2
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.TB_OPENSPEClink)
        FORMMenus.TB_OPENSPEClink.Command.Visible = ToolVisible2
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.TB_GLOBAL_EDITlink)
        FORMMenus.TB_GLOBAL_EDITlink.Command.Visible = ToolVisible2
        'view-------------------------
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.tb_Workspace_ListUndefinedObjectslink)
        FORMMenus.tb_Workspace_ListUndefinedObjectslink.Command.Visible = ToolVisible2
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.SearchLink)
        FORMMenus.SearchLink.Command.Visible = ToolVisible2
        'options ---------------------
        FoundAtLeastOne2 = False
        ' FoundAtLeastOne2 is reset just above so that it marks the first visible junction-type
        ' item in this submenu. Its earlier values from the menu loops play no part here.
        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Edit_Global_Junction, C1CommandMenu).CommandLinks
            ' In the viewer build every item is skipped. Visibility and delimiter then keep
            ' whatever state they already had.
            If ViewerVersion Then
                Continue For
            End If
            ' The two empty cases fall through to the processing below. Every other window skips
            ' the item and leaves its prior state untouched.
            Select Case PrimaryWindow
                Case PrimaryWindowEnum.WORKSPACE_WINDOW
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Case Else
                    Continue For
            End Select
            ' UserData holds the junction type index. The same index is passed to
            ' IsJctTypeValidForApp and NumberOfComponentTypes.
            Dim ii As Integer = cl.Command.UserData
            ' Items whose type is not valid for this application are not modified at all, so they
            ' keep their previous Visible and Delimiter values.
            If IsJctTypeValidForApp(ii) = False Then
                'don't include
            Else

                ' Only junction types with at least one component type are shown; types with a
                ' count of zero are hidden.
                If NumberOfComponentTypes(ii) > 0 Then
                    cl.Command.Visible = True
                    ' The first shown item gets a delimiter, except for the current-junction entry
                    ' or in the model data window; later items lose it. Example in the workspace:
                    ' counts 0, 3, 1 for three ordinary items give hidden, visible with delimiter,
                    ' visible without delimiter.
                    If FoundAtLeastOne2 = False And (cl.Command.Name <> "TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT") And (PrimaryWindow <> PrimaryWindowEnum.MODEL_DATA_WINDOW) Then
                        cl.Delimiter = True
                    Else
                        cl.Delimiter = False
                    End If
                    ' The common entry always gets a delimiter, overriding the first-item rule
                    ' above.
                    If cl.Command.Name = "TB_EDIT_GLOBALJCTCOMMON" Then
                        cl.Delimiter = True
                    End If
                    FoundAtLeastOne2 = True
                Else
                    cl.Command.Visible = False
                End If
            End If
        Next

        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.SearchLink)
        FORMMenus.SearchLink.Command.Visible = ToolVisible2

        'SECOND TOOLBAR *************
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.TB_VR_LEGENDlink)
        FORMMenus.TB_VR_LEGENDlink.Command.Visible = ToolVisible2
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.TB_VR_FONTSlink)
        FORMMenus.TB_VR_FONTSlink.Command.Visible = ToolVisible2
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.TB_VR_FONT_INClink)
        FORMMenus.TB_VR_FONT_INClink.Command.Visible = ToolVisible2
        ToolVisible2 = CheckToolVisible(PrimaryWindow, FORMMenus.TB_VR_FONT_DEClink)
        FORMMenus.TB_VR_FONT_DEClink.Command.Visible = ToolVisible2

        '
        'MENUS
        '


        For Each cl As C1CommandLink In CType(FORMMenus.ts_File, C1CommandMenu).CommandLinks
            ' Enable pass rule. A positive result means leave Enabled unchanged. Zero disables the
            ' command. A negative value such as -1 converts to True and enables it. Unlike the
            ' visibility pass, commands can therefore keep their enabled state from an earlier
            ' call.
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_Edit, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_Popup, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        ' Submenus are enabled by enumerating them directly here rather than through the nested
        ' walk used in the visibility pass.
        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Edit_Groups, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Edit_Flow_Path, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Renumber, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next


        For Each cl As C1CommandLink In CType(FORMMenus.ts_View, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_View_Bookmarks, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_Analysis, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.tb_Configure, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Analysis_Type, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Analysis_GSC, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Analysis_AutoSize, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Optimization, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Database, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_Arrange, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            ' The single-line If is used so that a positive result still reaches the nested walk
            ' below. A Continue For here would skip the enable check for this item's submenu
            ' links.
            If ToolVisible2 <= 0 Then cl.Command.Enabled = ToolVisible2

            If TypeOf (cl.Command) Is C1.Win.C1Command.C1ContextMenu Then

                Dim cm As C1.Win.C1Command.C1ContextMenu = cl.Command
                For Each cl2 As C1CommandLink In CType(cm, C1CommandMenu).CommandLinks
                    ToolVisible2 = CheckToolEnable(PrimaryWindow, cl2)
                    If ToolVisible2 > 0 Then Continue For
                    cl2.Command.Enabled = ToolVisible2
                Next
            End If

        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Arrange_Primary_Windows, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_Tools, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        For Each cl As C1CommandLink In CType(FORMMenus.ts_sm_Options_Language, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In CType(FORMMenus.ts_Window, C1CommandMenu).CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        ' These two are toolbars whose CommandLinks are used directly, with no cast to a menu
        ' type.
        For Each cl As C1CommandLink In FORMMenus.tsb_Workspace.CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next
        For Each cl As C1CommandLink In FORMMenus.tsb_Graph_Results.CommandLinks
            ToolVisible2 = CheckToolEnable(PrimaryWindow, cl)
            If ToolVisible2 > 0 Then Continue For
            cl.Command.Enabled = ToolVisible2
        Next

        ' Individual toolbar links follow the same rule: a positive result leaves them untouched,
        ' zero disables and a negative value enables.
        ToolVisible2 = CheckToolEnable(PrimaryWindow, FORMMenus.tb_Output_SuggestPumplink)
        If ToolVisible2 <= 0 Then FORMMenus.tb_Output_SuggestPumplink.Command.Enabled = ToolVisible2

        ToolVisible2 = CheckToolEnable(PrimaryWindow, FORMMenus.TB_VR_LEGENDlink)
        If ToolVisible2 <= 0 Then FORMMenus.TB_VR_LEGENDlink.Command.Enabled = ToolVisible2

        ToolVisible2 = CheckToolEnable(PrimaryWindow, FORMMenus.TB_VR_FONTSlink)
        If ToolVisible2 <= 0 Then FORMMenus.TB_VR_FONTSlink.Command.Enabled = ToolVisible2

        ToolVisible2 = CheckToolEnable(PrimaryWindow, FORMMenus.TB_VR_FONT_INClink)
        If ToolVisible2 <= 0 Then FORMMenus.TB_VR_FONT_INClink.Command.Enabled = ToolVisible2

        ToolVisible2 = CheckToolEnable(PrimaryWindow, FORMMenus.TB_VR_FONT_DEClink)
        If ToolVisible2 <= 0 Then FORMMenus.TB_VR_FONT_DEClink.Command.Enabled = ToolVisible2

        'common tools
        ToolVisible2 = CheckToolEnable(PrimaryWindow, FORMMenus.tb_Common_LastScenariolink)
        If ToolVisible2 <= 0 Then FORMMenus.tb_Common_LastScenariolink.Command.Enabled = ToolVisible2

        ToolVisible2 = CheckToolEnable(PrimaryWindow, FORMMenus.tb_VR_Create_Annotationlink)
        If ToolVisible2 <= 0 Then FORMMenus.tb_VR_Create_Annotationlink.Command.Enabled = ToolVisible2

        ' At this complexity level several toolbar commands and the overview ribbon item are
        ' hidden. As with the Database menu, nothing here shows them again at lower levels.
        If ComplexityLevel >= 100 Then
            FORMMenus.tb_Common_ScenarioManager.Visible = False
            FORMMenus.tb_Common_LastScenario.Visible = False
            FORMMenus.tsbPan.Visible = False
            FORMMenus.tb_Workspace_Find.Visible = False
            FORMMenus.tb_Workspace_LastView.Visible = False
            FORMMenus.tb_Output_SuggestPump.Visible = False
            FORMMenus.tb_Output_GenerateOptimizedScenario.Visible = False
            FORMMDIControls.rbOverview.Visible = False

        End If

        ' Each window applies its own SetToolBeginGroup flags across the toolbars. A link not
        ' named in the current window's case keeps the flag set by whichever window last touched
        ' it.
        Select Case PrimaryWindow
            Case PrimaryWindowEnum.WORKSPACE_WINDOW

                'change toolbars
                UpdateWorkspaceZoomMenu()
                SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_Excel_Importlink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.ts_View_SelectLink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculatorlink, False)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelChecklink, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControllink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatuslink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clearlink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalPipeEditlink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalJunctionEditlink, False)

                ' The energy-cost flag depends only on the cost calculation mode and is set the
                ' same way in all five windows: False in full-cost mode, True otherwise.
                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, True)
                End If
                ' The viewer build sets extra flags on links such as bill of materials, groups,
                ' output language and checklist. The checklist flag is False in the workspace but
                ' True in the model data, output and graph windows.
                If ViewerVersion Then
                    SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_BillOfMaterialslink, True)
                    SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_Groupslink, True)
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguagelink, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklistlink, False)
                End If
                ' The Delete caption is set only here and in the visual report case. Switching to
                ' the model data, output or graph window keeps whichever caption was set last.
                FORMMenus.tb_Edit_Delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Delete", "", "", "", "")
                ' UpdateStaticEditMenus is called only for the workspace and model data windows.
                UpdateStaticEditMenus()
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_Excel_Importlink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculatorlink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelChecklink, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControllink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatuslink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clearlink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalPipeEditlink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_GlobalJunctionEditlink, False)

                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, True)
                End If
                If ViewerVersion Then
                    SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_BillOfMaterialslink, True)
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguagelink, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklistlink, True)
                End If
                UpdateStaticEditMenus()
            ' The output window does not set flags for the Excel import or global pipe and
            ' junction edit links, so those keep their earlier values.
            Case PrimaryWindowEnum.OUTPUT_WINDOW


                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculatorlink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelChecklink, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControllink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatuslink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clearlink, True)
                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, True)
                End If
                If ViewerVersion Then
                    ' In the viewer build the output window flags the save-output link, where the
                    ' graph window flags the save-graph link.
                    SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_saveOutputlink, True)
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguagelink, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklistlink, True)
                End If
            Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW

                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculatorlink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelChecklink, False)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControllink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatuslink, True)
                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clearlink, True)
                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, True)
                End If

                If ViewerVersion Then
                    SetToolBeginGroup(FORMMenus.tb_File, FORMMenus.tb_File_savegraphaslink, True)
                    SetToolBeginGroup(FORMMenus.tb_Options, FORMMenus.tb_Options_OutputLanguagelink, True)
                    SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Checklistlink, True)
                End If
            Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                ' UpdateVisualReportZoomMenu restores zoom state for this window after the reset
                ' at the top. The Delete caption then switches to the annotation wording.
                UpdateVisualReportZoomMenu()
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_Calculatorlink, True)
                SetToolBeginGroup(FORMMenus.tb_Arrange, FORMMenus.tb_Analysis_SolutionControllink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ShowObjectStatuslink, True)
                SetToolBeginGroup(FORMMenus.tb_View, FORMMenus.tb_View_ExtendedModelChecklink, False)

                SetToolBeginGroup(FORMMenus.tb_Edit, FORMMenus.tb_Edit_clearlink, True)
                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, False)
                Else
                    SetToolBeginGroup(FORMMenus.tb_Database, FORMMenus.tb_Database_EnergyCostlink, True)
                End If
                FORMMenus.tb_Edit_Delete.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Delete Annotation", "", "", "", "")
        End Select

        ' These two calls run after the per-window case for every window, including values that
        ' match no case.
        UpdateEditMenus()

        ChangeVisibleToolbars()

        ' Any exception inside this block is caught and ignored. A failure in SetMenuAndToolbar
        ' therefore skips the special-condition and search updates that follow, but MenuIndex and
        ' the dock panel below are still set.
        Try

            ' The menus are tailored to a single object only when exactly one object of one kind
            ' is selected. The selection arrays are read from index 1. A mixed or multiple
            ' selection calls nothing here.
            If NumberSelectedJunctions = 1 And NumberSelectedPipes = 0 And NumberSelectedAnnotations = 0 Then
                SetMenuAndToolbar(objtypesEnum.objtypeJct, SelectJctArray(1), -1)
            ElseIf NumberSelectedJunctions = 0 And NumberSelectedPipes = 1 And NumberSelectedAnnotations = 0 Then
                SetMenuAndToolbar(objtypesEnum.objtypePipe, SelectPipeArray(1), -1)
            ElseIf NumberSelectedJunctions = 0 And NumberSelectedPipes = 0 And NumberSelectedAnnotations = 1 Then
                SetMenuAndToolbar(objtypesEnum.objtypeAnnotation, SelectAnnotationArray(1), -1)
            End If


            ' ScanSC becomes True if any selected junction or pipe has a SpecialCondition above
            ' zero.
            Dim ScanSC As Boolean = False

            For i As Integer = 1 To NumberSelectedJunctions
                If JctObj(SelectJctArray(i)).SpecialCondition > 0 Then
                    ScanSC = True
                    Exit For
                End If
            Next

            ' Pipes are scanned only when no selected junction matched. Annotations are never
            ' checked.
            If ScanSC Then

            Else
                For i As Integer = 1 To NumberSelectedPipes
                    If PipeObj(SelectPipeArray(i)).SpecialCondition > 0 Then
                        ScanSC = True
                        Exit For
                    End If
                Next
            End If

            ' Both special-condition commands get the same pressed state. For example, two
            ' selected pipes where the second has SpecialCondition 2 press both commands.
            If ScanSC Then
                FORMMenus.tb_Edit_specialconditions.Pressed = True
                FORMMenus.tb_Workspace_spec_cond.Pressed = True
            Else
                FORMMenus.tb_Edit_specialconditions.Pressed = False
                FORMMenus.tb_Workspace_spec_cond.Pressed = False
            End If
            ' The special-conditions caption is re-read from the language table on every call,
            ' whatever the window.
            FORMMenus.tb_Edit_specialconditions.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Specia&l Conditions", "", "", "", "")

            FORMMDI.SearchUC.Enabled = True
            ' The combo's enabled state comes from FORMMDI.PrimaryWindowActive, not from the
            ' PrimaryWindow parameter. If the two differ, the combo follows the form's value.
            Select Case FORMMDI.PrimaryWindowActive
                Case PrimaryWindowEnum.WORKSPACE_WINDOW
                    FORMMDI.SearchUC.C1Combo1.Enabled = True
                Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                    FORMMDI.SearchUC.C1Combo1.Enabled = False
                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    FORMMDI.SearchUC.C1Combo1.Enabled = True
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    FORMMDI.SearchUC.C1Combo1.Enabled = True
                Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                    FORMMDI.SearchUC.C1Combo1.Enabled = False
            End Select

        Catch ex As Exception

        End Try

        ' MenuIndex is recorded only after the menu work above is done. The exception handler does
        ' not prevent this.
        FORMMDI.MenuIndex = PrimaryWindow
        FORMMDI.tb_graphAllLink.Command = FORMGraph.cmGraph

        ' The dock panel is shown only when automated sizing is used somewhere and APS or ANS is
        ' enabled; otherwise it is hidden.
        If IsAutomatedSizingUsedAny() And (APSEnabled Or ANSEnabled) Then
            FORMMDI.DockLayer.DockPanel6.Visibility = DockVisibility.Visible
        Else
            FORMMDI.DockLayer.DockPanel6.Visibility = DockVisibility.Hidden
        End If

    End Sub

End Module
