' Declares the controls used by the valve form's event and transient sections as WithEvents
' fields, so handlers in this class can bind to them through Handles clauses. Most controls come
' in matching sets suffixed FirstEvent and SecondEvent, or FirstTransient and SecondTransient,
' with a Panel and C1DockingTabPage per set and a C1DockingTab and GroupBox per section. No field
' has an initializer, so each stays Nothing until assigned, and touching one earlier throws
' NullReferenceException.
Option Strict Off
Option Explicit On

Imports RENVEVIAExtensionsCodeBase
Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization
    ''' <summary>
    ''' The fields are Public, so code outside the form can read or replace them; assigning a new
    ''' control to a WithEvents field detaches Handles-bound handlers from the old control and
    ''' attaches them to the new one.
    ''' </summary>
    Public WithEvents CMB_EventSecondObject_FirstEvent As AFTComboBox
    Public WithEvents CMB_EventOperator_FirstEvent As AFTComboBox
    Public WithEvents LBL_EventParameter_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventValue_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventFirstObject_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventSecondObject_FirstEvent As System.Windows.Forms.Label
    Public WithEvents LBL_Operator_FirstEvent As System.Windows.Forms.Label

    Public WithEvents FRM_EventTab_FirstEvent As System.Windows.Forms.Panel
    Public WithEvents TAB_Event_FirstEvent As C1.Win.C1Command.C1DockingTabPage

    ''' <summary>
    ''' The second event set has the full set of inputs: first and second object and location
    ''' combos, an operator, a parameter, and a value text box paired with its own units combo.
    ''' </summary>
    Public WithEvents CMB_EventOperator_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventSecondObject_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventSecondLocation_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventFirstObject_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventFirstLocation_SecondEvent As AFTComboBox
    Public WithEvents TXT_EventValue_SecondEvent As System.Windows.Forms.TextBox
    Public WithEvents CMB_EventValueUnits_SecondEvent As AFTComboBox
    Public WithEvents CMB_EventParameter_SecondEvent As AFTComboBox
    Public WithEvents LBL_Operator_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventSecondObject_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventFirstObject_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventValue_SecondEvent As System.Windows.Forms.Label
    Public WithEvents LBL_EventParameter_SecondEvent As System.Windows.Forms.Label

    Public WithEvents FRM_EventTab_SecondEvent As System.Windows.Forms.Panel
    Public WithEvents TAB_Event_SecondEvent As C1.Win.C1Command.C1DockingTabPage

    Public WithEvents TAB_Event As C1.Win.C1Command.C1DockingTab

    Public WithEvents FRM_Event As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Radio buttons are mutually exclusive only among siblings of one parent container, so these
    ''' two must share a parent to act as a single Absolute or Relative choice.
    ''' </summary>
    Public WithEvents OPT_AbsoluteTransient_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents OPT_AbsoluteTransient_Relative As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Each transient set pairs a C1FlexGridClassic grid with an edit button, a graph button with
    ''' its picture, and a repeat check box.
    ''' </summary>
    Public WithEvents PIC_TransientButtonImage_FirstTransient As System.Windows.Forms.PictureBox
    Public WithEvents BTN_ShowGraph_FirstTransient As System.Windows.Forms.Button
    Public WithEvents CHK_RepeatTransient_FirstTransient As System.Windows.Forms.CheckBox
    Public WithEvents GRD_TransientData_FirstTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditTransGrid_FirstTransient As System.Windows.Forms.Button
    Public WithEvents FRM_TransientTab_FirstTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_TransientData_FirstTransient As C1.Win.C1Command.C1DockingTabPage

    Public WithEvents CHK_RepeatTransient_SecondTransient As System.Windows.Forms.CheckBox
    Public WithEvents BTN_ShowGraph_SecondTransient As System.Windows.Forms.Button
    Public WithEvents PIC_TransientButtonImage_SecondTransient As System.Windows.Forms.PictureBox
    Public WithEvents GRD_TransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_EditTransGrid_SecondTransient As System.Windows.Forms.Button
    Public WithEvents FRM_TransientTab_SecondTransient As System.Windows.Forms.Panel
    Public WithEvents TAB_TransientData_SecondTransient As C1.Win.C1Command.C1DockingTabPage

    Public WithEvents TAB_TransientData As C1.Win.C1Command.C1DockingTab

    Public WithEvents FRM_TransientData As System.Windows.Forms.GroupBox

    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_Transient As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' The percent-open controls and CMB_AutofillGrid have no First or Second suffix, so the form
    ''' holds one of each rather than one per set.
    ''' </summary>
    Public WithEvents BTN_ShowCVOpenPctGraph As System.Windows.Forms.Button
    Public WithEvents PIC_PctOpenButton As System.Windows.Forms.PictureBox
    Public WithEvents BTN_EditPctOpenGrid As System.Windows.Forms.Button
    Public WithEvents CMB_AutofillGrid As AFTComboBox
End Class
