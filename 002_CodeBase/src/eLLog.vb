''' <summary>
''' Shows text passed in through DisplayText in a text box when the form loads, and lets the user
''' copy that text to the clipboard or close the form.
''' </summary>
Public Class eLLog
    Protected mData As String

    Public Property DisplayText() As String
        Get
            Return Me.mData
        End Get
        Set(ByVal value As String)
            Me.mData = value
        End Set
    End Property

    Private Sub button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button1.Click
        Me.Close()
    End Sub

    Private Sub ShowData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Copied only once at load, so DisplayText must be set before the form is shown.
        Me.txtData.Text = Me.mData
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Copies the stored value, not the text box contents.
        My.Computer.Clipboard.SetText(Me.mData)
        MsgBox("All text copied to clipboard.")
    End Sub
End Class
