' Holds the workspace form's view-state save and restore, the geometry for dropping a junction
' onto a pipe or another junction, pipe splitting, and the form's UI event handlers.
' JctDroppedOnPipe reports a pipe index, vertex index and split point, and these match the
' parameters of SplitPipeIntoTwo, which cuts that pipe into two entries of the shared PipeObj
' array. The other handlers react to scrolling, clicks, keys, zoom entry and toolbar buttons on
' DiagramWS. Most of them forward to shared routines such as AlignObjects, UpdateSelectionCount
' and FORMMDI status updates. State is shared through PipeObj, JctObj, MaxPipeIndex and the form's
' current pipe, junction and annotation fields.
Imports Northwoods.Go
Partial Friend Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores a view captured by GetWorkspaceViewParemeters. A stored zoom of 0 means no scale
    ''' was saved, so the diagram is fitted instead. Otherwise the scale factor becomes a percent
    ''' string, so 1.5 becomes "150".
    ''' </summary>
    Public Sub SetLastWorkspaceViewParameters(ByRef LastWorkspaceXValue As Single, ByRef LastWorkspaceYValue As Single, ByRef LastZoom As Single)
        If LastZoom = 0 Then
            FORMMENUS.DoZoom("Fit", DiagramWS)
        Else
            FORMMENUS.DoZoom((LastZoom * 100).ToString(), DiagramWS)
        End If

        ' The position is set after the zoom call, so it is the last change made to the view.
        DiagramWS.DocPosition = New PointF(LastWorkspaceXValue, LastWorkspaceYValue)

    End Sub

    ''' <summary>
    ''' Reads the current top-left document point and scale into the ByRef arguments. These are the
    ''' three values SetLastWorkspaceViewParameters takes back.
    ''' </summary>
    Public Sub GetWorkspaceViewParemeters(ByRef LastWorkspaceXValue As Single, ByRef LastWorkspaceYValue As Single, ByRef LastZoom As Single)
        LastWorkspaceXValue = DiagramWS.DocumentTopLeft.X
        LastWorkspaceYValue = DiagramWS.DocumentTopLeft.Y
        LastZoom = DiagramWS.DocScale

    End Sub

    ''' <summary>
    ''' Looks for a pipe under the junction's image. PipeIndex, vertIndex, splitpoint and UseVertex
    ''' are filled for the caller. True means the pipe should be split at splitpoint after vertex
    ''' vertIndex. False means no pipe was hit, or the junction sits on the pipe's first or last
    ''' point, which is an end and not a split.
    ''' </summary>
    Private Function JctDroppedOnPipe(ByRef JctIndex As Integer, ByRef PipeIndex As Integer, ByRef vertIndex As Integer, ByRef splitpoint As PointF, ByRef UseVertex As Boolean) As Boolean
        Dim junctionBounds As RectangleF
        Dim vertices As GoCollection
        Dim obj As GoObject
        Dim pipe As AFTDiagramPipe
        Dim pnt1 As PointF
        Dim pnt2 As PointF

        junctionBounds = JctObj(JctIndex).GoJunction.Image.Bounds
        ' The junction's own bounds are the search area, so only objects overlapping the image are
        ' tested.
        vertices = DiagramWS.PickObjectsInRectangle(True, True, junctionBounds, CType(2, GoPickInRectangleStyle), Nothing, 10)
        For Each obj In vertices
            If TypeOf obj Is AFTDiagramPipe Then
                pipe = CType(obj, AFTDiagramPipe)
                'first check to see if vertexes equal the junction
                For vertIndex = 0 To pipe.RealLink.PointsCount - 2
                    pnt1 = pipe.RealLink.GetPoint(vertIndex)
                    pnt2 = pipe.RealLink.GetPoint(vertIndex + 1)


                    ' Vertex hits are checked before segment crossing, so a bend inside the
                    ' junction wins over a plain crossing of the same segment.
                    If junctionBounds.Contains(pnt1) Then
                        PipeIndex = pipe.AFTPipe.PipeIndex
                        splitpoint = pnt1
                        UseVertex = True
                        ' Point 0 is the pipe's start, so landing on it does not split the pipe.
                        If vertIndex = 0 Then
                            Return False
                        Else
                            Return True
                        End If

                    ElseIf junctionBounds.Contains(pnt2) Then
                        PipeIndex = pipe.AFTPipe.PipeIndex
                        ' The hit is on the segment's end point, so the reported vertex moves
                        ' forward one. For a 3-point pipe, a hit on point 2 at vertIndex 1 becomes
                        ' 2, which equals PointsCount-1, so the result is False.
                        vertIndex = vertIndex + 1
                        splitpoint = pnt2
                        If vertIndex = pipe.RealLink.PointsCount - 1 Then
                            Return False
                        Else
                            Return True
                        End If

                    ElseIf SegemntIntersectsRectangle(pnt1, pnt2, junctionBounds) Then
                        PipeIndex = pipe.AFTPipe.PipeIndex
                        splitpoint = JctObj(JctIndex).GoJunction.Image.Center
                        Return True
                    End If
                Next

            End If

        Next

    End Function
    ''' <summary>
    ''' Returns the model junction of another diagram junction whose area overlaps jct's image. It
    ''' returns Nothing if there is none.
    ''' </summary>
    Private Function JctDroppedOnJct(ByVal jct As RENVEVIADiagramJunction) As CJctCommon
        Dim objects As GoCollection
        Dim obj As GoObject
        Dim droppedonJct As RENVEVIADiagramJunction

        objects = DiagramWS.PickObjectsInRectangle(True, True, jct.Image.Bounds, CType(2, GoPickInRectangleStyle), Nothing, 10)
        For Each obj In objects
            ' A hit may be a junction's image child, so it is mapped to its parent junction before
            ' comparing.
            If TypeOf obj Is AFTDiagramImage Or TypeOf obj Is RENVEVIADiagramJunction Then
                If TypeOf obj Is AFTDiagramImage Then
                    droppedonJct = CType(CType(obj, AFTDiagramImage).Parent, RENVEVIADiagramJunction)
                Else
                    droppedonJct = CType(obj, RENVEVIADiagramJunction)
                End If
                ' The dragged junction always overlaps itself, so it is skipped by comparing model
                ' objects.
                If droppedonJct.RENVEVIAJunction Is jct.RENVEVIAJunction Then
                    Continue For
                Else
                    Return droppedonJct.RENVEVIAJunction

                End If


            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Cuts pipe OldPipeIndex at splitpoint into two pipes. The existing pipe keeps points
    ''' 0..vertIndex plus splitpoint. A new pipe appended at MaxPipeIndex+1 gets splitpoint plus the
    ''' remaining points. Both ends of the old link are detached from their ports, so the caller
    ''' must reconnect the pipes to the junction.
    ''' </summary>
    Friend Sub SplitPipeIntoTwo(ByRef OldPipeIndex As Integer, ByVal splitpoint As PointF, ByVal vertIndex As Integer, ByRef JctIndex As Integer, ByVal UseVertex As Boolean)
        Dim newPipeIndex As Integer
        Dim PipeIndex As Integer
        Dim AFTPipeTemp As CPipe
        Dim NewPipe As CPipe


        Dim newPipePnts As List(Of PointF)
        Dim oldPipePnts As List(Of PointF)

        Dim length As Single

        PipeObj(OldPipeIndex).GoPipe.RealLink.ToPort = Nothing 'no longer to junction
        PipeObj(OldPipeIndex).GoPipe.RealLink.FromPort = Nothing

        ' The old pipe's length is halved. A total of 100 leaves a single length segment of 50,
        ' and this replaces any earlier segments.
        length = PipeObj(OldPipeIndex).LengthTotal / 2

        'reset the losses on old links and add the length segment to compensate
        PipeObj(OldPipeIndex).ClearAllLengthSegments()
        PipeObj(OldPipeIndex).AddLengthSegment(length)

        'create the new pipe

        PipeIndex = FindAvailPipeNum(-1)
        MaxPipeIndex = MaxPipeIndex + 1
        newPipeIndex = MaxPipeIndex
        ' The array grows by one and keeps existing entries. The slot is then filled, because
        ' ReDim Preserve leaves the new element Nothing.
        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(MaxPipeIndex) = New CPipe

        NewPipe = PipeObj(newPipeIndex)
        AFTPipeTemp = PipeObj(OldPipeIndex)
        NewPipe.PipeIndex = MaxPipeIndex
        NewPipe.ScenarioName = ScenarioMgr.CurrentPathName

        With NewPipe
            ' The copy is made after the old pipe's length was halved and its links detached, so
            ' the new pipe starts from that state.
            .CopyMeFrom(AFTPipeTemp, 3)
        End With
        DiagramWS.Document.Add(NewPipe.GoPipe)
        NewPipe.Selected = False


        NewPipe.Locked = False

        ' The new pipe starts with no losses and an empty loss string. The copied values are not
        ' kept.
        NewPipe.Losses = 0
        NewPipe.PipeLossString = ""

        NewPipe.UpdateTagOnly(PipeIndex) 'new tag for new pipe


        DiagramWS.Document.LinksLayer.MoveBefore(Nothing, NewPipe.GoPipe)  'bring link to front of links layer
        NewPipe.GoPipe.AFTPipe = NewPipe
        SetupObjectLabel(NewPipe.GoPipe)
        ' Wires the diagram link back to its model pipe, then applies labels and display
        ' properties before the points are set.
        NewPipe.GoPipe.SetPipeProperties(DiagramWS)


        'Set the new pipe vertixes to match that of existing pipe
        oldPipePnts = New List(Of System.Drawing.PointF)
        newPipePnts = New List(Of System.Drawing.PointF)
        ' Splits the old stroke's points by index. Example: points P0..P3 with vertIndex 1 give
        ' P0,P1 for the old pipe and P2,P3 for the new one. The split point is then appended to
        ' the first list and put at the front of the second.
        For idx As Integer = 0 To CType(AFTPipeTemp.GoPipe.RealLink, GoStroke).PointsCount - 1
            If idx < vertIndex + 1 Then
                newPipePnts.Add(CType(AFTPipeTemp.GoPipe.RealLink, GoStroke).GetPoint(idx))
            Else
                oldPipePnts.Add(CType(AFTPipeTemp.GoPipe.RealLink, GoStroke).GetPoint(idx))
            End If

        Next
        newPipePnts.Add(splitpoint)
        oldPipePnts.Insert(0, splitpoint)


        ' The list named newPipePnts goes to the existing pipe and oldPipePnts goes to the new
        ' one, so the existing pipe keeps the upstream part.
        CType(AFTPipeTemp.GoPipe.RealLink, GoStroke).SetPoints(newPipePnts.ToArray())
        CType(NewPipe.GoPipe.RealLink, GoStroke).SetPoints(oldPipePnts.ToArray())
        ' Labels are reset to their default place because the old label positions belong to the
        ' uncut geometry.
        AFTPipeTemp.WSLabelDefaultLocation = True
        AFTPipeTemp.UpdateLabel(True)

        NewPipe.WSLabelDefaultLocation = True


        NewPipe.UpdateLabel(True)
        FORMMDI.MDICHildrenFlags(3) = False
        FORMMDI.MDICHildrenFlags(5) = False

    End Sub
    ''' <summary>
    ''' Tests whether any pipe at junction JctIndex already leaves or enters it along the same axis
    ''' and direction as the segment (X1,Y1)-(X2,Y2), starting at the same point. Only horizontal or
    ''' vertical segments are tested. A diagonal or zero-length segment matches no branch and gives
    ''' False.
    ''' </summary>
    Private Function PipeVertexInterferes(ByRef JctIndex As Integer, ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single) As Boolean
        Dim kcounter As Integer
        Dim newPipeIndex As Integer
        Dim NumPipesatJct As Integer

        PipeVertexInterferes = False
        ' Index 0 means no junction, so nothing can interfere.
        If JctIndex = 0 Then
            Return False

        End If

        NumPipesatJct = JctObj(JctIndex).NumberOfPipes
        For kcounter = 1 To NumPipesatJct
            newPipeIndex = JctObj(JctIndex).PipeIndex(kcounter)
            With PipeObj(newPipeIndex)
                ' Rightward horizontal segment. Example: (0,5)-(10,5) matches a pipe whose first
                ' point is (0,5) and whose second point is at x=20, y=5.
                If X2 > X1 And Y1 = Y2 Then
                    ' When the pipe starts at this junction, its first segment (vertices 1 and 2)
                    ' is compared. Otherwise its last segment, ending at vertex NumVerticies, is
                    ' used.
                    If .UpstreamJctIndex = JctIndex Then
                        If .Xwksp(2) > .Xwksp(1) And .Ywksp(1) = .Ywksp(2) Then
                            If .Ywksp(1) = Y1 Then
                                If .Xwksp(1) = X1 Then
                                    Return True

                                End If
                            End If
                        End If

                    Else
                        If .Xwksp(.NumVerticies) > .Xwksp(.NumVerticies - 1) And .Ywksp(.NumVerticies - 1) = .Ywksp(.NumVerticies) Then
                            If .Ywksp(.NumVerticies) = Y1 Then
                                If .Xwksp(.NumVerticies) = X1 Then
                                    Return True
                                End If
                            End If
                        End If

                    End If


                ElseIf X1 > X2 And Y1 = Y2 Then
                    If .UpstreamJctIndex = JctIndex Then
                        If .Xwksp(1) > .Xwksp(2) And .Ywksp(1) = .Ywksp(2) Then
                            If .Ywksp(1) = Y1 Then
                                If .Xwksp(1) = X1 Then
                                    Return True

                                End If
                            End If
                        End If

                    Else
                        If .Xwksp(.NumVerticies - 1) > .Xwksp(.NumVerticies) And .Ywksp(.NumVerticies - 1) = .Ywksp(.NumVerticies) Then
                            If .Ywksp(.NumVerticies) = Y1 Then
                                If .Xwksp(.NumVerticies) = X1 Then
                                    Return True
                                End If
                            End If
                        End If

                    End If

                ElseIf Y2 > Y1 And X1 = X2 Then
                    If .UpstreamJctIndex = JctIndex Then
                        If .Ywksp(2) > .Ywksp(1) And .Xwksp(1) = .Xwksp(2) Then
                            If .Xwksp(1) = X1 Then
                                If .Ywksp(1) = Y1 Then
                                    Return True

                                End If
                            End If
                        End If

                    Else
                        If .Ywksp(.NumVerticies) > .Ywksp(.NumVerticies - 1) And .Xwksp(.NumVerticies - 1) = .Xwksp(.NumVerticies) Then
                            If .Xwksp(.NumVerticies) = X1 Then
                                If .Ywksp(.NumVerticies) = Y1 Then
                                    Return True
                                End If
                            End If
                        End If

                    End If

                ElseIf Y1 > Y2 And X1 = X2 Then
                    If .UpstreamJctIndex = JctIndex Then
                        If .Ywksp(1) > .Ywksp(2) And .Xwksp(1) = .Xwksp(2) Then
                            If .Xwksp(1) = X1 Then
                                If .Ywksp(1) = Y1 Then
                                    Return True

                                End If
                            End If
                        End If

                    Else
                        If .Ywksp(.NumVerticies - 1) > .Ywksp(.NumVerticies) And .Xwksp(.NumVerticies - 1) = .Xwksp(.NumVerticies) Then
                            If .Xwksp(.NumVerticies) = X1 Then
                                If .Ywksp(.NumVerticies) = Y1 Then
                                    Return True
                                End If
                            End If
                        End If

                    End If
                End If
            End With
        Next

    End Function


    ''' <summary>
    ''' Only EndScroll moves the workspace, using the final NewValue. Thumb drags and Last are
    ''' ignored, so there is one update per scroll gesture.
    ''' </summary>
    Friend Sub HSC_Workspace_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs)
        Dim Type As System.Windows.Forms.ScrollEventType = eventArgs.Type
        Select Case Type
            Case System.Windows.Forms.ScrollEventType.ThumbPosition, _
               System.Windows.Forms.ScrollEventType.Last

            Case System.Windows.Forms.ScrollEventType.EndScroll
                HSC_Workspace_Change(eventArgs.NewValue)
        End Select

    End Sub

    ''' <summary>
    ''' Same rule for the toolbox scroller: only EndScroll is forwarded.
    ''' </summary>
    Friend Sub VSC_ToolboxScroll_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs)
        Dim Type As System.Windows.Forms.ScrollEventType = eventArgs.Type
        Select Case Type
            Case System.Windows.Forms.ScrollEventType.ThumbPosition, _
               System.Windows.Forms.ScrollEventType.Last

            Case System.Windows.Forms.ScrollEventType.EndScroll
                VSC_ToolboxScroll_Change(eventArgs.NewValue)
        End Select

    End Sub

    ''' <summary>
    ''' Same rule for the vertical workspace scroller.
    ''' </summary>
    Friend Sub VSC_Workspace_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs)
        Dim Type As System.Windows.Forms.ScrollEventType = eventArgs.Type
        Select Case Type
            Case System.Windows.Forms.ScrollEventType.ThumbPosition, _
               System.Windows.Forms.ScrollEventType.Last

            Case System.Windows.Forms.ScrollEventType.EndScroll
                VSC_Workspace_Change(eventArgs.NewValue)
        End Select

    End Sub





    ''' <summary>
    ''' Accepting Copy lets items dragged over the toolbox background show a valid drop.
    ''' </summary>
    Friend Sub PIC_ToolboxBckgrnd_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PIC_ToolboxBckgrnd.DragOver
        e.Effect = DragDropEffects.Copy

    End Sub
    Friend Sub ToolStrip1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ToolStrip1.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Records the clicked annotation, junction or pipe as the form's current object. A click on a
    ''' junction's image counts as the junction itself. It then refreshes selection, menus and the
    ''' status bar.
    ''' </summary>
    Friend Sub vw_ObjectSingleClicked(ByVal sender As Object, ByVal e As Northwoods.Go.GoObjectEventArgs) Handles DiagramWS.ObjectSingleClicked
        If TypeOf e.GoObject Is AFTDiagramAnnotation Then
            Me.GoCurrentAnnotation = CType(e.GoObject, AFTDiagramAnnotation)
        Else
            If TypeOf e.GoObject Is AFTDiagramImage Then
                Me.GoCurrentJunction = CType(e.GoObject.Parent, RENVEVIADiagramJunction)
            ElseIf TypeOf e.GoObject Is RENVEVIADiagramJunction Then
                Me.GoCurrentJunction = CType(e.GoObject, RENVEVIADiagramJunction)
            ElseIf TypeOf e.GoObject Is AFTDiagramPipe Then
                Me.GoCurrentPipe = CType(e.GoObject, AFTDiagramPipe)
            End If
        End If
        UpdateSelectionCount()
        ChangeMenus(FORMMDI.PrimaryWindowActive)


        FORMMDI.UpdateStatusBarObjectInfo(False)
        ' The status text is only informational, so any error while building it is swallowed.
        Try
            If e.GoObject.Parent Is Nothing Then
                FORMMDI.displayStatus(TypeName(e.GoObject) & ": " & e.GoObject.Location.ToString)
            Else

                FORMMDI.displayStatus(TypeName(e.GoObject) & ": " & e.GoObject.Location.ToString & " Parent" & TypeName(e.GoObject.Parent) & " " & e.GoObject.Parent.Location.ToString)
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Post-processes the current selection. Pipes are snapped to the grid, labels are dropped from
    ''' the selection, and annotations copy their geometry to any linked VR object. The selection
    ''' arrays and status bar are then refreshed.
    ''' </summary>
    Public Sub UpdateSelectionCount()
        Dim count As Integer
        Dim objects As GoCollectionEnumerator
        Dim objlist As List(Of GoObject)
        Dim objannotation As AFTDiagramAnnotation
        Dim objAnnotationLine As AFTDiagramAnnotation
        Dim obj As GoObject
        Dim ex As Exception
        Try
            objlist = New List(Of GoObject)
            objects = DiagramWS.Selection.GetEnumerator
            ' The enumerator is advanced once per counted item. Labels are only collected here and
            ' removed after the loop, so the selection is not changed while it is being walked.
            For count = 0 To DiagramWS.Selection.Count - 1
                objects.MoveNext()
                ' Select Case True runs the first case whose test holds. Junctions and images
                ' match empty cases and are left as they are.
                Select Case True
                    Case TypeOf objects.Current Is RENVEVIADiagramJunction
                    Case TypeOf objects.Current Is AFTDiagramImage
                    Case TypeOf objects.Current Is AFTDiagramPipe
                        CType(objects.Current, AFTDiagramObject).AFTSnapToGrid(DiagramWS)
                    Case TypeOf objects.Current Is AFTDiagramLabel
                        objlist.Add(objects.Current)
                    Case TypeOf objects.Current Is AFTDiagramAnnotation
                        objannotation = objects.Current
                        If objannotation.AFTAnnotation.VRObject Is Nothing Then
                            'do nothing as there is no VR Annotation
                        Else
                            'Sync up VR Annotation
                            objannotation.AFTAnnotation.VRObject.Location = objannotation.Location
                            objannotation.AFTAnnotation.VRObject.Size = objannotation.Size
                            objannotation.AFTAnnotation.VRObject.Line.Size = objannotation.Line.Size
                            objannotation.AFTAnnotation.VRObject.Line.SetPoints(New PointF() {objannotation.Line.GetPoint(0), objannotation.Line.GetPoint(1)})
                            objannotation.AFTAnnotation.VRObject.Line.lockedalign = objannotation.Line.lockedalign
                        End If
                    ' Selecting an annotation's line syncs its parent annotation, including the
                    ' line's location and size.
                    Case TypeOf objects.Current Is AFTDiagramAnnotationLine
                        objAnnotationLine = CType(objects.Current, AFTDiagramAnnotationLine).parentAnnotation
                        If objAnnotationLine.AFTAnnotation.VRObject Is Nothing Then
                            'do nothing as there is no VR Annotation
                        Else
                            'Sync up VR Annotation
                            objAnnotationLine.AFTAnnotation.VRObject.Location = objAnnotationLine.Location
                            objAnnotationLine.AFTAnnotation.VRObject.Size = objAnnotationLine.Size
                            objAnnotationLine.AFTAnnotation.VRObject.Line.Location = objAnnotationLine.Line.Location
                            objAnnotationLine.AFTAnnotation.VRObject.Line.Size = objAnnotationLine.Line.Size

                        End If
                End Select
            Next


            ' Labels are removed only now, after enumeration has finished.
            For Each obj In objlist
                DiagramWS.Selection.Remove(obj)
            Next
            DiagramWS.AFTRemoveSelectionHandles()

            ' Any exception in this method is caught and ignored, so a failed step leaves the rest
            ' of the refresh undone.
            SelectionArraysUpdate(DiagramWS, 0)
            FORMMDI.UpdateStatusBarObjectInfo(False)
        Catch ex

        End Try
    End Sub

    Friend Sub C1SuperTooltip1_Popup(ByVal sender As Object, ByVal e As C1.Win.C1SuperTooltip.PopupEventArgs) Handles TooltipTools.Popup
        Dim pnt As Point
        Dim x As Integer
        Dim y As Integer


        ' Places the tooltip at the toolstrip's location, converted to screen coordinates through
        ' the control that raised the popup.
        pnt = e.Control.PointToScreen(ToolStrip1.Location)
        x = pnt.X : y = pnt.Y
        e.Location = New Point(x, y)
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the diagram. Nothing runs in prepaste mode. Ctrl+A works in every
    ''' other mode, but Alt shortcuts run only when EXE_Mode is off.
    ''' </summary>
    Friend Sub vw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DiagramWS.KeyDown
        Dim Settings As WorkspaceInfo
        If WorkspaceMode = workspaceModeEnum.workspaceModePrepaste Then
            Return
        End If
        If e.Control = True Then
            If e.KeyCode = Keys.A Then
                DiagramWS.SelectAll()
            End If

        End If
        If EXE_Mode = True Then
            Exit Sub

        End If
        If e.Alt = True Then
            If EXE_Mode = False Then
                ' Alt+/ toggles animation, using the animation timer's Enabled state as the
                ' current state.
                If e.KeyCode = Keys.OemQuestion Then 'animate play/pause
                    If DiagramWS.TimerAnimate.Enabled = True Then
                        DiagramWS.AnimateEnabled(False)
                        DiagramWS.Invalidate()
                    Else
                        DiagramWS.AnimateEnabled(True)
                        DiagramWS.Invalidate()
                    End If


                End If

                If e.KeyCode = Keys.I Then

                    WorkspacePref.GridSizeIndex = 2
                    WorkspacePref.GridLineStyle = 1
                    WorkspacePref.ShowGrid = True
                    WorkspacePref.SnapToGrid = -1

                    SetShowGrid(True, True)  'show the  workspace grid
                    SetSnapToState(-1)  'snap to grid on

                    If DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then

                        DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
                        WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Line

                    ElseIf DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal Then
                        DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric
                        WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Isometric

                    ElseIf DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line Then

                        DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Orthogonal
                        WorkspacePref.PipeDrawMode = PipeDrawModeEnum.Orthogonal

                    End If
                    UpdateViewSettings(WorkspacePref, DiagramWS, Settings, True)
                    DiagramWS.Invalidate()


                End If

            End If

        End If


    End Sub

    Friend Sub vw_SelectionFinished(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramWS.SelectionFinished
    End Sub

    ''' <summary>
    ''' Closes the view's transaction under the name "Move Selection" once a move completes.
    ''' </summary>
    Friend Sub vw_SelectionMoved(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiagramWS.SelectionMoved
        DiagramWS.FinishTransaction("Move Selection")
    End Sub
    Friend Sub TooltipProperties_Popup(ByVal sender As Object, ByVal e As C1.Win.C1SuperTooltip.PopupEventArgs)

        Dim pnt As Point
        Dim x As Integer
        Dim y As Integer


        ' This tooltip opens at the mouse position. ToolTipPropertiesShown records that it has
        ' been shown.
        pnt = Cursor.Position
        x = pnt.X : y = pnt.Y
        e.Location = New Point(x, y)
        ToolTipPropertiesShown = True


    End Sub

    ''' <summary>
    ''' On Enter, the typed percent sets the scale. Example: "-150%" becomes "150" and gives 1.5.
    ''' CInt rounds, so "12.6" gives 0.13. Input that is not a number leaves the scale alone, but
    ''' the box is still cleared and the zoom display refreshed.
    ''' </summary>
    Friend Sub txtZoom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZoom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtZoom.Text = txtZoom.Text.Replace("%", "")
            If IsNumeric(txtZoom.Text) Then
                txtZoom.Text = CStr(Math.Abs(CInt(txtZoom.Text)))
                DiagramWS.DocScale = (CInt(txtZoom.Text)) * 0.01
            End If
            txtZoom.Text = ""
            FORMMENUS.ts_Popup.Visible = False
            ' The toolbar shows the scale actually in effect, rounded to a whole percent.
            FORMMENUS.TB_ZOOMWS.Text = CStr(CInt(DiagramWS.DocScale * 100)) & "%"

            FORMMENUS.Refresh()


        End If
    End Sub

    ''' <summary>
    ''' Selecting all is followed by UpdateSelectionCount so snapping, label removal and status
    ''' updates apply to the new selection.
    ''' </summary>
    Friend Sub tb_P_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DiagramWS.SelectAll()
        UpdateSelectionCount()


    End Sub

    ''' <summary>
    ''' The alignment handlers differ only in the object filter (both, junctions or pipes) and the
    ''' edge or centre passed to AlignObjects.
    ''' </summary>
    Friend Sub AllAlignLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeBoth, AlignObjectsEnum.Lefts, DiagramWS)

    End Sub
    Friend Sub AllAlignRight(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeBoth, AlignObjectsEnum.Rights, DiagramWS)

    End Sub

    Friend Sub AllAlignCenter(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeBoth, AlignObjectsEnum.Centers, DiagramWS)

    End Sub

    Friend Sub AllAlignTop(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeBoth, AlignObjectsEnum.Tops, DiagramWS)

    End Sub

    Friend Sub AllAlignBottom(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeBoth, AlignObjectsEnum.Bottoms, DiagramWS)

    End Sub
    Friend Sub AllAlignmiddle(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeBoth, AlignObjectsEnum.Middles, DiagramWS)

    End Sub

    ''' <summary>
    ''' Junction-only alignment variants.
    ''' </summary>
    Friend Sub JAlignLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeJct, AlignObjectsEnum.Lefts, DiagramWS)

    End Sub
    Friend Sub JAlignRight(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeJct, AlignObjectsEnum.Rights, DiagramWS)

    End Sub

    Friend Sub JAlignCenter(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeJct, AlignObjectsEnum.Centers, DiagramWS)

    End Sub

    Friend Sub JAlignTop(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeJct, AlignObjectsEnum.Tops, DiagramWS)

    End Sub

    Friend Sub JAlignBottom(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeJct, AlignObjectsEnum.Bottoms, DiagramWS)

    End Sub
    Friend Sub JAlignmiddle(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypeJct, AlignObjectsEnum.Middles, DiagramWS)

    End Sub


    ''' <summary>
    ''' Pipe-only alignment variants.
    ''' </summary>
    Friend Sub PAlignLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypePipe, AlignObjectsEnum.Lefts, DiagramWS)

    End Sub
    Friend Sub PAlignRight(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypePipe, AlignObjectsEnum.Rights, DiagramWS)

    End Sub

    Friend Sub PAlignCenter(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypePipe, AlignObjectsEnum.Centers, DiagramWS)


    End Sub

    Friend Sub PAlignTop(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypePipe, AlignObjectsEnum.Tops, DiagramWS)

    End Sub

    Friend Sub PAlignBottom(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypePipe, AlignObjectsEnum.Bottoms, DiagramWS)

    End Sub
    Friend Sub PAlignmiddle(ByVal sender As Object, ByVal e As System.EventArgs)
        AlignObjects(COMPDATA.objtypesEnum.objtypePipe, AlignObjectsEnum.Middles, DiagramWS)


    End Sub

    Friend Sub tb_P_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        If MsgBox("Are you sure you want to delte alll the selected objects?", MsgBoxStyle.YesNo, AFTAppName) = MsgBoxResult.Yes Then
            ' The For bound is read once, so the number of removals equals the selection size when
            ' confirmed. Each pass removes whatever is Last in the selection at that moment.
            For i = 0 To DiagramWS.Selection.Count - 1
                DiagramWS.Document.Remove(DiagramWS.Selection.Last)
            Next
        End If


    End Sub

    Friend Sub tb_P_Duplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FORMMDI.MNU_EditDuplicate()

    End Sub


    Friend Sub tsbShortcuts_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ttShow("")

    End Sub


    Friend Sub mnuLoadShapeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The dialog opens in a "shp" folder on the desktop and lists shape files first. Any
            ' exception is shown to the user as its full text.
            Dim ofd As OpenFileDialog = New OpenFileDialog()
            ofd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop() & "\shp"
            ofd.Filter = "Shape files (*.shp)|*.shp|All files (*.*)|*.*"
            If ofd.ShowDialog() = DialogResult.OK Then


            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Friend Sub ClearWorkspaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Starts a new file through the MDI form first, then clears every object from the diagram.
        FORMMDI.MNU_FileNew()
        DiagramWS.AFTClear()

    End Sub
End Class
