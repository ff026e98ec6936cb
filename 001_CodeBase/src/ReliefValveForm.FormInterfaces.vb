' Hands this junction form's controls and state to shared junction-editing code through three
' interfaces, so routines written against iCommonJunctionForm, iSpecWinCurveData and
' iSpecWinOptimization can read and fill the form without knowing its concrete type. Nearly every
' interface member returns a field of the form as it stands. A few members map differently named
' controls onto generic slots, and a few setters replace the backing field. The class-specific
' region adds four things: the usage mode, whose setter hides the status tab for global edits; a
' flashing cue on the constants arrow button, driven by TIM_ButtonFlash; creation of a temporary
' junction object; and a read-only layout of the dialog buttons.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

#Region "Imports Statements"
Imports System.Math
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic
#End Region 'Close Imports Statements Region

Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents lets the form's Handles clauses attach to these controls. Assigning a new object
    ''' to one of these fields moves those handlers to the new object and detaches them from the old
    ''' one.
    ''' </summary>
    Public WithEvents GRD_RateLimits As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents CMB_NumRatePoints As AFTComboBox
    Public WithEvents BTN_ClearRateLimitTable As System.Windows.Forms.Button
    Public WithEvents BTN_ConstantsArrow As System.Windows.Forms.Button
    Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As AFTCheckedListBox
    Public WithEvents TXT_RemoteSetpoint_Low As System.Windows.Forms.TextBox
    Public WithEvents CMB_RemoteSetpointUnits_Low As AFTComboBox
    Public WithEvents TXT_RemoteSetpoint_High As System.Windows.Forms.TextBox
    Public WithEvents CMB_RemoteSetpointUnits_High As AFTComboBox
#End Region

#Region "iCommonJunctionForm Implementation"
    ''' <summary>
    ''' Each getter returns the control object itself, a reference type, so shared code using the
    ''' interface reads and changes the live control on this form.
    ''' </summary>
    Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
        Get
            cCMB_CustomList = CMB_CustomList
        End Get
    End Property
    Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
        Get
            cCMB_Name = CMB_Name
        End Get
    End Property
    ''' <summary>
    ''' Passes straight through to CurrentJctIndex. No range check is made here, so any index
    ''' checking must happen in the caller or behind CurrentJctIndex.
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
    ''' Reads and writes go through the FormUsage property below. Setting usage through the
    ''' interface therefore also runs the status-tab hiding for global edit.
    ''' </summary>
    Public Property cFormUsage() As GlobalMod.specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
        Get
            cFormUsage = FormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            FormUsage = Value
        End Set
    End Property
    Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
        Get
            cRawDataFileName = RawDataFileName
        End Get
        Set(ByVal Value As String)
            RawDataFileName = Value
        End Set
    End Property
    Public ReadOnly Property cTXT_JctNumber() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
        Get
            cTXT_JctNumber = TXT_JctNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_DefaultIconSize() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
        Get
            cCHK_DefaultIconSize = CHK_DefaultIconSize
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayName() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
        Get
            cCHK_DisplayName = CHK_DisplayName
        End Get
    End Property
    Public ReadOnly Property cCHK_DisplayNumber() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
        Get
            cCHK_DisplayNumber = CHK_DisplayNumber
        End Get
    End Property
    Public ReadOnly Property cCHK_ElevationSame() As CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
        Get
            cCHK_ElevationSame = CHK_ElevationSame
        End Get
    End Property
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
    Public ReadOnly Property cFRM_Icon() As GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
        Get
            cFRM_Icon = FRM_Icon
        End Get
    End Property
    Public ReadOnly Property cIMG_Icon() As PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
        Get
            cIMG_Icon = IMG_Icon
        End Get
    End Property
    Public ReadOnly Property cLBL_IconSize() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
        Get
            cLBL_IconSize = LBL_IconSize
        End Get
    End Property
    Public ReadOnly Property cLBL_InitialTemperature() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
        Get
            cLBL_InitialTemperature = LBL_InitialTemperature
        End Get
    End Property
    ''' <summary>
    ''' Returns TAB_Notes for the generic specs-tab slot. Shared code that targets the specs tab
    ''' therefore acts on this form's notes page.
    ''' </summary>
    Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
        Get
            cTab_Specs = TAB_Notes
        End Get
    End Property
    Public ReadOnly Property cTXT_DesignFactorJct() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
        Get
            cTXT_DesignFactorJct = TXT_DesignFactorJct
        End Get
    End Property
    Public ReadOnly Property cTXT_Elevation() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
        Get
            cTXT_Elevation = TXT_Elevation
        End Get
    End Property
    Public ReadOnly Property cTXT_ElevationOut() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
        Get
            cTXT_ElevationOut = TXT_ElevationOut
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialPressure() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
        Get
            cTXT_InitialPressure = TXT_InitialPressure
        End Get
    End Property
    Public ReadOnly Property cTXT_InitialTemperature() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
        Get
            cTXT_InitialTemperature = TXT_InitialTemperature
        End Get
    End Property
    Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
        Get
            cTXT_Notes = TXT_Notes
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressureHead() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
        Get
            Return OPT_InitialPressure_Head
        End Get
    End Property
    Public ReadOnly Property cOPT_InitialPressurePressure() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
        Get
            Return OPT_InitialPressure_Pressure
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientIgnore() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
        Get
            Return OPT_ApplyTransient_Ignore
        End Get
    End Property
    Public ReadOnly Property cOPT_ApplyTransientNone() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
        Get
            Return OPT_ApplyTransient_None
        End Get
    End Property
    ''' <summary>
    ''' Builds a new RadioButton on every read and never places it on the form. It always arrives
    ''' unchecked, setting it changes nothing the user sees, and two reads never return the same
    ''' object.
    ''' </summary>
    Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
        Get
            Return New RadioButton
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
        Get
            Return OPT_SpecialCondition_None
        End Get
    End Property
    ''' <summary>
    ''' The generic alternate special conditions map to this form's options: Alt1 is the failed-open
    ''' button and Alt2, below, is the ignore button. Swapping these returns would swap the meaning
    ''' of whatever shared code stores for Alt1 and Alt2.
    ''' </summary>
    Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
        Get
            Return OPT_SpecialCondition_FailedOpen
        End Get
    End Property
    Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
        Get
            Return OPT_SpecialCondition_Ignore
        End Get
    End Property
    Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
        Get
            cCMB_BaseAreaType = CMB_BaseAreaType
        End Get
    End Property
    Public ReadOnly Property cTXT_UserBaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
        Get
            cTXT_UserBaseArea = TXT_UserBaseArea
        End Get
    End Property
    Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
        Get
            cCMB_UserBaseAreaUnits = CMB_UserBaseAreaUnits
        End Get
    End Property
    Public ReadOnly Property cTXT_BaseArea() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
        Get
            cTXT_BaseArea = TXT_BaseArea
        End Get
    End Property
    Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
        Get
            cLBL_ConnectedPipe_Downstream = LBL_ConnectedPipe_Downstream
        End Get
    End Property
    Public ReadOnly Property cBTN_Constants() As Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
        Get
            cBTN_Constants = BTN_Constants
        End Get
    End Property
    Public ReadOnly Property cTXT_Loss() As TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
        Get
            cTXT_Loss = TXT_Loss
        End Get
    End Property
    Public ReadOnly Property cLBL_Loss() As Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
        Get
            cLBL_Loss = LBL_Loss
        End Get
    End Property
#End Region

#Region "iSpecWinCurveData Implementation"
    Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements JUNCTION.iSpecwinCurveData.cGRA_Curve
        Get
            cGRA_Curve = GRA_Curve
        End Get
    End Property
    ''' <summary>
    ''' Read-write so shared curve code can replace the temporary raw data set the form works on.
    ''' The setter only swaps the reference held in TempRawDataObj.
    ''' </summary>
    Public Property cTempRawDataObj() As CRawDataSet Implements JUNCTION.iSpecwinCurveData.cTempRawDataObj
        Get
            cTempRawDataObj = TempRawDataObj
        End Get
        Set(ByVal Value As CRawDataSet)
            TempRawDataObj = Value
        End Set
    End Property
    Public ReadOnly Property cFRM_LossModel() As GroupBox Implements JUNCTION.iSpecwinCurveData.cFRM_LossModel
        Get
            Return FRM_LossModel
        End Get
    End Property
    Public ReadOnly Property cIMG_Equation() As PictureBox Implements JUNCTION.iSpecwinCurveData.cIMG_Equation
        Get
            Return IMG_Equation
        End Get
    End Property
    Public ReadOnly Property cTXT_MaxAxisValue() As TextBox Implements JUNCTION.iSpecwinCurveData.cTXT_MaxAxisValue
        Get
            Return TXT_MaxAxisValue
        End Get
    End Property
    Public ReadOnly Property cBTN_UpdateGraph() As Button Implements JUNCTION.iSpecwinCurveData.cBTN_UpdateGraph
        Get
            Return BTN_UpdateGraph
        End Get
    End Property
    ''' <summary>
    ''' FormJctObj is replaced whenever SetFormObj runs. A reference taken from here before that
    ''' call still points to the object that was discarded.
    ''' </summary>
    Public ReadOnly Property cFormJctObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj
        Get
            Return FormJctObj
        End Get
    End Property
    Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
        Get
            Return GRD_Constants
        End Get
    End Property
#End Region

#Region "iSpecWinOptimization Implementation"
    Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
        Get
            Return GRD_LossMultiplier
        End Get
    End Property
    ''' <summary>
    ''' Assigning through this setter replaces the WithEvents field. Any handlers declared with
    ''' Handles on CMB_MultiplierDiameterUnits then follow the new combo box instead of the old one.
    ''' </summary>
    Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
        Get
            Return CMB_MultiplierDiameterUnits
        End Get
        Set(ByVal Value As AFTComboBox)
            CMB_MultiplierDiameterUnits = Value
        End Set
    End Property
    Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
        Get
            Return (LBL_OptionalColor)
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
            LBL_OptionalColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Setter replaces the WithEvents label field as well, so the same handler rewiring applies
    ''' here.
    ''' </summary>
    Public Property cLBL_ConnectedPipe_Upstream() As Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
        Get
            cLBL_ConnectedPipe_Upstream = LBL_ConnectedPipe_Upstream
        End Get
        Set(ByVal Value As Label)
            LBL_ConnectedPipe_Upstream = Value
        End Set
    End Property
#End Region

#Region "Class Specific Code"
    ''' <summary>
    ''' mvarFormUsage holds the value. The setter only ever hides TAB_Status, and only for global
    ''' edit; it never shows the tab again, so switching away from global edit leaves the tab
    ''' hidden.
    ''' </summary>
    Public Property FormUsage() As GlobalMod.specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As GlobalMod.specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.TabVisible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Starts or stops the flashing cue on the constants arrow by enabling or disabling
    ''' TIM_ButtonFlash. The argument is ByRef, but the routine only reads it.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)

        ' A NumFlashes preference of zero turns flashing off. This early return also skips
        ' resetting ButtonFlashCount, stopping the timer and restoring the arrow color.
        If COMPDATA.GeneralPref.NumFlashes = 0 Then Return
        ' Zeroed on every call that gets past the preference check, whether flashing is being
        ' started or stopped.
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' Starts only when State is True and the timer is idle. A True call on a running timer
            ' falls to the Else branch and stops it, so two True calls in a row leave the timer
            ' disabled and the arrow at SystemColors.Control.
            If State = True And (.Enabled = False) Then
                ' A tick every 250 ms, so for example four ticks span one second.
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                ' Restores the default background so the arrow does not stay in whatever color a
                ' flash left it.
                BTN_ConstantsArrow.BackColor = SystemColors.Control
            End If
        End With
    End Sub
    ''' <summary>
    ''' Moving focus off either the constants button or its arrow ends the flashing.
    ''' </summary>
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub
    Private Sub BTN_ConstantsArrow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ConstantsArrow.Leave
        ButtonFlash(False)
    End Sub
    ''' <summary>
    ''' Replaces the form's working junction object with a fresh temporary one. Code holding the
    ''' earlier object keeps a reference this form no longer uses.
    ''' </summary>
    Private Sub SetFormObj()
        ' Clears the old reference before the new object is built, so FormJctObj is Nothing only
        ' for this step.
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        ' The type code is set on the new object before it is flagged as temporary, and before any
        ' caller sees it.
        FormJctObj.InitializeJctType(21)
        ' Marks the object as temporary so code that checks ThisIsATempObj can tell it apart from
        ' a stored junction.
        FormJctObj.ThisIsATempObj = True
    End Sub
    ''' <summary>
    ''' Turns the dialog into a viewer. It removes OK so edits cannot be committed, relabels Cancel
    ''' as the way out, and disables jumping and the same-as and custom list pickers along with
    ''' their labels.
    ''' </summary>
    Private Sub SetupReadOnly()

        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        With CMB_SameAs
            .Enabled = False
        End With
        LBL_SameAs.Enabled = False
        With CMB_CustomList
            .Enabled = False
        End With
        With LBL_CustomList
            .Enabled = False
        End With
        ' The read-only notice takes the place of the hidden OK button by copying its Left and
        ' Top. It relies on BTN_OK's position already being laid out when this runs.
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With
    End Sub
#End Region

End Class
