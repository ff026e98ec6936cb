' Exposes the valve form's controls and a few of its state fields through the
' JUNCTION.iCommonJunctionForm contract, so code written against that interface can reach this
' form's name, number, custom-list, display, icon, elevation and pressure controls without knowing
' the concrete ValveForm type. It also declares WithEvents fields for the loss, valve-source and
' design-alert controls. Each property is a direct pass-through: a getter returns the control or
' field itself, and a setter writes the field with no checks, so the interface and the form work
' on the same state.
Imports System.Windows.Forms.DialogResult
Imports GlobalMod.itm_Junction.specwinValveSizeType
Imports GlobalMod.jctForms


Partial Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these controls' events, and
    ''' being Public lets code outside the form reach the controls directly.
    ''' </summary>
    Public WithEvents LBL_Abbreviations_Miller As System.Windows.Forms.Label
    Public WithEvents OPT_Loss_KvConstant As System.Windows.Forms.RadioButton
    Public WithEvents TXT_PortDia As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Unlike the fields around it, this combo box is Private, so only code inside ValveForm can
    ''' reach it.
    ''' </summary>
    Private WithEvents CMB_MultiplierDiameterUnits As AFTComboBox
    Public WithEvents CMB_AltLoss As AFTComboBox
    Public WithEvents OPT_ValveSource_Darby3K As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Loss3 As System.Windows.Forms.TextBox
    Public WithEvents LBL_Loss3 As System.Windows.Forms.Label
    Public WithEvents TXT_Loss2 As System.Windows.Forms.TextBox
    Public WithEvents LBL_Loss2 As System.Windows.Forms.Label
    Public WithEvents LBL_Image As System.Windows.Forms.Label
    Public WithEvents BTN_AltLossInfo As System.Windows.Forms.Button
    Public WithEvents OPT_Loss_EquivLength As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Loss As System.Windows.Forms.TextBox
    Public WithEvents LBL_EquivLengthModified_Units As System.Windows.Forms.Label
    Public WithEvents LBL_EquivLengthTable_Units As System.Windows.Forms.Label
    Public WithEvents OPT_ValveSource_EquivLength As System.Windows.Forms.RadioButton
    Public WithEvents LBL_EquivLength_Note As System.Windows.Forms.Label
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Returns the live control rather than a copy, so a caller using the interface can fill or
    ''' reselect the list, and the change appears on this form.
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
    ''' Read-write pass-through to CurrentJctIndex with no range check, so this form's code reads
    ''' back whatever index a caller sets.
    ''' </summary>
    Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
        Get
            Return CurrentJctIndex
        End Get
        Set(ByVal Value As Integer)
            CurrentJctIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores the usage value straight into FormUsage, with nothing else run on the
    ''' change.
    ''' </summary>
    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            Return FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores any string unchanged in RawDataFileName, including Nothing or an empty string.
    ''' </summary>
    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            Return RawDataFileName
        End Get
        Set(ByVal Value As String)
            RawDataFileName = Value
        End Set
    End Property
    Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            Return TXT_JctNumber
        End Get
    End Property
    ''' <summary>
    ''' The Me qualifier makes no difference here; it returns the same field that the unqualified
    ''' getters above and below would.
    ''' </summary>
    Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            Return Me.CHK_DefaultIconSize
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
    Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            Return Me.CHK_ElevationSame
        End Get
    End Property
    Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
        Get
            Return Me.CMB_ElevationUnits
        End Get
    End Property
    Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
        Get
            Return Me.CMB_IconSize
        End Get
    End Property
    Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
        Get
            Return Me.CMB_InitialPressureUnits
        End Get
    End Property
End Class
