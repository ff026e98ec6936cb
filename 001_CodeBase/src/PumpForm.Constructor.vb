' Partial part of a Windows Forms dialog for editing a pump junction. It holds the constructor,
' the Dispose override and the WithEvents fields for its controls. The constructor builds the
' controls and then hands the form to CommonControls.InitListControls. Dispose releases the
' component container only when called with Disposing set, then always passes on to the base Form.
' The fields cover elevation, connected pipes, check valve, submerged pump, stagnation, pump type
' and configuration, and curve graphs.
Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    ' Set by the first disposing call of Dispose.
    Private bf As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, so the controls it reaches through Me already exist.
        CommonControls.InitListControls(Me)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, where managed objects such as the component
        ' container must not be touched.
        If Disposing Then
            If Not bf Then
                bf = True
            End If
            ' components is Nothing when the designer created no non-visual components, so the
            ' check avoids a null call.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Called on both paths so the base Form's own cleanup runs whether or not Disposing is
        ' set.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls with Handles clauses. Public access
    ''' lets code outside the form read and set them directly.
    ''' </summary>
    Public WithEvents TXT_Check As System.Windows.Forms.TextBox
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents TXT_NPSHRefElevation As System.Windows.Forms.TextBox
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_NPSHElevation As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CHK_CheckValve As System.Windows.Forms.CheckBox
    Public WithEvents CHK_PreventBackRotation As System.Windows.Forms.CheckBox
    Public WithEvents CHK_SubmergedPump As System.Windows.Forms.CheckBox
    Public WithEvents TXT_SubmergedPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_SubmergedPressureUnits As AFTComboBox
    ''' <summary>
    ''' These two buttons share FRM_SubmergedPump as their container, so Windows Forms lets only one
    ''' of them be checked at a time.
    ''' </summary>
    Public WithEvents OPT_SubmergedPressureType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SubmergedPressureType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents LBL_SubmergedPressure As System.Windows.Forms.Label
    Public WithEvents FRM_SubmergedPump As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Stagnation and Static sit in FRM_Stagnation, so choosing one clears the other.
    ''' </summary>
    Public WithEvents OPT_Stagnation_Stagnation As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Stagnation_Static As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Stagnation As System.Windows.Forms.GroupBox
    Public WithEvents BTN_PumpConfig As System.Windows.Forms.Button
    ''' <summary>
    ''' All five pump-type radio buttons share FRM_Type, so exactly one stays checked once any of
    ''' them is chosen.
    ''' </summary>
    Public WithEvents OPT_Type_PressureRiseFixed As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_HeadRiseFixed As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_PumpCurve As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_VolumetricFlowFixed As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Type_MassFlowFixed As System.Windows.Forms.RadioButton
    Public WithEvents CMB_PumpConfig_RPM As AFTComboBox
    Public WithEvents CMB_PumpConfig_Impeller As AFTComboBox
    Public WithEvents LBL_ConfigName As System.Windows.Forms.Label
    Public WithEvents LBL_ConfigNameHeader As System.Windows.Forms.Label
    Public WithEvents LBL_ImpellerDia As System.Windows.Forms.Label
    Public WithEvents LBL_RPM As System.Windows.Forms.Label
    Public WithEvents FRM_Type As System.Windows.Forms.GroupBox
    Public WithEvents CHK_ModifyDensity As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Each curve graph tab has its own max-axis textbox and update button, one set for the pump
    ''' graph and one for the NPSHR graph.
    ''' </summary>
    Public WithEvents LBL_MaxAxis_Pump As System.Windows.Forms.Label
    Public WithEvents BTN_UpdateGraph_Pump As System.Windows.Forms.Button
    Public WithEvents TXT_MaxAxisValue_Pump As System.Windows.Forms.TextBox
    Public WithEvents TAB_Curve_PumpGraph As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LBL_MaxAxis_NPSHR As System.Windows.Forms.Label
    Public WithEvents TXT_MaxAxisValue_NPSHR As System.Windows.Forms.TextBox
    Public WithEvents BTN_UpdateGraph_NPSHR As System.Windows.Forms.Button
    Public WithEvents TAB_Curve_NPSHRGraph As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LBL_MaxAxis_Efficiency As System.Windows.Forms.Label
    Public WithEvents TXT_MaxAxisValue_Efficiency As System.Windows.Forms.TextBox
End Class
