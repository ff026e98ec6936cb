Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' This is the container the designer pattern uses for non-visual components, and whatever is
    ''' added to it is disposed with the form. A component that is never added here is not disposed
    ''' through it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' This field is not WithEvents, so no Handles clause can attach to it, and any event wiring
    ''' for it must use AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LST_Profiles As CodeBase.AFTListBox
    Friend WithEvents FRM_RateLimits As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_ApplyClosingRate As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ApplyOpeningRate As System.Windows.Forms.CheckBox
    Friend WithEvents FRM_ApplyLimits As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_LossModelNote As System.Windows.Forms.Label
    Friend WithEvents LBL_TimeDataNote As System.Windows.Forms.Label
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FRM_RemoteSetPoints As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_RemoteSetpoint_Low As System.Windows.Forms.Label
    Friend WithEvents LBL_RemoteSetpoint_High As System.Windows.Forms.Label
    Friend WithEvents LBL_SurgeAnticipation As System.Windows.Forms.Label
    Friend WithEvents CHK_SurgeAnticipation As System.Windows.Forms.CheckBox
    Friend WithEvents FRM_OpeningLimit As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The two opening-limit options must share one parent to stay mutually exclusive.
    ''' </summary>
    Friend WithEvents OPT_OpeningLimit_SurgeAnticipation As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_OpeningLimit_Always As System.Windows.Forms.RadioButton
    Friend WithEvents mCvVsTime As System.Windows.Forms.ToolStripMenuItem
#End Region

    ''' <summary>
    ''' This is a compile-time constant, so any test on it is fixed when the project is built. Code
    ''' guarded by it can only be reached by changing this value and rebuilding.
    ''' </summary>
    Private Const ShowA5Profiles As Boolean = False

    'Since the RENVEVIA combo boxes are dynamically instantiated, these flags will insure
    'that the RENVEVIAComboboxes are only initialized once (on the first load call)
    Public RENVEVIAComboBoxesInitialized As Boolean
    ''' <summary>
    ''' The once-only rule from the combo box flag above applies here to the list boxes. Boolean
    ''' fields start False on every new instance of the form, so a fresh instance initializes again
    ''' on its first load.
    ''' </summary>
    Public RENVEVIAListBoxesInitialized As Boolean
    ' Set by Dispose once the form is being disposed.
    Private bw As Boolean

    ''' <summary>
    ''' Dim at class level makes this field Private. It holds 0 until it is assigned.
    ''' </summary>
    Dim NewGridComboIndex As Integer

    '************************************************************************
    '	Private Storage Variables
    '************************************************************************
    Dim mvarFormUsage As GlobalMod.specwinUsageEnum

    ''' <summary>
    ''' Public, so code outside the form can read or replace the junction object at any time.
    ''' </summary>
    Public FormJctObj As CJctCommon             'Object representing the junction data.
    Private OriginalCustomData As String

    Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
    Private LoadFlag As Boolean             'Signals when the form is first loading
    ''' <summary>
    ''' This field is Public and False on a new instance. It reads True only if some code sets it,
    ''' so a caller checking it after the dialog closes sees False by default.
    ''' </summary>
    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer               'Used to store the index of the junction being displayed on this form...used when changing input types will call a jump.
    ''' <summary>
    ''' This field and the two below are Public, so code outside the form can set or read them
    ''' directly.
    ''' </summary>
    Public TempRawDataObj As CRawDataSet
    Public TempRawDataOverwrite As Integer
    Public RawDataFileName As String
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer

    ' RowOnFocusParameters and ColOnFocusParamters are for saving the position of the last row that was in
    ' focus when one of the curve grids are saved. Otherwise with a OneCellorRow configuration the views "jumps"
    ' back to the position one was immediately after the Save was clicked.
    Private RowOnFocusParameters As Integer
    Private ColOnFocusParameters As Integer
    ''' <summary>
    ''' This row/column pair is separate from the Parameters pair, so saving and restoring one
    ''' grid's focus position leaves the other's untouched.
    ''' </summary>
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer

    Private ButtonFlashCount As Integer

    'These variables are used to store the selected design alerts while the dialog is blocking
    'them out.  They are also used as a flag to signal that the dialog is active
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until it is ReDim'd, and reading an element before
    ''' then throws. NumSaveDAIDs sits beside it as the count, so the two must be changed together.
    ''' </summary>
    Private SaveDAIDs() As Integer
End Class
