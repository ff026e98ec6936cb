Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
Partial Class PressureJctForm
    Inherits System.Windows.Forms.Form

    Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
	Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
	Public WithEvents TAB_Sizing As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents BTN_ClearText As System.Windows.Forms.Button
    Public WithEvents _FRM_TabFolder_5 As System.Windows.Forms.Panel
    Public WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_Undefined As CodeBase.AFTListBox
    Public WithEvents LBL_Undefined As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_6 As System.Windows.Forms.Panel
    Public WithEvents TAB_Status As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Public WithEvents LBL_SameAs As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_CustomList As System.Windows.Forms.Label
    Public WithEvents LBL_NeededPipes As System.Windows.Forms.Label
End Class
