''' <summary>
''' Hosts a button in the ribbon, paints a three-part credit line over it, and opens a web page when
''' it is clicked.
''' </summary>
Public Class AFTLabelPoweredBy
    Inherits C1.Win.C1Ribbon.RibbonControlHost

#Region " Constructor "
    Public Sub New()
        MyBase.New(New Button)
        Width = 150
        Me.ToolTip = "Click for more information on Contoso Solver"
    End Sub
#End Region

#Region " Event Handlers "

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim fontBlack As Font = Font
        Dim fontBlue As Font = New Font(Font.FontFamily.Name, Font.Size, FontStyle.Italic Or FontStyle.Underline)
        Dim fontTM As Font = New Font(Font.FontFamily.Name, 6)
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        Dim pt As PointF = e.ClipRectangle.Location()
        Dim sz As SizeF = TextRenderer.MeasureText("Powered by", Font)
        pt.Y = 4
        pt.X = 4
        e.Graphics.DrawString("Powered by", Font, Brushes.Black, pt)
        ' The next segment starts where the measured text ends, two pixels sooner to tighten the
        ' gap; if the first phrase measures 60, the product name starts at x=62.
        pt.X += sz.Width - 2
        sz = TextRenderer.MeasureText("Contoso Solver", Font)
        e.Graphics.DrawString("Contoso Solver", fontBlue, Brushes.Blue, pt)
        pt.X += sz.Width
        ' Raising the trademark one pixel above the baseline gives it a superscript look.
        pt.Y -= 1
        e.Graphics.DrawString("TM", fontTM, Brushes.Black, pt)
        ' Only fonts created here are disposed, since Font belongs to the control.
        fontBlue.Dispose()
        fontTM.Dispose()
        sf.Dispose()
    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)
        System.Diagnostics.Process.Start("http://www.contoso.example/solver")
    End Sub
#End Region

End Class
