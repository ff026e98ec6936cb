' Declares the designer-maintained half of a partial dialog form that implements
' JUNCTION.iCommonJunctionForm: a constructor that builds the controls, a Dispose override that
' releases them, and fields for the elevation, pipe, restricted-area and base-area controls. The
' closing fields hold form state, including a public CJctCommon object, a Cancelled flag and jump
' indices that outside code can read directly.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class AreaChangeForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' InitializeComponent runs right after the base constructor, so the controls exist before
		' any caller shows the form.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are disposed only on an explicit Dispose call; when Disposing is False the
		' managed objects may already be collected, so only the base cleanup runs.
		If Disposing Then
			Static fTerminateCalled As Boolean
			If Not fTerminateCalled Then
				fTerminateCalled = True
			End If
			' The container can be Nothing, so this check prevents a NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form's cleanup runs on both paths, whatever the value of Disposing.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets handler methods attach to these controls through Handles clauses, and Public
	''' lets other code reach the controls directly.
	''' </summary>
	Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
	Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
	Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
	Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
	Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
	Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
	Public WithEvents LBL_ConnectedPipe_DownStream As System.Windows.Forms.Label
	Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
	Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
	Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
	Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
	Public WithEvents CMB_CustomList As CodeBase.AFTComboBox
	Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents CMB_Name As CodeBase.AFTComboBox
	Public WithEvents BTN_Jump As System.Windows.Forms.Button
	Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
	Public WithEvents TXT_RestrictedArea As System.Windows.Forms.TextBox
	Public WithEvents CMB_RestrictedAreaUnits As CodeBase.AFTComboBox
	Public WithEvents FRM_RestrictedArea As System.Windows.Forms.GroupBox
	Public WithEvents CMB_BaseAreaType As CodeBase.AFTComboBox
	Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
	Friend WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage
#End Region 
	Dim mvarFormUsage As GlobalMod.specwinUsageEnum
	Dim CloseFormFlag As Boolean
	Dim ExpandContractType As Integer '----- 0, 3 = expansion type, 1, 4 = contraction type
	Dim HighlightOn As Integer
	Dim LoadFlag As Boolean
    Public FormJctObj As CJctCommon
	Dim OriginalCustomData As String
	Public Cancelled As Boolean '----- if user cancels, set this to true to prevent treeview refresh
	Public JumpToJctIndex As Integer
	Public JumpToPipeIndex As Integer
	Public CurrentJctIndex As Integer
	Dim NumSaveDAIDs As Integer '--In event user cancels, we need to reset Design Alert list
	Dim SaveDAIDs() As Integer
	
End Class
