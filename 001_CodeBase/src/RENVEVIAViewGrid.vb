' Draws the diagram's background grid and snaps points to it, deferring to GoGrid except in
' isometric mode. In isometric mode it uses a diamond lattice of two diagonal line families, with
' slopes -1/2 and +1/2, plus vertical lines. Calculatepoints, run through InitializeIsoGridPoints,
' must fill four endpoint arrays first: index k of A and C bounds one diagonal, and index k of B
' and D bounds the other. SnapPoint, DrawIsoGrid and the lookup helpers read those arrays, finding
' lines by distance to their segments and points by intersecting lines.
Imports System.Math
Imports DevExpress.XtraEditors
Imports Northwoods.Go
Imports Northwoods.Go.Draw

<Serializable()> Public Class RENVEVIAViewGrid
    Inherits GoGrid

    Sub New()
        MyBase.New()
        Me.Selectable = False
        Me.Movable = False
    End Sub

    Public Overrides Function CanSnapPoint(p As System.Drawing.PointF, obj As Northwoods.Go.GoObject, view As Northwoods.Go.GoView) As Boolean
        ' Text, rectangles, annotation lines and annotations never snap. TypeOf on Nothing is
        ' False, so a null obj passes these tests and reaches the base call.
        If TypeOf obj Is GoText Then Return False
        If TypeOf obj Is GoRectangle Then Return False
        If TypeOf obj Is AFTDiagramAnnotationLine Then Return False
        If TypeOf obj Is AFTDiagramAnnotation Then Return False

        If Not obj Is Nothing Then
            If TypeOf obj Is AFTDiagramPipeRealLink Then
                ' A pipe link's parent is cast to AFTDiagramPipe, so it must be one; a pipe
                ' marked NoSnap turns off snapping for its link.
                Dim p_apv As AFTDiagramPipe = CType(CType(obj, AFTDiagramPipeRealLink).Parent, AFTDiagramPipe)

                ' A link whose pipe has no AFTPipe gets the base result, as if NoSnap were off.
                If p_apv.AFTPipe Is Nothing Then

                Else

                    If p_apv.AFTPipe.NoSnap Then Return False
                End If
            End If
        End If

        Return MyBase.CanSnapPoint(p, obj, view)
    End Function

    Public Overrides Property UnboundedSpots() As Integer
        Get
            Return MyBase.UnboundedSpots()
        End Get
        Set(ByVal value As Integer)
            MyBase.UnboundedSpots() = value
        End Set
    End Property

    ''' <summary>
    ''' InitializeIsoGridPoints sets this from the cell size. Get2DGridPoint measures its Y
    ''' coordinate as the distance in lines from this BD index.
    ''' </summary>
    Friend Property ISOStartLine As Integer

    Public Overrides Function SnapPoint(p As System.Drawing.PointF, obj As Northwoods.Go.GoObject, view As Northwoods.Go.GoView) As System.Drawing.PointF
        ' The view must be an AFTDiagram. In isometric mode obj is ignored and the point goes
        ' to the nearest iso intersection.
        If CType(view, AFTDiagram).AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
            Return GetIsoGridPoint(p)
        Else
            Return MyBase.SnapPoint(p, obj, view)
        End If
    End Function

    ''' <summary>
    ''' Returns where AC line lineAC crosses BD line lineBD, the same result as GetIsoIntersect.
    ''' Indices above lastgridlines throw, since each array holds lastgridlines + 1 entries.
    ''' </summary>
    Public Function GetIsoGridPoint(ByVal lineAC As Integer, ByVal lineBD As Integer) As System.Drawing.PointF
        Return GetIntersect(SideA_Points(lineAC), sideC_points(lineAC), sideB_points(lineBD), sideD_points(lineBD))
    End Function

    ''' <summary>
    ''' Both axes scale by CellSize.Width. Example with width 32 and ISOStartLine 626: lineAC 10 and
    ''' lineBD 620 give (320, 192). lineBD 632 gives the same Y because of Abs.
    ''' </summary>
    Public Function Get2DGridPoint(ByVal lineAC As Integer, ByVal lineBD As Integer) As System.Drawing.PointF
        Dim f As System.Drawing.PointF
        f = New PointF(lineAC * Me.CellSize.Width, Abs((lineBD - ISOStartLine)) * Me.CellSize.Width)
        Return f
    End Function

    Public Function GetIsoGridPoint(ByVal pt As System.Drawing.PointF) As System.Drawing.PointF
        Return GetIsoGridPoint(pt, 0, 0)
    End Function


    ''' <summary>
    ''' Returns the crossing of the AC and BD lines nearest pt, and passes their indices out through
    ''' LineAC and LineBD. The AC scan stops at the first line not strictly closer than the best so
    ''' far, which finds the minimum when distance falls and then rises with the index. The BD scan
    ''' checks every line. Ties keep the lower index.
    ''' </summary>
    Public Function GetIsoGridPoint(ByVal pt As System.Drawing.PointF, ByRef LineAC As Integer, ByRef LineBD As Integer) As System.Drawing.PointF
        Dim mindistanceAC As Double = Double.MaxValue
        Dim minDistanceBD As Double = Double.MaxValue

        For l = 0 To lastgridlines
            minDistanceBD = FindDistanceToSegment(pt, SideA_Points(l), sideC_points(l))
            If minDistanceBD < mindistanceAC Then
                mindistanceAC = minDistanceBD
                LineAC = l
            Else : Exit For
            End If

        Next

        mindistanceAC = Double.MaxValue
        minDistanceBD = Double.MaxValue

        ' BD Direction

        For l = 0 To lastgridlines
            minDistanceBD = FindDistanceToSegment(pt, sideB_points(l), sideD_points(l))
            If minDistanceBD < mindistanceAC Then
                mindistanceAC = minDistanceBD
                LineBD = l
            End If

        Next

        Return GetIntersect(SideA_Points(LineAC), sideC_points(LineAC), sideB_points(LineBD), sideD_points(LineBD))

    End Function

    Public Function GetIsoIntersect(ByVal LineAC As Integer, ByVal LineBD As Integer) As System.Drawing.PointF
        Return GetIntersect(SideA_Points(LineAC), sideC_points(LineAC), sideB_points(LineBD), sideD_points(LineBD))
    End Function


    ''' <summary>
    ''' Collects lattice points between PtA and PtB, given AC and BD lines for each. It always tries
    ''' AC1 with BD2, AC2 with BD1, and the verticals through PtA and PtB against the other point's
    ''' lines. When both share an AC line, a BD line or an X, HORZandVERT adds every crossing
    ''' between them; otherwise only the two end crossings are added. The list can hold the same
    ''' point more than once.
    ''' </summary>
    Public Function GetIsoIntersects(PtA As System.Drawing.PointF, PtB As System.Drawing.PointF, LineAC1 As Integer, LineBD1 As Integer, LineAC2 As Integer, LineBD2 As Integer, Optional HORZandVERT As Boolean = False) As System.Collections.Generic.List(Of System.Drawing.PointF)
        Dim plist As New List(Of PointF)
        ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD2), sideD_points(LineBD2)), plist)
        ListAdd(GetIntersect(SideA_Points(LineAC2), sideC_points(LineAC2), sideB_points(LineBD1), sideD_points(LineBD1)), plist)
        ' A vertical is given as the segment from Y 0 to Y 10000 at that X. GetIntersect treats it
        ' as an unbounded line.
        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(LineAC2), sideC_points(LineAC2)), plist)
        ListAdd(GetIntersect(New PointF(PtB.X, 0), New PointF(PtB.X, 10000), SideA_Points(LineAC1), sideC_points(LineAC1)), plist)
        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), sideB_points(LineBD2), sideD_points(LineBD2)), plist)
        ListAdd(GetIntersect(New PointF(PtB.X, 0), New PointF(PtB.X, 10000), sideB_points(LineBD1), sideD_points(LineBD1)), plist)

        ' Shared AC line: with HORZandVERT, it tries every BD line from the lower index to the
        ' higher, inclusive. For example, BD 5 to 8 adds up to four points.
        If LineAC1 = LineAC2 Then
            If HORZandVERT Then
                If LineBD1 < LineBD2 Then
                    For b1 As Integer = LineBD1 To LineBD2
                        ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(b1), sideD_points(b1)), plist)
                    Next
                Else
                    For b1 As Integer = LineBD2 To LineBD1
                        ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(b1), sideD_points(b1)), plist)
                    Next
                End If

            Else
                ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD1), sideD_points(LineBD1)), plist)
                ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD2), sideD_points(LineBD2)), plist)
            End If
        End If

        If LineBD1 = LineBD2 Then
            If HORZandVERT Then
                If LineAC1 < LineAC2 Then
                    For b1 As Integer = LineAC1 To LineAC2
                        ListAdd(GetIntersect(SideA_Points(b1), sideC_points(b1), sideB_points(LineBD1), sideD_points(LineBD1)), plist)
                    Next
                Else
                    For b1 As Integer = LineAC2 To LineAC1
                        ListAdd(GetIntersect(SideA_Points(b1), sideC_points(b1), sideB_points(LineBD1), sideD_points(LineBD1)), plist)
                    Next
                End If

            Else
                ListAdd(GetIntersect(SideA_Points(LineAC1), sideC_points(LineAC1), sideB_points(LineBD1), sideD_points(LineBD1)), plist)
                ListAdd(GetIntersect(SideA_Points(LineAC2), sideC_points(LineAC2), sideB_points(LineBD1), sideD_points(LineBD1)), plist)
            End If
        End If
        ' Equal X means both points share one vertical, whose AC crossings are added the same way.
        If PtA.X = PtB.X Then
            If HORZandVERT Then
                If LineAC1 < LineAC2 Then
                    For b1 As Integer = LineAC1 To LineAC2
                        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(b1), sideC_points(b1)), plist)
                    Next
                Else
                    For b1 As Integer = LineAC2 To LineAC1
                        ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(b1), sideC_points(b1)), plist)
                    Next
                End If

            Else
                ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(LineAC1), sideC_points(LineAC1)), plist)
                ListAdd(GetIntersect(New PointF(PtA.X, 0), New PointF(PtA.X, 10000), SideA_Points(LineAC2), sideC_points(LineAC2)), plist)
            End If
        End If
        Return plist
    End Function

    ''' <summary>
    ''' Keeps only points with X and Y both above zero. This also drops the (0, 0) that GetIntersect
    ''' returns for parallel lines.
    ''' </summary>
    Public Sub ListAdd(ByVal pt As System.Drawing.PointF, ByVal list As System.Collections.Generic.List(Of System.Drawing.PointF))

        If pt.X > 0 And pt.Y > 0 Then
            list.Add(pt)
        End If

    End Sub

    ''' <summary>
    ''' Writes each line as A·x + B·y + C = 0 and solves the pair by Cramer's rule, treating
    ''' segments as unbounded lines. Coefficients are rounded to Long. A zero denominator (parallel
    ''' lines) returns Nothing, which for PointF is (0, 0). Example: (0,0)-(10,10) and (0,10)-(10,0)
    ''' give A1 10, B1 -10, C1 0, A2 -10, B2 -10, C2 100 and denominator -200. So X = -1000 / -200 =
    ''' 5 and Y = 5.
    ''' </summary>
    Public Function GetIntersect(ByVal Line1Start As System.Drawing.PointF, ByVal Line1End As System.Drawing.PointF, ByVal Line2Start As System.Drawing.PointF, ByVal Line2End As System.Drawing.PointF) As System.Drawing.PointF
        Dim A1 As Long = (Line1End.Y - Line1Start.Y)
        Dim B1 As Long = (Line1Start.X - Line1End.X)
        Dim C1 As Long = (Line1End.X * Line1Start.Y - Line1Start.X * Line1End.Y)

        Dim A2 As Long = (Line2End.Y - Line2Start.Y)
        Dim B2 As Long = (Line2Start.X - Line2End.X)
        Dim C2 As Long = (Line2End.X * Line2Start.Y - Line2Start.X * Line2End.Y)

        Dim Denominator As Long = (A1 * B2 - A2 * B1)
        Dim IntersectionPT As PointF

        If Denominator = 0 Then
            Return Nothing
        Else
            IntersectionPT.X = (B1 * C2 - B2 * C1) / Denominator
            IntersectionPT.Y = (A2 * C1 - A1 * C2) / Denominator
            Return IntersectionPT
        End If

    End Function


    ''' <summary>
    ''' t is pt's projection onto the segment as a fraction of its length. Below 0 the distance is
    ''' measured to p1, above 1 to p2, and a zero-length segment measures to p1. Example: pt (5, 5),
    ''' p1 (0, 0), p2 (10, 0) gives t = 0.5, foot (5, 0) and distance 5. With pt (15, 5), t = 1.5,
    ''' so the distance is to (10, 0), about 7.07.
    ''' </summary>
    Public Function FindDistanceToSegment(ByVal pt As PointF, ByVal p1 As PointF, ByVal p2 As PointF) As Double
        Dim dx As Single = p2.X - p1.X
        Dim dy As Single = p2.Y - p1.Y

        If dx = 0 AndAlso dy = 0 Then
            dx = pt.X - p1.X
            dy = pt.Y - p1.Y
            Return Math.Sqrt(dx * dx + dy * dy)
        End If

        Dim t As Single = ((pt.X - p1.X) * dx + (pt.Y - p1.Y) * dy) / (dx * dx + dy * dy)

        If t < 0 Then
            dx = pt.X - p1.X
            dy = pt.Y - p1.Y
        ElseIf t > 1 Then
            dx = pt.X - p2.X
            dy = pt.Y - p2.Y
        Else
            Dim ptt = New PointF(p1.X + t * dx, p1.Y + t * dy)
            dx = pt.X - ptt.X
            dy = pt.Y - ptt.Y
        End If

        Return Math.Sqrt(dx * dx + dy * dy)
    End Function


    Public Function ClosestPtToPtList(ByRef testPt As PointF, ByRef PtList As List(Of PointF)) As Integer
        'Return the index of the point in the list which is closest to the testPt
        Dim result As Integer = 0
        ' Item 0 is read before the loop, so an empty list throws. Ties keep the earlier index,
        ' because only a strictly smaller distance replaces it.
        Dim smallest As Double = Dist_NoSquare(testPt, PtList.Item(0))
        Dim next_smallest As Double

        For index As Integer = 1 To PtList.Count - 1
            next_smallest = Dist_NoSquare(testPt, PtList.Item(index))
            If smallest > next_smallest Then
                smallest = next_smallest
                result = index
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Skipping the square root keeps the order of distances, which is all ClosestPtToPtList needs.
    ''' dz is always 0, so this is the plain 2D squared distance.
    ''' </summary>
    Public Function Dist_NoSquare(ByRef pt1 As PointF, ByRef pt2 As PointF) As Double
        'Return the square of the dist between two points
        Dim dX As Double = pt2.X - pt1.X
        Dim dy As Double = pt2.Y - pt1.Y
        Dim dz As Double = 0

        Return dX ^ 2 + dy ^ 2 + dz ^ 2
    End Function
    Protected Overrides Sub DrawGridCrosses(g As System.Drawing.Graphics, view As Northwoods.Go.GoView, cross As System.Drawing.SizeF, clipRect As System.Drawing.RectangleF)
        MyBase.DrawGridCrosses(g, view, cross, clipRect)

    End Sub
    ''' <summary>
    ''' Uses corners (-20000, 10000), (20000, 30000), (20000, -10000) and (60000, 10000), and splits
    ''' each 40000-wide edge into 40000 / spacing steps. For spacing 32 that gives 1250 lines, each
    ''' step moving 32 in X and 16 in Y. The count is rounded to Integer, and a zero spacing
    ''' overflows. Spacings other than 8, 32 and 64 leave ISOStartLine unchanged.
    ''' </summary>
    Friend Sub InitializeIsoGridPoints()
        Dim diagViewGrid As RENVEVIAViewGrid = CType(View, AFTDiagram).ViewGrid
        Dim spacing As Integer = CType(View, AFTDiagram).GridCellSize.Width
        Dim cornerA As New Point(-20000, 10000)
        Dim cornerB As New Point(20000, 30000)
        Dim cornerC As New Point(20000, -10000)
        Dim cornerD As New Point(60000, 10000)
        Dim numgridlines As Integer = 40000 / spacing
        diagViewGrid.Calculatepoints(cornerA, cornerB, cornerC, cornerD, numgridlines)

        Select Case spacing
            Case 8
                ISOStartLine = 2500
            Case 32
                ISOStartLine = 626
            Case 64
                ISOStartLine = 313
        End Select
    End Sub
    Protected Overrides Sub DrawGridLines(g As System.Drawing.Graphics, view As Northwoods.Go.GoView, clipRect As System.Drawing.RectangleF)

        If CType(MyBase.View, AFTDiagram).AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
            DrawIsoGrid(g, CType(view, AFTDiagram).GridLineColor, CType(view, AFTDiagram).GridLineDashStyle)
        Else
            MyBase.DrawGridLines(g, view, clipRect)
        End If

    End Sub

    Protected Overrides Sub DrawGridDots(g As System.Drawing.Graphics, view As Northwoods.Go.GoView, clipRect As System.Drawing.RectangleF)
        MyBase.DrawGridDots(g, view, clipRect)
    End Sub
    '-----------------  ISO Grid -----------------------------

    Private sideApoints(), sideBpoints(), sideCpoints(), sideDpoints() As Point    'Store two sides of the grid; store two sides of the grid at 90 degrees
    Private lastgridlines As Integer                                                ' numbered from 0
    ''' <summary>
    ''' Holds the four corners at indices 1 to 4, in Calculatepoints order. Index 0 is a
    ''' placeholder, so DrawIsoGrid uses the corner numbers directly.
    ''' </summary>
    Private Stored_Corners() As Point

    Public ReadOnly Property SideA_Points As Point()
        Get
            Return sideApoints
        End Get

    End Property

    Public ReadOnly Property sideB_points As Point()
        Get
            Return sideBpoints
        End Get

    End Property

    Public ReadOnly Property sideC_points As Point()
        Get
            Return sideCpoints
        End Get

    End Property
    Public ReadOnly Property sideD_points As Point()
        Get
            Return sideDpoints
        End Get

    End Property

    ''' <summary>
    ''' Fills the arrays with N + 1 slots each, where N is NumberOfGridlines, stepping in N equal
    ''' parts: A from Corner1 to Corner2, C from Corner3 to Corner4, B from Corner1 to Corner3 and D
    ''' from Corner2 to Corner4. Only indices 1 to N are written, so index 0 keeps (0, 0). Each step
    ''' is a Double, rounded when stored in the Integer point.
    ''' </summary>
    Public Sub Calculatepoints(Corner1 As Point, Corner2 As Point, Corner3 As Point, Corner4 As Point, NumberOfGridlines As Integer)
        Stored_Corners = {New Point(0, 0), Corner1, Corner2, Corner3, Corner4}
        lastgridlines = NumberOfGridlines

        sideApoints = New Point(NumberOfGridlines) {}    'Store two sides of the grid; store two sides of the grid at 90 degrees
        sideBpoints = New Point(NumberOfGridlines) {}
        sideCpoints = New Point(NumberOfGridlines) {}
        sideDpoints = New Point(NumberOfGridlines) {}

        Dim side As Integer
        Dim pt As Point
        pt = New Point()
        side = 0
        ' Each loop ends after index N, or earlier if pt lands on the edge's end corner. pt
        ' carries over between loops, so the first test sees the previous loop's last point.
        Do Until pt.X = Corner2.X And pt.Y = Corner2.Y
            side += 1
            If side > NumberOfGridlines Then Exit Do

            pt.X = Corner1.X - ((Corner1.X - Corner2.X) / NumberOfGridlines) * side
            pt.Y = Corner1.Y - ((Corner1.Y - Corner2.Y) / NumberOfGridlines) * side
            sideApoints(side) = pt
        Loop

        side = 0
        Do Until pt.X = Corner4.X And pt.Y = Corner4.Y
            side += 1
            If side > NumberOfGridlines Then Exit Do

            pt.X = Corner3.X - ((Corner3.X - Corner4.X) / NumberOfGridlines) * side
            pt.Y = Corner3.Y - ((Corner3.Y - Corner4.Y) / NumberOfGridlines) * side
            sideCpoints(side) = pt
        Loop

        side = 0
        Do Until pt.X = Corner3.X And pt.Y = Corner3.Y
            side += 1
            If side > NumberOfGridlines Then Exit Do

            pt.X = Corner1.X + ((Corner3.X - Corner1.X) / NumberOfGridlines) * side
            pt.Y = Corner1.Y + ((Corner3.Y - Corner1.Y) / NumberOfGridlines) * side
            sideBpoints(side) = pt
        Loop

        side = 0
        Do Until pt.X = Corner4.X And pt.Y = Corner4.Y
            side += 1
            If side > NumberOfGridlines Then Exit Do

            pt.X = Corner2.X + ((Corner4.X - Corner2.X) / NumberOfGridlines) * side
            pt.Y = Corner2.Y + ((Corner4.Y - Corner2.Y) / NumberOfGridlines) * side
            sideDpoints(side) = pt
        Loop

        ' N must be at least 3 for these indices. With InitializeIsoGridPoints' corners and
        ' spacing 32, AC 1 with BD 2 is (-19904, 9984) and AC 2 with BD 3 is (-19840, 9984). These
        ' points are 64 apart along X, twice the spacing.
        Dim pta, ptb As PointF

        pta = GetIntersect(SideA_Points(1), sideC_points(1), sideB_points(2), sideD_points(2))
        ptb = GetIntersect(SideA_Points(2), sideC_points(2), sideB_points(3), sideD_points(3))

        mRENVEVIAIsometricSnapRightDistance = RENVEVIADiagramGlobal.Distance(pta, ptb)
    End Sub

    Friend ReadOnly Property RENVEVIAIsometricSnapRightDistance As Single
        Get
            Return mRENVEVIAIsometricSnapRightDistance
        End Get
    End Property
    Private mRENVEVIAIsometricSnapRightDistance As Single

    ''' <summary>
    ''' As New gives each of the three names its own pen, and DrawIsoGrid restyles all three on
    ''' every call.
    ''' </summary>
    Private p1, p2, p3 As New Pen(Color.Red)

    ''' <summary>
    ''' Draws the diamond outline, then for each index both diagonals and a vertical from Y 0 to
    ''' 10000 at the A point's X. Even indices use the 2-wide major pen. Odd indices use width-0
    ''' pens, which GDI+ draws one pixel wide: the major colour for diagonals and linecolor for
    ''' verticals.
    ''' </summary>
    Public Sub DrawIsoGrid(ByVal graphicsobject As System.Drawing.Graphics, ByVal linecolor As System.Drawing.Color, ByVal dashstyle As System.Drawing.Drawing2D.DashStyle)

        p2.Color = FORMWorkspace.DiagramWS.GridMajorLineColor
        p2.Width = 2
        p2.DashStyle = dashstyle
        p1.Color = FORMWorkspace.DiagramWS.GridMajorLineColor
        p1.Width = 0
        p1.DashStyle = dashstyle
        p3.Color = linecolor
        p3.Width = 0
        p3.DashStyle = dashstyle

        With graphicsobject
            'Diamond
            .DrawLine(p2, Stored_Corners(1), Stored_Corners(2))
            .DrawLine(p2, Stored_Corners(1), Stored_Corners(3))
            .DrawLine(p2, Stored_Corners(2), Stored_Corners(4))
            .DrawLine(p2, Stored_Corners(4), Stored_Corners(3))
        End With

        For side As Integer = 0 To lastgridlines
            If side Mod 2 = 0 Then
                graphicsobject.DrawLine(p2, SideA_Points(side), sideC_points(side))
                graphicsobject.DrawLine(p2, New PointF(SideA_Points(side).X, 0), New PointF(SideA_Points(side).X, 10000))
                graphicsobject.DrawLine(p2, sideB_points(side), sideD_points(side))
            Else
                graphicsobject.DrawLine(p1, SideA_Points(side), sideC_points(side))
                graphicsobject.DrawLine(p3, New PointF(SideA_Points(side).X, 0), New PointF(SideA_Points(side).X, 10000))
                graphicsobject.DrawLine(p1, sideB_points(side), sideD_points(side))
            End If
        Next
    End Sub

End Class
