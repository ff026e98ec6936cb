Partial Class GraphFormattingForm
    Inherits System.Windows.Forms.Form

    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button

    Friend Shared Property LineCount As Integer = 16
End Class
