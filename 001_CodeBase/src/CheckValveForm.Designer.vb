Partial Class CheckValveForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents GRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents PIC_ButtonImage_EditLossGrid As System.Windows.Forms.PictureBox
    Public WithEvents CMB_MultiplierDiameterUnits As AFTComboBox
    Public WithEvents TXT_Check As System.Windows.Forms.TextBox
    Public WithEvents BTN_ScaleMultiplier As System.Windows.Forms.Button
    Public WithEvents BTN_GetNominalID As System.Windows.Forms.Button
    Public WithEvents TAB_LossMultipliers As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LBL_MaxAxisValue As System.Windows.Forms.Label
    Public WithEvents TXT_MaxAxisValue As System.Windows.Forms.TextBox
    Public WithEvents BTN_UpdateGraph As System.Windows.Forms.Button
    Public WithEvents TAB_Curve_Graph As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents IMG_Equation As System.Windows.Forms.PictureBox
    Public WithEvents GRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TAB_Parameters As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Curve As C1.Win.C1Command.C1DockingTab
    Public WithEvents LBL_FD As System.Windows.Forms.Label
    Public WithEvents LBL_FL As System.Windows.Forms.Label
    Public WithEvents LBL_xt As System.Windows.Forms.Label
    Public WithEvents LBL_ID As System.Windows.Forms.Label
    Public WithEvents LBL_IDOptional As System.Windows.Forms.Label
    Public WithEvents LBL_FDOptional As System.Windows.Forms.Label
    Public WithEvents LBL_FLOptional As System.Windows.Forms.Label
    Public WithEvents LBL_Loss As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_ValveModel As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents OPT_AbsoluteTransient_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_AbsoluteTransient_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents BTN_ShowGraph_OpeningTransient As System.Windows.Forms.Button
    Public WithEvents PIC_ButtonImage_OpeningTransient As System.Windows.Forms.PictureBox
    Public WithEvents GRD_TransientData_OpeningTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditTransGrid_OpeningTransient As System.Windows.Forms.Button
    Public WithEvents FRM_TransientTab_OpeningTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_OpeningTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents PIC_ButtonImage_ClosingTransient As System.Windows.Forms.PictureBox
    Public WithEvents BTN_ShowGraph_ClosingTransient As System.Windows.Forms.Button
    Public WithEvents GRD_TransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditTransGrid_ClosingTransient As System.Windows.Forms.Button
    Public WithEvents FRM_TransientTab_ClosingTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_ClosingTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_TransientData As C1.Win.C1Command.C1DockingTab
    Public WithEvents FRM_TransientData As System.Windows.Forms.GroupBox
#End Region
End Class
