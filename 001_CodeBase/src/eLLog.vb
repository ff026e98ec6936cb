''' <summary>
''' A form that shows text set through DisplayText, loads it into txtData when it opens, and has
''' buttons to close it or copy all the text to the clipboard.
''' </summary>
Friend Class eLLog

    Protected mData As String

    Friend Property DisplayText() As String
        Get
            Return mData
        End Get
        Set(ByVal Value As String)
            mData = Value
        End Set
    End Property

    Private Sub button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button1.Click
        Me.Close()
    End Sub

    Private Sub ShowData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The text is read only at load, so DisplayText must be set before the form is shown.
        txtData.Text = mData
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        My.Computer.Clipboard.SetText(mData)
        Call ShowMessage("All text has been copied to the clipboard.", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
End Class
