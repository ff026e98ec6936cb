Partial Friend Class TankForm
    Inherits System.Windows.Forms.Form
    ' Set by the first disposing call of Dispose.
    Private bt As Boolean

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        AFTComboBoxesInitialized = False
        AFTListBoxesInitialized = False
        'This call is required by the Windows Form Designer.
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
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not bt Then
                bt = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
	Public WithEvents BTN_Jump As System.Windows.Forms.Button
	Public WithEvents CMB_Name As CodeBase.AFTComboBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
	Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
	Public WithEvents CMB_MinPressureUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_MinPressure As System.Windows.Forms.TextBox
	Public WithEvents CHK_MinPressure As System.Windows.Forms.CheckBox
	Public WithEvents CMB_MaxPressureUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_MaxPressure As System.Windows.Forms.TextBox
	Public WithEvents CHK_MaxPressure As System.Windows.Forms.CheckBox
	Public WithEvents TXT_Polytropic As System.Windows.Forms.TextBox
	Public WithEvents LBL_Polytropic As System.Windows.Forms.Label
	Public WithEvents FRM_Polytropic As System.Windows.Forms.GroupBox
	Public WithEvents TXT_SurfacePressure As System.Windows.Forms.TextBox
	Public WithEvents CMB_SurfacePressureUnits As CodeBase.AFTComboBox
	Public WithEvents CMB_LiquidElevationUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_LiquidElevation As System.Windows.Forms.TextBox
	Public WithEvents TXT_LiquidTemperature As System.Windows.Forms.TextBox
	Public WithEvents CMB_LiquidTemperatureUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_LiquidDensity As System.Windows.Forms.TextBox
	Public WithEvents CMB_LiquidDensityUnits As CodeBase.AFTComboBox
	Public WithEvents CHK_UpdateDensity As System.Windows.Forms.CheckBox
	Public WithEvents LBL_SurfacePressure As System.Windows.Forms.Label
	Public WithEvents LBL_LiquidElevation As System.Windows.Forms.Label
	Public WithEvents LBL_LiquidTemperature As System.Windows.Forms.Label
	Public WithEvents LBL_LiquidDensity As System.Windows.Forms.Label
	Public WithEvents FRM_ReservoirData As System.Windows.Forms.Panel
	Public WithEvents OPT_LiquidSurfaceType_Absolute As System.Windows.Forms.RadioButton
	Public WithEvents OPT_LiquidSurfaceType_HeightFromBottom As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ReservoirModel_FiniteClosed As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ReservoirModel_FiniteOpen As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ReservoirModel_InfiniteReservoir As System.Windows.Forms.RadioButton
	Public WithEvents FRM_ReservoirModel As System.Windows.Forms.GroupBox
	Public WithEvents CHK_KnownInitial_SurfacePressure As System.Windows.Forms.CheckBox
	Public WithEvents CHK_KnownInitial_LiquidSurfaceLeval As System.Windows.Forms.CheckBox
	Public WithEvents FRM_InitialState As System.Windows.Forms.GroupBox
	Public WithEvents TXT_TankBottom As System.Windows.Forms.TextBox
	Public WithEvents CMB_TankBottomUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_TankHeight As System.Windows.Forms.TextBox
	Public WithEvents CMB_TankHeightUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_TankArea As System.Windows.Forms.TextBox
	Public WithEvents CMB_TankAreaUnits As CodeBase.AFTComboBox
	Public WithEvents OPT_TankArea_Variable As System.Windows.Forms.RadioButton
	Public WithEvents OPT_TankArea_Constant As System.Windows.Forms.RadioButton
	Public WithEvents LBL_TankBottom As System.Windows.Forms.Label
	Public WithEvents LBL_CrossSection As System.Windows.Forms.Label
	Public WithEvents LBL_TankHeight As System.Windows.Forms.Label
	Public WithEvents CHK_BalanceReservoirEnergy As System.Windows.Forms.CheckBox
	Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
	Public WithEvents TAB_ReservoirModel As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents CHK_BalanceTankConcentration As System.Windows.Forms.CheckBox
	Public WithEvents CMB_TankPressureUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_TankPressure As System.Windows.Forms.TextBox
	Public WithEvents TXT_TankTemperature As System.Windows.Forms.TextBox
	Public WithEvents CMB_TankTemperatureUnits As CodeBase.AFTComboBox
	Public WithEvents CMB_TankFluid As CodeBase.AFTComboBox
	Public WithEvents LBL_TankPressure As System.Windows.Forms.Label
	Public WithEvents LBL_TankTemperature As System.Windows.Forms.Label
	Public WithEvents LBL_TankFluid As System.Windows.Forms.Label
	Public WithEvents FRM_TankConditions As System.Windows.Forms.GroupBox
	Public WithEvents CHK_BalanceTankEnergy As System.Windows.Forms.CheckBox
	Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
	Public WithEvents TAB_TankModel As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents BTN_MakePipesSame As System.Windows.Forms.Button
	Public WithEvents BTN_DepthDefault As System.Windows.Forms.Button
#End Region
End Class
