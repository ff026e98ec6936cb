' Exposes the pump form's controls and state to shared junction code through three interfaces, so
' generic junction routines can read and set name, elevation, initial-condition, icon,
' special-condition and transient controls without knowing the concrete form. Most members are
' read-only properties that hand back a control field of this form. The two read-write properties
' pass values straight through to the form's CurrentJctIndex and FormUsage fields, so shared code
' and the form work on the same state. Several members instead create a new control on each read,
' and cRawDataFileName stores nothing, so values written through those members are not kept.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports STRINGS = CodeBase.CTranslation

Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Radio buttons for the derating method choice. WithEvents lets handlers declared with Handles
    ''' in other parts of this partial class attach to them, and assigning a different control to
    ''' the field moves those handlers to it.
    ''' </summary>
    Public WithEvents OPT_DeratingMethod_User As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DeratingMethod_Warman As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Three radio buttons for how rated conditions are defined. Being WithEvents fields, any
    ''' Handles-bound handlers in the class follow the control held by each field.
    ''' </summary>
    Public WithEvents OPT_RatedConditions_BEP As System.Windows.Forms.RadioButton
    Public WithEvents OPT_RatedConditions_SteadyState As System.Windows.Forms.RadioButton
    Public WithEvents OPT_RatedConditions_FourQuadInSteady As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Picture box and button pairs for the four-quadrant comparison, one pair declared for each of
    ''' two tabs and distinguished by the _SecondTab suffix.
    ''' </summary>
    Public WithEvents PIC_Compare4QuadImage As System.Windows.Forms.PictureBox
    Public WithEvents BTN_Compare4Quad As System.Windows.Forms.Button
    Public WithEvents PIC_Compare4QuadImage_SecondTab As System.Windows.Forms.PictureBox
    Public WithEvents BTN_Compare4Quad_SecondTab As System.Windows.Forms.Button
    ''' <summary>
    ''' Submerged temperature entry: a value text box, a units combo and its label, kept together so
    ''' the value is read with the unit chosen beside it.
    ''' </summary>
    Public WithEvents TXT_SubmergedTemperature As System.Windows.Forms.TextBox
    Public WithEvents CMB_SubmergedTemperatureUnits As AFTComboBox
    Public WithEvents LBL_SubmergedTemperature As System.Windows.Forms.Label
    ''' <summary>
    ''' Design alert controls: a panel holding a checked list of alerts and the buttons that act on
    ''' that list.
    ''' </summary>
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox
    Public WithEvents OPT_Type_FixedCompressionRatio As System.Windows.Forms.RadioButton
    Public WithEvents LBL_MinSpeed As System.Windows.Forms.Label
    Public WithEvents TXT_MinSpeed As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Piping group box and its combo for choosing the group this pump belongs to.
    ''' </summary>
    Public WithEvents FRM_PipingGroup As System.Windows.Forms.GroupBox
    Public WithEvents CMB_PipingGroup As AFTComboBox
    ''' <summary>
    ''' Each read-only c-prefixed property that returns a form field gives back the same control
    ''' instance on every read, so changes made through the interface show on the form itself.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property
    ''' <summary>
    ''' Read-write pass-through to CurrentJctIndex, so an index set by shared junction code is
    ''' exactly what the form's own code reads next, and the reverse.
    ''' </summary>
    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(ByVal value As Integer)
            CurrentJctIndex = value
        End Set
    End Property
    ''' <summary>
    ''' Read-write pass-through to FormUsage, the usage mode of this window, shared between
    ''' interface callers and the form.
    ''' </summary>
    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(ByVal value As GlobalMod.specwinUsageEnum)
            FormUsage = value
        End Set
    End Property
    ''' <summary>
    ''' Keeps no state: the getter returns a constant and the setter discards its argument, so a
    ''' file name assigned through the interface cannot be read back.
    ''' </summary>
    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property
    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property
    ''' <summary>
    ''' Checkbox that shared code reads together with cTXT_Elevation and cTXT_ElevationOut below to
    ''' handle inlet and outlet elevation entry.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return CHK_ElevationSame
        End Get
    End Property
    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return CMB_InitialPressureUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Return CMB_InitialTemperatureUnits
        End Get
    End Property
    ''' <summary>
    ''' Implements iSpecWinCurveData rather than iCommonJunctionForm, giving curve-data code
    ''' whatever FormJctObj currently holds.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj
        Get
            Return FormJctObj
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Return LBL_InitialTemperature
        End Get
    End Property
    ''' <summary>
    ''' Despite the name, this returns TAB_Notes, so shared code that uses cTab_Specs acts on the
    ''' notes tab page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Return TXT_ElevationOut
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Return TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Return TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property
    ''' <summary>
    ''' The head and pressure radio buttons are exposed separately so shared code can both read and
    ''' set which form the initial pressure is entered in.
    ''' </summary>
    Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property
    ''' <summary>
    ''' Ignore and None map to this form's transient option buttons.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' Returns a new radio button on every read, not a control on this form, so its Checked state
    ''' starts fresh each call and setting it changes nothing the user sees.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New System.Windows.Forms.RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property
    ''' <summary>
    ''' Alt1 maps to the off-no-flow option and Alt2 below to the off-with-flow option, so shared
    ''' code that selects a generic alternate special condition sets these pump-specific buttons.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return OPT_SpecialCondition_OffNoFlow
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return OPT_SpecialCondition_OffWithFlow
        End Get
    End Property
    ''' <summary>
    ''' This and the next three base-area members each create a new control on every read; none is
    ''' placed on the form, so a value written through one read is gone on the next.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Return New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Return New System.Windows.Forms.TextBox
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Return New AFTComboBox
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Return New System.Windows.Forms.TextBox
        End Get
    End Property
    ''' <summary>
    ''' Has no Implements clause, so it is reachable only through a PumpForm reference, unlike the
    ''' downstream label that follows, which is part of iCommonJunctionForm.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label
        Get
            Return LBL_ConnectedPipe_Upstream
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Return LBL_ConnectedPipe_Downstream
        End Get
    End Property
    ''' <summary>
    ''' cBTN_Constants, cTXT_Loss and cLBL_Loss likewise return a fresh control with no parent per
    ''' read, so text, state or handlers set on them do not reach the form.
    ''' </summary>
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Return New System.Windows.Forms.Button
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Return New System.Windows.Forms.TextBox
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Return New System.Windows.Forms.Label
        End Get
    End Property

End Class
