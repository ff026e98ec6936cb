Partial Class PipeForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents BTN_SelectConstraint_None As System.Windows.Forms.Button
	Public WithEvents LST_CostsInfo As CodeBase.AFTListBox	
	Public WithEvents BTN_SetPipeCost As System.Windows.Forms.Button
	Public WithEvents BTN_SizingSummary As System.Windows.Forms.Button
	Public WithEvents BTN_Constraints As System.Windows.Forms.Button
	Public WithEvents CMB_LinkDependentToPipe As CodeBase.AFTComboBox
	Public WithEvents OPT_Linking_DependentDesignCase As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Linking_LinkToPipe As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Linking_LinkBasis As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Linking_NoLink As System.Windows.Forms.RadioButton
	Public WithEvents CMB_LinkToPipe As CodeBase.AFTComboBox
	Public WithEvents FRM_Linking As System.Windows.Forms.GroupBox
	Public WithEvents BTN_ZeroCostInfo As System.Windows.Forms.Button
	Public WithEvents CHK_ZeroInitialCost As System.Windows.Forms.CheckBox
	Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IncludeCost_ReportOnly As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Cost As System.Windows.Forms.Panel
	Public WithEvents OPT_Optimize_Optimize As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Optimize_DoNotOptimize As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
	Public WithEvents LST_Constraints As CodeBase.AFTCheckedListBox
	Public WithEvents LST_SizeRanges As CodeBase.AFTListBox
	Public WithEvents LBL_Constraints As System.Windows.Forms.Label
	Public WithEvents LBL_SizeRange As System.Windows.Forms.Label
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
    Public WithEvents CMB_SameAs As AFTComboBox
	Public WithEvents BTN_Jump As System.Windows.Forms.Button
	Public WithEvents CMB_Name As CodeBase.AFTComboBox
	Public WithEvents LBL_ConnectedJct_Upstream As System.Windows.Forms.Label
	Public WithEvents LBL_ConnectedJct_Downstream As System.Windows.Forms.Label
	Public WithEvents LBL_Downstream As System.Windows.Forms.Label
	Public WithEvents LBL_Upstream As System.Windows.Forms.Label
	Public WithEvents FRM_Junctions As System.Windows.Forms.GroupBox
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents TXT_PipeNumber As System.Windows.Forms.TextBox
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
	Public WithEvents LBL_SameAs As System.Windows.Forms.Label
	Public WithEvents LBL_Name As System.Windows.Forms.Label
	Public WithEvents LBL_PipeNumber As System.Windows.Forms.Label
#End Region 
End Class
