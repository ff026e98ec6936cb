' Declares a designer-built Windows Forms dialog that also implements three JUNCTION form
' interfaces. The constructor runs the base Form setup, then InitializeComponent, which is
' expected to create the controls held in the fields below: elevation inputs, connected pipe
' labels, a grid context menu, a chart and a design alerts tab. The other fields hold per-instance
' editing state, such as the junction object, raw data file details, grid focus positions and a
' button flash count.
#Region " Option Statements "

Option Strict On

#End Region

#Region " Imports Statements "

Imports System.Math

Imports RENVEVIA.RTMV

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class VenturiForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates and wires the
        ' controls.
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' A Static local in an instance method keeps its value between calls on the same form,
            ' so it stays True after the first disposing call.
            Static TerminateCalled As Boolean
            If Not TerminateCalled Then
                TerminateCalled = True
            End If
            ' The components container stays Nothing when no designer component was added, so the
            ' check avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs on both the disposing and the finalizer path.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Dispose disposes this container with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Form Variable Declarations "

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind this timer's Tick event.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As Timer
    Public WithEvents TXT_Elevation As TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As TextBox
    Public WithEvents CHK_ElevationSame As CheckBox
    Public WithEvents LBL_ElevationIn As Label
    Public WithEvents LBL_ElevationOut As Label
    Public WithEvents FRM_Elevation As GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As Label
    Public WithEvents LBL_ConnectedPipe_Upstream As Label
    Public WithEvents LBL_DownstreamPipe As Label
    Public WithEvents LBL_UpstreamPipe As Label
    Friend WithEvents mEditGrid As ContextMenuStrip
    Friend WithEvents mPaste As ToolStripMenuItem
    Public WithEvents mClear As ToolStripMenuItem
    Public WithEvents mImport As ToolStripMenuItem
    Public WithEvents mCopy As ToolStripMenuItem
    Public WithEvents TXT_BaseArea As TextBox
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
    Public WithEvents TAB_DesignAlerts As C1DockingTabPage
    Public WithEvents _FRM_DesignAlerts As Panel
    Public WithEvents Label3 As Label
    Public WithEvents BTN_DAInvert As Button
    Public WithEvents BTN_DAAll As Button
    Public WithEvents BTN_DANone As Button
    Public WithEvents BTN_DAManager As Button
#End Region

#Region " Property Variable Declarations "

    ''' <summary>
    ''' Both flags start False and are Public, so code outside the form can read or set them.
    ''' </summary>
    Public RENVEVIAComboBoxesInitialized As Boolean = False
    Public RENVEVIAListBoxesInitialized As Boolean = False

#End Region

#Region " Class Variable Declarations "

    Private mvarFormUsage As GlobalMod.specwinUsageEnum

    Private NewGridComboIndex As Integer      'the index in the CMB_HGLoss combobox

    Private CloseFormFlag As Boolean          'in Apply_Click, tells ApplyGridValues to close form Apply_Click

    Private LoadFlag As Boolean       'used to flag the first time through the form load routine
    Private UpstreamPipeArea As Single
    Private DownstreamPipeArea As Single
    Private HighlightOn As Integer

    Public FormJctObj As CJctCommon
    Private OriginalCustomData As String

    Public Cancelled As Boolean


    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer


    'Raw Data file information variables
    Public TempRawDataObj As CRawDataSet
    Public TempRawDataOverwrite As Integer 'tells program action taken by user when raw data file overwrite is attempted
    Public RawDataFileName As String
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer

    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer

    Private ButtonFlashCount As Integer

    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

#End Region

End Class
