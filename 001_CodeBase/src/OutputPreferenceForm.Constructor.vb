' Declares the output preference dialog's constructor, its disposal and its control fields as a
' partial Windows Forms class. Construction runs the base form constructor, then
' InitializeComponent, and only then passes the form to CommonControls.InitListControls. Disposal
' releases the components container before the base form. Every control is a public WithEvents
' field, so Handles clauses can bind to it and other code can reach it.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports DevExpress.Utils
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports NorthwoodsDiagrams
Imports ArrowGlobal
Imports CustomChart

Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' VB runs field initializers like this one right after the MyBase.New() call in the
	''' constructor, so the flag is False and the ImageList exists before InitializeComponent runs.
	''' </summary>
	Dim FormIsLoaded As Boolean = False
	''' <summary>
	''' Each form instance gets its own new ImageList from this initializer.
	''' </summary>
	Dim OCButtonIcons As New ImageList
	
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		' The base Form constructor must be the first statement; the field initializers above run
		' directly after it.
		MyBase.New()
		
		InitializeComponent()
		' This runs after InitializeComponent, so CommonControls.InitListControls gets a form
		' whose controls already exist; called before it, the list and combo fields would still be
		' Nothing.
		CommonControls.InitListControls(Me)
		
	End Sub
	
	''' <summary>
	''' DebuggerNonUserCode makes the debugger treat this method as non-user code, so Just My Code
	''' stepping skips it.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when the runtime finalizer calls this, and managed objects must not
		' be touched then; the Nothing check covers a form whose components container was never
		' created.
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		' The base Form is disposed last, after the components container, on both the Disposing
		' True and False paths.
		MyBase.Dispose(Disposing)
	End Sub
	
	''' <summary>
	''' Because these fields are WithEvents, assigning a new control to one moves its Handles-clause
	''' event bindings from the old instance to the new one.
	''' </summary>
	Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
	Public WithEvents CHK_ShowDescriptions As System.Windows.Forms.CheckBox
	Public WithEvents TBS_OutputType As System.Windows.Forms.TabControl
	Public WithEvents BTN_MakeSameUnits As System.Windows.Forms.Button
	Public WithEvents BTN_ClearAllOutputParams As System.Windows.Forms.Button
	Public WithEvents BTN_UsePreferred As System.Windows.Forms.Button
	Public WithEvents VSC_ReorderShowParams As System.Windows.Forms.VScrollBar
	Public WithEvents BTN_RemoveOutputParam As System.Windows.Forms.Button
	Public WithEvents BTN_AddOutputParam As System.Windows.Forms.Button
	Public WithEvents CHK_OutputFilter_Inlet As System.Windows.Forms.CheckBox
	Public WithEvents CHK_OutputFilter_Outlet As System.Windows.Forms.CheckBox
	Public WithEvents CHK_OutputFilter_Average As System.Windows.Forms.CheckBox
	Public WithEvents CHK_OutputFilter_Other As System.Windows.Forms.CheckBox
	Public WithEvents LST_OutputTypeParameters As AFTListBox
	Public WithEvents TAB_OutputTypeParameters_Alphabetical As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TVW_OutputTypeParameters As System.Windows.Forms.TreeView
	Public WithEvents TAB_OutputTypeParameters_Categorized As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TAB_OutputTypeParameters As C1.Win.C1Command.C1DockingTab
	Public WithEvents GRD_OutputTypeParamsShown As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents LBL_Reorder_DisplayParameters As System.Windows.Forms.Label
	Public WithEvents LBL_AllOutputTypeParameters As System.Windows.Forms.Label
	Public WithEvents LBL_OutputTypeParamsShown As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
	Public WithEvents TAB_DisplayParameters As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TXT_Title As System.Windows.Forms.TextBox
	Public WithEvents TXT_ReferenceInfo As System.Windows.Forms.TextBox
	Public WithEvents GRD_GeneralOutput As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents LBL_Title As System.Windows.Forms.Label
	Public WithEvents LBL_Documentation As System.Windows.Forms.Label
	Public WithEvents LBL_GeneralOutput As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
	Public WithEvents TAB_General As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents CHK_LimitMessages As System.Windows.Forms.CheckBox
	Public WithEvents CMB_MaxMessages As AFTComboBox
	Public WithEvents LBL_MaxMessage As System.Windows.Forms.Label
	Public WithEvents FRM_MaxMessage As System.Windows.Forms.GroupBox
	Public WithEvents OPT_MaxMin_Summary As System.Windows.Forms.RadioButton
	Public WithEvents OPT_MaxMin_Detailed As System.Windows.Forms.RadioButton
	Public WithEvents FRM_MaxMinTable As System.Windows.Forms.GroupBox
	Public WithEvents CMB_UnitStyle As AFTComboBox
	Public WithEvents CMB_NumDecPlaces_Items As AFTComboBox
	Public WithEvents CMB_NumDecPlaces_Subtotals As AFTComboBox
	Public WithEvents LBL_NumDecItem As System.Windows.Forms.Label
	Public WithEvents LBL_NumDecSubtotal As System.Windows.Forms.Label
	Public WithEvents FRM_NumDecimal As System.Windows.Forms.GroupBox
	Public WithEvents CHK_ShowSubtotals As System.Windows.Forms.CheckBox
	Public WithEvents CHK_ShowOptOnly As System.Windows.Forms.CheckBox
	Public WithEvents CHK_HighlightOpt As System.Windows.Forms.CheckBox
	Public WithEvents CHK_DontShowOptZero As System.Windows.Forms.CheckBox
	Public WithEvents CHK_GroupPipeCosts As System.Windows.Forms.CheckBox
	Public WithEvents LBL_UnitStyle As System.Windows.Forms.Label
	Public WithEvents FRM_CostReportFormat As System.Windows.Forms.GroupBox

End Class
