' Exposes TankForm's controls and part of its state to shared junction code through the
' iCommonJunctionForm and iCommonJunctionTransientform interfaces. It also declares further
' WithEvents controls for tank geometry, depth, the volume table, design alerts and transient
' images. The interface properties come in two kinds. Most return a control field of the form
' directly, so edits made by callers land on the visible control. The rest build a new control on
' every get that sits in no container on this form. Two properties pass reads and writes straight
' through to the CurrentJctIndex and FormUsage fields, and one file-name property keeps nothing.
Partial Class TankForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    Private Sub TankForm_Enter(sender As Object, e As EventArgs) Handles Me.Enter
    End Sub

    ''' <summary>
    ''' Each control below is declared WithEvents, so any Handles clause in TankForm naming it is
    ''' attached when the field is assigned; assigning a different control moves those handlers to
    ''' the new object, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents PIC_TransientButtonImage_FirstTransient As PictureBox
    Public WithEvents PIC_TransientButtonImage_SecondTransient As PictureBox
    Public WithEvents TXT_PipeDepth As TextBox
    Public WithEvents FRM_TankGeometry As GroupBox
    Public WithEvents PIC_AreaTableButtonImage As PictureBox
    Public WithEvents CMB_TankVolumeUnits As AFTComboBox
    Public WithEvents BTN_EditAreaGrid As Button
    Public WithEvents GRD_TankVolume As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents OPT_DepthType_Depth As RadioButton
    Public WithEvents OPT_DepthType_Elevation As RadioButton
    Public WithEvents CMB_DepthUnits As AFTComboBox
    Public WithEvents _FRM_DesignAlerts As Panel
    Public WithEvents Label3 As Label
    Public WithEvents BTN_DAInvert As Button
    Public WithEvents BTN_DAAll As Button
    Public WithEvents BTN_DANone As Button
    Public WithEvents BTN_DAManager As Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox
    Public WithEvents LBL_ReferenceElev As Label
    ''' <summary>
    ''' The interface member cCHK_ElevationSame does not return this checkbox; it builds a new one,
    ''' so shared code never reads or sets this control's state through that member.
    ''' </summary>
    Public WithEvents CHK_SamePipeElev As CheckBox
    Public WithEvents CMB_PipeDepthUnits As AFTComboBox
    Public WithEvents FRM_DepthType As GroupBox
    ''' <summary>
    ''' A second depth/elevation radio pair, separate from OPT_DepthType_Depth and
    ''' OPT_DepthType_Elevation; nothing in this file links the two pairs, so code changing one pair
    ''' has to handle the other itself.
    ''' </summary>
    Public WithEvents OPT_TableTab_DepthType_Depth As RadioButton
    Public WithEvents OPT_TableTab_DepthType_Elevation As RadioButton

#Region "InterfaceStuff"
    ''' <summary>
    ''' Returns the form's own CMB_CustomList object rather than a copy, so items or a selection set
    ''' by shared code appear on the form.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            Return CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            Return CMB_Name
        End Get
    End Property
    ''' <summary>
    ''' Plain pass-through to CurrentJctIndex with no range check; any integer the caller sets is
    ''' stored as is, so the caller must ensure it is a valid index.
    ''' </summary>
    Public Property cCurrentJctIndex As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Set(value As Integer)
            CurrentJctIndex = value
        End Set
        Get
            Return CurrentJctIndex
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes FormUsage directly, so a usage set through the interface is seen by any
    ''' TankForm code that reads the field.
    ''' </summary>
    Public Property cFormUsage As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Set(value As specwinUsageEnum)
            FormUsage = value
        End Set
        Get
            Return FormUsage
        End Get
    End Property
    ''' <summary>
    ''' The setter discards its value and the getter builds and returns an empty string, so a file
    ''' name assigned here is never read back.
    ''' </summary>
    Public Property cRawDataFileName As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Set(value As String)

        End Set
        Get
            Dim s As String = ""
            Return s
        End Get
    End Property
    Public ReadOnly Property cTXT_JctNumber As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_DefaultIconSize As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return CHK_DefaultIconSize
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayName As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            Return CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            Return CHK_DisplayNumber
        End Get
    End Property
    ''' <summary>
    ''' Each get returns a brand-new CheckBox that is added to no container, so state set on it is
    ''' lost and two reads give two different objects; the same holds for every property in this
    ''' region whose getter uses New.
    ''' </summary>
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Dim c As System.Windows.Forms.CheckBox = New System.Windows.Forms.CheckBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return CMB_ElevationUnits
        End Get
    End Property

    Public ReadOnly Property cCMB_IconSize As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return CMB_IconSize
        End Get
    End Property
    ''' <summary>
    ''' A new AFTComboBox per call, as above; items shared code fills into it are not shown on this
    ''' form, and a later read returns an empty combo again.
    ''' </summary>
    Public ReadOnly Property cCMB_InitialPressureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Dim c As AFTComboBox = New AFTComboBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialTemperatureUnits As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
        Get
            Dim c As AFTComboBox = New AFTComboBox
            Return c
        End Get
    End Property

    ''' <summary>
    ''' Not part of either interface, so it is reachable only through a TankForm reference; it hands
    ''' out the FormJctObj field itself.
    ''' </summary>
    Public ReadOnly Property cFormJCTObj() As CJctCommon
        Get
            Return FormJctObj
        End Get
    End Property
    Public ReadOnly Property cFRM_Icon As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            Return FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            Return IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            Return LBL_IconSize
        End Get
    End Property

    Public ReadOnly Property cLBL_InitialTemperature As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            Dim c As System.Windows.Forms.Label = New System.Windows.Forms.Label
            Return c
        End Get
    End Property
    ''' <summary>
    ''' Returns the TAB_Notes page, so shared code asking this interface for the specs tab works on
    ''' the notes tab page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            Return TAB_Notes
        End Get
    End Property

    Public ReadOnly Property cTXT_DesignFactorJct As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            Return TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            Return TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            Dim c As New System.Windows.Forms.TextBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            Dim c As New System.Windows.Forms.TextBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            Dim c As New System.Windows.Forms.TextBox
            Return c
        End Get
    End Property

    Public ReadOnly Property cTXT_Notes As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            Return TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Dim c As New System.Windows.Forms.RadioButton
            Return c
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Dim c As New System.Windows.Forms.RadioButton
            Return c
        End Get
    End Property
    ''' <summary>
    ''' This property and cOPT_ApplyTransient_Ignore both return OPT_ApplyTransient_Ignore, so the
    ''' two interfaces share one radio button and checking it through either one changes the same
    ''' control.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientIgnore As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    ''' <summary>
    ''' Likewise shares OPT_ApplyTransient_None with cOPT_ApplyTransient_None of the transient
    ''' interface.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientNone As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' The infinite-pipe option has no control on this form; each get yields a new RadioButton
    ''' whose Checked starts False.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Dim c As New System.Windows.Forms.RadioButton
            Return c
        End Get
    End Property
    ''' <summary>
    ''' All three special-condition getters return separate new buttons, so shared code always reads
    ''' each of them as unchecked, since a new RadioButton starts with Checked set to False.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Dim c As New System.Windows.Forms.RadioButton
            Return c
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Dim c As New System.Windows.Forms.RadioButton
            Return c
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Dim c As New System.Windows.Forms.RadioButton
            Return c
        End Get
    End Property
    ''' <summary>
    ''' The base-area members return fresh controls on each call; selections or text written to them
    ''' are not kept between calls.
    ''' </summary>
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            Dim c As New AFTComboBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            Dim c As New TextBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            Dim c As New AFTComboBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            Dim c As New TextBox
            Return c
        End Get
    End Property
    ''' <summary>
    ''' Unlike its downstream counterpart below, this property has no Implements clause, so
    ''' interface callers cannot reach it; both properties return a new Label each time.
    ''' </summary>
    Public ReadOnly Property cLBL_ConnectedPipe_Upstream() As Label
        Get
            Dim c As New Label
            Return c
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            Dim c As New Label
            Return c
        End Get
    End Property
    Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            Dim c As New System.Windows.Forms.Button
            Return c
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            Dim c As New System.Windows.Forms.TextBox
            Return c
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            Dim c As New System.Windows.Forms.Label
            Return c
        End Get
    End Property
    ''' <summary>
    ''' Returns the form's own CMB_TransientModel to the transient interface, so the model list that
    ''' shared code fills is the one shown on the form.
    ''' </summary>
    Public ReadOnly Property cCMB_TransientModel() As AFTComboBox Implements JUNCTION.iCommonJunctionTransientform.cCMB_TransientModel
        Get
            Return CMB_TransientModel
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransient_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_None
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property

    Public ReadOnly Property cOPT_ApplyTransient_Ignore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_Ignore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    ''' <summary>
    ''' The no-reflections option is answered with a new RadioButton, so its Checked value as read
    ''' by shared code is False on every call.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransient_NoReflections() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_ApplyTransient_NoReflections
        Get
            Dim c As New System.Windows.Forms.RadioButton
            Return c
        End Get
    End Property
    ''' <summary>
    ''' The four start-transient options map to real controls on this form, unlike several options
    ''' above, so a choice set through them persists and shows on the form.
    ''' </summary>
    Public ReadOnly Property cOPT_StartTransient_Time() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Time
        Get
            Return OPT_StartTransient_Time
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_Single() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_Single
        Get
            Return OPT_StartTransient_Single
        End Get
    End Property
    Public ReadOnly Property cOPT_StartTransient_DualCyclic() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualCyclic
        Get
            Return OPT_StartTransient_DualCyclic
        End Get
    End Property

    Public ReadOnly Property cOPT_StartTransient_DualSequential() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_StartTransient_DualSequential
        Get
            Return OPT_StartTransient_DualSequential
        End Get
    End Property
    ''' <summary>
    ''' Gives the transient interface the form's own TAB_Event_FirstEvent page, so content placed on
    ''' it through the interface appears on the form.
    ''' </summary>
    Public ReadOnly Property cTAB_Event_FirstEvent() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_Event_FirstEvent
        Get
            Return TAB_Event_FirstEvent
        End Get
    End Property

#End Region
End Class
