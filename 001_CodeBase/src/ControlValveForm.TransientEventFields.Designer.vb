Partial Class ControlValveForm
    Inherits System.Windows.Forms.Form

    Public WithEvents GRD_ControlTransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditControlTransGrid_FirstTransient As System.Windows.Forms.Button
    Public WithEvents FRM_ControlTransientTab_FirstTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_ControlTransientData_FirstTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents PIC_ControlTransientButtonImage_SecondTransient As System.Windows.Forms.PictureBox
    Public WithEvents BTN_ShowControlGraph_SecondTransient As System.Windows.Forms.Button
    Public WithEvents CHK_RepeatControlTransient_SecondTransient As System.Windows.Forms.CheckBox
    Public WithEvents GRD_ControlTransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditControlTransGrid_SecondTransient As System.Windows.Forms.Button
    Public WithEvents FRM_ControlTransientTab_SecondTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_ControlTransientData_SecondTransient As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_ControlTransientData As C1.Win.C1Command.C1DockingTab
    Public WithEvents FRM_ControlTransientData As System.Windows.Forms.GroupBox
    Public WithEvents OPT_StartTransient_DualSequential As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Single As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_Time As System.Windows.Forms.RadioButton
    Public WithEvents OPT_StartTransient_DualCyclic As System.Windows.Forms.RadioButton
    Public WithEvents CMB_EventOperator_FirstEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventSecondObject_FirstEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventSecondLocation_FirstEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventFirstObject_FirstEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventFirstLocation_FirstEvent As CodeBase.AFTComboBox
    Public WithEvents TXT_EventValue_FirstEvent As System.Windows.Forms.TextBox
    Public WithEvents CMB_EventValueUnits_FirstEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventParameter_FirstEvent As CodeBase.AFTComboBox
    Public WithEvents LBL_Operator_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventSecondObject_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventFirstObject_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventValue_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventParameter_FirstEvent As System.Windows.Forms.Label
    Public WithEvents FRM_EventTab_FirstEvent As System.Windows.Forms.Panel
    Public WithEvents TAB_Event_FirstEvent As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents CMB_EventParameter_SecondEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventValueUnits_SecondEvent As CodeBase.AFTComboBox
    Public WithEvents TXT_EventValue_SecondEvent As System.Windows.Forms.TextBox
    Public WithEvents CMB_EventFirstLocation_SecondEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventFirstObject_SecondEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventSecondLocation_SecondEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventSecondObject_SecondEvent As CodeBase.AFTComboBox
    Public WithEvents CMB_EventOperator_SecondEvent As CodeBase.AFTComboBox
    Public WithEvents LBL_EventParameter_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventValue_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventFirstObject_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventSecondObject_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_Operator_SecondEvent As System.Windows.Forms.Label
    Public WithEvents FRM_EventTab_SecondEvent As System.Windows.Forms.Panel
    Public WithEvents TAB_Event_SecondEvent As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Event As C1.Win.C1Command.C1DockingTab
    Public WithEvents FRM_Event As System.Windows.Forms.GroupBox

End Class
