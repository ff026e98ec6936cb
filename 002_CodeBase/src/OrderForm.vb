' Prepares the ordering information window on load with the shared fonts, a title built from
' AFTAppName and an icon, and closes it when BTN_Close is clicked.
Imports System.Windows.Forms

Friend Class OrderForm

    Private Sub BTN_Close_Click(sender As Object, e As EventArgs) Handles BTN_Close.Click
        Me.Close()
    End Sub

    Private Sub OrderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)

        Me.Text = AFTAppName + " Ordering Information"

        Me.PIC_AppIcon.Image = My.Resources.ChempakIcon_PNG
    End Sub
End Class
