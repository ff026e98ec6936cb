''' <summary>
''' A group box whose caption is a check box: unticked, the controls inside are disabled.
''' </summary>
Public Class AFTCheckedGroupBox
    Inherits GroupBox

    Public Event AFTCheckedChanged As EventHandler

    Private WithEvents mCheck As New CheckBox

    Public Sub New()
        mCheck.AutoSize = True
        mCheck.Location = New Point(8, 0)
        mCheck.Checked = True
        Controls.Add(mCheck)
    End Sub

    Public Property AFTChecked As Boolean
        Get
            Return mCheck.Checked
        End Get
        Set(value As Boolean)
            mCheck.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The caption is written by the check box, so the frame's own caption stays empty.
    ''' </summary>
    Public Overrides Property Text As String
        Get
            Return mCheck.Text
        End Get
        Set(value As String)
            mCheck.Text = value
        End Set
    End Property

    Private Sub mCheck_CheckedChanged(sender As Object, e As EventArgs) Handles mCheck.CheckedChanged
        For Each c As Control In Controls
            If c IsNot mCheck Then c.Enabled = mCheck.Checked
        Next
        RaiseEvent AFTCheckedChanged(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        If e.Control IsNot mCheck Then e.Control.Enabled = mCheck.Checked
    End Sub

End Class
