Partial Class OrificeForm
    Inherits System.Windows.Forms.Form

    Public WithEvents CMB_MultiplierDiameterUnits As RENVEVIA.AFTComboBox
    Public WithEvents TXT_Check As System.Windows.Forms.TextBox
    Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
    Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
    Public WithEvents TAB_Curve_LossMultipliers As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LBL_MaxAxis As System.Windows.Forms.Label
    Public WithEvents BTN_UpdateGraph As System.Windows.Forms.Button
    Public WithEvents TXT_MaxAxisValue As System.Windows.Forms.TextBox
    Public WithEvents TAB_Curve_Graph As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
    Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TAB_Curve_ParametersAndConstants As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Curve As C1.Win.C1Command.C1DockingTab

    Public WithEvents TXT_BackPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_BackPressureUnits As RENVEVIA.AFTComboBox
    Public WithEvents OPT_BackPressureType_Head As System.Windows.Forms.RadioButton
    Public WithEvents OPT_BackPressureType_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents CMB_BackTemperatureUnits As RENVEVIA.AFTComboBox
    Public WithEvents TXT_BackTemperature As System.Windows.Forms.TextBox
    Public WithEvents LBL_BackPressure As System.Windows.Forms.Label
    Public WithEvents LBL_BackTemperature As System.Windows.Forms.Label
    Public WithEvents FRM_ExitOrifice As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_LossModel As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents CHK_DisplayName As System.Windows.Forms.CheckBox
    Public WithEvents CHK_DisplayNumber As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Display As System.Windows.Forms.GroupBox
    Public WithEvents TXT_InitialPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_InitialPressureUnits As RENVEVIA.AFTComboBox
    Public WithEvents OPT_InitialPressure_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents OPT_InitialPressure_Head As System.Windows.Forms.RadioButton
    Public WithEvents CMB_InitialTemperatureUnits As RENVEVIA.AFTComboBox
    Public WithEvents TXT_InitialTemperature As System.Windows.Forms.TextBox
    Public WithEvents LBL_InitialPressure As System.Windows.Forms.Label
    Public WithEvents LBL_InitialTemperature As System.Windows.Forms.Label
    Public WithEvents FRM_InitialPressure As System.Windows.Forms.GroupBox
    Public WithEvents TXT_DesignFactorJct As System.Windows.Forms.TextBox
    Public WithEvents LBL_DesignFactorJct As System.Windows.Forms.Label
    Public WithEvents FRM_Design As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DefaultIconSize As System.Windows.Forms.CheckBox
    Public WithEvents CMB_IconSize As RENVEVIA.AFTComboBox
    Public WithEvents BTN_ChangeIcon As System.Windows.Forms.Button
    Public WithEvents LBL_IconSize As System.Windows.Forms.Label
    Public WithEvents IMG_Icon As System.Windows.Forms.PictureBox
    Public WithEvents FRM_Icon As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_Optional As C1.Win.C1Command.C1DockingTabPage

    Public WithEvents BTN_Constraints As System.Windows.Forms.Button
    Public WithEvents BTN_SizingSummary As System.Windows.Forms.Button
    Public WithEvents BTN_SelectConstraint_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectConstraint_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectConstraint_Invert As System.Windows.Forms.Button
    Public WithEvents LST_Constraints As RENVEVIA.AFTCheckedListBox
    Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
    Public WithEvents LST_CostsInfo As RENVEVIA.AFTListBox
    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Constraints As System.Windows.Forms.Label
End Class
