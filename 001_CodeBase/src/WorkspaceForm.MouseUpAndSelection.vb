' Handles the end of a mouse gesture on the diagram workspace and keeps the diagram selection in
' step with the Selected flags of the model's junctions, pipes and annotations. vw_MouseUp is the
' hub. After a move it snaps and reports each moved junction and pipe, then, by WorkspaceMode and
' button, finishes an annotation, commits a drawn pipe, prunes a rubber-band selection through
' CheckSelection, or opens the context menu. SelectionWorkspaceUpdate pushes the arrays' Selected
' flags into a view's selection, SelectionArraysUpdate pulls them back, and both recompute the
' lock state. PipeDrawingEnd and JunctionDragEnd commit a new pipe or dropped junction, and the
' last region stores and restores the view's scale and position.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports DevExpress.XtraBars
Imports System.Runtime.InteropServices
Imports Northwoods.Go
Imports System.ComponentModel
Imports DevExpress.XtraCharts
Imports EGIS.ShapeFileLib

Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

#Region " Variables"

#End Region

#Region " Controls "
#End Region

#Region "Mouse Actions"

    ''' <summary>
    ''' Order matters here: the prepaste and middle-button exits come before any hover, move or mode
    ''' reset, and every later left or right path ends by aborting the open diagram transaction and
    ''' calling ChangeMenus(1).
    ''' </summary>
    Friend Sub vw_MouseUp(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramWS.MouseUp
        ' Cleared on every mouse up, before any early exit, so nothing gathered during this
        ' gesture carries into the next one.
        DiagramWS.AFTMouseDownAFTDiagramPipeRealLinks.Clear()
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
            ' In prepaste mode only the object being pasted may stay selected; anything else is
            ' dropped, and the routine returns without any move, undo or menu handling.
            If DiagramWS.Selection.First Is WorkspacePrePasteObject Then
            Else
                DiagramWS.Selection.Clear()
            End If
            Exit Sub
        End If

        ' short-circuit this routine in middle-button panning case
        If e.Button = MouseButtons.Middle Then
            ' A middle-button release ends panning: the mode goes back to none and nothing else in
            ' this routine runs.
            setWorkspaceMode(workspaceModeEnum.workspaceModeNone)
            Exit Sub
        End If

        'Need to remove the hover icons from the junctions after the mouse up event
        Try
            ' Wrapped in a Try with an empty Catch, so a failure while clearing these flags never
            ' stops the rest of the mouse-up handling.
            For Each vRENVEVIAJunction As RENVEVIADiagramJunction In TempJunctions
                vRENVEVIAJunction.RENVEVIAPaintSelected = False
            Next vRENVEVIAJunction
        Catch ex As Exception
        End Try

        FirstDrag = False                                 'Set FirstDrag flag to false. This flag prevents the dragging of the component icon until the drag has started outside of the small drag zone
        Dim GoObj As GoObject
        Dim iSel As Integer
        Dim result As DialogResult
        Dim frm As AnnotationForm
        Dim cancel As Boolean
        Dim objEnumerator As GoCollectionEnumerator
        Dim cancelEdit As Boolean

        Dim CurJunction As CJctCommon

        ' ON MOUSEUP this code is skipped during new pipes, moved pipes, ctrlkeydown/copypaste, single junctions etc
        If SelectionMoved = True Then               'Skip if no selection
            ' Reset at once so the post-move work below runs only once per move.
            SelectionMoved = False
            ' skip this check if moved selection contains only a label
            If DiagramWS.Selection.Count = 1 And TypeOf DiagramWS.Selection.First Is AFTDiagramLabel Then
                ' A lone label move skips the deletability check and goes straight to the
                ' per-object updates.
                GoTo SkipUndoCheck
            End If
            ' check enabledness state for edit commands (deletability)
            For Each GoObj In DiagramWS.Selection
                ' Only the first object that is neither an annotation nor an annotation line
                ' triggers the checking ModelChangeEffect, and the loop stops after it; a
                ' selection of only annotations never runs the check.
                If TypeOf GoObj Is AFTDiagramAnnotation _
                  Or TypeOf GoObj Is AFTDiagramAnnotationLine Then
                    ' account for new, prev-disabled edit commands
                Else
                    ModelChangeEffect(-1, True, cancelEdit)
                    Exit For
                End If
            Next
            ' When the check sets cancelEdit, Undo reverts the move and the routine ends before
            ' any snapping or change notification.
            If cancelEdit Then
                ' cmd is disabled
                DiagramWS.Undo()  'Should put back the backup object
                Exit Sub
            End If
SkipUndoCheck:
            ' The enumerator is advanced once per counted item, so this loop relies on the
            ' selection not changing while it runs.
            objEnumerator = DiagramWS.Selection.GetEnumerator   'SHADOW
            For iSel = 0 To DiagramWS.Selection.Count - 1
                objEnumerator.MoveNext()
                Select Case True
                    ' A selected image stands for its parent junction: with snap-to-grid on, the
                    ' junction is first moved off any junction it landed on, then JctChangeEffect
                    ' is raised for it with False.
                    Case TypeOf objEnumerator.Current Is AFTDiagramImage           'SHADOW
                        If WorkspacePref.SnapToGrid Then
                            MoveJunctionOffAJunction(CType(CType(objEnumerator.Current, AFTDiagramImage).Parent, RENVEVIADiagramJunction), DiagramWS, False)   'SHADOW
                        End If
                        CurJunction = CType(CType(objEnumerator.Current, GoObject).Parent, RENVEVIADiagramJunction).RENVEVIAJunction         'SHADOW
                        JctChangeEffect(CurJunction.JctIndex, False)       'SHADOW
                    ' A junction selected directly gets the same snap and change handling as one
                    ' reached through its image.
                    Case TypeOf objEnumerator.Current Is RENVEVIADiagramJunction        'SHADOW
                        If WorkspacePref.SnapToGrid Then
                            MoveJunctionOffAJunction(CType(objEnumerator.Current, RENVEVIADiagramJunction), DiagramWS, False)    'SHADOW
                        End If
                        CurJunction = CType(objEnumerator.Current, RENVEVIADiagramJunction).RENVEVIAJunction         'SHADOW
                        JctChangeEffect(CurJunction.JctIndex, False)       'SHADOW
                    ' Moved pipes only get a change effect; they are not snapped here.
                    Case TypeOf objEnumerator.Current Is AFTDiagramPipe                    'SHADOW
                        PipeChangeEffect(CType(objEnumerator.Current, AFTDiagramPipe).AFTPipe.PipeIndex, False)
                End Select
            Next iSel
            ' Model status and a non-checking ModelChangeEffect are called unless the first
            ' selected object is a label, so a label-only move does not reach them.
            If DiagramWS.Selection.Count > 0 Then                               'Skip if all deselected
                If TypeOf DiagramWS.Selection.First Is AFTDiagramLabel Then
                Else
                    SetModelStatus(False, False, True)
                    ModelChangeEffect(-1, False, False)

                End If
            End If
            UpdateSelectionCount()
            ' Records the move as the latest kind of edit.
            UndoFlag = editEnum.EditGO
        End If      'SelectionMoved = True
        If e.Button = MouseButtons.Middle Then   ' middle-button panning case
            DiagramWS.AbortTransaction()
            Exit Sub
        Else
            Call setcursor(False)
            ' Outside pipe drawing, a release with Ctrl or Shift held ends the gesture early: the
            ' mode falls back to multiple-pipe drawing when HoldWorkspaceState is set, otherwise
            ' to none, and the timer, tooltip and transaction are cleared.
            If WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe Or _
               WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe Then
            Else
                If My.Computer.Keyboard.CtrlKeyDown = True Or My.Computer.Keyboard.ShiftKeyDown = True Then
                    If HoldWorkspaceState Then
                        WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe
                    Else
                        WorkspaceMode = workspaceModeEnum.workspaceModeNone
                    End If
                    UpdateSelectionCount()
                    TimerRightMouseDown.Stop()
                    globalToolTip.Hide()
                    DiagramWS.AbortTransaction()
                    Exit Sub
                End If
            End If
            ' In pan mode the release only aborts the transaction; selection and menus are left
            ' alone.
            If WorkspaceMode = workspaceModeEnum.workspaceModePan Then
                DiagramWS.AbortTransaction()
            Else
                ShowLockState = ShowLockStateEnum.None          'shadow

                ' If moving had been disabled, the gesture made a new selection: moving is
                ' re-enabled and an empty selection is refilled from RENVEVIALastSelection.
                If DiagramWS.AllowMove = True Then
                Else
                    'New selection
                    DiagramWS.AllowMove = True
                    If DiagramWS.Selection.Count = 0 Then
                        DiagramWS.Selection.AddRange(DiagramWS.RENVEVIALastSelection)
                    End If
                End If

                DiagramWS.Invalidate() 'added to replace all of the .invalidates in the module files

                TimerRightMouseDown.Stop()
                If e.Button = MouseButtons.Left Then
                    Select Case WorkspaceMode
                        ' The current annotation is taken out of the document before the dialog
                        ' receives it; after the dialog closes, annotation z-orders are reset and
                        ' UndoFlag is set to EditNone.
                        Case workspaceModeEnum.workspaceModeAnnotate
                            frm = New AnnotationForm 'SHADOW
                            With frm
                                .ParentFormType = 1     'frmWorkspace
                                DiagramWS.Document.Remove(GoCurrentAnnotation) 'added 08/02/2006
                                .ShowAnnotation(DiagramWS, GoCurrentAnnotation) 'changed VWS to DiagramWS 08/02/2006
                                result = .ShowDialog()
                                AnnotationMgr.SetZorders()
                                UndoFlag = editEnum.EditNone
                            End With
                            frm.Dispose()
                        Case workspaceModeEnum.workspaceModeDrawMultiplePipe, workspaceModeEnum.workspaceModeDrawSinglePipe
                            ' With the isometric draw style the pipe is snapped to the grid before
                            ' its change effect and label update.
                            If DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                                GoCurrentPipe.AFTSnapToGrid(DiagramWS)
                            End If
                            PipeChangeEffect(GoCurrentPipe.AFTPipe.PipeIndex, True)
                            GoCurrentPipe.AFTPipe.UpdateLabel(True)

                            UpdateObjectLabel(GoCurrentPipe)
                            ' The selection is cleared before the checking ModelChangeEffect,
                            ' whose cancel output decides, with the minimum-size test, whether
                            ' SwitchAndDelPipe removes the pipe at PipeIndex again.
                            DiagramWS.Selection.Clear()

                            ModelChangeEffect(-1, True, cancel)

                            PipeChangeEffect(PipeIndex, True)
                            If PipeSegmentTooSmall(PipeIndex) Or cancel = True Then
                                SwitchAndDelPipe(PipeIndex, 0, True)
                            End If
                            ' The new pipe joins the layers, with their defaults, and the list of
                            ' undefined objects.
                            LayerAddOrRemoveItems(True)
                            UndefinedObjectsForm1.LoadListBoxes()
                            UndoFlag = editEnum.EditNone
                        Case workspaceModeEnum.workspaceModeNone
                            ' With no special mode active, the release may have ended a
                            ' rubber-band drag, so CheckSelection prunes pipes the rectangle did
                            ' not touch.
                            CheckSelection()
                        Case workspaceModeEnum.workspaceModeRenumberWizard
                        Case Else
                    End Select

                    ' A single selected label is treated as an edit of its owner: the parent pipe
                    ' or junction gets a change effect, then the selection is cleared and the view
                    ' refreshed so the label does not stay selected.
                    If DiagramWS.Selection.Count = 1 Then
                        objEnumerator = DiagramWS.Selection.GetEnumerator   'SHADOW
                        objEnumerator.MoveNext()

                        'this should catch labels moved, as these are selected by themselves 
                        '... cannot do labels moved to copy more than one at a time
                        If TypeOf (objEnumerator.Current) Is AFTDiagramLabel Then
                            If TypeOf objEnumerator.Current.Parent Is AFTDiagramPipe Then
                                PipeChangeEffect(CType(objEnumerator.Current.Parent, AFTDiagramPipe).AFTPipe.PipeIndex, True)   'SHADOW
                            ElseIf TypeOf objEnumerator.Current.Parent Is RENVEVIADiagramJunction Then
                                CurJunction = CType(objEnumerator.Current.Parent, RENVEVIADiagramJunction).RENVEVIAJunction
                                JctChangeEffect(CurJunction.JctIndex, True)   'SHADOW
                            End If
                            DiagramWS.Selection.Clear()
                            DiagramWS.Refresh()
                        End If
                    End If

                    ' After any left-button mode, selecting is re-enabled and the mode returns to
                    ' multiple-pipe drawing when HoldWorkspaceState is set, otherwise to none.
                    DiagramWS.AllowSelect = True        'shadow
                    UpdateSelectionCount()
                    If HoldWorkspaceState Then
                        WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe
                    Else
                        WorkspaceMode = workspaceModeEnum.workspaceModeNone
                    End If
                Else    'right button up
                    ' A right-button release rebuilds the selection from selArray; when selArray
                    ' is Nothing the selection stays empty.
                    DiagramWS.Selection.Clear()
                    If Not selArray Is Nothing Then
                        For Each GoObj In selArray
                            DiagramWS.Selection.Add(GoObj)
                        Next
                    End If
                    ' or maybe just reselect the previous selection (array saved on mouse down)
                    UpdateSelectionCount()
                    If WorkspaceMode = workspaceModeEnum.workspaceModeNone Then
                        ' In none mode a right click first closes an open properties tooltip; only
                        ' when none is shown does it open the popup menu at the cursor.
                        If ToolTipPropertiesShown Then
                            globalToolTip.Hide()
                            ToolTipPropertiesShown = False
                        Else
                            ChangeMenus(1)
                            FORMMenus.ts_Popup.ShowContextMenu(DiagramWS, DiagramWS.PointToClient(Cursor.Position))
                        End If
                    Else
                        globalToolTip.Hide()
                        ToolTipPropertiesShown = False
                    End If
                End If
                DiagramWS.AbortTransaction() 'added 12/09/2005
                ChangeMenus(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks the selection once, raising PipeChangeEffect for each selected pipe and, when
    ''' SelectInRectangleStyle is 258, queuing for removal every pipe that does not intersect the
    ''' drag rectangle from StartPoint to the last input point. Removal waits until after the loop
    ''' so the enumerator is not disturbed.
    ''' </summary>
    Public Sub CheckSelection()

        Dim iSel As Integer
        Dim CurRENVEVIAPipe As AFTDiagramPipe
        Dim FromPoint As PointF
        Dim ToPoint As PointF
        Dim FromRect As RectangleF
        Dim objEnumerator As GoCollectionEnumerator
        objEnumerator = DiagramWS.Selection.GetEnumerator

        'this code will keep from selecting a pipe but not the entire pipe is contained in the rectangle
        Dim removeList As New List(Of GoObject)

        For iSel = 0 To DiagramWS.Selection.Count - 1
            objEnumerator.MoveNext()
            'pull object from collection
            Select Case True
                Case TypeOf objEnumerator.Current Is AFTDiagramPipe
                    CurRENVEVIAPipe = CType(objEnumerator.Current, AFTDiagramPipe)
                    PipeChangeEffect(CurRENVEVIAPipe.AFTPipe.PipeIndex, False)
                    ' This Select has only a Case Else, so its body runs whatever tool is active.
                    Select Case DiagramWS.Tool.ToString
                        Case Else
                            Select Case DiagramWS.SelectInRectangleStyle
                                Case 258
                                    FromPoint = StartPoint
                                    ToPoint = DiagramWS.LastInput.DocPoint

                                    FromRect = AFTDiagram.AFTGetRectangleFrom2Points(FromPoint, ToPoint)
                                    ' A rectangle under 5 units on either side counts as a click,
                                    ' not a drag: dragging from (10,10) to (12,40) gives width 2,
                                    ' so no pipe is pruned.
                                    If FromRect.Width < 5 Or FromRect.Height < 5 Then
                                        Exit Select
                                    End If
                                    If Not CurRENVEVIAPipe.PipeIntersectsRectangle(FromRect) Then
                                        removeList.Add(CType(objEnumerator.Current, GoObject))
                                    End If
                            End Select
                    End Select
            End Select
        Next

        ' The model status call differs only in its last argument, chosen by whether output data
        ' exists.
        If OutputData.IsThereOutput Then SetModelStatus(False, False, False) Else SetModelStatus(False, False, True)

        'remove not fully enclosed pipes from selection
        Try
            ' Errors while removing are swallowed by the empty Catch, so the status update above
            ' has already happened either way.
            If removeList.Count > 0 Then
                For Each obj As GoObject In removeList
                    DiagramWS.Selection.Remove(obj)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    'New routine 7/21/2020
    Friend Sub SelectionWorkspaceUpdate(vw As GoView)      'Was workspacectl in 4.4

        ' Errors are skipped only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim AnnotationCounter As Integer
        Dim i As Integer
        Dim lockedObj As Boolean = False
        Dim spclCond As Boolean = False

        'Clear any selected junctions that are selected.
        vw.Selection.Clear()

        ' Junction, pipe and annotation arrays are 1-based, and only entries whose Selected flag
        ' is set are added; for a junction it is its image that enters the selection.
        For j = 1 To MaxJctIndex
            If JctObj(j).Selected Then
                vw.Selection.Add(JctObj(j).GoJunction.Image)
                If JctObj(j).Locked Then lockedObj = True
                If JctObj(j).SpecialCondition > 0 Then spclCond = True
            End If
        Next
        For i = 1 To MaxPipeIndex
            If PipeObj(i).Selected Then
                vw.Selection.Add(PipeObj(i).GoPipe)
                If PipeObj(i).Locked Then lockedObj = True
            End If
        Next
        For k = 1 To AnnotationMgr.NumAnnotations
            If AnnotationMgr.Annotation(k).Selected Then
                vw.Selection.Add(AnnotationMgr.Annotation(k).GoAnnotation) 'Annotation Event/Selected integration
                If AnnotationMgr.Annotation(k).Locked Then lockedObj = True
            End If
        Next


        ' A single locked object among those selected sets lock state 1; the special-condition
        ' menu is likewise enabled by any selected junction with a SpecialCondition above zero.
        If lockedObj Then
            SetLockState(1)
        Else
            SetLockState(0)
        End If

        If spclCond Then
            SetSpclCondMenu(True)
        Else
            SetSpclCondMenu(False)

        End If

    End Sub

    ''' <summary>
    ''' The reverse of SelectionWorkspaceUpdate: each Selected flag is rewritten from the view's
    ''' current selection, then the lock state and SetSelectedArrays are refreshed.
    ''' </summary>
    Friend Sub SelectionArraysUpdate(vw As GoView, Optional ByRef SelectMode As Integer = 0)
        If EXE_Mode Then On Error Resume Next

        Dim AnnotationCounter As Integer
        Dim i As Integer
        Dim lockedObj As Boolean = False
        Dim spclCond As Boolean = False

        For j = 1 To MaxJctIndex
            ' A junction counts as selected when either its image or the junction object itself is
            ' in the selection, since both can be picked.
            If vw.Selection.Contains(JctObj(j).GoJunction.Image) Or vw.Selection.Contains(JctObj(j).GoJunction) Then
                JctObj(j).Selected = True
                If JctObj(j).Locked Then lockedObj = True
                If JctObj(j).SpecialCondition > 0 Then spclCond = True
            Else
                JctObj(j).Selected = False
            End If
        Next
        For i = 1 To MaxPipeIndex
            If vw.Selection.Contains(PipeObj(i).GoPipe) Then
                PipeObj(i).Selected = True
                If PipeObj(i).Locked Then lockedObj = True

            Else
                PipeObj(i).Selected = False
            End If

        Next

        For k = 1 To AnnotationMgr.NumAnnotations
            If vw.Selection.Contains(AnnotationMgr.Annotation(k).GoAnnotation) Then
                AnnotationMgr.Annotation(k).Selected = True
                If AnnotationMgr.Annotation(k).Locked Then lockedObj = True
            Else
                AnnotationMgr.Annotation(k).Selected = False
            End If

        Next

        ' Here the lock state is passed as the Boolean itself, while SelectionWorkspaceUpdate
        ' passes 1 or 0.
        SetLockState(lockedObj)
        SetSelectedArrays()

    End Sub
#End Region
#Region "Misc Functions"
    'New routine 7/25/2020
    Sub ForceVertHoriz(ByRef X As Single, ByRef Y As Single,
      ByRef CurrentPipe As Integer)
        ' With no second anchor, the point is forced onto a horizontal or vertical line through
        ' AnchorX/AnchorY, keeping the axis with the larger offset: from anchor (100,100), the
        ' point (103,150) has |dx| 3 < |dy| 50, so X becomes 100.
        If PipeAnchor2 > 0 Then
            Dim PipeSlope As Single
            With PipeObj(CurrentPipe)
                ' The slope is computed only when the two anchor X values differ, where it is
                ' defined.
                If .Xwksp(PipeAnchor1) = .Xwksp(PipeAnchor2) Then
                Else
                    PipeSlope = (.Ywksp(PipeAnchor1) - .Ywksp(PipeAnchor2)) / (.Xwksp(PipeAnchor1) - .Xwksp(PipeAnchor2))
                End If
            End With
        Else
            If (Math.Abs(AnchorX - X) < Math.Abs(AnchorY - Y)) Then
                X = AnchorX
            Else
                Y = AnchorY
            End If
        End If
    End Sub

    Friend Sub VSC_ToolboxScroll_Change(ByVal newScrollValue As Integer)
        If EXE_Mode Then On Error Resume Next
        ' The background moves up as the scroll value grows; the value is converted from twips to
        ' pixels first.
        PIC_ToolboxBckgrnd.Top = ConvertTwipsToPixelsY(-newScrollValue)
    End Sub

    Friend Sub VSC_Workspace_Change(ByVal newScrollValue As Integer)
        If EXE_Mode Then On Error Resume Next
        ' After the view position is saved, a lone selected pipe (no junctions or annotations) has
        ' its handles hidden and then shown again for SelectPipeArray(1).
        Call SaveLastWorkspaceView(True)
        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
            HidePipeHandles(True)
        End If
        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
            ShowPipeHandles(SelectPipeArray(1))
        End If
    End Sub
    'New function 8/19/2020
    Private Function NumberSelectedObjects() As Integer
        ' Total count of selected pipes, junctions and annotations.
        Return (NumberSelectedPipes + NumberSelectedJunctions + NumberSelectedAnnotations)
    End Function

    Friend Sub PipeDrawingEnd()
        ' Viewer builds and a PipeIndex of zero or less leave the pipe untouched.
        If ViewerVersion Then Exit Sub
        If PipeIndex <= 0 Then
            Exit Sub
        End If

        Dim PipeTooSmall As Boolean

        If WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe Or
           WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe Then
            Dim cancel As Boolean
            ModelChangeEffect(-1, True, cancel)  'for either pipe drawing method
            ' A segment that is too small, or a change the check cancels, is undone by dropping
            ' the last pipe slot: its tag is removed, the slot is cleared, MaxPipeIndex drops by
            ' one, and the array is shrunk only while at least one pipe remains.
            If PipeSegmentTooSmall(PipeIndex) Or cancel Then
                PipeTagRegister.DeleteTag(PipeObj(MaxPipeIndex).Number, ScenarioMgr.CurrentPathName, False)
                PipeObj(MaxPipeIndex) = Nothing
                MaxPipeIndex = MaxPipeIndex - 1
                If MaxPipeIndex > 0 Then
                    ReDim Preserve PipeObj(MaxPipeIndex)
                End If
                FirstGraphic = False  'set this to false before returning....
                Exit Sub
            End If
        Else
            PipeTooSmall = PipeSegmentTooSmall(PipeIndex)
        End If

        PipeChangeEffect(PipeIndex, True)  'May not need this....
        PipeObj(PipeIndex).UpdateLabel(True)


        ' The same check runs again after the change effect and label update; on failure it also
        ' returns the mode to none.
        If WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe Or
           WorkspaceMode = workspaceModeEnum.workspaceModeDrawMultiplePipe Then
            Dim cancel As Boolean
            ModelChangeEffect(-1, True, cancel)  'for either pipe drawing method
            If PipeSegmentTooSmall(PipeIndex) Or cancel Then
                PipeTagRegister.DeleteTag(PipeObj(MaxPipeIndex).Number, ScenarioMgr.CurrentPathName, False)
                PipeObj(MaxPipeIndex) = Nothing
                MaxPipeIndex = MaxPipeIndex - 1
                If MaxPipeIndex > 0 Then
                    ReDim Preserve PipeObj(MaxPipeIndex)
                End If
                FirstGraphic = False
                WorkspaceMode = workspaceModeEnum.workspaceModeNone
                Exit Sub
            End If
        Else
            PipeTooSmall = PipeSegmentTooSmall(PipeIndex)
        End If

        ' Single-pipe drawing leaves the new pipe unselected; multiple-pipe drawing keeps it
        ' selected.
        If WorkspaceMode = workspaceModeEnum.workspaceModeDrawSinglePipe Then
            PipeObj(PipeIndex).Selected = False
        Else
            PipeObj(PipeIndex).Selected = True
        End If
        PipeChangeEffect(PipeIndex, True)

        AdjustSinglePipe(PipeIndex)
        ModelChangeEffect(-1, False, False)
        SetModelStatus(False, False, True)
        PipeObj(PipeIndex).UpdateLabel(True)
        ' Handles are shown only when this pipe is the one selected object.
        If NumberSelectedPipes = 1 And NumberSelectedJunctions = 0 And NumberSelectedAnnotations = 0 Then
            ShowPipeHandles(SelectPipeArray(1))
        End If
    End Sub

    ''' <summary>
    ''' Creates a junction of JctType at (X,Y) in the next slot with the next free number, then by
    ''' modifier key may split a pipe it lands on (Shift) or morph a junction it lands on (Ctrl).
    ''' SupressVisualRefresh batches drops, logging grid-snap moves rather than refreshing the model
    ''' view.
    ''' </summary>
    Friend Sub JunctionDragEnd(ByRef JctType As JunctionTypeEnum, ByRef X As Single, ByRef Y As Single, ctrlkeydown As CtrlKeyDownEnum, Optional ByVal SupressVisualRefresh As Boolean = False, Optional FileName As String = Nothing, Optional ByVal JunctionName As String = "")
        '=================================================================
        Dim FromPipeIndex As Integer
        Dim result As MsgBoxResult          'shadow
        Dim NewJunctionNumber As Integer
        Dim ToPipeIndex As Integer
        Dim ToJctIndex As Integer
        Dim FromPoint As PointF
        ' This local shadows the form's UndoFlag, so anything written to it here stays within this
        ' method.
        Dim UndoFlag As editEnum
        Dim PipeUpdated As Boolean

        ' The guard runs before MaxJctIndex is raised, so a refused add leaves the arrays
        ' unchanged.
        If Not OKToAddNewJunction() Then Exit Sub
        NewJunctionNumber = FindAvailJctNum(-1)

        MaxJctIndex = MaxJctIndex + 1  'This is to keep the MaxJctIndex updated
        ToJctIndex = MaxJctIndex

        CreateJctObject("", ToJctIndex, JctType, False, UndoFlag)
        JctObj(ToJctIndex).Number = NewJunctionNumber
        With JctObj(ToJctIndex)
            .CenterX = X
            .CenterY = Y
        End With
        LoadAndSetupJctIcon(ToJctIndex, DiagramWS, True, 0)     'Used to change the orig jct to the proper symbol
        SetupObjectLabel(JctObj(ToJctIndex).GoJunction)
        JctObj(ToJctIndex).GoJunction.RENVEVIALabel.Text = JctObj(ToJctIndex).LabelText 'APPARENTLY BOTH OF THESE LINES ARE NEEDED
        JctObj(ToJctIndex).GoJunction.RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopCenter)
        JctObj(ToJctIndex).UpdateJctLabel(True)
        PipeUpdated = False
        'Added 4/08/2011
        If ctrlkeydown = WorkspaceForm.CtrlKeyDownEnum.Shift Then
            Dim pipeState As Boolean = False
            ' Splitting needs both a hit on a pipe and room for a new pipe; a pipe with more than
            ' one length segment asks first, defaulting to No, and PipeUpdated records whether a
            ' split happened.
            If JctDroppedOnPipe(ToJctIndex, FromPipeIndex, ToPipeIndex, FromPoint, pipeState) Then
                If OKToAddNewPipe() Then
                    If (PipeObj(FromPipeIndex).NumLengthSegments > 1) Then
                        result = MsgBox("This pipe has Intermediate Elevations which will be lost if the pipe is split. Do you want to continue splitting the pipe?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, AFTAppName)
                        If result = MsgBoxResult.Yes Then
                            SplitPipeIntoTwo(FromPipeIndex, _
                                             FromPoint, _
                                             ToPipeIndex, _
                                             ToJctIndex, pipeState)
                            PipeUpdated = True
                        End If
                    Else
                        SplitPipeIntoTwo(FromPipeIndex, _
                                         FromPoint, _
                                         ToPipeIndex, _
                                         ToJctIndex, pipeState)
                        PipeUpdated = True
                    End If
                End If
            End If
            ' After a Shift drop the junction is snapped back to the grid and off any junction
            ' when snapping happens after drags or the isometric style is active.
            If DiagramWS.GridSnapDrag = GoViewSnapStyle.After _
                    Or DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then 'makes sure that the junction gets snap back if it should
                JctObj(ToJctIndex).GoJunction.RENVEVIASnapToGrid(DiagramWS)
                MoveJunctionOffAJunction(JctObj(ToJctIndex).GoJunction, DiagramWS, False)
            End If
        End If

        If ctrlkeydown = WorkspaceForm.CtrlKeyDownEnum.Ctrl Then
            Dim JunctiontoReplace As CJctCommon = JctDroppedOnJct(JctObj(ToJctIndex).GoJunction)

            If Not JunctiontoReplace Is Nothing Then
                ' Morphing replaces the existing junction, so the index is looked up again from
                ' its number before snapping.
                NewJunctionNumber = JunctiontoReplace.Number

                'Changed 04/04/2003
                MorphJunction(JunctiontoReplace, JctObj(ToJctIndex))
                ToJctIndex = JctIndexFromTag(NewJunctionNumber)

            End If
            If DiagramWS.GridSnapDrag = GoViewSnapStyle.After Or DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then 'makes sure that the junction gets snap back if it should
                JctObj(ToJctIndex).GoJunction.RENVEVIASnapToGrid(DiagramWS)
            End If
        End If
        ' Ctrl drops are excluded because the junction has just taken another junction's place;
        ' JunctionWasMoved is read after the move-off call.
        If WorkspacePref.SnapToGrid And (ctrlkeydown <> WorkspaceForm.CtrlKeyDownEnum.Ctrl) Then          'New segment of routine added here
            MoveJunctionOffAJunction(JctObj(ToJctIndex).GoJunction, DiagramWS, JunctionWasMoved)
            If SupressVisualRefresh Then
                If JunctionWasMoved Then
                    If JunctionMovedNotificationString Is Nothing Then
                        ' The first entry lands at index 1 of a 2-element array; each later drop
                        ' grows the array by one and writes to the new last index, as a file name
                        ' and label separated by a tab.
                        ReDim JunctionMovedNotificationString(1)
                        JunctionMovedNotificationString(JunctionMovedNotificationString.Length - 1) = FileName + vbTab + JctObj(ToJctIndex).LabelText
                    Else
                        ReDim Preserve JunctionMovedNotificationString(JunctionMovedNotificationString.Length)
                        JunctionMovedNotificationString(JunctionMovedNotificationString.Length - 1) = FileName + vbTab + JctObj(ToJctIndex).LabelText
                    End If
                End If
            End If
        End If

        ' Batched drops skip the model change, junction effect, status, layer and undefined-object
        ' updates; AutoConnectAll still runs when object status is shown or a pipe was split.
        If Not SupressVisualRefresh Then
            ModelChangeEffect(-1, True, False)
        End If
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Or PipeUpdated Then AutoConnectAll(True)
        If Not SupressVisualRefresh Then
            JctChangeEffect(ToJctIndex, True)
            SetModelStatus(False, False, True)
            ' The new junction joins the layers, with their defaults, and the list of undefined
            ' objects.
            LayerAddOrRemoveItems(True)
            UndefinedObjectsForm1.LoadListBoxes()
        End If
        ' Every path that gets past the add guard ends with the selection cleared.
        DiagramWS.Selection.Clear()
    End Sub
#End Region
#Region "Workspace View"
    'Application Does the Workspace View Scrolling ================================
    Public Sub SaveLastWorkspaceView(Optional ByRef UseScrollTag As Boolean = False)
        Dim thisWorkspace As AFTDiagram
        thisWorkspace = DiagramWS
        If (thisWorkspace.LastDocPosition.Equals(thisWorkspace.DocPosition)) Then
        Else
            thisWorkspace.LastDocPosition = thisWorkspace.DocPosition 'store value for later
        End If
        If thisWorkspace.LastDocScale <> thisWorkspace.DocScale Then
            thisWorkspace.LastDocScale = thisWorkspace.DocScale
        End If

        If SaveLastViewFlag = False Then Exit Sub 'Exit this Routine so nothing is done 
    End Sub
    ''' <summary>
    ''' Puts back the scale and position last stored by SaveLastWorkspaceView or ClearLastView.
    ''' </summary>
    Public Sub RestoreLastWorkspaceView()
        Dim thisWorkspace As AFTDiagram = DiagramWS

        thisWorkspace.DocScale = thisWorkspace.LastDocScale
        thisWorkspace.DocPosition = thisWorkspace.LastDocPosition
    End Sub

    ''' <summary>
    ''' Makes the stored view equal the current one, so a later RestoreLastWorkspaceView leaves the
    ''' view in place until the next save.
    ''' </summary>
    Public Sub ClearLastView()
        Dim thisWorkspace As AFTDiagram = DiagramWS
        thisWorkspace.LastDocScale = thisWorkspace.DocScale
        thisWorkspace.LastDocPosition = thisWorkspace.DocPosition
    End Sub
#End Region

End Class
