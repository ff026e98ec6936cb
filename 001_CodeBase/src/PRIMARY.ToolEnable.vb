' Decides whether one menu or toolbar command link should be enabled, by matching the linked
' command's name against the commands on FORMMenus (plus the graph context menu) and testing
' application-wide state. That state is only read, never written: the active primary window (1
' workspace, 2 input data, 3 output, 4 graph, 5 visual, per the inline comments), model size
' counters MaxPipeIndex and MaxJctIndex, selection counts, output presence, zoom factors,
' workspace preferences, cost mode and sizing module flags. The Integer result is 0 when the state
' rules the command out and -1, the value CInt gives for True, when it allows it. It is 1 for many
' unconditional commands, for Copy in windows 1 and 2, for Delete in the workspace and for any
' name no Case lists. Values from OutputData.IsThereOutput are passed through unchanged.
Imports System.Math
Imports Northwoods.Go
Imports C1.Win.C1FlexGrid


Partial Module PRIMARY


    '#############################################################################################
    '#############################################################################################
    'checks whether a menu or toolbar command should be enabled
    Private Function CheckToolEnable(ByRef PrimaryWindowIndex As Integer, ByRef ToolIndex As C1.Win.C1Command.C1CommandLink) As Integer
        ' Used only as the loop counter over selected pipes in the right-angle segment case.
        Dim i As Integer
        ' Both parameters are ByRef, but neither is assigned here, so the caller's variables come
        ' back unchanged.
        Dim ReturnVal As Integer

        ' Starting at 0 means that a test which fails, a window index a nested Select does not
        ' list, or a Case with no statement all leave the command at 0, not at the 1 from Case
        ' Else.
        ReturnVal = 0

        'FILE MENU ***********************************************************************************
        Select Case ToolIndex.Command.Name

            'NEW
            Case FORMMenus.tb_File_new.Name
                ' Commands are matched by the Name string of ToolIndex.Command, which is read with
                ' no Nothing check. VB runs only the first Case whose names match, so when a name
                ' is listed in more than one Case, the earliest one decides.
                ReturnVal = 1

            'OPEN
            Case FORMMenus.tb_File_open.Name
                ReturnVal = 1

            'OPEN EXISTING GRAPHIC
            Case FORMMenus.tb_File_importGraphData.Name
                ' The empty Then branch keeps 0 outside the graph window. Inside it, the command
                ' is enabled only when FORMGraph.GraphExists is True, so window 4 with GraphExists
                ' False still gives 0.
                If PrimaryWindowIndex <> 4 Then
                ElseIf FORMGraph.GraphExists = True Then
                    ReturnVal = -1
                End If

            'SAVE
            Case FORMMenus.tb_File_save.Name
                ReturnVal = 1

            'SAVE_AS
            Case FORMMenus.tb_File_saveas.Name
                ReturnVal = 1

            'SAVE_OUTPUT
            Case FORMMenus.tb_File_saveOutput.Name
                ' Outside the output window the empty Then branch keeps 0. In window 3,
                ' OutputData.IsThereOutput is returned as is, whatever integer it carries.
                If PrimaryWindowIndex <> 3 Then
                Else
                    ReturnVal = OutputData.IsThereOutput
                End If

            'SAVE OUTPUT AS
            Case FORMMenus.tb_File_saveoutputas.Name
                ' Same rule as Save Output: only the output window passes IsThereOutput through.
                If PrimaryWindowIndex <> 3 Then
                Else
                    ReturnVal = OutputData.IsThereOutput
                End If

            Case FORMMenus.tb_File_savegraphas.Name
                ' Needs the graph window and at least one series in GRA_Data. One plotted series
                ' gives -1, and an empty chart gives 0.
                If PrimaryWindowIndex <> 4 Then
                Else
                    With FORMGraph.GRA_Data.Series
                        If (.Count > 0) Then
                            ReturnVal = -1
                        End If
                    End With
                End If

            Case FORMMenus.tb_File_savegraphdataas.Name
                ' Same series count test as Save Graph As, written without the With block.
                If PrimaryWindowIndex <> 4 Then
                Else
                    If (FORMGraph.GRA_Data.Series.Count > 0) Then
                        ReturnVal = -1
                    End If
                End If


            'EXPORT OUTPUT
            Case FORMMenus.tb_File_exportoutput.Name
                ' Export follows the Save Output rule: output window only, with the result taken
                ' from IsThereOutput.
                If PrimaryWindowIndex <> 3 Then
                Else
                    ReturnVal = OutputData.IsThereOutput
                End If


            'MERGE
            Case FORMMenus.tb_File_merge.Name
                ReturnVal = 1

            'PRINT *************************************************************
            Case FORMMenus.tb_File_print.Name
                ' Workspace and input data are always printable. Output and graph both depend on
                ' output existing, and the graph window does not look at its series count here.
                ' The visual window depends on ContentExists, and any other index leaves 0.
                Select Case PrimaryWindowIndex
                    Case 1 'main workspace
                        ReturnVal = -1
                    Case 2 'alpha/numeric 
                        ReturnVal = -1
                    Case 3 'output
                        ReturnVal = OutputData.IsThereOutput
                    Case 4 'graph
                        ReturnVal = OutputData.IsThereOutput
                    Case 5    'visual
                        ' CInt maps a True Boolean to -1 and False to 0, so a Boolean flag yields
                        ' the same codes the explicit branches assign.
                        ReturnVal = CInt(FORMVisual.ContentExists)

                End Select

            'PRINT PREVIEW SPECIAL *************************************************************
            Case FORMMenus.tb_File_PrintPreViewSpecial.Name
                ' Uses the same window table as Print, so the two commands report the same value
                ' for every window index.
                Select Case PrimaryWindowIndex
                    Case 1 'workspace
                        ReturnVal = -1
                    Case 2 'alpha/numeric 
                        ReturnVal = -1
                    Case 3 'output
                        ReturnVal = OutputData.IsThereOutput
                    Case 4 'graph
                        ReturnVal = OutputData.IsThereOutput
                    Case 5    'visual
                        ReturnVal = CInt(FORMVisual.ContentExists)

                End Select

            'PRINT SETUP
            Case FORMMenus.tb_File_printsetup.Name
                ReturnVal = 1

            'STARTBATCH RUN
            Case FORMMenus.tb_File_startBatchRun.Name
                ReturnVal = 1

            'Bill of Materials
            Case FORMMenus.tb_File_BillOfMaterials.Name
                ' Follows FORMMDI.ModelReady through CInt in every window, with no window check.
                ReturnVal = CInt(FORMMDI.ModelReady)

            Case FORMMenus.tb_File_ExportPicture.Name
                ' Picture export is offered only from the workspace, always, or from the visual
                ' window when it has content. Windows 2 to 4 leave 0.
                Select Case PrimaryWindowIndex
                    Case 1
                        ReturnVal = -1
                    Case 5
                        ReturnVal = CInt(FORMVisual.ContentExists)

                End Select

            'SmartPlant File
            Case FORMMenus.ts_sm_Smart_Plant.Name
                ReturnVal = 1

            'tb_File_LoadBackgroundPicture
            Case FORMMenus.tb_File_LoadBackgroundPicture.Name
                ReturnVal = 1

            'SELECT HISTORY FILE
            Case FORMMenus.tb_File_Previous1.Name, FORMMenus.tb_File_Previous2.Name, FORMMenus.tb_File_Previous3.Name, FORMMenus.tb_File_Previous4.Name
                ' The four recent-file entries share this Case and are reported as 1 regardless of
                ' state.
                ReturnVal = 1

            'EXIT
            Case FORMMenus.tb_File_exit.Name
                ReturnVal = 1

            'EXCEL IMPORT  
            Case FORMMenus.tb_File_Excel_Import.Name
                ReturnVal = 1

            Case FORMMenus.tb_File_Export_PDF.Name
                ' PDF export uses the same per-window table as Print and Print Preview Special.
                Select Case PrimaryWindowIndex
                    Case 1
                        ReturnVal = -1
                    Case 2
                        ReturnVal = -1
                    Case 3 'output
                        ReturnVal = OutputData.IsThereOutput
                    Case 4
                        ReturnVal = OutputData.IsThereOutput
                    Case 5
                        ReturnVal = CInt(FORMVisual.ContentExists)
                End Select

            Case FORMMenus.tb_File_SaveInput.Name
                ReturnVal = 1

            Case FORMMenus.tb_File_ExportInput.Name
                ReturnVal = 1

                ReturnVal = 1

            '*************************************************************************************************
            'EDIT MENU ***********************************************************************************

            'EDIT
            Case FORMMenus.tb_Edit.Name
                ReturnVal = 1

            'PRINT NFPA ToolBar
            Case FORMMenus.tb_File_PrintNFPA.Name
                ' Listed explicitly, yet it reports 0 in every state.
                ReturnVal = 0

            'UNDO
            Case FORMMenus.tb_Edit_Undo.Name
                ReturnVal = 1

            'CUT
            Case FORMMenus.tb_Edit_Cut.Name
                ReturnVal = 1

            'COPY
            Case FORMMenus.tb_Edit_Copy.Name, FORMMenus.tb_GR_Copy.Name
                ' Shared by the Edit menu and the graph toolbar. Workspace and input windows
                ' return 1, not -1. The graph window needs at least one series, and window 5
                ' follows ContentExists.
                Select Case PrimaryWindowIndex
                    Case 1
                        ReturnVal = 1
                    Case 2
                        ReturnVal = 1
                    Case 3
                        ReturnVal = OutputData.IsThereOutput
                    Case 4 'Graph
                        With FORMGraph.GRA_Data
                            If (.Series.Count > 0) Then
                                ReturnVal = -1
                            End If
                        End With
                    Case 5
                        ReturnVal = CInt(FORMVisual.ContentExists)
                End Select

            'PASTE
            Case FORMMenus.tb_Edit_Paste.Name, FORMMenus.tb_Workspace_Paste.Name
                ReturnVal = 1

            'DELETE
            Case FORMMenus.tb_Edit_Delete.Name
                ' Only the workspace (returning 1) and the visual window are handled. Windows 2 to
                ' 4 leave 0.
                Select Case PrimaryWindowIndex
                    Case 1
                        ReturnVal = 1
                    Case 5
                        ReturnVal = CInt(FORMVisual.ContentExists)
                End Select

            'DUPLICATE
            Case FORMMenus.tb_Edit_Duplicate.Name, FORMMenus.tb_P_Duplicate.Name
                ReturnVal = 1

            'SELECT ALL
            Case FORMMenus.tb_Edit_SelectAll.Name
                ' A positive sum of MaxPipeIndex and MaxJctIndex is the recurring non-empty-model
                ' test. For example, 0 pipes and 3 junctions gives 3 and enables the command,
                ' while 0 and 0 leaves 0. The active window is not consulted.
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            'SELECT SPECIAL
            Case FORMMenus.tb_Edit_SelectSpecial.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            Case FORMMenus.ts_sm_Edit_Flow_Path.Name
                ' Needs at least one selected pipe or junction, with no window check.
                If (NumberSelectedPipes + NumberSelectedJunctions) > 0 Then
                    ReturnVal = -1
                End If

            'SPECIAL CONDITIONS
            Case FORMMenus.tb_Edit_specialconditions.Name
                ReturnVal = 1

            'Apply CUSTOM icon
            Case FORMMenus.tb_Edit_CustomIcon.Name
                If (PrimaryWindowIndex = 1) Then
                    ' Needs the workspace with exactly one junction and no pipe selected. One
                    ' junction alone enables it; two junctions, or one junction plus one pipe,
                    ' leave 0.
                    If (NumberSelectedJunctions = 1) And (NumberSelectedPipes = 0) Then
                        ReturnVal = -1
                    End If
                End If

            ' Same single-junction rule as the Edit menu Custom Icon, for the popup and workspace
            ' toolbar entries.
            Case FORMMenus.tb_P_CustomIcon.Name, FORMMenus.tb_Workspace_SelectIcon.Name
                If (PrimaryWindowIndex = 1) Then
                    If (NumberSelectedJunctions = 1) And (NumberSelectedPipes = 0) Then
                        ReturnVal = -1
                    End If
                End If

            'Apply selected groups
            Case FORMMenus.ts_sm_Edit_Groups.Name
                ' Both the workspace window and a non-empty model are required; another window
                ' leaves 0 even with pipes present.
                If (PrimaryWindowIndex = 1) Then
                    If ((MaxPipeIndex + MaxJctIndex)) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            'RENUMBER
            Case FORMMenus.ts_sm_Renumber.Name
                If (PrimaryWindowIndex = 1) Then
                    If ((MaxPipeIndex + MaxJctIndex)) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            'EDIT GLOBAL
            Case FORMMenus.ts_Edit_Global.Name
                ' A True ViewerVersion blocks global edit before the window and model-size checks
                ' are reached.
                If (ViewerVersion = False) Then
                    Select Case PrimaryWindowIndex
                        Case 1, 2
                            If (MaxPipeIndex + MaxJctIndex) > 0 Then
                                ReturnVal = -1
                            End If
                    End Select
                End If

            'EDIT GLOBAL PIPE
            Case FORMMenus.tb_Edit_GlobalPipeEdit.Name
                ' Counts pipes only, so a model made of junctions alone leaves this at 0 in
                ' windows 1 and 2.
                Select Case PrimaryWindowIndex
                    Case 1, 2
                        If ((MaxPipeIndex) > 0) Then
                            ReturnVal = -1
                        End If
                End Select

            'EDIT GLOBAL JUNCTION
            Case FORMMenus.ts_sm_Edit_Global_Junction.Name
                Select Case PrimaryWindowIndex
                    Case 1, 2
                        ' Mirrors the pipe rule using MaxJctIndex alone.
                        If MaxJctIndex > 0 Then
                            ReturnVal = -1
                        End If
                End Select

            'TRANSFER RESULT DATA TO INITIAL DATA
            Case FORMMenus.tb_Edit_TransferResultsToInitial.Name
                ' Depends only on output presence, in any window.
                ReturnVal = OutputData.IsThereOutput

            Case FORMMenus.tb_Edit_clear.Name
                ' Clear needs a non-empty model, in any window.
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            'COPY GRAPHICS
            Case FORMMenus.tb_Edit_CopyGraphics.Name
                Select Case PrimaryWindowIndex
                    Case 1 ' workspace
                        ' In the workspace, annotations count toward the content total. When
                        ' pipes, junctions and annotations sum to 0, a non-empty selection on the
                        ' DiagramWS diagram still enables copying. For example, 0, 0 and 0 with 2
                        ' selected diagram parts gives -1.
                        If (MaxPipeIndex + MaxJctIndex + AnnotationMgr.NumAnnotations) > 0 Then
                            ReturnVal = -1
                        ElseIf FORMWorkspace.DiagramWS.Selection.Count > 0 Then
                            ReturnVal = -1
                        Else
                            ReturnVal = 0
                        End If
                    Case 5
                        ReturnVal = CInt(FORMVisual.ContentExists)
                End Select


            'DUPLICATE SPECIAL
            Case FORMMenus.tb_Edit_DuplicateSpecial.Name
                ReturnVal = 1

            'CREATE ANNOTATION
            Case FORMMenus.tb_Edit_CreateAnnotation.Name, FORMMenus.tb_VR_Create_Annotation.Name
                ' Annotations can be created in the workspace at any time, and in the visual
                ' window only when it has content.
                Select Case PrimaryWindowIndex
                    Case 1
                        ReturnVal = -1
                    Case 5
                        ReturnVal = CInt(FORMVisual.ContentExists)
                End Select

            'SELECT LINKED PIPES
            Case FORMMenus.tb_Edit_SelectLinkedPipes.Name
                ' IsAutomatedSizingUsedAny() is called first, whatever the active window, and must
                ' be True before the workspace and selected-pipe tests are reached.
                If IsAutomatedSizingUsedAny() Then
                    If (PrimaryWindowIndex = 1) Then      'Workspace
                        If NumberSelectedPipes > 0 Then
                            ReturnVal = -1
                        End If
                    End If
                End If

            'COPYDATA
            Case FORMMenus.tb_Edit_CopyData.Name, FORMMenus.tb_GR_CopyData.Name
                ' Data copy applies only in the graph window with at least one series; every other
                ' window leaves 0.
                Select Case PrimaryWindowIndex
                    Case 4  'Graph
                        With FORMGraph.GRA_Data
                            If (.Series.Count > 0) Then
                                ReturnVal = -1
                            End If
                        End With
                End Select

            'SELECT LAST SELECTION
            Case FORMMenus.tb_Edit_SelectLastSelection.Name
                Select Case PrimaryWindowIndex
                    Case 1 '  Input Workspace
                        ' Enabled in the workspace when IsThereSavedSelections() reports a stored
                        ' selection.
                        If IsThereSavedSelections() Then
                            ReturnVal = -1
                        End If
                End Select

            'SELECT FROM PIPES / JUNCTIONS / ALL OBJECTS
            Case FORMMenus.tb_Edit_SFP_PipesOnly.Name, FORMMenus.tb_Edit_SFP_JunctionsOnly.Name, FORMMenus.tb_Edit_SFP_AllObjectsExcluding.Name, FORMMenus.tb_Edit_SFP_AllObjectsIncluding.Name
                Select Case PrimaryWindowIndex
                    Case 1 ' workspace
                        ' All four select-from variants share one rule: the workspace window with
                        ' at least one pipe or junction selected.
                        If (NumberSelectedJunctions + NumberSelectedPipes) > 0 Then
                            ReturnVal = -1
                        End If
                End Select

            'SELECT GROUP
            Case FORMMenus.tb_Edit_GroupSelect.Name
                ' Depends only on WkspGroups.NumGroups being above 0, not on the window.
                If WkspGroups.NumGroups > 0 Then
                    ReturnVal = -1
                End If

            'CREATE GROUP
            Case FORMMenus.tb_Edit_GroupCreate.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            'GROUP MANAGER
            Case FORMMenus.tb_Edit_GroupManager.Name
                ReturnVal = 1

            'ASSIGN FLUIDS TO GROUP
            Case FORMMenus.tb_Edit_GroupFluids.Name
                ' Both the workspace window and a SystemData.VariableProperties value of exactly 3
                ' are required; any other value leaves 0.
                If ((PrimaryWindowIndex = 1) And (SystemData.VariableProperties = 3)) Then
                    ReturnVal = -1
                End If

            'GLOBAL JUNCTION EDIT
            Case FORMMenus.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Name
                ' Restricted to the workspace, unlike the common-properties variant that follows,
                ' which also accepts window 2.
                If (PrimaryWindowIndex = 1) Then
                    If MaxJctIndex > 0 Then
                        ReturnVal = -1
                    End If
                End If

            'GLOBAL JUNCTION FRAMEWORK
            Case FORMMenus.TB_EDIT_GLOBALJCTCOMMON.Name
                Select Case PrimaryWindowIndex
                    Case 1, 2
                        If (MaxJctIndex > 0) Then
                            ReturnVal = -1
                        End If
                End Select

            'GLOBAL JUNCTION BRANCH
            Case FORMMenus.TB_EDIT_GLOBALJCTBRANCH.Name

            'RENUMBER
            Case FORMMenus.tb_Edit_Renumber.Name
                ' The Renumber, Renumber Wizard and Renumber Increment commands share the
                ' workspace plus non-empty-model rule.
                If (PrimaryWindowIndex = 1) Then
                    If (MaxPipeIndex + MaxJctIndex) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            'RENUMBER WIZARD
            Case FORMMenus.tb_Edit_RenumberWizard.Name
                If (PrimaryWindowIndex = 1) Then
                    If (MaxPipeIndex + MaxJctIndex) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            'RENUMBER INCREMENT
            Case FORMMenus.tb_Edit_RenumberIncrement.Name
                If (PrimaryWindowIndex = 1) Then
                    If (MaxPipeIndex + MaxJctIndex) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            'SCENARIO MANAGER
            Case FORMMenus.tb_View_ScenarioManager.Name
                ReturnVal = 1

            Case FORMMenus.tb_View_VisualReportControl.Name
                ReturnVal = 1

            Case FORMMenus.tb_View_ModelDataControl.Name
                ReturnVal = 1


            Case FORMMenus.tb_View_SelectGraphData.Name, FORMMenus.tb_GR_SelectGraphData.Name, FORMMenus.tb_gr_FormatQuick.Name
                ' tb_gr_FormatQuick is matched here before any later Case, so its state comes from
                ' IsThereOutput together with the graph data selection commands.
                ReturnVal = OutputData.IsThereOutput

            Case FORMGraph.cmGraph.Name
                ' The graph context menu is matched through FORMGraph.cmGraph's own name rather
                ' than a FORMMenus entry.
                ReturnVal = OutputData.IsThereOutput

            ' No statement follows, so the label command keeps 0.
            Case FORMMenus.tb_Gr_Label.Name

            Case FORMMenus.tb_Gr_ShowJctOverlay.Name
                ' Enabled when FORMGraph holds at least one junction label, with no window check.
                If FORMGraph.JunctionLabels.Count > 0 Then
                    ReturnVal = -1
                End If

            'Workspace size
            Case FORMMenus.tb_View_WorkspaceSize.Name
                ReturnVal = 1

            'tb_View_DisplayPipesAndJunctions
            Case FORMMenus.tb_View_DisplayPipesAndJunctions.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            'ZOOM
            Case FORMMenus.ts_sm_View_Zoom.Name
                ' The zoom submenu is always available in the workspace, and in the visual window
                ' only when content exists.
                Select Case PrimaryWindowIndex
                    Case 1    'Workspace
                        ReturnVal = -1
                    Case 5 'PipeTrak
                        ReturnVal = CInt(FORMVisual.ContentExists)
                End Select

            'SHOW
            Case FORMMenus.ts_sm_View_Show.Name
                ' Always available in input data and, in output, only when output exists. The
                ' workspace, graph and visual windows leave 0.
                Select Case PrimaryWindowIndex
                    Case 2
                        ReturnVal = -1
                    Case 3 'Output
                        ReturnVal = OutputData.IsThereOutput
                End Select

            'View_PrintFormatInput
            Case FORMMenus.tb_View_PrintFormatInput.Name
                ' Always -1, with no dependency on output, unlike the output print format that
                ' follows.
                ReturnVal = -1

            'View_PrintFormatOutput
            Case FORMMenus.tb_View_PrintFormatOutput.Name
                ReturnVal = OutputData.IsThereOutput

            'OBJECT STATUS
            Case FORMMenus.tb_View_ShowObjectStatus.Name
                ReturnVal = 1

            'Extended ModelCheck
            Case FORMMenus.tb_View_ExtendedModelCheck.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            'CHECKLIST
            Case FORMMenus.tb_View_Checklist.Name
                ReturnVal = 1

            'FLOW TOTAL
            Case FORMMenus.tb_View_FlowTotal.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            ' FIND
            Case FORMMenus.tb_View_Find.Name, FORMMenus.tb_Workspace_Find.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            'CALCULATOR
            Case FORMMenus.tb_View_Calculator.Name
                ReturnVal = 1

            'BOOKMARKS
            Case FORMMenus.ts_sm_View_Bookmarks.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            'Zoom Last
            Case FORMMenus.tb_View_Last.Name
                ReturnVal = 1

            'Zoom Out 
            Case FORMMenus.tb_View_ZoomOut.Name
                ' Stays enabled while the zoom factor is strictly above 0.02: at 0.5 it is -1, and
                ' at exactly 0.02 it drops to 0. In the visual window ContentExists must also
                ' hold, and And evaluates both operands.
                Select Case PrimaryWindowIndex
                    Case 1    'Workspace
                        If (FORMWorkspace.Zoom > 0.02) Then
                            ReturnVal = -1
                        End If
                    Case 5 'PipeTrak
                        If (FORMVisual.Zoom > 0.02 And FORMVisual.ContentExists) Then
                            ReturnVal = -1
                        End If
                End Select

            'Zoom IN 
            Case FORMMenus.tb_View_ZoomIn.Name
                ' Mirrors zoom out with an upper bound of 2.0: at 1.5 it is -1, and at 2.0 it is
                ' 0.
                Select Case PrimaryWindowIndex
                    Case 1    'Workspace
                        If (FORMWorkspace.Zoom < 2.0#) Then
                            ReturnVal = -1
                        End If
                    Case 5 'PipeTrak
                        If (FORMVisual.Zoom < 2.0# And FORMVisual.ContentExists) Then
                            ReturnVal = -1
                        End If
                End Select

            Case FORMMenus.tb_View_LastScenario.Name, FORMMenus.tb_Common_LastScenario.Name
                ' The View and common toolbar entries both take ScenarioMgr.LastScenarioExists()
                ' through CInt.
                ReturnVal = CInt(ScenarioMgr.LastScenarioExists())

            Case FORMMenus.tb_View_GenerateDisconnectScenario.Name
                ' Generating a disconnect scenario depends only on output presence, in any window.
                ReturnVal = OutputData.IsThereOutput

            'ANNOTATION MANAGER
            Case FORMMenus.tb_View_AnnotationManager.Name
                ' Opens only when at least one annotation exists.
                If AnnotationMgr.NumAnnotations > 0 Then
                    ReturnVal = -1
                End If

            'LIST UNDEFINED OBJECTS
            Case FORMMenus.tb_View_ListUndefined.Name, FORMMenus.tb_Workspace_ListUndefinedObjects.Name
                ' The View menu and workspace toolbar entries share the non-empty-model test.
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            Case FORMMenus.tb_View_GSCManager.Name
                ' Always -1, regardless of window or model.
                ReturnVal = -1

            'COST APPLICATION MANAGER
            Case FORMMenus.tb_View_CostAppManager.Name
                ' The cost mode is the only input: costcalcDoNotCalc gives 0, and every other
                ' costcalcmodeEnum value gives -1, in any window.
                If (FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc) Then
                    ReturnVal = 0
                Else
                    ReturnVal = -1      'will only be activated when costs are enabled
                End If

            Case FORMMenus.tb_View_CostSummary.Name
                If (FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc) Then
                    ReturnVal = 0
                Else
                    ReturnVal = -1      'will only be activated when costs are enabled
                End If

            'ZOOM 100 ... FIT
            Case FORMMenus.tb_View_ZoomNormal.Name, FORMMenus.tb_View_Zoom75.Name, FORMMenus.tb_View_Zoom50.Name, FORMMenus.tb_View_Zoom25.Name, FORMMenus.tb_View_ZoomFit.Name, FORMMenus.tb_View_ZoomCustom.Name
                ' All fixed and custom zoom levels share one rule: the workspace always, and the
                ' visual window when it has content.
                Select Case PrimaryWindowIndex
                    Case 1 'Workspace
                        ReturnVal = -1
                    Case 5    'PipeTrak
                        ReturnVal = CInt(FORMVisual.ContentExists)
                End Select

            'SHOW DATA
            Case FORMMenus.TB_VIEW_SHOWDATA_ALL.Name, FORMMenus.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Name, FORMMenus.TB_VIEW_SHOWDATA_PIPES.Name, FORMMenus.TB_VIEW_SHOWDATA_JUNCTIONS.Name, FORMMenus.TB_VIEW_SHOWDATA_GENERAL.Name
                ' Show-data variants apply to the input and output windows only. Window 3 returns
                ' -1 here without checking IsThereOutput.
                Select Case PrimaryWindowIndex
                    Case 2, 3
                        ReturnVal = -1
                End Select

            'BOOKMARK
            Case FORMMenus.TB_VIEW_BOOKMARK_SET.Name
                ' Needs exactly one selected object of either kind. One pipe or one junction gives
                ' a total of 1 and enables the command; two objects of any kind leave 0.
                If (NumberSelectedPipes + NumberSelectedJunctions) = 1 Then
                    ReturnVal = -1
                End If

            'BOOKMARK DELETE
            Case FORMMenus.TB_VIEW_BOOKMARK_DELETE.Name, FORMMenus.TB_VIEW_BOOKMARK_DELETEALL.Name, FORMMenus.TB_VIEW_BOOKMARK_NEXT.Name, FORMMenus.TB_VIEW_BOOKMARK_PREVIOUS.Name
                ' Delete, delete-all, next and previous depend only on COMPDATA.Bookmarks holding
                ' at least one bookmark.
                If COMPDATA.Bookmarks.NumBookmarks > 0 Then
                    ReturnVal = -1
                End If

            Case FORMMenus.tb_tools_BandC.Name
                ReturnVal = -1

            ' License status entries are -1 in every state.
            Case FORMMenus.tb_tool_KeepNetworkLicenseCheckedOut.Name, FORMMenus.tb_tool_ShowELicenseStatus.Name
                ReturnVal = -1

            '****************************************************************************************
            'ANALYSIS MENU
            'SOLUTION CONTROL
            Case FORMMenus.tb_Analysis_SolutionControl.Name
                ReturnVal = 1

            'OUTPUTCONTROL
            Case FORMMenus.tb_View_OutputControl.Name
                ReturnVal = 1

            'SYSTEM Properties (Surge, Water Ha, Valve and CV)
            Case FORMMenus.tb_Analysis_SystemProperties.Name
                ReturnVal = 1

            'SIZING CONTROL
            Case FORMMenus.tb_Analysis_OptimizationControl.Name
                ' Or evaluates both flags, and either APSEnabled or ANSEnabled enables sizing
                ' control. The explicit Else 0 matches the starting value.
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If


            Case FORMMenus.tb_Analysis_ExtendedOpt.Name
                ReturnVal = 1

            Case FORMMenus.tb_Analysis_AutoSize_SinglePipeline.Name
                ' Single-pipeline sizing follows APSEnabled alone, while network sizing follows
                ' ANSEnabled alone.
                If APSEnabled = True Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            Case FORMMenus.tb_Analysis_AutoSize_Network.Name
                If ANSEnabled = True Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If



            'RUN MODEL
            Case FORMMenus.tb_Analysis_RunModel.Name
                ReturnVal = 1

            'PRIMARY SEQUENCE
            Case FORMMenus.ts_sm_Analysis_Type.Name
                ReturnVal = 1

            'TRANSIENT CONTROL
            Case FORMMenus.tb_Analysis_TransientControl.Name
                ReturnVal = 1

            'GSC Properties
            Case FORMMenus.ts_sm_Analysis_GSC.Name
                ReturnVal = 1

            'Cost Properties
            Case FORMMenus.tb_Analysis_CostSettings.Name
                ' Same cost-mode rule as the cost manager and summary commands.
                If (FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc) Then
                    ReturnVal = 0
                Else
                    ReturnVal = -1
                End If

            'TRANSIENT Hammer
            Case FORMMenus.tb_Analysis_Transient.Name
                ReturnVal = 1


            'STEADY STATE HYDRAULIC ANALYSIS
            Case FORMMenus.tb_Analysis_Steady.Name
                ReturnVal = 1

            'HYDRAULIC SECTION ANALYSIS
            Case FORMMenus.tb_Analysis_Section.Name

                ' Enabled only when FORMMDI.AnalysisType is analysisTypeTransientWH; every other
                ' analysis type gives 0.
                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            'GSC USE
            Case FORMMenus.tb_Analysis_GSC_USE.Name
                ReturnVal = 1

            'GSC Ignore
            Case FORMMenus.tb_Analysis_GSC_Ignore.Name
                ReturnVal = 1

            'COST CAlculation preference:: 
            Case FORMMenus.tb_Analysis_Cost_DontCalc.Name
                ReturnVal = 1

            Case FORMMenus.tb_Analysis_Cost_PumpEnergy.Name
                ReturnVal = 1

            Case FORMMenus.tb_Analysis_Cost_Calculate.Name
                ReturnVal = 1

            'AutoFill NFPAConfig
            Case FORMMenus.tb_Analysis_NFPAConfig_Quick.Name
                ' Reports 0 in every state.
                ReturnVal = 0

            'PIPE PARAMETERS
            Case FORMMenus.tb_Optimization_PipeParameters.Name
                ' Each optimization parameter, summary and linking command repeats the
                ' either-module test used by Sizing Control.
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            'PUMP PARAMETERS
            Case FORMMenus.tb_Optimization_PumpParameters.Name
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If


            'CONTROL VALVE PARAMETERS
            Case FORMMenus.tb_Optimization_ControlValveParameters.Name
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            Case FORMMenus.tb_Optimization_GeneralJunctionParameters.Name
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            Case FORMMenus.tb_Sizing_Summary.Name
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            Case FORMMenus.tb_Optimization_Linking.Name
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            Case FORMMenus.tb_Optimization_ColorLinks.Name
                If (APSEnabled = True) Or (ANSEnabled = True) Then
                    ReturnVal = -1
                Else
                    ReturnVal = 0
                End If

            'DATABASE MENU

            'ADD COMPONENT
            Case FORMMenus.tb_Database_AddComponent.Name
                ' Needs exactly one junction and no pipes, then reads the type of the first entry
                ' of SelectJctArray, at index 1. Type 19 keeps 0, and every other type gives -1.
                ' An exception from the lookup is swallowed, and since the assignment is its last
                ' step, it also leaves 0.
                If (NumberSelectedJunctions = 1) And (NumberSelectedPipes = 0) Then
                    Try
                        Select Case JctObj(SelectJctArray(1)).JctType
                            Case 19
                            Case Else
                                ReturnVal = -1
                        End Select
                    Catch ex As Exception

                    End Try
                End If

            'COMPONENT BROWSE
            Case FORMMenus.tb_Database_ComponentBrowse.Name
                ReturnVal = 1

            'ADD COMPONENT
            Case FORMMenus.tb_Database_AddComponent.Name
                ReturnVal = 1

            'FLUID EDIT
            Case FORMMenus.tb_Database_FluidEdit.Name
                ReturnVal = 1

            'MATERIAL EDIT
            Case FORMMenus.tb_Database_MaterialEdit.Name
                ReturnVal = 1

            'INSULATION EDIT
            Case FORMMenus.tb_Database_InsulationEdit.Name
                ReturnVal = 1

            'DATABASE MANAGER
            Case FORMMenus.tb_Database_DatabaseManager.Name
                ReturnVal = 1

            'COST DATABASE MANAGER
            Case FORMMenus.tb_Database_CreatedCostDB.Name
                ReturnVal = 1

            'REVIEW CONTENT
            Case FORMMenus.tb_Database_ReviewContent.Name
                ReturnVal = 1

            'REINITIALIZE
            Case FORMMenus.tb_Database_Reinitialize.Name
                ReturnVal = 1

            'SUGGEST PUMP
            Case FORMMenus.tb_Database_SuggestPump.Name, FORMMenus.tb_Output_SuggestPump.Name
                ' Both operands of And are evaluated, so NumberOfComponentTypes(17) is read even
                ' when there is no output. The command needs output and a count above 0 for that
                ' index.
                If (OutputData.IsThereOutput And (NumberOfComponentTypes(17) > 0)) Then
                    ReturnVal = -1
                End If

            'KNOWLEDGE BASE
            Case FORMMenus.ts_sm_Database_Kbase.Name, FORMMenus.tb_Database_KbaseBuild.Name, FORMMenus.tb_Database_KbaseDelete.Name, FORMMenus.tb_Database_KbaseRead.Name, FORMMenus.tb_Database_KbaseValidate.Name, FORMMenus.tb_Database_KbaseEdit.Name
                ReturnVal = 1


            'ENERGY COST
            Case FORMMenus.tb_Database_EnergyCost.Name
                ReturnVal = 1


            'FITTING LOSSES
            Case FORMMenus.tb_Database_Fittings_Losses.Name
                ReturnVal = 1

            'ARRANGE MENU
            'PRIMARY WINDOWS
            Case FORMMenus.tb_Arrange_PrimaryWindows.Name
                ReturnVal = 1

            'SORT TABLE MENU
            Case FORMMenus.tb_Arrange_SortTables.Name
                ' Table sorting is only available in the output window and follows IsThereOutput
                ' there.
                Select Case PrimaryWindowIndex
                    Case 3
                        ReturnVal = OutputData.IsThereOutput
                End Select

            Case FORMMenus.tb_Arrange_RotateIconRight.Name, FORMMenus.tb_Workspace_RotateIconsRight.Name
                ' Needs the workspace and one or more junctions with no pipe in the selection.
                ' Three junctions enable it; three junctions plus one pipe do not.
                If (PrimaryWindowIndex = 1) Then
                    If (NumberSelectedJunctions >= 1) And (NumberSelectedPipes = 0) Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.tb_Arrange_RotateIconLeft.Name, FORMMenus.tb_Workspace_RotateIconsLeft.Name
                If (PrimaryWindowIndex = 1) Then
                    If (NumberSelectedJunctions >= 1) And (NumberSelectedPipes = 0) Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.ts_sm_Arrange_Objects.Name
                ' Arranging objects needs the workspace and any selected pipe or junction.
                If (PrimaryWindowIndex = 1) Then
                    If (NumberSelectedPipes + NumberSelectedJunctions) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.tb_Arrange_ScaleFlipWorkspace.Name
                ' Scale/flip and label reset need a non-empty model but no particular window.
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            Case FORMMenus.tb_Arrange_ResetLabels.Name
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            Case FORMMenus.tb_Arrange_lock.Name
                ReturnVal = 1

            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_MANAGER.Name
                ReturnVal = 1

            Case FORMMenus.tb_Arrange_ReverseDirection.Name
                ReturnVal = 1

            Case FORMMenus.tb_Arrange_SetLocationsToParent.Name
                ' Same non-empty-model test, independent of the active window.
                If (MaxPipeIndex + MaxJctIndex) > 0 Then
                    ReturnVal = -1
                End If

            Case FORMMenus.tb_Arrange_RotateSelectionRight.Name
                ' Rotating the selection right or left needs the workspace and at least one
                ' selected object.
                If (PrimaryWindowIndex = 1) Then
                    If (NumberSelectedPipes + NumberSelectedJunctions) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.tb_Arrange_RotateSelectionLeft.Name
                If (PrimaryWindowIndex = 1) Then
                    If (NumberSelectedPipes + NumberSelectedJunctions) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            'WINDOW RESET
            Case FORMMenus.TB_WindowReset.Name, FORMMenus.tb_windowTile4.Name
                ReturnVal = 1

            Case FORMMenus.TB_WindowVert2.Name, FORMMenus.TB_WindowVert3.Name
                ReturnVal = 1

            Case FORMMenus.tb_WindowHorz2.Name, FORMMenus.tb_WindowHorz3.Name
                ReturnVal = 1

            ' SAVE POSITIONS ON EXIT

            Case FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Name
                ReturnVal = 1

            'ALIGN
            Case FORMMenus.ts_Arrange_Align_Both.Name, FORMMenus.ts_Arrange_Align_Junctions.Name, FORMMenus.ts_Arrange_Align_Pipes.Name
                ' All three align variants need the workspace and at least one selected pipe or
                ' junction.
                If (PrimaryWindowIndex = 1) Then      'Workspace
                    If ((NumberSelectedPipes + NumberSelectedJunctions) > 0) Then
                        ReturnVal = -1
                    End If
                End If

            'Segmented Pipe Manager
            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD_MULTI.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Name
                ' Adding or removing segments needs the workspace and at least one selected pipe;
                ' junctions in the selection do not block it.
                If PrimaryWindowIndex = 1 Then
                    If NumberSelectedPipes >= 1 Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD_RIGHTANGLE.Name
                ' Unlike the other segment commands, no window check is made. Each selected pipe,
                ' taken from SelectPipeArray starting at index 1, is tested in turn. A pipe with
                ' more than two vertices sets 0 and ends the loop; otherwise the iteration assigns
                ' a value from the draw style.
                If NumberSelectedPipes > 0 Then
                    Try
                        For i = 1 To NumberSelectedPipes

                            ' For example, three selected pipes with 2, 2 and 4 vertices give -1,
                            ' -1 and then 0 with Exit For, so the result is 0. Counts of 2, 2 and
                            ' 2 end at -1 in a non-isometric style.
                            If PipeObj(SelectPipeArray(i)).NumVerticies > 2 Then
                                ReturnVal = 0
                                Exit For
                            End If

                            ' The draw style does not depend on i, so the value left by the last
                            ' completed iteration is the result. An exception inside the loop is
                            ' swallowed and keeps whatever was assigned before it.
                            If (FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric) Then
                                ReturnVal = 0         'don't activate if isometric
                            Else
                                ReturnVal = -1
                            End If
                        Next i
                    Catch ex As Exception
                    End Try
                End If

            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_MANAGER.Name
                If PrimaryWindowIndex = 1 Then
                    If NumberSelectedPipes = 1 Then
                        ReturnVal = -1
                    End If
                End If

            'SEGMENTPIPE
            Case FORMMenus.ts_sm_Arrange_Segments.Name
                ' The segment submenu needs at least one selected pipe in the workspace.
                If PrimaryWindowIndex = 1 Then
                    If NumberSelectedPipes >= 1 Then
                        ReturnVal = -1
                    End If
                End If

            'SEGMENTPIPE
            Case FORMMenus.ts_P_Arrange_Segments.Name
                If PrimaryWindowIndex = 1 Then
                    ' The popup segment submenu also requires that no junction is selected.
                    If NumberSelectedPipes >= 1 And NumberSelectedJunctions = 0 Then
                        ReturnVal = -1
                    End If
                End If

            'SNAP TO GRID
            Case FORMMenus.tb_Arrange_SnaptoGrid.Name
                ' A grid size index of 0 disables snapping first. After that, the isometric mode
                ' in COMPDATA.WorkspacePref also disables it, a different source from the
                ' DiagramWS draw style tested for right-angle segments.
                If COMPDATA.WorkspacePref.GridSizeIndex = 0 Then
                    ReturnVal = 0
                ElseIf (COMPDATA.WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Isometric) Then
                    ReturnVal = 0         'don't activate if isometric
                Else
                    ReturnVal = -1
                End If

            Case FORMMenus.tb_Arrange_Orthogonal.Name
                ' Orthogonal and isometric modes depend only on a nonzero grid size index, not on
                ' the current draw mode.
                If COMPDATA.WorkspacePref.GridSizeIndex = 0 Then
                    ReturnVal = 0
                Else
                    ReturnVal = -1
                End If

            Case FORMMenus.tb_Arrange_Isometric.Name
                If COMPDATA.WorkspacePref.GridSizeIndex = 0 Then
                    ReturnVal = 0
                Else
                    ReturnVal = -1
                End If

            'orthogonalize pipes
            Case FORMMenus.tb_Arrange_OrthogonalizeSelected.Name
                ' Orthogonalizing needs the workspace and any selected pipe or junction.
                If PrimaryWindowIndex = 1 Then
                    If NumberSelectedPipes + NumberSelectedJunctions > 0 Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.tb_Arrange_FlipVertex.Name
                ' Flipping a vertex needs the workspace and at least one selected pipe.
                If PrimaryWindowIndex = 1 Then
                    If NumberSelectedPipes > 0 Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.tb_Arrange_ShowGrid.Name
                ' Evaluated only in the workspace; other windows leave 0 even when a grid size is
                ' set.
                If (PrimaryWindowIndex = 1) Then      'Workspace
                    If COMPDATA.WorkspacePref.GridSizeIndex = 0 Then
                        ReturnVal = 0         'don't activate if no grid size is set
                    Else
                        ReturnVal = -1
                    End If
                End If

            'OPTIONS MENU
            Case FORMMenus.tb_Options_ParameterandUnitPreferences.Name
                ReturnVal = 1

            Case FORMMenus.tb_Options_WorkspacePreferences.Name
                ReturnVal = 1

            Case FORMMenus.tb_Options_ToolboxPreferences.Name
                ReturnVal = 1

            'TOOLS OPTIONS
            Case FORMMenus.tb_Tools_Options.Name
                ReturnVal = 1

            ' No statement follows, so this command keeps 0.
            Case FORMMenus.tb_tools_Integration_Query.Name

            'CUSTOMIZE GRAPH
            Case FORMMenus.tb_Options_CustomizeGraph.Name, FORMMenus.tb_GR_FormatDetail.Name, FORMMenus.tb_gr_FormatQuick.Name
                ' The inner Select has an empty branch for window 4, so tb_Options_CustomizeGraph
                ' and tb_GR_FormatDetail keep 0 in every window, the graph window included.
                ' tb_gr_FormatQuick takes its value from the earlier IsThereOutput Case.
                Select Case PrimaryWindowIndex
                    Case 4
                End Select

            'CUSTOMIZE TOOLBAR
            Case FORMMenus.tb_Options_ToolbarCustomize.Name
                ReturnVal = 1

            Case FORMMenus.tb_Options_ToolbarandTooltips.Name
                ReturnVal = 1

            Case FORMMenus.tb_Options_Highlight.Name
                ReturnVal = 1

            Case FORMMenus.ts_sm_Options_Language.Name
                ReturnVal = 1

            'HotSpot Activate
            Case FORMMenus.tb_GR_HotSpot.Name
                ReturnVal = 1

            Case FORMMenus.tb_Options_Modules.Name
                ReturnVal = 1

            ' Case A To B compares strings under the module's Option Compare setting. Any command
            ' name that sorts between the English and user-specified language names matches, not
            ' only the language entries.
            Case FORMMenus.tb_Options_language_English.Name To FORMMenus.tb_Options_language_UserSpecified.Name
                ReturnVal = 1

            'WINDOW MENU
            Case FORMMenus.tb_Window_Workspace.Name, FORMMenus.tb_Window_ModelData.Name, FORMMenus.tb_Window_Output.Name, FORMMenus.tb_Window_GraphResults.Name, FORMMenus.tb_Window_VisualReport.Name
                ' The window switching entries are 1 regardless of which window is active.
                ReturnVal = 1

            'HELP MENU
            Case FORMMenus.tb_Help_TechnicalSeminars.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_FlowExpertPackage.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_Contents.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_Overview.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_HowtoOrder.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_ChangeDemoOption.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_ShowWalkThru.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_About.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_OptAssistant.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_Keyboard.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_UserGuides.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_WebHome.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_WebSupport.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_WebLatest_Release.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_UserGuides.Name, FORMMenus.tb_Help_UserGuides_Standard.Name, FORMMenus.tb_Help_UserGuides_Quick_Start.Name
                ReturnVal = 1

            Case FORMMenus.tb_Help_UserGuides_Modules.Name
                ReturnVal = 1

            Case FORMMenus.TB_OPENSPEC.Name
                ' Opening a spec needs exactly one selected pipe or junction, with no window
                ' check.
                If (NumberSelectedPipes + NumberSelectedJunctions) = 1 Then
                    ReturnVal = -1
                End If

            Case FORMMenus.ts_Align.Name
                ' Needs the workspace and at least one selected pipe or junction.
                If (PrimaryWindowIndex = 1) Then      'Workspace
                    If (NumberSelectedPipes + NumberSelectedJunctions) > 0 Then
                        ReturnVal = -1
                    End If
                End If

            Case FORMMenus.TB_GLOBAL_EDIT.Name
                ' Follows the window and model-size rule of the Edit menu global entry, without
                ' its ViewerVersion check.
                Select Case PrimaryWindowIndex
                    Case 1, 2 'workspace, input data
                        If (MaxPipeIndex + MaxJctIndex) > 0 Then
                            ReturnVal = -1
                        End If
                End Select

            'PIPETRAK-NONE ACTIVATE 
            Case FORMMenus.TB_ZOOMHEADER_VR.Name
                ' These visual report header, legend and font entries, and the workspace and
                ' output header entries, are 1 in every state.
                ReturnVal = 1

            Case FORMMenus.TB_ZOOMWS.Name
                ReturnVal = 1

            Case FORMMenus.TB_SHOWHEADER_OP.Name
                ReturnVal = 1

            Case FORMMenus.tb_SHOWOP.Name
                ReturnVal = 1

            Case FORMMenus.TB_VR_LEGEND.Name
                ReturnVal = 1

            Case FORMMenus.TB_VR_FONTS.Name
                ReturnVal = 1

            Case FORMMenus.TB_VR_FONT_INC.Name
                ReturnVal = 1

            Case FORMMenus.TB_VR_FONT_DEC.Name
                ReturnVal = 1

            Case FORMMenus.TB_ZOOM100.Name
                ' Offered whenever the zoom factor differs from exactly 1.0: 0.75 gives -1, and
                ' 1.0 gives 0. The comparison is exact, and the visual window is not checked for
                ' content here.
                Select Case PrimaryWindowIndex
                    Case 1    'Workspace
                        If (FORMWorkspace.Zoom <> 1.0#) Then
                            ReturnVal = -1
                        End If
                    Case 5 'PipeTrak
                        If (FORMVisual.Zoom <> 1.0#) Then
                            ReturnVal = -1
                        End If
                End Select

            Case FORMMenus.Search.Name
                ' Search is -1 in every state.
                ReturnVal = -1

            Case FORMMenus.tb_gr_GFWProfile.Name, FORMMenus.tb_gr_GFWTransientJunction.Name, FORMMenus.tb_gr_GFWTransientPipe.Name
                ' The three GFW graph entries are 1 regardless of state.
                ReturnVal = 1

            Case Else
                ' Any command name that no Case lists, including names from other forms, gets 1.
                ReturnVal = 1
        End Select

        ' The single exit point returns 0, -1, 1 or the integer passed through from IsThereOutput.
        Return ReturnVal


    End Function

End Module
