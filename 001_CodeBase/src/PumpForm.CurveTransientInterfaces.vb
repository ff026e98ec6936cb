' Adapts the pump editing form for compressor/fan use and lets shared junction code reach its
' controls through three interfaces. The interface properties return the form's own controls where
' it has one. Where it has none, the getter builds a new control on every read that is never added
' to the form, so anything a caller sets on it is invisible and gone by the next read. ArrangeForm
' runs during load with LoadFlag held True. It hides pump-only controls, relabels text for
' compressors/fans and re-stacks frames by pixel offsets. The rest of the class reflects the first
' transient grid in a tab icon and handles the cost button and the check valve, impeller ratio and
' density check boxes.
Imports System.Math
Imports System.Runtime.InteropServices
Imports EGIS.ShapeFileLib
Imports EGISCommon
Imports C1.Win.C1Chart

Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinCurveData
	Implements iCommonJunctionTransientform
    ''' <summary>
    ''' Hands shared curve code the form's real chart, so anything it plots through the interface
    ''' appears on the visible curve graph.
    ''' </summary>
    Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property
    ''' <summary>
    ''' The setter discards the incoming data set and the getter always yields Nothing, so a caller
    ''' reading this property must handle Nothing and cannot store data here.
    ''' </summary>
    Public Property cTempRawDataObj() As CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
        Set(ByVal Value As CRawDataSet)
        End Set
        Get
            cTempRawDataObj = Nothing
        End Get
    End Property
    ''' <summary>
    ''' Each read creates a new, unparented GroupBox. Two reads return different objects, and
    ''' settings such as Visible or Text applied through it never show on the form.
    ''' </summary>
    Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements iSpecWinCurveData.cFRM_LossModel
        Get
            Dim dummyfrm As New GroupBox  ' Need a dummy Frame container.
            Return dummyfrm
        End Get
    End Property
    ''' <summary>
    ''' Maps to the real equation picture box, unlike the loss-model frame above.
    ''' </summary>
    Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property
    ''' <summary>
    ''' A new empty TextBox on every read. Text written through this property cannot be read back,
    ''' because the next read returns a different box.
    ''' </summary>
    Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            Dim dummytxt As New TextBox  ' Need a dummy TextBox container.
            Return dummytxt
        End Get
    End Property
    ''' <summary>
    ''' A new Button that is never shown, so Click handlers a caller attaches to it cannot fire from
    ''' user input.
    ''' </summary>
    Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements iSpecWinCurveData.cBTN_UpdateGraph
        Get
            Dim dummybtn As New Button  ' Need a dummy Button container.
            Return dummybtn
        End Get
    End Property
    ''' <summary>
    ''' Returns the real constants grid, so shared curve code fills the grid the user sees.
    ''' </summary>
    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property
    ''' <summary>
    ''' A new combo box on every read. Items or a selection set by a caller do not persist, and the
    ''' next read starts empty.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Dim dummyCombo As New AFTComboBox()
            Return dummyCombo
        End Get
    End Property
    ''' <summary>
    ''' The "None" and "Ignore" apply-transient choices map to real radio buttons, so shared code
    ''' can read and set them.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_None() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            cOPT_ApplyTransient_None = OPT_ApplyTransient_None
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransient_Ignore() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            cOPT_ApplyTransient_Ignore = OPT_ApplyTransient_Ignore
        End Get
    End Property
    ''' <summary>
    ''' A fresh RadioButton defaults to Checked = False, so shared code always sees this option as
    ''' unselected on this form.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Dim dummyOption As New RadioButton()
            Return dummyOption
        End Get
    End Property
    ''' <summary>
    ''' The four start-transient options map one-to-one to the form's real buttons, so the option
    ''' chosen in shared code is the one shown.
    ''' </summary>
    Public ReadOnly Property cOPT_StartTransient_Time() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            cOPT_StartTransient_Time = OPT_StartTransient_Time
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_Single() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            cOPT_StartTransient_Single = OPT_StartTransient_Single
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_DualCyclic() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            cOPT_StartTransient_DualCyclic = OPT_StartTransient_DualCyclic
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_DualSequential() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            cOPT_StartTransient_DualSequential = OPT_StartTransient_DualSequential
        End Get
    End Property
    ''' <summary>
    ''' From here through the second-location combo, each property returns the matching real
    ''' first-event control: tab, panel, labels, combos and value text box.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            cTAB_Event_FirstEvent = TAB_Event_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cFRM_EventTab_First() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            cFRM_EventTab_First = FRM_EventTab_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventParameter_FirstEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            cLBL_EventParameter_FirstEvent = LBL_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_FirstEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            cLBL_Operator_FirstEvent = LBL_Operator_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_FirstEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            cLBL_EventValue_FirstEvent = LBL_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            cLBL_EventFirstObject_FirstEvent = LBL_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            cLBL_EventSecondObject_FirstEvent = LBL_EventSecondObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventParameter_FirstEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            cCMB_EventParameter_FirstEvent = CMB_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_FirstEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            cCMB_EventOperator_FirstEvent = CMB_EventOperator_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cTXT_EventValue_FirstEvent() As System.Windows.Forms.TextBox Implements iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            cTXT_EventValue_FirstEvent = TXT_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            cCMB_EventValueUnits_FirstEvent = CMB_EventValueUnits_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            cCMB_EventFirstObject_FirstEvent = CMB_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            cCMB_EventFirstLocation_FirstEvent = CMB_EventFirstLocation_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            cCMB_EventSecondObject_FirstEvent = CMB_EventSecondObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            cCMB_EventSecondLocation_FirstEvent = CMB_EventSecondLocation_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' Mirrors the first-event block control for control, bound to the second event's tab and
    ''' panel.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            cTAB_Event_SecondEvent = TAB_Event_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cFRM_EventTab_Second() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            cFRM_EventTab_Second = FRM_EventTab_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventParameter_SecondEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            cLBL_EventParameter_SecondEvent = LBL_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_SecondEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            cLBL_Operator_SecondEvent = LBL_Operator_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_SecondEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            cLBL_EventValue_SecondEvent = LBL_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            cLBL_EventFirstObject_SecondEvent = LBL_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent() As System.Windows.Forms.Label Implements iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            cLBL_EventSecondObject_SecondEvent = LBL_EventSecondObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            cCMB_EventParameter_SecondEvent = CMB_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            cCMB_EventOperator_SecondEvent = CMB_EventOperator_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cTXT_EventValue_SecondEvent() As System.Windows.Forms.TextBox Implements iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            cTXT_EventValue_SecondEvent = TXT_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            cCMB_EventValueUnits_SecondEvent = CMB_EventValueUnits_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            cCMB_EventFirstObject_SecondEvent = CMB_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            cCMB_EventFirstLocation_SecondEvent = CMB_EventFirstLocation_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            cCMB_EventSecondObject_SecondEvent = CMB_EventSecondObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            cCMB_EventSecondLocation_SecondEvent = CMB_EventSecondLocation_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' The absolute/relative transient choice maps to real buttons, unlike the failure-transient
    ''' pair further down.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            cOPT_AbsoluteTransient_Absolute = OPT_AbsoluteTransient_Absolute
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransient_Relative() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            cOPT_AbsoluteTransient_Relative = OPT_AbsoluteTransient_Relative
        End Get
    End Property
    ''' <summary>
    ''' This first transient tab's grid is the same GRD_TransientData_FirstTransient that
    ''' CheckTransientOnTab reads to decide the tab icon.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_FirstTransient() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            cTAB_TransientData_FirstTransient = TAB_TransientData_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cFRM_TransientTab_FirstTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            cFRM_TransientTab_FirstTransient = FRM_TransientTab_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            cGRD_TransientData_FirstTransient = GRD_TransientData_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            cBTN_EditTransGrid_FirstTransient = BTN_EditTransGrid_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            cBTN_ShowGraph_FirstTransient = BTN_ShowGraph_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As System.Windows.Forms.CheckBox Implements iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            cCHK_RepeatTransient_FirstTransient = CHK_RepeatTransient_FirstTransient
        End Get
    End Property
    ''' <summary>
    ''' Second-transient tab controls, structured the same way as the first-transient block above.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_SecondTransient() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            cTAB_TransientData_SecondTransient = TAB_TransientData_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cFRM_TransientTab_SecondTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            cFRM_TransientTab_SecondTransient = FRM_TransientTab_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            cGRD_TransientData_SecondTransient = GRD_TransientData_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            cBTN_EditTransGrid_SecondTransient = BTN_EditTransGrid_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As System.Windows.Forms.CheckBox Implements iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
        End Get
    End Property
    ''' <summary>
    ''' Every failure-transient property from here to the end of the interface block returns a newly
    ''' built control with default state. Radio buttons read unchecked, grids come back empty, and
    ''' buttons and tabs are never shown.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            Dim dummyButton As New RadioButton()
            Return dummyButton
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Dim dummyButton As New RadioButton()
            Return dummyButton
        End Get
    End Property
    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            Dim dummyTab As New C1.Win.C1Command.C1DockingTabPage()
            Return dummyTab
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Dim dummyPanel As New Panel()
            Return dummyPanel
        End Get
    End Property
    ''' <summary>
    ''' A new, default grid on each read, so data shared code writes into it is lost before any
    ''' later read.
    ''' </summary>
    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            Dim dummyGrid As New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
            Return dummyGrid
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Dim dummybutton As New Button()
            Return dummybutton
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Dim dummybutton As New Button()
            Return dummybutton
        End Get
    End Property
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Dim dummyTab As New C1.Win.C1Command.C1DockingTabPage()
            Return dummyTab
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Dim dummyPanel As New Panel()
            Return dummyPanel
        End Get
    End Property
    ''' <summary>
    ''' Same as the closing-transient grid: a fresh default grid per read, holding nothing between
    ''' calls.
    ''' </summary>
    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Dim dummyGrid As New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
            Return dummyGrid
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Dim dummybutton As New Button()
            Return dummybutton
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Dim dummybutton As New Button()
            Return dummybutton
        End Get
    End Property
    ''' <summary>
    ''' Arrange the form; labels, options, etc.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ArrangeForm()

		' Shared styling runs first. Every statement after it customises this form on top of those
		' defaults.
		CommonControls.SetFormStyles(Me, 0)

		' Statements below set Checked, Visible and Text, which raise control events while this
		' flag is True. The flag is cleared only at the very end of this method.
		LoadFlag = True ' Change to false at end of Load (arrangeform is called during the load)

		'
		'elevation fields
		'
        LBL_ElevationIn.Visible = False
        ' Only the single inlet elevation field stays, so the outlet, same-elevation and NPSH
        ' reference controls are hidden and the remaining field is moved left below.
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        LBL_NPSHElevation.Visible = False
        TXT_NPSHRefElevation.Visible = False

		'
		'elevation frame fields
		'
        TXT_Elevation.Left = 18
        ' The text box sits at x 18 and its units at x 85, and the frame shrinks to 51 px high.
        ' The frame width matches FRM_Pipes so the two frames line up.
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51
        FRM_Elevation.Width = FRM_Pipes.Width

        'Clear labels on SPECIFICATION TABS
        TAB_Specs.TabPages.Item(0).Text = "  Compressor/Fan Mode&l " ' Dont notice "Pump Characteristic" not alway uses the C Shortcut key. reported by tester. created 6 digit PINK with version 7.0.0.49.  Added reference to .46, removed from .49


        '
        ' Hide a couple frames and opts that do not apply
        '
        FRM_Density.Visible = False
        ' Density, impeller ratio, NPSH, check-valve close velocity, submerged-pump and
        ' back-rotation controls have no use in compressor/fan mode and are all hidden.
        CHK_ModifyDensity.Visible = False
        FRM_ImpellerRatio.Visible = False
        CHK_ImpellerRatio.Visible = False
        LBL_NominalNPSH.Visible = False
        TXT_NominalNPSH.Visible = False
        CMB_NominalNPSHUnits.Visible = False
        LBL_NominalNPSHOption.Visible = False
        TAB_Curve_NPSHRGraph.TabVisible = False
        FRM_CloseVelocity.Visible = False
        FRM_SubmergedPump.Visible = False
        CHK_SubmergedPump.Visible = False
        CHK_PreventBackRotation.Visible = False
        LBL_AffinityExponent.Visible = False

        ' The assigned flow/pressure frame is pinned at (318, 9), and the check valve box shares
        ' its left edge of 318.
        FRM_AssignedFlowPressure.Top = 9
        FRM_AssignedFlowPressure.Left = 318
        FRM_AssignedFlowPressure.Height = 79
        CHK_CheckValve.Left = 318


        '
        '   Change the type frame a bit
        '

        FRM_Type.Top = 9

        ' The fixed compression ratio option is stacked 18 px under the pressure-rise option, and
        ' the stagnation frame another 18 px lower. The type frame is enlarged to 274 x 198 to
        ' hold the extra row.
        OPT_Type_FixedCompressionRatio.Visible = True
        OPT_Type_FixedCompressionRatio.Top = OPT_Type_PressureRiseFixed.Top + 18
        OPT_Type_FixedCompressionRatio.Left = OPT_Type_PressureRiseFixed.Left
        FRM_Stagnation.Top = OPT_Type_FixedCompressionRatio.Top + 18
        FRM_Type.Height = 198
        FRM_Type.Width = 274
        ' The thermodynamics frame sits 8 px under the type frame. With Top 9 and Height 198 that
        ' is 9 + 198 + 8 = 215.
        FRM_CompressionThermodynamics.Top = FRM_Type.Top + FRM_Type.Height + 8

        ' An ampersand marks the Alt access-key letter. "Comp&ressor" makes Alt+R select this
        ' option, so each relabel below keeps one marked letter.
        OPT_Type_PumpCurve.Text = "Comp&ressor/Fan Curve"
        OPT_Type_VolumetricFlowFixed.Text = "Vol&umetric Flow Rate Fixed (at Inlet)"

        TAB_Curve.TabPages.Item(0).Text = "  Press&ure Rise  "

        FRM_Type.Text = "  Compressor/Fan Mode&l  "

        '
        ' Change control frame
        '

        OPT_ControlType_DischargeHead.Visible = False
        ' Head-based control types and the slurry flow type do not apply, so they are hidden. The
        ' pressure options then move up to 19 px steps under mass flow; if mass flow sits at Top
        ' 40, the discharge option lands at 59 and the suction option at 78.
        OPT_ControlType_SuctionHead.Visible = False
        LBL_ControlFlowTypeSlurry.Visible = False
        CMB_ControlFlowTypeSlurry.Visible = False
        OPT_ControlType_DischargePressure.Top = OPT_ControlType_MassFlow.Top + 19
        OPT_ControlType_SuctionPressure.Top = OPT_ControlType_DischargePressure.Top + 19

        FRM_Control.Text = "Controlled Compressor/Fan (Variable Speed)"

        '
        '   Change Speed frame
        '
        FRM_Speed.Text = "Compressor/Fan Speed"

        '
        ' Change Stagnation Frame
        '
        FRM_StagnationControl.Text = "Control Pressure Type"
        ' These two options are relabelled to refer to pressure.
        OPT_ControlExceed_ExceedsSetting.Text = "When Pressure &Exceeds Setting"
        OPT_ControlExceed_BelowSetting.Text = "When Pressure Is &Below Setting"

        LBL_Speed.Text = "The 'Speed' is the compressor/fan speed relative to entered performance curve data. Compressors or fans operating on the entered performance curve data below should be entered as 100%. No entry is assumed to mean 100%."


        'hide Transient tab for now
        TAB_Transient.TabVisible = False

        ' The thermal tab is hidden unconditionally for this form.
        TAB_Thermal.TabVisible = False

        ' Initial-pressure head/pressure choice buttons are hidden, leaving only the value and
        ' units inputs.
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        ' Viscosity correction is hidden, both the check box and its frame.
        CHK_ViscosityCorrection.Visible = False
        FRM_Viscosity.Visible = False

        '
        ' resize Display options
        '
        FRM_SpecialCondition.Width = 211
        ' The efficiency frame's final Left is assigned further down from
        ' FRM_NumParallelPumps.Left, which replaces this value.
        FRM_AddEfficiencyData.Left = 479

        ' Special-condition options are narrowed to 187 px to fit the 211 px frame set just above.
        OPT_SpecialCondition_OffNoFlow.Width = 187
        OPT_SpecialCondition_OffWithFlow.Width = 187
        LBL_DesignFactor.Height = 28
        LBL_DesignFactor.Top = 16

        ' The design-factor text moves down 2 px to sit beside the now two-line label, and the
        ' frame grows 5 px. The icon frame then goes 7 px under the design frame.
        TXT_DesignFactorJct.Top = TXT_DesignFactorJct.Top + 2
        FRM_Design.Height = FRM_Design.Height + 5
        FRM_Icon.Top = FRM_Design.Top + FRM_Design.Height + 7
        ' The parallel-units frame shares the design frame's top and the display frame's left
        ' edge. The efficiency frame stacks 7 px below it; a Top of 100 and a Height of 60 put it
        ' at 167.
        FRM_NumParallelPumps.Top = FRM_Design.Top
        FRM_NumParallelPumps.Left = FRM_Display.Left
        FRM_NumParallelPumps.Width = 238
        OPT_Speed_Variable.Width = 234
        FRM_AddEfficiencyData.Top = FRM_NumParallelPumps.Top + FRM_NumParallelPumps.Height + 7
        FRM_AddEfficiencyData.Left = FRM_NumParallelPumps.Left
        FRM_NumParallelPumps.Text = "Number of Compressor/Fans at This Location"
        LBL_DesignFactor.Text = "Compressor/&Fan Added Pressure:"

        ' Off-state option labels are reworded for compressors/fans. Each keeps a distinct
        ' access-key letter: O, f and o.
        OPT_SpecialCondition_OffNoFlow.Text = "Compressor/Fan &Off No Flow"
        OPT_SpecialCondition_OffWithFlow.Text = "Compressor/Fan O&ff Flow Through"

        OPT_MultiplePumps_OnePump.Text = "One C&ompressor/Fan"
        OPT_Speed_Variable.Text = "Controlled Compressor/Fan (Variable Speed)"

        OPT_Linking_LinkBasis.Text = "&Use as a Link Basis Compressor/Fan"

        '
        'Recalculate Options
        '
        OPT_RatedConditions_BEP.Visible = False

        'set event tab panel event background images
        TAB_Event_FirstEvent.Image = My.Resources.renvevia16_Flag_Blue
        ' Event tabs get color flags: blue for the first event, green for the second and yellow
        ' for inertial data. The transient data tabs reuse blue and green so first and second line
        ' up visually.
        TAB_Event_SecondEvent.Image = My.Resources.renvevia16_Flag_Green
        TAB_Event_InertialData.Image = My.Resources.renvevia16_Flag_Yellow


        'Set the Tab Image Lists
        TAB_TransientData_FirstTransient.Image = My.Resources.renvevia16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.renvevia16_Flag_Green


		' The transient tab was already hidden earlier in this method, so it ends hidden whether
		' or not XTSEnabled is set.
		If XTSEnabled = False Then
			TAB_Transient.TabVisible = False
		End If


		' No de-rating is the default. In settling slurry mode the de-rating frames and methods
		' are made visible and the tab is relabelled.
		OPT_DeratingMethod_None.Checked = True
		If WORKMOD.SlurryMode = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
			TAB_DeRating.TabVisible = True
			TAB_DeRating.Text = "Slurry De-Rating"
			FRM_DeratingData.Visible = True
			FRM_EffDerating.Visible = True
			OPT_DeratingMethod_HIStandard.Visible = True
			OPT_DeratingMethod_Warman.Visible = True

		Else
			TAB_DeRating.TabVisible = False
		End If

		' This runs after the slurry branch, so the de-rating tab ends hidden in every mode. Only
		' the visibility of its inner controls depends on slurry mode.
		TAB_DeRating.TabVisible = False

		' Without automated sizing, the tab either becomes a cost-only tab or is hidden. In both
		' cases every constraint and sizing-summary control is then hidden.
		If Not IsAutomatedSizingUsedAny() Then


			' Full-cost and pump-energy costing keep the tab as "Cost" with two include options.
			' The "include all" option is hidden, and the frame shrinks by 20 px for the missing
			' row.
			If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Or FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Then
				'change the cost, not sizing tab if costing only
				TAB_Sizing.Text = "Cost"

				OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
				OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
				OPT_IncludeCost_All.Visible = False
				FRM_Sizing.Height = FRM_Sizing.Height - 20 'not "automating" anything.

				FRM_Sizing.Text = "Cost Report"

			Else
				TAB_Sizing.TabVisible = False
			End If

			'not "automating" anything.
			LST_Constraints.Visible = False
			LBL_Constraints.Visible = False
			BTN_SizingSummary.Visible = False
			BTN_Constraints.Visible = False
			BTN_SelectConstraint_All.Visible = False
			BTN_SelectConstraint_None.Visible = False
			BTN_SelectConstraint_Invert.Visible = False

			' The cost description and list both move down 8 px, and the list is fixed at 212 px
			' high. The Set Cost button goes 12 px under the list; for a list Top of T it lands at
			' T + 8 + 212 + 12 = T + 232 from the original position.
			LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
			LST_CostsInfo.Top = LST_CostsInfo.Top + 8 ' this grid leaved 8 pixles at the top in the GRD_Cost_InitialControls function.
			LST_CostsInfo.Height = 212 'Value between 3 designer controls, accounts for the 8 pixels shift up for LST_CostsInfo.
			BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 12

		End If


		' One tab stop position, 65, is given to the cost list so its tab-separated entries form a
		' second column.
		SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {65})

		'
		' pretty things up by defaulting to column background and grid lines
		' only (rather than a background and line drawn for every line of
		' every plotted data point).
		' This can be changed by highlighting the Graph and
		' Data/Graph Type/Lines/Style.
		'
		TAB_Specs.SelectedIndex = 0

		' The curve and efficiency graphs get identical default style and line settings, so they
		' look consistent.
		SetDefaultGraphStyle(GRA_Curve)
		SetDefaultGraphLinesStyle(GRA_Curve, -1, 0)


        SetDefaultGraphStyle(GRA_Efficiency)
        SetDefaultGraphLinesStyle(GRA_Efficiency, -1, 0)

        FRM_Viscosity.Height = 202

        ' At complexity level 100 or above, design alerts, sizing, initial temperature and the
        ' design frame are hidden. Display and initial pressure frames both take the
        ' special-condition height of 85.
        If ComplexityLevel >= 100 Then

            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            FRM_SpecialCondition.Height = 85
            FRM_Display.Height = FRM_SpecialCondition.Height

            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False

            ' Pressure inputs move down 5 px, using space left by the hidden initial-temperature
            ' row.
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5

            FRM_InitialPressure.Height = FRM_Display.Height

            FRM_Design.Visible = False

            ' The icon frame is re-stacked 7 px under the initial pressure frame, replacing its
            ' earlier spot under the now-hidden design frame. For example, Top 200 puts it at 200
            ' + 85 + 7 = 292.
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7

        End If
		' Cleared only after every layout and Checked change above, so later user-driven events
		' see a fully arranged form.
		LoadFlag = False
	End Sub
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub CheckTransientOnTab()
        ' Sets TAB_Transient's icon by whether the first transient grid holds data that
        ' YDataVaries reports as varying. The grid is read only when the apply-transient frame's
        ' option value is 0, and the data set built for the check is discarded afterwards.
        Dim FirstTransData As CRawDataSet
        Dim FirstHasdata As Boolean
        Dim FirstTransTAB As C1.Win.C1Command.C1DockingTabPage

        'setup transient TAB
        FirstTransTAB = Me.TAB_Transient


        ' Any value other than 0 from GetOption counts as no transient, and the grid is not read
        ' at all.
        If GetOption(Me.FRM_ApplyTransient, -1) = 0 Then
            'create transient data from grid
            FirstTransData = New CRawDataSet
            With FirstTransData
                ' One Y group with unitless Y and X in preferred units entry 24 is loaded from the
                ' grid. FirstHasdata then takes the result of YDataVaries for that group.
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
                .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                FirstHasdata = .YDataVaries(1)
            End With

            ' The data set exists only for this check and is released straight after.
            FirstTransData = Nothing
        Else
            FirstHasdata = False 'not transient
        End If

        'check if 1st transient TAB has values
        FirstTransTAB.Text = Trim$(Me.TAB_Transient.Text)
        If FirstHasdata Then
            ' Index 1 shows the "has data" icon, and -1 selects no image.
            FirstTransTAB.ImageIndex = 1
        Else
            FirstTransTAB.ImageIndex = -1
        End If

        FirstTransTAB = Nothing

    End Sub
    ''' <summary>
    ''' Runs the cost manager dialog on junction slot JctObj(0) and copies the result back into
    ''' FormJctObj only on OK. On any other result the form's junction is left untouched.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        ' Wrapped in a dialog owner

        Dim res As System.Windows.Forms.DialogResult
        Dim frmp As CostApplyMgrForm

		' For when called from Junction Control Dialog (JCD), persist selections forward to CJctCommon object
		If CurrentJctIndex > 0 Then
			' When an existing junction is being edited, slot 0 is rebuilt from the form's working
			' copy so the dialog sees unsaved edits. Otherwise it uses whatever slot 0 already
			' holds.
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon()
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        frmp = New CostApplyMgrForm
        ' The dialog is pointed at junction index 0, the same slot filled above and read back
        ' below.
        frmp.SetupForm(objtypesEnum.objtypeJct, 0)

        res = frmp.ShowDialog(Me)

        If res = System.Windows.Forms.DialogResult.OK Then
            ' Copies back with the same mode 9 used going in, then refreshes the cost list from
            ' the updated junction.
            FormJctObj.CopyMeFrom(JctObj(0), 9)

            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here on
        ' every path.
        frmp.Dispose()
    End Sub
    Private Sub CHK_CheckValve_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_CheckValve.CheckStateChanged

        ' The close-velocity frame is enabled for Checked and for Indeterminate; only Unchecked
        ' disables it.
        EnableControlsInContainer(Me, FRM_CloseVelocity, CHK_CheckValve.CheckState <> System.Windows.Forms.CheckState.Unchecked, False, True)
        ' On checking, empty close-velocity and delta-pressure boxes default to "0", and existing
        ' values are kept. Unchecking leaves both texts as they are.
        If IsCheckBoxChecked(CHK_CheckValve) And Len(TXT_CloseVelocity.Text) = 0 Then
            TXT_CloseVelocity.Text = "0"
        End If
        If IsCheckBoxChecked(CHK_CheckValve) And Len(TXT_DeltaPressure.Text) = 0 Then
            TXT_DeltaPressure.Text = "0"
        End If

        ' Highlighting refreshes here only when HighlightOn is set, whereas the impeller handler
        ' below refreshes unconditionally.
        If HighlightOn Then ToggleHighlightTwice()

    End Sub
    Private Sub CHK_ImpellerRatio_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ImpellerRatio.CheckStateChanged
        ' Replaced the code with a call to a VB6 style Sub routine.

        If CHK_ImpellerRatio.CheckState = System.Windows.Forms.CheckState.Checked Then
            EnableControlsInContainer(Me, FRM_ImpellerRatio, True, False, True) 'This Fn includes making the options black.
            ' Every time the box is checked, the option group is reset to ratio-as-percent,
            ' discarding any earlier actual-diameter choice.
            ClearOptions(FRM_ImpellerRatio)
            OPT_ImpellerRatio_RatioAsPercent.Checked = True
            If Not (CMB_PumpConfig_Impeller.Visible) Then
                ' -- Tricky. We can only use actual impeller diameters if the pump can be configured.
                ' -- If we are not allowed to configure the pump, then the Option buttons would be invisible and there is NO way for the ratio to be calculated.
                OPT_ImpellerRatio_ActualImpeller.Enabled = False
            ElseIf Not (FormJctObj.JPump.ImpellerTrimOkToUse) Then
                ' -- Common case. User might have one impeller size, attempting to enter an actual diameter, which (correctly) invalidated the ratio and any potential values.
                ' -- When turning the check On, user cannot enter ACTUAL dia, forcing to enter a ratio, since we do not allow user to change configs while ImpellerTrimAsPercent.
                OPT_ImpellerRatio_ActualImpeller.Enabled = False
            Else
                OPT_ImpellerRatio_ActualImpeller.Enabled = True
                ' -- Grab the last-known units so they know what to type in.
                ' -- Note that impeller ratio can change any time the user selects a new config, if there are different impeller diam's in the configs.
                If Not (UnitsExist(Me.LBL_ImpellerTrimUnits.Text)) Then
                    ' Units are filled from the current configuration's impeller diameter units
                    ' only when the label does not already hold recognised units.
                    Me.LBL_ImpellerTrimUnits.Text = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).ImpellerDiaUnits
                End If
            End If
        Else
            ' Unchecking disables the frame and blanks both the ratio and trim text, so no stale
            ' value survives a later re-check.
            EnableControlsInContainer(Me, FRM_ImpellerRatio, False, False, True)
            TXT_ImpellerRatio.Text = ""
            TXT_ImpellerTrim.Text = ""
        End If

        ' Refreshes highlighting on both check and uncheck, without testing HighlightOn.
        ToggleHighlightTwice()

    End Sub
    Private Sub CHK_ModifyDensity_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ModifyDensity.CheckStateChanged
        ' Only the Checked state enables the density inputs and moves focus to the text box. Any
        ' other state disables them and blanks the text, while the units combo keeps its
        ' selection.
        If CHK_ModifyDensity.CheckState = System.Windows.Forms.CheckState.Checked Then
            LBL_Density.Enabled = True
            TXT_Density.Enabled = True
            CMB_DensityUnits.Enabled = True
            TXT_Density.Focus()
        Else
            LBL_Density.Enabled = False
            TXT_Density.Enabled = False
            TXT_Density.Text = ""
            CMB_DensityUnits.Enabled = False
        End If
    End Sub
End Class
