''' <summary>
''' Loads an image-display form and applies the application's fonts.
''' </summary>
Friend Class PictureForm
	Inherits System.Windows.Forms.Form

	Private Sub PictureForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

	End Sub
End Class
