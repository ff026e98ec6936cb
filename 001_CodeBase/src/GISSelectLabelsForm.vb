Option Strict Off
Option Explicit On

''' <summary>
''' The dialog in which the user says what a loaded GIS file holds (GisLabelsUserControl1).
''' </summary>
Friend Class GISSelectLabelsForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents GisLabelsUserControl1 As New GISLabelsUserControl

    Public Sub New()
        Me.Text = "Select GIS Information"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ShowInTaskbar = False
        GisLabelsUserControl1.Location = New Point(0, 0)
        Me.Controls.Add(GisLabelsUserControl1)
        Me.ClientSize = GisLabelsUserControl1.Size
    End Sub

    ''' <summary>
    ''' The dialog takes the size of the rows the file's kind needs.
    ''' </summary>
    Private Sub GISSelectLabelsForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.ClientSize = GisLabelsUserControl1.Size
    End Sub

End Class
