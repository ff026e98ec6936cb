Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports System.Math
Imports C1.Win.C1Chart

Imports MatrixLib.ArrowMatrix

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class SprayForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform
#Region "Windows Form Designer generated code "
	''' <summary>
	''' This is the designer's component container. It holds non-control components such as the
	''' timer and tooltip, which are not children of the form's control tree.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' This is Public, so code outside the form can set or change tooltip text on these controls.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage
#End Region 
''' <summary>
''' Both flags start False and are Public. Any caller can reset them, which makes the matching
''' one-time initialization run again.
''' </summary>
Public RENVEVIAComboBoxesInitialized As Boolean 'one-time booleans used for list/combobox initialization
Public RENVEVIAListBoxesInitialized As Boolean
''' <summary>
''' This is an Integer field, so it starts at 0 until a combo selection stores an index here.
''' </summary>
Private NewGridComboIndex As Integer 'form level variable used for FastGrid combobox
	
	Private mvarFormUsage As specwinUsageEnum 'ItemSpecWin, PipeSpecWin, JunctionSpecWin, ItemEditor
	''' <summary>
	''' This field is Nothing until assigned. Anything that reads junction data through it must run
	''' after the junction object has been supplied.
	''' </summary>
	Public FormJctObj As CJctCommon

    ''' <summary>
    ''' A String field starts as Nothing, not an empty string. VB's = operator treats Nothing and ""
    ''' as equal, but String.Equals and Is Nothing do not, so any comparison against this value must
    ''' pick the form that matches.
    ''' </summary>
    Private OriginalCustomData As String
	
	Private LoadFlag As Boolean 'used when hiding grid column boxes
	Private CloseFormFlag As Boolean
	
	Private HighlightOn As Integer 'used for showing where the mouse clicked on the FastGrid
	Private Popup As Integer
	Private GridLeftShow As Single
	Private GridClickY As Single
	Private FillGrid As Integer 'counter
	Private PreviousType As Integer 'counter
    '================================
    Public Cancelled As Boolean

    ''' <summary>
    ''' These Public indexes read as 0 until something assigns them. A caller that reads them after
    ''' the form closes gets 0 unless a value was set.
    ''' </summary>
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
	
	'perform overwrite on next save of temp data
    Public TempRawDataObj As CRawDataSet
	''' <summary>
	''' This is an Integer, not a Boolean. Code testing it should compare against the specific
	''' values it is set to rather than treat it as a True/False flag.
	''' </summary>
	Public TempRawDataOverwrite As Integer
    '   string used when radio, because label on button
    Public RawDataFileName As String

    ''' <summary>
    ''' These are single values rather than arrays like RowOnFocus and ColOnFocus. They hold one row
    ''' and column position apart from the per-grid arrays.
    ''' </summary>
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer

    Private ButtonFlashCount As Integer

    ''' <summary>
    ''' This count is held apart from SaveDAIDs, and nothing ties it to the array's upper bound. Any
    ''' code that resizes or refills the array must update this value in the same step.
    ''' </summary>
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' This stays Nothing until the first ReDim. Reading an element before then throws
    ''' NullReferenceException, even when NumSaveDAIDs is 0.
    ''' </summary>
    Private SaveDAIDs() As Integer
End Class
