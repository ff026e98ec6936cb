Option Strict Off
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

	''' <summary>
	''' Designer container for non-visual components. Components added to it are disposed along with
	''' it.
	''' </summary>
	Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields in this region are kept by the Windows Forms designer, which regenerates them
    ''' whenever the form is edited there, so hand edits in this region can be overwritten. ToolTip1
    ''' is Public, but because the class is Friend it can still be reached only inside this
    ''' assembly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents BTN_InfoVolBalance As System.Windows.Forms.Button
    Friend WithEvents LBL_FluidPropInfo As System.Windows.Forms.Label
    Friend WithEvents FRM_Abbreviations As System.Windows.Forms.Panel
	''' <summary>
	''' Declared as a Label, so only Label members are available on it.
	''' </summary>
	Friend WithEvents Lin_Sample As System.Windows.Forms.Label
    Friend WithEvents FRM_RefPressure As System.Windows.Forms.GroupBox
    Friend WithEvents PNL_SizeLineGraphic As CodeBase.AFTPanel
#End Region


	''' <summary>
	''' Under Option Strict Off an Integer converts to this enum without a cast, so a value that
	''' matches no member still compiles and is stored as it is. Until assigned, it holds the enum's
	''' zero value.
	''' </summary>
	Dim mvarFormUsage As GlobalMod.specwinUsageEnum


	''' <summary>
	''' A class-level Dim is Private. This Boolean starts False, as do the other Boolean flags
	''' declared here.
	''' </summary>
	Dim CloseFormFlag As Boolean
	'Flag used to prevent exiting the form when the red X in upper right is pressed

    Dim HighlightOn As Boolean

    Dim DiameterChangeFlag As Boolean
    'Flag to determine if diameter is manually changed

    Dim LoadFlag As Boolean

    Dim FluidChangeFlag As Boolean
    'Used to signify that the fluid has changed, but has not yet been accepted

	Dim NumSaveDAIDs As Integer
	'Used to keep track of the number of Semi-selected design alerts

    Dim SaveDAIDs() As Integer
    'Used to record the Design Alert IDs which are semi-selected

	Dim RowOnFocusHT As Integer
    'Used to save the current row in the Heat Transfer grid

    Dim ColOnFocusHT As Integer
    'Used to save the current column in the Heat Transfer grid

    'Local copies of cost objects
	Dim CostRowOnFocus As Integer
	Dim CostColOnFocus As Integer


    'Local copy of pipe object whose data is being edited on the form
	Public FormPipeObj As CPipe

	''' <summary>
	''' A String field starts as Nothing, not "". VB's = operator treats Nothing and "" as equal,
	''' but calling a member such as Length or Trim on it before it is assigned throws.
	''' </summary>
	Dim TempLossDataString As String


	''' <summary>
	''' Like the field above, this holds Nothing until it is assigned.
	''' </summary>
	Dim TempFluidName As String


	Dim ConstraintNumber As Integer
	Dim ConstraintActive As Boolean
	'Used to identify whether or not the user has made a constraint active/inactive
	Public Cancelled As Boolean
	''' <summary>
	''' Public, so code holding a reference to the form can read or set these. Each starts at 0
	''' until it is assigned.
	''' </summary>
	Public JumpToJctIndex As Integer
	Public JumpToPipeIndex As Integer
	Public CurrentPipeIndex As Integer

	''' <summary>
	''' Both are compile-time constants copied into each place they are used. UNSPECIFIED is 0, the
	''' same as any Integer field's default, so an Integer that was never assigned compares equal to
	''' it.
	''' </summary>
	Private Const UNSPECIFIED As Integer = 0
    ''' <summary>
    ''' Inside this class the bare name Database means this constant and hides any type or namespace
    ''' with the same name. Qualify the name to reach those.
    ''' </summary>
    Private Const Database As Integer = 1

    Private LocalFluidtype As Integer

	' Used to save the current row and column number in the friction datagrid & elev datagrid
    Dim RowOnFocus As Integer
    Dim ColOnFocus As Integer

	Dim LastHTModelType As Integer
	''' <summary>
	''' Starts as Nothing, so the same Nothing-versus-"" rule as the other String fields applies
	''' here.
	''' </summary>
	Dim HoldHTConductivity As String
    Dim PreviousInsulationDataSource As Integer

End Class
