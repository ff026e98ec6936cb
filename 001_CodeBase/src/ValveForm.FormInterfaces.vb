' Exposes this valve editing form's own controls to shared junction code through four JUNCTION
' interfaces, and adds the valve-specific load, autofill and menu routines. Most interface
' properties return a reference to a live control, so shared code that changes it changes what the
' user sees. Some members return a new detached control on every read instead, so writes to them
' are not kept. SetFormObj creates the temporary CJctCommon that FormJctObj holds.
' LoadDataFromCustomObj fills that object and TempRawDataObj from a custom junction and then calls
' Load_ValveData to refresh the controls, with LoadFlag held True throughout.
' BTN_AutofillGrid_Click writes evenly spaced open-percent values into GRD_PctOpen, always ending
' at 100.
#Region "Imports"
Imports System.Math
#End Region

Partial Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization

#Region " iSpecWinGeneral Properties "
    ''' <summary>
    ''' Each getter in this region returns the form's actual control, not a copy, so code working
    ''' through iCommonJunctionForm reads and edits the same text, selection and visibility the user
    ''' sees.
    ''' </summary>
    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            ' Assigning to the property name sets the getter's return value; this VB pattern is
            ' used by every property in the file.
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property
    ''' <summary>
    ''' The interface asks for a specs tab, but this form answers with TAB_Notes, so shared code
    ''' that shows, hides or selects the specs tab acts on the notes page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property
#End Region
#Region " iSpecWinJCTTransient Properties"
    ''' <summary>
    ''' The two initial-pressure options are returned as the form's real radio buttons, so shared
    ''' code can read or set which of head and pressure is chosen.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property
    ''' <summary>
    ''' Ignore and None map to the form's own buttons, so the choice made here is the one shared
    ''' transient code reads back.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' A new RadioButton is built on every read and is never added to the form. It starts
    ''' unchecked, and anything set on it is lost at the next read, so callers always find this
    ''' option off.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property
    ''' <summary>
    ''' Alt1 is backed by OPT_SpecialCondition_Closed, so shared code that handles the first
    ''' alternate special condition is working with the Closed option.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = OPT_SpecialCondition_Closed
        End Get
    End Property
    ''' <summary>
    ''' Same detached pattern: a fresh, unchecked RadioButton on each read, with nothing written to
    ''' it retained.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New RadioButton
        End Get
    End Property
#End Region
#Region " iSpecWinOptimization Properties"
    ''' <summary>
    ''' The base-area combo, user value, units and computed text box are all live form controls, so
    ''' shared optimization code can fill and read them directly.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property
    ''' <summary>
    ''' This public property carries no Implements clause. Interface callers reach the same label
    ''' through the private iSpecWinOptimization_cLBL_ConnectedPipe_Upstream property further down.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property
#End Region
#Region " iSpecWinCurveData Properties"
    ''' <summary>
    ''' The loss-constants button and the loss text and label are live controls that shared
    ''' curve-data code can enable, fill or relabel.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property
    ''' <summary>
    ''' The chart is returned by reference, so curve code that plots into it draws on the form
    ''' itself.
    ''' </summary>
    Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property
    ''' <summary>
    ''' This property is read/write. Its setter replaces the form's TempRawDataObj field, which is
    ''' the same field LoadDataFromCustomObj recreates, so whichever assignment runs last decides
    ''' the raw data the form holds.
    ''' </summary>
    Public Property cTempRawDataObj() As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(ByVal cb As CRawDataSet)
            TempRawDataObj = cb
        End Set
    End Property
    Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property
    Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property
    Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            cTXT_MaxAxisValue = TXT_MaxAxisValue
        End Get
    End Property
    Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            cBTN_UpdateGraph = BTN_UpdateGraph
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Returns whatever object FormJctObj holds at the time of the call. After SetFormObj runs,
    ''' that is the newly built temporary valve object.
    ''' </summary>
    Public ReadOnly Property cFormJctObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property
    ''' <summary>
    ''' Both constants grids are passed by reference, so rows and cells that shared code writes stay
    ''' on the form.
    ''' </summary>
    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property
    Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            cGRD_LossMultiplier = GRD_LossMultiplier
        End Get
    End Property
    ''' <summary>
    ''' The setter only swaps the field reference. Nothing in this property adds the new combo to
    ''' the form's controls or removes the old one.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            cCMB_MultiplierDiameterUnits = CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal Value As AFTComboBox)
            CMB_MultiplierDiameterUnits = Value
        End Set
    End Property
    ''' <summary>
    ''' As with the units combo, the setter rebinds the field and does not touch the form's control
    ''' collection.
    ''' </summary>
    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            cLBL_OptionalColor = LBL_OptionalColor
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_OptionalColor = Value
        End Set
    End Property
    ''' <summary>
    ''' VB lets a Private member implement an interface member. This property can therefore be
    ''' reached only through an iSpecWinOptimization reference, and its setter rebinds the same
    ''' field the public read-only property above returns.
    ''' </summary>
    Private Property iSpecWinOptimization_cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            iSpecWinOptimization_cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_ConnectedPipe_Upstream = Value
        End Set
    End Property

#Region " iCommonJunctionTransientform Properties"
    ''' <summary>
    ''' A new AFTComboBox is created on each read and is never placed on the form, so any items or
    ''' selection written to it are gone by the next read.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            cCMB_TransientModel = New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransient_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            cOPT_ApplyTransient_None = OPT_ApplyTransient_None
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransient_Ignore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            cOPT_ApplyTransient_Ignore = OPT_ApplyTransient_Ignore
        End Get
    End Property
    ''' <summary>
    ''' A fresh, unchecked RadioButton is returned on every read; this form supplies no live
    ''' no-reflections option.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            cOPT_ApplyTransient_NoReflections = New RadioButton
        End Get
    End Property
    ''' <summary>
    ''' The four start-transient options each map one-to-one to a live radio button on the form.
    ''' </summary>
    Public ReadOnly Property cOPT_StartTransient_Time() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            cOPT_StartTransient_Time = OPT_StartTransient_Time
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_Single() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            cOPT_StartTransient_Single = OPT_StartTransient_Single
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_DualCyclic() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            cOPT_StartTransient_DualCyclic = OPT_StartTransient_DualCyclic
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_DualSequential() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            cOPT_StartTransient_DualSequential = OPT_StartTransient_DualSequential
        End Get
    End Property
    ''' <summary>
    ''' These are the first event's tab, panel, labels and combos. The second-event block below
    ''' mirrors this set control for control, so adding or renaming a control on one side needs the
    ''' matching change on the other.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            cTAB_Event_FirstEvent = TAB_Event_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cFRM_EventTab_First() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            cFRM_EventTab_First = FRM_EventTab_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The labels are returned live, so shared code can rewrite their captions or hide them.
    ''' </summary>
    Public ReadOnly Property cLBL_EventParameter_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_FirstEvent
        Get
            cLBL_EventParameter_FirstEvent = LBL_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_FirstEvent
        Get
            cLBL_Operator_FirstEvent = LBL_Operator_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_FirstEvent
        Get
            cLBL_EventValue_FirstEvent = LBL_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_FirstEvent
        Get
            cLBL_EventFirstObject_FirstEvent = LBL_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_FirstEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_FirstEvent
        Get
            cLBL_EventSecondObject_FirstEvent = LBL_EventSecondObject_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' The event combos and value box are returned live, so shared code can fill their lists and
    ''' read what the user selected.
    ''' </summary>
    Public ReadOnly Property cCMB_EventParameter_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_FirstEvent
        Get
            cCMB_EventParameter_FirstEvent = CMB_EventParameter_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_FirstEvent
        Get
            cCMB_EventOperator_FirstEvent = CMB_EventOperator_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cTXT_EventValue_FirstEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_FirstEvent
        Get
            cTXT_EventValue_FirstEvent = TXT_EventValue_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_FirstEvent
        Get
            cCMB_EventValueUnits_FirstEvent = CMB_EventValueUnits_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_FirstEvent
        Get
            cCMB_EventFirstObject_FirstEvent = CMB_EventFirstObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_FirstEvent
        Get
            cCMB_EventFirstLocation_FirstEvent = CMB_EventFirstLocation_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondObject_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_FirstEvent
        Get
            cCMB_EventSecondObject_FirstEvent = CMB_EventSecondObject_FirstEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_FirstEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_FirstEvent
        Get
            cCMB_EventSecondLocation_FirstEvent = CMB_EventSecondLocation_FirstEvent
        End Get
    End Property
    ''' <summary>
    ''' This is the second-event counterpart of the first-event set above, backed by the form's
    ''' *_SecondEvent controls.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            cTAB_Event_SecondEvent = TAB_Event_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cFRM_EventTab_Second() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_Second
        Get
            cFRM_EventTab_Second = FRM_EventTab_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventParameter_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventParameter_SecondEvent
        Get
            cLBL_EventParameter_SecondEvent = LBL_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_Operator_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_Operator_SecondEvent
        Get
            cLBL_Operator_SecondEvent = LBL_Operator_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventValue_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventValue_SecondEvent
        Get
            cLBL_EventValue_SecondEvent = LBL_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventFirstObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventFirstObject_SecondEvent
        Get
            cLBL_EventFirstObject_SecondEvent = LBL_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cLBL_EventSecondObject_SecondEvent() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionTransientform.cLBL_EventSecondObject_SecondEvent
        Get
            cLBL_EventSecondObject_SecondEvent = LBL_EventSecondObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventParameter_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventParameter_SecondEvent
        Get
            cCMB_EventParameter_SecondEvent = CMB_EventParameter_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventOperator_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventOperator_SecondEvent
        Get
            cCMB_EventOperator_SecondEvent = CMB_EventOperator_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cTXT_EventValue_SecondEvent() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionTransientform.cTXT_EventValue_SecondEvent
        Get
            cTXT_EventValue_SecondEvent = TXT_EventValue_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventValueUnits_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventValueUnits_SecondEvent
        Get
            cCMB_EventValueUnits_SecondEvent = CMB_EventValueUnits_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstObject_SecondEvent
        Get
            cCMB_EventFirstObject_SecondEvent = CMB_EventFirstObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventFirstLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventFirstLocation_SecondEvent
        Get
            cCMB_EventFirstLocation_SecondEvent = CMB_EventFirstLocation_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondObject_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondObject_SecondEvent
        Get
            cCMB_EventSecondObject_SecondEvent = CMB_EventSecondObject_SecondEvent
        End Get
    End Property
    Public ReadOnly Property cCMB_EventSecondLocation_SecondEvent() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_EventSecondLocation_SecondEvent
        Get
            cCMB_EventSecondLocation_SecondEvent = CMB_EventSecondLocation_SecondEvent
        End Get
    End Property
    ''' <summary>
    ''' The absolute and relative options are live, so the choice made on the form is what shared
    ''' transient code reads.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransient_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Absolute
        Get
            cOPT_AbsoluteTransient_Absolute = OPT_AbsoluteTransient_Absolute
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransient_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransient_Relative
        Get
            cOPT_AbsoluteTransient_Relative = OPT_AbsoluteTransient_Relative
        End Get
    End Property
    ''' <summary>
    ''' The first transient's tab, panel, data grid, edit and graph buttons and repeat check box are
    ''' all live form controls.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_FirstTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
        Get
            cTAB_TransientData_FirstTransient = TAB_TransientData_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cFRM_TransientTab_FirstTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
        Get
            cFRM_TransientTab_FirstTransient = FRM_TransientTab_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
        Get
            cGRD_TransientData_FirstTransient = GRD_TransientData_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
        Get
            cBTN_EditTransGrid_FirstTransient = BTN_EditTransGrid_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
        Get
            cBTN_ShowGraph_FirstTransient = BTN_ShowGraph_FirstTransient
        End Get
    End Property
    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            cCHK_RepeatTransient_FirstTransient = CHK_RepeatTransient_FirstTransient
        End Get
    End Property
    ''' <summary>
    ''' This is the second-transient counterpart of the first-transient set, backed by the
    ''' *_SecondTransient controls.
    ''' </summary>
    Public ReadOnly Property cTAB_TransientData_SecondTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
        Get
            cTAB_TransientData_SecondTransient = TAB_TransientData_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cFRM_TransientTab_SecondTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
        Get
            cFRM_TransientTab_SecondTransient = FRM_TransientTab_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
        Get
            cGRD_TransientData_SecondTransient = GRD_TransientData_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
        Get
            cBTN_EditTransGrid_SecondTransient = BTN_EditTransGrid_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
        Get
            cBTN_ShowGraph_SecondTransient = BTN_ShowGraph_SecondTransient
        End Get
    End Property
    Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
        Get
            cCHK_RepeatTransient_SecondTransient = CHK_RepeatTransient_SecondTransient
        End Get
    End Property
    ''' <summary>
    ''' From here to the end of the region, every getter builds a new control that is never added to
    ''' the form. Grids come back with default settings, and anything written to these controls is
    ''' lost at the next read.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            cOPT_AbsoluteTransientFailure_Absolute = New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            cOPT_AbsoluteTransientFailure_Relative = New RadioButton
        End Get
    End Property
    ''' <summary>
    ''' The failure-transient tab, panel and grid for closing, and for opening below, are all
    ''' detached new objects, so shared code can configure them without affecting this form.
    ''' </summary>
    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            cTAB_FailureTransientData_ClosingTransient = New C1.Win.C1Command.C1DockingTabPage
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            cFRM_FailureTransientTab_ClosingTransient = New Panel
        End Get
    End Property
    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            cGRD_FailureTransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            cBTN_EditFailureTransGrid_ClosingTransient = New Button
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            cBTN_ShowFailureGraph_ClosingTransient = New Button
        End Get
    End Property
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            cTAB_FailureTransientData_OpeningTransient = New C1.Win.C1Command.C1DockingTabPage
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            cFRM_FailureTransientTab_OpeningTransient = New Panel
        End Get
    End Property
    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            cGRD_FailureTransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            cBTN_EditFailureTransGrid_OpeningTransient = New Button
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            cBTN_ShowFailureGraph_OpeningTransient = New Button
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The usage mode is stored in mvarFormUsage, and the setter can also change the layout.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value
            ' Only the global-edit value hides TAB_Status. Setting any other value later does not
            ' show the tab again.
            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gives the form a new temporary valve junction object and replaces whatever object FormJctObj
    ''' held before.
    ''' </summary>
    Private Sub SetFormObj()
        Dim Myindex As Integer

        ' The old reference is cleared and a new object is created, so no earlier state is carried
        ' over into the new object.
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        Myindex = 8 'valve
        FormJctObj.InitializeJctType(Myindex)
        ' The object is flagged as temporary only after InitializeJctType has run on it.
        FormJctObj.ThisIsATempObj = True
    End Sub
    ''' <summary>
    ''' Switches the form to view-only by hiding OK, turning Cancel into Close, and disabling the
    ''' jump, same-as and custom-list controls.
    ''' </summary>
    Private Sub SetupReadOnly()
        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"

        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        CMB_CustomList.Enabled = False
        LBL_CustomList.Enabled = False
        ' The read-only label moves to the exact spot the hidden OK button occupied, so it fills
        ' that place in the button row.
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub
#Region " Load Data From Custom Object "
    ''' <summary>
    ''' Copies custom junction CustomIndex from COMPDATA into FormJctObj and, if that custom
    ''' junction has raw data, into a new TempRawDataObj, then refreshes the controls. CustomIndex
    ''' is passed ByRef but is not changed here.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        Dim StartPosition As Integer
        Dim strDataSetData As String
        Dim dummy As Integer
        Dim strtdummy As String = ""

        ' Errors are skipped only in EXE mode. Outside EXE mode, an error goes back to the caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' LoadFlag stays True from before the first copy until after Load_ValveData has filled the
        ' controls.
        LoadFlag = True
        With COMPDATA.CustomJctObj(CustomIndex)
            ' SetUpCustomData is called before the copies, and UnloadCustomData is called once
            ' they are done, so every read of the custom object happens between the two calls. The
            ' dummy and strtdummy arguments are not used afterwards.
            .SetUpCustomData(dummy, strtdummy)
            ' The custom object's internals are copied first and the name is copied separately;
            ' the optimization and transient transfers then run on the updated FormJctObj.
            FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
            FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName
            TransferOptimizationData()
            TransferTransientData()

            ' Only raw data set 1 is checked and copied. If it has no raw data, TempRawDataObj
            ' keeps its previous value and RawDataFileName is not changed.
            If .IsThereRawData(1) = True Then
                ' The previous raw data object is discarded rather than merged with the new data.
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"
                'This handles DataSetData only
                strDataSetData = COMPDATA.CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData(True)
                ' Parsing starts at the first character of the built string.
                StartPosition = 1
                TempRawDataObj.ParseDataSetData(strDataSetData, StartPosition, True)
                ' The file name on FormJctObj and the RefKey on the new raw data object are both
                ' set to the literal "None".
                TempRawDataObj.RefKey = "None"
            End If

            .UnloadCustomData()
        End With

        ' The controls are refreshed only after both FormJctObj and TempRawDataObj have been
        ' filled.
        Load_ValveData()
        LoadFlag = False

        ' The highlight toggle runs after LoadFlag is cleared, so it works on the freshly loaded
        ' values.
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If
    End Sub

#End Region
#Region " Autofill Grid "

    ''' <summary>
    ''' Writes evenly spaced open-percent values down column 1 of GRD_PctOpen, starting at 0 and
    ''' ending at 100, then sets row 1 of columns 2 and 3 to 0.
    ''' </summary>
    Private Sub BTN_AutofillGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AutofillGrid.Click
        Dim I As Integer
        Dim WarningString As String
        Dim increment As Integer
        'PROGRAMMER'S NOTE: The numeric value in every row is an increment
        'value for autofilling the rows in each column.
        Dim status As MsgBoxResult

        Dim IsValid As Boolean = False
        ' IsValid is not checked afterwards. Only the returned number decides whether the
        ' increment is accepted, and any value from 1 to 100 passes.
        increment = CInteger(CMB_AutofillGrid.Text, IsValid)
        If increment <= 0 Then
            WarningString = "Increment values must be greater than zero."
        ElseIf increment > 100 Then 'we can only fill the grid for 100%
            WarningString = "Increment values cannot be greater than 100."
        End If
        ' WarningString is never set when the increment is in range, and Len of an unset string is
        ' 0, so execution continues.
        If Len(WarningString) > 0 Then
            MsgBox(WarningString, MsgBoxStyle.Exclamation, AFTAppName)
            With CMB_AutofillGrid
                If .Visible = True And .Enabled = True Then
                    .Focus()
                End If
            End With
            Exit Sub
        End If
        ' The local variable is just another reference to GRD_PctOpen, so every change below is
        ' made on the form's grid.
        Dim OpenPctGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = GRD_PctOpen
        Dim IsData As Boolean = False
        ' Column 1 is scanned from row 1 down, with row 0 skipped; the scan stops at the first
        ' non-empty cell.
        For I = 1 To OpenPctGrid.Rows - 1
            If Len(OpenPctGrid.TextMatrix(I, 1)) <> 0 Then
                IsData = True
                Exit For
            End If
        Next

        ' The prompt appears only when data exists. Choosing Cancel leaves the grid exactly as it
        ' was.
        If IsData Then
            WarningString = "Overwrite existing percentage data?"
            status = MsgBox(WarningString, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, AFTAppName)
            If status = MsgBoxResult.Cancel Then Exit Sub
        End If

        'PROGRAMMER'S NOTE: The numeric value in every row is an increment
        'value for autofilling the rows in each column.

        'Setup grid to fill out increments. Resets every time grid is completed.
        'Clear previous data first
        OpenPctGrid.Select(1, 1, OpenPctGrid.Rows - 1, 1)
        ' Only the text of column 1, rows 1 and below, is cleared. Columns 2 and 3 keep their old
        ' values except for the row 1 cells set below.
        OpenPctGrid.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearSelection, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)

        'Start the increments at 0 and end with 100.
        'Start by assuming that the grid does not start with 0.
        'fill out until the I row cell contains the largest incremented number that does not exceed 100.
        Dim incrementNum As Integer = 0
        ' J is the next grid row to write and starts at row 1, just after row 0.
        Dim J As Integer = 1
        ' With increment 30, rows 1 to 4 get 0, 30, 60 and 90; the loop stops when incrementNum
        ' reaches 120, leaving J at 5. The loop writes floor(100 / increment) + 1 rows.
        While (incrementNum <= 100)
            OpenPctGrid.TextMatrix(J, 1) = ToSTR(incrementNum)
            J = J + 1
            incrementNum = incrementNum + increment
        End While

        'LAST ROW MUST ALWAYS BE "100"
        Dim curLastPct As String
        'Get the value of the last cell
        curLastPct = OpenPctGrid.TextMatrix(J - 1, 1)

        'If the last cell is not equal to 100 fill that cell with "100"
        IsValid = False
        Dim IsFound As Boolean = False
        ' If 100 is not a multiple of the increment, one more row gets 100. With increment 30 the
        ' last value is 90, so row 5 gets "100". With increment 25 the last value is already 100,
        ' and no row is added.
        If CSingle(curLastPct, IsValid, IsFound) <> 100 Then
            OpenPctGrid.TextMatrix(J, 1) = "100"
        End If
        ' Row 1 holds the 0 percent value, and columns 2 and 3 of that row are set to 0.
        OpenPctGrid.TextMatrix(1, 2) = "0"
        OpenPctGrid.TextMatrix(1, 3) = "0"
        ' The grid scrolls back to the top, and the cursor goes to row 2, column 2, the first cell
        ' not already filled by the code.
        OpenPctGrid.TopRow = 1
        OpenPctGrid.Select(2, 2)

    End Sub

#End Region
#Region " Misc Sub Procedures "

    ''' <summary>
    ''' Opens the shared mEditGrid menu for the percent-open grid, with only the Cv versus
    ''' percent-open item showing and the two time-based items hidden.
    ''' </summary>
    Private Sub BTN_EditPctOpenGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditPctOpenGrid.Click
        mAddTime.Visible = False
        mCvVsTime.Visible = False
        mCvVsOpenPct.Visible = True
        ' Passing the button's height as the Y offset makes the menu drop down from the button's
        ' lower-left corner.
        mEditGrid.Show(Sender, 0, CType(Sender, System.Windows.Forms.Button).Height)
    End Sub

#End Region


End Class
