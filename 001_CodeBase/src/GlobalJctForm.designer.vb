<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GlobalJctForm
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public WithEvents OPT_DisplayJcts_All As System.Windows.Forms.RadioButton
	Public WithEvents OPT_DisplayJcts_Selected As System.Windows.Forms.RadioButton
	Public WithEvents LST_Junctions As CodeBase.AFTCheckedListBox
	Public WithEvents GRD_SpecificJctChanges As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents BTN_SelectData_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectData_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectData_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Special As System.Windows.Forms.Button
    Public WithEvents BTN_Select_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_OpenSpecWindow As System.Windows.Forms.Button
    Public WithEvents BTN_ApplyChanges As System.Windows.Forms.Button
    Public WithEvents CMB_JunctionTypes As CodeBase.AFTComboBox
    Public WithEvents OPT_JunctionTypes_Common As System.Windows.Forms.RadioButton
    Public WithEvents OPT_JunctionTypes_Specific As System.Windows.Forms.RadioButton
    Public WithEvents FRM_JunctionType As System.Windows.Forms.GroupBox
    Public WithEvents OPT_ShowGEParams_CollapseAll As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowGEParams_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowGEParams_Selected As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ShowGEParams As System.Windows.Forms.Panel
    Public WithEvents LBL_JctCount As System.Windows.Forms.Label
    Public WithEvents LBL_GridHidden As System.Windows.Forms.Label
    Public WithEvents LBL_List As System.Windows.Forms.Label
    Public WithEvents LBL_Parameters As System.Windows.Forms.Label
    Public WithEvents LBL_Notes As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GlobalJctForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OPT_DisplayJcts_All = New System.Windows.Forms.RadioButton
        Me.OPT_DisplayJcts_Selected = New System.Windows.Forms.RadioButton
        Me.OPT_ShowGEParams_CollapseAll = New System.Windows.Forms.RadioButton
        Me.OPT_ShowGEParams_All = New System.Windows.Forms.RadioButton
        Me.OPT_ShowGEParams_Selected = New System.Windows.Forms.RadioButton
        Me.LST_Junctions = New CodeBase.AFTCheckedListBox
        Me.GRD_SpecificJctChanges = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.BTN_SelectData_Invert = New System.Windows.Forms.Button
        Me.BTN_SelectData_None = New System.Windows.Forms.Button
        Me.BTN_SelectData_All = New System.Windows.Forms.Button
        Me.BTN_Select_Workspace = New System.Windows.Forms.Button
        Me.BTN_Select_Invert = New System.Windows.Forms.Button
        Me.BTN_Select_Special = New System.Windows.Forms.Button
        Me.BTN_Select_All = New System.Windows.Forms.Button
        Me.BTN_Select_None = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_OpenSpecWindow = New System.Windows.Forms.Button
        Me.BTN_ApplyChanges = New System.Windows.Forms.Button
        Me.FRM_JunctionType = New System.Windows.Forms.GroupBox
        Me.CMB_JunctionTypes = New CodeBase.AFTComboBox
        Me.OPT_JunctionTypes_Common = New System.Windows.Forms.RadioButton
        Me.OPT_JunctionTypes_Specific = New System.Windows.Forms.RadioButton
        Me.FRM_ShowGEParams = New System.Windows.Forms.Panel
        Me.LBL_JctCount = New System.Windows.Forms.Label
        Me.LBL_GridHidden = New System.Windows.Forms.Label
        Me.LBL_List = New System.Windows.Forms.Label
        Me.LBL_Parameters = New System.Windows.Forms.Label
        Me.LBL_Notes = New System.Windows.Forms.Label
        CType(Me.GRD_SpecificJctChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_JunctionType.SuspendLayout()
        Me.FRM_ShowGEParams.SuspendLayout()
        Me.SuspendLayout()
        '
        'OPT_DisplayJcts_All
        '
        Me.OPT_DisplayJcts_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayJcts_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayJcts_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayJcts_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayJcts_All.Image = CType(resources.GetObject("OPT_DisplayJcts_All.Image"), System.Drawing.Image)
        Me.OPT_DisplayJcts_All.Location = New System.Drawing.Point(12, 467)
        Me.OPT_DisplayJcts_All.Name = "OPT_DisplayJcts_All"
        Me.OPT_DisplayJcts_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayJcts_All.Size = New System.Drawing.Size(24, 22)
        Me.OPT_DisplayJcts_All.TabIndex = 11
        Me.OPT_DisplayJcts_All.Tag = "0"
        Me.OPT_DisplayJcts_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayJcts_All, "Show All Junctions")
        Me.OPT_DisplayJcts_All.UseVisualStyleBackColor = False
        '
        'OPT_DisplayJcts_Selected
        '
        Me.OPT_DisplayJcts_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayJcts_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayJcts_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayJcts_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayJcts_Selected.Image = CType(resources.GetObject("OPT_DisplayJcts_Selected.Image"), System.Drawing.Image)
        Me.OPT_DisplayJcts_Selected.Location = New System.Drawing.Point(36, 467)
        Me.OPT_DisplayJcts_Selected.Name = "OPT_DisplayJcts_Selected"
        Me.OPT_DisplayJcts_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayJcts_Selected.Size = New System.Drawing.Size(24, 22)
        Me.OPT_DisplayJcts_Selected.TabIndex = 12
        Me.OPT_DisplayJcts_Selected.Tag = "1"
        Me.OPT_DisplayJcts_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayJcts_Selected, "Only Show Junctions Currently Selected")
        Me.OPT_DisplayJcts_Selected.UseVisualStyleBackColor = False
        '
        'OPT_ShowGEParams_CollapseAll
        '
        Me.OPT_ShowGEParams_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_CollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_CollapseAll.Image = CType(resources.GetObject("OPT_ShowGEParams_CollapseAll.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_CollapseAll.Location = New System.Drawing.Point(55, 9)
        Me.OPT_ShowGEParams_CollapseAll.Name = "OPT_ShowGEParams_CollapseAll"
        Me.OPT_ShowGEParams_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_CollapseAll.Size = New System.Drawing.Size(25, 22)
        Me.OPT_ShowGEParams_CollapseAll.TabIndex = 22
        Me.OPT_ShowGEParams_CollapseAll.Tag = "2"
        Me.OPT_ShowGEParams_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_CollapseAll, "Collapse All Categories")
        Me.OPT_ShowGEParams_CollapseAll.UseVisualStyleBackColor = False
        Me.OPT_ShowGEParams_CollapseAll.Visible = False
        '
        'OPT_ShowGEParams_All
        '
        Me.OPT_ShowGEParams_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_All.Image = CType(resources.GetObject("OPT_ShowGEParams_All.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_All.Location = New System.Drawing.Point(7, 9)
        Me.OPT_ShowGEParams_All.Name = "OPT_ShowGEParams_All"
        Me.OPT_ShowGEParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_All.Size = New System.Drawing.Size(24, 22)
        Me.OPT_ShowGEParams_All.TabIndex = 20
        Me.OPT_ShowGEParams_All.Tag = "0"
        Me.OPT_ShowGEParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_All, "Show All Parameters")
        Me.OPT_ShowGEParams_All.UseVisualStyleBackColor = False
        Me.OPT_ShowGEParams_All.Visible = False
        '
        'OPT_ShowGEParams_Selected
        '
        Me.OPT_ShowGEParams_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_Selected.Image = CType(resources.GetObject("OPT_ShowGEParams_Selected.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_Selected.Location = New System.Drawing.Point(31, 9)
        Me.OPT_ShowGEParams_Selected.Name = "OPT_ShowGEParams_Selected"
        Me.OPT_ShowGEParams_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_Selected.Size = New System.Drawing.Size(24, 22)
        Me.OPT_ShowGEParams_Selected.TabIndex = 21
        Me.OPT_ShowGEParams_Selected.Tag = "1"
        Me.OPT_ShowGEParams_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_Selected, "Show Parameters Selected by User")
        Me.OPT_ShowGEParams_Selected.UseVisualStyleBackColor = False
        Me.OPT_ShowGEParams_Selected.Visible = False
        '
        'LST_Junctions
        '
        Me.LST_Junctions.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Junctions.CheckOnClick = True
        Me.LST_Junctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Junctions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LST_Junctions.Location = New System.Drawing.Point(11, 112)
        Me.LST_Junctions.Name = "LST_Junctions"
        Me.LST_Junctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Junctions.SelectedIndexLast = 0
        Me.LST_Junctions.Size = New System.Drawing.Size(216, 349)
        Me.LST_Junctions.TabIndex = 10
        '
        'GRD_SpecificJctChanges
        '
        Me.GRD_SpecificJctChanges.Cols = 5
        Me.GRD_SpecificJctChanges.ColumnInfo = "5,0,0,0,0,95,Columns:"
        Me.GRD_SpecificJctChanges.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SpecificJctChanges.ExtendLastCol = True
        Me.GRD_SpecificJctChanges.FixedCols = 0
        Me.GRD_SpecificJctChanges.FixedRows = 0
        Me.GRD_SpecificJctChanges.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_SpecificJctChanges.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SpecificJctChanges.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_SpecificJctChanges.Location = New System.Drawing.Point(264, 111)
        Me.GRD_SpecificJctChanges.Name = "GRD_SpecificJctChanges"
        Me.GRD_SpecificJctChanges.NodeClosedPicture = Nothing
        Me.GRD_SpecificJctChanges.NodeOpenPicture = Nothing
        Me.GRD_SpecificJctChanges.OutlineCol = -1
        Me.GRD_SpecificJctChanges.Rows = 1
        Me.GRD_SpecificJctChanges.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_SpecificJctChanges.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_SpecificJctChanges.Size = New System.Drawing.Size(459, 352)
        Me.GRD_SpecificJctChanges.TabIndex = 19
        Me.GRD_SpecificJctChanges.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_SpecificJctChanges.Visible = False
        '
        'BTN_SelectData_Invert
        '
        Me.BTN_SelectData_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_Invert.Location = New System.Drawing.Point(675, 88)
        Me.BTN_SelectData_Invert.Name = "BTN_SelectData_Invert"
        Me.BTN_SelectData_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_Invert.Size = New System.Drawing.Size(47, 22)
        Me.BTN_SelectData_Invert.TabIndex = 18
        Me.BTN_SelectData_Invert.Text = "Invert"
        Me.BTN_SelectData_Invert.UseVisualStyleBackColor = False
        Me.BTN_SelectData_Invert.Visible = False
        '
        'BTN_SelectData_None
        '
        Me.BTN_SelectData_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_None.Location = New System.Drawing.Point(634, 88)
        Me.BTN_SelectData_None.Name = "BTN_SelectData_None"
        Me.BTN_SelectData_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_None.Size = New System.Drawing.Size(41, 22)
        Me.BTN_SelectData_None.TabIndex = 17
        Me.BTN_SelectData_None.Text = "Non&e"
        Me.BTN_SelectData_None.UseVisualStyleBackColor = False
        Me.BTN_SelectData_None.Visible = False
        '
        'BTN_SelectData_All
        '
        Me.BTN_SelectData_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_All.Location = New System.Drawing.Point(594, 88)
        Me.BTN_SelectData_All.Name = "BTN_SelectData_All"
        Me.BTN_SelectData_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_All.Size = New System.Drawing.Size(40, 22)
        Me.BTN_SelectData_All.TabIndex = 16
        Me.BTN_SelectData_All.Text = "A&ll"
        Me.BTN_SelectData_All.UseVisualStyleBackColor = False
        Me.BTN_SelectData_All.Visible = False
        '
        'BTN_Select_Workspace
        '
        Me.BTN_Select_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Workspace.Location = New System.Drawing.Point(88, 89)
        Me.BTN_Select_Workspace.Name = "BTN_Select_Workspace"
        Me.BTN_Select_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Workspace.Size = New System.Drawing.Size(76, 22)
        Me.BTN_Select_Workspace.TabIndex = 8
        Me.BTN_Select_Workspace.Tag = "3"
        Me.BTN_Select_Workspace.Text = "Wor&kspace"
        Me.BTN_Select_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(174, 67)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(47, 22)
        Me.BTN_Select_Invert.TabIndex = 7
        Me.BTN_Select_Invert.Tag = "2"
        Me.BTN_Select_Invert.Text = "Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_Special
        '
        Me.BTN_Select_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Special.Location = New System.Drawing.Point(164, 89)
        Me.BTN_Select_Special.Name = "BTN_Select_Special"
        Me.BTN_Select_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Special.Size = New System.Drawing.Size(62, 22)
        Me.BTN_Select_Special.TabIndex = 9
        Me.BTN_Select_Special.Tag = "4"
        Me.BTN_Select_Special.Text = "Spe&cial..."
        Me.BTN_Select_Special.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(93, 67)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(40, 22)
        Me.BTN_Select_All.TabIndex = 5
        Me.BTN_Select_All.Tag = "0"
        Me.BTN_Select_All.Text = "All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(133, 67)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(41, 22)
        Me.BTN_Select_None.TabIndex = 6
        Me.BTN_Select_None.Tag = "1"
        Me.BTN_Select_None.Text = "&None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(533, 478)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Cancel.TabIndex = 24
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(637, 478)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Help.TabIndex = 25
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.Enabled = False
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(438, 478)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 21)
        Me.BTN_OK.TabIndex = 23
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_OpenSpecWindow
        '
        Me.BTN_OpenSpecWindow.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OpenSpecWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OpenSpecWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OpenSpecWindow.Location = New System.Drawing.Point(369, 36)
        Me.BTN_OpenSpecWindow.Name = "BTN_OpenSpecWindow"
        Me.BTN_OpenSpecWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OpenSpecWindow.Size = New System.Drawing.Size(200, 21)
        Me.BTN_OpenSpecWindow.TabIndex = 13
        Me.BTN_OpenSpecWindow.Text = "&Select Specific Junction Data..."
        Me.BTN_OpenSpecWindow.UseVisualStyleBackColor = False
        '
        'BTN_ApplyChanges
        '
        Me.BTN_ApplyChanges.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ApplyChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ApplyChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ApplyChanges.Location = New System.Drawing.Point(602, 36)
        Me.BTN_ApplyChanges.Name = "BTN_ApplyChanges"
        Me.BTN_ApplyChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ApplyChanges.Size = New System.Drawing.Size(117, 21)
        Me.BTN_ApplyChanges.TabIndex = 14
        Me.BTN_ApplyChanges.Text = "Appl&y Selections"
        Me.BTN_ApplyChanges.UseVisualStyleBackColor = False
        '
        'FRM_JunctionType
        '
        Me.FRM_JunctionType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_JunctionType.Controls.Add(Me.CMB_JunctionTypes)
        Me.FRM_JunctionType.Controls.Add(Me.OPT_JunctionTypes_Common)
        Me.FRM_JunctionType.Controls.Add(Me.OPT_JunctionTypes_Specific)
        Me.FRM_JunctionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_JunctionType.Location = New System.Drawing.Point(10, 6)
        Me.FRM_JunctionType.Name = "FRM_JunctionType"
        Me.FRM_JunctionType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_JunctionType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_JunctionType.Size = New System.Drawing.Size(334, 60)
        Me.FRM_JunctionType.TabIndex = 0
        Me.FRM_JunctionType.TabStop = False
        Me.FRM_JunctionType.Text = "Junction Data Application"
        '
        'CMB_JunctionTypes
        '
        Me.CMB_JunctionTypes.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_JunctionTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_JunctionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_JunctionTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_JunctionTypes.Location = New System.Drawing.Point(129, 32)
        Me.CMB_JunctionTypes.Name = "CMB_JunctionTypes"
        Me.CMB_JunctionTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_JunctionTypes.Size = New System.Drawing.Size(192, 21)
        Me.CMB_JunctionTypes.Sorted = True
        Me.CMB_JunctionTypes.TabIndex = 3
        '
        'OPT_JunctionTypes_Common
        '
        Me.OPT_JunctionTypes_Common.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_JunctionTypes_Common.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JunctionTypes_Common.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JunctionTypes_Common.Location = New System.Drawing.Point(12, 17)
        Me.OPT_JunctionTypes_Common.Name = "OPT_JunctionTypes_Common"
        Me.OPT_JunctionTypes_Common.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JunctionTypes_Common.Size = New System.Drawing.Size(98, 18)
        Me.OPT_JunctionTypes_Common.TabIndex = 1
        Me.OPT_JunctionTypes_Common.TabStop = True
        Me.OPT_JunctionTypes_Common.Tag = "0"
        Me.OPT_JunctionTypes_Common.Text = "Co&mmon Data"
        Me.OPT_JunctionTypes_Common.UseVisualStyleBackColor = False
        '
        'OPT_JunctionTypes_Specific
        '
        Me.OPT_JunctionTypes_Specific.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_JunctionTypes_Specific.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JunctionTypes_Specific.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JunctionTypes_Specific.Location = New System.Drawing.Point(12, 35)
        Me.OPT_JunctionTypes_Specific.Name = "OPT_JunctionTypes_Specific"
        Me.OPT_JunctionTypes_Specific.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JunctionTypes_Specific.Size = New System.Drawing.Size(125, 18)
        Me.OPT_JunctionTypes_Specific.TabIndex = 2
        Me.OPT_JunctionTypes_Specific.TabStop = True
        Me.OPT_JunctionTypes_Specific.Tag = "1"
        Me.OPT_JunctionTypes_Specific.Text = "Specific D&ata For..."
        Me.OPT_JunctionTypes_Specific.UseVisualStyleBackColor = False
        '
        'FRM_ShowGEParams
        '
        Me.FRM_ShowGEParams.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_CollapseAll)
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_All)
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_Selected)
        Me.FRM_ShowGEParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_ShowGEParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ShowGEParams.Location = New System.Drawing.Point(257, 458)
        Me.FRM_ShowGEParams.Name = "FRM_ShowGEParams"
        Me.FRM_ShowGEParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ShowGEParams.Size = New System.Drawing.Size(84, 36)
        Me.FRM_ShowGEParams.TabIndex = 29
        '
        'LBL_JctCount
        '
        Me.LBL_JctCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_JctCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_JctCount.Location = New System.Drawing.Point(61, 471)
        Me.LBL_JctCount.Name = "LBL_JctCount"
        Me.LBL_JctCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctCount.Size = New System.Drawing.Size(182, 15)
        Me.LBL_JctCount.TabIndex = 28
        Me.LBL_JctCount.Text = "Selected:"
        '
        'LBL_GridHidden
        '
        Me.LBL_GridHidden.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GridHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GridHidden.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_GridHidden.Location = New System.Drawing.Point(266, 153)
        Me.LBL_GridHidden.Name = "LBL_GridHidden"
        Me.LBL_GridHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GridHidden.Size = New System.Drawing.Size(430, 14)
        Me.LBL_GridHidden.TabIndex = 27
        Me.LBL_GridHidden.Text = "Click 'Select Specific Junction Data...' to Specify Parameters"
        '
        'LBL_List
        '
        Me.LBL_List.AutoSize = True
        Me.LBL_List.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_List.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_List.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_List.Location = New System.Drawing.Point(11, 96)
        Me.LBL_List.Name = "LBL_List"
        Me.LBL_List.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_List.Size = New System.Drawing.Size(69, 13)
        Me.LBL_List.TabIndex = 4
        Me.LBL_List.Text = "Junct&ion List:"
        '
        'LBL_Parameters
        '
        Me.LBL_Parameters.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Parameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Parameters.Location = New System.Drawing.Point(266, 95)
        Me.LBL_Parameters.Name = "LBL_Parameters"
        Me.LBL_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Parameters.Size = New System.Drawing.Size(195, 13)
        Me.LBL_Parameters.TabIndex = 15
        Me.LBL_Parameters.Text = "&Parameters to Change (Select in List):"
        Me.LBL_Parameters.Visible = False
        '
        'LBL_Notes
        '
        Me.LBL_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Notes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Notes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Notes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_Notes.Location = New System.Drawing.Point(11, 443)
        Me.LBL_Notes.Name = "LBL_Notes"
        Me.LBL_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Notes.Size = New System.Drawing.Size(712, 59)
        Me.LBL_Notes.TabIndex = 26
        Me.LBL_Notes.Visible = False
        '
        'GlobalJctForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(735, 513)
        Me.Controls.Add(Me.OPT_DisplayJcts_All)
        Me.Controls.Add(Me.OPT_DisplayJcts_Selected)
        Me.Controls.Add(Me.LST_Junctions)
        Me.Controls.Add(Me.GRD_SpecificJctChanges)
        Me.Controls.Add(Me.BTN_SelectData_Invert)
        Me.Controls.Add(Me.BTN_SelectData_None)
        Me.Controls.Add(Me.BTN_SelectData_All)
        Me.Controls.Add(Me.BTN_Select_Workspace)
        Me.Controls.Add(Me.BTN_Select_Invert)
        Me.Controls.Add(Me.BTN_Select_Special)
        Me.Controls.Add(Me.BTN_Select_All)
        Me.Controls.Add(Me.BTN_Select_None)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_OpenSpecWindow)
        Me.Controls.Add(Me.BTN_ApplyChanges)
        Me.Controls.Add(Me.FRM_JunctionType)
        Me.Controls.Add(Me.FRM_ShowGEParams)
        Me.Controls.Add(Me.LBL_JctCount)
        Me.Controls.Add(Me.LBL_GridHidden)
        Me.Controls.Add(Me.LBL_List)
        Me.Controls.Add(Me.LBL_Parameters)
        Me.Controls.Add(Me.LBL_Notes)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(68, 147)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GlobalJctForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Global Junction Edit"
        CType(Me.GRD_SpecificJctChanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_JunctionType.ResumeLayout(False)
        Me.FRM_ShowGEParams.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
