' Connects the pressure junction form to the shared junction-form interfaces, and lays out its
' sizing and transient tabs. Most interface properties return the form's own controls, so common
' code can read and set them. Controls the form lacks come back as Nothing, and some members build
' a fresh, detached control on every read. ArrangeForm hides or relabels tabs based on cost mode,
' sizing use, transient licensing and complexity level, then resizes the event frame so its bottom
' lines up with the transient data frame. CheckTransientOnTab copies the first transient grid into
' a temporary data set and sets the transient tab's image from whether that data varies.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
Imports CodeBase.JUNCTION

Partial Friend Class PressureJctForm
    Inherits System.Windows.Forms.Form
#Region "Interface for Non-member functions"
    Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform
    ''' <summary>
    ''' Each interface property below hands one of this form's controls to code that knows only
    ''' iCommonJunctionForm or iCommonJunctionTransientform, so shared routines can fill and read
    ''' any junction form the same way. Where a getter returns the form's own control, anything set
    ''' through it shows on this form at once and persists.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property
    ''' <summary>
    ''' Straight pass-through to CurrentJctIndex, so a caller writing through the interface changes
    ''' the same index the form's own code reads, with no range check here.
    ''' </summary>
    Public Property cCurrentJctIndex() As Integer Implements iCommonJunctionForm.cCurrentJctIndex
        Get
            cCurrentJctIndex = CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Goes through FormUsage rather than the backing field, so the interface member and the form's
    ''' own property always read and write the same mvarFormUsage value.
    ''' </summary>
    Public Property cFormUsage() As specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property
    ''' <summary>
    ''' Plain accessor over mvarFormUsage; any specwinUsageEnum value is stored as given, with no
    ''' check and no side effect on the form's controls.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter always yields an empty string and the setter discards its value, so a file name
    ''' assigned through the interface is not kept anywhere on this form.
    ''' </summary>
    Public Property cRawDataFileName() As String Implements iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property
    ''' <summary>
    ''' This form has no such checkbox, so the getter returns Nothing, and common code reaching it
    ''' through the interface must test for Nothing before use. The same holds for every getter
    ''' below whose body is Return Nothing.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
        Get
            cCMB_ElevationUnits = CMB_ElevationUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
        Get
            cCMB_IconSize = CMB_IconSize
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Not bound to either interface, so only callers holding a PressureJctForm reach it; it
    ''' returns the form's CJctCommon object itself, not a copy made here.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            cFormJCTObj = FormJctObj
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns TAB_Notes, so any interface caller that works on the specs tab page is in fact
    ''' working on the notes tab of this form.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' The None and Ignore buttons given here are the same controls the transient interface returns
    ''' further down, so both interfaces act on one pair of buttons.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            cOPT_ApplyTransientIgnore = OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            cOPT_ApplyTransientNone = OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' Returns OPT_ApplyTransient_NoReflections, which ArrangeForm hides. The transient interface's
    ''' cOPT_ApplyTransient_NoReflections returns a new button instead, so these two members do not
    ''' lead to the same control.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            cOPT_ApplyTransientInfinitePipe = OPT_ApplyTransient_NoReflections
        End Get
    End Property
    ''' <summary>
    ''' Each read builds a new RadioButton that is never placed on the form. Callers never get
    ''' Nothing, but whatever they set on it is not shown, and it is gone by the next read because
    ''' no two reads return the same object.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_BaseArea
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Carries no Implements clause, so it is reachable only through the form's own type; it
    ''' returns Nothing like the other absent controls.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements iCommonJunctionForm.cBTN_Constants
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Loss
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_Loss
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' A new AFTComboBox on every read, so a transient model listed or chosen through the interface
    ''' never reaches this form or its saved data.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel() As AFTComboBox Implements iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Return New AFTComboBox
        End Get
    End Property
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
    ''' Unlike cOPT_ApplyTransientInfinitePipe above, this gives a detached new button, so checking
    ''' it through the transient interface does not change the hidden no-reflections option on the
    ''' form.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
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
    ''' First-event and second-event members map one to one onto two parallel control sets;
    ''' ArrangeForm tags their tab pages with the blue and green flag images so the user can tell
    ''' them apart.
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
    ''' <summary>
    ''' This first transient grid is the one CheckTransientOnTab reads to decide whether the
    ''' transient tab shows an image.
    ''' </summary>
    Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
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
    Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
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
    ''' Every failure-transient member from here down returns a newly built control, so code that
    ''' fills failure grids or wires graph buttons through the interface works on objects this form
    ''' never displays.
    ''' </summary>
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
        Get
            Return New C1.Win.C1Command.C1DockingTabPage
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
        Get
            Return New System.Windows.Forms.Panel
        End Get
    End Property
    Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
        Get
            Return New C1FlexGridClassic
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property
    Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As C1.Win.C1Command.C1DockingTabPage Implements iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
        Get
            Return New C1.Win.C1Command.C1DockingTabPage
        End Get
    End Property
    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Return New System.Windows.Forms.Panel
        End Get
    End Property
    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1FlexGridClassic Implements iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Return New C1FlexGridClassic
        End Get
    End Property
    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property
    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Design-alert controls are declared WithEvents so that handlers written with Handles clauses
    ''' attach to whichever control instance is assigned to these fields.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Called to set up the form's layout. It applies common styles first, then decides tab
    ''' visibility, and finally moves and resizes the transient frames. SetFormStyles runs before
    ''' the size changes below, so those changes are not overwritten by the styling pass.
    ''' </summary>
    Private Sub ArrangeForm()
        'Adjusts form layout based on what's visible in the current specwinCase.
        'If frames are hidden, we need to move up the sub-frames and change the window size
        Dim zeroBased As Integer

        'Format the sub-frames for use in the formatting routines
        CommonControls.SetFormStyles(Me, 0)

        CMB_ElevDeltaUnits.Visible = False  'delta list box deleted

        ' The sizing tab stays only when no automated sizing is used and the cost mode is full
        ' cost. In that case it is relabeled as a cost report and the include-all option is
        ' hidden. In any other cost mode it is removed. When sizing is in use, neither branch runs
        ' and the tab keeps its default labels.
        If Not IsAutomatedSizingUsedAny() Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' Takes 20 pixels off the frame's height to close the space left by the hidden
                ' include-all option.
                FRM_Sizing.Height = FRM_Sizing.Height - 20   'shorten the frame
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If
        End If
        ' Sets a single tab stop at 50 in the cost list so its text columns line up; the helper's
        ' return value is only stored in zeroBased.
        zeroBased = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})
        ' First-event and first-transient tabs get the blue flag, and second ones the green flag,
        ' so each event tab matches its transient data tab by colour.
        TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green

        TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green
        ' Without XTSEnabled the whole transient tab is hidden, though its controls are still set
        ' up below, so the interface getters keep returning real controls.
        If Not XTSEnabled Then
            TAB_Transient.TabVisible = False
        End If
        ' Hides the no-reflections option and its label, so that choice cannot be made from this
        ' form.
        OPT_ApplyTransient_NoReflections.Visible = False
        LBL_InfinitePipe.Visible = False

        'moving layout
        FRM_Periodic.Visible = False
        CHK_Periodic.Visible = False
        ' The apply-transient frame takes the event frame's width and a fixed height of 63, then
        ' the event frame is placed 8 below it. FRM_Event.Top must be set before the next two
        ' lines, because both heights are computed from it.
        FRM_ApplyTransient.Width = FRM_Event.Width
        FRM_ApplyTransient.Height = 63
        FRM_Event.Top = FRM_ApplyTransient.Top + FRM_ApplyTransient.Height + 8
        ' Makes the event frame end where the transient data frame ends. For example,
        ' FRM_ApplyTransient.Top 10 gives FRM_Event.Top 81; with FRM_TransientData at Top 10 and
        ' Height 300, the height is 300 - 71 = 229, so the bottom is 81 + 229 = 310 = 10 + 300.
        FRM_Event.Height = FRM_TransientData.Height - (FRM_Event.Top - FRM_TransientData.Top)
        ' Lines up the bottom of the event tab with the bottom of the transient data tab in form
        ' coordinates, adding each frame's top to its tab's top. Continuing the example with both
        ' tab tops at 20 and TAB_TransientData.Height 260: 10 + 20 + 260 - 81 - 20 = 189, and 81 +
        ' 20 + 189 = 290 = 10 + 20 + 260.
        TAB_Event.Height = FRM_TransientData.Top + TAB_TransientData.Top + TAB_TransientData.Height - FRM_Event.Top - TAB_Event.Top

        ' At complexity level 100 or more, design alerts, sizing and the design frame are hidden.
        ' Because this runs after the cost-mode block, the sizing tab is hidden here even when
        ' full-cost mode kept it.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            FRM_Design.Visible = False
            ' Moves the icon frame up to the display frame's top position, taking the place of the
            ' hidden design frame.
            FRM_Icon.Top = FRM_Display.Top
        End If

        ' The form always opens on the pressure model tab, whatever tab was last chosen in the
        ' designer.
        TAB_Specs.SelectedTab = TAB_PressureModel
    End Sub

    ''' <summary>
    ''' Decides the transient tab's image. Only when the apply-transient group reports option index
    ''' 0 is the first transient grid checked; for any other index FoundData keeps its default of
    ''' False and the image is cleared. Call it after the grid or the option changes so the tab
    ''' stays in step.
    ''' </summary>
    Private Sub CheckTransientOnTab()
        Dim FoundData As Boolean
        Dim RawDataSet As CRawDataSet
        Dim JctTransient As C1.Win.C1Command.C1DockingTabPage

        'set the transient tab caption
        JctTransient = TAB_Transient
        ' GetOption is given -1 as its second argument; any result other than 0 skips the grid
        ' check.
        If CommonControls.GetOption(FRM_ApplyTransient, -1) = 0 Then
            RawDataSet = New CRawDataSet
            With RawDataSet
                ' A temporary data set with one Y group: X in the preferred units at entry 24 and
                ' Y unitless, so the grid values are taken as they are, with no unit conversion.
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)  'time
                .YUnits(1) = "None"
                ' Copies the first transient grid into group 1, and what YDataVaries reports for
                ' that group decides the image. An empty or flat grid leaves the tab without an
                ' image.
                .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                FoundData = .YDataVaries(1)
            End With
            ' The data set is only a scratch object for this test and is dropped once FoundData is
            ' known.
            RawDataSet = Nothing
        End If

        ' JctTransient refers to TAB_Transient itself, so this line only trims spaces from the
        ' tab's own caption.
        JctTransient.Text = Trim(TAB_Transient.Text)
        ' For example, grid Y values 5, 5, 5 should not count as varying and clear the image
        ' (index -1), while 0 then 10 gives image index 1 as a marker that transient data is
        ' present.
        If FoundData Then
            JctTransient.ImageIndex = 1
        Else
            JctTransient.ImageIndex = -1
        End If

        JctTransient = Nothing
    End Sub
End Class
