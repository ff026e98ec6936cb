' Declares one part of a designer-generated partial form class that implements two junction form
' interfaces, holding its context-menu controls and the state fields that other parts of the class
' read and set; no logic runs here.
Option Strict Off
Option Explicit On
Imports System.Reflection.MethodBase
Imports TransientGrid.ControlSupport
Imports System.Math
Imports System.Windows.Forms.Form
Imports EGIS.ShapeFileLib


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FlowJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets other parts of this partial class attach Handles clauses to this menu and to
    ''' each of its items.
    ''' </summary>
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
    Public FormJctObj As CJctCommon
    Private LoadFlag As Boolean
    Private OriginalCustomData As String
    Public Cancelled As Boolean
    Public JumpToJctIndex As Integer
    Public JumpToPipeIndex As Integer
    Public CurrentJctIndex As Integer
    Private PreviousType As Integer
    ''' <summary>
    ''' Three separate row and column pairs are kept, so each focus position is stored apart from
    ''' the others.
    ''' </summary>
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusParameters As Integer
    Private ColOnFocusParameters As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer


    ''' <summary>
    ''' The count is held apart from the array, so it need not match the array's length.
    ''' </summary>
    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

End Class
