Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form
    ' Set by the first disposing call of Dispose.
    Private ComponentsDisposed As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not ComponentsDisposed Then
                ComponentsDisposed = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents CMB_FluidPropertyIndependentVariable As AFTComboBox
    Public WithEvents TXT_MaxTemp As System.Windows.Forms.TextBox
    Public WithEvents TXT_MinTemp As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxTemp As System.Windows.Forms.Label
    Public WithEvents LBL_MinTemp As System.Windows.Forms.Label
    Public WithEvents FRM_Independent As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Accept As System.Windows.Forms.Button
    Public WithEvents OPT_ConfigurationMethod_Multiple As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ConfigurationMethod_Simple As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ConfigurationMethod As System.Windows.Forms.GroupBox
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents BTN_GraphXYData As System.Windows.Forms.Button
    Public WithEvents BTN_CreateQuadratic As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents BTN_Select_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents LST_CurveFitComponents As AFTCheckedListBox
    Public WithEvents LST_CurveFitType As AFTListBox
    Public WithEvents BTN_PerformCurveFit As System.Windows.Forms.Button
    Public WithEvents LBL_CurveOrder As System.Windows.Forms.Label
    Public WithEvents LBL_CurveFitType As System.Windows.Forms.Label
    Public WithEvents FRM_CurveFitTo As System.Windows.Forms.GroupBox
    Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents GRD_Data As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditGrid As System.Windows.Forms.Button
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
    Public WithEvents LBL_RawData As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_PumpData As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TXT_D50 As System.Windows.Forms.TextBox
    Public WithEvents TXT_D85 As System.Windows.Forms.TextBox
    Public WithEvents CHK_UseMeshData As System.Windows.Forms.CheckBox
    Public WithEvents TXT_CheckPct As System.Windows.Forms.TextBox
    Public WithEvents GRD_MeshData As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FRM_MeshData As System.Windows.Forms.GroupBox
    Public WithEvents LBL_D50 As System.Windows.Forms.Label
    Public WithEvents LBL_D85 As System.Windows.Forms.Label
    Public WithEvents FRM_ParticleSize As System.Windows.Forms.GroupBox
    Public WithEvents TXT_MValue As System.Windows.Forms.TextBox
    Public WithEvents BTN_SlurryCalcM As System.Windows.Forms.Button
    Public WithEvents OPT_MCalc_User As System.Windows.Forms.RadioButton
    Public WithEvents OPT_MCalc_Calculated As System.Windows.Forms.RadioButton
    Public WithEvents FRM_MExponent As System.Windows.Forms.GroupBox
    Public WithEvents TXT_SolidTermVelParam As System.Windows.Forms.TextBox
    Public WithEvents OPT_TermVelParam_VtVts As System.Windows.Forms.RadioButton
    Public WithEvents OPT_TermVelParam_ShapeFactorK As System.Windows.Forms.RadioButton
    Public WithEvents FRM_TermVelParam As System.Windows.Forms.GroupBox
    Public WithEvents OPT_BEP_UserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents OPT_BEP_Calculate As System.Windows.Forms.RadioButton
End Class
