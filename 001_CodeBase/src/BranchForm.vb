' Windows Forms designer part of a branch editing form that also implements two junction form
' interfaces. Its fields hold the form's controls, grid layout and focus state, and public results
' such as cancellation and jump target indexes. Construction builds the controls and then runs a
' BindStart/BindEnd pair on each of eight event combo boxes. Dispose releases the designer's
' component container before handing off to the base form.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class BranchForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CMB_SameAs As AFTComboBox
	Public WithEvents BTN_Jump As System.Windows.Forms.Button
	Public WithEvents CMB_Name As AFTComboBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
	Public WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents TAB_DesignAlerts As C1.Win.C1Command.C1DockingTabPage

	Private mvarFormUsage As GlobalMod.specwinUsageEnum ' local copy
	''' <summary>
	''' Visual Basic array bounds are upper bounds, so GridWidth and GridLeft each hold five
	''' elements, indexed 0 through 4.
	''' </summary>
	Private GridWidth(4) As Single
	Private GridLeft(4) As Single
	Private LoadFlag As Boolean
	Private CloseFormFlag As Boolean
	Private RowOnFocus As Integer
	Private ColOnFocus As Integer
	Private HighlightOn As Integer
	Private Popup As Integer
	Public FormJctObj As CJctCommon
	Private OriginalCustomData As String
	Private GridLeftShow As Single
	Private GridClickY As Single
	Private FillGrid As Integer
	Private PreviousType As Integer
	Public Cancelled As Boolean
	Public JumpToJctIndex As Integer
	Public JumpToPipeIndex As Integer

	' Active pipe or jct in branch form
	Public CurrentJctIndex As Integer

	Private NumSaveDAIDs As Integer
	Private SaveDAIDs() As Integer

	Private DisposedFlag As Boolean

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponent()
		' InitializeComponent must run first because it creates these combo boxes. Each of the
		' eight then gets BindStart immediately followed by BindEnd.
		CMB_EventFirstObject_FirstEvent.BindStart()
		CMB_EventFirstObject_FirstEvent.BindEnd()
		CMB_EventFirstLocation_FirstEvent.BindStart()
		CMB_EventFirstLocation_FirstEvent.BindEnd()
		CMB_EventSecondObject_FirstEvent.BindStart()
		CMB_EventSecondObject_FirstEvent.BindEnd()
		CMB_EventSecondLocation_FirstEvent.BindStart()
		CMB_EventSecondLocation_FirstEvent.BindEnd()
		CMB_EventFirstObject_SecondEvent.BindStart()
		CMB_EventFirstObject_SecondEvent.BindEnd()
		CMB_EventFirstLocation_SecondEvent.BindStart()
		CMB_EventFirstLocation_SecondEvent.BindEnd()
		CMB_EventSecondObject_SecondEvent.BindStart()
		CMB_EventSecondObject_SecondEvent.BindEnd()
		CMB_EventSecondLocation_SecondEvent.BindStart()
		CMB_EventSecondLocation_SecondEvent.BindEnd()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only for an explicit Dispose call, not finalization, so managed
		' components are released only then. The base Dispose runs in both cases.
		If Disposing Then
			' Records that managed disposal has happened; the flag is set only on the first call.
			If Not DisposedFlag Then
				DisposedFlag = True
			End If
			' components stays Nothing if the designer created no container-owned components, so
			' it is checked before use.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If

		MyBase.Dispose(Disposing)

	End Sub

End Class
