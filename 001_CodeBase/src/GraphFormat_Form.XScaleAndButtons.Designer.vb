Partial Class GraphFormat_Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlXScale As System.Windows.Forms.Panel
    Friend WithEvents txtMinX As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxX As System.Windows.Forms.TextBox
    Friend WithEvents txtMajorX As System.Windows.Forms.TextBox
    Friend WithEvents txtMinorX As System.Windows.Forms.TextBox
    Friend WithEvents pnlfont As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents tbL As CodeBase.AFTTrackBar
    Friend WithEvents lL As System.Windows.Forms.Label
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents cmdResetScale As System.Windows.Forms.Button
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnMinus As System.Windows.Forms.Button
    Friend WithEvents btnPlus As System.Windows.Forms.Button
    Friend WithEvents chkAutoScaleY As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoScaleY2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkAutoScaleX As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_Graph As System.Windows.Forms.ComboBox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TimHighlite As System.Windows.Forms.Timer
    Friend WithEvents lblStacked As System.Windows.Forms.Label
    Friend WithEvents tab_LinesbyKey As DevExpress.XtraTab.XtraTabPage

    Friend Shared Property LineCount As Integer

End Class
