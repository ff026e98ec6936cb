Partial Class InputPreferenceForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LST_ShowPipes As AFTListBox
    Public WithEvents BTN_SelectPipes_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectSpecialPipes As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_None As System.Windows.Forms.Button
    Public WithEvents FRA_ShowPipes As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_ShowSelected As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents GRD_DataChangeFormat As RENVEVIAGrid
    Public WithEvents BTN_SelectHighlightColor As System.Windows.Forms.Button
    Public WithEvents CMB_DataChangeType As AFTComboBox
    Public WithEvents LBL_DataChangeType As System.Windows.Forms.Label
    Public WithEvents FRM_DataChange As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ChangeColor As System.Windows.Forms.Button
    Public WithEvents OPT_DisplayType_AllAncestors As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayType_CurrentScenario As System.Windows.Forms.RadioButton
    Public WithEvents FRM_DisplayType As System.Windows.Forms.GroupBox
    Public WithEvents BTN_AddColor As System.Windows.Forms.Button
    Public WithEvents BTN_RemoveColor As System.Windows.Forms.Button
    Public WithEvents BTN_ClearAllColor As System.Windows.Forms.Button
    Public WithEvents GRD_ScenarioColors As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_AncestorColor As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_ScenarioFormat As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents CHK_ShowJctRawData As System.Windows.Forms.CheckBox
    Public WithEvents CHK_ShowPipeElev As System.Windows.Forms.CheckBox
    Public WithEvents OPT_ShowPipeElev_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowPipeElev_NonHorizontalOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowPipeElev_IntermediateOnly As System.Windows.Forms.RadioButton
    Public WithEvents FRM_PipeElevations As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
    Public WithEvents TAB_Other As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Input As C1.Win.C1Command.C1DockingTab
End Class
