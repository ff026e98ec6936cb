' Declares the output window's controls (list boxes, grids, a time-step slider with step buttons,
' docking tabs, panels, a context menu and a status bar) together with the form-level state shared
' between calls. That state covers the current step and time, slider flags, a quick-graph row and
' column selection, grid tag strings, and lists of junction and summary grids. The constructor
' runs InitializeComponent once per instance. Dispose releases the components container before
' handing off to the base Form.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts
Imports EGIS.ShapeFileLib


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Calls the base Form constructor first, then InitializeComponent, so the designer setup runs
    ''' once for each new instance.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so a finalizer pass (False) leaves
        ' the managed component container alone.
        If Disposing Then
            ' The container can be Nothing when no component was registered with it, so it is
            ' checked before disposal.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the value of Disposing, so the base form always releases its own handle
        ' and resources.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new control to the field
    ''' moves those handlers to it.
    ''' </summary>
    Public WithEvents LST_SonicChoking As System.Windows.Forms.ListBox
    Public WithEvents LST_EventMessagesByTime As System.Windows.Forms.ListBox
    Public WithEvents LST_EventMessagesByJct As System.Windows.Forms.ListBox
    Public WithEvents BTN_TimeStep_ToEnd As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_ForwardOne As System.Windows.Forms.Button
    Public WithEvents SLD_TimeStep As System.Windows.Forms.TrackBar
    Public WithEvents BTN_TimeStep_ToBeginning As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_BackOne As System.Windows.Forms.Button
    Public WithEvents LBL_TimeStep As System.Windows.Forms.Label
    Public WithEvents PIC_TimeStep As System.Windows.Forms.Panel
    Public WithEvents GRD_PipeOutput As RENVEVIAGrid
    Public WithEvents GRD_JunctionLoss As RENVEVIAGrid
    Public WithEvents LST_GeneralWarnings As System.Windows.Forms.ListBox
    Public WithEvents LST_GeneralOutput As System.Windows.Forms.ListBox
    Public WithEvents GRD_PipeComposition As RENVEVIAGrid
    Public WithEvents GRD_JctComposition As RENVEVIAGrid
    Public WithEvents GRD_PipeConstraints As RENVEVIAGrid
    Public WithEvents GRD_PipeOptOutput As RENVEVIAGrid
    Public WithEvents GRD_CostReport As RENVEVIAGrid
    Friend WithEvents TAB_GeneralOutput As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TAB_Warnings As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_General As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_PipeOutput As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TAB_Pipes As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_JunctionOutput As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TAB_All_Junctions As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lbltop As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTabs As AFTPanel
    Friend WithEvents P3 As RENVEVIAPanelXpand
    Friend WithEvents s2 As System.Windows.Forms.Splitter
    Friend WithEvents P2 As RENVEVIAPanelXpand
    Friend WithEvents s1 As System.Windows.Forms.Splitter
    Friend WithEvents P1 As RENVEVIAPanelXpand
    Friend WithEvents mQuickGraphUnits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mQuickGraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mChangeUnits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SBR As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents SBR_Text As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents tb_ZoomGlobalTrack As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents RibbonButton1 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents pnlPipeTimeSlider As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents AftListCopy1 As RENVEVIAListCopy
    Friend WithEvents mPipeHxResultsDiagram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPumpResultsDiagram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mValveResultsDiagram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_AlertText As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents AlertTextSeparator As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents mExcelSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mExcelLinkAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mExcelLinkRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AftLabelPoweredBy1 As AFTLabelPoweredBy
#End Region 


    'Local Variables
    Public TransientFileDataType As Integer
    ''' <summary>
    ''' The tolerance types of the solution control (SolutionData.FlowType, PressureType, ...) as
    ''' the step-change check reads them: Unknown is the absolute-only type (0), which has no
    ''' relative tolerance to tighten; 1 to 3 use the relative tolerance.
    ''' </summary>
    Private Enum SolnVarType
        Unknown = 0
    End Enum

    ''' <summary>TransientFileDataType: the last solution at all its times, or the time ranges in TransientFileData.</summary>
    Friend Enum TransientFileTypes
        ''' <summary>
        ''' TransientFileDataType is declared as Integer rather than this enum, so with Option
        ''' Strict Off the two convert implicitly; 0 and 1 are the only named values.
        ''' </summary>
        TransientFile_LastSolution = 0
        TransientFile_UserSpecified = 1
    End Enum
    Public TransientFileData As CRawDataSet
    Private JctTopShow As Single, PipeTopShow As Single, SummaryTopShow As Single
    Private Popup As Integer 'the next for popup grid sth


    'Grid Local Variables
    Private mvarWarningLevel As Integer
    ''' <summary>
    ''' Starts False, as do GSCWarning and the slider flags below, until code sets them.
    ''' </summary>
    Private mvarDesignAlertsExist As Boolean
    Public GSCWarning As Boolean

    ''' <summary>
    ''' CurrentStep and CurrentTime are public and default to 0 and 0.0, so readers see step zero at
    ''' time zero until they are assigned.
    ''' </summary>
    Public CurrentStep As Integer
    Public CurrentTime As Single

    ''' <summary>
    ''' SliderSetupActive and SliderMouseMove are plain Boolean flags kept between event calls; both
    ''' start False.
    ''' </summary>
    Private SliderSetupActive As Boolean
    Private SliderMouseMove As Boolean

    Private NumNonJctSpecTabs As Integer

    'Quickgraph Variables
    Private QuickRowStart As Integer
    ''' <summary>
    ''' QuickRowStart through QuickColumnY default to 0, and QuickGrid stays Nothing until a grid is
    ''' assigned, so quick-graph code must check it before use.
    ''' </summary>
    Private QuickRowEnd As Integer
    Private QuickColumnX As Integer
    Private QuickColumnY As Integer
    Private ObjectText As String
    Private QuickGrid As RENVEVIAGrid

    'Tag strings

    'Local Object Generic Results
    Private mvarGridTagPipe As String
    Private mvarGridTagPipeTransient As String
    Private mvarGridTagPipeComposition As String
    Private mvarGridTagPipeHeatTransfer As String
    Private mvarGridTagPipeOptimization As String
    Private mvarGridTagPipeConstraints As String
    Private mvarGridTagPipeDatabaseSource As String
    Private mvarGridTagPipeMaxMinSummary As String
    Private mvarGridTagForceSummary As String
    Private mvarGridTagPipeSlurry As String
    Private mvarGridTagPipeSlurryTransient As String

    ''' <summary>
    ''' All the tag strings start as Nothing rather than empty strings until they are assigned.
    ''' </summary>
    Private mvarGridTagJct As String
    Private mvarGridTagJctTransient As String
    Private mvarGridTagJctComposition As String
    Private mvarGridTagJctOptimization As String
    Private mvarGridTagJctConstraints As String
    Private mvarGridTagJctDatabaseSource As String
    ''' <summary>
    ''' A VB array bound of 29 gives 30 elements, indexed 0 to 29, and each one starts as Nothing.
    ''' </summary>
    Private mvarGridTagJctAll(29) As String

    'Global object variables
    Private mvarGridTagJctMultiLoss As String
    ''' <summary>
    ''' Bound 11 gives 12 slots, indexed 0 to 11; an index of 12 throws IndexOutOfRangeException.
    ''' </summary>
    Private mvarGridTagSummary(11) As String
    Private mvarGridTagPipeInternal As String

    ''' <summary>
    ''' These three lists are created by field initializers, which run after MyBase.New and before
    ''' InitializeComponent. They are never Nothing on a new form and start with a Count of 0.
    ''' </summary>
    Public GRDLST_JunctionOutput As New List(Of JunctionOutputGrid)
    Public GRDLST_JunctionConstraints As New List(Of JunctionConstraintsGrid)
    Public GRDLST_Summary As New List(Of SummaryGrid)

End Class
