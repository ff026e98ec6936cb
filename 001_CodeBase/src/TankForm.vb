Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class TankForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' The Windows Forms designer rewrites this region whenever the form is edited, so hand edits
	''' to these declarations can be lost.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
	Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IMG_ReservoirDiagram As System.Windows.Forms.PictureBox
    Friend WithEvents FRM_PipeLocationBasis As System.Windows.Forms.Panel
    Friend WithEvents FRM_LiquidSurfaceBasis As System.Windows.Forms.Panel
    Friend WithEvents BTN_PipeDetails As System.Windows.Forms.Button
    Friend WithEvents FRM_TankArea As System.Windows.Forms.Panel
    Friend WithEvents BTN_VariableTankArea As System.Windows.Forms.Button
    Friend WithEvents LBL_TankVolumeUnits As System.Windows.Forms.Label
    Friend WithEvents FRM_PipeDepth As System.Windows.Forms.Panel
    Friend WithEvents FRM_LiquidElevation As System.Windows.Forms.Panel
    Friend WithEvents FRM_TankHeight As System.Windows.Forms.Panel
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents LBL_PipeDepthUnits As System.Windows.Forms.Label
    Friend WithEvents FRM_VariableTankDiagram As System.Windows.Forms.Panel
    Friend WithEvents LBL_TankVolume As System.Windows.Forms.Label
    Friend WithEvents LBL_TankLevel As System.Windows.Forms.Label
    Friend WithEvents IMG_VariableTankAreaDiagram As System.Windows.Forms.PictureBox
    Friend WithEvents LBL_TankDiagramBottom As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Dim at class level declares a private field. Unlike the Public members below, it is not
    ''' reachable from outside the form.
    ''' </summary>
    Dim ReservoirTypeFiniteClosed As Integer
    ''' <summary>
    ''' Both flags start False, as Boolean fields do, and stay False until something sets them.
    ''' </summary>
    Public AFTComboBoxesInitialized As Boolean
    Public AFTListBoxesInitialized As Boolean
    Dim mvarFormUsage As GlobalMod.specwinUsageEnum 'When form is loaded, should we allow user to define a new junction? or edit an existing one?

    Dim isShown As Boolean ' flag to indicate if form has already been shown
    Dim LoadFlag As Boolean 'used to block changes while loading.
    Dim CloseFormFlag As Boolean     'Used to stop events when closing the form with unsaved changes
    Dim RowOnFocus As Integer       'A grid row is on focus.
    Dim ColOnFocus As Integer       'A grid Col is on focus.
    Dim HighlightOn As Integer      'A grid row is highlighted.

    ''' <summary>
    ''' Starts at 0.
    ''' </summary>
    Dim Popup As Integer            'Counts the number of grid edit popup forms that appear.
    ''' <summary>
    ''' Nothing until assigned, so reading its members before then throws NullReferenceException.
    ''' </summary>
    Public FormJctObj As CJctCommon
    Dim OriginalCustomData As String    'to use for checking if the properties have changed!
    Dim GridLeftShow As Single
    Dim GridClickY As Single        'The Y coordinate relative to the grid of where the cell in
    'the grid was clicked by the user.
    Dim GridCellChange As Boolean       'Cell changed by keypress.
    Dim PreviousType As Integer         'Previous value of "Property/Open Loop Tank CB"; used just after initialization,
    'and unloading for getting the correct graphic picture (it changes
    'when the "Property/Open Loop Tank CB" changes.
    Dim FillGrid As Boolean             'Flag used to indicate if the Sizing Grid needs to be updated
    ''' <summary>
    ''' Starts False, so a caller reading it sees False unless something sets it to True.
    ''' </summary>
    Public Cancelled As Boolean          'Flag used to indicate if user cancelled from the form.
    Public JumpToJctIndex As Integer     'The jump to junction index.
    Public JumpToPipeIndex As Integer    'The jump to pipe index for junction referenced by JumpToJctIndex.
    Public CurrentJctIndex As Integer    'the current pipe index for a junction.

    ''' <summary>
    ''' Starts at 0 and is meant to hold the count of entries copied into SaveDAIDs.
    ''' </summary>
    Dim NumSaveDAIDs As Integer        'Used to copy of CJIns.DADisp DA's before running the frmpipe form
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim. UBound or indexing before then
    ''' throws.
    ''' </summary>
    Dim SaveDAIDs() As Integer         'Used to copy of CJiIns.DADisp DA's before running the form.

End Class
