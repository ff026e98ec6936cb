' Declares the designer-managed half of a partial Windows Forms dialog. It holds the dialog's
' controls: elevation inputs, labels for the connected upstream and downstream pipes, a grid
' context menu, a chart, a base-area box and a docking tab page. It also holds the fields that
' carry editing state, such as the current and jump-to indexes and raw data. The form implements
' three JUNCTION interfaces. The constructor builds the controls, and Dispose releases the
' component container before handing off to the base form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic
Imports System.Math
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Chart
Imports EpanetNet20
Imports RENVEVIA.FormSupport

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Declared WithEvents so that handlers declared with Handles clauses attach to this timer once
    ''' InitializeComponent assigns it.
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
    Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
    Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
    Public WithEvents CMB_SameAs As AFTComboBox
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

    Private mvarFormUsage As specwinUsageEnum

    Public FormJctObj As CJctCommon
    Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
    Private LoadFlag As Boolean
    Private OriginalCustomData As String
    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
    Public TempRawDataObj As CRawDataSet
    Public TempRawDataOverwrite As Integer
    Public RawDataFileName As String
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer
    Private ButtonFlashCount As Integer
    Private NewGridComboIndex As Integer
    ''' <summary>
    ''' The count is kept beside the array, so code reading SaveDAIDs should rely on NumSaveDAIDs
    ''' rather than the array bounds.
    ''' </summary>
    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because every WithEvents
    ''' control field stays Nothing until it is assigned there.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on the Disposing = True path; on the finalizer path (False)
        ' managed objects may already be gone, so only the base call runs.
        If Disposing Then
            Static fTerminateCalled As Boolean
            If Not fTerminateCalled Then
                fTerminateCalled = True
            End If
            ' This guard skips disposal when no component container was created.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub
#End Region

End Class
