''' <summary>
''' A legend block on a report diagram: lines of text stacked from the top, each with its own font,
''' boldness, alignment, colour and padding, and, when given a back colour, a swatch of that colour
''' at the left of the line. The block sizes itself to its lines and draws a white box with a grey
''' border behind them.
''' </summary>
<Serializable()> Friend Class GoAFTLegend
    Inherits Northwoods.Go.GoObject

    <Serializable()> Private Class LegendLine
        Public Text As String
        Public Font As Font
        Public Align As ContentAlignment
        Public ForeColor As Color
        Public SwatchColor As Color
        Public Padding As Padding
        Public Size As SizeF
    End Class

    Private Const SwatchWidth As Single = 16
    Private mLines As New List(Of LegendLine)

    Public Sub New()
        MyBase.New()
        Resizable = False
    End Sub

    ''' <summary>
    ''' Adds a line under the others. A SwatchColor other than Empty puts a box of that colour
    ''' before the text.
    ''' </summary>
    Public Sub AddText(ByVal Text As String, ByVal Font As Font, ByVal Bold As Boolean, ByVal Align As ContentAlignment,
                       ByVal ForeColor As Color, ByVal SwatchColor As Color, ByVal Padding As Padding)
        Dim l As New LegendLine With {.Text = If(Text, ""), .Align = Align, .ForeColor = ForeColor, .SwatchColor = SwatchColor, .Padding = Padding}
        l.Font = If(Bold, New Font(Font, Font.Style Or FontStyle.Bold), Font)
        Using bmp As New Bitmap(1, 1)
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                l.Size = g.MeasureString(l.Text, l.Font)
            End Using
        End Using
        mLines.Add(l)
        Resize()
    End Sub

    Public Sub ClearText()
        mLines.Clear()
        Resize()
    End Sub

    Private Function LineWidth(ByVal l As LegendLine) As Single
        Return l.Padding.Left + If(l.SwatchColor.IsEmpty, 0, SwatchWidth + 4) + l.Size.Width + l.Padding.Right
    End Function

    Private Sub Resize()
        Dim w As Single = 0
        Dim h As Single = 0
        For Each l As LegendLine In mLines
            w = Math.Max(w, LineWidth(l))
            h += l.Padding.Top + l.Size.Height + l.Padding.Bottom
        Next
        Size = New SizeF(Math.Max(w, 1), Math.Max(h, 1))
        InvalidateViews()
    End Sub

    Public Overrides Sub Paint(g As System.Drawing.Graphics, view As Northwoods.Go.GoView)
        If mLines.Count = 0 Then Exit Sub
        Dim b As RectangleF = Bounds
        g.FillRectangle(Brushes.White, b)
        g.DrawRectangle(Pens.Gray, b.X, b.Y, b.Width, b.Height)
        Dim y As Single = b.Top
        For Each l As LegendLine In mLines
            y += l.Padding.Top
            Dim x As Single = b.Left + l.Padding.Left
            If Not l.SwatchColor.IsEmpty Then
                Using sb As New SolidBrush(l.SwatchColor)
                    g.FillRectangle(sb, x, y + 2, SwatchWidth, l.Size.Height - 4)
                End Using
                g.DrawRectangle(Pens.Black, x, y + 2, SwatchWidth, l.Size.Height - 4)
                x += SwatchWidth + 4
            End If
            Dim Room As Single = b.Right - l.Padding.Right - x
            Select Case l.Align
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    x += (Room - l.Size.Width) / 2
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    x += Room - l.Size.Width
            End Select
            Using tb As New SolidBrush(l.ForeColor)
                g.DrawString(l.Text, l.Font, tb, x, y)
            End Using
            y += l.Size.Height + l.Padding.Bottom
        Next
    End Sub

End Class
