<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphFormattingForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_UserDefaults As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblY2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblXScale As System.Windows.Forms.Label
    Friend WithEvents lblY2Axis As System.Windows.Forms.Label
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents Tab_Lines As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents AftTableLayout1 As CodeBase.RENVEVIATableLayout
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblLegend As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents txtMinY As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxY As System.Windows.Forms.TextBox
    Friend WithEvents txtMajorY As System.Windows.Forms.TextBox
    Friend WithEvents txtMinorY As System.Windows.Forms.TextBox
    Friend WithEvents pnlY2Axis As System.Windows.Forms.Panel
    Friend WithEvents txtMinY2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxY2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMajorY2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMinorY2 As System.Windows.Forms.TextBox
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents tbHHeader As CodeBase.AFTTrackBar
    Friend WithEvents lH As System.Windows.Forms.Label
    Friend WithEvents pnlX As System.Windows.Forms.Panel
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents tbHX As CodeBase.AFTTrackBar
    Friend WithEvents lX As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents tbHY As CodeBase.AFTTrackBar
    Friend WithEvents lYL As System.Windows.Forms.Label
    Friend WithEvents pnlY2 As System.Windows.Forms.Panel
    Friend WithEvents txtY2 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents tbHY2 As CodeBase.AFTTrackBar
    Friend WithEvents lYR As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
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
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents cmdResetScale As System.Windows.Forms.Button
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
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

    Private loading As Boolean
    Private tempstr As String
    Private frmLines As GraphFmtSeries
    Private frmLinesKey As GraphFmtSeries
    Private lastTooltip As String = ""
    Private _Timecount As Integer
    Private CurrentGraphFormatLoaded As String = ""
    Private hiliteColor As Color = Color.FromArgb(227, 253, 227)
End Class
