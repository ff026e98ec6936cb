Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ElbowForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The fields below are created and laid out in InitializeComponent. ToolTip1 has no
    ''' WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods in this class bind to a control's events with Handles clauses.
    ''' Renaming or removing one of these fields breaks those clauses as well as the designer code
    ''' that creates it.
    ''' </summary>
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
    ''' <summary>
    ''' Context menu for the loss multiplier grid. The five items below are its commands, and their
    ''' order in the menu is set where they are added in InitializeComponent.
    ''' </summary>
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents IMG_3KEquation As System.Windows.Forms.PictureBox
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

#Region "Variable declarations"
    ''' <summary>
    ''' Set by whoever opens the form, and read to decide how the form behaves for that use.
    ''' </summary>
    Private mvarFormUsage As specwinUsageEnum 'Denotes purpose of this form
    Private CloseFormFlag As Boolean 'If TRUE,form can be closed as no changes have been made
    Private HighlightOn As Integer 'Denotes whether pipe should be highlighted when form is GotFocus.
    ''' <summary>
    ''' Public so that code outside the form can set the junction being edited before the form is
    ''' shown.
    ''' </summary>
    Public FormJctObj As CJctCommon
    Private OriginalCustomData As String 'User-entered Custom List entry
    Private LoadFlag As Boolean 'Used to disable Click events while form is being loaded.
    Public Cancelled As Boolean 'If TRUE, close form via "Cancel Mode"
    Public JumpToJctIndex As Integer 'Used if action is to jump to another junction.
    Public JumpToPipeIndex As Integer 'Used if action is to jump to another pipe.
    ''' <summary>
    ''' Together with JumpToJctIndex and JumpToPipeIndex, this lets the caller tell, after the form
    ''' closes, whether to stay on this junction or move to another item.
    ''' </summary>
    Public CurrentJctIndex As Integer 'Index of junction for which form is open.
    Private RowOnFocus As Integer 'Stores grid location of last click in Curve Data grid.
    Private ColOnFocus As Integer 'Stores grid location of last click in Curve Data grid.
    ''' <summary>
    ''' Count of valid entries in SaveDAIDs. It starts at zero, so with no entries the array need
    ''' not exist.
    ''' </summary>
    Dim NumSaveDAIDs As Integer
    ''' <summary>
    ''' Declared without bounds, so this array is Nothing until it is ReDim'd. Read NumSaveDAIDs
    ''' before indexing it.
    ''' </summary>
    Dim SaveDAIDs() As Integer
#End Region

    ''' <summary>
    ''' The debugger treats this constructor as non-user code and steps over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form constructor must run before any controls are created or added.
        MyBase.New()
        InitializeComponent()
        ' The list controls exist only after InitializeComponent has run, so this setup must
        ' follow it. Called earlier, it would find no child controls to set up.
        CommonControls.InitListControls(Me)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only when Dispose is called from code. Managed members such as
        ' components are released only then, because during finalization other managed objects may
        ' already be gone.
        If Disposing Then
            ' A Static local in an instance method keeps its value for this form instance between
            ' calls. A second disposing call therefore finds the flag already set.
            Static TerminateCalled As Boolean
            If Not TerminateCalled Then
                TerminateCalled = True
            End If
            ' components stays Nothing when the designer added no container-owned parts such as
            ' the tooltip, so it is checked before disposing.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both the disposing and the finalizer path, so the form's window
        ' handle and its child controls are always released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
