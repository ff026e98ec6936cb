<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GSCForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        CommonControls.InitListControls(Me)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents OPT_DisplayVariables_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayVariables_Selected As System.Windows.Forms.RadioButton
    Public WithEvents BTN_DuplicateVariable As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteAllVariables As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridVariable_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridVariable_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridVariable_All As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteVariable As System.Windows.Forms.Button
    Public WithEvents BTN_NewVariable As System.Windows.Forms.Button
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mVariables As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mGoals As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mNumericalControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAllParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CHK_UseWeightFactorsOnGoals As System.Windows.Forms.CheckBox
    Friend WithEvents FRM_SearchMethod As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_BetaUser As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_BetaAuto As System.Windows.Forms.RadioButton
    Friend WithEvents CMB_VariableEditor As System.Windows.Forms.ComboBox
    Friend WithEvents CMB_GoalEditor As System.Windows.Forms.ComboBox
End Class
