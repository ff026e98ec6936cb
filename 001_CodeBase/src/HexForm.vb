' Declares the designer-generated part of a form that implements three junction interfaces. It
' holds the form's controls (a grid context menu, two charts, a text box and a docking tab page)
' along with the fields the form keeps for curve data, optimization, alerts and focus tracking.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports RENVEVIA.RTF

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization

    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declared WithEvents, like the menu items below it, so that handler methods can attach to its
    ''' events through Handles clauses.
    ''' </summary>
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
    Friend WithEvents GRA_HeatRateCurve As C1.Win.C1Chart.C1Chart
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

    Private mvarFormUsage As GlobalMod.specwinUsageEnum 'local copy
	'DataBase Information
	Public FormJctObj As CJctCommon
	
	Private OriginalCustomData As String
	Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
	Private LoadFlag As Boolean
	
    'Optimization - thermal data
    Const HEAT_RATE As Integer = 0
    ''' <summary>
    ''' Together with HEAT_RATE at 0, these give consecutive indices 0 to 6, one for each thermal
    ''' data item.
    ''' </summary>
    Const HT_AREA As Integer = 1
    Const HT_COEF As Integer = 2
    Const SEC_FLOW As Integer = 3
    Const SEC_CP As Integer = 4
    Const SEC_TEMP As Integer = 5
    Const OUT_TEMP As Integer = 6

    Public Cancelled As Boolean
	
    'Formula Stuff
    Public JumpToJctIndex As Integer
	Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
	Public TempRawDataObj As CRawDataSet
	Public TempRawDataOverwrite As Integer
	Public RawDataFileName As String
	''' <summary>
	''' These three fields match the raw data set, overwrite value and file name declared just
	''' above, with a separate copy for heat data.
	''' </summary>
	Public TempHeatRawDataObj As CRawDataSet
	Public TempHeatRawDataOverwrite As Integer
	Public RawDataHeatFileName As String
	
	Private RowOnFocus As Integer
	Private ColOnFocus As Integer
	Private RowOnFocusConst As Integer
	Private ColOnFocusConst As Integer
	Private ButtonFlashCount As Integer
	Private NewGridComboIndex As Integer

    'New stuff for alerts
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until ReDim sizes it.
    ''' </summary>
    Private SaveDAIDs() As Integer

End Class
