' Declares the designer half of a Windows Forms dialog for output preferences, along with private
' state used by the form's own code. A context menu offers items named for parameter groups, split
' by separators. A panel holds a two-column list view of parameter descriptions. Two group boxes
' each pair radio buttons with a button and a text box for a color choice. Controls declared
' WithEvents let handlers elsewhere in the partial class bind to their events through Handles
' clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Context menu declared WithEvents so its events can be handled; the ToolStripMenuItem fields
    ''' that follow are named for the parameter groups, with m0AllParameters standing for all of
    ''' them.
    ''' </summary>
    Friend WithEvents cmParam As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents m1PipeParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m2JunctionParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m3PipeTransientParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m4JctTransientParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m5PumpSummaryParameter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m6ValveSummaryParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m7HeatExchangeSummaryParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m8ReservoirSummaryParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m9PipeOPtimizationParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m10CostReportParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m11GeneralParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m12FormatAndAction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m13JunctionDeltas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0AllParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents oc2 As System.Windows.Forms.TabPage
    Friend WithEvents FRM_Parameters As System.Windows.Forms.Panel
    ''' <summary>
    ''' List view of output parameter descriptions; the two ColumnHeader fields declared next to it
    ''' supply its columns.
    ''' </summary>
    Friend WithEvents LVW_OutParamDescription As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PNL_Description As System.Windows.Forms.Panel
    Friend WithEvents PNL_ControlButtons As System.Windows.Forms.Panel
    Friend WithEvents PNL_OutputType As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FRM_DesignAlerts As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons placed in the same container are mutually exclusive in Windows Forms, so only
    ''' one design-alert style can be checked at a time within that container.
    ''' </summary>
    Friend WithEvents OPT_DesignAlertBackColor As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_DesignAlertInverse As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_DesignAlertSetColor As System.Windows.Forms.Button
    Friend WithEvents TXT_DesignAlertBackColor As System.Windows.Forms.TextBox
    Friend WithEvents FRM_GridHeaderColor As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_SetGridHeaderColor As System.Windows.Forms.Button
    Friend WithEvents TXT_GridHeaderColor As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Same pattern as the design-alert group: a color option backed by a button and a text box,
    ''' set against a black-and-white option.
    ''' </summary>
    Friend WithEvents OPT_GridHeaderColor As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GridHeaderBW As System.Windows.Forms.RadioButton
    Friend WithEvents m14SlurryParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FRM_ShowResultsDiagram As System.Windows.Forms.GroupBox

#Region "Branch data initializations"

    Private ScrollFlag As Integer
    ''' <summary>
    ''' Holds a whole COMPDATA.OutputStyle value, so it carries a complete set of output settings
    ''' rather than a single field.
    ''' </summary>
    Private SaveOutputDataStructure As COMPDATA.OutputStyle
    ''' <summary>
    ''' Junction delta entries kept beside a separate integer count, so code that resizes or fills
    ''' the array must update TempNumDeltas to match.
    ''' </summary>
    Private TempDelta() As COMPDATA.JctDeltaType
    Private TempNumDeltas As Integer
    Private LoadFlag As Boolean
    Private ResetDBFlag As Integer
    Private TopCoord As Single
    Private WorkingOutputType As COMPDATA.objtypesEnum
    Private WorkingShownParamRow As Integer 'Used to track selecting a row in grid shown and viewing the description
    Private DefaultTitle As String

    ''' <summary>
    ''' Row and column indexes for the focused cell, kept alongside the flag that marks when summary
    ''' rows are being rearranged.
    ''' </summary>
    Private ColOnFocusSummary As Integer
    Private RowOnFocusSummary As Integer
    Private MovingSummaryRows As Boolean 'Used to flag when the user is rearranging the rows/columns in the parameter max/min grid
    Private UnitsForMoveReset As String
    Private GridLeftShow As Single
    Private GridClickY As Single
    Private GridCellChange As Boolean 'Flag if used pressed ESC key
    Private Popup As Integer '0 - nothing showing  1 - Form overlap is showing  2 - Replace output is showing
#End Region 'Branch data initializations
End Class
