''' <summary>
''' The leader line of a workspace annotation: a stroke from the annotation box to the point it
''' comments on. Its first point is held at the place lockedalign names on the box of
''' parentAnnotation (TopLeft is the box's top-left corner, MiddleCenter its centre, ...); ALign
''' puts it back there after the box moves.
''' </summary>
<Serializable()> Friend Class AFTDiagramAnnotationLine
    Inherits Northwoods.Go.GoStroke

    Public lockedalign As ContentAlignment = ContentAlignment.BottomCenter
    Public parentAnnotation As AFTDiagramAnnotation

    Public Sub ALign()
        If parentAnnotation Is Nothing OrElse PointsCount = 0 Then Exit Sub
        Dim b As RectangleF = parentAnnotation.Bounds
        Dim x As Single
        Dim y As Single
        Select Case lockedalign
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                x = b.Left
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                x = b.Right
            Case Else
                x = b.Left + b.Width / 2
        End Select
        Select Case lockedalign
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                y = b.Top
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                y = b.Bottom
            Case Else
                y = b.Top + b.Height / 2
        End Select
        SetPoint(0, New PointF(x, y))
    End Sub

End Class
