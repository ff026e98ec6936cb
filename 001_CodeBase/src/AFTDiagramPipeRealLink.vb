''' <summary>
''' The drawn path of a workspace pipe: the link inside an AFTDiagramPipe, which is its Parent, with
''' the point helpers the pipe's drawing styles use.
''' </summary>
<Serializable()> Friend Class AFTDiagramPipeRealLink
    Inherits Northwoods.Go.GoLink

    ''' <summary>
    ''' The box of the corner last inserted by the orthogonal style; Empty when there is none.
    ''' </summary>
    Public Property AFTCornerRectangle As RectangleF = RectangleF.Empty

    Public Shared Function MidPoint(ByVal p1 As PointF, ByVal p2 As PointF) As PointF
        Return New PointF((p1.X + p2.X) / 2, (p1.Y + p2.Y) / 2)
    End Function

    Public Shared Function Distance(ByVal p1 As PointF, ByVal p2 As PointF) As Double
        Return Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2)
    End Function

    ''' <summary>
    ''' The bend between FromPoint and ToPoint that makes both legs run along the isometric axes
    ''' (30 degrees either way from horizontal, or vertical). Of the possible bends the one nearest
    ''' NearPoint is returned in IsoPoint. When the two points already lie on one axis IsoPoint is
    ''' ToPoint.
    ''' </summary>
    Public Shared Sub GetIsoPoints(ByVal FromPoint As PointF, ByVal ToPoint As PointF, ByVal NearPoint As PointF, ByRef IsoPoint As PointF)
        Dim c30 As Double = Math.Cos(Math.PI / 6)
        Dim s30 As Double = Math.Sin(Math.PI / 6)
        Dim Axes()() As Double = {New Double() {c30, s30}, New Double() {c30, -s30}, New Double() {0, 1}}
        Dim dx As Double = ToPoint.X - FromPoint.X
        Dim dy As Double = ToPoint.Y - FromPoint.Y
        Dim Best As PointF = ToPoint
        Dim BestDist As Double = Double.MaxValue
        For i As Integer = 0 To 2
            For j As Integer = 0 To 2
                If i = j Then Continue For
                ' FromPoint + t * a + u * b = ToPoint
                Dim a() As Double = Axes(i)
                Dim b() As Double = Axes(j)
                Dim det As Double = a(0) * b(1) - a(1) * b(0)
                If Math.Abs(det) < 0.000000001 Then Continue For
                Dim t As Double = (dx * b(1) - dy * b(0)) / det
                Dim c As New PointF(CSng(FromPoint.X + t * a(0)), CSng(FromPoint.Y + t * a(1)))
                Dim d As Double = Distance(c, NearPoint)
                If d < BestDist Then
                    BestDist = d
                    Best = c
                End If
            Next
        Next
        IsoPoint = Best
    End Sub

End Class
