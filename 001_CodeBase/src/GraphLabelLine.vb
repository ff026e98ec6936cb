''' <summary>
''' Keeps a chart label's line settings in the label's Name as colon-separated fields: prefix, line
''' flag, arrow flag, X, Y and thickness. The constructor parses them and keeps defaults after a
''' failing field. SetValues rewrites only the Name and swaps a point with a zero coordinate for the
''' centre of FORMGraph.GRA_Data's bounds.
''' </summary>
Class GraphLabelLine

    Friend Property Label As C1.Win.C1Chart.Label
    Friend Property HasLine As Boolean = False
    Friend Property HasArrow As Boolean = False
    Friend Property PointXY As New PointF(0, 0)
    Friend Property LineThickness As Integer = 1
    Friend Property Prefix As String

    Public Sub New(ByVal lbl As C1.Win.C1Chart.Label)
        Try
            Label = lbl
            Dim sary() As String = lbl.Name.Split(":")
            Prefix = sary(0)
            HasLine = sary(1)
            HasArrow = sary(2)
            PointXY = New PointF(CType(sary(3), Single), CType(sary(4), Single))
            LineThickness = CType(sary(5), Integer)
        Catch ex As Exception
        End Try
    End Sub
    Sub SetValues(ByVal hasLine As Boolean, ByVal hasArrow As Boolean, ByVal pt As PointF, ByVal linethick As Integer)
        If pt.X = 0 Or pt.Y = 0 Then pt = Centerf(FORMGraph.GRA_Data.Bounds)
        Label.Name = Prefix & ":" & CInt(hasLine) & ":" & CInt(hasArrow) & ":" & pt.X & ":" & pt.Y & ":" & linethick
    End Sub
End Class
