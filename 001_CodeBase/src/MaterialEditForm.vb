' Declares the designer-managed half of a Windows Forms dialog: its constructor, its disposal
' override, and the controls it exposes. These include a materials tree view, a tabbed area
' holding list views and a flex grid, summary and colour labels, and action buttons. Most controls
' are declared WithEvents, so Handles clauses in this class can bind to their events.
Imports C1.Win.C1FlexGrid.Classic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class MaterialEditForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' MyBase.New runs first so the base form exists before InitializeComponent creates child
	''' controls on it.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Only an explicit Dispose (Disposing True) frees the component container; on the
		' finalizer path other managed objects may already be finalized.
		If Disposing Then
			' The container stays Nothing when no designer component needed one, so the check
			' avoids a null reference.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths so the form's handle and child controls are released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 lacks WithEvents because it raises no events handled here.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
	Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
	Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
	Public WithEvents BTN_EditFrictionDataSet As System.Windows.Forms.Button
	Public WithEvents BTN_SetAsDefaultFrictionDataSet As System.Windows.Forms.Button
	Public WithEvents BTN_NewFrictionDataSet As System.Windows.Forms.Button
	Public WithEvents BTN_DeleteFrictionDataSet As System.Windows.Forms.Button
	Public WithEvents BTN_SetAsDefaultFrictionAll As System.Windows.Forms.Button
	Public WithEvents LVW_FrictionDataSets As System.Windows.Forms.ListView
	Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
	Public WithEvents TAB_FrictionDataSets As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents BTN_SetAsDefaultInsulationAll As System.Windows.Forms.Button
	Public WithEvents BTN_DeleteInsulationDataSet As System.Windows.Forms.Button
	Public WithEvents BTN_NewInsulationDataSet As System.Windows.Forms.Button
	Public WithEvents BTN_SetAsDefaultInsulationDataSet As System.Windows.Forms.Button
	Public WithEvents BTN_EditInsulationDataSet As System.Windows.Forms.Button
	Public WithEvents LVW_InsulationDataSets As System.Windows.Forms.ListView
	Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
	Public WithEvents TAB_InsulationDataSets As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents CMB_GraphPropertyTypes As AFTComboBox
	Public WithEvents BTN_Graph As System.Windows.Forms.Button
	Public WithEvents FRM_Graph As System.Windows.Forms.GroupBox
	Public WithEvents BTN_SpecifyPhysicalProperties As System.Windows.Forms.Button
	Public WithEvents GRD_PhysicalProperties As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
	Public WithEvents TAB_PipeThermophysicalProperties As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
	Public WithEvents LST_Summary As AFTListBox
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Edit As System.Windows.Forms.Button
	Public WithEvents BTN_Delete As System.Windows.Forms.Button
	Public WithEvents BTN_New As System.Windows.Forms.Button
	Public WithEvents TVW_Materials As System.Windows.Forms.TreeView
	Public WithEvents BTN_ImportFile As System.Windows.Forms.Button
	Public WithEvents LBL_DBLocalUserColor As System.Windows.Forms.Label
	Public WithEvents LBL_DBExternalColor As System.Windows.Forms.Label
	Public WithEvents LBL_DBInternalColor As System.Windows.Forms.Label
	Public WithEvents LBL_MSTHeader As System.Windows.Forms.Label

	''' <summary>
	''' These are plain private fields, not controls, and start at the language defaults: DBChanged
	''' False, SaveMaterial Nothing, and SaveNumMaterial 0.
	''' </summary>
	Private DBChanged As Boolean
	Private SaveMaterial() As CPipeMaterial
	Private SaveNumMaterial As Integer

End Class
