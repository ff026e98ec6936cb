Partial Class GeneralComponentForm
    Inherits System.Windows.Forms.Form

    Public WithEvents FRM_Design As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DefaultIconSize As System.Windows.Forms.CheckBox
    Public WithEvents CMB_IconSize As AFTComboBox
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
    Public WithEvents LST_Constraints As AFTCheckedListBox
    Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
    Public WithEvents LST_CostsInfo As AFTListBox
    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
    Public WithEvents LBL_Constraints As System.Windows.Forms.Label
    Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_Sizing As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_ClearText As System.Windows.Forms.Button
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_Undefined As AFTListBox
    Public WithEvents LBL_Undefined As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents TAB_Status As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Public WithEvents LBL_SameAs As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_CustomList As System.Windows.Forms.Label
End Class
