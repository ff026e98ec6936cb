' Handles clicks on the C1Command menu, toolbar and popup items of the main window by comparing
' the clicked command's Name against the names of the known commands on FORMMenus and running the
' matching handler, most of which live on FORMMDI. Before dispatching, it ignores clicks while the
' workspace is in pre-paste mode, stops any running graph animation, and activates the primary
' window whose toolbar owns the clicked link. After dispatching, it puts back the window that was
' active before the click, unless the command's purpose is to change windows. For every command
' except Run, it then refreshes the menus and the status bar for whichever window ends up active.
' The state it shares with the rest of the program is the FORMMDI.PrimaryWindowActive value, the
' workspace mode, the graph's animation and annotation modes, and the visual report settings.
Imports System.Web.HttpUtility
Imports System.Drawing.Printing

Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

#Region " Main Menu Click Event and Common Function "

    ''' <summary>
    ''' Single click handler for the menu system: o is the C1Command that was clicked and e carries
    ''' the link that raised it. A null CallerLink is tolerated, because the toolbar and paste
    ''' checks treat it as "not a toolbar" and "not the popup".
    ''' </summary>
    Private Sub Command_Click(ByVal o As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)

        Dim radToolBar As C1.Win.C1Command.C1ToolBar
        Dim aformTest As System.Windows.Forms.Form

        ' Snapshot of the active primary window, taken before any step below can switch windows,
        ' so the window can be restored after the command runs.
        Dim ActiveWindow As PrimaryWindowEnum
        ' Segment side code read from and written back to the segment commands' UserData; 1 is
        ' used for the bottom and top corner variants.
        Dim Side As Integer
        ' Workspace info passed to UpdateViewSettings by the snap, grid and general options
        ' commands; nothing in this method assigns it.
        Dim S As COMPDATA.WorkspaceInfo


        ' Read before the toolbar step below, which can activate another form, so this holds the
        ' window the user was working in, not the one the click's toolbar belongs to.
        ActiveWindow = FORMMDI.PrimaryWindowActive

        '9100- redesign menus - if person is in midst of moving a
        '9100- icon via pre-paste, put move back where it came from
        '9100 do not let them do something else (just like clicking outside
        '9100- of the work area). Otherwise, result free text can be lost!
        If (FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModePrepaste) Then
            ' Returns before the animation stop, toolbar activation and dispatch, so a click
            ' during pre-paste does nothing at all: no menu refresh or window change either.
            Exit Sub
        End If

        'make sure graph animation is stopped!
        If FORMGraph.AnimationMode = AnimationModeEnum.AnimationModePlay Then  'stop first
            ' Commands run against a stopped graph, so a running animation can't redraw over
            ' whatever the command changes.
            FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeStop
        End If

        Try
            ' Only clicks that come through a C1CommandLink are checked; menu clicks without such
            ' a link skip straight to dispatch with the active window left as is.
            If TypeOf e.CallerLink Is C1.Win.C1Command.C1CommandLink Then
                ' Links owned by a menu or popup rather than a toolbar leave the Try here, so only
                ' toolbar buttons pull focus to their own window.
                If Not TypeOf CType(e.CallerLink, C1.Win.C1Command.C1CommandLink).Owner Is C1.Win.C1Command.C1ToolBar Then
                    Exit Try
                End If
                radToolBar = CType(CType(e.CallerLink, C1.Win.C1Command.C1CommandLink).Owner, C1.Win.C1Command.C1ToolBar)
                ' FindForm gives the form that hosts the toolbar; if it gives Nothing, the Name
                ' access below throws and the empty Catch swallows it, so dispatch still runs.
                aformTest = radToolBar.FindForm
                ' Select Case True runs the first Case whose test is true, matching the toolbar's
                ' form by Name against each of the five primary windows.
                Select Case True
                    Case aformTest.Name = FORMWorkspace.Name
                        ' SetActiveForm is called only when the toolbar's window isn't already the
                        ' primary one, which avoids re-activating the current window on every
                        ' click.
                        If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.WORKSPACE_WINDOW Then
                            FORMMDI.SetActiveForm(FORMWorkspace)
                        End If
                    Case aformTest.Name = FORMInput.Name
                        If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.MODEL_DATA_WINDOW Then
                            FORMMDI.SetActiveForm(FORMInput)
                        End If

                    Case aformTest.Name = FORMOutput.Name
                        If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.OUTPUT_WINDOW Then
                            FORMMDI.SetActiveForm(FORMOutput)
                        End If

                    Case aformTest.Name = FORMVisual.Name
                        If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.VISUAL_REPORT_WINDOW Then
                            FORMMDI.SetActiveForm(FORMVisual)
                        End If
                    Case aformTest.Name = FORMGraph.Name
                        If FORMMDI.PrimaryWindowActive <> PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then
                            FORMMDI.SetActiveForm(FORMGraph)
                        End If

                End Select

            Else
            End If
        Catch ex1 As Exception
            'probably only an issue when the user clicks the menu when mdi form is not active.
        End Try

        ' Assumes the sender is a C1Command; any other sender makes this conversion throw, since
        ' it is outside the Try.
        Dim oComm As C1.Win.C1Command.C1Command = o

        'Q. Why?
        'A. because if we click on menu and dialog unloads focus goes back to the workspace and moves the selected object.
        'Q. But this was smth that was also being done in begin drag?
        'A. yes, but when the program is running the begin drag is not done in all situations causing problems when there are several windows (workspce and output) 
        SetDrawToolsToUp()


        ' Every command except the graph label toggle turns graph annotation mode off. The label
        ' command is left out so that its handler toggles the mode from its real prior state;
        ' otherwise it would first be forced off and then always end up on.
        If oComm.Name = tb_Gr_Label.Name Then
        Else
            FORMGraph.SetAnnotationMode(False)
        End If

        ' Dispatch compares names as strings, and Visual Basic runs only the first Case that
        ' matches. A name listed in two Cases therefore runs only the earlier one. With no Case
        ' Else, a name that matches nothing runs no handler, but the window restore and menu
        ' refresh below still happen.
        Select Case oComm.Name

            Case FORMMenus.tb_File.Name
                FORMMDI.MNU_File()
            Case FORMMenus.tb_File_new.Name
                FORMMDI.MNU_FileNew()
            ' Several Cases list a main menu item together with a toolbar or popup twin, such as
            ' File Open and the common Open button, so both routes reach the same handler.
            Case FORMMenus.tb_File_open.Name, FORMMenus.tb_Common_Open.Name
                FORMMDI.MNU_FileOpenProject()
            Case FORMMenus.tb_File_importGraphData.Name
                FORMMDI.MNU_FileImport()
            Case FORMMenus.tb_File_save.Name, FORMMenus.tb_Common_Save.Name
                FORMMDI.MNU_FileSave()
            Case FORMMenus.tb_File_saveas.Name
                FORMMDI.MNU_FileSaveAs()
            Case FORMMenus.tb_File_SaveInput.Name
                FORMMDI.MNU_FileSaveOutputToFileAs()
            Case FORMMenus.tb_File_saveOutput.Name
                FORMMDI.MNU_FileSaveOutputToFile()
            Case FORMMenus.tb_File_saveoutputas.Name
                FORMMDI.MNU_FileSaveOutputToFileAs()
            Case FORMMenus.tb_File_savegraphas.Name
                FORMMDI.MNU_FileSaveGraphAs()
            Case FORMMenus.tb_File_savegraphdataas.Name
                FORMMDI.MNU_FileSaveGraphData()
            Case FORMMenus.tb_File_exportoutput.Name
                FORMMDI.MNU_FileExport()
            Case FORMMenus.tb_File_ExportInput.Name
                FORMMDI.MNU_FileExportInput()
            Case FORMMenus.tb_File_ExportPicture.Name
                FORMMDI.MNU_FileExportPicture()
            Case FORMMenus.tb_File_Export_PDF.Name
                FORMMDI.MNU_FileExportPDF()
            Case FORMMenus.tb_File_merge.Name
                FORMMDI.MNU_FileMerge()
            Case FORMMenus.tb_File_print.Name, FORMMenus.tb_Common_Print.Name
                FORMMDI.MNU_FilePrint()

            Case FORMMenus.tb_File_PrintPreViewSpecial.Name
                FORMMDI.MNU_FilePrintSpecial()

            Case FORMMenus.tb_File_printsetup.Name
                FORMMDI.MNU_FilePrintSetup()

            Case FORMMenus.tb_File_startBatchRun.Name
                FORMMDI.MNU_FileBatch()
            Case FORMMenus.tb_File_BillOfMaterials.Name
                FORMMDI.MNU_FileBill()
            Case FORMMenus.tb_File_LoadBackgroundPicture.Name
                FORMMDI.MNU_FileLoadBackgroundPicture()
            Case FORMMenus.tb_File_Excel_Import.Name
                FORMMDI.MNU_FileExcelImport()

            Case FORMMenus.tb_File_exit.Name
                FORMMDI.MNU_FileExit()

            Case FORMMenus.tb_File_Previous1.Name, _
                FORMMenus.tb_File_Previous2.Name, _
                FORMMenus.tb_File_Previous3.Name, _
                FORMMenus.tb_File_Previous4.Name

                ' The recent-file index is the last character of the command's name: for
                ' tb_File_Previous3, Right gives "3", and CShort turns that into 3. This relies on
                ' the four names ending in a digit from 1 to 4.
                FORMMDI.MNU_FilePrevious(CShort(Microsoft.VisualBasic.Right(oComm.Name, 1)))

            Case FORMMenus.tb_Edit.Name
                FORMMDI.MNU_Edit()
            Case FORMMenus.tb_Edit_Undo.Name, FORMMenus.tb_Workspace_Undo.Name
                FORMMDI.MNU_EditUndo()
            Case FORMMenus.tb_Edit_Cut.Name, FORMMenus.tb_Workspace_Cut.Name
                FORMMDI.MNU_EditCut()
            Case FORMMenus.tb_Edit_Copy.Name, FORMMenus.tb_Workspace_Copy.Name, _
                FORMMenus.tb_GR_Copy.Name, _
                FORMMenus.tb_VR_Copy.Name, _
                FORMMenus.tb_Output_Copy.Name, _
                FORMMenus.tb_ModelDataCopy.Name
                ' The same copy handler serves the Edit menu and the workspace, graph, visual
                ' report, output and model data toolbars; the active window decides what gets
                ' copied.
                FORMMDI.MNU_EditCopy()
            Case FORMMenus.tb_Edit_CopyGraphics.Name
                FORMMDI.MNU_EditCopyGraphics()
            Case FORMMenus.tb_Edit_CopyData.Name, FORMMenus.tb_GR_CopyData.Name
                FORMMDI.MNU_EditCopyGraphData()
            Case FORMMenus.tb_Edit_Paste.Name, FORMMenus.tb_Workspace_Paste.Name
                ' The paste position depends on where the click came from, and any failure while
                ' inspecting the link still pastes, using available space.
                Try
                    If Not IsNothing(e.CallerLink) Then
                        ' A paste clicked on the ts_Popup right-click menu pastes at the mouse
                        ' position. The Edit menu and toolbar pastes use available space, because
                        ' their mouse position isn't over the diagram.
                        If Not IsNothing(e.CallerLink.Owner) And (e.CallerLink.Owner Is FORMMenus.ts_Popup) Then
                            ''The paste was requested via a right-click menu, paste in position of mouse click
                            FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.MousePosition)
                        Else
                            'Paste in available space
                            FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
                        End If
                    Else
                        ' Without a caller link the origin is unknown, so available space is used.
                        FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
                    End If
                Catch ex1 As Exception
                    ' Falling back to a paste in available space means a failed link check never
                    ' drops the user's paste.
                    FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
                End Try

            Case FORMMenus.tb_Edit_Delete.Name, FORMMenus.tb_Workspace_Delete.Name
                FORMMDI.MNU_EditDelete()
            Case FORMMenus.tb_Edit_Duplicate.Name, FORMMenus.tb_Workspace_Duplicate.Name, FORMMenus.tb_P_Duplicate.Name
                FORMMDI.MNU_EditDuplicate()
            Case FORMMenus.tb_Edit_DuplicateSpecial.Name
                FORMMDI.MNU_EditDuplicateSpecial()
            Case FORMMenus.tb_Edit_CreateAnnotation.Name, FORMMenus.tb_VR_Create_Annotation.Name
                FORMMDI.MNU_EditCreateAnnotation()
            Case FORMMenus.tb_Edit_SelectAll.Name
                FORMMDI.MNU_EditSelectAll()
            Case FORMMenus.tb_Edit_SelectLastSelection.Name
                ' This case is handled by a routine of this class rather than a FORMMDI menu
                ' handler.
                ReloadPreviousSelection()
            Case FORMMenus.tb_Edit_SelectSpecial.Name
                FORMMDI.MNU_EditSelectSpecial()
            Case FORMMenus.tb_Edit_SFP_PipesOnly.Name
                FORMMDI.MNU_EditSelectPipes()
            Case FORMMenus.tb_Edit_SFP_JunctionsOnly.Name
                FORMMDI.MNU_EditSelectJcts()
            Case FORMMenus.tb_Edit_SFP_AllObjectsExcluding.Name
                FORMMDI.MNU_EditSelectObjects()
            Case FORMMenus.tb_Edit_SFP_AllObjectsIncluding.Name
                FORMMDI.MNU_EditSelectObjEnds()
            Case FORMMenus.tb_Edit_SelectLinkedPipes.Name, FORMMenus.tb_SelectLinkedPipesO.Name
                FORMMDI.MNU_EditSelectLinkedPipes()
            Case FORMMenus.tb_Edit_specialconditions.Name, FORMMenus.tb_Workspace_spec_cond.Name
                FORMMDI.MNU_EditSpecialConditions()
            Case FORMMenus.tb_Edit_RenumberAutomatic.Name
                FORMMDI.MNU_EditRenumber()
            Case FORMMenus.tb_Edit_RenumberWizard.Name
                FORMMDI.MNU_EditRenumberWizard()
                ' Returns here, so for the renumber wizard neither the window restore nor the
                ' ChangeMenus and status bar refresh at the end of this method run.
                Exit Sub
            Case FORMMenus.tb_Edit_RenumberIncrement.Name
                FORMMDI.MNU_EditRenumberIncrement()
            Case FORMMenus.tb_Edit_GlobalPipeEdit.Name, FORMMenus.tb_GE_GlobalPipeEdit.Name
                FORMMDI.MNU_EditGlobalPipes()

            Case FORMMenus.TB_EDIT_GLOBALJCTAREA_CHANGE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTBRANCH.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTCHECK_VALVE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTCOMMON.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTCONTROL_VALVE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTDEAD_END.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTELBOW.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTFLOW_KNOWN.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTGENCOMP.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTHEAT_EXCH.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTJET_PUMP.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTORIFICE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTPRESSURE_KNOWN.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTPUMP.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTRELIEF_VALVE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTRESERVOIR.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTSCREEN_LOSS.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTSEPARATOR.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTSPRAY.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTSURGE_TANK.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTTEE_AND_WYE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTTHREEWAY_VALVE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTVACUUM_VALVE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTVALVE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTVENTURI.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTVOLUME_BALANCE.Name, _
                FORMMenus.TB_EDIT_GLOBALJCTWEIR.Name, _
                TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Name
                ' All global junction edit items, one per junction type plus the current-junction
                ' item, go to a single handler that is given the command itself, so it can tell
                ' from oComm which type was chosen.
                FORMMenus.MNU_EditGlobalJunctions(oComm)

            Case FORMMenus.tb_Edit_TransferResultsToInitial.Name, FORMMenus.tb_Output_TransferResultsToInitial.Name
                FORMMDI.MNU_EditTransfer()
            Case FORMMenus.tb_Edit_clear.Name
                FORMMDI.MNU_EditClearInitial()
            Case FORMMenus.tb_Edit_SFP_PipesOnly.Name
                FORMMDI.MNU_EditSelectPipes()
            Case FORMMenus.tb_Edit_SFP_JunctionsOnly.Name
                FORMMDI.MNU_EditSelectJcts()
            Case FORMMenus.tb_Edit_SFP_AllObjectsExcluding.Name
                FORMMDI.MNU_EditSelectObjects()
            Case FORMMenus.tb_Edit_SFP_AllObjectsIncluding.Name
                FORMMDI.MNU_EditSelectObjEnds()
            Case FORMMenus.tb_Edit_GroupSelect.Name
                ' Group Select needs at least one workspace group; with none, the group manager
                ' opens instead so the user can create one.
                If WkspGroups.NumGroups > 0 Then
                    FORMMDI.MNU_EditGroupSelect()
                Else
                    FORMMDI.MNU_EditGroupManager()
                End If
            Case FORMMenus.tb_Edit_GroupCreate.Name
                FORMMDI.MNU_EditGroupCreate()
            Case FORMMenus.tb_Edit_GroupManager.Name
                FORMMDI.MNU_EditGroupManager()

            Case FORMMenus.tb_P_CustomIcon.Name, FORMMenus.tb_Edit_CustomIcon.Name, FORMMenus.tb_Workspace_SelectIcon.Name
                FORMMDI.MNU_Edit_SelectIcon()

            Case FORMMenus.tb_View.Name
                FORMMDI.MNU_View()
            Case FORMMenus.tb_View_ScenarioManager.Name, FORMMenus.tb_Common_ScenarioManager.Name
                FORMMDI.MNU_ViewScenarioManager()
            Case FORMMenus.tb_View_LastScenario.Name, FORMMenus.tb_Common_LastScenario.Name
                FORMMDI.MNU_ViewLastScenario()
            Case FORMMenus.tb_View_GenerateDisconnectScenario.Name, FORMMenus.tb_Output_GenerateOptimizedScenario.Name
                FORMMDI.MNU_ViewOptScenario()
            Case FORMMenus.tb_View_GSCManager.Name
                FORMMDI.MNU_ViewGSCManager()
            Case FORMMenus.tb_View_AnnotationManager.Name
                FORMMDI.MNU_ViewAnnotationManager()
            Case FORMMenus.tb_View_CostAppManager.Name
                FORMMDI.MNU_ViewCostAppManager()
            Case FORMMenus.tb_View_CostSummary.Name
                FORMMDI.MNU_ViewCostSummary()
            Case FORMMenus.tb_View_VisualReportControl.Name, FORMMenus.tb_VR_Control.Name
                FORMMDI.MNU_ViewVisualReport()

            Case FORMMenus.tb_View_ModelDataControl.Name, tb_modelData.Name
                FORMMDI.MNU_ViewModelData()
            Case FORMMenus.tb_View_WorkspaceSize.Name
                FORMMDI.MNU_ViewSize()
            Case FORMMenus.tb_View_DisplayPipesAndJunctions.Name
                FORMMDI.MNU_ViewDisplay()
            Case FORMMenus.tb_View_ShowMap.Name
                FORMMDIControls.tb_View_ShowMap_Click()

            Case FORMMenus.tb_View_PrintFormatInput.Name, FORMMenus.tb_ModelDataPrint.Name
                FORMMDI.MNU_ViewPrintContentInput()
            Case FORMMenus.tb_View_PrintFormatOutput.Name, FORMMenus.tb_Output_PrintFormatOutput.Name
                FORMMDI.MNU_ViewPrintContentOutput()
            Case FORMMenus.tb_View_ShowObjectStatus.Name, FORMMenus.tb_Workspace_status.Name
                FORMMDI.MNU_ViewShowDefine()
            Case FORMMenus.tb_View_ExtendedModelCheck.Name
                FORMMDI.MNU_ViewExtended(True)
            Case FORMMenus.tb_View_Checklist.Name, FORMMenus.tb_Common_Checklist.Name
                FORMMDI.MNU_ViewChecklist()
            Case FORMMenus.tb_View_ListUndefined.Name, FORMMenus.tb_Workspace_ListUndefinedObjects.Name
                ' The undefined-objects list is given FORMMDI as its argument.
                FORMMDI.MNU_ViewUndefined(FORMMDI)
            Case FORMMenus.tb_View_FlowTotal.Name
                FORMMDI.MNU_ViewFlowTotal()
            Case FORMMenus.tb_View_Find.Name, FORMMenus.tb_Workspace_Find.Name
                FORMMDI.MNU_ViewFind()
            Case FORMMenus.tb_View_Last.Name, FORMMenus.tb_Workspace_LastView.Name
                FORMMDI.MNU_ViewLast()

            ' Added bookmark menu options command name handlers to view the bookmarks.
            Case FORMMenus.TB_VIEW_BOOKMARK_SET.Name
                FORMMDI.MNU_ViewSetBookmark()

            Case FORMMenus.TB_VIEW_BOOKMARK_DELETE.Name
                FORMMDI.MNU_ViewDeleteBookmark()

            Case FORMMenus.TB_VIEW_BOOKMARK_DELETEALL.Name
                FORMMDI.MNU_ViewDeleteAllBookmarks()

            Case FORMMenus.TB_VIEW_BOOKMARK_NEXT.Name
                FORMMDI.MNU_ViewNextBookmark()

            Case FORMMenus.TB_VIEW_BOOKMARK_PREVIOUS.Name
                FORMMDI.MNU_ViewPreviousBookmark()

            Case FORMMenus.tb_View_ZoomNormal.Name, FORMMenus.tb_View_Zoom25.Name, FORMMenus.tb_View_Zoom50.Name, FORMMenus.tb_View_Zoom75.Name, FORMMenus.tb_View_ZoomFit.Name, FORMMenus.tb_View_ZoomCustom.Name
                ' Preset zoom items take their level from the command's UserData string and apply
                ' it to the workspace or visual report diagram, whichever is active. In any other
                ' window they do nothing.
                Select Case FORMMDI.PrimaryWindowActive
                    Case PrimaryWindowEnum.WORKSPACE_WINDOW
                        DoZoom(oComm.UserData.ToString, FORMWorkspace.DiagramWS)
                    Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                        DoZoom(oComm.UserData.ToString, FORMVisual.DiagramVR)
                End Select
            Case FORMMenus.tb_View_ZoomOut.Name
                ' Numeric zoom steps of -1 and 1 zoom out and in, while the string forms "Fit" and
                ' "100" used further down pick a fixed level.
                DoZoom(-1, FORMWorkspace.DiagramWS)

            Case FORMMenus.tb_Workspace_ZoomIn.Name
                DoZoom(1, FORMWorkspace.DiagramWS)
            Case FORMMenus.tb_VR_ZoomIn.Name
                DoZoom(1, FORMVisual.DiagramVR)
            Case FORMMenus.tb_View_ZoomOut.Name
            Case FORMMenus.tb_Workspace_ZoomOut.Name
                DoZoom(-1, FORMWorkspace.DiagramWS)
            Case FORMMenus.TB_VIEW_SHOWDATA_ALL.Name, FORMMenus.TB_VIEW_SHOWDATA_JUNCTIONS.Name, FORMMenus.TB_VIEW_SHOWDATA_PIPES.Name, FORMMenus.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Name, FORMMenus.TB_VIEW_SHOWDATA_GENERAL.Name
            Case FORMMenus.tb_Analysis.Name
                FORMMDI.MNU_Analysis()
            Case FORMMenus.tb_Analysis_AnalysisType.Name
                FORMMDI.MNU_AnalysisTime()
            Case FORMMenus.tb_Analysis_Transient.Name
                ' Transient and steady are passed to MNU_AnalysisTypeIndex as indexes 2 and 1; the
                ' Goal Seek use and ignore items below follow the same pattern with 1 and 2.
                FORMMDI.MNU_AnalysisTypeIndex(2)
            Case FORMMenus.tb_Analysis_Steady.Name
                FORMMDI.MNU_AnalysisTypeIndex(1)
            Case FORMMenus.tb_Analysis_GoalSeekControl.Name
                FORMMDI.MNU_AnalysisGSC()
            Case FORMMenus.tb_Analysis_GSC_Ignore.Name
                FORMMDI.MNU_AnalysisGSCAccessIndex(2)
            Case FORMMenus.tb_Analysis_GSC_USE.Name
                FORMMDI.MNU_AnalysisGSCAccessIndex(1)
            Case FORMMenus.tb_Analysis_Cost_DontCalc.Name
                ' The three cost menu items pick an optimization level for MNU_Analysis_CostCalc:
                ' none, dependent design case, or cost report only.
                FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelNone)
            Case FORMMenus.tb_Analysis_Cost_PumpEnergy.Name
                FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelDependentDesignCase)
            Case FORMMenus.tb_Analysis_Cost_Calculate.Name
                FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
            Case FORMMenus.tb_Analysis_Slurry.Name
                FORMMDI.MNU_AnalysisSlurry()
            Case FORMMenus.tb_Analysis_SolutionControl.Name
                FORMMDI.MNU_AnalysisSolution()
            Case FORMMenus.tb_View_OutputControl.Name, FORMMenus.tb_Output_OutputControl.Name, tb_Common_OutputControl.Name
                FORMMDI.MNU_AnalysisOutput()
            Case FORMMenus.tb_Analysis_SystemProperties.Name, FORMMenus.tb_Common_SystemProperties.Name
                FORMMDI.MNU_AnalysisFluid()
            Case FORMMenus.tb_Analysis_OptimizationControl.Name, FORMMenus.tb_OptimizationControlO.Name
                FORMMDI.MNU_AnalysisOptimization()
            Case FORMMenus.tb_Analysis_CostSettings.Name
                ' Cost Settings opens the same optimization dialog as Optimization Control.
                FORMMDI.MNU_AnalysisOptimization()

            Case FORMMenus.tb_Analysis_TransientControl.Name
                FORMMDI.MNU_AnalysisTransientControl()
            Case FORMMenus.tb_Analysis_RunModel.Name, FORMMenus.tb_Common_Run.Name
                FORMMDI.MNU_AnalysisRun()

            Case FORMMenus.tb_Database.Name
                FORMMDI.MNU_Database()
            Case FORMMenus.tb_Database_AddComponent.Name
                FORMMDI.MNU_DatabaseAdd()
            Case FORMMenus.tb_Database_ComponentBrowse.Name
                FORMMDI.MNU_DatabaseComponent()
            Case FORMMenus.tb_Database_FluidEdit.Name
                FORMMDI.MNU_DatabaseFluid()
            Case FORMMenus.tb_Database_MaterialEdit.Name
                FORMMDI.MNU_DatabaseMaterial()
            Case FORMMenus.tb_Database_InsulationEdit.Name
                FORMMDI.MNU_DatabaseInsulation()
            Case FORMMenus.tb_Database_Fittings_Losses.Name
                FORMMDI.MNU_DatabaseFittingsAndLosses()
            Case FORMMenus.tb_Database_SolidsEdit.Name
                FORMMDI.MNU_DatabaseSolid()
            Case FORMMenus.tb_Database_DatabaseManager.Name
                FORMMDI.MNU_DatabaseManager()
            Case FORMMenus.tb_Database_KbaseBuild.Name
                FORMMDI.MNU_DatabaseKbaseBuild()
            Case FORMMenus.tb_Database_KbaseEdit.Name
                FORMMDI.MNU_DatabaseKbaseEdit()
            Case FORMMenus.tb_Database_KbaseDelete.Name
                FORMMDI.MNU_DatabaseKbaseDelete()
            Case FORMMenus.tb_Database_KbaseRead.Name
                FORMMDI.MNU_DatabaseKbaseRead()
            Case FORMMenus.tb_Database_KbaseValidate.Name
                FORMMDI.MNU_DatabaseKbaseValidate()
            Case FORMMenus.tb_Database_CreatedCostDB.Name
                FORMMDI.MNU_DatabaseCostDatabaseCreate()
            Case FORMMenus.tb_Database_EnergyCost.Name
                FORMMDI.MNU_DatabaseEnergyCreate()
            Case FORMMenus.tb_Database_ReviewContent.Name
                FORMMDI.MNU_DatabaseReview()
            Case FORMMenus.tb_Database_Reinitialize.Name
                FORMMDI.MNU_DatabaseReindex()
            Case FORMMenus.tb_Database_SuggestPump.Name, FORMMenus.tb_Output_SuggestPump.Name
                FORMMDI.MNU_DatabaseSuggestPump()

            Case FORMMenus.tb_Arrange.Name
                FORMMDI.MNU_Arrange()
            Case FORMMenus.tb_Arrange_PrimaryWindows.Name

            Case FORMMenus.tb_Arrange_SortTables.Name, FORMMenus.tb_Output_SortOutput.Name
                ' The table sort in the Arrange menu and the output toolbar sort share one
                ' handler.
                FORMMDI.MNU_ArrangeSort()
            Case FORMMenus.tb_Arrange_RotateIconRight.Name, FORMMenus.tb_Workspace_RotateIconsRight.Name
                FORMMDI.MNU_ArrangeRotateRight()
            Case FORMMenus.tb_Arrange_RotateIconLeft.Name, FORMMenus.tb_Workspace_RotateIconsLeft.Name
                FORMMDI.MNU_ArrangeRotateLeft()
            Case FORMMenus.tb_Arrange_Align.Name
            Case FORMMenus.tb_Arrange_ScaleFlipWorkspace.Name
                FORMMDI.MNU_ArrangeScaleFlip()
            Case FORMMenus.tb_Arrange_ResetLabels.Name
                FORMMDI.MNU_ArrangeResetLabels()
            Case FORMMenus.tb_Arrange_lock.Name, FORMMenus.tb_Workspace_lock.Name
                FORMMDI.MNU_ArrangeLock()

                'M1212_4 - Add and Remove piece to segment pipe.
            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Name _
            , FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_MANAGER.Name, FORMMenus.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Name _
            , FORMMenus.Remove2.Name, FORMMenus.Remove3.Name, FORMMenus.Remove4.Name, FORMMenus.Remove5.Name _
            , FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Name, FORMMenus.Segment2.Name, FORMMenus.Segment3.Name, FORMMenus.Segment4.Name, FORMMenus.Segment5.Name, FORMMenus.ts_sm_Arrange_Segments.Name
                'For segment pipe.
                Side = CType(oComm.UserData, Integer)
                ' The segment commands keep their side code in UserData; SegmentPipes receives it
                ' with no corner, and afterwards Side is stored back on the command.
                SegmentPipes(Side, FORMWorkspace.DiagramWS, SegmentCornerEnum.None)
                oComm.UserData = Side

            Case FORMMenus.SegmentBottom.Name
                Side = 1    '0=none, 1= both(bottom), 2 = top, 3 =all
                ' The bottom and top variants force side code 1 and differ only in the corner
                ' passed to SegmentPipes.
                SegmentPipes(Side, FORMWorkspace.DiagramWS, SegmentCornerEnum.Bottom)
            Case FORMMenus.SegmentTop.Name
                Side = 1    '0=none, 1= both(bottom), 2 = top, 3 =all
                SegmentPipes(Side, FORMWorkspace.DiagramWS, SegmentCornerEnum.Top)
            Case FORMMenus.tb_Arrange_ReverseDirection.Name, FORMMenus.tb_Workspace_Reverse.Name
                FORMMDI.MNU_ArrangeReverse()
            Case FORMMenus.tb_Arrange_SetLocationsToParent.Name
                FORMMDI.MNU_ArrangeSetLocationsToParent()
            Case FORMMenus.TB_WindowReset.Name
                ' Each window layout item passes one ArrangeWindowsEnum value to WindowsSet, which
                ' arranges the primary windows.
                FORMMDI.WindowsSet(MDI_Form.ArrangeWindowsEnum.Reset)

            Case FORMMenus.TB_WindowVert2.Name
                FORMMDI.WindowsSet(MDI_Form.ArrangeWindowsEnum.Vertical2)
            Case FORMMenus.TB_WindowVert3.Name
                FORMMDI.WindowsSet(MDI_Form.ArrangeWindowsEnum.Vertical3)
            Case FORMMenus.tb_WindowHorz2.Name
                FORMMDI.WindowsSet(MDI_Form.ArrangeWindowsEnum.Horizontal2)
            Case FORMMenus.tb_WindowHorz3.Name
                FORMMDI.WindowsSet(MDI_Form.ArrangeWindowsEnum.Horizontal3)
            Case FORMMenus.tb_windowTile4.Name
                FORMMDI.WindowsSet(MDI_Form.ArrangeWindowsEnum.Tile4)

            Case FORMMenus.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Name
                FORMMDI.MNU_ArrangePrimarySaveOnExit()

                'Alignment
            Case FORMMenus.TB_ARRANGE_ALIGN_BOTH_Bottom.Name, FORMMenus.TB_ARRANGE_ALIGN_BOTH_Center.Name, FORMMenus.TB_ARRANGE_ALIGN_BOTH_left.Name, FORMMenus.TB_ARRANGE_ALIGN_BOTH_Middle.Name, FORMMenus.TB_ARRANGE_ALIGN_BOTH_right.Name, FORMMenus.TB_ARRANGE_ALIGN_BOTH_Top.Name, FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.Name, FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS_Center.Name, FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS_Left.Name, FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.Name, FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS_Right.Name, FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS_Top.Name, FORMMenus.TB_ARRANGE_ALIGN_PIPES_Bottom.Name, FORMMenus.TB_ARRANGE_ALIGN_PIPES_Center.Name, FORMMenus.TB_ARRANGE_ALIGN_PIPES_Left.Name, FORMMenus.TB_ARRANGE_ALIGN_PIPES_Middle.Name, FORMMenus.TB_ARRANGE_ALIGN_PIPES_Right.Name, FORMMenus.TB_ARRANGE_ALIGN_PIPES_Top.Name, FORMMenus.tb_AlignLeft.Name, FORMMenus.tb_AlignCenter.Name, FORMMenus.tb_AlignRight.Name, FORMMenus.tb_AlignTop.Name, FORMMenus.tb_AlignMiddle.Name, FORMMenus.tb_AlignBottom.Name
                ' The alignment target and direction are both worked out from the clicked
                ' command's name, so one branch serves all the alignment items.
                Dim crit As COMPDATA.objtypesEnum
                Dim TypeAlign As AlignObjectsEnum
                Dim uName As String

                ' The name is uppercased first, so the substring tests below match mixed-case
                ' names such as TB_ARRANGE_ALIGN_PIPES_Left.
                uName = CommonStrings.ToUpperAFT(oComm.Name)
                ' "PIPE" is tested before "JUNCTION", and a name with neither word aligns both
                ' kinds: TB_ARRANGE_ALIGN_PIPES_Left gives pipes, while tb_AlignLeft gives both.
                If uName.Contains("PIPE") Then
                    crit = objtypesEnum.objtypePipe
                ElseIf uName.Contains("JUNCTION") Then
                    crit = objtypesEnum.objtypeJct
                Else
                    crit = objtypesEnum.objtypeBoth
                End If

                ' The first matching direction word wins, in the order left, center, right, top,
                ' middle, bottom. For example, TB_ARRANGE_ALIGN_JUNCTIONS_MIDDLE contains none of
                ' the first four words, so it selects Middles.
                If uName.Contains("LEFT") Then
                    TypeAlign = AlignObjectsEnum.Lefts
                ElseIf uName.Contains("CENTER") Then
                    TypeAlign = AlignObjectsEnum.Centers
                ElseIf uName.Contains("RIGHT") Then
                    TypeAlign = AlignObjectsEnum.Rights
                ElseIf uName.Contains("TOP") Then
                    TypeAlign = AlignObjectsEnum.Tops
                ElseIf uName.Contains("MIDDLE") Then
                    TypeAlign = AlignObjectsEnum.Middles
                ElseIf uName.Contains("BOTTOM") Then
                    TypeAlign = AlignObjectsEnum.Bottoms
                Else
                    ' A name with no direction word aligns by left edges.
                    TypeAlign = AlignObjectsEnum.Lefts  'default
                End If
                ' The alignment always acts on the workspace diagram, whichever window is active.
                AlignObjects(crit, TypeAlign, FORMWorkspace.DiagramWS)


            Case FORMMenus.tb_Arrange_RotateSelectionRight.Name
                FORMMDI.MNU_ArrangeRotateObjectsRight()
            Case FORMMenus.tb_Arrange_RotateSelectionLeft.Name
                FORMMDI.MNU_ArrangeRotateObjectsLeft()
            Case FORMMenus.TB_ARRANGE_ALIGN_BOTH.Name        'Alignment
            Case FORMMenus.TB_ARRANGE_ALIGN_JUNCTIONS.Name
            Case FORMMenus.TB_ARRANGE_ALIGN_PIPES.Name
            Case FORMMenus.tb_Arrange_SnaptoGrid.Name
                FORMMDI.MNU_ArrangeSnapTo()
                ' After snap to grid is toggled, the workspace diagram's view settings are
                ' reapplied from WorkspacePref so the change shows at once; the grid and general
                ' options cases below do the same.
                UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, S)

            Case FORMMenus.tb_Arrange_Orthogonal.Name
                FORMMDI.MNU_ArrangeOrthogonal()
            Case FORMMenus.tb_Arrange_OrthogonalizeSelected.Name
                FORMMDI.MNU_ArrangeOrthogonalizeSelected()
            Case FORMMenus.tb_Arrange_FlipVertex.Name
                FORMMDI.MNU_ArrangeFlipVertex()
            Case FORMMenus.tb_Arrange_ShowGrid.Name
                FORMMDI.MNU_ArrangeShowGrid()
                UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, S)
            Case FORMMenus.tb_Options.Name
                FORMMDI.MNU_Options()
            Case FORMMenus.tb_tools_Integration_Query.Name
            Case FORMMenus.tb_Tools_Options.Name
                FORMMDI.MNU_OptionsGeneral()
                Dim tempUnit As COMPDATA.WorkspaceInfo
                tempUnit.Initialize()
                UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, S)

            Case FORMMenus.tb_Options_CustomizeGraph.Name, FORMMenus.tb_GR_FormatDetail.Name
                FORMMDI.MNU_OptionsCustomizeGraph()
            Case FORMMenus.tb_gr_FormatQuick.Name
                ' The quick format, graph format, show data and the graph create, save, load,
                ' rename, delete and hide items are handled by FORMMDI.GraphList rather than by a
                ' MNU_ routine.
                FORMMDI.GraphList.menuFormatEasy()
            Case FORMMenus.tb_GR_HotSpot.Name
                FORMMDI.MNU_OptionsHotspot()
            Case FORMMenus.tb_GR_GraphFormatting.Name
                FORMMDI.GraphList.menuGraphFormat()
            Case FORMMenus.tb_gr_ShowData.Name
                FORMMDI.GraphList.menuShowHideData()
            Case FORMMenus.tb_GR_SelectGraphData.Name, tb_View_SelectGraphData.Name
                ' Both the graph toolbar and the View menu reach the graph data selection through
                ' LoadGraphData(False, False).
                FORMMDI.GraphList.LoadGraphData(False, False)
            Case FORMMenus.tb_gr_Create.Name
                FORMMDI.GraphList.menuNew()
            Case FORMMenus.tb_gr_save.Name
                FORMMDI.GraphList.menuSave()
            Case FORMMenus.tb_gr_Load.Name
                FORMMDI.GraphList.menuLoad()
            Case FORMMenus.tb_Gr_Rename.Name
                FORMMDI.GraphList.menuRename()
            Case FORMMenus.tb_gr_delete.Name
                FORMMDI.GraphList.menuDelete()
            Case FORMMenus.tb_gr_hid.Name
                FORMMDI.GraphList.menuHide()
            Case FORMMenus.tb_Gr_Label.Name
                ' The label command flips the graph's annotation mode; it was spared from the
                ' reset before dispatch, so this flip starts from the real current state.
                FORMGraph.SetAnnotationMode(Not FORMGraph.AnnotationMode)
            Case FORMMenus.tb_Gr_ShowJctOverlay.Name
                ' Both buttons take the graph in front's states, then this one is flipped before
                ' showGraphToggles runs, so that call sees the new state.
                tb_Gr_ShowJctOverlay.Pressed = FORMGraph.tb_Gr_ShowJctOverlay.Checked
                tb_GR_Legend.Pressed = FORMGraph.tb_GR_Legend.Checked
                tb_Gr_ShowJctOverlay.Pressed = Not tb_Gr_ShowJctOverlay.Pressed
                ' The graph reads both toolbar buttons' Pressed states here, so they must be set
                ' before this call.
                FORMGraph.showGraphToggles()
            Case FORMMenus.tb_GR_Legend.Name
                tb_Gr_ShowJctOverlay.Pressed = FORMGraph.tb_Gr_ShowJctOverlay.Checked
                tb_GR_Legend.Pressed = FORMGraph.tb_GR_Legend.Checked
                ' The legend case mirrors the overlay case: it copies both states from the graph's
                ' own buttons, then flips the legend button only.
                tb_GR_Legend.Pressed = Not tb_GR_Legend.Pressed
                FORMGraph.showGraphToggles()

            Case FORMMenus.tb_Options_ToolbarCustomize.Name
            Case FORMMenus.tb_Options_ToolbarandTooltips.Name
                FORMMDI.MNU_OptionsToolbars()
            Case FORMMenus.tb_Options_Highlight.Name
                FORMMDI.MNU_OptionsHighlight()
            Case FORMMenus.tb_Options_Modules.Name
                FORMMDI.MNU_OptionsModules()

            Case FORMMenus.tb_Options_OutputLanguage.Name
            Case FORMMenus.tb_Options_language_English.Name, FORMMenus.tb_Options_language_Chinese.Name, FORMMenus.tb_Options_language_French.Name, FORMMenus.tb_Options_language_German.Name, FORMMenus.tb_Options_language_Italian.Name, FORMMenus.tb_Options_language_Japanese.Name, FORMMenus.tb_Options_language_Spanish.Name, FORMMenus.tb_Options_language_UserSpecified.Name
                ' Every output language item shares this branch; GetMenuItemIndex turns the
                ' clicked item into the index that MNU_OptionsOutLanguage expects.
                FORMMDI.MNU_OptionsOutLanguage(PRIMARY.GetMenuItemIndex(oComm))
            Case FORMMenus.tb_Window.Name
                FORMMDI.MNU_Window()
            Case FORMMenus.tb_Window_Workspace.Name, FORMMenus.tb_ChangeWorkspaceP.Name
                ' The Window menu items and their popup twins activate a primary window directly;
                ' the restore step at the end keeps these changes because the Window menu items
                ' are excluded there.
                FORMMDI.SetActiveForm(FORMWorkspace)
            Case FORMMenus.tb_Window_VisualReport.Name, FORMMenus.tb_ChangeVisualReportP.Name
                FORMMDI.SetActiveForm(FORMVisual)
            Case FORMMenus.tb_Window_GraphResults.Name, FORMMenus.tb_ChangeGraphResultsP.Name
                FORMMDI.SetActiveForm(FORMGraph)
            Case FORMMenus.tb_Window_ModelData.Name, FORMMenus.tb_ChangeModelDataP.Name
                FORMMDI.SetActiveForm(FORMInput)
            Case FORMMenus.tb_Window_Output.Name, FORMMenus.tb_ChangeOutputP.Name
                FORMMDI.SetActiveForm(FORMOutput)

            Case FORMMenus.ts_Primary.Name
                ' Clicking the primary popup itself brings the workspace forward.
                FORMMDI.SetActiveForm(FORMWorkspace)

            Case FORMMenus.tb_Help.Name
                FORMMDI.MNU_Help()
            Case FORMMenus.tb_Help_Contents.Name
                FORMMDI.MNU_HelpContent()
            Case FORMMenus.tb_Help_Keyboard.Name
                FORMMDI.MNU_HelpKeyboard()
            Case FORMMenus.tb_Help_WebHome.Name
                FORMMDI.MNU_HelpWebHome()
            Case FORMMenus.tb_Help_WebSupport.Name
                FORMMDI.MNU_HelpWebSupport()
            Case FORMMenus.tb_Help_WebLatest_Release.Name
                FORMMDI.MNU_HelpWebLatestRelease()
            Case FORMMenus.tb_help_webSubscriptions.Name
                FORMMDI.MNU_HelpWebSubscriptions()

            Case FORMMenus.tb_Help_OptAssistant.Name, FORMMenus.tb_OptimizationAssistantO.Name

            Case FORMMenus.tb_Help_Overview.Name
                FORMMDI.MNU_HelpOverview()
            Case FORMMenus.tb_Help_HowtoOrder.Name
                FORMMDI.MNU_HelpOrder()
            Case FORMMenus.tb_Help_ChangeDemoOption.Name
                FORMMDI.MNU_HelpDemoChange()
            Case FORMMenus.tb_Help_About.Name
                FORMMDI.MNU_HelpAbout()

            Case FORMMenus.tb_Help_QuickStartVideoEnglish.Name
                ' Quick start videos are chosen by unit system, English or SI.
                Dim launched As Boolean = LaunchWebVideos(UNITS.unitsystemEnum.unitsystemEnglish)
            Case FORMMenus.tb_Help_QuickStartVideoSI.Name
                Dim launched As Boolean = LaunchWebVideos(UNITS.unitsystemEnum.unitsystemSI)
            Case FORMMenus.tb_Help_VideoTutorial.Name
                ' The learning center links open in an external app through COMMON.LaunchApp,
                ' using the same 1, False, Nothing arguments for each one.
                Dim retval As Boolean = COMMON.LaunchApp("http://www.vendor.example/learning-center/video-tutorials", 1, False, Nothing)
            Case FORMMenus.tb_Help_TechnicalSeminars.Name
                Dim retval As Boolean = COMMON.LaunchApp("http://www.vendor.example/learning-center/seminars?utm_source=a5&utm_medium=full&utm_campaign=hlp_menuclick", 1, False, Nothing)
            Case FORMMenus.tb_Help_FlowExpertPackage.Name
                Dim retval As Boolean = COMMON.LaunchApp("http://www.vendor.example/flow-expert-package?utm_source=a5&utm_medium=full&utm_campaign=hlp_menuclick", 1, False, Nothing)
            Case tb_Help_Examples_English.Name
                ' Example help is opened by unit system, with the same second argument for English
                ' and SI.
                Get_ExamplesHelp(UNITS.unitsystemEnum.unitsystemEnglish, 4001)
            Case tb_Help_Examples_SI.Name
                Get_ExamplesHelp(UNITS.unitsystemEnum.unitsystemSI, 4001)

            Case FORMMenus.tb_Help_UserGuides_Quick_Start_English.Name
                ' The user guide items pass the unit system to the matching guide handler.
                FORMMDI.MNU_HelpQuickStartGuide(UNITS.unitsystemEnum.unitsystemEnglish)
            Case FORMMenus.tb_Help_UserGuides_Quick_Start_SI.Name
                FORMMDI.MNU_HelpQuickStartGuide(UNITS.unitsystemEnum.unitsystemSI)

            Case FORMMenus.tb_Help_UserGuides_Modules_English.Name
                FORMMDI.MNU_HelpModuleGuide(UNITS.unitsystemEnum.unitsystemEnglish)
            Case FORMMenus.tb_Help_UserGuides_Modules_SI.Name
                FORMMDI.MNU_HelpModuleGuide(UNITS.unitsystemEnum.unitsystemSI)

            Case FORMMenus.tb_Help_UserGuides_SlurryModules_English.Name
                FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemEnglish)
            Case FORMMenus.tb_Help_UserGuides_SlurryModules_SI.Name
                FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemSI)

            Case FORMMenus.tb_Help_ShowWalkThru.Name
                FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemEnglish)

            Case FORMMenus.tb_Help_ShowWalkThru.Name
                FORMMDI.MNU_HelpSlurryModuleGuide(UNITS.unitsystemEnum.unitsystemSI)

            Case FORMMenus.tb_Developer.Name
            Case FORMMenus.TB_DEVELOPER_PRINTINDEXES.Name
                FORMMDI.MNU_DevIndex()
            Case FORMMenus.TB_DEVELOPER_PRINTLEGS.Name
                FORMMDI.MNU_DevLegs()
            Case FORMMenus.TB_DEVELOPER_PRINTLEGTYPES.Name
                FORMMDI.MNU_DevLegType()
            Case FORMMenus.TB_DEVELOPER_EXEMODE.Name
                FORMMDI.MNU_Dev_EXEMode()
            Case FORMMenus.TB_DEVELOPER_SOLVERERRORTRAPPING.Name
                FORMMDI.MNU_DevErrorTrapping()
            Case FORMMenus.TB_DEVELOPER_OPT_DEBUGALL.Name
                FORMMDI.MNU_DevOptDebug()
            Case FORMMenus.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Name
                FORMMDI.MNU_DevOptDebugLinkBasis()

            Case FORMMenus.TB_DEVELOPER_CHANGETEETOBRANCH.Name
                FORMMDI.MNU_Dev_TeeBranch()
            Case FORMMenus.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES.Name
                FORMMDI.MNU_Dev_TeeBranchAll()

            Case FORMMenus.TB_DEVELOPER_HIDEDEVELOPERMENU.Name
                FORMMDI.MNU_DevHideMenu()
            Case FORMMenus.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR.Name
                FORMMDI.MNU_DevDefaultToolbar()
            Case FORMMenus.TB_DEVELOPER_PRINT_LABEL_INDEX.Name
                FORMMDI.MNU_DevLabelIndex()
            Case FORMMenus.TB_DEVELOPER_OPT_DOTPRINT.Name
                FORMMDI.MNU_DevDOTPrint()
            Case FORMMenus.TB_DEVELOPER_OPT_OPENDOTFILE.Name
                FORMMDI.MNU_DevOpenDOTFile()

            Case FORMMenus.TB_DEVELOPER_ENABLE_ALL_TB.Name
                FORMMDI.MNU_DevEnableToolbars()
                ' Like the renumber wizard, this returns at once, so the window restore and menu
                ' refresh are skipped after all toolbars are enabled.
                Exit Sub
            Case FORMMenus.tb_IconRotations.Name
                ' IconRotations gets False for the current rotation behavior and True for the old
                ' one, as the two item names suggest.
                FORMWorkspace.IconRotations(False)
            Case FORMMenus.tb_IconRotationsOld.Name
                FORMWorkspace.IconRotations(True)
            Case FORMMenus.TB_DEVELOPER_CLEAR_ARCHIVE.Name
                FORMMDI.MNU_DevClearArchive()
            Case FORMMenus.TB_DEVELOPER_LUMP_SELECTED_PIPES.Name
                FORMMDI.MNU_DevLumpPipes()

            Case FORMMenus.tb_SHOWOP.Name, FORMMenus.TB_GLOBAL_EDIT.Name, FORMMenus.TB_SHOWHEADER_OP.Name
            Case FORMMenus.TB_ZOOMHEADER_VR.Name
                ' The zoom headers fit the whole visual report or workspace diagram into view.
                DoZoom("Fit", FORMVisual.DiagramVR)
            Case FORMMenus.TB_ZOOMHEADER_WS.Name
                DoZoom("Fit", FORMWorkspace.DiagramWS)
            Case FORMMenus.TB_VR_LEGEND.Name

                ' The legend, font and font size items change the visual report only while its
                ' control menu item is enabled; otherwise the click is ignored.
                If FORMMenus.tb_View_VisualReportControl.Enabled Then
                    ' The menu check mark is the legend's on or off state, toggled before the
                    ' settings below read it.
                    FORMMenus.TB_VR_LEGEND.Checked = Not FORMMenus.TB_VR_LEGEND.Checked
                    If FORMMenus.TB_VR_LEGEND.Checked Then
                        ' ShowUnits gets -1 (the Visual Basic value of True) or 0, and the same on
                        ' or off state is written into bit 3 of VRColorMapOptions, so both
                        ' settings agree with the check mark.
                        VisualOutput.ShowUnits = -1
                        CommonNumbers.PutBit(1, 3, VisualOutput.VRColorMapOptions)
                    Else
                        VisualOutput.ShowUnits = 0
                        CommonNumbers.PutBit(0, 3, VisualOutput.VRColorMapOptions)
                    End If
                    ' The visual report is redrawn with the new legend setting.
                    DisplayVisualReport(True, -1)
                End If
            Case FORMMenus.TB_VR_FONTS.Name
                If FORMMenus.tb_View_VisualReportControl.Enabled Then
                    ' The dialog is handed the current report font, so it opens with that font
                    ' shown; cancelSelected reports whether the user backed out.
                    Dim fontXX As Font = VisualOutput.Font
                    Dim cancelSelected As Boolean
                    FontSelectDialogGeneral(fontXX, cancelSelected)
                    ' A cancelled dialog leaves the font and the display untouched.
                    If Not cancelSelected Then
                        VisualOutput.Font = fontXX
                        DisplayVisualReport(True, -1)
                    End If
                End If

            Case FORMMenus.TB_VR_FONT_INC.Name, FORMMenus.TB_VR_FONT_DEC.Name
                If FORMMenus.tb_View_VisualReportControl.Enabled Then
                    If oComm.Name = FORMMenus.TB_VR_FONT_INC.Name Then
                        ' Font size changes by one point and keeps the family and style: 10pt
                        ' becomes 11pt on increase, or 9pt on decrease.
                        VisualOutput.Font = New Font(VisualOutput.Font.FontFamily, VisualOutput.Font.SizeInPoints + 1, VisualOutput.Font.Style)
                    ElseIf VisualOutput.Font.SizeInPoints > 1 Then
                        ' Decrease is skipped once the size is 1pt or smaller, so repeated clicks
                        ' can't shrink the font to zero; the redraw still runs.
                        VisualOutput.Font = New Font(VisualOutput.Font.FontFamily, VisualOutput.Font.SizeInPoints - 1, VisualOutput.Font.Style)
                    End If
                    DisplayVisualReport(True, -1)
                End If

            Case FORMMenus.TB_OPENSPEC.Name
                ' Opening specs needs a single selected object: exactly one pipe or junction and
                ' no annotation opens that object, exactly one annotation and nothing else edits
                ' it, and any other selection does nothing.
                If NumberSelectedJunctions + NumberSelectedPipes = 1 And NumberSelectedAnnotations = 0 Then
                    ' The object's specifications are opened by sending the workspace's key-press
                    ' handler a carriage return, the same path the Enter key takes.
                    FORMWorkspace.FormWorkspace(Nothing, New KeyPressEventArgs(Microsoft.VisualBasic.ControlChars.Cr))
                ElseIf NumberSelectedJunctions + NumberSelectedPipes = 0 And NumberSelectedAnnotations = 1 Then
                    ' The selection array is read from index 1, the sole selected annotation.
                    EditAnnotation(1, SelectAnnotationArray(1))
                End If
            Case FORMMenus.TB_ZOOM100.Name
                ' "100" sets a fixed zoom level on the workspace, and the alt variant sets it on
                ' the visual report.
                DoZoom("100", FORMWorkspace.DiagramWS)
            Case FORMMenus.TB_ZOOM100alt.Name
                DoZoom("100", FORMVisual.DiagramVR)
            Case FORMMenus.TB_ALIGN.Name
            Case FORMMenus.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Name
                'For segment pipe.
                Side = CType(oComm.UserData, Integer)
                ' This repeats the segment handling above: the side code from UserData goes to
                ' SegmentPipes and is then stored back on the command.
                SegmentPipes(Side, FORMWorkspace.DiagramWS, SegmentCornerEnum.None)
                oComm.UserData = Side
            Case FORMMenus.AlternateIconsToolStripMenuItem.Name
                FORMWorkspace.mnu_AlternateIconsToolStripMenuItem()

                'ModelView M1333_1
            Case tb_ExpandAllInput.Name
                ' The model data and output expand-all items toggle the tab panels of their own
                ' window.
                RENVEVIAPanelXpand.ExpandOrCollpase(FORMInput.pnlTabs)

            Case tb_ExpandAllOutput.Name
                RENVEVIAPanelXpand.ExpandOrCollpase(FORMOutput.pnlTabs)

            Case tb_tabH.Name
            Case tbTabV.Name

            Case tb_tool_KeepNetworkLicenseCheckedOut.Name
                ' The license toggle flips Pressed, copies it to Checked, and stores the result in
                ' elNetowrkKeepCheckedOut for code elsewhere to read.
                tb_tool_KeepNetworkLicenseCheckedOut.Pressed = Not tb_tool_KeepNetworkLicenseCheckedOut.Pressed
                tb_tool_KeepNetworkLicenseCheckedOut.Checked = tb_tool_KeepNetworkLicenseCheckedOut.Pressed
                elNetowrkKeepCheckedOut = tb_tool_KeepNetworkLicenseCheckedOut.Checked

            Case tb_tool_ShowELicenseStatus.Name
                ' The license status dialog is created fresh on each click and opened in display
                ' mode.
                Dim OpenForm As New eLManager
                OpenForm.FormUsage = eLManager.FormUsageEnum.Display
                ' ShowDialog blocks until the dialog closes, so the window restore and menu
                ' refresh below wait for it.
                OpenForm.ShowDialog()

            Case tb_tabReset.Name

            Case tbWrkspaceHints.Name
                FORMWorkspace.ShowHints()

            Case ToggleDockScenarioTab.Name
                ''Show ScenarioTab
                FORMMDI.DockScenarioTab(True)

            Case tsbPoint.Name, ts_View_Select.Name
                ' The select tools return the workspace to its normal mode, and the pan tools
                ' switch it to pan mode.
                FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
            Case tsbPan.Name, ts_View_Pan.Name
                FORMWorkspace.setWorkspaceMode(workspaceModeEnum.workspaceModePan)

            Case tb_Help_Bug.Name

        End Select

        ' If the command left the same window active, nothing is restored. Example: with the
        ' workspace active, clicking Copy on the output toolbar activates the output window,
        ' copies there, and then the workspace is brought back.
        If ActiveWindow = FORMMDI.PrimaryWindowActive Then

        Else
            ' These commands are meant to change the active window or its contents (opening a
            ' project, a recent file, Run, the window reset and the Window menu items), so the
            ' window they leave active is kept.
            If oComm.Name = tb_File_open.Name Or _
                oComm.Name = tb_File_Previous1.Name Or _
                oComm.Name = tb_File_Previous2.Name Or _
                oComm.Name = tb_File_Previous3.Name Or _
                oComm.Name = tb_File_Previous4.Name Or _
                oComm.Name = tb_Common_Run.Name Or _
                oComm.Name = TB_WindowReset.Name Or _
                oComm.Name = tb_Window_GraphResults.Name Or _
                oComm.Name = tb_Window_ModelData.Name Or _
                oComm.Name = tb_Window_Output.Name Or _
                oComm.Name = tb_Window_VisualReport.Name Or _
                oComm.Name = tb_Window_Workspace.Name Then
            Else
                ' The saved ActiveWindow value picks which of the five primary windows to
                ' reactivate.
                Select Case ActiveWindow
                    Case PrimaryWindowEnum.WORKSPACE_WINDOW
                        FORMMDI.SetActiveForm(FORMWorkspace)

                    Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                        FORMMDI.SetActiveForm(FORMVisual)

                    Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                        FORMMDI.SetActiveForm(FORMGraph)

                    Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                        FORMMDI.SetActiveForm(FORMInput)

                    Case PrimaryWindowEnum.OUTPUT_WINDOW
                        FORMMDI.SetActiveForm(FORMOutput)
                End Select
            End If

        End If

        ' ChangeMenus and the status bar refresh are skipped for both Run commands; every other
        ' command that reaches this point refreshes them.
        If Not oComm.Name = FORMMenus.tb_Analysis_RunModel.Name And Not oComm.Name = FORMMenus.tb_Common_Run.Name Then
            'Can now run model without being the active window - window is disabled
            'if this were called it would kill the disabled status.
            ChangeMenus(CInt(FORMMDI.PrimaryWindowActive))
            ' The status bar's object info is refreshed after the menus, once the final active
            ' window is known.
            FORMMDI.UpdateStatusBarObjectInfo(False)
        End If

    End Sub


#End Region

End Class
