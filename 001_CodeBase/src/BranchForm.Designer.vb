Partial Class BranchForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
    Public WithEvents CMB_CustomList As AFTComboBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents CMB_ElevDeltaUnits As AFTComboBox
    Public WithEvents BTN_MakePipesSame As System.Windows.Forms.Button
    Public WithEvents GRD_PipeData As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_LossCoefficients As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents OPT_AbsoluteTransient_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_AbsoluteTransient_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents CHK_RepeatTransient_FirstTransient As System.Windows.Forms.CheckBox
    Public WithEvents BTN_ShowGraph_FirstTransient As System.Windows.Forms.Button
    Public WithEvents PIC_TransientButtonImage_FirstTransient As System.Windows.Forms.PictureBox
    Public WithEvents BTN_EditTransGrid_FirstTransient As System.Windows.Forms.Button
    Public WithEvents GRD_TransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FRM_TransientTab_FirstTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_TransientData_FirstTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents GRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents PIC_TransientButtonImage_SecondTransient As System.Windows.Forms.PictureBox
    Public WithEvents BTN_ShowGraph_SecondTransient As System.Windows.Forms.Button
    Public WithEvents CHK_RepeatTransient_SecondTransient As System.Windows.Forms.CheckBox
    Public WithEvents BTN_EditTransGrid_SecondTransient As System.Windows.Forms.Button
    Public WithEvents FRM_TransientTab_SecondTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_TransientData_SecondTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_TransientData As C1.Win.C1Command.C1DockingTab
    Public WithEvents FRM_TransientData As System.Windows.Forms.GroupBox
    Public WithEvents OPT_StartTransient_DualSequential As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Single As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Time As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_DualCyclic As System.Windows.Forms.RadioButton
    Public WithEvents CMB_EventOperator_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventSecondObject_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventSecondLocation_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventFirstObject_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventFirstLocation_FirstEvent As AFTComboBox
    Public WithEvents TXT_EventValue_FirstEvent As System.Windows.Forms.TextBox
    Public WithEvents CMB_EventValueUnits_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventParameter_FirstEvent As AFTComboBox
    Public WithEvents LBL_Operator_FirstEvent As System.Windows.Forms.Label
#End Region
End Class
