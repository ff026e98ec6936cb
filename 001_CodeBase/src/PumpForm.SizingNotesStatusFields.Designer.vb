Partial Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

    Public WithEvents FRM_SpecialCondition As System.Windows.Forms.GroupBox
    Public WithEvents TXT_MinImpellerDia As System.Windows.Forms.TextBox
    Public WithEvents TXT_MaxImpellerDia As System.Windows.Forms.TextBox
    Public WithEvents CMB_ImpellerDiaUnits As CodeBase.AFTComboBox
    Public WithEvents LBL_MinImpellerDia As System.Windows.Forms.Label
    Public WithEvents LBL_MaxImpellerDia As System.Windows.Forms.Label
    Public WithEvents FRM_ImpellerDia As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents TAB_Optional As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents OPT_Linking_LinkTo As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Linking_LinkBasis As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Linking_NoLink As System.Windows.Forms.RadioButton
    Public WithEvents CMB_LinkToPump As CodeBase.AFTComboBox
    Public WithEvents FRM_Linking As System.Windows.Forms.GroupBox
    Public WithEvents LST_Constraints As CodeBase.AFTCheckedListBox
    Public WithEvents OPT_Optimize_Optimize As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Optimize_DoNotOptimize As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
    Public WithEvents LST_PumpList As CodeBase.AFTListBox
    Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
    Public WithEvents LST_CostsInfo As CodeBase.AFTListBox
    Public WithEvents BTN_SelectConstraint_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectConstraint_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectConstraint_None As System.Windows.Forms.Button
    Public WithEvents BTN_SizingSummary As System.Windows.Forms.Button
    Public WithEvents BTN_Constraints As System.Windows.Forms.Button
    Public WithEvents LBL_Constraints As System.Windows.Forms.Label
    Public WithEvents LBL_PumpList As System.Windows.Forms.Label
    Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_6 As System.Windows.Forms.Panel
    Public WithEvents TAB_Sizing As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_ClearText As System.Windows.Forms.Button
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents _FRM_TabFolder_7 As System.Windows.Forms.Panel
    Public WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_Undefined As CodeBase.AFTListBox
    Public WithEvents LBL_Undefined As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_8 As System.Windows.Forms.Panel
    Public WithEvents TAB_Status As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Public WithEvents LBL_SameAs As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_CustomList As System.Windows.Forms.Label

End Class
