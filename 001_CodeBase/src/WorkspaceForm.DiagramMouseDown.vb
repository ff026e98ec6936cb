' Handles mouse and drag-and-drop input on the workspace diagram view DiagramWS, and sets the
' highlight and cursor on the renumber view DiagramRenumber. The handlers share form state:
' WorkspaceMode decides what each press and drag does, and vw_MouseDown records StartPoint,
' FirstDrag and the current pipe, junction or annotation that vw_MouseMove and the right-button
' timer later read. A left press in a drawing mode creates a new pipe or annotation, and the
' following mouse moves stretch it. In the default mode the press picks and selects objects
' instead, and the moves adjust labels or detach junctions. Every press discards any open
' GoDiagram transaction and starts a new one, and a drop aborts whatever transaction is still open
' when it finishes.
Imports System.Data.OleDb
Imports System.Drawing.Point
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Security.AccessControl
Imports System.Security.Permissions
Imports System.Data.SqlClient

Imports C1.Win.C1Chart
Imports Northwoods.GO

Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports Northwoods.GO.Printing

Imports EGIS.ShapeFileLib
Imports System.Management
Imports EGIS.Controls
Imports CodeBase.AFT
Imports C1.C1Report


Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    'Renumberer Cursors

    Public Sub SetRenumberCursor(Optional ByVal mousedown As Boolean = False)
        ' Works from Cursor.Position rather than event arguments, so it can be called from any
        ' handler; the screen point becomes a view-client point and then a document point.
        Dim vwPt As Point
        vwPt = DiagramRenumber.PointToClient(Cursor.Position)
        Dim docPt As PointF
        docPt = DiagramRenumber.ConvertViewToDoc(vwPt)
        Dim objPipe As GoObject
        Dim objJunction As GoObject
        Dim objLabel As GoObject
        Dim colPick As GoCollection
        'adjust pick because of time lag from button down to select
        Dim rctf As RectangleF
        Dim pt As PointF
        ' The pick box reaches 4 units left and up but only 2 units right and down of the cursor;
        ' for a cursor at doc (100,50) it spans (96,46) to (102,52).
        pt = New PointF(docPt.X - 4, docPt.Y - 4)
        rctf = New RectangleF(pt, New SizeF(6, 6))
        ' Objects that are selectable and intersect the box are returned, up to 1000 of them.
        colPick = DiagramRenumber.Observed.PickObjectsInRectangle(True, True, rctf, GoPickInRectangleStyle.IntersectsBounds, Nothing, 1000)
        Dim bRenumberJct As Boolean
        ' Junctions are renumbered when GetOption returns 0 for the renumber form; any other value
        ' means pipes.
        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
            bRenumberJct = True

        Else
            bRenumberJct = False
        End If
        DiagramRenumber.Focus()

        Dim pipeFound As GoObject
        ' Candidates are sorted by type. When several objects of one kind are hit, the last one in
        ' the collection wins. A pipe counts only if its drawn path crosses the box, because its
        ' bounds can cover points well away from the line. For a label, its owner goes straight
        ' into objPipe.
        For Each objJunction In colPick

            If TypeOf objJunction Is AFTDiagramPipe Then
                Dim pipe As AFTDiagramPipe
                pipe = DirectCast(objJunction, AFTDiagramPipe)
                If pipe.PipeIntersectsRectangle(rctf) Then
                    pipeFound = objJunction
                End If
            ElseIf TypeOf objJunction Is RENVEVIADiagramJunction Or TypeOf objJunction Is AFTDiagramImage Then
                objLabel = objJunction
            ElseIf TypeOf objJunction Is AFTDiagramLabel Then
                objPipe = DirectCast(objJunction, AFTDiagramLabel).ParentObj
            End If
        Next
        ' A junction or image candidate replaces objPipe only in junction mode, and a hit pipe
        ' replaces it only in pipe mode; otherwise objPipe keeps any label owner found in the
        ' loop.
        If objLabel Is Nothing Then
        ElseIf bRenumberJct Then
            objPipe = objLabel
        End If
        If pipeFound Is Nothing Then
        ElseIf Not bRenumberJct Then
            objPipe = pipeFound
        End If


        ' The selection is rebuilt on every call, so at most the one object under the cursor is
        ' highlighted. A junction is added only in junction mode, and any other object is handled
        ' as a pipe only in pipe mode.
        DiagramRenumber.Selection.Clear()
        If objPipe Is Nothing Then
            'do nothing
        ElseIf TypeOf (objPipe) Is RENVEVIADiagramJunction Then
            If bRenumberJct Then
                DiagramRenumber.Selection.Add(objPipe)
            End If
        Else
            If Not bRenumberJct Then
                ' PenWidth is assigned from the pipe's current Pen width before the pipe is added
                ' to the selection.
                CType(objPipe, AFTDiagramPipe).PenWidth = CType(objPipe, AFTDiagramPipe).Pen.Width
                DiagramRenumber.Selection.Add(objPipe)
            End If
        End If
        ' Cursor follows the renumber mode, while DefaultCursor is given the junction cursor in
        ' both branches.
        If GetOption(FORMMDI.Renumberer.FRM_ObjectRenumber, -1) = 0 Then
            DiagramRenumber.Cursor = CursorRenumberJct
            DiagramRenumber.DefaultCursor = CursorRenumberJct
        Else
            DiagramRenumber.Cursor = CursorRenumberPipe
            DiagramRenumber.DefaultCursor = CursorRenumberJct
        End If
    End Sub
    Friend Sub vw_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramWS.MouseHover
        ' Hover only refreshes the workspace cursor, passing False where pan dragging passes True.
        setcursor(False)
    End Sub
    ''' <summary>
    ''' The first Select works out the parent node of the clicked part. Junctions, their labels and
    ''' images yield a junction index, pipes yield a pipe index and annotations yield the object
    ''' itself. Anything else leaves without changing any state.
    ''' </summary>
    Friend Sub vw_ObjectDoubleClicked(ByVal sender As Object, ByVal e As Northwoods.Go.GoObjectEventArgs) Handles DiagramWS.ObjectDoubleClicked
        Dim JunctionObj As RENVEVIADiagramJunction
        Dim PipeObj As AFTDiagramPipe
        Dim AnnotationObj As AFTDiagramAnnotation
        Dim JctIdx As Integer
        Dim pipeIdx As Integer
        Select Case True
            Case TypeOf e.GoObject.ParentNode Is RENVEVIADiagramJunction, TypeOf e.GoObject.ParentNode Is AFTDiagramLabel
                If TypeOf (e.GoObject.ParentNode) Is AFTDiagramLabel Then
                    JunctionObj = DirectCast(e.GoObject, AFTDiagramLabel).ParentObj
                    JctIdx = JunctionObj.RENVEVIAJunction.JctIndex
                Else
                    JunctionObj = e.GoObject.ParentNode
                    JctIdx = JunctionObj.RENVEVIAJunction.JctIndex
                End If
            Case TypeOf e.GoObject.ParentNode Is AFTDiagramImage
                JunctionObj = e.GoObject.ParentNode
                JctIdx = JunctionObj.RENVEVIAJunction.JctIndex

            Case TypeOf e.GoObject.ParentNode Is AFTDiagramPipe
                PipeObj = e.GoObject.ParentNode
                pipeIdx = PipeObj.AFTPipe.PipeIndex

            Case TypeOf CType(e.GoObject, GoObject).ParentNode Is AFTDiagramAnnotation
                AnnotationObj = e.GoObject.ParentNode


            Case Else
                GoTo Proc_Exit
        End Select


        'here is where the stuff is that handles what happens in comp data when you double click on workspace
        WorkspaceDoubleClickFlag = True
        ' Apart from the flag, a double click does nothing in renumber-wizard mode. In any other
        ' mode it acts only when the mode is None: pipe first, then junction, then annotation,
        ' because unset indices stay 0. The mode is then reset to None and the status bar
        ' refreshed.
        Select Case WorkspaceMode

            Case workspaceModeEnum.workspaceModeRenumberWizard
            Case Else
                If WorkspaceMode = workspaceModeEnum.workspaceModeNone Then
                    If pipeIdx > 0 Then
                        LIN_Pipe_DblClick(AnchorX, AnchorY, pipeIdx)
                        ' Set after the pipe double-click handler returns.
                        DoNotMovePipeOnClose = True
                    ElseIf JctIdx > 0 Then
                        WorkspaceJctIndex = JctIdx
                        IMG_Junction_DoubleClick(JunctionObj)
                    Else
                        COMPDATA.AnnotationMgr.DoAnnotationDoubleClick(1, AnnotationObj)
                    End If
                    ' Clears UndoFlag once the double-click action has run.
                    UndoFlag = editEnum.EditNone
                End If
                WorkspaceMode = workspaceModeEnum.workspaceModeNone
                FORMMDI.UpdateStatusBarObjectInfo(False)
        End Select
Proc_Exit:
    End Sub
    Friend Sub vw_DragDrop(ByVal source As Object,
          ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramWS.DragDrop

        ' Folds the modifier keys into one value for JunctionDragEnd: both, Shift only, Ctrl only,
        ' or none.
        Dim CtrlKeyDown As CtrlKeyDownEnum
        If My.Computer.Keyboard.ShiftKeyDown And My.Computer.Keyboard.CtrlKeyDown Then
            CtrlKeyDown = CtrlKeyDownEnum.Both
        ElseIf My.Computer.Keyboard.ShiftKeyDown Then
            CtrlKeyDown = CtrlKeyDownEnum.Shift
        ElseIf My.Computer.Keyboard.CtrlKeyDown Then
            CtrlKeyDown = CtrlKeyDownEnum.Ctrl
        Else
            CtrlKeyDown = CtrlKeyDownEnum.None
        End If
        'Don't allow user to drag and drop while odbc conversion data is being brought in
        Dim frmGaugeActive As Boolean
        Dim frmFlowDirectionActive As Boolean
        Dim dsInventoryFormActive As Boolean
        Dim DesignAlternativesFormActive As Boolean
        ' frmGaugeActive is passed to ClearOutputWindows and checked after the call; when it is
        ' True, the drop is ignored.
        GRAPHICS.ClearOutputWindows(False, False, True, frmGaugeActive, True)

        If frmGaugeActive Then
            Exit Sub
        End If

        Dim objToolBoxButton As ToolStripButton          'toolstripitem on the Drag
        ' Only a dragged toolbox ToolStripItem creates a junction; other dropped data skips
        ' straight to the cleanup below.
        If e.Data.GetDataPresent("System.Windows.Forms.ToolStripItem", True) Then
            objToolBoxButton = e.Data.GetData("System.Windows.Forms.ToolStripItem", True)

            Dim sName, NewTag As String
            Dim ToX As Single
            Dim ToY As Single
            Dim p As PointF

            ' The insertion runs inside a transaction named "Insert Junction", so GoDiagram
            ' records it as one undoable step.
            DiagramWS.StartTransaction()


            'Position of junction on drop
            p = TranslateDiagramPoint(e.X, e.Y, DiagramWS)

            ' After ToUpperAFT, the text "IMGTOOLBOX" is removed, and the rest is parsed as the
            ' junction type; a name that becomes "IMGTOOLBOX12" yields type 12.
            sName = ToUpperAFT(objToolBoxButton.Name).Replace("IMGTOOLBOX", "")

            JunctionDragEnd(CType(CInteger(sName, False), JunctionTypeEnum), p.X, p.Y, CtrlKeyDown, False, Nothing, "")

            DiagramWS.FinishTransaction("Insert Junction")

        End If

        ' When exactly one object is selected and it is a label, its owner's
        ' WSLabelDefaultLocation is cleared, chosen by the label's own type. The selection is then
        ' emptied and the view repainted.
        If DiagramWS.Selection.Count = 1 Then
            Dim x As GoCollectionEnumerator
            x = DiagramWS.Selection.GetEnumerator
            x.MoveNext()
            If TypeOf (x.Current) Is AFTDiagramLabel Then
                If TypeOf (x.Current) Is RENVEVIADiagramJunction Then
                    DirectCast(x.Current.Parent, RENVEVIADiagramJunction).RENVEVIAPipe.WSLabelDefaultLocation = False
                ElseIf TypeOf (x.Current) Is AFTDiagramPipe Then
                    DirectCast(x.Current.Parent, AFTDiagramPipe).AFTJunction.WSLabelDefaultLocation = False
                End If
                DiagramWS.Selection.Clear()
                Me.DiagramWS.Refresh()
            End If
        End If

        Select Case WorkspaceMode
            Case workspaceModeEnum.workspaceModeAnnotate,
                    workspaceModeEnum.workspaceModeDrawSinglePipe,
                    workspaceModeEnum.workspaceModeNone,
                    workspaceModeEnum.workspaceModeRenumberWizard
        End Select

        ' Aborting here ends any transaction still open, such as the one vw_MouseDown starts on
        ' every press. UndoFlag and the menus are then reset.
        DiagramWS.AbortTransaction()
        UndoFlag = editEnum.EditNone
        ChangeMenus(1)

    End Sub

    Friend Sub vw_DragOver(ByVal sender As Object,
               ByVal e As System.Windows.Forms.DragEventArgs) Handles DiagramWS.DragOver


        ' Every drag over the view is shown as a copy; vw_DragDrop decides what data it actually
        ' uses.
        e.Effect = DragDropEffects.Copy

    End Sub
    Friend Sub TimerRightMouseDown_Tick(sender As System.Object, e As System.EventArgs) Handles TimerRightMouseDown.Tick

        ' Shows properties for the junction or pipe captured by the last right press, preferring
        ' the junction. Stopping the timer makes it fire once per press.
        If GoCurrentJunction Is Nothing Then
            If GoCurrentPipe Is Nothing Then
                'Don't show tooltip properties
            Else
                globalToolTipShow(GoCurrentPipe.AFTPipe, DiagramWS, PopUpConstants.popupSelectData, True)
                ToolTipPropertiesShown = True
            End If
        Else
            globalToolTipShow(GoCurrentJunction.RENVEVIAJunction, DiagramWS, PopUpConstants.popupSelectData, True)
            ToolTipPropertiesShown = True
        End If
        TimerRightMouseDown.Stop()
    End Sub

    Friend Sub vw_MouseDown(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramWS.MouseDown


        ' While a paste is pending, only the pre-paste object may stay selected, and the press
        ' does nothing else.
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
            If DiagramWS.Selection.First Is WorkspacePrePasteObject Then
            Else
                DiagramWS.Selection.Clear()
            End If
            Exit Sub
        Else
            ' Any transaction left open is discarded before a new one starts. FirstDrag is
            ' re-armed so that vw_MouseMove's Ctrl-drag detach runs only once per drag.
            DiagramWS.AbortTransaction()
            DiagramWS.StartTransaction()
            FirstDrag = True
        End If
        ' If the current tool uses the middle mouse button, start Panning.
        Dim pt As PointF
        Dim obj As GoObject
        Dim objPoll As GoObject
        Dim col As GoCollection
        Dim all As Boolean = True
        Dim inval As Boolean = True
        Dim TopLevelObj As GoObject

        ' Entering pan mode is skipped when DisableMouseWheel is set or when pan mode is already
        ' active.
        If e.Button = MouseButtons.Middle And Not DisableMouseWheel Then
            If WorkspaceMode = workspaceModeEnum.workspaceModePan Then Exit Sub
            setWorkspaceMode(workspaceModeEnum.workspaceModePan)
            DiagramWS.Cursor = CursorHandOpen
            DiagramWS.DefaultCursor = CursorHandOpen
        Else
            ' Any other button pressed while panning drops the transaction just started and
            ' ignores the press.
            If WorkspaceMode = workspaceModeEnum.workspaceModePan Then
                DiagramWS.AbortTransaction()
                Exit Sub
            Else

                ' StartPoint is read by vw_MouseMove for the rubber-band direction and for
                ' Shift-constrained pipe drawing. The current objects are cleared so that a
                ' previous press cannot leak into the timer tick or into drawing.
                StartPoint = DiagramWS.LastInput.DocPoint
                ShowLockState = ShowLockStateEnum.Selected
                DiagramWS.Invalidate()

                GoCurrentPipe = Nothing
                GoCurrentAnnotation = Nothing
                GoCurrentJunction = Nothing
            End If
            If e.Button = MouseButtons.Left Then

                ' In isometric style, with at most one object selected, the real links of pipes
                ' within a 32×32 square centred on the press are gathered. A press at (200,100)
                ' covers (184,84) to (216,116). The list is only added to here.
                If DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric AndAlso DiagramWS.Selection.Count <= 1 Then
                    col = DiagramWS.PickObjectsInRectangle(True, True, New RectangleF(DiagramWS.LastInput.DocPoint.X - 16, DiagramWS.LastInput.DocPoint.Y - 16, 32, 32), GoPickInRectangleStyle.IntersectsBounds, Nothing, 1000)
                    For Each objPoll In col


                        If TypeOf (objPoll) Is AFTDiagramPipe Then
                            DiagramWS.AFTMouseDownAFTDiagramPipeRealLinks.Add(DirectCast(objPoll, AFTDiagramPipe).RealLink)
                        End If
                    Next

                End If


                Select Case WorkspaceMode
                    ' A 1×1 annotation is placed at the press point, and vw_MouseMove grows it
                    ' from its top-left corner. AllowSelect is turned off so the press does not
                    ' also select.
                    Case workspaceModeEnum.workspaceModeAnnotate
                        DiagramWS.AllowSelect = False
                        GoCurrentAnnotation = New AFTDiagramAnnotation
                        CType(GoCurrentAnnotation, GoObject).Position = DiagramWS.LastInput.DocPoint
                        CType(GoCurrentAnnotation, GoObject).Size = New SizeF(1, 1)
                        DiagramWS.Document.Add(GoCurrentAnnotation)
                        DiagramWS.Document.LinksLayer.MoveAfter(Nothing, GoCurrentAnnotation)
                    Case workspaceModeEnum.workspaceModeDrawSinglePipe, workspaceModeEnum.workspaceModeDrawMultiplePipe
                        ' The new pipe gets the next free number from FindAvailPipeNum and a slot
                        ' one past the old maximum. If MaxPipeIndex is 7, the array is grown to
                        ' 0..8, and the new CPipe lives at 8 and links to its GoPipe.
                        If OKToAddNewPipe() Then

                            NewTag = FindAvailPipeNum(-1)
                            MaxPipeIndex += 1
                            PipeIndex = MaxPipeIndex
                            ReDim Preserve PipeObj(MaxPipeIndex)
                            PipeObj(PipeIndex) = New CPipe
                            PipeObj(PipeIndex).PipeIndex = MaxPipeIndex
                            PipeObj(PipeIndex).ScenarioName = COMPDATA.ScenarioMgr.CurrentPathName
                            PipeObj(PipeIndex).Number = NewTag
                            PipeObj(PipeIndex).GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
                            DiagramWS.AllowSelect = False
                            GoCurrentPipe = PipeObj(MaxPipeIndex).GoPipe
                            DiagramWS.Document.Add(GoCurrentPipe)
                            DiagramWS.Document.LinksLayer.MoveBefore(Nothing, GoCurrentPipe)
                            ' Every route point starts at the press point, snapped to the grid
                            ' only when GridSnapDrag is After. Line and isometric styles get two
                            ' points and other styles three, and vw_MouseMove moves the last one.
                            Dim beginPoint As PointF = DiagramWS.LastInput.DocPoint
                            Dim midPoint As PointF = DiagramWS.LastInput.DocPoint
                            Dim endPoint As PointF = DiagramWS.LastInput.DocPoint
                            If DiagramWS.GridSnapDrag = GoViewSnapStyle.After Then
                                beginPoint = DiagramWS.Grid.SnapPoint(beginPoint, GoCurrentPipe, DiagramWS)
                                midPoint = DiagramWS.Grid.SnapPoint(midPoint, GoCurrentPipe, DiagramWS)
                                midPoint = DiagramWS.Grid.SnapPoint(midPoint, GoCurrentPipe, DiagramWS)
                            End If
                            GoCurrentPipe.RealLink.AddPoint(beginPoint)
                            GoCurrentPipe.RealLink.AddPoint(midPoint)
                            If DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line Then
                            ElseIf DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                            Else
                                GoCurrentPipe.RealLink.AddPoint(endPoint)
                            End If
                            ' The new pipe becomes the only selected object.
                            DiagramWS.Selection.Clear()
                            DiagramWS.Selection.Add(GoCurrentPipe)

                        Else
                            ' When OKToAddNewPipe refuses, the pipe toolbox button is unchecked
                            ' and the mode falls back to None.
                            ToolboxPipe.Checked = False
                            WorkspaceMode = workspaceModeEnum.workspaceModeNone
                        End If
                    Case workspaceModeEnum.workspaceModeNone
                        obj = DiagramWS.PickObject(True, True, DiagramWS.LastInput.DocPoint, False)
                        If obj Is Nothing Then
                            ' A press on empty space keeps the selection when Shift or Ctrl is
                            ' held, and clears it otherwise.
                            If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                            Else
                                DiagramWS.Selection.Clear()
                            End If
                            UpdateSelectionCount()
                        Else
                            Select Case True
                                ' Maps the picked part to what goes into the selection. Labels,
                                ' real links and annotation lines map to their parent; images,
                                ' annotations and pipes map to themselves; a junction maps to its
                                ' Image. A junction's label also marks the junction as painted
                                ' selected and records it in TempJunctions, and errors there are
                                ' ignored.
                                Case TypeOf obj Is AFTDiagramLabel, TypeOf obj Is AFTDiagramPipeRealLink, TypeOf obj Is AFTDiagramAnnotationLine
                                    TopLevelObj = obj.Parent
                                    If TypeOf obj Is AFTDiagramLabel Then
                                        Try
                                            If TypeOf CType(obj, AFTDiagramLabel).ParentObj Is RENVEVIADiagramJunction Then
                                                CType(CType(obj, AFTDiagramLabel).ParentObj, RENVEVIADiagramJunction).RENVEVIAPaintSelected = True
                                                TempJunctions.Add(CType(CType(obj, AFTDiagramLabel).ParentObj, RENVEVIADiagramJunction))
                                            End If
                                        Catch ex As Exception

                                        End Try

                                    End If
                                Case TypeOf obj Is AFTDiagramImage, TypeOf obj Is AFTDiagramAnnotation
                                    TopLevelObj = obj
                                Case TypeOf obj Is AFTDiagramPipe
                                    TopLevelObj = obj
                                Case TypeOf obj Is RENVEVIADiagramJunction
                                    TopLevelObj = CType(obj, RENVEVIADiagramJunction).Image
                                Case Else
                                    If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                                    Else
                                        DiagramWS.Selection.Clear()
                                    End If
                                    UpdateSelectionCount()
                                    obj.InvalidateViews()
                            End Select


                            ' Shift or Ctrl click on an already selected object removes it. A
                            ' plain click on an unselected object replaces the selection, while
                            ' Shift or Ctrl adds to it.
                            If DiagramWS.Selection.Contains(TopLevelObj) Then
                                If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                                    DiagramWS.Selection.Remove(TopLevelObj)
                                End If
                            Else
                                If My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.CtrlKeyDown Then
                                Else
                                    DiagramWS.Selection.Clear()
                                End If
                                ShowLockState = ShowLockStateEnum.Selected


                                DiagramWS.Selection.Add(TopLevelObj)
                                UpdateSelectionCount()
                                Try
                                    If TypeOf obj Is AFTDiagramLabel Then
                                        If TypeOf CType(obj, AFTDiagramLabel).ParentObj Is RENVEVIADiagramJunction Then
                                            ' Repaints the owning junction so its selected state
                                            ' shows when its label was clicked.
                                            DirectCast(DirectCast(obj, AFTDiagramLabel).ParentObj, RENVEVIADiagramJunction).InvalidateViews()
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                            End If
                            'Everything has been selected and can be moved unless otherwise specified
                            DiagramWS.AllowMove = DiagramWS.AFTSelectionMovable()
                        End If


                    Case workspaceModeEnum.workspaceModeRenumberWizard


                End Select
            ElseIf e.Button = MouseButtons.Right Then 'right button index is 2
                ' The timer starts at once so properties can appear while the button is held. It
                ' is stopped, with ToolTipPropertiesShown set, when nothing is hit or the mode is
                ' not None.
                TimerRightMouseDown.Start()
                obj = DiagramWS.PickObject(True, True, DiagramWS.LastInput.DocPoint, False)

                If obj Is Nothing Or WorkspaceMode <> workspaceModeEnum.workspaceModeNone Then
                    TimerRightMouseDown.Stop()
                    ToolTipPropertiesShown = True

                Else  ' select the object under the cursor unless it is already selected

                    ' Labels open their context menu right away instead of waiting for the timer;
                    ' for junction or pipe parts, the owner is stored for the tick handler.
                    If TypeOf obj Is AFTDiagramLabel Then
                        TimerRightMouseDown.Stop()
                        ToolTipPropertiesShown = True
                        obj.GetContextMenuStrip(DiagramWS)

                    ElseIf TypeOf obj.Parent Is RENVEVIADiagramJunction Then
                        GoCurrentJunction = obj.Parent
                    ElseIf TypeOf obj.Parent Is AFTDiagramPipe Then
                        GoCurrentPipe = obj.Parent
                    ElseIf TypeOf obj Is GoEllipse Then
                    End If


                    ' The owning pipe or junction is selected alone, unless the picked part is
                    ' already in the selection.
                    TopLevelObj = obj.Parent
                    If TopLevelObj Is Nothing Then
                    ElseIf TypeOf TopLevelObj Is AFTDiagramPipe Or TypeOf TopLevelObj Is RENVEVIADiagramJunction Or TypeOf TopLevelObj Is AFTDiagramPipe Then

                        If DiagramWS.Selection.Contains(obj) Then
                        Else
                            DiagramWS.Selection.Clear()
                            DiagramWS.Selection.Add(TopLevelObj)
                            UpdateSelectionCount()
                        End If
                    Else
                        MsgBox(TypeName(obj))

                    End If
                End If
                ' Keeps a snapshot of the selection as it stands after the right press.
                selArray = DiagramWS.Selection.CopyArray
            End If


        End If

    End Sub
    Friend Sub vw_MouseMove(ByVal eventSender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramWS.MouseMove

        ' Mirrors vw_MouseDown: during a pending paste, only the pre-paste object may stay
        ' selected.
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
            If DiagramWS.Selection.First Is WorkspacePrePasteObject Then
            Else
                DiagramWS.Selection.Clear()
            End If

            Exit Sub
        End If

        Dim pt As PointF
        ' for debugging purposes, declare these here so you can see their values in the debugger
        pt = DiagramWS.LastInput.DocPoint
        ' Integer assignment rounds the document point to whole units, so 10.6 becomes 11; the
        ' annotation sizing uses these values.
        Dim x As Integer = pt.X
        Dim y As Integer = pt.Y

        Dim Jctn As RENVEVIADiagramJunction
        Dim color As Color

        If WorkspaceMode = workspaceModeEnum.workspaceModePan Then


            ' point cursor in direction of movement
            If e.Button = MouseButtons.Left Then
                ' Left-dragging in pan mode updates the cursor with True.
                setcursor(True)
            End If

        Else
            If e.Button = MouseButtons.Left Then
                If TypeOf (DiagramWS.Tool) Is GoToolRubberBanding Then    'we are in the middle of drawing a rubber band to select items

                ElseIf TypeOf (DiagramWS.Tool) Is GoToolDragging Then  'We are moving an object
                    ' On the first move of a Ctrl drag, each selected junction, or the junction
                    ' owning a selected image, is cut from all its pipes. Both link ends are
                    ' nulled and its model junction drops its pipes, so the junction moves while
                    ' the pipes stay. Clearing FirstDrag limits this to once per press.
                    If My.Computer.Keyboard.CtrlKeyDown And FirstDrag Then
                        Dim PipeEnumerator As GoCollectionEnumerator
                        PipeEnumerator = DiagramWS.Selection.GetEnumerator
                        Dim obj As GoObject
                        Dim LinkEnum As GoNodeLinkEnumerator
                        Dim SourcePipe As AFTDiagramPipe
                        Dim DestinationPipe As AFTDiagramPipe
                        For Each obj In PipeEnumerator
                            Dim thisJcn As RENVEVIADiagramJunction
                            If TypeOf obj Is RENVEVIADiagramJunction Or TypeOf obj Is AFTDiagramImage Then
                                If TypeOf obj Is AFTDiagramImage Then
                                    thisJcn = DirectCast(DirectCast(obj, AFTDiagramImage).Parent, RENVEVIADiagramJunction)
                                Else
                                    thisJcn = obj
                                End If

                                LinkEnum = thisJcn.DestinationLinks
                                For Each DestinationPipe In LinkEnum
                                    thisJcn.Port.RemoveLink(DestinationPipe)
                                    DestinationPipe.FromPort = Nothing
                                Next
                                LinkEnum = thisJcn.SourceLinks
                                For Each SourcePipe In LinkEnum
                                    thisJcn.Port.RemoveLink(SourcePipe)

                                    SourcePipe.ToPort = Nothing
                                Next
                                thisJcn.RENVEVIAJunction.RemoveAllPipes()
                            End If
                        Next
                        FirstDrag = False
                    End If
                Else
                    ' For tools other than rubber-banding and dragging, the view is repainted on
                    ' every move.
                    DiagramWS.Invalidate()

                End If
                'Change the style on the fly depending on if someone moves left to right or right to left
                If StartPoint.X < DiagramWS.LastInput.DocPoint.X Then
                    ' Dragging to the right of StartPoint selects only objects fully inside the
                    ' band, and dragging to the left selects anything the band touches. Starting
                    ' at X 100, the style is Contained at X 150 and IntersectsBounds at X 80.
                    DiagramWS.SelectInRectangleStyle = GoPickInRectangleStyle.Contained Or GoPickInRectangleStyle.SelectableOnly
                Else
                    DiagramWS.SelectInRectangleStyle = GoPickInRectangleStyle.IntersectsBounds Or GoPickInRectangleStyle.SelectableOnly
                End If

                Select Case WorkspaceMode
                    Case workspaceModeEnum.workspaceModeAnnotate
                        ' The size is the cursor point minus the annotation's top-left; at Left
                        ' 100 and Top 50, a cursor at (160,90) gives 60×40. The status bar shows
                        ' the point, location, size and time.
                        CType(GoCurrentAnnotation, GoObject).Size = New SizeF(x - CType(GoCurrentAnnotation, GoObject).Left, y - CType(GoCurrentAnnotation, GoObject).Top)
                        FORMMDI.displayStatus(pt.ToString & " " & GoCurrentAnnotation.Location.ToString & " " & CType(GoCurrentAnnotation, GoObject).Size.ToString & " " & Now)
                    Case workspaceModeEnum.workspaceModeDrawSinglePipe, workspaceModeEnum.workspaceModeDrawMultiplePipe

                        Dim mousept As PointF
                        mousept = DiagramWS.LastInput.DocPoint

                        ' Shift constrains only the line style: the axis with the smaller offset
                        ' from StartPoint is flattened. From (0,0), a cursor at (30,10) becomes
                        ' (30,0), a horizontal segment. Other styles ignore Shift.
                        If My.Computer.Keyboard.ShiftKeyDown = True And DiagramWS.AFTPipeDrawStyle <> AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
                            If DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line Then
                                If Math.Abs(mousept.X - StartPoint.X) < Math.Abs(mousept.Y - StartPoint.Y) Then
                                    mousept.X = StartPoint.X
                                Else
                                    mousept.Y = StartPoint.Y
                                End If
                            End If
                        End If

                        ' Snapping happens after the constraint, and only the last route point
                        ' moves before the route is recomputed.
                        If DiagramWS.GridSnapDrag = GoViewSnapStyle.After Then
                            mousept = DiagramWS.Grid.SnapPoint(mousept, GoCurrentPipe, DiagramWS)
                        End If
                        GoCurrentPipe.RealLink.SetPoint(GoCurrentPipe.RealLink.PointsCount - 1, mousept)
                        GoCurrentPipe.UpdateRoute()
                    Case workspaceModeEnum.workspaceModeNone
                        'Everything has been selected and can be moved unless otherwise specified
                        ShowLockState = ShowLockStateEnum.Selected
                        'See if label is selected then ensure that the ens point is not changed when moving it.
                        If DiagramWS.Selection.Count = 1 Then
                            Dim selEnum As GoCollectionEnumerator
                            selEnum = DiagramWS.Selection.GetEnumerator
                            selEnum.MoveNext()
                            If TypeOf (selEnum.Current) Is AFTDiagramLabel Then
                                Dim UseShift As Boolean
                                UseShift = False
                                If COMPDATA.WorkspacePref.UseShiftForLabelDrags = -1 Then
                                    If My.Computer.Keyboard.ShiftKeyDown Then UseShift = True
                                Else
                                    UseShift = True
                                End If
                                If UseShift Then
                                    If TypeOf CType(selEnum.Current, AFTDiagramLabel).ParentObj Is RENVEVIADiagramJunction Then
                                        CType(CType(selEnum.Current, AFTDiagramLabel).ParentObj, RENVEVIADiagramJunction).RENVEVIAJunction.WSLabelDefaultLocation = False
                                    ElseIf TypeOf CType(selEnum.Current, AFTDiagramLabel).ParentObj Is AFTDiagramPipe Then
                                        CType(CType(selEnum.Current, AFTDiagramLabel).ParentObj, AFTDiagramPipe).AFTPipe.WSLabelDefaultLocation = False
                                    End If

                                Else
                                    DiagramWS.Selection.Clear()
                                End If
                            End If
                        End If

                    Case workspaceModeEnum.workspaceModeRenumberWizard

                End Select
            End If
        End If

    End Sub
End Class
