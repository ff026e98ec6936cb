' Deletes and duplicates the workspace selection listed in SelectJctArray, SelectPipeArray and
' SelectAnnotationArray, keeping FORMWorkspace.UndoString and UndoFlag in step so the edit can be
' undone. WorkspaceDelete first records the selection through BuildClipString. It then removes
' junctions, pipes and annotations from the highest sorted index down, and asks how far to remove
' annotations that appear in more than one scenario. WorkspaceDup appends copies after MaxJctIndex
' and MaxPipeIndex, shifts them one rounded grid step right and down, selects them in place of the
' originals, and reconnects pipes afterwards through ConnectObjAfterDup. Both routines then
' refresh menus and model change state, and in EXE_Mode they route runtime errors to a handler
' that clears the undo data.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports MatLibArrow6
Partial Module WORKMOD

    ' The copy levels of CJctCommon.CopyMeFrom and CPipe.CopyMeFrom (a higher level copies less);
    ' All copies everything, the number and the connections included.
    Friend Enum JctEditCode
        jeAll = 0
    End Enum

    Friend Enum PipeEditCode
        pipeAll = 0
    End Enum

    ''' <summary>
    ''' Works on the selection arrays as they stand on entry and leaves the workspace with nothing
    ''' selected. With Prompt False the dialog is skipped and selected annotations are deleted from
    ''' all their scenarios, because AnnotationDelete keeps its starting value of 2.
    ''' </summary>
    Public Sub WorkspaceDelete(Optional ByVal Prompt As Boolean = True)
        '-----------------------------------------------------------------
        'Deletes the currently selected objects on the workspace.  It will
        'copy information about the deleted objects to the clipboard.
        'Added Prompt argument, where special programmatic calls to delete
        'Annotations will supress this prompt. The default is to prompt.
        '-----------------------------------------------------------------
        Dim ClipString As String
        Dim ErrCount As Integer
        Dim i As Integer
        Dim CalcFlag As Integer
        Dim SplashOptionsForm As GeneralOptionsForm
        Dim trf As DialogResult
        Dim ErrMessage As String
        Dim AVIShow As Boolean
        Dim StackTrace As Boolean
        Dim StackPopup As Boolean
        Dim StackFile As Boolean
        Dim StackMsgBox As Boolean
        Dim AnnotationDelete As Integer
        Dim ShowMultScenarioWarning As Boolean
        Dim OldCursor As Cursor

        ' Only in EXE_Mode are runtime errors routed to ERROR_Renamed. Otherwise any error,
        ' including the one raised below when the undo text cannot be built, goes to the caller.
        If EXE_Mode Then On Error GoTo ERROR_Renamed

        'Change the cursor to the hourglass to show the calculation is working
        OldCursor = Cursor.Current
        ' OldCursor is restored on the normal exit and after the annotation dialog; the error
        ' handler sets the default cursor instead.
        Cursor.Current = Cursors.WaitCursor

        'Get all bounds
        With FORMWorkspace.DiagramWS
            .AFTBoundsCompute(True)
        End With

        'Turn off the animation form and free memory
        StackTrace = False
        StackPopup = True
        StackFile = False
        StackMsgBox = False
        AVIShow = False
        ' Only the popup flag is True here; WorkspaceDup makes the same five-flag call with
        ' literals in the same order.
        ClearOutputWindows(StackTrace, StackPopup, StackFile, StackMsgBox, AVIShow)

        'Sort the selection arrays for processing
        Sort_Integer_Array(SelectJctArray, NumberSelectedJunctions)
        Sort_Integer_Array(SelectPipeArray, NumberSelectedPipes)
        Sort_Integer_Array(SelectAnnotationArray, NumberSelectedAnnotations)

        'Copy information about objects to clipboard
        BuildClipString(ClipString, ErrCount)

        ' A non-zero ErrCount becomes error 14, so that in EXE_Mode the handler, which checks for
        ' that same number, can offer to carry on without undo.
        If ErrCount = 0 Then
            'No errors building clipboard information, store for undo
            FORMWorkspace.UndoString = ClipString
            FORMWorkspace.UndoFlag = editEnum.EditDeleted
            FORMWorkspace.RedoFlag = False
        Else
            Err.Raise(14)
        End If

' Resume target used by the handler when the user agrees to delete without undo; by then
' UndoString is empty and UndoFlag is EditNone.
DO_IT_NOW:
        '----------------------------------------------------------------------------
        If NumberSelectedJunctions > 0 Then
            For i = NumberSelectedJunctions To 1 Step -1
                ' Reset before each call so every junction removal is handed False, whatever an
                ' earlier call may have left in it.
                AVIShow = False
                ' CalcFlag starts at zero and is shared by every junction and pipe removal; any
                ' non-zero value left in it triggers SetModelStatus near the end.
                SwitchAndDelJct(SelectJctArray(i), CalcFlag, AVIShow, True)
            Next i
        End If
        '----------------------------------------------------------------------------
        If NumberSelectedPipes > 0 Then
            For i = NumberSelectedPipes To 1 Step -1
                SwitchAndDelPipe(SelectPipeArray(i), CalcFlag, True)
            Next i
        End If
        '----------------------------------------------------------------------------
        'Add Annotations to delete array
        If NumberSelectedAnnotations > 0 Then
            ' AnnotationDelete codes: 0 removes from the current scenario only, 1 from the current
            ' scenario and its descendants, 2 deletes from all scenarios, and 3 keeps the
            ' annotations. 2 holds whenever no choice is made.
            AnnotationDelete = 2
            If CBool(COMPDATA.ScenarioMgr.NumScenarios > 1) Then
                ShowMultScenarioWarning = False
                ' Scanning stops at the first selected annotation that is shown in all scenarios
                ' or in more than one, since a single such annotation is enough to raise the
                ' question.
                For i = 1 To NumberSelectedAnnotations
                    If COMPDATA.AnnotationMgr.Annotation(SelectAnnotationArray(i)).ShowInAllScenarios <> 0 Then
                        ShowMultScenarioWarning = True
                        Exit For
                    Else
                        If COMPDATA.AnnotationMgr.Annotation(SelectAnnotationArray(i)).NumScenariosShown > 1 Then
                            ShowMultScenarioWarning = True
                            Exit For
                        End If
                    End If
                Next i
                ' The dialog appears only with Prompt True and a multi-scenario annotation;
                ' otherwise AnnotationDelete stays at 2.
                If CBool(ShowMultScenarioWarning) And CBool(Prompt) Then
                    '
                    'Change the cursor to default
                    Cursor.Current = Cursors.Default
                    SplashOptionsForm = New GeneralOptionsForm
                    With SplashOptionsForm
                        .Text = "Delete Annotation"
                        .ShowCancel = False
                        .ShowRemember = False
                        .LBL_GeneralOptions.Text = "One or more of the annotations you have selected are also shown in other scenarios. What would you like to do?"
                        .NumOptions = 4
                        .OPT_GeneralOptions_Option1.Text = "Remove the annotation(s) from ONLY the current scenario"
                        .OPT_GeneralOptions_Option2.Text = "Remove the annotation(s) from the current scenario AND children"
                        .OPT_GeneralOptions_Option3.Text = "Delete the annotation(s) from ALL scenarios"
                        .OPT_GeneralOptions_Option4.Text = "Do NOT delete the annotation(s)"
                        .OPT_GeneralOptions_Option1.Checked = True
                        .ArrangeForm(False)
                    End With
                    trf = SplashOptionsForm.ShowDialog
                    Cursor.Current = OldCursor
                    ' Options 1, 2 and 3 map to codes 0, 1 and 2. Option 4, any other choice, or
                    ' closing without OK maps to 3, and no annotation is touched.
                    If trf = DialogResult.OK Then
                        If SplashOptionsForm.OptChosen = 1 Then
                            AnnotationDelete = 0
                        ElseIf SplashOptionsForm.OptChosen = 2 Then
                            AnnotationDelete = 1
                        ElseIf SplashOptionsForm.OptChosen = 3 Then
                            AnnotationDelete = 2
                        Else
                            AnnotationDelete = 3
                        End If
                    Else
                        AnnotationDelete = 3
                    End If
                End If
            ElseIf CBool(ShowMultScenarioWarning) And CBool(Not Prompt) Then
                AnnotationDelete = 1
            End If
            ' Every selected annotation gets the same treatment, walked from the top index down
            ' like the junctions and pipes.
            For i = NumberSelectedAnnotations To 1 Step -1
                Select Case AnnotationDelete
                    Case 0 'only delete from current scenario
                        COMPDATA.AnnotationMgr.Annotation(SelectAnnotationArray(i)).RemoveScenario(COMPDATA.ScenarioMgr.CurrentPathName)
                        COMPDATA.AnnotationMgr.SwitchAndDeleteAnnotation(SelectAnnotationArray(i), True, True)


                    Case 1 'Delete from all children of current scenario

                        Dim icnt As Integer

                        ' Descendants are found by testing each scenario's full path against the
                        ' current path; the current scenario itself is removed separately
                        ' afterwards.
                        For icnt = 1 To COMPDATA.ScenarioMgr.NumScenarios
                            If COMPDATA.ScenarioMgr.IsScenarioADescendantOf(COMPDATA.ScenarioMgr.Scenario(icnt).FullPath, COMPDATA.ScenarioMgr.CurrentPathName) = True Then
                                COMPDATA.AnnotationMgr.Annotation(SelectAnnotationArray(i)).RemoveScenario(COMPDATA.ScenarioMgr.Scenario(icnt).FullPath)
                            End If
                        Next icnt

                        COMPDATA.AnnotationMgr.Annotation(SelectAnnotationArray(i)).RemoveScenario(COMPDATA.ScenarioMgr.CurrentPathName)
                        COMPDATA.AnnotationMgr.SwitchAndDeleteAnnotation(SelectAnnotationArray(i), True, True)

                    Case 2 'Delete from ALL scenarios that Annotation belongs to (Current behavior)

                        COMPDATA.AnnotationMgr.SwitchAndDeleteAnnotation(SelectAnnotationArray(i), False, True)

                    Case 3 'Do Not Delete
                        'Do Nothing

                End Select

            Next i
            'Set the annotation mode back to none
            AnnotationMode = annotateEnums.annotateNone
        End If
        '----------------------------------------------------------------------------
        FORMWorkspace.DiagramWS.Selection.Clear()
        '----------------------------------------------------------------------------
        'This causes the toolbar and menus to be updated
        Call NoItemsSelected(True)
        '----------------------------------------------------------------------------
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            ' Object connection status is refreshed only while this toolbar button is down;
            ' otherwise it is left as it stood before the deletion.
            Call COMPDATA.AutoConnectAll(True)
        End If
        '----------------------------------------------------------------------------
        ModelChangeEffect(-1, False, False)
        '----------------------------------------------------------------------------
        If CalcFlag <> 0 Then
            ' Reached only when some junction or pipe removal left a non-zero CalcFlag.
            SetModelStatus(False, False, True)
        End If
        UpdateEditMenus()

        Cursor.Current = OldCursor

        ' Keeps the normal path out of the handler below.
        Exit Sub


ERROR_Renamed:
        ' Any error discards the undo text and sets UndoFlag to EditNone before the message is
        ' shown.
        ClipString = ""
        FORMWorkspace.UndoString = ""
        FORMWorkspace.UndoFlag = editEnum.EditNone
        Cursor.Current = Cursors.Default
        If Err.Number = 14 Then
            ErrMessage = "Information to undo the delete operation exceeds available memory. Continue"
            ErrMessage = ErrMessage & " without undo?"
            ' i is reused for the answer. Yes resumes at DO_IT_NOW and deletes without undo. No
            ' ends the routine; when the error came from the undo check, nothing has been removed
            ' yet.
            i = MsgBox(ErrMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName)
            If i = MsgBoxResult.Yes Then Resume DO_IT_NOW
        Else
            ErrMessage = "The following error occurred performing this operation:" & vbCrLf & vbCrLf
            ' ErrorToString supplies the runtime's text for the error number, indented six spaces
            ' under the heading.
            ErrMessage = ErrMessage & Space(6) & ErrorToString(Err.Number)
            MsgBox(ErrMessage, MsgBoxStyle.Information, AFTAppName)
        End If

    End Sub
    ''' <summary>
    ''' Of the ByRef options only DupFailed is written, and it is set True when the copy is refused
    ''' or an error is handled. DupIncrement, when non-zero, shifts where number searches start, and
    ''' DupSpecial records source numbers on the copies.
    ''' </summary>
    Public Sub WorkspaceDup(ByVal Diagram As AFTDiagram, Optional ByRef DupSpecial As Boolean = False, Optional ByRef DupIncrement As Integer = 0, Optional ByRef DupFailed As Boolean = False)
        '-----------------------------------------------------------------
        'This sub duplicates the selected menu array objects
        '-----------------------------------------------------------------
        Dim i As Integer
        Dim NewIndex As Integer
        Dim NewNumber As Integer
        Dim JctIndex_Renamed As Integer
        Dim SavedArray() As Integer
        Dim IndexArray() As Integer
        Dim ScenarioJctArray() As Boolean
        Dim ErrMessage As String
        Dim SaveCenter As PointF
        Dim SelBounds As RENVEVIABounds
        Dim GoAnnotationLine As PointF
        Dim XOffset As Single
        Dim SelBoundsAll As RENVEVIABounds
        Dim OldJctLabel As String
        Dim FailMsgPrefix As String
        Dim GridCellSizeWidth As Single
        Dim GridCellSizeHeight As Single
        Dim r As Integer
        Dim Points() As PointF
        Dim iPoint As Integer

        If EXE_Mode Then
            On Error GoTo ERROR_Renamed
        End If

        'Check that there is enough space to duplicate everything
        If NumberSelectedJunctions + MaxJctIndex > MaxAllowedJcts Then
            FailMsgPrefix = "This duplication cannot be performed because it will result" & " in more than the maximum allowed junctions on the Workspace" & " (Max = "
            ErrMessage = FailMsgPrefix & ToSTR(MaxAllowedJcts) & ")."
            MsgBox(ErrMessage, MsgBoxStyle.Information, AFTAppName)
            DupFailed = True
            Exit Sub
        ElseIf NumberSelectedPipes + MaxPipeIndex > MaxAllowedPipes Then
            FailMsgPrefix = "This duplication cannot be performed because it will result" & " in more than the maximum allowed pipes on the Workspace" & " (Max = "
            ErrMessage = FailMsgPrefix & ToSTR(MaxAllowedPipes) & ")."
            MsgBox(ErrMessage, MsgBoxStyle.Information, AFTAppName)
            DupFailed = True
            Exit Sub
        End If

        'Change the mouse icon to an hourglass in case this takes a while
        Cursor.Current = Cursors.WaitCursor

        'Turn off the animation form and free memory
        ClearOutputWindows(False, True, False, False, False)

        XOffset = 32

        'Copy information about objects to undostring
        FORMWorkspace.UndoString = "NumberOfJunctions=" & ToSTR(NumberSelectedJunctions) & vbCrLf

        '----------------------------------------------------------------------------
        'Get the bounding coordinates of all junctions on the diagram
        Diagram.AFTBoundsCompute(True)
        SelBounds = Diagram.AFTBoundsAll

        'Get the bounding coordinates of all selected junctions/pipes
        '  on the diagram
        SelBoundsAll = Diagram.AFTBoundsSelectedAll

        'Get grid size on the workspace to get proper duplication increment
        '  for X offset.
        GridCellSizeWidth = Diagram.GridCellSizeWidth
        GridCellSizeHeight = Diagram.GridCellSizeHeight

        If GridCellSizeWidth Mod Diagram.GridCellSize.Width = 0 Then
        Else
            ' Rounds up to the next whole multiple of the grid cell. For a width of 25 and a cell
            ' width of 10, 25 Mod 10 is 5, so the width becomes (2 + 1) * 10 = 30, while 20 would
            ' stay 20.
            GridCellSizeWidth = (GridCellSizeWidth \ Diagram.GridCellSize.Width + 1) * Diagram.GridCellSize.Width
        End If
        ' The height is rounded to a GridCellSize.Height multiple in the same way.
        If GridCellSizeHeight Mod Diagram.GridCellSize.Height = 0 Then
        Else
            GridCellSizeHeight = (GridCellSizeHeight \ Diagram.GridCellSize.Height + 1) * Diagram.GridCellSize.Height
        End If
        'Build Junction Array
        FORMWorkspace.DiagramWS.Selection.Clear()
        '----------------------------------------------------------------------------
        If NumberSelectedJunctions > 0 Then
            ' SavedArray is indexed by each copy's new junction index and holds its source
            ' junction's number; it is handed to ConnectObjAfterDup at the end.
            ReDim SavedArray(MaxJctIndex + NumberSelectedJunctions)
            For i = 1 To NumberSelectedJunctions
                NewIndex = SelectJctArray(i)
                ' Copies take consecutive indexes after the current maximum; with MaxJctIndex 40
                ' and three junctions selected, they become 41, 42 and 43.
                MaxJctIndex = MaxJctIndex + 1

                If DupIncrement <> 0 Then
                    ' With an increment, the search for a free number starts at the source number
                    ' plus the increment, so source 12 with increment 100 starts at 112. Without
                    ' one, FindAvailJctNum is given -1.
                    NewNumber = JctObj(NewIndex).Number + DupIncrement

                    'Get the first available junction number from here
                    NewNumber = FindAvailJctNum(NewNumber)
                Else
                    NewNumber = FindAvailJctNum(-1)
                End If

                'Create the junction object
                CreateJctObject("", MaxJctIndex, JctObj(NewIndex).JctType, False, JctIndex_Renamed)

                'Copy the new junction object
                JctObj(MaxJctIndex).CopyMeFrom(JctObj(NewIndex), JctEditCode.jeAll)
                ' Set after CopyMeFrom so that nothing the all-level copy brought over leaves the
                ' copy with the source's index or lock state.
                JctObj(MaxJctIndex).JctIndex = MaxJctIndex
                JctObj(MaxJctIndex).Locked = False
                ' The source number is recorded before UpdateTagOnly hands the copy NewNumber.
                SavedArray(MaxJctIndex) = JctObj(NewIndex).Number
                JctObj(MaxJctIndex).UpdateTagOnly(NewNumber)
                'Connect any reference objects
                SetRawDataReferences(MaxJctIndex)
                ' Raw data references are redone only when there are several scenarios and the
                ' copy has a raw data file or is a pump. For a pump, one call is made per
                ' configuration that names a file.
                If (Not EmptyString(JctObj(MaxJctIndex).RawDataFileName) Or JctObj(MaxJctIndex).JctType = JunctionTypeEnum.PUMP) And COMPDATA.ScenarioMgr.NumScenarios > 1 Then
                    'Create the scenario junction array
                    ReDim ScenarioJctArray(COMPDATA.ScenarioMgr.NumParentJcts)
                    With COMPDATA.ScenarioMgr
                        .Scenario(.CurrentNumber).UpdateScenarioJct(MaxJctIndex, ScenarioJctArray, False)
                    End With

                    OldJctLabel = "None"
                    'Change raw data file in RawDataManagers
                    If JctObj(MaxJctIndex).JctType = JunctionTypeEnum.PUMP Then
                        With JctObj(MaxJctIndex).JPump
                            For r = 1 To .NumConfigs()
                                If Not EmptyString(.PumpConfig(r).RawDataFileName) Then
                                    COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(MaxJctIndex).Number, 1, OldJctLabel, .PumpConfig(r).RawDataFileName)
                                End If
                            Next r
                        End With
                    Else
                        COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(MaxJctIndex).Number, 1, OldJctLabel, JctObj(MaxJctIndex).RawDataFileName)
                    End If
                End If
                'Load the icons for the junction
                LoadAndSetupJctIcon(MaxJctIndex, Diagram, False, 0)
                JctObj(MaxJctIndex).UpdateJctLabel(True)
                SetupObjectLabel(JctObj(MaxJctIndex).GoJunction)

                'Assign the new junctions to the document and select it
                JctObj(NewIndex).Selected = 0
                JctObj(MaxJctIndex).Selected = 1
                Diagram.Selection.Add(JctObj(MaxJctIndex).GoJunction.Image)

                'Set center point of new junctions to be offset by grid size
                SaveCenter = New PointF
                ' Each copy sits one rounded grid step right and down from its source; a source
                ' centered at (100, 60) with steps 30 and 20 gives (130, 80).
                SaveCenter.X = JctObj(NewIndex).CenterX + GridCellSizeWidth
                SaveCenter.Y = JctObj(NewIndex).CenterY + GridCellSizeHeight
                JctObj(MaxJctIndex).GoJunction.Center = SaveCenter
                'Label the source junction number of the copy
                If DupSpecial Then
                    ' With DupSpecial the copy keeps its source's number; otherwise 0 is stored.
                    JctObj(MaxJctIndex).SourceJctNumber = JctObj(NewIndex).Number
                Else
                    JctObj(MaxJctIndex).SourceJctNumber = 0
                End If
                '
                COMPDATA.WkspGroups.DuplicateObject(objtypesEnum.objtypeJct, JctObj(MaxJctIndex).Number, JctObj(NewIndex).Number)

                'Store data for this junction
                FORMWorkspace.UndoString = FORMWorkspace.UndoString & JctObj(MaxJctIndex).BuildData(False) & vbCrLf
            Next i
        End If
        'Build Pipe Array
        FORMWorkspace.UndoString = FORMWorkspace.UndoString & "NumberOfPipes=" & ToSTR(NumberSelectedPipes) & vbCrLf
        If NumberSelectedPipes > 0 Then
            ' IndexArray does for pipes what SavedArray does for junctions: it is indexed by new
            ' pipe index and holds the source pipe's number.
            ReDim IndexArray(MaxPipeIndex + NumberSelectedPipes)
            For i = 1 To NumberSelectedPipes
                NewIndex = SelectPipeArray(i)
                MaxPipeIndex = MaxPipeIndex + 1
                If DupIncrement Then
                    NewNumber = PipeObj(NewIndex).Number + DupIncrement

                    'Get the first available pipe number from here
                    NewNumber = FindAvailPipeNum(NewNumber)
                Else
                    NewNumber = FindAvailPipeNum(-1)
                End If

                ' Unlike the junction loop, the pipe array is grown here by one slot per copy
                ' before the object is created.
                ReDim Preserve PipeObj(MaxPipeIndex)
                PipeObj(MaxPipeIndex) = New CPipe
                PipeObj(MaxPipeIndex).PipeIndex = MaxPipeIndex
                ' ScenarioName and PipeIndex are set before CopyMeFrom, and PipeIndex again after
                ' it, so the copy ends with its own index.
                PipeObj(MaxPipeIndex).ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName
                PipeObj(MaxPipeIndex).CopyMeFrom(PipeObj(NewIndex), PipeEditCode.pipeAll)
                PipeObj(MaxPipeIndex).PipeIndex = MaxPipeIndex
                PipeObj(MaxPipeIndex).Locked = False
                '
                IndexArray(MaxPipeIndex) = PipeObj(NewIndex).Number
                PipeObj(MaxPipeIndex).UpdateTagOnly(NewNumber)

                'Add a vertex for this pipe
                r = DuplicatePipeVertices(MaxPipeIndex, True)

                ' Points is sized to the link's point count after DuplicatePipeVertices. Every
                ' point is shifted by the same grid step as the junctions, so the pipe keeps its
                ' shape beside the copied junctions.
                ReDim Points(PipeObj(MaxPipeIndex).GoPipe.RealLink.PointsCount - 1)

                For iPoint = 0 To PipeObj(MaxPipeIndex).GoPipe.RealLink.PointsCount - 1
                    Points(iPoint) = PipeObj(MaxPipeIndex).GoPipe.RealLink.GetPoint(iPoint)
                    Points(iPoint).X = Points(iPoint).X + GridCellSizeWidth
                    Points(iPoint).Y = Points(iPoint).Y + GridCellSizeHeight
                Next iPoint

                PipeObj(MaxPipeIndex).GoPipe.RealLink.SetPoints(Points)

                ' The link is added to the document before it is selected and before MoveBefore is
                ' called on the links layer.
                Diagram.Document.Add(PipeObj(MaxPipeIndex).GoPipe)
                PipeObj(MaxPipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)

                'Assign the new pipe to the document and select it
                PipeObj(NewIndex).Selected = 0
                PipeObj(MaxPipeIndex).Selected = 1
                Diagram.Selection.Add(PipeObj(MaxPipeIndex).GoPipe)
                'Select a new flow arrows
                FORMWorkspace.DiagramWS.Document.LinksLayer.MoveBefore(Nothing, PipeObj(MaxPipeIndex).GoPipe)
                PipeObj(MaxPipeIndex).UpdateLabel(True)

                'Label the source pipe number of the copy
                If DupSpecial Then
                    PipeObj(MaxPipeIndex).SourcePipeNumber = PipeObj(NewIndex).Number
                Else
                    PipeObj(MaxPipeIndex).SourcePipeNumber = 0
                End If
                '
                COMPDATA.WkspGroups.DuplicateObject(objtypesEnum.objtypePipe, PipeObj(MaxPipeIndex).Number, PipeObj(NewIndex).Number)

                'Store data for this pipe
                FORMWorkspace.UndoString = FORMWorkspace.UndoString & PipeObj(MaxPipeIndex).BuildData() & vbCrLf
            Next i
        End If

        '----------------------------------------------------------------------------
        'Add Annotation Array
        FORMWorkspace.UndoString = FORMWorkspace.UndoString & "NumberOfAnnotations=" & ToSTR(NumberSelectedAnnotations) & vbCrLf
        ' Each annotation copy is created empty, filled by CopyMeFrom, and added with its line to
        ' the document. It is then moved: both line end points and the box's Left and Top are
        ' shifted by the grid step.
        If NumberSelectedAnnotations > 0 Then
            For i = 1 To NumberSelectedAnnotations
                Dim Annotation As CAnnotation = COMPDATA.AnnotationMgr.CreateNew(New AFTDiagramAnnotation())
                COMPDATA.AnnotationMgr.Annotation(SelectAnnotationArray(i)).Selected = False
                With Annotation
                    .CopyMeFrom(COMPDATA.AnnotationMgr.Annotation(SelectAnnotationArray(i)))
                    .Selected = True

                    Diagram.Document.Add(Annotation.GoAnnotation.Line)
                    Diagram.Document.Add(Annotation.GoAnnotation)
                    Diagram.Selection.Add(Annotation.GoAnnotation)

                    GoAnnotationLine = Annotation.GoAnnotation.Line.GetPoint(0)
                    Annotation.GoAnnotation.Line.SetPoint(0, New PointF(GoAnnotationLine.X + GridCellSizeWidth, GoAnnotationLine.Y + GridCellSizeHeight))
                    GoAnnotationLine = Annotation.GoAnnotation.Line.GetPoint(1)
                    Annotation.GoAnnotation.Line.SetPoint(1, New PointF(GoAnnotationLine.X + GridCellSizeWidth, GoAnnotationLine.Y + GridCellSizeHeight))
                    Annotation.GoAnnotation.Left = Annotation.GoAnnotation.Left + GridCellSizeWidth
                    Annotation.GoAnnotation.Top = Annotation.GoAnnotation.Top + GridCellSizeHeight
                End With

                ' The undo line is built from the annotation at index NumAnnotations, the highest
                ' index in the manager.
                FORMWorkspace.UndoString = FORMWorkspace.UndoString & COMPDATA.AnnotationMgr.Annotation(COMPDATA.AnnotationMgr.NumAnnotations).BuildData() & vbCrLf
            Next i
        End If
        ' Rebuilds the selection arrays from the diagram selection, which now holds only the
        ' copies.
        FORMWorkspace.SelectionArraysUpdate(Diagram, 0)

        '----------------------------------------------------------------------------
        'Only offset group horizontally if group is selected and add vertical slightly using grid cell size
        With SaveCenter
            .X = SelBounds.Right + XOffset + (Diagram.AFTBoundsSelectedAll.Right - Diagram.AFTBoundsSelectedAll.Left) / 2
            .Y = (Diagram.AFTBoundsSelectedAll.Bottom - Diagram.AFTBoundsSelectedAll.Top) / 2
        End With

        ' The index arguments are the last index before the copies, for example 43 - 3 = 40,
        ' because MaxJctIndex and MaxPipeIndex have already been raised.
        ConnectObjAfterDup(SavedArray, MaxJctIndex - NumberSelectedJunctions, IndexArray, MaxPipeIndex - NumberSelectedPipes)
        SetMenuAndToolbar(objtypesEnum.objtypeBoth, 0, 0)

        'Store undo variable
        FORMWorkspace.UndoFlag = editEnum.EditDuplicate

        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            Call COMPDATA.AutoConnectAll(True)
        End If

        ModelChangeEffect(-1, False, False)

        ' Unlike WorkspaceDelete, the model status is reset here every time.
        SetModelStatus(False, False, True)

        PipeChangeEffect(0, True)
        JctChangeEffect(0, True)

        If Not DupSpecial Then
            ' The menu caption changes to Duplicate Again, looked up in the language table, only
            ' for ordinary duplication.
            FORMMenus.tb_Edit_Duplicate.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "D&uplicate Again", "", "", "", "")
        End If

        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
            ' SelectPipeArray(1) now names the single copied pipe, since the arrays were rebuilt
            ' above.
            Call ShowPipeHandles(SelectPipeArray(1))
        End If

        '
        'Change the cursor back
        Cursor.Current = Cursors.Default

        'Refresh undelete menu count
        '
        FORMWorkspace.UpdateSelectionCount()

        Exit Sub

ERROR_Renamed:
        ' DupFailed is set and the undo text is cleared whatever the error; UndoString is emptied
        ' both before and after the message.
        DupFailed = True
        FORMWorkspace.UndoString = ""
        Cursor.Current = Cursors.Default

        ' Number 14 gets the memory message, which suggests smaller selections; unlike
        ' WorkspaceDelete, no way to continue is offered.
        If Err.Number = 14 Then
            ErrMessage = "The current operation exceeds available memory and cannot be performed."
            ErrMessage = ErrMessage & " You may have to perform the operation in steps with smaller selections."
        Else
            ErrMessage = "The following error occurred performing this operation:" & vbCrLf & vbCrLf
            ErrMessage = ErrMessage & Space(6) & ErrorToString(Err.Number)
        End If

        MsgBox(ErrMessage, MsgBoxStyle.Information, AFTAppName)
        FORMWorkspace.UndoString = ""
        FORMWorkspace.UndoFlag = editEnum.EditNone

    End Sub

End Module
