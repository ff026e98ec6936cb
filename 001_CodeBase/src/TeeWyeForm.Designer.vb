Partial Class TeeWyeForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm

#Region "Windows Form Designer generated code "
	Public WithEvents LBL_Pipes_c As System.Windows.Forms.Label
	Public WithEvents IMG_Tee_Wye_0 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Wye_90 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Wye_180 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Wye_270 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Rounded_270 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Rounded_180 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Rounded_90 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Rounded_0 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Sharp_0 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Sharp_270 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Sharp_90 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_Sharp_180 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_AreaChange_0 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_AreaChange_90 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_AreaChange_180 As System.Windows.Forms.PictureBox
	Public WithEvents IMG_Tee_AreaChange_270 As System.Windows.Forms.PictureBox
	Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
	Public WithEvents TXT_Angle As System.Windows.Forms.TextBox
	Public WithEvents OPT_LossType_Detailed As System.Windows.Forms.RadioButton
	Public WithEvents OPT_LossType_Simple As System.Windows.Forms.RadioButton
	Public WithEvents FRM_LossType As System.Windows.Forms.GroupBox
	Public WithEvents OPT_Type_Sharp As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Type_AreaChange As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Type_Wye As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Type_Rounded As System.Windows.Forms.RadioButton
	Public WithEvents FRA_Type As System.Windows.Forms.GroupBox
	Public WithEvents LBL_Angle As System.Windows.Forms.Label
	Public WithEvents LBL_Degree As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
	Public WithEvents TAB_TeeWyeModel As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents BTN_ChangeIcon As System.Windows.Forms.Button
	Public WithEvents CMB_IconSize As AFTComboBox
	Public WithEvents CHK_DefaultIconSize As System.Windows.Forms.CheckBox
	Public WithEvents IMG_Icon As System.Windows.Forms.PictureBox
	Public WithEvents LBL_IconSize As System.Windows.Forms.Label
	Public WithEvents FRM_Icon As System.Windows.Forms.GroupBox
	Public WithEvents TXT_DesignFactorJct As System.Windows.Forms.TextBox
	Public WithEvents LBL_DesignFactorJct As System.Windows.Forms.Label
	Public WithEvents FRM_Design As System.Windows.Forms.GroupBox
	Public WithEvents TXT_InitialTemperature As System.Windows.Forms.TextBox
	Public WithEvents CMB_InitialTemperatureUnits As AFTComboBox
	Public WithEvents CMB_InitialPressureUnits As AFTComboBox
	Public WithEvents TXT_InitialPressure As System.Windows.Forms.TextBox
	Public WithEvents OPT_InitialPressure_Pressure As System.Windows.Forms.RadioButton
	Public WithEvents OPT_InitialPressure_Head As System.Windows.Forms.RadioButton
	Public WithEvents LBL_InitialPressure As System.Windows.Forms.Label
	Public WithEvents LBL_InitialTemperature As System.Windows.Forms.Label
	Public WithEvents FRM_InitialPressure As System.Windows.Forms.GroupBox
	Public WithEvents CHK_DisplayNumber As System.Windows.Forms.CheckBox
	Public WithEvents CHK_DisplayName As System.Windows.Forms.CheckBox
	Public WithEvents FRM_Display As System.Windows.Forms.GroupBox
	Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
	Public WithEvents TAB_Optional As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents LST_CostsInfo As AFTListBox
	Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
	Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Sizing As System.Windows.Forms.GroupBox
	Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
	Public WithEvents TAB_Sizing As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents BTN_ClearText As System.Windows.Forms.Button
	Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
	Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
#End Region 
End Class
