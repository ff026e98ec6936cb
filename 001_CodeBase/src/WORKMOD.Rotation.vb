Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1List
Imports C1.Win.C1Chart
Imports C1.Win.C1SuperTooltip
Imports Northwoods.Go
Imports System.Math
Imports System.core
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Model
Imports C1.C1Report
Imports DevExpress.XtraEditors


Partial Module WORKMOD


#Region "RorateObjects"

    Sub RotateObjects(ByRef Direction As Integer)
        ' Errors are ignored only in EXE_Mode; in any other mode they propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        ' Rotates the Workspaces objects selected using the mouse.
        ' INPUT: Direction=1 ... Rotate to the right
        Dim BoundaryText As String
        Dim CopyAbleCount As Integer
        Dim JLoop As Integer
        Dim PLoop As Integer
        Dim ControlLoop As Integer
        Dim CurrentMouse As System.Windows.Forms.Cursor
        Dim PipeNumber As Integer
        Dim JunctionNumber As Integer
        Dim CompIndex As Integer
        Dim AnnotationIndex As Integer
        Dim CrtAnnotation As CAnnotation
        Dim MyComponent As CPipe
        Dim MyJunction As CJctCommon

        Dim RotateCenterX As Single
        Dim RotateCenterY As Single
        Dim TempX As Single 'Local temporary X value
        Dim TempY As Single 'Local temporary Y value
        Dim DeltaX As Single
        Dim DeltaY As Single

        Dim TotalWidth As Single
        Dim TotalHeight As Single
        Dim MaxXWorkspace As Single
        Dim MaxYWorkspace As Single

        Dim MaxCornerLeft As Single
        Dim MaxCornerRight As Single
        Dim MaxCornerTop As Single
        Dim MaxCornerBottom As Single

        ' Only 1 and -1 are accepted because the offsets are multiplied by Direction; any other
        ' value would scale the selection as well as turn it.
        If Direction <> 1 And Direction <> -1 Then

            Exit Sub
        End If
        If NumberSelectedPipes = 0 And (NumberSelectedJunctions + NumberSelectedAnnotations) <= 1 Then
            'not enough objects selected to rotate
            Exit Sub
        End If

        ' Grid snapping is off while coordinates change. Both the normal exit and GetOutNow put
        ' the saved value back, and any new exit path must do the same or snapping stays off for
        ' the user.
        Dim _SnapToGrid As Boolean = COMPDATA.WorkspacePref.SnapToGrid
        COMPDATA.WorkspacePref.SnapToGrid = 0

        ' The normal exit restores this saved cursor; the GetOutNow path sets the default cursor
        ' instead.
        CurrentMouse = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        BuildClipString(BoundaryText, CopyAbleCount)
        If CopyAbleCount <> 0 Then
            'Do not rotate objects if connector pipes are selected
            GoTo GetOutNow
        End If

        ' This has to stay ahead of the first coordinate change below, so the stored text holds
        ' the positions from before the rotation.
        FORMWorkspace.UndoString = BoundaryText
        FORMWorkspace.UndoFlag = editEnum.EditGO

        ' The selection's extent: its pipes' vertices, its junctions' centres and its annotations' corners.
        MaxCornerLeft = Single.MaxValue
        MaxCornerTop = Single.MaxValue
        MaxCornerRight = Single.MinValue
        MaxCornerBottom = Single.MinValue
        For PLoop = 1 To NumberSelectedPipes
            MyComponent = PipeObj(SelectPipeArray(PLoop))
            For CompIndex = 1 To MyComponent.NumVerticies
                MaxCornerLeft = Math.Min(MaxCornerLeft, MyComponent.Xwksp(CompIndex))
                MaxCornerRight = Math.Max(MaxCornerRight, MyComponent.Xwksp(CompIndex))
                MaxCornerTop = Math.Min(MaxCornerTop, MyComponent.Ywksp(CompIndex))
                MaxCornerBottom = Math.Max(MaxCornerBottom, MyComponent.Ywksp(CompIndex))
            Next
        Next
        For JLoop = 1 To NumberSelectedJunctions
            MyJunction = JctObj(SelectJctArray(JLoop))
            MaxCornerLeft = Math.Min(MaxCornerLeft, MyJunction.CenterX)
            MaxCornerRight = Math.Max(MaxCornerRight, MyJunction.CenterX)
            MaxCornerTop = Math.Min(MaxCornerTop, MyJunction.CenterY)
            MaxCornerBottom = Math.Max(MaxCornerBottom, MyJunction.CenterY)
        Next
        For ControlLoop = 1 To NumberSelectedAnnotations
            CrtAnnotation = AnnotationMgr.Item(SelectAnnotationArray(ControlLoop))
            MaxCornerLeft = Math.Min(MaxCornerLeft, Math.Min(CrtAnnotation.X1, CrtAnnotation.X2))
            MaxCornerRight = Math.Max(MaxCornerRight, Math.Max(CrtAnnotation.X1, CrtAnnotation.X2))
            MaxCornerTop = Math.Min(MaxCornerTop, Math.Min(CrtAnnotation.Y1, CrtAnnotation.Y2))
            MaxCornerBottom = Math.Max(MaxCornerBottom, Math.Max(CrtAnnotation.Y1, CrtAnnotation.Y2))
            CrtAnnotation = Nothing
        Next
        MyComponent = Nothing
        MyJunction = Nothing
        ' The workspace has no right or bottom edge: only the left and top ones (0) pull objects back.
        MaxXWorkspace = Single.MaxValue
        MaxYWorkspace = Single.MaxValue

        'find center of current object
        RotateCenterX = (MaxCornerLeft + MaxCornerRight) / 2
        RotateCenterY = (MaxCornerTop + MaxCornerBottom) / 2
        ' A quarter turn swaps the extent's width and height about the centre; the centre is moved
        ' as far as needed to keep the turned selection off negative coordinates.
        RotateCenterX = Math.Max(RotateCenterX, (MaxCornerBottom - MaxCornerTop) / 2)
        RotateCenterY = Math.Max(RotateCenterY, (MaxCornerRight - MaxCornerLeft) / 2)

        'now determine how far we'd have to move the objects to keep them in the view
        'fist initialize all variables
        MaxCornerLeft = -1
        MaxCornerRight = -1
        MaxCornerTop = -1
        MaxCornerBottom = -1
        For PLoop = 1 To NumberSelectedPipes
            PipeNumber = SelectPipeArray(PLoop) 'pipe sequence in selection list

            MyComponent = PipeObj(PipeNumber)

            For CompIndex = 1 To MyComponent.NumVerticies
                'convert to local coordinates
                DeltaX = MyComponent.Xwksp(CompIndex) - RotateCenterX
                DeltaY = MyComponent.Ywksp(CompIndex) - RotateCenterY

                'construct Local copies
                TempX = -Direction * DeltaY   'negative due to mirror image nature of Y axis
                ' With Direction = 1, an offset of (3, 1) from the centre becomes (-1, 3), a
                ' quarter turn. Four turns return (3, 1), and Direction = -1 maps (-1, 3) back to
                ' (3, 1), so left undoes right.
                TempY = Direction * DeltaX
                'apply to output worl coordinates
                MyComponent.Xwksp(CompIndex) = RotateCenterX + TempX
                MyComponent.Ywksp(CompIndex) = RotateCenterY + TempY

                'check for out of bounds and track

                If MyComponent.Xwksp(CompIndex) < 0 Then
                    'out of view negative posivities
                    TotalWidth = Abs(MyComponent.Xwksp(CompIndex))
                    ' A vertex at x = -12 records 12 here; the shift further down then adds 12 to
                    ' every selected X so the point lands on 0.
                    MaxCornerLeft = CType(Maximum(MaxCornerLeft, TotalWidth), Single)
                End If
                ' A vertex at MaxXWorkspace + 5 records 5, and the shift subtracts 5 from every
                ' selected X.
                If MyComponent.Xwksp(CompIndex) > MaxXWorkspace Then
                    'point is out of bounds negative
                    TotalWidth = Abs(MyComponent.Xwksp(CompIndex) - MaxXWorkspace)
                    MaxCornerRight = CType(Maximum(MaxCornerRight, TotalWidth), Single)
                End If
                If MyComponent.Ywksp(CompIndex) < 0 Then
                    TotalHeight = Abs(MyComponent.Ywksp(CompIndex))
                    MaxCornerTop = CType(Maximum(MaxCornerTop, TotalHeight), Single)
                    'check for negative value
                End If
                If MyComponent.Ywksp(CompIndex) > MaxYWorkspace Then
                    'out of bounds negative
                    TotalHeight = Abs(MyComponent.Ywksp(CompIndex) - MaxYWorkspace)
                    MaxCornerBottom = CType(Maximum(MaxCornerBottom, TotalHeight), Single)
                End If
            Next
            MyComponent = Nothing
        Next
        'Apply junction changes
        For JLoop = 1 To NumberSelectedJunctions
            'Loop through the selected objects
            JunctionNumber = SelectJctArray(JLoop)
            MyJunction = JctObj(JunctionNumber)

            DeltaX = MyJunction.CenterX - RotateCenterX
            DeltaY = MyJunction.CenterY - RotateCenterY

            'construct Local copies
            TempX = -Direction * DeltaY   'negative due to mirror image nature of Y axis
            TempY = Direction * DeltaX
            'apply to output world coordinates (the junction's centre)
            MyJunction.GoJunction.Center = New PointF(RotateCenterX + TempX, RotateCenterY + TempY)

            MyJunction = Nothing
        Next
        'Apply annotation changes
        For ControlLoop = 1 To NumberSelectedAnnotations
            AnnotationIndex = SelectAnnotationArray(ControlLoop)
            CrtAnnotation = AnnotationMgr.Annotation(AnnotationIndex)
            DeltaX = Avg_S(CrtAnnotation.X1, CrtAnnotation.X2) - RotateCenterX
            DeltaY = Avg_S(CrtAnnotation.Y1, CrtAnnotation.Y2) - RotateCenterY

            'construct Local copies
            TempX = -Direction * DeltaY   'negative due to mirror image nature of Y axis
            TempY = Direction * DeltaX
            'apply to output worl coordinates: X1 and Y1 move the box, its size kept, and its line's
            'start follows it; the line's other end moves with it
            CrtAnnotation.X1 = CrtAnnotation.X1 + TempX - DeltaX
            CrtAnnotation.Y1 = CrtAnnotation.Y1 + TempY - DeltaY
            CrtAnnotation.LineX2 = CrtAnnotation.LineX2 + TempX - DeltaX
            CrtAnnotation.LineY2 = CrtAnnotation.LineY2 + TempY - DeltaY

            'Mark the boundaries
            'X distance
            If CrtAnnotation.X1 < 0 Then
                'out of view negative posivities
                TotalWidth = Abs(CrtAnnotation.X1)
                MaxCornerLeft = CType(Maximum(MaxCornerLeft, TotalWidth), Single)
            End If
            If CrtAnnotation.X2 > MaxXWorkspace Then
                'point is out of bounds negative
                TotalWidth = Abs(CrtAnnotation.X2 - MaxXWorkspace)
                MaxCornerRight = CType(Maximum(MaxCornerRight, TotalWidth), Single)
            End If
            'Y distance
            If CrtAnnotation.Y1 < 0 Then
                TotalHeight = Abs(CrtAnnotation.Y1)
                MaxCornerTop = CType(Maximum(MaxCornerTop, TotalHeight), Single)
                'check for negative value
            End If
            If CrtAnnotation.Y2 > MaxYWorkspace Then
                'out of bounds negative
                TotalHeight = Abs(CrtAnnotation.Y2 - MaxYWorkspace)
                MaxCornerBottom = CType(Maximum(MaxCornerBottom, TotalHeight), Single)
            End If

            'Also for the lines
            'X Line distance
            If CrtAnnotation.LineX1 < 0 Then
                'out of view negative posivities
                TotalWidth = Abs(CrtAnnotation.LineX1)
                MaxCornerLeft = CType(Maximum(MaxCornerLeft, TotalWidth), Single)
            End If
            If CrtAnnotation.LineX2 > MaxXWorkspace Then
                'point is out of bounds negative
                TotalWidth = Abs(CrtAnnotation.LineX2 - MaxXWorkspace)
                MaxCornerRight = CType(Maximum(MaxCornerRight, TotalWidth), Single)
            End If
            'Y Line distance
            If CrtAnnotation.LineY1 < 0 Then
                TotalHeight = Abs(CrtAnnotation.LineY1)
                MaxCornerTop = CType(Maximum(MaxCornerTop, TotalHeight), Single)
                'check for negative value
            End If
            If CrtAnnotation.LineY2 > MaxYWorkspace Then
                'out of bounds negative
                TotalHeight = Abs(CrtAnnotation.LineY2 - MaxYWorkspace)
                MaxCornerBottom = CType(Maximum(MaxCornerBottom, TotalHeight), Single)
            End If
            CrtAnnotation = Nothing
        Next
        ' The shift moves selected pipes and annotations together by (left - right, top - bottom),
        ' so their positions relative to each other survive the correction.
        If MaxCornerLeft > 0 Or MaxCornerRight > 0 Or MaxCornerTop > 0 Or MaxCornerBottom > 0 Then
            'Move everything back by these amounts
            For PLoop = 1 To NumberSelectedPipes
                PipeNumber = SelectPipeArray(PLoop) 'pipe sequence in selection list
                MyComponent = PipeObj(PipeNumber)
                'now reposition the pipe structure
                For CompIndex = 1 To MyComponent.NumVerticies
                    MyComponent.Xwksp(CompIndex) = MyComponent.Xwksp(CompIndex) + MaxCornerLeft - MaxCornerRight
                    MyComponent.Ywksp(CompIndex) = MyComponent.Ywksp(CompIndex) + MaxCornerTop - MaxCornerBottom
                Next CompIndex
                MyComponent = Nothing
            Next PLoop

            'Junctions
            For JLoop = 1 To NumberSelectedJunctions
                'Loop through the selected objects
                JunctionNumber = SelectJctArray(JLoop)
                With JctObj(JunctionNumber).GoJunction
                    .Center = New PointF(.Center.X + MaxCornerLeft - MaxCornerRight, .Center.Y + MaxCornerTop - MaxCornerBottom)
                End With
            Next
            'Annotation
            For ControlLoop = 1 To NumberSelectedAnnotations
                AnnotationIndex = SelectAnnotationArray(ControlLoop)
                CrtAnnotation = AnnotationMgr.Annotation(AnnotationIndex)
                'X1 and Y1 move the box, its size kept, and its line's start follows it
                CrtAnnotation.X1 = CrtAnnotation.X1 + MaxCornerLeft - MaxCornerRight
                CrtAnnotation.Y1 = CrtAnnotation.Y1 + MaxCornerTop - MaxCornerBottom
                CrtAnnotation.LineX2 = CrtAnnotation.LineX2 + MaxCornerLeft - MaxCornerRight
                CrtAnnotation.LineY2 = CrtAnnotation.LineY2 + MaxCornerTop - MaxCornerBottom
                CrtAnnotation = Nothing
            Next

        End If

        ' The setting is put back before the test on the next line, so a full snap runs only if
        ' the user had snapping on. It runs after the rotation and the shift, so it works on the
        ' final positions.
        COMPDATA.WorkspacePref.SnapToGrid = _SnapToGrid
        If COMPDATA.WorkspacePref.SnapToGrid Then SnapAllPipeAndJunctions(False, True)

        ' Junctions go to the rotate-right or rotate-left menu action that matches Direction, and
        ' only when at least one junction is selected.
        If NumberSelectedJunctions > 0 Then
            If (Direction = 1) Then
                FORMMDI.MNU_ArrangeRotateRight()
            Else
                FORMMDI.MNU_ArrangeRotateLeft()
            End If
        End If
        JctChangeEffect(0, True)
        PipeChangeEffect(0, True)

        ' Auto-connection is re-run only while the object-status toolbar button is pressed.
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then
            COMPDATA.AutoConnectAll(True)
        End If

        SetModelStatus(False, False, True)

        UpdateEditMenus()
        System.Windows.Forms.Cursor.Current = CurrentMouse
        Exit Sub
GetOutNow:
        BoundaryText = ""
        COMPDATA.WorkspacePref.SnapToGrid = _SnapToGrid
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

    ''' <summary>
    ''' Builds two parallel lines, A and B, one on each side of the line joining the two junction
    ''' centres. The six branches cover every pair of centres, so all eight outputs are always set,
    ''' and coincident centres take the first branch.
    ''' </summary>
    Sub GetHexThermalLinkGraphicLineEndPoints(ByRef FirstJctIndex As Integer, ByRef SecondJctIndex As Integer, ByRef X1A As Single, ByRef X2A As Single, ByRef Y1A As Single, ByRef Y2A As Single, ByRef X1B As Single, ByRef X2B As Single, ByRef Y1B As Single, ByRef Y2B As Single)
        'XTo create a hexagonal style thermal connector graphic, we have to draw multiple lines.
        'This code fills in the point information used to draw the line geometry correctly.
        Dim x1item As Single 'X1 of the first junction
        Dim y1item As Single 'Y1 of the first junction
        Dim x2item As Single 'X1 of the second (joined) junction
        Dim Y2item As Single 'Y1 of the second (joined) junction
        Dim LineThickness As Single
        Dim HalfLineThickness As Single
        x1item = JctObj(FirstJctIndex).CenterX
        y1item = JctObj(FirstJctIndex).CenterY
        x2item = JctObj(SecondJctIndex).CenterX
        Y2item = JctObj(SecondJctIndex).CenterY
        LineThickness = 2
        'Vertex half the depth of the pen (not the hex size like before)
        HalfLineThickness = 2
        ' With both x values at 100, line A runs at x = 98 and line B at x = 102, each from one
        ' centre's y to the other's.
        If x1item = x2item Then
            'Alignment along the x axis, so keep the x values with an offset in 
            X1A = x1item - HalfLineThickness
            X1B = x1item + HalfLineThickness
            X2A = x2item - HalfLineThickness
            X2B = x2item + HalfLineThickness
            Y1A = y1item
            Y1B = y1item
            Y2A = Y2item
            Y2B = Y2item
        ElseIf y1item = Y2item Then
            'Alignment along the y axis, so keep the y values with an offset in 
            Y1A = y1item - HalfLineThickness
            Y1B = y1item + HalfLineThickness
            Y2A = Y2item - HalfLineThickness
            Y2B = Y2item + HalfLineThickness
            X1A = x1item
            X1B = x1item
            X2A = x2item
            X2B = x2item
        ElseIf x1item < x2item And y1item < Y2item Then
            X1A = x1item - HalfLineThickness
            X1B = x1item + HalfLineThickness
            X2A = x2item - HalfLineThickness
            X2B = x2item + HalfLineThickness
            Y1A = y1item + HalfLineThickness
            Y1B = y1item - HalfLineThickness
            Y2A = Y2item + HalfLineThickness
            Y2B = Y2item - HalfLineThickness
        ElseIf x1item < x2item And y1item > Y2item Then
            X1A = x1item - HalfLineThickness
            X1B = x1item + HalfLineThickness
            X2A = x2item - HalfLineThickness
            X2B = x2item + HalfLineThickness
            Y1A = y1item - HalfLineThickness
            Y1B = y1item + HalfLineThickness
            Y2A = Y2item - HalfLineThickness
            Y2B = Y2item + HalfLineThickness
        ElseIf x1item > x2item And y1item < Y2item Then
            X1A = x1item - HalfLineThickness
            X1B = x1item + HalfLineThickness
            X2A = x2item - HalfLineThickness
            X2B = x2item + HalfLineThickness
            Y1A = y1item - HalfLineThickness
            Y1B = y1item + HalfLineThickness
            Y2A = Y2item - HalfLineThickness
            Y2B = Y2item + HalfLineThickness
        ElseIf x1item > x2item And y1item > Y2item Then
            X1A = x1item - HalfLineThickness
            X1B = x1item + HalfLineThickness
            X2A = x2item - HalfLineThickness
            X2B = x2item + HalfLineThickness
            Y1A = y1item + HalfLineThickness
            Y1B = y1item - HalfLineThickness
            Y2A = Y2item + HalfLineThickness
            Y2B = Y2item - HalfLineThickness
        End If

    End Sub
    Public Sub SetShowGrid(ByVal State As Boolean, Optional ByRef UpdateWorkspaceFlag As Boolean = True)
        ' Sets the current showgrid mode to status parameter
        WorkspacePref.ShowGrid = State
        FORMWorkspace.DiagramWS.Grid.Visible = True  'The grid is always visible.  We use line style to sace off
        FORMWorkspace.DiagramWS.RENVEVIAGridLineColor = WorkspacePref.GridColor
        If State Then
            ' -1 marks a style that was never set. It becomes 0, which, like a stored 0 (Solid), shows
            ' the line style.
            If WorkspacePref.GridLineStyle = -1 Then WorkspacePref.GridLineStyle = 0 'On first load we need to set a default
            If WorkspacePref.GridLineStyle = 0 Then
                FORMWorkspace.DiagramWS.GridStyle = GoViewGridStyle.Line
            Else
                ' The stored integer is assigned straight to the GoDiagram style enum, which
                ' Option Strict Off allows.
                FORMWorkspace.DiagramWS.GridStyle = WorkspacePref.GridLineStyle
            End If
        Else
            FORMWorkspace.DiagramWS.GridStyle = GoViewGridStyle.None 'We turn the whole thing off.
        End If
        FORMMenus.tb_Arrange_ShowGrid.Checked = State
        ' GridLineStyle below 0 falls back to 0 and GridSizeIndex 0 or below falls back to 2. This
        ' runs whenever the stored ShowGrid is on, whatever State said.
        If WorkspacePref.ShowGrid Then
            If WorkspacePref.GridLineStyle < 0 Then
                WorkspacePref.GridLineStyle = 0 'Note: the 1=Dashed and 2=dot do not work in GO.NET so they are not supported
            End If
            If WorkspacePref.GridSizeIndex <= 0 Then WorkspacePref.GridSizeIndex = 2
        End If

        'Must make sure that the parameters stay current.  Under simulation, they change!
        FORMVisual.DiagramVR.RENVEVIAGridLineColor = FORMWorkspace.DiagramWS.RENVEVIAGridLineColor
        FORMVisual.DiagramVR.GridStyle = FORMWorkspace.DiagramWS.GridStyle
        FORMVisual.DiagramVR.GridCellSize = FORMWorkspace.DiagramWS.GridCellSize
        FORMVisual.DiagramVR.GridCellSizeHeight = FORMWorkspace.DiagramWS.GridCellSizeHeight
        FORMVisual.DiagramVR.GridCellSizeWidth = FORMWorkspace.DiagramWS.GridCellSizeWidth
        FORMVisual.DiagramVR.GridLineColor = FORMWorkspace.DiagramWS.GridLineColor
        FORMVisual.DiagramVR.GridLineDashPattern = FORMWorkspace.DiagramWS.GridLineDashPattern
        FORMVisual.DiagramVR.GridLineDashStyle = FORMWorkspace.DiagramWS.GridLineDashStyle
        FORMVisual.DiagramVR.GridLineWidth = FORMWorkspace.DiagramWS.GridLineWidth
        FORMVisual.DiagramVR.GridMajorLineColor = FORMWorkspace.DiagramWS.GridMajorLineColor
        FORMVisual.DiagramVR.GridMajorLineDashPattern = FORMWorkspace.DiagramWS.GridMajorLineDashPattern
        FORMVisual.DiagramVR.GridMajorLineDashStyle = FORMWorkspace.DiagramWS.GridMajorLineDashStyle
        FORMVisual.DiagramVR.GridMajorLineFrequency = FORMWorkspace.DiagramWS.GridMajorLineFrequency
        FORMVisual.DiagramVR.GridMajorLineWidth = FORMWorkspace.DiagramWS.GridMajorLineWidth

    End Sub
    Public Function NonOrthogonalPipesExist(Optional ByRef ChangedSelectedOnly As Boolean = False) As Boolean
        Dim ListCount As Integer
        Dim CrtPipeTag As Integer
        Dim PipeList(1) As Integer
        Dim PipeLoop As Integer
        'Checks all pipes in the model or, if indicated, the changed selected pipes.
        If EXE_Mode Then On Error Resume Next
        ' An empty list (ListCount 0) leaves the result False.
        NonOrthogonalPipesExist = False
        If ChangedSelectedOnly = True Then
            FillPipeArray(ObjSelectEnum.ObjSelectWorkspaceSelected, PipeList, ListCount, False, -1)
        Else
            FillPipeArray(ObjSelectEnum.ObjSelectAll, PipeList, ListCount, False, -1)
        End If
        ' The list is read from index 1, and the loop stops at the first pipe that is not
        ' orthogonal.
        For PipeLoop = 1 To ListCount
            CrtPipeTag = PipeList(PipeLoop)
            If PipeObj(CrtPipeTag).IsPipeOrthogonal() = False Then
                NonOrthogonalPipesExist = True
                Exit Function
            End If
        Next
    End Function
    Public Function LumpPipesCount() As Integer
        Dim PipeCount As Integer

    End Function
    Public Function IsObjClosedByItself(ByVal ObjType As COMPDATA.objtypesEnum, ByVal ObjTag As Integer, ByVal LocalClosedByString As String) As Boolean
        'Method to search for a closed by P# or J# object in the sting.; used by IsObjectClosed
        Dim SearchString As String
        If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
            SearchString = "P" & ToSTR(ObjTag)
        Else
            SearchString = "J" & ToSTR(ObjTag)
        End If
        ' The match ignores case, so "p5" in the string counts as "P5".
        If System.Text.RegularExpressions.Regex.IsMatch(If(LocalClosedByString, ""), SearchString & "(?!\d)", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Sub SelectionMoved(Diagram As AFTDiagram)
        'Do something when the user moves the graphics selection on the diagram
        Dim E As GoCollectionEnumerator

        Dim J As Integer
        'Junction effect might apply
        ModelChangeEffect(0, False, False)

        ' MoveNext is called once per item before Current is read, exactly Selection.Count times.
        E = Diagram.Selection.GetEnumerator
        For J = 0 To Diagram.Selection.Count - 1
            E.MoveNext()
            Select Case True
                ' For an image the junction is its Parent, so the cast is on Parent, not on the
                ' image itself.
                Case TypeOf E.Current Is AFTDiagramImage
                    'An image is always a junction
                    If COMPDATA.WorkspacePref.SnapToGrid <> 0 Then 'Snap it if we are doing the grid thing
                        ' Junctions are moved off other junctions only while grid snapping is on.
                        MoveJunctionOffAJunction(CType(E.Current.Parent, RENVEVIADiagramJunction), Diagram, False)
                    End If
                    With CType(E.Current.Parent, RENVEVIADiagramJunction).RENVEVIAJunction
                        'Just in case the jct vectors wrong...
                        JctChangeEffect(.JctIndex, True)

                    End With


                Case TypeOf E.Current Is RENVEVIADiagramJunction
                    If COMPDATA.WorkspacePref.SnapToGrid <> 0 Then 'Snap it if we are doing the grid thing
                        MoveJunctionOffAJunction(CType(E.Current, RENVEVIADiagramJunction), Diagram, False)
                    End If

                    ' note we are only interested in the first junction here...
                    With CType(E.Current, RENVEVIADiagramJunction).RENVEVIAJunction
                        'Just in case the jct vectors wrong...
                        JctChangeEffect(.JctIndex, True)

                    End With

                Case TypeOf E.Current Is AFTDiagramPipe
                    With CType(E.Current, AFTDiagramPipe).AFTPipe
                        'Just in case the vectors wrong...
                        PipeChangeEffect(.PipeIndex, True)
                    End With

            End Select
        Next

        FORMWorkspace.UpdateSelectionCount()
    End Sub
    Public Function dbgGetLineCount() As Integer
        Dim aryList As New ArrayList(200)

        Dim sFiles() As String
        Dim sDirs() As String
        Dim sFile As String
        Dim tRead As System.IO.StreamReader
        Dim sLine As String
        Dim iLines As Integer
        Dim iBlank As Integer
        Dim iComments As Integer
        Dim iCount As Integer

        Dim FocusPath As String

        Dim FoundFiles() As System.IO.FileInfo
        Dim CrtDirInfo As System.IO.DirectoryInfo
        Dim FcsFileInfo As System.IO.FileInfo
        Dim FileCount As Integer

        iCount = 0
        iLines = 0
        iComments = 0
        iBlank = 0

        ReDim sFiles(3)
        sFiles = {"*.vb", "*.bas", "*.cls"}

        ReDim sDirs(3)
        sDirs = {"D:\ANet_Source\RENVEVIA_F8_A5_I4\Dotnet", "D:\ANet_Source\RENVEVIA_F8_A5_I4\Forms", "D:\ANet_Source\RENVEVIA_F8_A5_I4\ModulesClasses"}

        For Each FocusPath In sDirs
            CrtDirInfo = New System.IO.DirectoryInfo(FocusPath)
            For Each sFile In sFiles
                ' GetFiles with a pattern searches only the top directory, not subfolders. A
                ' folder that does not exist throws here.
                FoundFiles = CrtDirInfo.GetFiles(sFile)
                For Each FcsFileInfo In FoundFiles
                    aryList.Add(FcsFileInfo.FullName)
                    FileCount = FileCount + 1
                    tRead = System.IO.File.OpenText(FcsFileInfo.FullName)
                    sLine = tRead.ReadLine()
                    Do Until sLine Is Nothing
                        iCount = iCount + 1
                        sLine = sLine.Trim()
                        ' Lines are trimmed first, so a line of spaces counts as blank and an
                        ' indented apostrophe counts as a comment.
                        If sLine.Length() = 0 Then
                            iBlank = iBlank + 1
                        ElseIf Left(sLine, 1) = "'" Then
                            iComments = iComments + 1
                        Else
                            iLines = iLines + 1
                        End If
                        sLine = tRead.ReadLine()
                    Loop
                    tRead.Close()
                Next
            Next
        Next

        ' Only the total line count is returned; it includes blank and comment lines.
        dbgGetLineCount = iCount
    End Function

    ''' <summary>
    ''' Any object type other than junction or pipe leaves the result as Nothing.
    ''' </summary>
    Public Function globalToolTipText(objectType As COMPDATA.objtypesEnum, objindex As Integer, ShowDataType As GlobalMod.PopUpConstants, ShowOutput As Boolean) As String
        Select Case objectType
            Case COMPDATA.objtypesEnum.objtypeJct
                globalToolTipText = globalToolTipText(JctObj(objindex), ShowDataType, ShowOutput)
            Case COMPDATA.objtypesEnum.objtypePipe
                globalToolTipText = globalToolTipText(PipeObj(objindex), ShowDataType, ShowOutput)
        End Select
    End Function

    Public Function globalToolTipText(pipe As CPipe, TypeFlag As PopUpConstants, ShowOutput As Boolean) As String

        ' returns a string with all of the pipe state data including, output data. 
        'It is general and therefore shares the same popup as used by IFM.
        globalToolTip.BackColor = System.Drawing.Color.Ivory

        Dim MainStr As String
        Dim DatStr As String
        Dim OutStr As String
        Dim DatTable As List(Of String())
        Dim outP As String
        Dim outd As String

        DatStr = ToHTMLTable(FillPopupPipeData(pipe, PopUpConstants.popupSelectData, True), "1",
                                        "      style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                        " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")

        If ShowOutput Then
            'Show output table
            OutStr = ToHTMLTable(FillPipeOutputPopup(pipe, 2), "1", " style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                        " style=""vertical-align: top; horizontal-align: center; top; border: 1px solid #DBDBDB"" ")
        Else
            'No output
            OutStr = ""
        End If

        ' "X (Y)" becomes "X - Y" after the two replacements.
        outd = "<b>" & ToUpperAFT(pipe.NumberAndName(True, 3, False)).Replace("(", "- ").Replace(")", "") 'Remove  the duplicate info for infofathom
        If EXE_Mode Then
            'Do not show object index
            outd = outd & "</b>"
        Else
            ' The object index is added only outside EXE_Mode.
            outd = outd & "</b> (" & pipe.PipeIndex & ")"
        End If

        'Merge the tables
        DatTable = New List(Of String())()

        ' With no output text the result is one column (title over data). With output it is two
        ' columns, data beside output, with an OUTPUT heading.
        If OutStr.Trim = "" Then
            'No output table (no output data)
            outP = ""
            DatTable.Add({outd})
            DatTable.Add({DatStr})
        Else
            outP = "<b>OUTPUT</b>"
            DatTable.Add({outd, outP})
            DatTable.Add({DatStr, OutStr})
        End If


        MainStr = ToHTMLTable(DatTable, "", "Cellpadding=""2""", "style=""vertical-align: top;""")

        Return MainStr

    End Function
    Public Function globalToolTipText(jct As CJctCommon, ShowDataType As PopUpConstants, ShowOutput As Boolean) As String
        globalToolTip.BackColor = System.Drawing.Color.Azure
        Dim MainStr As String
        Dim DatList As List(Of String())
        Dim OutStr As String
        Dim DatTable As List(Of String())
        Dim outp As String
        Dim outd As String
        Dim dtypes As List(Of String())
        DatList = FillPopupJctData(jct, PopUpConstants.popupSelectData, True)
        If ShowOutput Then
            dtypes = FillJctPropertyDefPopup(jct, True)
        Else
            dtypes = New List(Of String())
        End If
        ' The output table is built whether or not ShowOutput is set. ShowOutput only adds the
        ' property-definition rows to the data list.
        OutStr = ToHTMLTable(FillJctOutputPopup(jct), "1", " width=""100%"" style=""width:100%; border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                        " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")

        For Each rowData As String() In dtypes
            DatList.Add(rowData)
        Next
        outd = "<b>" & ToUpperAFT(jct.NumberAndName(True, 1, False)).Replace("(", "- ").Replace(")", "") 'Remove  the duplicate info for infofathom
        If EXE_Mode Then
            'Do not show object index
        Else
            outd = outd & "</b> (" & jct.JctIndex() & ") "
        End If

        'Merge the tables
        DatTable = New List(Of String())()

        ' The one-column or two-column choice depends on whether output text exists, not on
        ' ShowOutput.
        If OutStr.Trim = "" Then
            'No output table (no output data)
            outp = ""
            DatTable.Add({outd})
            DatTable.Add({ToHTMLTable(DatList, "1", " width=""100%""     style="" border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                        " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" ")})
        Else
            outp = "<b>OUTPUT</b>"
            DatTable.Add({outd, outp})
            DatTable.Add({ToHTMLTable(DatList, "1", " width=""100%""     style="" border-collapse:collapse; border: 1px outset #999999"" Cellpadding=""4"" border=""0"" cellspacing=""0""  ",
                                        " style=""vertical-align: top; horizontal-align: center; border: 1px solid #DBDBDB"" "), OutStr})
        End If


        MainStr = ToHTMLTable(DatTable, "", "Cellpadding=""2""", "style=""width:100%; vertical-align: top;""")

        Return MainStr

    End Function

#Region "Align Mods"
    Enum AlignObjectsEnum
        Lefts = 0
        Centers = 1
        Rights = 2
        Bottoms = 3
        Middles = 4
        Tops = 5
    End Enum
    Friend Class RENVEVIABounds
        Friend Property Left As Single
        Friend Property Right As Single
        Friend Property Top As Single
        Friend Property bottom As Single
        ''' <summary>
        ''' Returns a new instance, so changing the copy leaves the original bounds unchanged.
        ''' </summary>
        Public Function Copy() As WORKMOD.RENVEVIABounds
            Dim Rtn As New RENVEVIABounds
            Rtn.Left = Left
            Rtn.Right = Right
            Rtn.Top = Top
            Rtn.bottom = bottom
            Return Rtn
        End Function
    End Class
    Friend Enum ProcessClipStrOffsetEnum
        none = 0
        MousePosition = 1
        AvailableSpace = 2
        PrePasteLocation = 3
        GridSize = 4
    End Enum
    Friend Enum SegmentCornerEnum
        None = 0
        Top = 1
        Bottom = 2
    End Enum
#End Region
End Module
