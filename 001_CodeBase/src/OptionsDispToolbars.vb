' Handles its own Load event by passing itself to CommonControls.SetFonts.
Option Strict Off
Option Explicit On
Public Class OptionsDispToolbars

    Private Sub OptionsDispToolbars_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

    End Sub


End Class
