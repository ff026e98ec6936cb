Partial Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents CHK_XferVlvState As System.Windows.Forms.CheckBox
    Public WithEvents CHK_SaveModel As System.Windows.Forms.CheckBox
    Public WithEvents CHK_TransferToInitial As System.Windows.Forms.CheckBox
    Public WithEvents CHK_OutputToPrinter As System.Windows.Forms.CheckBox
    Public WithEvents CHK_OutputToFile As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Actions As System.Windows.Forms.GroupBox
    Public WithEvents CHK_WrapHeaders As System.Windows.Forms.CheckBox
    Public WithEvents CMB_Digits As AFTComboBox
    Public WithEvents CMB_Limit As AFTComboBox
    Public WithEvents CHK_UseExponent As System.Windows.Forms.CheckBox
    Public WithEvents CMB_AlignmentOptions As AFTComboBox
    Public WithEvents LBL_Digits As System.Windows.Forms.Label
    Public WithEvents LBL_Limit As System.Windows.Forms.Label
    Public WithEvents FRM_Formatting As System.Windows.Forms.GroupBox
    Public WithEvents CMB_TimeFormat As AFTComboBox
    Public WithEvents FRM_TimeFormat As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_FormatAndAction As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_SelectSpecialPipes As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Workspace As System.Windows.Forms.Button
    Public WithEvents LST_ShowPipes As AFTCheckedListBox
    Public WithEvents OPT_DisplayPipes_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayPipes_Selected As System.Windows.Forms.RadioButton
    Public WithEvents LBL_PipeCount As System.Windows.Forms.Label
    Public WithEvents FRA_ShowPipes As System.Windows.Forms.GroupBox
    Public WithEvents BTN_SelectJcts_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectSpecialJcts As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_Workspace As System.Windows.Forms.Button
    Public WithEvents LST_ShowJcts As AFTCheckedListBox
    Public WithEvents OPT_DisplayJcts_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayJcts_Selected As System.Windows.Forms.RadioButton
    Public WithEvents LBL_JctCount As System.Windows.Forms.Label
    Public WithEvents FRA_ShowJcts As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents TAB_ShowPipeJcts As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_ClearAllDeltas As System.Windows.Forms.Button
    Public WithEvents LST_Deltas As AFTListBox
    Public WithEvents VSC_DeltaList As System.Windows.Forms.VScrollBar
    Public WithEvents CMB_Units As AFTComboBox
    Public WithEvents CMB_Parameters As AFTComboBox
    Public WithEvents OPT_Inlet_Upstream As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Outlet_Upstream As System.Windows.Forms.RadioButton
    Public WithEvents LST_JctList_Upstream As AFTListBox
    Public WithEvents FRM_SelectJct_Upstream As System.Windows.Forms.GroupBox
    Public WithEvents LST_JctList_Downstream As AFTListBox
    Public WithEvents OPT_Outlet_Downstream As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Inlet_Downstream As System.Windows.Forms.RadioButton
    Public WithEvents FRM_SelectJct_Downstream As System.Windows.Forms.GroupBox
    Public WithEvents BTN_AddDelta As System.Windows.Forms.Button
    Public WithEvents BTN_RemoveDelta As System.Windows.Forms.Button
    Public WithEvents LBL_Reorder_JctDeltas As System.Windows.Forms.Label
    Public WithEvents LBL_Units As System.Windows.Forms.Label
    Public WithEvents LBL_Parameter As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
    Public WithEvents TAB_JctDeltas As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_ChangeColor As System.Windows.Forms.Button
    Public WithEvents OPT_DisplayType_SelectedScenarios As System.Windows.Forms.RadioButton
#End Region 
End Class
