' Works out a visibility code for one menu or toolbar command link. The code depends on the
' command's name, the active primary window, the edition flags, the enabled modules, and the
' current model and selection state. The result starts at 0, and one branch of a large Select Case
' on the command name may set it to 1 or -1. In the quick-easy NFPA access mode, a final pass then
' overrides the answer for commands linked on the Analysis menu. Most branches only read global
' state, but the network-license item and the three graph-generation items also change FORMMenus
' commands: checked state, captions, child links, delimiters, and the selected-tag globals. Apart
' from these changes, the function only returns the code and does not apply it to any menu itself.
#Region "Imports"
Imports System.IO
Imports System.Math
Imports System.Security.Permissions
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports AFT
#End Region

Partial Module PRIMARY

    'This function is called every time we need to make sure that we should hide or show a specific tool bar
    Private Function CheckToolVisible(ByRef PrimaryWindowIndex As Integer, ByRef ToolIndex As C1CommandLink) As Integer
        ' The result starts at 0 and stays 0 in two cases: a command name matches no Case, or the
        ' matching Case's conditions all fail. Branches mostly set 1 for items that ignore which
        ' primary window is active. They mostly set -1 for items tied to the window index, the
        ' selection or an enabled module. Both 1 and -1 are nonzero, so callers can tell either
        ' apart from 0.
        CheckToolVisible = 0
        Dim IsScenarioReadOnly As Boolean
        If COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then IsScenarioReadOnly = True Else IsScenarioReadOnly = False
        ' These locals are used only by the profile-graph branch further down, where they are
        ' handed to FindFlowPath. The two arrays are declared without bounds, so they start
        ' unallocated.
        Dim strFlowPath As String
        Dim numPipesorJcts As Integer
        Dim FlowPathSeqList() As Integer
        Dim FlowPathPipeIDList() As Integer

        'File Group
        Select Case ToolIndex.Command.Name
            ' Each Case compares the command's Name with a FORMMenus command's Name at run time.
            ' Only the first matching Case runs. New-file is offered to every edition except the
            ' viewer, whatever window is active.
            Case FORMMenus.tb_File_new.Name
                If Not ViewerVersion Then CheckToolVisible = 1
            Case FORMMenus.tb_File_open.Name
                CheckToolVisible = 1
            ' GIS import needs both a non-viewer edition and a complexity level below 100. For
            ' example, a full edition at complexity level 100 or above gets 0 here.
            Case FORMMenus.tb_File_GISImport.Name
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_File_importGraphData.Name
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                ' Importing graph data is tied to the graph window. With any other window active,
                ' in the viewer, or at complexity 100 and up, the result stays 0.
                Select Case PrimaryWindowIndex
                   Case PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1
                End Select
                End If
            Case FORMMenus.tb_File_save.Name
                ' Saving the model is refused only by the viewer test, with no window or
                ' complexity condition.
                If Not ViewerVersion Then
                    CheckToolVisible = 1

                End If
            Case FORMMenus.tb_File_saveas.Name
                If Not ViewerVersion Then CheckToolVisible = 1

            Case FORMMenus.tb_File_SaveInput.Name
                ' The save-input, save-output, save-graph and export items share one pattern. A
                ' nested Select on the window index sets -1 only when the active window holds the
                ' content the item acts on; with any other window active they return 0.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryModelData
                        CheckToolVisible = -1

                End Select
            Case FORMMenus.tb_File_saveOutput.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_File_saveoutputas.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1

                End Select
            Case FORMMenus.tb_File_savegraphas.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1

                End Select
            Case FORMMenus.tb_File_savegraphdataas.Name
                Select Case PrimaryWindowIndex

                    Case PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_File_exportoutput.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_File_merge.Name
                ' Merge needs all three conditions at once: a non-viewer edition, complexity below
                ' 100, and the workspace as the active window.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex

                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_File_print.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_File_PrintPreViewSpecial.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_File_printsetup.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_File_startBatchRun.Name
                ' Batch runs are gated by edition and complexity only, and the active window plays
                ' no part.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_File_BillOfMaterials.Name
                ' The bill of materials has a complexity gate but no viewer test, so the viewer
                ' can reach it.
                If GlobalMod.ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_File_ExportPicture.Name
                ' Picture export applies to the two graphical windows, the workspace and the
                ' visual report.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_File_LoadBackgroundPicture.Name
                ' Loading a background picture changes the workspace, so it needs a non-viewer
                ' edition as well as the workspace window.
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.ts_sm_Smart_Plant.Name
                ' In every path through this branch the result stays 0, because the inner
                ' workspace Case assigns nothing. The match still ends the Select for this
                ' command.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                    End Select
                End If
            Case FORMMenus.tb_File_Previous1.Name, FORMMenus.tb_File_Previous2.Name, FORMMenus.tb_File_Previous3.Name, FORMMenus.tb_File_Previous4.Name
                ' The four recent-file slots share one branch that tests the link's own caption
                ' rather than its command. A slot whose text still contains "Recent File" returns
                ' 0, and any other caption returns -1. String.Contains is case-sensitive, so a
                ' caption holding "recent file" in lower case counts as a real entry.
                If ToolIndex.Text.Contains("Recent File") Then
                    CheckToolVisible = 0
                Else
                    CheckToolVisible = -1
                End If
            Case FORMMenus.tb_File_exit.Name
                CheckToolVisible = 1


            Case FORMMenus.tb_File_Excel_Import.Name
                ' Excel import is offered from both the workspace and the model data window, but
                ' only in a non-viewer edition below complexity 100.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryModelData
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_File_Export_PDF.Name
                ' PDF export is set to 1 without any edition, complexity or window test.
                CheckToolVisible = 1

            Case FORMMenus.tb_File_saveoutputas.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryModelData
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.tb_File_ExportInput.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryModelData
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.tb_File_PrintNFPA.Name
                ' NFPA printing is held at 0 here whatever the edition or window.
                CheckToolVisible = 0

                'Edit Group
            Case FORMMenus.tb_Edit_Undo.Name
                ' Undo changes the model, so it needs a non-viewer edition as well as the
                ' workspace.
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If


            Case FORMMenus.tb_Edit_Cut.Name
                ' Cut follows the same rule as undo: not the viewer, and the workspace active.
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex

                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If


            Case FORMMenus.tb_Edit_Copy.Name
                ' Copy is split by window. In the workspace it needs a non-viewer edition. In the
                ' model data, output and graph windows it is offered even in the viewer, since
                ' copying from those tables does not change the model.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        If Not ViewerVersion Then
                            CheckToolVisible = -1

                        End If

                    Case PrimaryEnum.PrimaryModelData, PrimaryEnum.PrimaryOutput, PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1

                End Select


            ' The Edit-menu paste and the workspace paste share one Case, so for a given window
            ' index both entries get the same answer.
            Case FORMMenus.tb_Edit_Paste.Name, FORMMenus.tb_Workspace_Paste.Name
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If


            Case FORMMenus.tb_Edit_Delete.Name
                ' Delete is also allowed from the visual report, unlike cut and paste, which are
                ' workspace only.
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                            CheckToolVisible = -1
                    End Select
                End If

            ' The Edit-menu duplicate and the tb_P duplicate share this branch and its viewer and
            ' workspace tests.
            Case FORMMenus.tb_Edit_Duplicate.Name, FORMMenus.tb_P_Duplicate.Name
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Edit_SelectAll.Name
                ' Select-all and select-special have no viewer test, because selecting does not
                ' change the model.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Edit_SelectSpecial.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.ts_sm_Edit_Flow_Path.Name
                ' The flow-path submenu has a complexity gate but no viewer test.
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Edit_specialconditions.Name
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If


            Case FORMMenus.ts_sm_Edit_Groups.Name
                ' The groups submenu follows the same complexity-and-workspace rule as the
                ' flow-path submenu.
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.ts_sm_Renumber.Name
                ' Renumbering from the submenu needs a non-viewer edition below complexity 100 and
                ' the workspace.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Edit_GlobalPipeEdit.Name
                ' Global pipe editing works from both the workspace and the model data window,
                ' outside the viewer.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryModelData
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.ts_sm_Edit_Global_Junction.Name
                ' Global junction editing uses the same two windows and viewer test as global pipe
                ' editing.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex

                        Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryModelData
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Edit_TransferResultsToInitial.Name
                ' Transferring results to initial values is tied to the output window, where
                ' results are shown, and is refused in the viewer.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryOutput
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Edit_clear.Name
                ' Clear is set to 1 in any window, unless the viewer flag is set.
                If Not ViewerVersion Then
                    CheckToolVisible = 1
                End If

            Case FORMMenus.tb_Edit_CopyGraphics.Name
                ' Copying graphics applies to the workspace and the visual report.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.tb_Edit_DuplicateSpecial.Name
                ' Duplicate-special adds the complexity gate that plain duplicate lacks.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Edit_CreateAnnotation.Name
                ' Creating an annotation is tied to the visual report window rather than the
                ' workspace.
                If Not ViewerVersion Then

                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryVisualReport
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Edit_SelectLinkedPipes.Name

                'This option only appears in the drop down menu if there is a linked pipe or linked junction selected
                If IsAutomatedSizingUsedAny() Then
                    ' IsAutomatedSizingUsedAny is called before the window test, so it runs
                    ' whichever window is active. The result is -1 only when that call is true and
                    ' the workspace is active.
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Edit_CopyData.Name
                ' Copying graph data is tied to the graph window and has no viewer test.
                Select Case PrimaryWindowIndex

                    Case PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Edit_SelectLastSelection.Name
                ' Select-last-selection needs complexity below 100 and the workspace.
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Edit_SFP_PipesOnly.Name, FORMMenus.tb_Edit_SFP_JunctionsOnly.Name, FORMMenus.tb_Edit_SFP_AllObjectsExcluding.Name, FORMMenus.tb_Edit_SFP_AllObjectsIncluding.Name
                ' The four select-flow-path variants share one workspace-only branch with no
                ' edition or complexity gate.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.ts_P_Edit_Flow_Path.Name
                ' The context-menu flow-path item adds a selection test. With the workspace active
                ' it returns -1 only when NumberSelectedPipes is above 0; with no pipes selected
                ' it stays 0.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        If NumberSelectedPipes > 0 Then CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Edit_CustomIcon.Name
                ' The Edit-menu custom icon item needs only the workspace. The tb_P version below
                ' also needs at least one selected junction.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_P_CustomIcon.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        ' The count tested here is NumberSelectedJunctions, so selecting pipes
                        ' alone leaves this context item at 0.
                        If NumberSelectedJunctions > 0 Then CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Edit_GroupSelect.Name, FORMMenus.tb_Edit_GroupCreate.Name, FORMMenus.tb_Edit_GroupManager.Name
                ' Group select, create and manager share a workspace-only answer.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Edit_GroupFluids.Name
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            ' Group fluids is shown only when the system's VariableProperties
                            ' equals the group-fluids value, the workspace is active, and the
                            ' edition is not the viewer. Any other property mode leaves 0.
                            If COMPDATA.SystemData.VariableProperties = VariablePropEnum.VariablePropGroupFluids Then CheckToolVisible = -1

                    End Select
                End If
            Case FORMMenus.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Name
                If Not ViewerVersion Then
                    ' The current-junction global edit is limited to the workspace, unlike the
                    ' common-junction edit below, which also allows the model data window.
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.TB_EDIT_GLOBALJCTCOMMON.Name
                If Not ViewerVersion Then
                    'TTS#2764
                    Select Case PrimaryWindowIndex
                        ' Common global junction editing covers the workspace and the model data
                        ' window, matching the global pipe edit.
                        Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryModelData
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Edit_RenumberAutomatic.Name
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    ' The three renumber entries use an If on the window index instead of a nested
                    ' Select. The effect is the same: -1 only in the workspace, and only for a
                    ' non-viewer edition below complexity 100.
                    If PrimaryWindowIndex = PrimaryEnum.PrimaryWorkspace Then
                        CheckToolVisible = -1
                    End If
                End If

            Case FORMMenus.tb_Edit_RenumberWizard.Name
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    If PrimaryWindowIndex = PrimaryEnum.PrimaryWorkspace Then
                        CheckToolVisible = -1
                    End If
                End If
            Case FORMMenus.tb_Edit_RenumberIncrement.Name
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    If PrimaryWindowIndex = PrimaryEnum.PrimaryWorkspace Then
                        CheckToolVisible = -1

                    End If
                End If
            Case FORMMenus.tb_View_ScenarioManager.Name
                ' The scenario manager depends only on complexity, not on edition or window.
                If GlobalMod.ComplexityLevel < 100 Then CheckToolVisible = 1

            Case FORMMenus.tb_View_VisualReportControl.Name
                ' Each of these view controls belongs to one window. They return -1 only while
                ' that window is active.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_ModelDataControl.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryModelData
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_SelectGraphData.Name
                Select Case PrimaryWindowIndex

                    Case PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_WorkspaceSize.Name
                ' Changing the workspace size is refused in the viewer even though it only affects
                ' the view.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_View_ShowMap.Name
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_View_DisplayPipesAndJunctions.Name
                ' Displaying pipes and junctions needs all three gates: not the viewer, complexity
                ' below 100, and the workspace.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.ts_sm_View_Zoom.Name
                ' The zoom submenu serves both graphical windows.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.ts_View_Select.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.ts_View_Pan.Name
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.ts_sm_View_Show.Name
                ' The show submenu serves the two table windows, model data and output.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryModelData, PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.tb_View_PrintFormatInput.Name
                ' Print-format input belongs to the model data window, and print-format output to
                ' the output window.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryModelData
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_PrintFormatOutput.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.tb_View_ShowObjectStatus.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_ExtendedModelCheck.Name
                ' The extended model check is independent of the active window but needs a
                ' non-viewer edition below complexity 100.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_View_Checklist.Name
                ' The checklist is set to 1 unconditionally.
                CheckToolVisible = 1

            Case FORMMenus.tb_View_FlowTotal.Name
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            ' The View-menu find and the workspace find share one answer.
            Case FORMMenus.tb_View_Find.Name, FORMMenus.tb_Workspace_Find.Name
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_View_Calculator.Name
                ' The calculator is window-independent, with the usual edition and complexity
                ' gates.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.ts_sm_View_Bookmarks.Name
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_View_Last.Name
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_View_ZoomIn.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_ZoomOut.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_LastScenario.Name
                ' Jumping back to the last scenario depends only on complexity.
                If GlobalMod.ComplexityLevel < 100 Then CheckToolVisible = 1
            Case FORMMenus.tb_View_GenerateDisconnectScenario.Name
                ' Generating a disconnect scenario is tied to the output window and needs a
                ' non-viewer edition below complexity 100.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryOutput
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_View_AnnotationManager.Name
                ' The annotation manager serves both graphical windows at complexity below 100.
                If GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_View_ListUndefined.Name, FORMMenus.tb_Workspace_ListUndefinedObjects.Name
                ' The View-menu and workspace list-undefined entries share a workspace-only
                ' answer.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_View_GSCManager.Name
                ' CInt turns a Boolean True into -1 and False into 0, so with GSCEnabled True the
                ' result is -1 and with it False the result is 0. The GSC analysis submenu and the
                ' use and ignore items below follow the same rule.
                CheckToolVisible = CInt(GSCEnabled)
            Case FORMMenus.tb_View_CostAppManager.Name
                If GlobalMod.ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_View_CostSummary.Name
                If GlobalMod.ComplexityLevel < 100 Then CheckToolVisible = 1
            ' Six fixed and custom zoom levels share one branch for the workspace and the visual
            ' report.
            Case FORMMenus.tb_View_ZoomNormal.Name, FORMMenus.tb_View_Zoom75.Name, FORMMenus.tb_View_Zoom50.Name, FORMMenus.tb_View_Zoom25.Name, FORMMenus.tb_View_ZoomFit.Name, FORMMenus.tb_View_ZoomCustom.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.TB_VIEW_SHOWDATA_ALL.Name, FORMMenus.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Name, FORMMenus.TB_VIEW_SHOWDATA_PIPES.Name, FORMMenus.TB_VIEW_SHOWDATA_JUNCTIONS.Name, FORMMenus.TB_VIEW_SHOWDATA_GENERAL.Name
                ' The five show-data variants are offered in the output and model data windows.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput, PrimaryEnum.PrimaryModelData
                        CheckToolVisible = -1
                End Select

                'View Bookmarks Group
            Case FORMMenus.TB_VIEW_BOOKMARK_SET.Name, FORMMenus.TB_VIEW_BOOKMARK_DELETE.Name, FORMMenus.TB_VIEW_BOOKMARK_DELETEALL.Name, FORMMenus.TB_VIEW_BOOKMARK_NEXT.Name, FORMMenus.TB_VIEW_BOOKMARK_PREVIOUS.Name
                ' All bookmark commands share a workspace-only answer with no edition gate.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Analysis_SolutionControl.Name
                ' Solution control, output control and system properties are set to 1 without
                ' conditions.
                CheckToolVisible = 1

            Case FORMMenus.tb_View_OutputControl.Name
                CheckToolVisible = 1

            Case FORMMenus.tb_Analysis_SystemProperties.Name
                CheckToolVisible = 1

            Case FORMMenus.tb_Analysis_OptimizationControl.Name
                ' Optimization control is driven by module flags rather than by the window. It is
                ' -1 when either APSEnabled or ANSEnabled is set, and 0 when both are clear.
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1

            Case FORMMenus.ts_sm_Analysis_AutoSize.Name, FORMMenus.tb_Analysis_AutoSize_SinglePipeline.Name, FORMMenus.tb_Analysis_AutoSize_Network.Name, FORMMenus.tb_Analysis_AutoSize_NotUsed.Name
                ' The auto-size submenu and its entries use the same module-flag test as
                ' optimization control.
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1

            Case FORMMenus.ts_sm_Analysis_NFPAConfig.Name, FORMMenus.tb_Analysis_NFPAConfig_Disabled.Name, FORMMenus.tb_Analysis_NFPAConfig_Exhaustive.Name
                ' The NFPA configuration items are set to 0 here. The quick-easy pass after the
                ' Select may still raise the submenu and its Disabled and Exhaustive entries to -1
                ' when they are linked on the Analysis menu.
                CheckToolVisible = 0
            Case FORMMenus.tb_Analysis_NFPAConfig_Quick.Name
                CheckToolVisible = 0
            Case FORMMenus.tb_Analysis_RunModel.Name
                ' Run Model is set to 1 here, and the quick-easy pass can turn it into -1 when it
                ' is linked on the Analysis menu.
                CheckToolVisible = 1
            ' These Cases have no body, so they match their command and leave the result at 0.
            Case FORMMenus.ts_sm_Analysis_Type.Name
            Case FORMMenus.tb_tools_Integration_Query.Name
            Case FORMMenus.tb_Analysis_TransientControl.Name
            Case FORMMenus.tb_Analysis_PulsationSetup.Name

            Case FORMMenus.ts_sm_Analysis_GSC.Name
                ' Like the GSC manager, the GSC analysis submenu follows CInt(GSCEnabled), so it
                ' gives -1 or 0.
                CheckToolVisible = CInt(GSCEnabled)

            Case FORMMenus.tb_Analysis_CostSettings.Name
                ' Cost settings invert the module flags: with APS or ANS enabled the item returns
                ' 0, otherwise 1.
                If APSEnabled Or ANSEnabled Then
                    CheckToolVisible = 0
                Else : CheckToolVisible = 1
                End If
            Case FORMMenus.tb_Analysis_Transient.Name
            Case FORMMenus.tb_Analysis_Steady.Name
            Case FORMMenus.tb_Analysis_GSC_USE.Name
                CheckToolVisible = CInt(GSCEnabled)
            Case FORMMenus.tb_Analysis_GSC_Ignore.Name
                CheckToolVisible = CInt(GSCEnabled)
            Case FORMMenus.ts_sm_Analysis_CostCalc.Name, FORMMenus.tb_Analysis_Cost_Calculate.Name, FORMMenus.tb_Analysis_Cost_PumpEnergy.Name, FORMMenus.tb_Analysis_Cost_DontCalc.Name
                ' The cost-calculation submenu and its three entries first take the same inverted
                ' module test as cost settings.
                If APSEnabled Or ANSEnabled Then
                    CheckToolVisible = 0
                Else : CheckToolVisible = 1
                End If
                ' This check runs after the module test and only for the Calculate entry, so it
                ' can lower a 1 to 0 but never raise a value. For example, with neither module
                ' enabled and complexity 100, Calculate ends as 0 while the pump-energy and
                ' don't-calculate entries stay 1.
                If ComplexityLevel >= 100 And ToolIndex.Command.Name = FORMMenus.tb_Analysis_Cost_Calculate.Name Then
                    CheckToolVisible = 0
                End If

            Case FORMMenus.tb_Optimization_OpenSizePanel.Name
                ' Each optimization panel and parameter item returns -1 whenever either
                ' optimization module flag is set, whichever window is active.
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1
            Case FORMMenus.tb_Optimization_PipeParameters.Name
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1
            Case FORMMenus.tb_Optimization_PumpParameters.Name
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1
            Case FORMMenus.tb_Optimization_ControlValveParameters.Name
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1
            Case FORMMenus.tb_Optimization_GeneralJunctionParameters.Name
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1

            Case FORMMenus.tb_Sizing_Summary.Name
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1

            Case FORMMenus.tb_Optimization_Linking.Name
                ' Linking and link colouring follow the same module-flag test as the other
                ' optimization items.
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1
            Case FORMMenus.tb_Optimization_ColorLinks.Name
                If APSEnabled Or ANSEnabled Then CheckToolVisible = -1
            Case FORMMenus.tb_Database_AddComponent.Name
                ' Adding a component from this branch requires a non-viewer edition and the
                ' workspace.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Database_ComponentBrowse.Name
                ' The component browser and the fluid, material and insulation editors are set to
                ' 1 without conditions.
                CheckToolVisible = 1

            Case FORMMenus.tb_Database_AddComponent.Name
                If Not ViewerVersion Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_Database_FluidEdit.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Database_MaterialEdit.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Database_InsulationEdit.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Database_DatabaseManager.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Database_CreatedCostDB.Name
                ' The answer from Optimization.ShowFullCostInfo goes through CInt. A Boolean True
                ' becomes -1 and False becomes 0, the same codes the GSC items use.
                CheckToolVisible = CInt(Optimization.ShowFullCostInfo())
            Case FORMMenus.tb_Database_ReviewContent.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Database_Reinitialize.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Database_SuggestPump.Name
                ' Suggesting a pump is tied to the output window, outside the viewer.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryOutput
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.ts_sm_Database_Kbase.Name, FORMMenus.tb_Database_KbaseBuild.Name, FORMMenus.tb_Database_KbaseDelete.Name, FORMMenus.tb_Database_KbaseRead.Name, FORMMenus.tb_Database_KbaseValidate.Name, FORMMenus.tb_Database_KbaseEdit.Name
                ' The Kbase submenu and its entries need a non-viewer edition, DemoType equal to
                ' DemoNone, and KbaseLaunch set. Any demo type leaves 0.
                If Not ViewerVersion Then
                    If DemoType = DemoEnum.DemoNone And KbaseLaunch Then
                        CheckToolVisible = -1

                    End If
                End If
            Case FORMMenus.tb_Database_EnergyCost.Name
                ' Energy cost follows the calculation mode held on FORMMDI: do-not-calculate gives
                ' 0 and any other mode gives -1. Edition and window are not consulted.
                If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc Then
                    CheckToolVisible = 0
                Else
                    CheckToolVisible = -1
                End If

            Case FORMMenus.tb_Database_Fittings_Losses.Name
                CheckToolVisible = 1

            Case FORMMenus.ts_sm_Arrange_Primary_Windows.Name
                CheckToolVisible = 1 'Normally appears on Window menu only.
            Case FORMMenus.ToggleDockScenarioTab.Name
                ' Toggling the docked scenario tab is set to 1 without conditions.
                CheckToolVisible = 1

            Case FORMMenus.tb_Arrange_SortTables.Name
                ' Sorting tables applies only to the output window.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Arrange_RotateIconRight.Name, FORMMenus.tb_Arrange_RotateIconLeft.Name
                ' Rotating icons changes the layout, so it needs a non-viewer edition and the
                ' workspace.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.ts_sm_Arrange_Objects.Name
                ' Arranging objects, scaling or flipping the workspace, resetting labels and
                ' locking each require a non-viewer edition and the workspace.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Arrange_ScaleFlipWorkspace.Name
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Arrange_ResetLabels.Name
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Arrange_lock.Name
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_MANAGER.Name
                ' The segment-pipe manager uses the same viewer and workspace rule as the other
                ' arrange items.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Arrange_ReverseDirection.Name
                ' Reversing direction changes pipe data, so the viewer is excluded.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Arrange_SetLocationsToParent.Name
                ' Setting locations to parent adds the complexity gate on top of the viewer and
                ' workspace tests.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If


            Case FORMMenus.tb_Arrange_RotateSelectionRight.Name, FORMMenus.tb_Arrange_RotateSelectionLeft.Name
                ' Rotating a selection uses the same gates as rotating icons.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.TB_WindowReset.Name, FORMMenus.tb_windowTile4.Name
                ' The window reset, tile, vertical and horizontal layouts are set to 1 without
                ' conditions.
                CheckToolVisible = 1
            Case FORMMenus.TB_WindowVert2.Name, FORMMenus.TB_WindowVert3.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_WindowHorz2.Name, FORMMenus.tb_WindowHorz3.Name
                CheckToolVisible = 1


            Case FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Name
                ' Saving window positions on exit is set to 1 without conditions.
                CheckToolVisible = 1

            Case FORMMenus.ts_Arrange_Align_Both.Name, FORMMenus.ts_Arrange_Align_Junctions.Name, FORMMenus.ts_Arrange_Align_Pipes.Name
                ' The three align variants share the viewer and workspace rule.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.ts_P_Arrange_Objects.Name
                ' The context-menu arrange item also needs at least one selected pipe.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            If NumberSelectedPipes > 0 Then
                                CheckToolVisible = -1
                            End If
                    End Select
                End If

                'Arrange-> Segment pipes
            Case FORMMenus.ts_P_Arrange_Segments.Name
                ' The context-menu segment item needs selected pipes and the workspace but has no
                ' viewer test.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        If NumberSelectedPipes > 0 Then
                            CheckToolVisible = -1
                        End If
                End Select
            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Name, FORMMenus.ts_sm_Arrange_Segments.Name
                ' The segment add, remove and submenu entries from the Arrange menu need a
                ' non-viewer edition and the workspace, with no selection test.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Arrange_SnaptoGrid.Name
                ' Snap-to-grid requires a non-viewer edition and the workspace.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.tb_Arrange_Orthogonal.Name, FORMMenus.tb_Arrange_OrthogonalizeSelected.Name, FORMMenus.tb_Arrange_FlipVertex.Name, FORMMenus.tb_Arrange_Isometric.Name
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            ' Within the workspace, the Isometric entry follows ShowIsoGrid while
                            ' the other three get -1. For example, in a full edition below
                            ' complexity 100, Orthogonal returns -1 whatever ShowIsoGrid is, while
                            ' Isometric returns -1 only when ShowIsoGrid is True and 0 when it is
                            ' False.
                            If ToolIndex.Command.Name = FORMMenus.tb_Arrange_Isometric.Name Then
                                If ShowIsoGrid Then CheckToolVisible = -1 Else CheckToolVisible = 0
                            Else : CheckToolVisible = -1
                            End If
                    End Select
                End If
            Case FORMMenus.tb_Arrange_ShowGrid.Name
                ' Showing the grid is workspace-only with no edition gate.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Options_ParameterandUnitPreferences.Name
                ' Parameter and unit preferences are set to 1 in every window.
                CheckToolVisible = 1

            Case FORMMenus.tb_Options_WorkspacePreferences.Name
                ' Workspace preferences need only the workspace, while toolbox preferences below
                ' also exclude the viewer.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Options_ToolboxPreferences.Name
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1
                    End Select
                End If

            Case FORMMenus.tb_Tools_Options.Name
                ' Tools options are set to 1 in any window outside the viewer.
                If Not ViewerVersion Then
                    CheckToolVisible = 1
                End If

            Case FORMMenus.tb_Tools_NFPAOptions.Name
                ' NFPA options need two things: the access preference must not be unavailable, and
                ' the current FORMMDI.NFPAMode must be exhaustive. Only then is the result -1;
                ' either failure gives 0.
                If COMPDATA.GeneralPref.NFPAAccessMode = NFPAmodeEnum.NFPAmodeUnavailable Then
                    CheckToolVisible = 0
                Else : If FORMMDI.NFPAMode = NFPAmodeEnum.NFPAmodeExhaustive Then
                        CheckToolVisible = -1
                    Else : CheckToolVisible = 0
                    End If
                End If

            Case FORMMenus.tb_Options_CustomizeGraph.Name
                ' Customizing the graph is tied to the graph window.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_Options_ToolbarCustomize.Name
                ' Both paths of this branch give 0, since the only assignment sets the value the
                ' result started with.
                If Not ViewerVersion Then
                    CheckToolVisible = 0
                End If
            Case FORMMenus.tb_Options_ToolbarandTooltips.Name
                ' The toolbar and tooltips item is set to 1 outside the viewer.
                If Not ViewerVersion Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_Options_Highlight.Name
                ' Highlighting applies only in the workspace.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.ts_sm_Options_Language.Name
                CheckToolVisible = 1

            Case FORMMenus.tb_GR_HotSpot.Name, FORMMenus.tb_GR_FormatDetail.Name, FORMMenus.tb_gr_FormatQuick.Name, FORMGraph.cmGraph.Name, FORMGraph.cmGraph.Name
                ' The graph hot-spot, format items and the graph context menu are tied to the
                ' graph window.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryGraph
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.tb_Gr_Label.Name
                ' The label and junction overlay items return -1 for every window and edition.
                CheckToolVisible = -1
            Case FORMMenus.tb_Gr_ShowJctOverlay.Name
                CheckToolVisible = -1

            Case FORMMenus.tb_Options_Modules.Name
                ' The modules option needs a non-viewer, non-demo edition.
                If Not ViewerVersion Then
                    If DemoType = DemoEnum.DemoNone Then
                        CheckToolVisible = -1
                    End If
                End If

            Case FORMMenus.tb_Options_language_English.Name To FORMMenus.tb_Options_language_UserSpecified.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Tools_DesignAlerts.Name
                ' Design alerts depend only on the complexity level.
                If ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If

                'Window menu
            Case FORMMenus.tb_Window_Workspace.Name, FORMMenus.tb_Window_ModelData.Name, FORMMenus.tb_Window_Output.Name, FORMMenus.tb_Window_GraphResults.Name, FORMMenus.tb_Window_VisualReport.Name
                ' The Window-menu entries for the five primary windows are set to 1 without
                ' conditions.
                CheckToolVisible = 1

                'Help popup
            Case FORMMenus.tb_Help_TechnicalSeminars.Name
                ' Technical seminars and the expert package are offered below complexity 100 only.
                If ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_Help_FlowExpertPackage.Name
                If ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_Help_VideoTutorial.Name
                ' These help and tutorial items are set to 1 without conditions.
                CheckToolVisible = 1
            Case FORMMenus.tb_Help_QuickStartGuide.Name
                CheckToolVisible = 1
            Case FORMMenus.ts_quickstartvideo.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Help_Contents.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Help_Overview.Name
                CheckToolVisible = 1

            Case FORMMenus.tb_Help_HowtoOrder.Name
                ' How-to-order reverses the usual gate. It returns -1 in a demo or in the viewer,
                ' and 0 in a full non-demo, non-viewer edition.
                If DemoType <> DemoEnum.DemoNone Or ViewerVersion Then
                    CheckToolVisible = -1
                End If


            Case FORMMenus.tb_Help_ChangeDemoOption.Name
                ' Changing the demo option needs a demo edition that is not the viewer.
                If Not ViewerVersion Then
                    If DemoType <> DemoEnum.DemoNone Then
                        CheckToolVisible = -1
                    End If
                End If


            Case FORMMenus.ts_sm_Examples.Name
                ' The examples submenu is hidden from the viewer.
                If Not ViewerVersion Then
                    CheckToolVisible = 1
                End If

            Case FORMMenus.tb_Help_About.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Help_Bug.Name
                ' The bug-report item is held at 0.
                CheckToolVisible = 0
            Case FORMMenus.tb_Help_OptAssistant.Name
                ' The optimization assistant uses 1 rather than -1 and depends only on
                ' IsAutomatedSizingUsedAny.
                If IsAutomatedSizingUsedAny() Then CheckToolVisible = 1
            Case FORMMenus.tb_Help_Waterhammer_Assistant.Name
            Case FORMMenus.tb_Help_Keyboard.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Help_WebHome.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Help_WebSupport.Name
                ' Web support needs a non-viewer edition below complexity 100. The latest-release
                ' item below needs only a non-viewer edition.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then
                    CheckToolVisible = 1
                End If

            Case FORMMenus.tb_Help_WebLatest_Release.Name
                If Not ViewerVersion Then
                    CheckToolVisible = 1
                End If
            Case FORMMenus.tb_help_webSubscriptions.Name
                ' Web subscriptions use the same two gates as web support.
                If Not ViewerVersion And GlobalMod.ComplexityLevel < 100 Then CheckToolVisible = 1
                'User Guides.
            Case FORMMenus.ts_sm_User_Guides.Name, FORMMenus.tb_Help_UserGuides_Standard.Name, FORMMenus.tb_Help_UserGuides_Quick_Start.Name
                ' Not (DemoType <> DemoNone) is true exactly when DemoType equals DemoNone. The
                ' user-guide items therefore need a non-viewer, non-demo edition.
                If Not ViewerVersion And Not (DemoType <> DemoEnum.DemoNone) Then CheckToolVisible = -1
            Case FORMMenus.tb_Help_QuickStartGuide.Name
                CheckToolVisible = 1

            ' This Case and the other bodiless help Cases keep the result at 0.
            Case FORMMenus.tb_Help_UserGuides_Modules.Name
            Case FORMMenus.tb_Help_UserForum.Name
                ' The user forum item is held at 0.
                CheckToolVisible = 0

            Case FORMMenus.tb_Help_AFTBlog.Name
                CheckToolVisible = 1
            Case FORMMenus.tb_Help_UserGuides_SlurryModules.Name
            Case FORMMenus.tb_tool_KeepNetworkLicenseCheckedOut.Name
                ' The keep-license-checked-out item is considered only when at least one of the
                ' eight protection modes is set to e-license. These modes are the main one plus
                ' the GSC, SSL, PFA, XTS, ANS, APS and Chempak ones. With none of them set, it
                ' returns 0.
                If ProtectionMode = protectmodeEnum.protectmodeELicense Or ProtectionModeGSC = protectmodeEnum.protectmodeELicense Or ProtectionModeSSL = protectmodeEnum.protectmodeELicense Or ProtectionModePFA = protectmodeEnum.protectmodeELicense Or ProtectionModeXTS = protectmodeEnum.protectmodeELicense Or ProtectionModeANS = protectmodeEnum.protectmodeELicense Or ProtectionModeAPS = protectmodeEnum.protectmodeELicense Or ChempakProtectionMode = protectmodeEnum.protectmodeELicense Then
                    ' =========================================================================
                    ' Use elbLicense, elLicenseStandalone to hide/turn off this menu item.
                    ' =========================================================================
                    If elLicenseStandalone Then
                        ' A standalone e-license leaves this item at 0 and does not touch its
                        ' checked state.
                        CheckToolVisible = 0
                    Else
                        ' With a network e-license the item returns 1. Its Pressed and Checked
                        ' states are both copied from elNetowrkKeepCheckedOut, so the check mark
                        ' is refreshed whenever this branch is evaluated.
                        CheckToolVisible = 1
                        FORMMenus.tb_tool_KeepNetworkLicenseCheckedOut.Pressed = elNetowrkKeepCheckedOut
                        FORMMenus.tb_tool_KeepNetworkLicenseCheckedOut.Checked = elNetowrkKeepCheckedOut
                    End If
                Else
                    CheckToolVisible = 0
                End If
            Case FORMMenus.tb_tools_BandC.Name
                ' The tb_tools_BandC item follows ShowMisaVoMenu alone.
                If ShowMisaVoMenu Then CheckToolVisible = -1 Else CheckToolVisible = 0
            Case FORMMenus.tb_tool_ShowELicenseStatus.Name
                ' The license-status item uses the same eight-way e-license test as the
                ' keep-checked-out item. It returns -1 when any mode matches and 0 otherwise,
                ' without the standalone split.
                If ProtectionMode = protectmodeEnum.protectmodeELicense Or ProtectionModeGSC = protectmodeEnum.protectmodeELicense Or ProtectionModeSSL = protectmodeEnum.protectmodeELicense Or ProtectionModePFA = protectmodeEnum.protectmodeELicense _
                Or ProtectionModeXTS = protectmodeEnum.protectmodeELicense Or ProtectionModeANS = protectmodeEnum.protectmodeELicense Or ProtectionModeAPS = protectmodeEnum.protectmodeELicense Or ChempakProtectionMode = protectmodeEnum.protectmodeELicense Then
                    CheckToolVisible = -1
                Else
                    CheckToolVisible = 0
                End If

            Case FORMMenus.TB_OPENSPEC.Name
                ' Opening a spec is workspace-only.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.ts_Align.Name
                ' The align submenu requires a non-viewer edition and the workspace.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace
                            CheckToolVisible = -1

                    End Select
                End If
            Case FORMMenus.ts_Edit_Global.Name
                ' The global-edit submenu covers the workspace and the model data window, like the
                ' global pipe and junction edits it groups.
                If Not ViewerVersion Then
                    Select Case PrimaryWindowIndex
                        Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryModelData
                            CheckToolVisible = -1
                    End Select
                End If
            Case FORMMenus.TB_ZOOMHEADER_VR.Name
                ' The visual-report header, legend and font items are tied to the visual report
                ' window.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.TB_ZOOMWS.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.TB_SHOWHEADER_OP.Name
                ' The output header and show items are tied to the output window.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.tb_SHOWOP.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryOutput
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.TB_VR_LEGEND.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.TB_VR_FONTS.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.TB_VR_FONT_INC.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select

            Case FORMMenus.TB_VR_FONT_DEC.Name
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select
            Case FORMMenus.TB_ZOOM100.Name
                ' Zoom 100 serves both graphical windows.
                Select Case PrimaryWindowIndex
                    Case PrimaryEnum.PrimaryWorkspace, PrimaryEnum.PrimaryVisualReport
                        CheckToolVisible = -1
                End Select


            Case FORMMenus.tb_gr_GFWProfile.Name, FORMMenus.tb_gr_GFWTransientJunction.Name, FORMMenus.tb_gr_GFWTransientPipe.Name
                ' The three graph-generation items depend on results. When IsThereOutput is false
                ' nothing below runs, the result stays 0, and the delimiters keep their previous
                ' values.
                If COMPDATA.OutputData.IsThereOutput Then

                    ' The result is reset to 0 before the per-item tests, so an item whose
                    ' selection or analysis test fails returns 0.
                    CheckToolVisible = 0
                    Select Case ToolIndex.Command.Name
                        Case FORMMenus.tb_gr_GFWProfile.Name
                            If NumberSelectedPipes > 0 Then
                                ' The selected pipes' tags are stored in the shared
                                ' SelectedWSPipeInletTags global, so they stay available after
                                ' this call.
                                SelectedWSPipeInletTags = GetSelectedPipeTags()
                                ' The value passed is the upper index of the tag array, not its
                                ' length. With three pipes selected the array length is 3 and
                                ' numPipesorJcts is 2.
                                numPipesorJcts = SelectedWSPipeInletTags.Length - 1
                                strFlowPath = ""
                                ' FindFlowPath is called with strFlowPath set to an empty string.
                                ' The profile item is shown only if strFlowPath is still empty
                                ' afterwards; any text there leaves the result at 0.
                                FORMGraphData.FindFlowPath(SelectedWSPipeInletTags, numPipesorJcts, FlowPathSeqList, FlowPathPipeIDList, strFlowPath, False)
                                If strFlowPath = "" Then
                                    CheckToolVisible = -1
                                    ' The caption depends on the analysis type: a transient
                                    ' waterhammer analysis gets the Max/Min wording, and every
                                    ' other type gets the plain profile wording.
                                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                                        FORMMenus.tb_gr_GFWProfile.Text = "Generate Profile Max/Min Graph"
                                    Else
                                        FORMMenus.tb_gr_GFWProfile.Text = "Generate Profile Graph"
                                    End If
                                    ' Clearing the child links just before the count test means
                                    ' the loader runs whenever the clear leaves the collection
                                    ' empty. The submenu is therefore rebuilt from the current
                                    ' selection each time this path runs.
                                    FORMMenus.tb_gr_GFWProfile.CommandLinks.Clear()
                                    If FORMMenus.tb_gr_GFWProfile.CommandLinks.Count = 0 Then
                                        LoadGraphProfileLinks()
                                    End If
                                End If
                            End If

                        Case FORMMenus.tb_gr_GFWTransientJunction.Name
                            ' The transient-junction item needs a transient waterhammer analysis
                            ' and at least one selected junction. The links are cleared before the
                            ' type test, so when GetSelectedJunctionsType returns -1 the submenu
                            ' is left empty and the result stays 0.
                            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                                If NumberSelectedJunctions > 0 Then
                                    FORMMenus.tb_gr_GFWTransientJunction.CommandLinks.Clear()
                                    If GetSelectedJunctionsType() <> -1 Then
                                        FORMMenus.tb_gr_GFWTransientJunction.Text = "Generate Transient Junction Graph"
                                        SelectedWSJunctionTags = GetSelectedJunctionTags()
                                        LoadGraphTransientJunctionLinks()
                                        CheckToolVisible = -1
                                    End If
                                End If
                            End If
                        Case FORMMenus.tb_gr_GFWTransientPipe.Name
                            ' The transient-pipe item needs a transient waterhammer analysis.
                            ' Selected pipes take precedence, and selected junctions are used only
                            ' when no pipe is selected. With neither selected the result stays 0
                            ' and the links are not touched.
                            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                                If NumberSelectedPipes > 0 Then
                                    SelectedWSPipeInletTags = GetSelectedPipeTags()
                                    ' With pipes selected, both the inlet and outlet globals
                                    ' receive the list returned by GetSelectedPipeTags.
                                    SelectedWSPipeOutletTags = GetSelectedPipeTags()
                                    CheckToolVisible = -1
                                    FORMMenus.tb_gr_GFWTransientPipe.CommandLinks.Clear()
                                    FORMMenus.tb_gr_GFWTransientPipe.Text = "Generate Transient Pipe Graph"
                                    If FORMMenus.tb_gr_GFWTransientPipe.CommandLinks.Count = 0 Then
                                        LoadGraphTransientPipeLinks()
                                    End If
                                ElseIf NumberSelectedJunctions > 0 Then
                                    ' With only junctions selected, the inlet list comes from
                                    ' GetSelectedJctPipeTags(False) and the outlet list from
                                    ' GetSelectedJctPipeTags(True).
                                    ' LoadGraphTransientPipeLinksWithoutStations then fills the
                                    ' rebuilt submenu under the connected-pipes caption.
                                    SelectedWSPipeInletTags = GetSelectedJctPipeTags(False)
                                    SelectedWSPipeOutletTags = GetSelectedJctPipeTags(True)
                                    CheckToolVisible = -1
                                    FORMMenus.tb_gr_GFWTransientPipe.CommandLinks.Clear()
                                    FORMMenus.tb_gr_GFWTransientPipe.Text = "Generate Transient Graph for connected pipes (Inlet/Outlet)"
                                    If FORMMenus.tb_gr_GFWTransientPipe.CommandLinks.Count = 0 Then
                                        LoadGraphTransientPipeLinksWithoutStations()
                                    End If
                                End If
                            End If

                    End Select
                    ' All three link delimiters are reset before one is set, so at most one is
                    ' True after this block. The priority order is profile, then transient pipe,
                    ' then transient junction.
                    FORMMenus.tb_gr_GFWProfileLink.Delimiter = False
                    FORMMenus.tb_gr_GFWTransientJunctionLink.Delimiter = False
                    FORMMenus.tb_gr_GFWTransientPipeLink.Delimiter = False
                    ' The Visible test reads each command as it stands when this code runs. This
                    ' function returns a code without setting Visible, so the test sees the state
                    ' from before this call.
                    If FORMMenus.tb_gr_GFWProfile.Visible Then
                        FORMMenus.tb_gr_GFWProfileLink.Delimiter = True
                    ElseIf FORMMenus.tb_gr_GFWTransientPipe.Visible Then
                        FORMMenus.tb_gr_GFWTransientPipeLink.Delimiter = True
                    ElseIf FORMMenus.tb_gr_GFWTransientJunction.Visible Then
                        FORMMenus.tb_gr_GFWTransientJunctionLink.Delimiter = True
                    End If
                End If
            Case FORMMenus.Search.Name
                ' The search command gets -1 in every window and edition.
                CheckToolVisible = -1
        End Select

        'Quick start needs to have some tools greyed out when it is set.
        If COMPDATA.GeneralPref.NFPAAccessMode = NFPAmodeEnum.NFPAmodeQuickEasy Then
            ' In the quick-easy access mode, the Analysis menu's links are scanned for one whose
            ' command name equals ToolIndex's. Commands not linked on that menu keep the value
            ' from the Select.
            For Each cL As C1CommandLink In FORMMenus.ts_Analysis.CommandLinks
                If cL.Command.Name = ToolIndex.Command.Name Then
                    Select Case cL.Command.Name
                        Case FORMMenus.ts_sm_Analysis_NFPAConfig.Name, FORMMenus.tb_Analysis_NFPAConfig_Disabled.Name, FORMMenus.tb_Analysis_NFPAConfig_Exhaustive.Name, FORMMenus.tb_Analysis_RunModel.Name
                            ' Within the Analysis menu, the NFPA submenu, its Disabled and
                            ' Exhaustive entries and Run Model are forced to -1. Every other
                            ' linked entry, including the Quick NFPA entry, is forced to 0,
                            ' whatever the Select produced. For example, an Analysis-menu entry
                            ' that returned 1 above ends as 0.
                            CheckToolVisible = -1
                        Case Else : CheckToolVisible = 0
                    End Select
                    ' Exit For stops at the first matching link, so the override is applied once
                    ' even if the command is linked more than once on that menu.
                    Exit For
                End If
            Next
        End If
    End Function

End Module
