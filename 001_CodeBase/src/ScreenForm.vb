Option Strict Off
Option Explicit On

Imports Arrow.GlobalMod
Imports Arrow.GlobalLib
Imports Arrow.FittingsMod
Imports Arrow.RENVEVIADatabaseMod
Imports Arrow.ProjectFileMod
Imports Arrow.RENVEVIAConstantsAndEnums

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Assigning a WithEvents field attaches every method declared with Handles for it. Reassigning
    ''' the field moves those handlers to the new object, and setting it to Nothing detaches them.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    Public FormJctObj As CJctCommon 'holds the local properties and methods
    Private OriginalCustomData As String
    Private CloseFormFlag As Boolean
    Private LoadFlag As Boolean

    ''' <summary>
    ''' Single keeps about seven significant digits, which limits the precision of these areas and
    ''' of any ratio derived from them.
    ''' </summary>
    Private UpstreamPipeArea As Single
    Private DownstreamPipeArea As Single
    Private UpStreamAreaRatio As Single
    Private DownStreamAreaRatio As Single
    Private HighlightOn As Integer
    ''' <summary>
    ''' Boolean fields start as False, so the form reads as not cancelled unless code sets this.
    ''' </summary>
    Public Cancelled As Boolean

    'To facilitate the 'Next'/'Previous' functionality in the Specify Data Window
    Public JumpToJctIndex As Integer

    'Pipes, which appear in the Pipes frame of the screen dialog if and only if the screen is
    '"In-line" with the pipes
    Public JumpToPipeIndex As Integer

    'Keeps track of the index of the junction whose dialog transition changes go to
    '(needed for Specify Data Window's user options when the screens are invisible)
    Public CurrentJctIndex As Integer

    'These three variables keep track of temporary data set opened during the adding/deleting of
    'constants; the data is stored in a temporary data set if the raw data hasn't yet been saved
    '(or it is saved temporarily if the data set has been saved, in case the change is undone via
    'the Undo function). When the user chooses to save the data set in this case, this data is
    'used to update the raw data
    Public TempRawDataObj As CRawDataSet
    Public TempRawDataOverwrite As Integer
    Public RawDataFileName As String

    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer

    Private ButtonFlashCount As Integer
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' Declared without bounds, this array is Nothing until a ReDim sizes it, so indexing it before
    ''' then throws.
    ''' </summary>
    Private SaveDAIDs() As Integer

    ''' <summary>
    ''' The debugger steps over code with this attribute by default, so stepping into the
    ''' constructor skips straight past it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates the controls.
        ' Assigning the WithEvents fields there is what attaches their Handles-clause event
        ' handlers.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose call. When the finalizer
        ' runs with Disposing False, those objects may already have been finalized and must not be
        ' touched.
        If Disposing Then
            ' This check keeps Dispose from throwing if the container was never assigned, for
            ' example when InitializeComponent did not run or failed before setting it.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the base form always gets its own cleanup whether
        ' or not managed components were disposed here.
        MyBase.Dispose(Disposing)
    End Sub

End Class
