<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is the only control field here declared without WithEvents, so no method can take
    ''' its events through a Handles clause. Its events could only be hooked with AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' A ContextMenuStrip is not tied to any one control by this declaration. Which grids show it
    ''' depends on where it is assigned. Each menu item below raises its own Click event through
    ''' WithEvents.
    ''' </summary>
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
    Friend WithEvents GRA_NPSHR As C1.Win.C1Chart.C1Chart
    Friend WithEvents GRA_Efficiency As C1.Win.C1Chart.C1Chart
    Friend WithEvents FRM_UserDeratingFactors As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_UserFlowDerating As System.Windows.Forms.Label
    Friend WithEvents LBL_UserEffDerating As System.Windows.Forms.Label
    Friend WithEvents LBL_UserHeadDerating As System.Windows.Forms.Label
    Friend WithEvents TXT_UserHeadDerating As System.Windows.Forms.TextBox
    Friend WithEvents TXT_UserFlowDerating As System.Windows.Forms.TextBox
    Friend WithEvents TXT_UserEffDerating As System.Windows.Forms.TextBox
    Friend WithEvents BTN_EstimateInertia As System.Windows.Forms.Button
    Friend WithEvents FRM_RatedConditions As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' mPowerVsFlow is declared apart from the other two items of this menu. As with any
    ''' ToolStripMenuItem, its place in the menu comes from the strip's Items collection, not from
    ''' declaration order.
    ''' </summary>
    Friend WithEvents mForQuadCompare As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mHeadVsFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mEfficiencyVsFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPowerVsFlow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

#Region "Global Variables"
    'Global variables for the Pump Form

    Dim mvarFormUsage As GlobalMod.specwinUsageEnum 'SpecWin usage (Nothing, Data, Specs, or Transient)
    Dim CloseFormFlag As Boolean 'Used by SpecWin to hide form instead of unloading if TRUE
    Dim HighlightOn As Integer 'Used to toggle the highlight on or off for flashing buttons

    'Variables to maintain label focus on the grid controls
    Private RowOnFocus As Integer
    ''' <summary>
    ''' These row and column fields start at 0 and stay there until assigned. Because 0 is a valid
    ''' grid row and column index, 0 cannot double as a "no cell remembered" marker.
    ''' </summary>
    Private ColOnFocus As Integer
    ''' <summary>
    ''' Each grid keeps its own row/column pair. Remembering a cell in one grid therefore never
    ''' overwrites the remembered cell of another. Any new grid needs its own pair rather than
    ''' reusing these.
    ''' </summary>
    Private RowOnFocusCostFraction As Integer
    Private ColOnFocusCostFraction As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer
    Private RowOnFocusEff As Integer
    Private ColOnFocusEff As Integer
    ''' <summary>
    ''' Boolean fields start False. The load work is treated as not yet done until the flag is
    ''' explicitly set.
    ''' </summary>
    Dim LoadFlag As Boolean 'Ensures that the LOAD routine operates only once

    'Define generic junction variable pointing to the pump object
    Public FormJctObj As CJctCommon

    Dim OriginalCustomData As String 'User custom data as sent in by Specwin
    ''' <summary>
    ''' Integer fields start at 0. Until files are added, this count reads 0 while the arrays below
    ''' are still Nothing.
    ''' </summary>
    Public NumTempRawData As Integer   'Number of user raw data files on form
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until ReDim. Indexing it before then
    ''' throws NullReferenceException, so a count of 0 must be checked before the array is touched.
    ''' </summary>
    Dim mvarTempRawDataObj() As CRawDataSet  'Raw data object for re-selected data files (not saved yet)
    ''' <summary>
    ''' This array and its neighbours describe the same re-selected files entry by entry. A resize
    ''' that skips one of them leaves entries without a matching index, path, data object or
    ''' overwrite flag. A ReDim without Preserve also discards every entry already stored.
    ''' </summary>
    Dim mvarRawDataConfigIndex() As Integer    'Data config indexes for re-selected data files (not saved yet)
    Dim mvarRawDataFileName() As String    'Data file's full paths for re-selected data files (not saved yet)
    ''' <summary>
    ''' This flag is held as an Integer rather than a Boolean. Any value can be stored here, so
    ''' readers see exactly whatever number was written.
    ''' </summary>
    Dim mvarTempRawDataOverwrite() As Integer 'Is temporary data overwriting an existing raw data config index slot?

    'Declarations to handle specwin cancel with changes
    Public Cancelled As Boolean  'Specwin cancel button was pressed
    ''' <summary>
    ''' Both jump fields start at 0 until assigned. A caller must not rely on 0 alone to tell "no
    ''' jump requested" from a jump to index 0 unless every close path sets them.
    ''' </summary>
    Public JumpToJctIndex As Integer 'Jump to this junction on close
    Public JumpToPipeIndex As Integer 'Jump to this pipe on close
    ''' <summary>
    ''' This field is separate from the jump targets. It records the junction currently shown,
    ''' whereas the jump fields record where to go on close.
    ''' </summary>
    Public CurrentJctIndex As Integer    'Current junction index displayed on specwin form

    'Declarations to handle DAManager changes on specwin cancel
    Dim NumSaveDAIDs As Integer
    Dim SaveDAIDs() As Integer

    'Declarations for flashing buttons
    Dim ButtonFlashCount As Integer

    'Keep track of pump type for screen legends in frmJunction
    Dim PreviousType As Integer

#End Region

End Class
