Partial Class BranchForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
    Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Sizing As GroupBox
    Public WithEvents LBL_CostDBDesc As Label
    Public WithEvents _FRM_TabFolder_3 As Panel
    Public WithEvents TAB_Sizing As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TXT_Notes As TextBox
    Public WithEvents BTN_ClearText As Button
    Public WithEvents _FRM_TabFolder_4 As Panel
    Public WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_Undefined As AFTListBox
    Public WithEvents LBL_Undefined As Label
    Public WithEvents _FRM_TabFolder_5 As Panel
    Public WithEvents TAB_Status As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents LBL_ReadOnly As Label
    Public WithEvents LBL_JctNumber As Label
    Public WithEvents LBL_SameAs As Label
    Public WithEvents LBL_Name As Label
    Public WithEvents LBL_CustomList As Label
    Public WithEvents LBL_NeededPipes As Label
#End Region
End Class
