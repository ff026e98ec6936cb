Option Strict Off
Option Explicit On

Partial Class HexForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents TAB_HeatRateCurve_Graph As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents IMG_HeatRateEquation As System.Windows.Forms.PictureBox
    Public WithEvents GRD_HeatRateConstants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TAB_HeatRateCurve_ParametersAndConstants As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_HeatRateCurve As C1.Win.C1Command.C1DockingTab
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_ThermalData As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents CHK_DisplayName As System.Windows.Forms.CheckBox
    Public WithEvents CHK_DisplayNumber As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Display As System.Windows.Forms.GroupBox
    Public WithEvents TXT_InitialPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_InitialPressureUnits As AFTComboBox
    Public WithEvents CMB_InitialTemperatureUnits As AFTComboBox
    Public WithEvents TXT_InitialTemperature As System.Windows.Forms.TextBox
    Public WithEvents OPT_InitialPressure_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_InitialPressure_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents LBL_InitialPressure As System.Windows.Forms.Label
    Public WithEvents LBL_InitialTemperature As System.Windows.Forms.Label
    Public WithEvents FRM_InitialPressure As System.Windows.Forms.GroupBox
    Public WithEvents TXT_DesignFactorJct As System.Windows.Forms.TextBox
    Public WithEvents TXT_DesignFactorHeatTransfer As System.Windows.Forms.TextBox
    Public WithEvents LBL_DesignFactorJct As System.Windows.Forms.Label
    Public WithEvents LBL_DesignFactorHeatTransfer As System.Windows.Forms.Label
    Public WithEvents FRM_Design As System.Windows.Forms.GroupBox
    Public WithEvents OPT_SpecialCondition_NoHeatTransfer As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SpecialCondition_None As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SpecialCondition As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DefaultIconSize As System.Windows.Forms.CheckBox
    Public WithEvents CMB_IconSize As AFTComboBox
    Public WithEvents BTN_ChangeIcon As System.Windows.Forms.Button
    Public WithEvents LBL_IconSize As System.Windows.Forms.Label
    Public WithEvents IMG_Icon As System.Windows.Forms.PictureBox
    Public WithEvents FRM_Icon As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_Optional As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_CostsInfo As AFTListBox
    Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
    Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
    Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents TAB_Sizing As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_ClearText As System.Windows.Forms.Button
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_Undefined As AFTListBox
    Public WithEvents LBL_Undefined As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents TAB_Status As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Public WithEvents LBL_SameAs As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_CustomList As System.Windows.Forms.Label
#End Region
End Class
