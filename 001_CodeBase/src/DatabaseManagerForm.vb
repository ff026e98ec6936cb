Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DatabaseManagerForm
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The components field stays Nothing when the designer creates no container-owned
		' component, and this check stops a NullReferenceException in that case. When Disposing is
		' False, other managed objects are left alone.
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' This runs whether or not Disposing is True, so the base form always does its own
		' cleanup, even when the component list is skipped.
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' This field is declared without WithEvents, so no Handles clause can bind to this control's
	''' events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' If a different control is assigned to a WithEvents field, the Handles-clause handlers detach
	''' from the old control and attach to the new one. Replace controls through these fields so
	''' their handlers follow them.
	''' </summary>
	Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_Close As System.Windows.Forms.Button
	Public WithEvents PIC_ButtonAddRemove As System.Windows.Forms.PictureBox
	Public WithEvents BTN_AddRemove As System.Windows.Forms.Button
	Public WithEvents BTN_ExpandNode_ConnectedDB As System.Windows.Forms.Button
	Public WithEvents BTN_CollapseTree_ConnectedDB As System.Windows.Forms.Button
	Public WithEvents BTN_ExpandTree_ConnectedDB As System.Windows.Forms.Button
	Public WithEvents BTN_ExpandNode_AvailableDB As System.Windows.Forms.Button
	Public WithEvents BTN_CollapseTree_AvailableDB As System.Windows.Forms.Button
	Public WithEvents BTN_ExpandTree_AvailableDB As System.Windows.Forms.Button
	Public WithEvents BTN_AddConnection As System.Windows.Forms.Button
	Public WithEvents BTN_DisconnectDB As System.Windows.Forms.Button
	Public WithEvents BTN_Content As System.Windows.Forms.Button
	Public WithEvents BTN_UserDefaults As System.Windows.Forms.Button
	Public WithEvents BTN_SetDefaults As System.Windows.Forms.Button
	Public WithEvents LST_ConnectedDB As CodeBase.AFTCheckedListBox
	Public WithEvents LBL_DBInternalColor As System.Windows.Forms.Label
	Public WithEvents LBL_DBExternalColor As System.Windows.Forms.Label
	Public WithEvents LBL_DBLocalUserColor As System.Windows.Forms.Label
	Public WithEvents LBL_FileName As System.Windows.Forms.Label
	Public WithEvents LBL_AvailableDB As System.Windows.Forms.Label
	Public WithEvents LBL_FileNameTitle As System.Windows.Forms.Label
	Public WithEvents LBL_ConnectedDB As System.Windows.Forms.Label
	Public WithEvents LBL_DBSelections As System.Windows.Forms.Label
	Public WithEvents TAB_ConnectToDatabase As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents cmSameAsParent As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mDatabaseSections As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mAddEngineeringDatabase As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mAddCostDatabase As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mAddEnergyCostDatabase As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mRemoveSelectedDatabase As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmEditAvailableList As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents TVW_AvailableDB As System.Windows.Forms.TreeView
	Friend WithEvents TVW_ConnectedDB As System.Windows.Forms.TreeView

	'Variable for engineering databases
	Private NumEngDBs As Integer
	''' <summary>
	''' These arrays are Nothing until they are first sized with ReDim. Reading or writing any
	''' element before then throws.
	''' </summary>
	Private EngDBFilename() As String
	Private EngDBDescription() As String
	Private EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum
	
	'Variables for cost databases
	Private NumCostDBs As Integer
	''' <summary>
	''' These arrays are also Nothing until sized. NumCostDBs is a separate value and is never
	''' checked against their bounds here.
	''' </summary>
	Private CostDBFilename() As String
	Private CostDBType() As CDatabaseObject.dbcategoryEnum
	Private CostDBDescription() As String
	Private CostDBEngLinkFilename() As String
	Private CostDBEngLinkDesc() As String
	Private CostDBSourceType() As CDatabaseObject.dbsourcetypeEnum
	
	'Variables for the energy cost databases
	Private NumEnergyCostDBs As Integer
	Private EnergyDBFilename() As String
	Private EnergyDBDescription() As String
	Private EnergyDBSourceType() As CDatabaseObject.dbsourcetypeEnum
	
	'Variables for the source database
	Private NumSourceDBItems As Integer '---> Number of items in the source database
	''' <summary>
	''' This array is unsized until filled. NumSourceDBItems is kept apart from it, so any loop over
	''' it must rely on that count matching the array's bounds.
	''' </summary>
	Private SourceDBDataLine() As String
	Private SourceDBItemName() As String '---> Names of the items in the source database
	
	'Variables for the target databases
	Private NumTargetDBItems As Integer '---> Number of items in the target database
	''' <summary>
	''' The same rule applies here: this array is Nothing until sized, and NumTargetDBItems is
	''' stored separately from it.
	''' </summary>
	Private TargetDBDataLine() As String
	Private TargetDBItemName() As String '---> Names of the items in the changing database
	
	'Swithc flag used to disable possible event reporting
	Private SwitchFlag As Boolean
	
	'Array for reading preferences
	Private ReadPref() As Boolean
	
	'Available changed flags
	Private AvailableChanged As Boolean
	
	'Variable for the selected source database
	Private SourceDBNum As Integer
	
	'Variable for the active cost database index when toggling to or from energy cost databases
	Private ActiveCostDBIndex As Integer
	
	'Some temp databases for editing
	Private TempSourceDBObj As CDatabaseObject
	Private TempTargetDBObj As CDatabaseObject
	
	'Data change flag
	Private DataChangedFlag As Boolean
	''' <summary>
	''' Field initializers run after the base constructor and before the body of New, so this list
	''' already exists when InitializeComponent is called.
	''' </summary>
	Private IML_Databases As New ImageList

	''' <summary>
	''' The debugger steps over this constructor and treats it as non-user code.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponent()
	End Sub

End Class
