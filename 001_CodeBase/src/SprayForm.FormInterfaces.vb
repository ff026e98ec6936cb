' Exposes the spray form's controls and a few state values through three junction interfaces, so
' shared junction code can load, read and lay out this form without knowing its concrete type.
' Most getters hand back the form's own designer control, so whatever shared code does to it shows
' on screen. Where this form has no matching control, the getter builds a new, unparented control
' on every read, so settings made on it are not kept between reads. FormUsage hides the status tab
' for global edits. CheckTransientOnTab marks the transient tab with an icon, based on the
' apply-transient option and the first transient grid's data.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.ComponentModel
Imports C1.Win.C1Chart


Partial Friend Class SprayForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' The design-alert panel, its label, buttons and checked list are declared WithEvents so that
    ''' Handles clauses elsewhere in the partial class can bind to their events; no interface
    ''' property in this part returns any of them.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    ''' <summary>
    ''' Only other members of the partial class reach this checked list directly; nothing here hands
    ''' it to shared junction code.
    ''' </summary>
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Every getter in this pattern assigns to the property's own name, which in VB sets the return
    ''' value. Callers going through iCommonJunctionForm receive the live designer control, not a
    ''' copy, so changing its items or selection changes this form.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's name combo itself, so shared code that fills or reads the junction name
    ''' works on the control the user sees.
    ''' </summary>
    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property

    ''' <summary>
    ''' Pass-through to CurrentJctIndex with no range check. Any integer, including negatives, is
    ''' stored as given, so callers must supply a valid junction index.
    ''' </summary>
    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes go through the FormUsage property further down, not its backing field.
    ''' Setting usage through the interface therefore also runs that setter's tab-hiding step for
    ''' global edits.
    ''' </summary>
    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores and returns the string unchanged; Nothing or an empty string is kept as passed, with
    ''' no check that a file exists.
    ''' </summary>
    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = RawDataFileName
        End Get
        Set(ByVal Value As String)
            RawDataFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' The junction number text box is returned live, so text written by shared code appears in
    ''' this form's field.
    ''' </summary>
    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property

    ''' <summary>
    ''' Returns the live check box, so its Checked state is read and written on the visible control.
    ''' </summary>
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property

    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property

    ''' <summary>
    ''' This form has no matching control. A new CheckBox is made on every read, so Checked always
    ''' starts False, anything set on it is lost, and two reads give two different objects.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = New System.Windows.Forms.CheckBox()
        End Get
    End Property

    ''' <summary>
    ''' The unit combos from here on are the form's real controls, so unit lists filled by shared
    ''' code stay on the form.
    ''' </summary>
    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property

    ''' <summary>
    ''' Shared code sees the same combo the user picks the initial pressure unit from.
    ''' </summary>
    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            cCMB_InitialPressureUnits = CMB_InitialPressureUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            cCMB_InitialTemperatureUnits = CMB_InitialTemperatureUnits
        End Get
    End Property

    ''' <summary>
    ''' The icon group box is returned live, so enabling or hiding it through the interface affects
    ''' the visible frame.
    ''' </summary>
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
    ''' Returns TAB_Notes, so any shared code that works on the specifications tab through the
    ''' interface acts on this form's notes tab page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property

    ''' <summary>
    ''' Returned live; text shared code writes here is what the user later edits.
    ''' </summary>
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

    ''' <summary>
    ''' No outlet-elevation box exists here; a new TextBox with empty Text is made per read, so
    ''' values put in it are dropped.
    ''' </summary>
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = New System.Windows.Forms.TextBox()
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

    ''' <summary>
    ''' The head and pressure radio buttons are both real controls, so shared code can read which
    ''' way the initial pressure was entered.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            cOPT_InitialPressureHead = OPT_InitialPressure_Head
        End Get
    End Property

    ''' <summary>
    ''' Returns the form's pressure radio button; it is the counterpart of the head option above.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            cOPT_InitialPressurePressure = OPT_InitialPressure_Pressure
        End Get
    End Property

    ''' <summary>
    ''' Ignore and None map to real radio buttons on this form; the infinite-pipe option below does
    ''' not.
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
    ''' A new RadioButton per read: Checked is always False when read, and setting it does nothing
    ''' to the form.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    ''' <summary>
    ''' The None special condition maps to this form's own radio button.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            cOPT_SpecialCondition_None = OPT_SpecialCondition_None
        End Get
    End Property

    ''' <summary>
    ''' The first alternate special condition is this form's Closed option, so shared code treating
    ''' Alt1 as checked is testing OPT_SpecialCondition_Closed.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            cOPT_SpecialCondition_Alt1 = OPT_SpecialCondition_Closed
        End Get
    End Property

    ''' <summary>
    ''' There is no second alternate condition here; a fresh RadioButton is returned each time, so
    ''' it always reads unchecked.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            cOPT_SpecialCondition_Alt2 = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    ''' <summary>
    ''' The four base-area members all return newly made controls. Shared code that fills or reads
    ''' them sees empty, unchecked defaults, and nothing reaches this form.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = New AFTComboBox()
        End Get
    End Property

    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = New System.Windows.Forms.TextBox()
        End Get
    End Property

    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = New AFTComboBox()
        End Get
    End Property

    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = New System.Windows.Forms.TextBox()
        End Get
    End Property

    ''' <summary>
    ''' Has no Implements clause, so only code holding a SprayForm reference can reach it. Each read
    ''' returns a new empty Label.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            cLBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label()
        End Get
    End Property

    ''' <summary>
    ''' Implements the interface member but still returns a new Label per read, so text set on it is
    ''' not shown.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label()
        End Get
    End Property

    ''' <summary>
    ''' The constants button is returned live, so enabling or hiding it through the interface acts
    ''' on the form.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
        End Get
    End Property


    ''' <summary>
    ''' The loss text box and its label below are both live controls and can be relabelled or filled
    ''' by shared code.
    ''' </summary>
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
    ''' The iSpecWinCurveData members begin here. The chart returned is the form's own graph
    ''' control, so curves drawn through the interface appear on this form.
    ''' </summary>
    Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property

    ''' <summary>
    ''' Read-write, unlike the control getters. The setter stores whatever reference is passed,
    ''' including Nothing, and the getter returns that same reference.
    ''' </summary>
    Public Property cTempRawDataObj() As CodeBase.CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(value As CodeBase.CRawDataSet)
            TempRawDataObj = value

        End Set
    End Property

    ''' <summary>
    ''' The loss-model group box is returned live for shared code to show, hide or enable.
    ''' </summary>
    Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
        Get
            cFRM_LossModel = FRM_LossModel
        End Get
    End Property

    ''' <summary>
    ''' Returns the equation picture box itself, so an image assigned by shared code is displayed
    ''' here.
    ''' </summary>
    Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
        Get
            cIMG_Equation = IMG_Equation
        End Get
    End Property

    ''' <summary>
    ''' Text in this box is whatever the user or shared code has typed; no parsing or range check
    ''' happens in this getter.
    ''' </summary>
    Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
        Get
            cTXT_MaxAxisValue = TXT_MaxAxisValue
        End Get
    End Property

    ''' <summary>
    ''' The update-graph button is the form's real button, so shared code can enable it or hook it.
    ''' </summary>
    Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
        Get
            cBTN_UpdateGraph = BTN_UpdateGraph
        End Get
    End Property

    ''' <summary>
    ''' Read-only from the interface: callers get the FormJctObj reference but cannot replace it
    ''' through this property.
    ''' </summary>
    Public ReadOnly Property cFormJctObj() As CodeBase.CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj
        Get
            cFormJctObj = FormJctObj
        End Get
    End Property

    ''' <summary>
    ''' The constants grid is returned live, so rows written by shared code are the rows the user
    ''' sees.
    ''' </summary>
    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            cGRD_Constants = GRD_Constants
        End Get
    End Property

    Public ReadOnly Property cCMB_TransientModel() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            ' This form has no transient model combo. A fresh AFTComboBox is returned on each
            ' read, so any selection made on it is not kept.
            cCMB_TransientModel = New AFTComboBox()
        End Get
    End Property

    ''' <summary>
    ''' Returns the same control as cOPT_ApplyTransientNone above. Setting it through either
    ''' interface changes one shared radio button.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            cOPT_ApplyTransient_None = OPT_ApplyTransient_None
        End Get
    End Property

    ''' <summary>
    ''' Same control as cOPT_ApplyTransientIgnore, reached through the transient interface.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_Ignore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            cOPT_ApplyTransient_Ignore = OPT_ApplyTransient_Ignore
        End Get
    End Property

    ''' <summary>
    ''' No no-reflections option exists here; a new RadioButton is made per read and always reads
    ''' unchecked.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            cOPT_ApplyTransient_NoReflections = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    ''' <summary>
    ''' The four start-transient options from here down are the form's real radio buttons, so shared
    ''' code can read and set how the transient is triggered.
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

    ''' <summary>
    ''' Returns the form's dual-cyclic option; it sits in the same group as the time, single and
    ''' dual-sequential buttons.
    ''' </summary>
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
    ''' The first-event tab, panel, labels, combos and value box from here down are all live
    ''' controls. Shared code can relabel and fill them, and the user sees the result.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            cTAB_Event_FirstEvent = TAB_Event_FirstEvent
        End Get
    End Property

    ''' <summary>
    ''' The panel holding the first event's controls; shared code can enable or disable it as one
    ''' block.
    ''' </summary>
    Public ReadOnly Property cFRM_EventTab_First() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_EventTab_First
        Get
            cFRM_EventTab_First = FRM_EventTab_FirstEvent
        End Get
    End Property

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
    ''' The parameter combo is returned live, so the list shared code loads is the one the user
    ''' chooses from.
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

    ''' <summary>
    ''' Returns the event value text box unparsed; any conversion to a number is left to the caller.
    ''' </summary>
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

    ''' <summary>
    ''' The object and location combos for the first event are returned as the form's own controls.
    ''' </summary>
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
    ''' The second-event members mirror the first-event ones above, one for one, each returning the
    ''' form's own control.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_SecondEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_SecondEvent
        Get
            cTAB_Event_SecondEvent = TAB_Event_SecondEvent
        End Get
    End Property

    ''' <summary>
    ''' The panel holding the second event's controls, separate from the first event's panel.
    ''' </summary>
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

    ''' <summary>
    ''' Second-event parameter combo, live; its items are independent of the first event's combo.
    ''' </summary>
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

    ''' <summary>
    ''' Second-event value text, returned as typed with no parsing here.
    ''' </summary>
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
    ''' Absolute and relative transient options are real radio buttons on this form.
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
    ''' The first-transient tab, panel, data grid, buttons and repeat check box from here down are
    ''' all live controls.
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

    ''' <summary>
    ''' Returns the grid CheckTransientOnTab reads from, so rows that shared code writes here feed
    ''' the tab icon check.
    ''' </summary>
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

    ''' <summary>
    ''' The repeat check box is real, so its state persists on the form.
    ''' </summary>
    Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
        Get
            cCHK_RepeatTransient_FirstTransient = CHK_RepeatTransient_FirstTransient
        End Get
    End Property

    ''' <summary>
    ''' The second-transient members mirror the first-transient ones and return this form's own
    ''' controls.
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

    ''' <summary>
    ''' Second transient data grid, separate from the one CheckTransientOnTab reads.
    ''' </summary>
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
    ''' Every failure-transient member from here to the end of the interface block returns a newly
    ''' built control on each read. None is added to the form, and values set on them are lost.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            cOPT_AbsoluteTransientFailure_Absolute = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            cOPT_AbsoluteTransientFailure_Relative = New System.Windows.Forms.RadioButton()
        End Get
    End Property

    ''' <summary>
    ''' A new, empty docking tab page per read; it is not part of any tab control on this form.
    ''' </summary>
    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            cTAB_FailureTransientData_ClosingTransient = New C1.Win.C1Command.C1DockingTabPage()
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            cFRM_FailureTransientTab_ClosingTransient = New System.Windows.Forms.Panel()
        End Get
    End Property

    ''' <summary>
    ''' A new grid per read, so any rows read from it are the grid's defaults, not user data.
    ''' </summary>
    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            cGRD_FailureTransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            cBTN_EditFailureTransGrid_ClosingTransient = New System.Windows.Forms.Button()
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            cBTN_ShowFailureGraph_ClosingTransient = New System.Windows.Forms.Button()
        End Get
    End Property

    ''' <summary>
    ''' The opening-transient failure members repeat the closing ones: new, unattached controls each
    ''' time.
    ''' </summary>
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            cTAB_FailureTransientData_OpeningTransient = New C1.Win.C1Command.C1DockingTabPage()
        End Get
    End Property

    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            cFRM_FailureTransientTab_OpeningTransient = New System.Windows.Forms.Panel()
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            cGRD_FailureTransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            cBTN_EditFailureTransGrid_OpeningTransient = New System.Windows.Forms.Button()
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            cBTN_ShowFailureGraph_OpeningTransient = New System.Windows.Forms.Button()
        End Get
    End Property

    ''' <summary>
    ''' Holds the usage mode in mvarFormUsage. cFormUsage above routes through this property so both
    ''' entry points behave alike.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            'Purpose: Purpose is to provide an external interface to set the mvarFormUsage variable which
            '         indicates the useage for the data in this form
            'Inputs:  The value to put in mvarFormUsage
            'Outputs: Gets the form data object pointer
            FormUsage = mvarFormUsage

        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            'Purpose: Purpose is to provide an external interface to set the mvarFormUsage variable which
            '         indicates the useage for the data in this form
            'Inputs:  The value to put in mvarFormUsage
            'Outputs: Sets the form data object pointer
            mvarFormUsage = Value

            ' The status tab is only ever hidden here, never made visible again, so a later switch
            ' away from global edit leaves it hidden.
            If (mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit) Then
                TAB_Status.TabVisible = False
            End If

        End Set

    End Property


    ''' <summary>
    ''' Sets the transient tab's icon to show whether the first transient grid holds varying data.
    ''' The check is made only when the apply-transient option returns 0. For example, if GetOption
    ''' returns 0 and YDataVaries(1) is True, ImageIndex becomes 1. If GetOption returns 2, no grid
    ''' data is read and ImageIndex becomes -1.
    ''' </summary>
    Private Sub CheckTransientOnTab()

        ' Starts False by default and stays False on the non-zero option path; only the grid check
        ' can set it True.
        Dim TempYNone As Boolean
        Dim RawTransData As CRawDataSet
        ' Alias for TAB_Transient; both names refer to the same tab page object.
        Dim TabX As C1.Win.C1Command.C1DockingTabPage

        TabX = TAB_Transient

        ' Any result other than 0 skips the grid check entirely, so an option that is not 0 always
        ' ends with no tab icon.
        If GetOption((FRM_ApplyTransient), (-1)) <> 0 Then

            ' Explicitly False so the icon is cleared on this path.
            TempYNone = False

        Else
            'Empty Raw Data set
            RawTransData = New CRawDataSet

            ' A one-group data set is configured and filled from the first transient grid, then
            ' asked whether group 1's Y values vary. Only group 1 is used, and the second
            ' transient grid is never read.
            With RawTransData
                .ResetNumYGroups(1)
                ' X units use the preferred unit at index 29, which the trailing comment names as
                ' the preferred time output unit; Y is set unitless.
                .XUnits = ParameterData.PreferredUnits(29) 'PreferredTimeUnitOut
                .YUnits(1) = ("None")
                ' Copies the first transient grid into the data set after its units are set, so
                ' the transfer sees the set fully configured.
                Call .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1)
                ' This result alone decides the icon on this path.
                TempYNone = .YDataVaries(1)
            End With
            ' Drops the reference; the data set exists only for this one check.
            RawTransData = Nothing
        End If

        ' TabX and TAB_Transient are the same object, so this only strips leading and trailing
        ' spaces from the tab caption.
        TabX.Text = Trim(TAB_Transient.Text)

        If (TempYNone) Then
            ' Image 1 marks the tab when the check found varying Y data.
            TabX.ImageIndex = 1
        Else
            ' -1 sets no image index, so the tab shows no icon.
            TabX.ImageIndex = (-1)
        End If

    End Sub

End Class
