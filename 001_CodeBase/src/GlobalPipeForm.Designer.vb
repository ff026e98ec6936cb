<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GlobalPipeForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents OPT_DisplayPipes_All As System.Windows.Forms.RadioButton
	Public WithEvents OPT_DisplayPipes_Selected As System.Windows.Forms.RadioButton
	Public WithEvents GRD_SpecificPipeChanges As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents BTN_ApplyChanges As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_OpenSpecWindow As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Select_Special As System.Windows.Forms.Button
	Public WithEvents BTN_Select_All As System.Windows.Forms.Button
	Public WithEvents BTN_Select_None As System.Windows.Forms.Button
	Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
	Public WithEvents BTN_Select_Workspace As System.Windows.Forms.Button
	Public WithEvents BTN_SelectData_None As System.Windows.Forms.Button
	Public WithEvents BTN_SelectData_All As System.Windows.Forms.Button
	Public WithEvents BTN_SelectData_Invert As System.Windows.Forms.Button
	Public WithEvents LST_Pipes As AFTCheckedListBox
	Public WithEvents OPT_ShowGEParams_Selected As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ShowGEParams_All As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ShowGEParams_CollapseAll As System.Windows.Forms.RadioButton
	Public WithEvents FRM_ShowGEParams As System.Windows.Forms.Panel
	Public WithEvents LBL_PipeCount As System.Windows.Forms.Label
	Public WithEvents LBL_GridHidden As System.Windows.Forms.Label
	Public WithEvents LBL_List As System.Windows.Forms.Label
	Public WithEvents LBL_Parameters As System.Windows.Forms.Label
	Public WithEvents LBL_Notes As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GlobalPipeForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.OPT_DisplayPipes_All = New System.Windows.Forms.RadioButton
		Me.OPT_DisplayPipes_Selected = New System.Windows.Forms.RadioButton
		Me.OPT_ShowGEParams_Selected = New System.Windows.Forms.RadioButton
		Me.OPT_ShowGEParams_All = New System.Windows.Forms.RadioButton
		Me.OPT_ShowGEParams_CollapseAll = New System.Windows.Forms.RadioButton
		Me.GRD_SpecificPipeChanges = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.BTN_ApplyChanges = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_Help = New System.Windows.Forms.Button
		Me.BTN_OpenSpecWindow = New System.Windows.Forms.Button
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Select_Special = New System.Windows.Forms.Button
		Me.BTN_Select_All = New System.Windows.Forms.Button
		Me.BTN_Select_None = New System.Windows.Forms.Button
		Me.BTN_Select_Invert = New System.Windows.Forms.Button
		Me.BTN_Select_Workspace = New System.Windows.Forms.Button
		Me.BTN_SelectData_None = New System.Windows.Forms.Button
		Me.BTN_SelectData_All = New System.Windows.Forms.Button
		Me.BTN_SelectData_Invert = New System.Windows.Forms.Button
		Me.FRM_ShowGEParams = New System.Windows.Forms.Panel
		Me.LBL_PipeCount = New System.Windows.Forms.Label
		Me.LBL_GridHidden = New System.Windows.Forms.Label
		Me.LBL_List = New System.Windows.Forms.Label
		Me.LBL_Parameters = New System.Windows.Forms.Label
		Me.LBL_Notes = New System.Windows.Forms.Label
		Me.LST_Pipes = New AFTCheckedListBox
		CType(Me.GRD_SpecificPipeChanges, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_ShowGEParams.SuspendLayout()
		Me.SuspendLayout()
		Me.OPT_DisplayPipes_All.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_DisplayPipes_All.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_DisplayPipes_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_DisplayPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_DisplayPipes_All.Image = CType(resources.GetObject("OPT_DisplayPipes_All.Image"), System.Drawing.Image)
		Me.OPT_DisplayPipes_All.Location = New System.Drawing.Point(18, 457)
		Me.OPT_DisplayPipes_All.Name = "OPT_DisplayPipes_All"
		Me.OPT_DisplayPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_DisplayPipes_All.Size = New System.Drawing.Size(22, 22)
		Me.OPT_DisplayPipes_All.TabIndex = 10
		Me.OPT_DisplayPipes_All.Tag = "0"
		Me.OPT_DisplayPipes_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.OPT_DisplayPipes_All, "Show All Pipes")
		Me.OPT_DisplayPipes_All.UseVisualStyleBackColor = False
		Me.OPT_DisplayPipes_Selected.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_DisplayPipes_Selected.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_DisplayPipes_Selected.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_DisplayPipes_Selected.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_DisplayPipes_Selected.Image = CType(resources.GetObject("OPT_DisplayPipes_Selected.Image"), System.Drawing.Image)
		Me.OPT_DisplayPipes_Selected.Location = New System.Drawing.Point(40, 457)
		Me.OPT_DisplayPipes_Selected.Name = "OPT_DisplayPipes_Selected"
		Me.OPT_DisplayPipes_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_DisplayPipes_Selected.Size = New System.Drawing.Size(22, 22)
		Me.OPT_DisplayPipes_Selected.TabIndex = 11
		Me.OPT_DisplayPipes_Selected.Tag = "1"
		Me.OPT_DisplayPipes_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.OPT_DisplayPipes_Selected, "Only Show Pipes Currently Selected")
		Me.OPT_DisplayPipes_Selected.UseVisualStyleBackColor = False
		Me.OPT_ShowGEParams_Selected.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ShowGEParams_Selected.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ShowGEParams_Selected.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ShowGEParams_Selected.Enabled = False
		Me.OPT_ShowGEParams_Selected.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ShowGEParams_Selected.Image = CType(resources.GetObject("OPT_ShowGEParams_Selected.Image"), System.Drawing.Image)
		Me.OPT_ShowGEParams_Selected.Location = New System.Drawing.Point(29, 9)
		Me.OPT_ShowGEParams_Selected.Name = "OPT_ShowGEParams_Selected"
		Me.OPT_ShowGEParams_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ShowGEParams_Selected.Size = New System.Drawing.Size(22, 22)
		Me.OPT_ShowGEParams_Selected.TabIndex = 20
		Me.OPT_ShowGEParams_Selected.Tag = "1"
		Me.OPT_ShowGEParams_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_Selected, "Show Parameters Selected by User")
		Me.OPT_ShowGEParams_Selected.UseVisualStyleBackColor = False
		Me.OPT_ShowGEParams_All.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ShowGEParams_All.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ShowGEParams_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ShowGEParams_All.Enabled = False
		Me.OPT_ShowGEParams_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ShowGEParams_All.Image = CType(resources.GetObject("OPT_ShowGEParams_All.Image"), System.Drawing.Image)
		Me.OPT_ShowGEParams_All.Location = New System.Drawing.Point(7, 9)
		Me.OPT_ShowGEParams_All.Name = "OPT_ShowGEParams_All"
		Me.OPT_ShowGEParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ShowGEParams_All.Size = New System.Drawing.Size(22, 22)
		Me.OPT_ShowGEParams_All.TabIndex = 19
		Me.OPT_ShowGEParams_All.Tag = "0"
		Me.OPT_ShowGEParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_All, "Show All Parameters")
		Me.OPT_ShowGEParams_All.UseVisualStyleBackColor = False
		Me.OPT_ShowGEParams_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ShowGEParams_CollapseAll.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ShowGEParams_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ShowGEParams_CollapseAll.Enabled = False
		Me.OPT_ShowGEParams_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ShowGEParams_CollapseAll.Image = CType(resources.GetObject("OPT_ShowGEParams_CollapseAll.Image"), System.Drawing.Image)
		Me.OPT_ShowGEParams_CollapseAll.Location = New System.Drawing.Point(51, 9)
		Me.OPT_ShowGEParams_CollapseAll.Name = "OPT_ShowGEParams_CollapseAll"
		Me.OPT_ShowGEParams_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ShowGEParams_CollapseAll.Size = New System.Drawing.Size(24, 22)
		Me.OPT_ShowGEParams_CollapseAll.TabIndex = 21
		Me.OPT_ShowGEParams_CollapseAll.Tag = "2"
		Me.OPT_ShowGEParams_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_CollapseAll, "Collapse All Categories")
		Me.OPT_ShowGEParams_CollapseAll.UseVisualStyleBackColor = False
		Me.GRD_SpecificPipeChanges.Cols = 5
		Me.GRD_SpecificPipeChanges.ColumnInfo = "5,0,0,0,0,95,Columns:"
		Me.GRD_SpecificPipeChanges.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_SpecificPipeChanges.ExtendLastCol = True
		Me.GRD_SpecificPipeChanges.FixedCols = 0
		Me.GRD_SpecificPipeChanges.FixedRows = 0
		Me.GRD_SpecificPipeChanges.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		Me.GRD_SpecificPipeChanges.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_SpecificPipeChanges.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_SpecificPipeChanges.Location = New System.Drawing.Point(262, 74)
		Me.GRD_SpecificPipeChanges.Name = "GRD_SpecificPipeChanges"
		Me.GRD_SpecificPipeChanges.NodeClosedPicture = Nothing
		Me.GRD_SpecificPipeChanges.NodeOpenPicture = Nothing
		Me.GRD_SpecificPipeChanges.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
		Me.GRD_SpecificPipeChanges.OutlineCol = -1
		Me.GRD_SpecificPipeChanges.Rows = 1
		Me.GRD_SpecificPipeChanges.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
		Me.GRD_SpecificPipeChanges.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_SpecificPipeChanges.Size = New System.Drawing.Size(459, 380)
		Me.GRD_SpecificPipeChanges.StyleInfo = resources.GetString("GRD_SpecificPipeChanges.StyleInfo")
		Me.GRD_SpecificPipeChanges.TabIndex = 15
		Me.GRD_SpecificPipeChanges.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
		Me.GRD_SpecificPipeChanges.TreeColor = System.Drawing.Color.DarkGray
		Me.GRD_SpecificPipeChanges.Visible = False
		Me.BTN_ApplyChanges.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ApplyChanges.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ApplyChanges.Enabled = False
		Me.BTN_ApplyChanges.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ApplyChanges.Location = New System.Drawing.Point(594, 17)
		Me.BTN_ApplyChanges.Name = "BTN_ApplyChanges"
		Me.BTN_ApplyChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ApplyChanges.Size = New System.Drawing.Size(125, 21)
		Me.BTN_ApplyChanges.TabIndex = 13
		Me.BTN_ApplyChanges.Text = "&Apply Selections"
		Me.BTN_ApplyChanges.UseVisualStyleBackColor = False
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Location = New System.Drawing.Point(527, 474)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(90, 21)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Location = New System.Drawing.Point(631, 474)
		Me.BTN_Help.Name = "BTN_Help"
		Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
		Me.BTN_Help.TabIndex = 2
		Me.BTN_Help.Text = "&Help"
		Me.BTN_Help.UseVisualStyleBackColor = False
		Me.BTN_OpenSpecWindow.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OpenSpecWindow.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OpenSpecWindow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OpenSpecWindow.Location = New System.Drawing.Point(265, 17)
		Me.BTN_OpenSpecWindow.Name = "BTN_OpenSpecWindow"
		Me.BTN_OpenSpecWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OpenSpecWindow.Size = New System.Drawing.Size(111, 21)
		Me.BTN_OpenSpecWindow.TabIndex = 12
		Me.BTN_OpenSpecWindow.Text = "Select &Pipe Data..."
		Me.BTN_OpenSpecWindow.UseVisualStyleBackColor = False
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.Enabled = False
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Location = New System.Drawing.Point(431, 474)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(90, 21)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		Me.BTN_Select_Special.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Select_Special.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Select_Special.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Select_Special.Location = New System.Drawing.Point(169, 51)
		Me.BTN_Select_Special.Name = "BTN_Select_Special"
		Me.BTN_Select_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Select_Special.Size = New System.Drawing.Size(62, 21)
		Me.BTN_Select_Special.TabIndex = 8
		Me.BTN_Select_Special.Text = "Spe&cial..."
		Me.BTN_Select_Special.UseVisualStyleBackColor = False
		Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Select_All.Location = New System.Drawing.Point(99, 30)
		Me.BTN_Select_All.Name = "BTN_Select_All"
		Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Select_All.Size = New System.Drawing.Size(41, 21)
		Me.BTN_Select_All.TabIndex = 4
		Me.BTN_Select_All.Text = "All"
		Me.BTN_Select_All.UseVisualStyleBackColor = False
		Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Select_None.Location = New System.Drawing.Point(139, 30)
		Me.BTN_Select_None.Name = "BTN_Select_None"
		Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Select_None.Size = New System.Drawing.Size(41, 21)
		Me.BTN_Select_None.TabIndex = 5
		Me.BTN_Select_None.Text = "&None"
		Me.BTN_Select_None.UseVisualStyleBackColor = False
		Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Select_Invert.Location = New System.Drawing.Point(179, 30)
		Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
		Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Select_Invert.Size = New System.Drawing.Size(48, 21)
		Me.BTN_Select_Invert.TabIndex = 6
		Me.BTN_Select_Invert.Text = "Invert"
		Me.BTN_Select_Invert.UseVisualStyleBackColor = False
		Me.BTN_Select_Workspace.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Select_Workspace.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Select_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Select_Workspace.Location = New System.Drawing.Point(93, 51)
		Me.BTN_Select_Workspace.Name = "BTN_Select_Workspace"
		Me.BTN_Select_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Select_Workspace.Size = New System.Drawing.Size(76, 21)
		Me.BTN_Select_Workspace.TabIndex = 7
		Me.BTN_Select_Workspace.Text = "Wor&kspace"
		Me.BTN_Select_Workspace.UseVisualStyleBackColor = False
		Me.BTN_SelectData_None.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectData_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectData_None.Enabled = False
		Me.BTN_SelectData_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectData_None.Location = New System.Drawing.Point(632, 51)
		Me.BTN_SelectData_None.Name = "BTN_SelectData_None"
		Me.BTN_SelectData_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectData_None.Size = New System.Drawing.Size(41, 21)
		Me.BTN_SelectData_None.TabIndex = 17
		Me.BTN_SelectData_None.Text = "Non&e"
		Me.BTN_SelectData_None.UseVisualStyleBackColor = False
		Me.BTN_SelectData_All.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectData_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectData_All.Enabled = False
		Me.BTN_SelectData_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectData_All.Location = New System.Drawing.Point(592, 51)
		Me.BTN_SelectData_All.Name = "BTN_SelectData_All"
		Me.BTN_SelectData_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectData_All.Size = New System.Drawing.Size(41, 21)
		Me.BTN_SelectData_All.TabIndex = 16
		Me.BTN_SelectData_All.Text = "A&ll"
		Me.BTN_SelectData_All.UseVisualStyleBackColor = False
		Me.BTN_SelectData_Invert.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectData_Invert.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectData_Invert.Enabled = False
		Me.BTN_SelectData_Invert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectData_Invert.Location = New System.Drawing.Point(672, 51)
		Me.BTN_SelectData_Invert.Name = "BTN_SelectData_Invert"
		Me.BTN_SelectData_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectData_Invert.Size = New System.Drawing.Size(48, 21)
		Me.BTN_SelectData_Invert.TabIndex = 18
		Me.BTN_SelectData_Invert.Text = "Invert"
		Me.BTN_SelectData_Invert.UseVisualStyleBackColor = False
		Me.FRM_ShowGEParams.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_Selected)
		Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_All)
		Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_CollapseAll)
		Me.FRM_ShowGEParams.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_ShowGEParams.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ShowGEParams.Location = New System.Drawing.Point(255, 448)
		Me.FRM_ShowGEParams.Name = "FRM_ShowGEParams"
		Me.FRM_ShowGEParams.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ShowGEParams.Size = New System.Drawing.Size(85, 33)
		Me.FRM_ShowGEParams.TabIndex = 25
		Me.LBL_PipeCount.BackColor = System.Drawing.Color.Transparent
		Me.LBL_PipeCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PipeCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LBL_PipeCount.Location = New System.Drawing.Point(67, 461)
		Me.LBL_PipeCount.Name = "LBL_PipeCount"
		Me.LBL_PipeCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PipeCount.Size = New System.Drawing.Size(179, 15)
		Me.LBL_PipeCount.TabIndex = 24
		Me.LBL_PipeCount.Text = "Selected:"
		Me.LBL_GridHidden.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_GridHidden.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_GridHidden.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LBL_GridHidden.Location = New System.Drawing.Point(261, 87)
		Me.LBL_GridHidden.Name = "LBL_GridHidden"
		Me.LBL_GridHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_GridHidden.Size = New System.Drawing.Size(277, 14)
		Me.LBL_GridHidden.TabIndex = 23
		Me.LBL_GridHidden.Text = "Click 'Select Pipe Data...' to Specify Parameters"
		Me.LBL_List.AutoSize = True
		Me.LBL_List.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_List.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_List.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_List.Location = New System.Drawing.Point(19, 58)
		Me.LBL_List.Name = "LBL_List"
		Me.LBL_List.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_List.Size = New System.Drawing.Size(50, 13)
		Me.LBL_List.TabIndex = 3
		Me.LBL_List.Text = "P&ipe List:"
		Me.LBL_Parameters.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Parameters.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Parameters.Enabled = False
		Me.LBL_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Parameters.Location = New System.Drawing.Point(261, 59)
		Me.LBL_Parameters.Name = "LBL_Parameters"
		Me.LBL_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Parameters.Size = New System.Drawing.Size(204, 13)
		Me.LBL_Parameters.TabIndex = 14
		Me.LBL_Parameters.Text = "Para&meters to Change (Select in List):"
		Me.LBL_Notes.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Notes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Notes.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Notes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LBL_Notes.Location = New System.Drawing.Point(17, 444)
		Me.LBL_Notes.Name = "LBL_Notes"
		Me.LBL_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Notes.Size = New System.Drawing.Size(706, 59)
		Me.LBL_Notes.TabIndex = 22
		Me.LST_Pipes.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Pipes.CheckOnClick = True
		Me.LST_Pipes.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Pipes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.LST_Pipes.Location = New System.Drawing.Point(18, 74)
		Me.LST_Pipes.Name = "LST_Pipes"
		Me.LST_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Pipes.SelectedIndexLast = 0
		Me.LST_Pipes.Size = New System.Drawing.Size(216, 379)
		Me.LST_Pipes.TabIndex = 9
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(735, 513)
		Me.Controls.Add(Me.OPT_DisplayPipes_All)
		Me.Controls.Add(Me.OPT_DisplayPipes_Selected)
		Me.Controls.Add(Me.GRD_SpecificPipeChanges)
		Me.Controls.Add(Me.BTN_ApplyChanges)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.BTN_OpenSpecWindow)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Select_Special)
		Me.Controls.Add(Me.BTN_Select_All)
		Me.Controls.Add(Me.BTN_Select_None)
		Me.Controls.Add(Me.BTN_Select_Invert)
		Me.Controls.Add(Me.BTN_Select_Workspace)
		Me.Controls.Add(Me.BTN_SelectData_None)
		Me.Controls.Add(Me.BTN_SelectData_All)
		Me.Controls.Add(Me.BTN_SelectData_Invert)
		Me.Controls.Add(Me.FRM_ShowGEParams)
		Me.Controls.Add(Me.LBL_PipeCount)
		Me.Controls.Add(Me.LBL_GridHidden)
		Me.Controls.Add(Me.LBL_List)
		Me.Controls.Add(Me.LBL_Parameters)
		Me.Controls.Add(Me.LBL_Notes)
		Me.Controls.Add(Me.LST_Pipes)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(121, 174)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "GlobalPipeForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Global Pipe Edit"
		CType(Me.GRD_SpecificPipeChanges, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_ShowGEParams.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
