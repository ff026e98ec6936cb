' Handles construction and disposal for the check valve dialog, and declares the control fields
' that the rest of the partial class uses to reach each control. The constructor builds the base
' form first and then runs InitializeComponent. Disposal goes in order: set the flag, release the
' owned component container, then dispose the base form. Option Strict Off lets this file use
' implicit narrowing conversions and late binding.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports C1.Win.C1List

Partial Friend Class CheckValveForm

    Inherits System.Windows.Forms.Form
    ' Set by the first disposing call of Dispose.
    Private DisposeCalled As Boolean

#Region "Properties"

    ''' <summary>
    ''' Declaring the timer WithEvents lets a Handles clause elsewhere in the class receive its Tick
    ''' events.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
#End Region
#Region "Component Designer Generated Code"
    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The base Form must exist before InitializeComponent creates the child controls and
        ' attaches them to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed objects are released only on an explicit Dispose call. When Disposing is False,
        ' as on the finalizer path, only the base class runs, because other managed objects may
        ' already have been finalized.
        If Disposing Then
            If Not DisposeCalled Then
                DisposeCalled = True
            End If
            ' components is Nothing when no container-owned component was created, so it is
            ' checked before Dispose is called on it.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' This runs for both values of Disposing, so the base form handles its own cleanup on
        ' every path.
        MyBase.Dispose(Disposing)
    End Sub

    'Required for Windows Form Designer support
    Public WithEvents TXT_Elevation As TextBox
    ''' <summary>
    ''' WithEvents fields attach their Handles-declared event handlers automatically when the field
    ''' is assigned and detach them when it is reassigned.
    ''' </summary>
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As TextBox
    Public WithEvents CHK_ElevationSame As CheckBox
    Public WithEvents LBL_ElevationIn As Label
    Public WithEvents LBL_ElevationOut As Label
    Public WithEvents FRM_Elevation As GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SameAs As AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As AFTComboBox
    Public WithEvents TXT_CloseVelocity As TextBox
    Public WithEvents CMB_CloseVelocityUnits As AFTComboBox
    Public WithEvents FRM_CloseVelocity As System.Windows.Forms.GroupBox
    Public WithEvents CMB_RestrictedAreaUnits As AFTComboBox
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
    Public WithEvents TXT_FD As System.Windows.Forms.TextBox
    Public WithEvents TXT_FL As System.Windows.Forms.TextBox
    Public WithEvents TXT_xt As System.Windows.Forms.TextBox
    Public WithEvents CMB_IDUnits As AFTComboBox
    Public WithEvents TXT_ID As TextBox
    Public WithEvents BTN_IDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_FDInfo As System.Windows.Forms.Button
    Public WithEvents BTN_FLInfo As System.Windows.Forms.Button
    Public WithEvents BTN_CVGuide As System.Windows.Forms.Button
    Public WithEvents OPT_DeltaPressureType_Head As RadioButton
    Public WithEvents OPT_DeltaPressureType_Pressure As RadioButton
    Public WithEvents CMB_DeltaPressureUnits As AFTComboBox
    Public WithEvents TXT_DeltaPressure As TextBox
    Public WithEvents LBL_DeltaPressure As Label
    Public WithEvents FRM_DeltaPressure As GroupBox
    Public WithEvents CMB_BaseAreaType As AFTComboBox
    Public WithEvents TXT_UserBaseArea As TextBox
    Public WithEvents CMB_UserBaseAreaUnits As AFTComboBox
    Public WithEvents FRM_BaseAreaType As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents BTN_CVInfo As System.Windows.Forms.Button
    Public WithEvents BTN_Constants As System.Windows.Forms.Button
    Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_KConstant As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_Cv As System.Windows.Forms.RadioButton
    Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
    Public WithEvents LBL_MultiplierDiameterUnits As System.Windows.Forms.Label
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents BTN_EditLossGrid As System.Windows.Forms.Button
#End Region
End Class
