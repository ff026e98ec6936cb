''' <summary>
''' Form whose only behavior is passing itself to SetFonts when it loads.
''' </summary>
Friend Class StopForm

  Private Sub StopForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    SetFonts(Me)

  End Sub

End Class
