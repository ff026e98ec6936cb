Partial Class ControlValveForm
    Inherits System.Windows.Forms.Form

    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents OPT_Loss_K As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_Cv As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Loss_None As System.Windows.Forms.RadioButton
    Public WithEvents LBL_ID As System.Windows.Forms.Label
    Public WithEvents LBL_Xt As System.Windows.Forms.Label
    Public WithEvents FRM_Loss As System.Windows.Forms.GroupBox
    Public WithEvents OPT_ValveType_FCV As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_PSV As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_PRV As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ValveType_PDCV As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ValveType As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_ControlValveModel As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_ShowFailureGraph_ClosingTransient As System.Windows.Forms.Button
    Public WithEvents PIC_FailureTransientButtonImage_ClosingTransient As System.Windows.Forms.PictureBox
    Public WithEvents GRD_FailureTransientData_ClosingTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditFailureTransGrid_ClosingTransient As System.Windows.Forms.Button
    Public WithEvents FRM_FailureTransientTab_ClosingTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_FailureTransientData_ClosingTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents PIC_FailureTransientButtonImage_OpeningTransient As System.Windows.Forms.PictureBox
    Public WithEvents BTN_ShowFailureGraph_OpeningTransient As System.Windows.Forms.Button
    Public WithEvents GRD_FailureTransientData_OpeningTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditFailureTransGrid_OpeningTransient As System.Windows.Forms.Button
    Public WithEvents FRM_FailureTransientTab_OpeningTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_FailureTransientData_OpeningTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_FailureTransientData As C1.Win.C1Command.C1DockingTab
    Public WithEvents OPT_AbsoluteTransientFailure_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_AbsoluteTransientFailure_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents FRM_FailureTransientData As System.Windows.Forms.GroupBox
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_FailureTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents OPT_AbsoluteTransient_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_AbsoluteTransient_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents CHK_RepeatControlTransient_FirstTransient As System.Windows.Forms.CheckBox
    Public WithEvents BTN_ShowControlGraph_FirstTransient As System.Windows.Forms.Button
    Public WithEvents PIC_ControlTransientButtonImage_FirstTransient As System.Windows.Forms.PictureBox
End Class
