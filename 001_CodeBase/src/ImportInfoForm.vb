' On load, applies the shared form styles and fonts, then gives the percentage label a transparent
' background and black text.
Option Explicit On
Option Strict On

Public Class ImportInfoForm

    Private Sub ImportInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        SetFormStyles(Me, 0)
        SetFonts(Me)
        ' Set after the shared styling so these colors replace any it applied.
        PercentageLabel.BackColor = Color.Transparent
        PercentageLabel.ForeColor = Color.Black

    End Sub
End Class
