Partial Class ReliefValveForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

	Public WithEvents GRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents _PIC_ButtonImage_1 As System.Windows.Forms.PictureBox
	Public WithEvents CMB_MultiplierDiameterUnits As AFTComboBox
	Public WithEvents TXT_Check As System.Windows.Forms.TextBox
	Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
	Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
	Public WithEvents TAB_Curve_LossMultipliers As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents LBL_MaxXValue As System.Windows.Forms.Label
	Public WithEvents TXT_MaxAxisValue As System.Windows.Forms.TextBox
	Public WithEvents BTN_UpdateGraph As System.Windows.Forms.Button
	Public WithEvents TAB_Curve_Graph As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
	Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents TAB_Curve_ParametersAndConstants As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TAB_Curve As C1.Win.C1Command.C1DockingTab
	Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
	Public WithEvents TAB_ValveModel As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents OPT_ApplyTransient_None As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ApplyTransient_Ignore As System.Windows.Forms.RadioButton
	Public WithEvents FRM_ApplyTransient As System.Windows.Forms.GroupBox
	Public WithEvents OPT_AbsoluteTransient_Absolute As System.Windows.Forms.RadioButton
	Public WithEvents OPT_AbsoluteTransient_Relative As System.Windows.Forms.RadioButton
	Public WithEvents BTN_EditTransGrid_OpeningTransient As System.Windows.Forms.Button
	Public WithEvents PIC_ButtonImage_OpeningTransient As System.Windows.Forms.PictureBox
	Public WithEvents BTN_ShowGraph_OpeningTransient As System.Windows.Forms.Button
	Public WithEvents GRD_TransientData_OpeningTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents FRM_TransientTab_OpeningTransient As System.Windows.Forms.Panel
	Public WithEvents TAB_TransientData_OpeningTransient As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents BTN_EditTransGrid_ClosingTransient As System.Windows.Forms.Button
	Public WithEvents BTN_ShowGraph_ClosingTransient As System.Windows.Forms.Button
	Public WithEvents PIC_ButtonImage_ClosingTransient As System.Windows.Forms.PictureBox
	Public WithEvents GRD_TransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents FRM_TransientTab_ClosingTransient As System.Windows.Forms.Panel
	Public WithEvents TAB_TransientData_ClosingTransient As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TAB_TransientData As C1.Win.C1Command.C1DockingTab
	Public WithEvents FRM_TransientData As System.Windows.Forms.GroupBox
	Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
	Public WithEvents TAB_Transient As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents OPT_SpecialCondition_Ignore As System.Windows.Forms.RadioButton
	Public WithEvents OPT_SpecialCondition_FailedOpen As System.Windows.Forms.RadioButton
	Public WithEvents OPT_SpecialCondition_None As System.Windows.Forms.RadioButton
	Public WithEvents FRM_SpecialCondition As System.Windows.Forms.GroupBox
#End Region
End Class
