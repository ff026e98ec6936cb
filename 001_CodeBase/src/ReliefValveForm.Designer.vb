Partial Class ReliefValveForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        RENVEVIAComboBoxesInitialized = False
        RENVEVIAListBoxesInitialized = False
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then

            If Not bw Then
                bw = True
            End If

            If Not (components Is Nothing) Then
                components.Dispose()
            End If

        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents TXT_xt As System.Windows.Forms.TextBox
    Public WithEvents TXT_FL As System.Windows.Forms.TextBox
    Public WithEvents TXT_FD As System.Windows.Forms.TextBox
    Public WithEvents TXT_ID As System.Windows.Forms.TextBox
    Public WithEvents CMB_IDUnits As CodeBase.AFTComboBox
    Public WithEvents BTN_FLInfo As System.Windows.Forms.Button
    Public WithEvents BTN_FDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_IDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_CVGuide As System.Windows.Forms.Button
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents LBL_xt As System.Windows.Forms.Label
    Public WithEvents LBL_FL As System.Windows.Forms.Label
    Public WithEvents LBL_FD As System.Windows.Forms.Label
    Public WithEvents LBL_ID As System.Windows.Forms.Label
    Public WithEvents LBL_FLOptional As System.Windows.Forms.Label
    Public WithEvents LBL_FDOptional As System.Windows.Forms.Label
    Public WithEvents LBL_IDOptional As System.Windows.Forms.Label
    Public WithEvents FRM_Loss As System.Windows.Forms.Panel
    Public WithEvents CMB_RestrictedAreaUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents CMB_BaseAreaType As CodeBase.AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_UserBaseAreaUnits As CodeBase.AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    Public WithEvents TXT_BackPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_BackPressureUnits As CodeBase.AFTComboBox
    Public WithEvents CMB_PressureUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_Pressure As System.Windows.Forms.TextBox
    Public WithEvents LBL_BackPressure As System.Windows.Forms.Label
    Public WithEvents LBL_PressureControl As System.Windows.Forms.Label
    Public WithEvents FRM_CrackingPressures As System.Windows.Forms.Panel
    Public WithEvents FRM_Pressure As System.Windows.Forms.GroupBox
    Public WithEvents OPT_ValveType_InlineExit As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_Internal As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_Exit As System.Windows.Forms.RadioButton
    Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents BTN_EditLossGrid As System.Windows.Forms.Button
End Class
