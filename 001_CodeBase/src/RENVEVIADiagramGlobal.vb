' Geometry helpers for diagram work: converting screen points to document coordinates, finding
' rectangle centers, and clipping a line at a rectangle's border. LineIntersectsRectangleAtPoint
' tests the infinite line through two points against each of the four rectangle sides with
' LinesIntersect. It keeps hits that land on a slightly enlarged rectangle and picks the one
' nearest the end point using Distance. SegemntIntersectsRectangle instead asks SegmentsIntersect
' whether a finite segment crosses any side, using the same parametric solution bounded to both
' segments.
Imports System.Math

Public Module RENVEVIADiagramGlobal

    ''' <summary>
    ''' Takes screen coordinates, maps them into the view's client area, then into document
    ''' coordinates, so a raw mouse position can be placed on the diagram.
    ''' </summary>
    Friend Function TranslateDiagramPoint(ByVal x As Integer, ByVal y As Integer, ByVal GoView As AFTDiagram) As PointF
        Dim p As Point
        Dim dp As PointF
        Dim dp2 As Point

        dp2 = New Point(x, y)
        p = GoView.PointToClient(dp2)

        dp = GoView.ConvertViewToDoc(p)

        Return dp

    End Function

    ''' <summary>Find the center of a rectangle.</summary>
    Friend Function Centerf(rectf As RENVEVIABounds) As PointF

        'does the type conversion to integer
        '/2: just like psudo-code of: X + (Width)/ 2) 
        'return the point in floating point

        Return New Point(CInt((rectf.Left + (rectf.Right - rectf.Left) / 2)), CInt(rectf.Top + (rectf.bottom - rectf.Top) / 2))

    End Function

    ''' <summary>
    ''' Same midpoint rule as the RENVEVIABounds overload; CInt rounds each coordinate half to even,
    ''' so a rectangle from (0,0) to (5,3) gives (2,2), since 2.5 and 1.5 both round to 2.
    ''' </summary>
    Friend Function Centerf(rectf As RectangleF) As PointF

        Return New Point(CInt((rectf.Left + (rectf.Right - rectf.Left) / 2)), CInt(rectf.Top + (rectf.Bottom - rectf.Top) / 2))

    End Function

    ''' <summary>
    ''' Returns the point nearest EndP where the line from CenterP toward EndP crosses the
    ''' rectangle's border; if no side yields an accepted hit, BestPoint keeps its default of (0,0).
    ''' </summary>
    Friend Function LineIntersectsRectangleAtPoint(rect As RectangleF, ByVal CenterP As PointF, ByVal EndP As PointF) As PointF

        Dim intersections As New List(Of PointF)
        Dim intersection As PointF
        Dim BestPoint As New PointF
        Dim BestDistance As Single
        Dim ThisDistance As Single

        ' The one-unit margin lets hits lying exactly on an edge pass Contains despite rounding;
        ' RectangleF.Contains excludes the right and bottom edges, so without it hits on those
        ' sides would be dropped.
        Dim inflRect As New RectangleF(rect.Location, rect.Size)
        inflRect.Inflate(1, 1)

        ' Each side is treated as an infinite line, so a hit beyond a side's ends is filtered out
        ' only by the Contains check.
        intersection = LinesIntersect(rect.Right, rect.Top, rect.Right, rect.Bottom, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If inflRect.Contains(intersection) Then intersections.Add(intersection)

        intersection = LinesIntersect(rect.Left, rect.Bottom, rect.Right, rect.Bottom, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If inflRect.Contains(intersection) Then intersections.Add(intersection)

        intersection = LinesIntersect(rect.Left, rect.Top, rect.Right, rect.Top, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If inflRect.Contains(intersection) Then intersections.Add(intersection)

        intersection = LinesIntersect(rect.Left, rect.Top, rect.Left, rect.Bottom, CenterP.X, CenterP.Y, EndP.X, EndP.Y)
        If inflRect.Contains(intersection) Then intersections.Add(intersection)

        ' Starting at the largest Single means the first candidate always wins; when the line
        ' enters and leaves the rectangle, the crossing closer to EndP is kept.
        BestDistance = Single.MaxValue
        For Each intersection In intersections
            ThisDistance = Distance(intersection, EndP)
            If ThisDistance < BestDistance Then BestDistance = ThisDistance : BestPoint = intersection

        Next

        Return BestPoint
    End Function

    Friend Function Distance(ByVal p1 As PointF, ByVal p2 As PointF) As Double
        Return Math.Sqrt((p2.X - p1.X) * (p2.X - p1.X) + (p2.Y - p1.Y) * (p2.Y - p1.Y))
    End Function

    ''' <summary>
    ''' Writes each line as a start point plus a multiple of its direction and solves for s, the
    ''' fraction along the first line; the point is rebuilt from s. Example: (0,0)-(10,0) against
    ''' (5,-5)-(5,5) gives s = 50 / 100 = 0.5, so the point is (5,0).
    ''' </summary>
    Private Function LinesIntersect(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal A1 As Single, ByVal B1 As Single, ByVal A2 As Single, ByVal B2 As Single) As PointF
        Dim dx_dt As Single
        Dim dy_dt As Single
        Dim du_ds As Single
        Dim dv_ds As Single

        dx_dt = X2 - X1
        dy_dt = Y2 - Y1
        du_ds = A2 - A1
        dv_ds = B2 - B1

        ' A zero cross product of the two directions means parallel lines or a zero-length line,
        ' and PointF.Empty is returned instead of dividing by zero.
        If du_ds * dy_dt - dv_ds * dx_dt = 0 Then
            Return PointF.Empty
        End If

        Dim t As Single = (dx_dt * (B1 - Y1) + dy_dt * (X1 - A1)) / (du_ds * dy_dt - dv_ds * dx_dt)
        Dim s As Single = (du_ds * (Y1 - B1) + dv_ds * (A1 - X1)) / (dv_ds * dx_dt - du_ds * dy_dt)

        Dim Pt As New PointF(X1 + (s * dx_dt), Y1 + (s * dy_dt))

        Return Pt

    End Function

    ''' <summary>
    ''' Returns True as soon as the segment crosses any one of the four sides; a segment lying
    ''' wholly inside the rectangle touches no side and gives False.
    ''' </summary>
    Friend Function SegemntIntersectsRectangle(ByVal pt1 As PointF, ByVal pt2 As PointF, ByVal rect As RectangleF) As Boolean

        Dim X1 As Single = pt1.X

        Dim Y1 As Single = pt1.Y

        Dim X2 As Single = pt2.X

        Dim Y2 As Single = pt2.Y

        If SegmentsIntersect(X1, Y1, X2, Y2, rect.Left, rect.Top, rect.Left, rect.Bottom) Then Return True
        If SegmentsIntersect(X1, Y1, X2, Y2, rect.Left, rect.Top, rect.Right, rect.Top) Then Return True
        If SegmentsIntersect(X1, Y1, X2, Y2, rect.Right, rect.Top, rect.Right, rect.Bottom) Then Return True
        If SegmentsIntersect(X1, Y1, X2, Y2, rect.Left, rect.Bottom, rect.Right, rect.Bottom) Then Return True

        Return False

    End Function

    ''' <summary>
    ''' Same parametric solution as LinesIntersect, but parallel or collinear segments count as not
    ''' crossing.
    ''' </summary>
    Friend Function SegmentsIntersect(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal A1 As Single, ByVal B1 As Single, ByVal A2 As Single, ByVal B2 As Single) As Boolean

        Dim dx_dt As Single = X2 - X1
        Dim dy_dt As Single = Y2 - Y1
        Dim du_ds As Single = A2 - A1
        Dim dv_ds As Single = B2 - B1

        If du_ds * dy_dt - dv_ds * dx_dt = 0 Then
            Return False
        End If

        Dim t As Single = (dx_dt * (B1 - Y1) + dy_dt * (X1 - A1)) / (du_ds * dy_dt - dv_ds * dx_dt)
        Dim s As Single = (du_ds * (Y1 - B1) + dv_ds * (A1 - X1)) / (dv_ds * dx_dt - du_ds * dy_dt)

        ' Both fractions must lie in 0..1, with endpoints included, so the crossing is within both
        ' segments; the example above gives t = 0.5 and s = 0.5, so True.
        Return (t >= 0 And t <= 1 And s >= 0 And s <= 1)

    End Function

End Module
