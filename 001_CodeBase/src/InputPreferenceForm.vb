Option Strict Off
Option Explicit On
Imports System.Math
Imports System.IO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class InputPreferenceForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' DebuggerNonUserCode makes the debugger step over this constructor. MyBase.New must come
	''' first, so the base Form exists before InitializeComponent creates and adds the child
	''' controls.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call. On the finalizer path the managed
		' components may already be finalized, so they are not touched there.
		If Disposing Then
			' The container is Nothing if no component ever needed one, so it is checked before
			' disposing.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Called on both paths so the base Form always releases its window handle and child
		' controls.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' Assigning a control to a WithEvents field attaches every Handles-clause handler for it.
	''' Assigning a different control moves those handlers, and assigning Nothing detaches them.
	''' </summary>
	Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents BTN_SaveAsDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_LoadControlFormat As System.Windows.Forms.Button
    Public WithEvents BTN_SaveControlFormat As System.Windows.Forms.Button
    Public WithEvents CHK_DB As System.Windows.Forms.CheckBox
    Public WithEvents BTN_SetCommon As System.Windows.Forms.Button
    Public WithEvents LST_PipeInputs As CodeBase.AFTCheckedListBox
    Public WithEvents LST_JctInputs As CodeBase.AFTCheckedListBox
    Public WithEvents CMB_JunctionTypes As CodeBase.AFTComboBox
    Public WithEvents BTN_SelectJctParameters_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJctParameters_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipeParameters_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipeParameters_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipeParameters_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJctParameters_Invert As System.Windows.Forms.Button
    Public WithEvents LBL_PipeInputs As System.Windows.Forms.Label
    Public WithEvents LBL_JctInputs As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_Parameters As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_ShowJcts As CodeBase.AFTListBox
    Public WithEvents BTN_SelectJcts_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectSpecialJcts As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_None As System.Windows.Forms.Button
    Public WithEvents FRA_ShowJcts As System.Windows.Forms.GroupBox
    Friend WithEvents FRM_GridHeaderColor As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_SetGridHeaderColor As System.Windows.Forms.Button
    Friend WithEvents TXT_GridHeaderColor As System.Windows.Forms.TextBox
    Friend WithEvents OPT_GridHeaderColor As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GridHeaderBW As System.Windows.Forms.RadioButton
#End Region
	
	''' <summary>
	''' Instance fields, so every new form starts with both flags False.
	''' </summary>
	Dim RENVEVIAComboBoxesInitialized As Boolean = False
	Dim RENVEVIAListBoxesInitialized As Boolean = False
	
	'Array for holding lines read/written to file
	Dim LineString() As String
	
	'Constant for resetting the database paths
	Dim ResetDBFlag As Integer
	
	'Vertical Coordinate
	Dim TopCoord As Single
	
	Dim ActiveJctType As Integer
	
	'Number of input parameters that are the same for all junctions
	Dim NumCommonJctParams As Integer
	
	'Temporary variable used in determining the data change highlight color
	Dim TempChangeColor As System.Drawing.Color
	
	'Temporary copy of the Model Data preference structure
	Dim SaveMDPrefStructure As COMPDATA.ModelDataPref
	
	'True if the user hit cancel or exit, false if the user hit ok.
	Public Cancelled As Boolean
	
End Class
