Partial Class HexForm
    Inherits System.Windows.Forms.Form
    ' Set by the first disposing call of Dispose.
    Private bgAllowFormTermination As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If bgAllowFormTermination = False Then bgAllowFormTermination = True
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
    Public WithEvents CMB_BaseAreaType As CodeBase.AFTComboBox
    Public WithEvents TXT_UserBaseArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_UserBaseAreaUnits As CodeBase.AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Constants As System.Windows.Forms.Button
    Public WithEvents OPT_Loss_KConstant As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_TubeConfiguration As System.Windows.Forms.RadioButton
    Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
    Public WithEvents CMB_Material As CodeBase.AFTComboBox
    Public WithEvents CMB_Size As CodeBase.AFTComboBox
    Public WithEvents CMB_Type As CodeBase.AFTComboBox
    Public WithEvents TXT_InnerDiameter As System.Windows.Forms.TextBox
    Public WithEvents CMB_InnerDiameterUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_Length As System.Windows.Forms.TextBox
    Public WithEvents CMB_LengthUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_NumTubes As System.Windows.Forms.TextBox
    Public WithEvents TXT_NumPasses As System.Windows.Forms.TextBox
    Public WithEvents TXT_PctBlocked As System.Windows.Forms.TextBox
    Public WithEvents TXT_ScaleFactor As System.Windows.Forms.TextBox
    Public WithEvents TXT_AddLoss As System.Windows.Forms.TextBox
    Public WithEvents LBL_Size As System.Windows.Forms.Label
    Public WithEvents LBL_Type As System.Windows.Forms.Label
    Public WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
    Public WithEvents LBL_Material As System.Windows.Forms.Label
    Public WithEvents LBL_Length As System.Windows.Forms.Label
    Public WithEvents LBL_NumTubes As System.Windows.Forms.Label
    Public WithEvents LBL_NumPasses As System.Windows.Forms.Label
    Public WithEvents LBL_NumBlocked As System.Windows.Forms.Label
    Public WithEvents LBL_ScaleFactor As System.Windows.Forms.Label
    Public WithEvents LBL_ScalePercent As System.Windows.Forms.Label
    Public WithEvents LBL_AddLoss As System.Windows.Forms.Label
    Public WithEvents LBL_PerPass As System.Windows.Forms.Label
    Public WithEvents LBL_Percent As System.Windows.Forms.Label
    Public WithEvents FRM_TubeMaterial As System.Windows.Forms.GroupBox
    Public WithEvents OPT_FrictionDatabase_Unspecified As System.Windows.Forms.RadioButton
    Public WithEvents CMB_FrictionDatabase As CodeBase.AFTComboBox
    Public WithEvents OPT_FrictionDatabase_Database As System.Windows.Forms.RadioButton
End Class
