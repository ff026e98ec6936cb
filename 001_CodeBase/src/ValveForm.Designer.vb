Partial Class ValveForm
    Inherits System.Windows.Forms.Form
    ' Set by the first disposing call of Dispose.
    Private bv As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Call InitListControls(Me)

    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not bv Then
                bv = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)

    End Sub
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents CMB_SameAs As AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As AFTComboBox
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents CMB_CustomList As AFTComboBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents CMB_IDUnits As AFTComboBox
    Public WithEvents TXT_ID As System.Windows.Forms.TextBox
    Public WithEvents BTN_IDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_FDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_FLInfo As System.Windows.Forms.Button
    Public WithEvents BTN_CVGuide As System.Windows.Forms.Button
    Public WithEvents TXT_FD As System.Windows.Forms.TextBox
    Public WithEvents TXT_FL As System.Windows.Forms.TextBox
    Public WithEvents TXT_xt As System.Windows.Forms.TextBox
    Public WithEvents CHK_Special As System.Windows.Forms.CheckBox
    Public WithEvents CMB_RestrictedAreaUnits As AFTComboBox
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents TXT_PctOpen As System.Windows.Forms.TextBox
    Public WithEvents CHK_ExitValve As System.Windows.Forms.CheckBox
    Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents BTN_EditLossGrid As System.Windows.Forms.Button
    Public WithEvents GRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents TXT_Check As System.Windows.Forms.TextBox
    Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
    Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
    Public WithEvents TAB_Curve_LossMultipliers As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TXT_MaxAxisValue As System.Windows.Forms.TextBox
    Public WithEvents BTN_UpdateGraph As System.Windows.Forms.Button
    Public WithEvents LBL_MaxAxis As System.Windows.Forms.Label
    Public WithEvents TAB_Curve_Graph As C1.Win.C1Command.C1DockingTabPage
End Class
