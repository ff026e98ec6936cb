Option Strict Off
Option Explicit On
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports GraphMultiParms = CodeBase.GraphParams.GraphMultiParms
Imports C1.Win.C1SuperTooltip
Imports System.Windows.Forms
Imports DevExpress.XtraTreeList.Nodes
Imports C1.Win.C1Command
Imports GraphXTSParms = CodeBase.GraphParams.GraphXTSParms


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'REQUIRED BY THE WINDOWS FORM DESIGNER
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RenveviaTableLayout1 As CodeBase.RENVEVIATableLayout
    Friend WithEvents RenveviaTableLayout2 As CodeBase.RENVEVIATableLayout
    Friend WithEvents RenveviaTableLayout4 As CodeBase.RENVEVIATableLayout
    Friend WithEvents pnl_PFAPipeStationSelectedList As System.Windows.Forms.Panel
    Friend WithEvents mnuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGenerateToCSVFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmGroups As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tvw_PVSMultiPump As CodeBase.GraphDatMultiPump
    Friend WithEvents tl_PVSTop As CodeBase.RENVEVIATableLayout
    Friend WithEvents pnl_PvSXUnits As System.Windows.Forms.Panel
    Friend WithEvents cmb_PVSFlowType As System.Windows.Forms.ComboBox
    Friend WithEvents pnl_PvSYUnits As System.Windows.Forms.Panel
    Friend WithEvents cmb_PvSPressureType As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_PvSFlowType As System.Windows.Forms.Label
    Friend WithEvents lbl_PvSPressureType As System.Windows.Forms.Label
    Friend WithEvents cmb_PvSCurveType As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_PVSCurveType As System.Windows.Forms.Label

    ''' <summary>
    ''' As Const values these are fixed at compile time. Any stored or compared code must use 0 and
    ''' 1 exactly as defined here, and the two must never be made equal.
    ''' </summary>
    Private Const SERIES As Integer = 0
    Private Const PARALLEL As Integer = 1

    ''' <summary>
    ''' Because tb is WithEvents, assigning a new toolbar detaches Handles-bound handlers from the
    ''' old one and attaches them to the new one; setting it to Nothing detaches them entirely.
    ''' </summary>
    Private WithEvents tb As C1ToolBar

    ''' <summary>
    ''' An enum field starts at the member whose value is 0, and if no member has value 0 it still
    ''' holds 0, so treat that as the "not yet set" state.
    ''' </summary>
    Private mFormUsageType As formusageEnum

    ''' <summary>
    ''' Starts at 0, so a graph type whose code is 0 cannot be told apart from one that was never
    ''' recorded.
    ''' </summary>
    Private GraphTypeLastTime As Integer

    'Chart Formatting Parameters, allow to chart to update in place:
    Private DirtyColors As Boolean
    Private DirtyGraphTitle As Boolean
    Private DirtyLeftTitle As Boolean
    Private DirtyBottomTitle As Boolean
    Private DirtyLegend As Boolean
    Private DirtyYAxis As Boolean
    Private GraphSetColors As Boolean
    ''' <summary>
    ''' These titles start as Nothing. VB's = operator treats Nothing and an empty string as equal,
    ''' but calling .Length or another member on Nothing throws.
    ''' </summary>
    Private TempGraphTitle As String
    Private TempLeftTitle As String
    Private TempRightTitle As String
    Private TempBottomTitle As String

    'Variables used for Pipe Graphs
    Private NumInternalPipeResults As Integer
    ''' <summary>
    ''' ReDim InternalPipeResults(n) gives n + 1 slots, 0 to n. With NumInternalPipeResults = 3,
    ''' either ReDim (2) fills slots 0 to 2, or ReDim (3) leaves slot 0 unused; the count and the
    ''' upper bound must agree on which. Until the first ReDim the array is Nothing, and UBound or
    ''' indexing on it throws.
    ''' </summary>
    Private InternalPipeResults() As InternalPipeResultsInfo

    'Variables used for CSD Curve Data
    Private PumpData() As JctInfo
    ''' <summary>
    ''' PumpData is declared without bounds, so it stays Nothing until a ReDim; keep
    ''' NumPumpsWithFlow in step with its upper bound, since the count alone does not allocate
    ''' anything.
    ''' </summary>
    Private NumPumpsWithFlow As Integer
    Private CVData() As JctInfo
    ''' <summary>
    ''' CVData is Nothing until a ReDim; NumCVsThatControl must not exceed the slots actually
    ''' allocated, or indexing past UBound throws IndexOutOfRangeException.
    ''' </summary>
    Private NumCVsThatControl As Integer

    'Variables used for System Curve Data
    Private SystemJctData() As JctInfo
    ''' <summary>
    ''' SystemJctData is Nothing until a ReDim; a NumSystemJcts of 0 alongside a Nothing array is
    ''' consistent, but a nonzero count with no allocation fails on the first index.
    ''' </summary>
    Private NumSystemJcts As Integer

    ''' <summary>
    ''' The flags and descriptions come in Max and Min pairs for each Y axis. The flags start False
    ''' and the descriptions start Nothing, so a description has no content until its axis and bound
    ''' have been set.
    ''' </summary>
    Private MaxDesignAlertExistsY1 As Boolean, MinDesignAlertExistsY1 As Boolean
    Private MaxDesignAlertDescriptionY1 As String, MinDesignAlertDescriptionY1 As String
    Private MaxDesignAlertExistsY2 As Boolean, MinDesignAlertExistsY2 As Boolean
    Private MaxDesignAlertDescriptionY2 As String, MinDesignAlertDescriptionY2 As String

    ''' <summary>
    ''' Both start False. They are set independently, so nothing here forces one to agree with the
    ''' other.
    ''' </summary>
    Private AllStationsInOutput As Boolean, SomeStationsInOutput As Boolean

    ''' <summary>
    ''' GraphMultiParms resolves through the Imports alias to CodeBase.GraphParams.GraphMultiParms.
    ''' </summary>
    Private ParameterCurrent As GraphMultiParms
    Private OutletStationNumberChanged As Boolean

    'Detect if data was modified to maintain line integrity
    Private SkippedData As Boolean

    Private CurveExplanationString As String

    '-- For C1FlexGrid
    Private RowOnFocus As Integer, ColOnFocus As Integer

    'tracks whether a load is occurring
    Private LoadFlag As Boolean

    'Used to track whether the last usage was for animation
    Private LastUsageWasAnimation As Boolean

    Private NumBackUpTransientListSelectionStatus As Integer
    ''' <summary>
    ''' Nothing until a ReDim; NumBackUpTransientListSelectionStatus holds the matching count, and
    ''' ReDim without Preserve clears every saved flag back to False.
    ''' </summary>
    Private BackUpTransientListSelectionStatus() As Boolean

    '/// PVS Curves (3/11/13)
    ''' <summary>Set once Dispose has run, so a second Dispose call is told apart.</summary>
    Private aj As Boolean
    Private mvarDirtySet As Boolean     'when true the data on DataGridView (Pump-Valve-System) needs to recalculated
    Private DirtyActive As Boolean      'used to avoid oscillatory dirty selections
    Private NumSelectedObjects As Integer       'the number of objects selected for recalculating data graph PVS system curve
    Private SelectedObjects() As Integer        'positions of the objects selected for recalculating data graph PVS system curve
    '/// 

    '/// Slurry Variables
    Private SlurryVsm As Single
    ''' <summary>
    ''' The slurry values are Single, which holds about seven significant digits: 1234.567 keeps
    ''' every digit, but 12345678.9 is stored as 12345679. Mixing them with Double in a calculation
    ''' widens to Double, and the result loses that precision again when it is assigned back.
    ''' </summary>
    Private SlurryMdot As Single
    Private SlurryV As Single
    Private SlurryQ As Single
    Private SlurryID As Single
    Private SlurryRho As Single
    Private SlurryPumpsExistAllHaveCurves As Boolean
    Private SlurrySs As Single
    Private SlurryCvd As Single
    ''' <summary>
    ''' TempPipeDensity and TempPipeViscosity are Nothing until a ReDim. ReDim without Preserve
    ''' resets every element to 0, so any values held in them are lost on resize.
    ''' </summary>
    Private TempPipeDensity() As Single
    Private TempPipeViscosity() As Single
    Private PropertySavedFlag As Boolean

    '/// Composite Pump Curve Variables (12/18/18)
    Private CompositePumpCurveData As CRawDataSet
    Private CompositePumpCurveDataMod As CRawDataSet
    ''' <summary>
    ''' PumpStationInfo and PumpCalcList are declared without New, so they are Nothing until
    ''' assigned; calling Add or reading Count first throws NullReferenceException.
    ''' </summary>
    Private PumpStationInfo As List(Of GlobalMod.PumpStationClass)
    Private PumpCalcList As List(Of GraphMultiPump)
    Private CompositeItem As GraphMultiPump
    '///

    '/// Testing Variables
    '///

    '/// Transient Variables
    Friend TransientDataExists As Boolean
    ''' <summary>
    ''' Starts False. As a single flag, it is cleared by whichever tab load finishes first.
    ''' </summary>
    Private _LoadingTab As Boolean
    '///

    Private suppressPvSMultiplePumpsCheck As Boolean
    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Private PVSInit As Boolean

    Private AORPORProc As Graph.AORPORProcessor
    ''' <summary>
    ''' Starts as Nothing rather than an empty string; comparisons with = treat the two as equal.
    ''' </summary>
    Private GraphParamsLoadError As String

    ''' <summary>
    ''' Starts False. A single Boolean cannot count nested loads, so an inner reset to False also
    ''' ends the guard for any outer load still in progress.
    ''' </summary>
    Private LoadingParams As Boolean

    Private _GraphParametersString As String
    ''' <summary>
    ''' tip is not WithEvents, so no Handles clause can bind to it; its events need AddHandler, and
    ''' replacing the instance does not carry those handlers over.
    ''' </summary>
    Private tip As C1.Win.C1SuperTooltip.C1SuperTooltip
    Private lasttip As String
    ''' <summary>
    ''' tt is a separate ToolTip from tt_GraphDat and ToolTip1, and likewise not WithEvents; text
    ''' set on one provider for a control does not appear through another.
    ''' </summary>
    Private tt As System.Windows.Forms.ToolTip

    Private currentToolTipText As String
    ''' <summary>
    ''' Holds a Form reference that is Nothing until assigned.
    ''' </summary>
    Private frmF As System.Windows.Forms.Form

End Class
