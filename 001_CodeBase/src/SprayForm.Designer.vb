Partial Class SprayForm
    Inherits System.Windows.Forms.Form

    Private AFTComboBoxesInitialized As Boolean = False
    Private AFTListBoxesInitialized As Boolean = False
    Private GridWidth(4) As Single
    Private GridLeft(4) As Single
    Private RowOnFocus(2) As Integer
    Private ColOnFocus(2) As Integer
    Private isDisposed As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        'These are needed so that the control mask will not exist when I load a pipe.
        Me.CMB_EventFirstObject_FirstEvent.BindStart()
        Me.CMB_EventFirstObject_FirstEvent.BindEnd()
        Me.CMB_EventFirstLocation_FirstEvent.BindStart()
        Me.CMB_EventFirstLocation_FirstEvent.BindEnd()
        Me.CMB_EventSecondObject_FirstEvent.BindStart()
        Me.CMB_EventSecondObject_FirstEvent.BindEnd()
        Me.CMB_EventSecondLocation_FirstEvent.BindStart()
        Me.CMB_EventSecondLocation_FirstEvent.BindEnd()
        Me.CMB_EventFirstObject_SecondEvent.BindStart()
        Me.CMB_EventFirstObject_SecondEvent.BindEnd()
        Me.CMB_EventFirstLocation_SecondEvent.BindStart()
        Me.CMB_EventFirstLocation_SecondEvent.BindEnd()
        Me.CMB_EventSecondObject_SecondEvent.BindStart()
        Me.CMB_EventSecondObject_SecondEvent.BindEnd()
        Me.CMB_EventSecondLocation_SecondEvent.BindStart()
        Me.CMB_EventSecondLocation_SecondEvent.BindEnd()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not isDisposed Then
                isDisposed = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
	Public WithEvents CMB_SameAs As CodeBase.AFTComboBox

	Public WithEvents BTN_Jump As System.Windows.Forms.Button
	Public WithEvents CMB_Name As CodeBase.AFTComboBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
	Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
	Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
	Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
	Public WithEvents CMB_SprinklerPressureUnits As CodeBase.AFTComboBox
	Public WithEvents OPT_Geometry_Sparger As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Geometry_SprayNozzle As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Geometry As System.Windows.Forms.GroupBox
	Public WithEvents CMB_BackTemperatureUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_BackTemperature As System.Windows.Forms.TextBox
	Public WithEvents TXT_BackPressure As System.Windows.Forms.TextBox
	Public WithEvents CMB_BackPressureUnits As CodeBase.AFTComboBox
	Public WithEvents OPT_BackPressureType_Head As System.Windows.Forms.RadioButton
	Public WithEvents OPT_BackPressureType_Pressure As System.Windows.Forms.RadioButton
	Public WithEvents LBL_BackPressure As System.Windows.Forms.Label
	Public WithEvents LBL_BackTemperature As System.Windows.Forms.Label
	Public WithEvents FRM_ExitValve As System.Windows.Forms.GroupBox
	Public WithEvents TXT_SpargerHoles As System.Windows.Forms.TextBox
	Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
	Public WithEvents TXT_FlowArea As System.Windows.Forms.TextBox
	Public WithEvents CMB_FlowAreaUnits As CodeBase.AFTComboBox
	Public WithEvents BTN_Constants As System.Windows.Forms.Button
	Public WithEvents OPT_Loss_KFireSprinkler As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Loss_CdSpray As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Loss_ResistanceCurve As System.Windows.Forms.RadioButton
	Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
	Public WithEvents CMB_SprinklerFlowUnits As CodeBase.AFTComboBox
	Public WithEvents LBL_MaxAxis As System.Windows.Forms.Label
	Public WithEvents BTN_UpdateGraph As System.Windows.Forms.Button
	Public WithEvents TXT_MaxAxisValue As System.Windows.Forms.TextBox
	Public WithEvents TAB_Curve_Graph As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
	Public WithEvents TAB_Curve_ParametersAndConstants As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TAB_Curve As C1.Win.C1Command.C1DockingTab
    Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
    Public WithEvents CMB_RestrictedAreaUnits As CodeBase.AFTComboBox
	Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
	Public WithEvents LBL_Sparger As System.Windows.Forms.Label
	Public WithEvents LBL_Loss As System.Windows.Forms.Label
	Public WithEvents LBL_FlowArea As System.Windows.Forms.Label
	Public WithEvents LBL_SprinklerPer As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_LossModel As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents CMB_ElevDeltaUnits As CodeBase.AFTComboBox
	Public WithEvents BTN_MakePipesSame As System.Windows.Forms.Button
End Class
