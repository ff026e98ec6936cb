Option Strict Off
Option Explicit On

Partial Public Class SizingMethodUC

    ''' <summary>
    ''' The advanced control panel opens or closes itself on its command button; the control is
    ''' then laid out again for the panel's new height.
    ''' </summary>
    Private Sub FRM_AdvOptControlCommand_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.PerformLayout()
    End Sub

End Class
