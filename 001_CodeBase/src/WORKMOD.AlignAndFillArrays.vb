' Option Compare Text makes string comparisons in this module case-insensitive. The module keeps
' pipe end vertices attached to their junctions, aligns selected diagram objects, and builds lists
' of pipe and junction indices for other routines. AdjustSinglePipe reads the shared PipeObj and
' JctObj arrays and the workspace preferences, and snaps a pipe's end vertices into a box next to
' each connected junction. AlignObjects recomputes the selection bounds of an AFTDiagram, then
' moves each selected junction and pipe through doMove, which also snaps pipes to the grid.
' FillPipeArray and FillJctArray return 1-based index arrays plus a count, filtered by an
' ObjSelectEnum mode and optionally sorted by each object's Number.
Option Compare Text

Imports Arrow.GlobalMod
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports Northwoods.Go
Imports Northwoods.Go.Layout


Partial Module WORKMOD
    ''' <summary>
    ''' Snaps the first and last vertices of one pipe onto the junctions it connects to, when they
    ''' lie close enough, and keeps orthogonal pipes square.
    ''' </summary>
    Public Sub AdjustSinglePipe(ByRef PipeIndex As Integer)
        ' In EXE_Mode a runtime error skips to the next statement instead of stopping the routine.
        If EXE_Mode Then On Error Resume Next
        ' Nothing changes unless the AutoAdjust preference is on, and locked pipes are also left
        ' as they are.
        If Not WorkspacePref.AutoAdjust Then Exit Sub
        Dim JctIndex As Integer
        Dim SnapDist As Integer
        Dim JctY1 As Single
        Dim JctY2 As Single
        Dim JctX1 As Single
        Dim JctX2 As Single
        Dim OldX As Single
        Dim OldY As Single
        With PipeObj(PipeIndex)
            If .Locked Then Exit Sub
            ' Only labels above 0 are looked up; otherwise the first vertex stays where it is.
            If (.UpstreamJctLabel > 0) Then
                JctIndex = JctIndexFromTag(.UpstreamJctLabel)
                ' The snap box is the square running from the junction's CenterX, CenterY to twice
                ' its Width in each direction. Example: CenterX=100 and Width=10 give SnapDist=20
                ' and an X range of 100 to 120. A first vertex at X=105 moves to 110, the middle
                ' of the box.
                SnapDist = 2 * JctObj(JctIndex).Width
                With JctObj(JctIndex)
                    JctX1 = .CenterX
                    JctY1 = .CenterY
                End With
                JctX2 = JctX1 + SnapDist
                JctY2 = JctY1 + SnapDist
                ' The test is inclusive on both axes, and a vertex outside the box is not moved.
                If (.Xwksp(1) >= JctX1) And (.Xwksp(1) <= JctX2) And
                (.Ywksp(1) >= JctY1) And (.Ywksp(1) <= JctY2) Then
                    ' The old position is kept so the neighbouring vertex that shared its X or Y
                    ' can be found after the move.
                    OldX = .Xwksp(1)
                    OldY = .Ywksp(1)
                    .Xwksp(1) = CSng(JctX1 + SnapDist / 2)
                    .Ywksp(1) = CSng(JctY1 + SnapDist / 2)
                    ' In orthogonal mode, with a pipe that is no longer orthogonal, the second
                    ' vertex takes the new X if it shared the old X, or else the new Y if it
                    ' shared the old Y. Only one axis is carried over.
                    If WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Orthogonal Then
                        If Not .IsPipeOrthogonal Then
                            If .Xwksp(2) = OldX Then
                                .Xwksp(2) = .Xwksp(1)
                            ElseIf .Ywksp(2) = OldY Then
                                .Ywksp(2) = .Ywksp(1)
                            End If
                        End If
                    End If
                    ' The pipe label is refreshed after its geometry has changed.
                    .UpdateLabel(True)
                End If
            End If
            ' The downstream end is snapped the same way. The box test uses PointEnd, the move
            ' applies to the vertex at NumVerticies, and the orthogonal fix-up applies to the
            ' vertex before it.
            If (.DownstreamJctLabel > 0) Then
                JctIndex = JctIndexFromTag(.DownstreamJctLabel)
                SnapDist = 2 * JctObj(JctIndex).Width
                With JctObj(JctIndex)
                    JctX1 = .CenterX
                    JctY1 = .CenterY
                End With
                JctX2 = JctX1 + SnapDist
                JctY2 = JctY1 + SnapDist
                If (.PointEnd.X >= JctX1) And (.PointEnd.X <= JctX2) And
                (.PointEnd.Y >= JctY1) And (.PointEnd.Y <= JctY2) Then
                    OldX = .Xwksp(.NumVerticies)
                    OldY = .Ywksp(.NumVerticies)
                    .Xwksp(.NumVerticies) = CSng(JctX1 + SnapDist / 2)
                    .Ywksp(.NumVerticies) = CSng(JctY1 + SnapDist / 2)
                    If WorkspacePref.PipeDrawMode = COMPDATA.PipeDrawModeEnum.Orthogonal Then
                        If Not .IsPipeOrthogonal Then
                            If .Xwksp(.NumVerticies - 1) = OldX Then
                                .Xwksp(.NumVerticies - 1) = .Xwksp(.NumVerticies)
                            ElseIf .Ywksp(.NumVerticies - 1) = OldY Then
                                .Ywksp(.NumVerticies - 1) = .Ywksp(.NumVerticies)
                            End If
                        End If
                    End If
                    .UpdateLabel(True)
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Moves any diagram object to point p through GoObject.DoMove. Pipes are then also snapped to
    ''' the diagram's grid.
    ''' </summary>
    Function doMove(v As AFTDiagram, o As GoObject, p As PointF)
        If TypeOf o Is AFTDiagramPipe Then
            o.DoMove(v, o.Location, p)
            CType(o, AFTDiagramPipe).AFTSnapToGrid(v)
        Else
            o.DoMove(v, o.Location, p)
        End If
    End Function
    ''' <summary>
    ''' Aligns selected junctions, pipes or both to one edge or centre line of the selection bounds.
    ''' Objs chooses both which bounds are used and which kinds of object are moved. A Nothing
    ''' diagram falls back to the main workspace diagram.
    ''' </summary>
    Public Sub AlignObjects(ByVal Objs As COMPDATA.objtypesEnum,
ByVal align As AlignObjectsEnum, Diagram As AFTDiagram)
        Dim a As RENVEVIABounds
        Dim dx As Single
        Dim dy As Single

        If Diagram Is Nothing Then
            Diagram = FORMWorkspace.DiagramWS
        End If
        ' Bounds must be recomputed before the RENVEVIABoundsSelected values are read below.
        Diagram.AFTBoundsCompute(True)
        ' Exits when nothing is selected, after the bounds have already been recomputed.
        If (Diagram.Selection.Count = 0) Then Exit Sub
        Select Case Objs
            Case COMPDATA.objtypesEnum.objtypeBoth
                a = Diagram.AFTBoundsSelectedAll
            Case COMPDATA.objtypesEnum.objtypePipe
                a = Diagram.RENVEVIABoundsSelectedPipes
            Case COMPDATA.objtypesEnum.objtypeJct
                a = Diagram.RENVEVIABoundsSelectedJunctions
        End Select

        Dim gojct As RENVEVIADiagramJunction
        If Objs = COMPDATA.objtypesEnum.objtypeBoth Or Objs = COMPDATA.objtypesEnum.objtypeJct Then
            ' A junction is placed by shifting its Location by the gap between an edge of its
            ' Image and the matching bound, so that image edge lands on the bound.
            For Each gojct In Diagram.RENVEVIAListJunctionsSelected
                Select Case align
                    Case AlignObjectsEnum.Bottoms
                        dy = a.bottom - gojct.Image.Bottom
                        doMove(Diagram, gojct, New PointF(gojct.Location.X, gojct.Location.Y + dy))
                    ' For Centers, the left edge of the junction image is placed on the vertical
                    ' centre line of the bounds, and both branches reach the same point. Example:
                    ' Left=0 and Right=100 give a centre of 50. An image Left of 30 gives dx=20
                    ' and a move right by 20. An image Left of 70 gives dx=20 and a move left by
                    ' 20.
                    Case AlignObjectsEnum.Centers
                        dx = (a.Right - a.Left) / 2 + a.Left
                        If dx > gojct.Image.Left Then
                            dx -= gojct.Image.Left
                            doMove(Diagram, gojct, New PointF(gojct.Location.X + dx, gojct.Location.Y))
                        Else
                            dx = gojct.Image.Left - dx
                            doMove(Diagram, gojct, New PointF(gojct.Location.X - dx, gojct.Location.Y))
                        End If
                    Case AlignObjectsEnum.Lefts
                        dx = gojct.Image.Left - a.Left
                        doMove(Diagram, gojct, New PointF(gojct.Location.X - dx, gojct.Location.Y))
                    ' Middles works the same way vertically and puts the image's top edge on the
                    ' horizontal centre line.
                    Case AlignObjectsEnum.Middles
                        dy = (a.bottom - a.Top) / 2 + a.Top
                        If dy > gojct.Image.Top Then
                            dy -= gojct.Image.Top
                            doMove(Diagram, gojct, New PointF(gojct.Location.X, gojct.Location.Y + dy))
                        Else
                            dy = gojct.Image.Top - dy
                            doMove(Diagram, gojct, New PointF(gojct.Location.X, gojct.Location.Y - dy))
                        End If
                    Case AlignObjectsEnum.Rights
                        dx = a.Right - gojct.Image.Right
                        doMove(Diagram, gojct, New PointF(gojct.Location.X + dx, gojct.Location.Y))
                    ' dy is how far the image top sits below a.Top, so subtracting it lifts the
                    ' top onto the bound.
                    Case AlignObjectsEnum.Tops
                        dy = gojct.Image.Top - a.Top
                        doMove(Diagram, gojct, New PointF(gojct.Location.X, gojct.Location.Y - dy))
                End Select
            Next
        End If

        Dim gopipe As AFTDiagramPipe
        If Objs = COMPDATA.objtypesEnum.objtypeBoth Or Objs = COMPDATA.objtypesEnum.objtypePipe Then
            ' A pipe is placed by the top-left corner of its RealLink rather than by its Location,
            ' and doMove then snaps it to the grid.
            For Each gopipe In Diagram.RENVEVIAListPipesSelected
                Select Case align
                    Case AlignObjectsEnum.Bottoms
                        dy = a.bottom - gopipe.RealLink.Top - gopipe.RealLink.Height
                        doMove(Diagram, gopipe, New PointF(gopipe.RealLink.Left, gopipe.RealLink.Top + dy))
                    ' A pipe is centred: its left edge is set to the centre line minus half the
                    ' link width. Example: bounds from 0 to 100 and a width of 40 give a left edge
                    ' of 30.
                    Case AlignObjectsEnum.Centers
                        dx = (a.Right - a.Left) / 2 + a.Left
                        doMove(Diagram, gopipe, New PointF(dx - gopipe.RealLink.Width / 2, gopipe.RealLink.Top))
                    Case AlignObjectsEnum.Lefts
                        dx = gopipe.RealLink.Left - a.Left
                        doMove(Diagram, gopipe, New PointF(gopipe.RealLink.Left - dx, gopipe.RealLink.Top))
                    Case AlignObjectsEnum.Middles
                        dy = (a.bottom - a.Top) / 2 + a.Top
                        doMove(Diagram, gopipe, New PointF(gopipe.RealLink.Left, dy - gopipe.RealLink.Height / 2))
                    Case AlignObjectsEnum.Rights
                        ' dx is the gap between a.Right and the link's right edge, which is Left +
                        ' Width.
                        dx = a.Right - gopipe.RealLink.Left - gopipe.RealLink.Width
                        doMove(Diagram, gopipe, New PointF(gopipe.RealLink.Left + dx, gopipe.RealLink.Top))
                    Case AlignObjectsEnum.Tops
                        dy = gopipe.RealLink.Top - a.Top
                        doMove(Diagram, gopipe, New PointF(gopipe.RealLink.Left, gopipe.RealLink.Top - dy))
                End Select
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills PipeArray with 1-based pipe indices chosen by TypeFlag and sets NumPipes to their
    ''' count; element 0 is not used. PipeVal is the match value for the Kbase, SPDrawing and Group
    ''' modes.
    ''' </summary>
    Public Sub FillPipeArray(ByRef TypeFlag As ObjSelectEnum,
 ByRef PipeArray() As Integer, ByRef NumPipes As Integer,
 Optional ByRef SortByTag As Boolean = False, Optional ByRef PipeVal As Object = -1)
        Dim i As Integer
        Dim JJ As Integer
        Dim knt As Integer
        ' NumPipes is reset first, so a TypeFlag that no case below handles returns 0 and leaves
        ' PipeArray as it was passed in. When there are no pipes at all, the routine exits the
        ' same way.
        NumPipes = 0
        If MaxPipeIndex = 0 Then
            Exit Sub
        End If
        Select Case TypeFlag
            Case ObjSelectEnum.ObjSelectAll
                NumPipes = MaxPipeIndex
                If NumPipes > 0 Then
                    ReDim PipeArray(NumPipes)
                    For i = 1 To NumPipes
                        PipeArray(i) = i
                    Next i
                Else
                    Erase PipeArray
                End If
            ' Copies the global SelectPipeArray, read as NumberSelectedPipes entries starting at
            ' index 1.
            Case ObjSelectEnum.ObjSelectWorkspaceSelected
                NumPipes = NumberSelectedPipes
                If NumPipes > 0 Then
                    ReDim PipeArray(NumPipes)
                    For i = 1 To NumPipes
                        PipeArray(i) = SelectPipeArray(i)
                    Next
                Else
                    Erase PipeArray
                End If
            ' Each filtering mode follows one pattern. It sizes the array for every pipe, packs
            ' matching indices from position 1 while knt counts them, then trims to knt with ReDim
            ' Preserve, or erases the array when nothing matched. Example: of 5 pipes, 2 and 4 are
            ' shown, so the result is (_, 2, 4) and NumPipes is 2.
            Case ObjSelectEnum.ObjSelectWorkspaceVisible
                knt = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For JJ = 1 To MaxPipeIndex
                        If PipeObj(JJ).ShowOnWorkspace > 0 Then
                            knt = knt + 1
                            PipeArray(knt) = JJ
                        End If
                    Next
                Else
                    Erase PipeArray
                End If
                NumPipes = knt
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    Erase PipeArray
                End If
            Case ObjSelectEnum.ObjSelectVisualReportVisible
                knt = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For JJ = 1 To MaxPipeIndex
                        If PipeObj(JJ).ShowOnVR > 0 Then
                            knt = knt + 1
                            PipeArray(knt) = JJ
                        End If
                    Next
                Else
                    Erase PipeArray
                End If
                NumPipes = knt
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    Erase PipeArray
                End If
            Case ObjSelectEnum.ObjSelectCost
                knt = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For JJ = 1 To MaxPipeIndex
                        If PipeObj(JJ).OptimizeFlag > 0 Then
                            knt = knt + 1
                            PipeArray(knt) = JJ
                        End If
                    Next
                Else
                    Erase PipeArray
                End If
                NumPipes = knt
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    Erase PipeArray
                End If
            ' ObjSelectKbase needs an exact match of KbaseComponentType to PipeVal, while
            ' ObjSelectKbaseRange takes every type at or above PipeVal.
            Case ObjSelectEnum.ObjSelectKbase, ObjSelectEnum.ObjSelectKbaseRange
                knt = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For JJ = 1 To MaxPipeIndex
                        If (PipeObj(JJ).KbaseComponentType = PipeVal And TypeFlag = ObjSelectEnum.ObjSelectKbase) Or (PipeObj(JJ).KbaseComponentType >= PipeVal And TypeFlag = CodeBase.ObjSelectEnum.ObjSelectKbaseRange) Then
                            knt = knt + 1
                            PipeArray(knt) = JJ
                        End If
                    Next
                Else
                    Erase PipeArray
                End If
                NumPipes = knt
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    Erase PipeArray
                End If
            Case ObjSelectEnum.ObjSelectSPDrawing
                knt = 0
                If MaxPipeIndex > 0 Then
                    ReDim PipeArray(MaxPipeIndex)
                    For JJ = 1 To MaxPipeIndex
                        If PipeObj(JJ).SPDrawingID = PipeVal Then
                            knt = knt + 1
                            PipeArray(knt) = JJ
                        End If
                    Next
                Else
                    Erase PipeArray
                End If
                NumPipes = knt
                If NumPipes > 0 Then
                    ReDim Preserve PipeArray(NumPipes)
                Else
                    Erase PipeArray
                End If
            ' PipeVal is used as the name of a general group. A lookup result of 0 means there is
            ' no such group, and the array is erased while NumPipes is still 0.
            Case ObjSelectEnum.ObjSelectGroup
                With WkspGroups
                    JJ = .GetGroupNameIndex(CommonStrings.ToSTR(PipeVal), CGroup.grouptypeEnum.grouptypeGeneral)
                    If JJ = 0 Then
                        Erase PipeArray
                        Exit Sub
                    End If
                    With WkspGroups(JJ)
                        NumPipes = .NumPipes
                        ' An empty group erases the array and exits before the sort step.
                        If NumPipes = 0 Then
                            Erase PipeArray
                            Exit Sub
                        End If
                        ReDim PipeArray(NumPipes)
                        For i = 1 To .NumPipes
                            PipeArray(i) = .PipeIndex(i)
                        Next
                    End With
                End With
        End Select
        ' Sorting builds a parallel array of pipe Numbers and passes it to the sort helper
        ' together with PipeArray and the count. The sort is skipped when there are fewer than two
        ' pipes.
        If SortByTag = True And NumPipes > 1 Then
            Dim Vals() As Integer
            ReDim Vals(NumPipes)
            For i = 1 To NumPipes
                Vals(i) = PipeObj(PipeArray(i)).Number
            Next i
            Sort_Integer_Array_With_IntegerData(Vals, PipeArray, NumPipes, False)
        End If
    End Sub
    ''' <summary>
    ''' The junction counterpart of FillPipeArray fills JctArray with 1-based junction indices and
    ''' sets NumJcts. JctType narrows any mode to one junction type, and 0 means every type. JctVal
    ''' is the match value for the Kbase, SPDrawing and Group modes.
    ''' </summary>
    Public Sub FillJctArray(ByRef TypeFlag As ObjSelectEnum,
ByRef JctArray() As Integer, ByRef NumJcts As Integer,
Optional ByRef SortByTag As Boolean = False,
Optional ByRef JctVal As Object = -1, Optional ByRef JctType As Integer = 0)
        Dim i As Integer
        Dim knt As Integer
        Dim JJ As Integer
        NumJcts = 0
        If MaxJctIndex = 0 Then
            Exit Sub
        End If
        knt = 0
        If MaxJctIndex > 0 Then
            ' One pass over all junctions applies the type filter and then the TypeFlag test,
            ' packing matches from index 1. ObjSelectGroup matches nothing in this loop and is
            ' handled after it.
            ReDim JctArray(MaxJctIndex)
            For JJ = 1 To MaxJctIndex
                If JctType = 0 Or JctType = JctObj(JJ).JctType Then
                    Select Case TypeFlag
                        Case ObjSelectEnum.ObjSelectAll
                            knt = knt + 1
                            JctArray(knt) = JJ
                        Case ObjSelectEnum.ObjSelectWorkspaceSelected
                            ' Selection is read from each junction's own Selected flag rather than
                            ' from a stored selection list.
                            If JctObj(JJ).Selected = True Then
                                knt = knt + 1
                                JctArray(knt) = JJ
                            End If
                        Case ObjSelectEnum.ObjSelectWorkspaceVisible
                            If JctObj(JJ).ShowOnWorkspace > 0 Then
                                knt = knt + 1
                                JctArray(knt) = JJ
                            End If
                        Case ObjSelectEnum.ObjSelectVisualReportVisible
                            If JctObj(JJ).ShowOnVR > 0 Then
                                knt = knt + 1
                                JctArray(knt) = JJ
                            End If
                        Case ObjSelectEnum.ObjSelectCost
                            ' Cost mode takes junctions whose specific junction type has an
                            ' optimize level above optlevelNone.
                            If JctObj(JJ).SpecificJunctionType.OptimizeFlag > optlevelEnum.optlevelNone Then
                                knt = knt + 1
                                JctArray(knt) = JJ
                            End If
                        Case ObjSelectEnum.ObjSelectKbase, ObjSelectEnum.ObjSelectKbaseRange
                            ' Only boundary conditions, tees, crosses, air coolers, dead legs and
                            ' heat exchangers are compared with JctVal, so other junction types
                            ' are never returned in the Kbase modes.
                            Select Case JctObj(JJ).JctType
                                Case JunctionTypeEnum.jtypeBoundary_Condition, JunctionTypeEnum.jtypeTEE,
                                        JunctionTypeEnum.jtypeCROSS, JunctionTypeEnum.jtypeAIRCOOLER,
                                        JunctionTypeEnum.jtypeDEADLEG, JunctionTypeEnum.jtypeHEATEX
                                    If (JctObj(JJ).KbaseComponentType = JctVal And TypeFlag = ObjSelectEnum.ObjSelectKbase) Or (JctObj(JJ).KbaseComponentType >= JctVal And TypeFlag = CodeBase.ObjSelectEnum.ObjSelectKbaseRange) Then
                                        knt = knt + 1
                                        JctArray(knt) = JJ
                                    End If
                            End Select

                        Case ObjSelectEnum.ObjSelectSPDrawing
                            If JctObj(JJ).SPDrawingID = JctVal Then
                                knt = knt + 1
                                JctArray(knt) = JJ
                            End If
                    End Select
                End If
            Next JJ
        Else
            Erase JctArray
        End If
        Dim j As Integer
        Select Case TypeFlag
            Case ObjSelectEnum.ObjSelectGroup
                ' The group branch rebuilds JctArray from the group's junction list with the
                ' JctType filter applied. It leaves knt at the number kept, so the shared trim
                ' below ends with the same count.
                With WkspGroups
                    i = .GetGroupNameIndex(CommonStrings.ToSTR(JctVal), CGroup.grouptypeEnum.grouptypeGeneral)
                    If i = 0 Then
                        Erase JctArray
                        Exit Sub
                    End If
                    knt = 0
                    With WkspGroups(i)
                        NumJcts = .NumJcts
                        If NumJcts = 0 Then
                            Erase JctArray
                            Exit Sub
                        End If
                        ReDim JctArray(NumJcts)
                        For JJ = 1 To .NumJcts
                            If JctType = 0 Or JctType = JctObj(.JctIndex(JJ)).JctType Then
                                knt = knt + 1
                                JctArray(knt) = .JctIndex(JJ)
                            End If
                        Next
                    End With
                    NumJcts = knt
                    If NumJcts > 0 Then
                        ReDim Preserve JctArray(NumJcts)
                    Else
                        Erase JctArray
                    End If
                End With
        End Select
        ' For the modes handled in the loop, this trims the packed array to knt entries or erases
        ' it when empty. After a found group it repeats the trim already done.
        NumJcts = knt
        If NumJcts > 0 Then
            ReDim Preserve JctArray(NumJcts)
        Else
            Erase JctArray
        End If
        ' Junctions are sorted the same way as pipes, with their Numbers as keys, and only when
        ' there are at least two.
        If SortByTag = True And NumJcts > 1 Then
            Dim Vals() As Integer
            ReDim Vals(NumJcts)
            For j = 1 To NumJcts
                Vals(j) = JctObj(JctArray(j)).Number
            Next j
            Sort_Integer_Array_With_IntegerData(Vals, JctArray, NumJcts, False)
        End If
    End Sub
End Module
