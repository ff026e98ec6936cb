Partial Class ControlValveForm
    Inherits System.Windows.Forms.Form
    ' Set by the first disposing call of Dispose.
    Private ab As Boolean

    Public Sub New()
        InitializeComponent()
        CMB_EventFirstObject_FirstEvent.BindStart()
        CMB_EventFirstObject_FirstEvent.BindEnd()
        CMB_EventFirstLocation_FirstEvent.BindStart()
        CMB_EventFirstLocation_FirstEvent.BindEnd()
        CMB_EventSecondObject_FirstEvent.BindStart()
        CMB_EventSecondObject_FirstEvent.BindEnd()
        CMB_EventSecondLocation_FirstEvent.BindStart()
        CMB_EventSecondLocation_FirstEvent.BindEnd()
        CMB_EventFirstObject_SecondEvent.BindStart()
        CMB_EventFirstObject_SecondEvent.BindEnd()
        CMB_EventFirstLocation_SecondEvent.BindStart()
        CMB_EventFirstLocation_SecondEvent.BindEnd()
        CMB_EventSecondObject_SecondEvent.BindStart()
        CMB_EventSecondObject_SecondEvent.BindEnd()
        CMB_EventSecondLocation_SecondEvent.BindStart()
        CMB_EventSecondLocation_SecondEvent.BindEnd()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not ab Then
                ab = True

            End If
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    

#Region "Assigns handles to events and does the binding of key events to the cmb's. This is code."

    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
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
    Public WithEvents CMB_SameAs As AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As AFTComboBox
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As AFTComboBox
    Public WithEvents OPT_OverrideStagnation_Stagnation As System.Windows.Forms.RadioButton
    Public WithEvents OPT_OverrideStagnation_Static As System.Windows.Forms.RadioButton
    Public WithEvents FRM_OverrideStagnation As System.Windows.Forms.Panel
    Public WithEvents TXT_OverrideValue As System.Windows.Forms.TextBox
    Public WithEvents CMB_OverrideUnits As AFTComboBox
    Public WithEvents OPT_OverrideType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_OverrideType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents CMB_OverrideFunction As AFTComboBox
    Public WithEvents CHK_OverrideAtSteady As System.Windows.Forms.CheckBox
    Public WithEvents LBL_OverrideSetting As System.Windows.Forms.Label
    Public WithEvents FRM_Override As System.Windows.Forms.GroupBox
    Public WithEvents OPT_ControlType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ControlType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Stagnation_Static As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Stagnation_Stagnation As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Stag As System.Windows.Forms.Panel
    Public WithEvents CMB_ControlUnits As AFTComboBox
    Public WithEvents TXT_Control As System.Windows.Forms.TextBox
    Public WithEvents LBL_Control As System.Windows.Forms.Label
    Public WithEvents FRM_Control As System.Windows.Forms.GroupBox
    Public WithEvents BTN_AlwaysControlInfo As System.Windows.Forms.Button
    Public WithEvents CHK_AlwaysControl As System.Windows.Forms.CheckBox
    Public WithEvents OPT_FailureInlet_OpenFully As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FailureInlet_Close As System.Windows.Forms.RadioButton
    Public WithEvents FRM_FailureInlet As System.Windows.Forms.GroupBox
    Public WithEvents OPT_FailureOutlet_OpenFully As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FailureOutlet_Close As System.Windows.Forms.RadioButton
    Public WithEvents FRM_FailureOutlet As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DefaultFailure As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Action As System.Windows.Forms.GroupBox
    Public WithEvents CMB_IDUnits As AFTComboBox
    Public WithEvents TXT_ID As System.Windows.Forms.TextBox
    Public WithEvents BTN_IDInfo As System.Windows.Forms.Button
    Public WithEvents TXT_Xt As System.Windows.Forms.TextBox
#End Region


End Class
