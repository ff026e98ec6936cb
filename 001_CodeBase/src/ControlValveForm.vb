Imports System.Math

Imports Arrow.RenameForms
Imports Arrow.Utilities.Text

Imports EpanetJunctionDialogs
Imports Arrow.GlobalMod.AsyncDialogDelegates
Imports RENVEVIA.RTF
Imports Arrow.GlobalMod
Imports Arrow.GlobalDB.SpecialErrPassMessageText
Imports Arrow.CostDatabaseManagement.CostDatabase
Imports RENVEVIA.Math.Geometry.Calculations.Units
Imports Arrow.FormulationSetCodes

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iCommonJunctionTransientform

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so no Handles clause can bind to its events; any handler would
	''' need AddHandler. Public here still reaches no further than the assembly, because the class
	''' itself is Friend.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip

	''' <summary>
	''' An enum field starts at the enum's zero value until assigned, whichever member that is. Code
	''' that reads it before the usage is set sees that default rather than an error.
	''' </summary>
	Private mvarFormUsage As GlobalMod.specwinUsageEnum
	Private CloseFormFlag As Boolean 'TRUE when Cancel, False when OK/Continue
	Private HighlightOn As Integer
	Private LoadFlag As Boolean
	''' <summary>
	''' Integer fields start at 0, so until a position is stored these point at row 0, column 0.
	''' They keep the last stored position until overwritten.
	''' </summary>
	Private RowOnFocus As Integer
	Private ColOnFocus As Integer
	''' <summary>
	''' Stored separately from RowOnFocus and ColOnFocus, so both positions can be saved and
	''' restored without overwriting each other.
	''' </summary>
	Private RowOnFocusCostFraction As Integer
	Private ColOnFocusCostFraction As Integer


	'We want an object too (object form was loaded from).
	Public FormJctObj As CJctCommon
	''' <summary>
	''' Holds Nothing until assigned, so calling an instance member such as Length or Equals on it
	''' before then throws.
	''' </summary>
	Private OriginalCustomData As String

	'Interface variables needed.
	Public Cancelled As Boolean 'TRUE if the form went away by Cancel button.
	''' <summary>
	''' These are plain Integers, so until something assigns them they hold 0, which also looks like
	''' a valid index. A caller that reads them after the dialog closes can only tell "not chosen"
	''' from "index 0" if a sentinel is stored before the dialog is shown. A form shown with
	''' ShowDialog is not disposed when it closes, so these public fields stay readable afterwards.
	''' </summary>
	Public JumpToJctIndex As Integer 'Set to the desired Jct.Index when user clicks
	Public JumpToPipeIndex As Integer 'Set to the desired Pipe.Index when user clicks
	Public CurrentJctIndex As Integer 'Set to the displayed Jct.Index

	'Variables for saving and restoring Design Alerts that were hidden from the customer
	Private NumSaveDAIDs As Integer
	''' <summary>
	''' NumSaveDAIDs carries the count separately because this array is Nothing until it is first
	''' ReDim'd. UBound or For Each on it before then throws, so loops over saved alert IDs should
	''' be bounded by NumSaveDAIDs and must handle the zero case without touching the array.
	''' </summary>
	Private SaveDAIDs() As Integer
	Private PreviousType As Integer ' used to indicate if the loss variabales should be set be forced to defaults.

End Class
