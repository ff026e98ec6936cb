Partial Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingCostAssignmentsUC))
        Me.IMG_OptUnSelected = New System.Windows.Forms.PictureBox
        Me.IMG_OptSelected = New System.Windows.Forms.PictureBox
        Me.TBS_SizeCostAssignmentsType = New System.Windows.Forms.TabControl
        Me.TAB_Pipes = New System.Windows.Forms.TabPage
        Me.TAB_Pumps = New System.Windows.Forms.TabPage
        Me.TAB_ControlValves = New System.Windows.Forms.TabPage
        Me.TAB_GeneralJunctions = New System.Windows.Forms.TabPage
        Me.BTN_Select_Special = New System.Windows.Forms.Button
        Me.BTN_Select_All = New System.Windows.Forms.Button
        Me.BTN_Select_Invert = New System.Windows.Forms.Button
        Me.BTN_Select_Workspace = New System.Windows.Forms.Button
        Me.BTN_Select_None = New System.Windows.Forms.Button
        Me.PIC_EditGrouping = New System.Windows.Forms.PictureBox
        Me.BTN_EditGrouping = New System.Windows.Forms.Button
        Me.PIC_SizeAndCostOptions = New System.Windows.Forms.PictureBox
        Me.BTN_SizeAndCostOptions = New System.Windows.Forms.Button
        Me.LBL_ShowSelectedCount = New System.Windows.Forms.Label
        Me.mEditGrouping = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mNewGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mRenameGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mDeleteGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mEditGroupingSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mAddSelectedtoGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.mEditSizeCostOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mAutoAlwaysInclude = New System.Windows.Forms.ToolStripMenuItem
        Me.mAutoSizeChanges = New System.Windows.Forms.ToolStripMenuItem
        Me.mDoNotSizeInclude = New System.Windows.Forms.ToolStripMenuItem
        Me.mDoNotSizeNotInclude = New System.Windows.Forms.ToolStripMenuItem
        Me.CMB_CostGroupEditor = New System.Windows.Forms.ComboBox
        Me.mGroupNameList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel1 = New CodeBase.AFTPanel
        Me.GRD_SizeCostAssignments = New CodeBase.RENVEVIAGrid
        Me.FRM_CostAssignmentButtons = New CodeBase.AFTPanel
        Me.FRM_ButtonHolder = New CodeBase.AFTPanel
        Me.PIC_MoveSelected = New System.Windows.Forms.PictureBox
        Me.PIC_DeleteGroup = New System.Windows.Forms.PictureBox
        Me.PIC_RenameGroup = New System.Windows.Forms.PictureBox
        Me.BTN_MoveSelected = New System.Windows.Forms.Button
        Me.BTN_NewGroup = New System.Windows.Forms.Button
        Me.BTN_DeleteGroup = New System.Windows.Forms.Button
        Me.BTN_RenameGroup = New System.Windows.Forms.Button
        Me.FRM_MoveButtonHolder = New CodeBase.AFTPanel
        Me.BTN_NoInclude = New System.Windows.Forms.Button
        Me.BTN_AlwaysInclude = New System.Windows.Forms.Button
        Me.BTN_IncludeNoSize = New System.Windows.Forms.Button
        Me.BTN_SizeChanges = New System.Windows.Forms.Button
        Me.LBL_MoveTo = New System.Windows.Forms.Label
        Me.pnlHeader = New CodeBase.AFTPanel
        Me.LBL_SizeCostAssignment = New System.Windows.Forms.Label
        CType(Me.IMG_OptUnSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_OptSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TBS_SizeCostAssignmentsType.SuspendLayout()
        CType(Me.PIC_EditGrouping, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_SizeAndCostOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditGrouping.SuspendLayout()
        Me.mEditSizeCostOptions.SuspendLayout()
        Me.mGroupNameList.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GRD_SizeCostAssignments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_CostAssignmentButtons.SuspendLayout()
        Me.FRM_ButtonHolder.SuspendLayout()
        CType(Me.PIC_MoveSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_DeleteGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_RenameGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_MoveButtonHolder.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'IMG_OptUnSelected
        '
        Me.IMG_OptUnSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_OptUnSelected.Image = My.Resources.Resources.aft16_GridImageRadioFalse
        Me.IMG_OptUnSelected.Location = New System.Drawing.Point(641, 17)
        Me.IMG_OptUnSelected.Name = "IMG_OptUnSelected"
        Me.IMG_OptUnSelected.Size = New System.Drawing.Size(16, 15)
        Me.IMG_OptUnSelected.TabIndex = 25
        Me.IMG_OptUnSelected.TabStop = False
        Me.IMG_OptUnSelected.Visible = False
        '
        'IMG_OptSelected
        '
        Me.IMG_OptSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_OptSelected.Image = My.Resources.Resources.aft16_GridImageRadioTrue
        Me.IMG_OptSelected.Location = New System.Drawing.Point(621, 17)
        Me.IMG_OptSelected.Name = "IMG_OptSelected"
        Me.IMG_OptSelected.Size = New System.Drawing.Size(16, 15)
        Me.IMG_OptSelected.TabIndex = 26
        Me.IMG_OptSelected.TabStop = False
        Me.IMG_OptSelected.Visible = False
        '
        'TBS_SizeCostAssignmentsType
        '
        Me.TBS_SizeCostAssignmentsType.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_Pipes)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_Pumps)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_ControlValves)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_GeneralJunctions)
        Me.TBS_SizeCostAssignmentsType.Location = New System.Drawing.Point(0, 8)
        Me.TBS_SizeCostAssignmentsType.Name = "TBS_SizeCostAssignmentsType"
        Me.TBS_SizeCostAssignmentsType.SelectedIndex = 0
        Me.TBS_SizeCostAssignmentsType.Size = New System.Drawing.Size(426, 24)
        Me.TBS_SizeCostAssignmentsType.TabIndex = 142
        '
        'TAB_Pipes
        '
        Me.TAB_Pipes.Location = New System.Drawing.Point(4, 25)
        Me.TAB_Pipes.Name = "TAB_Pipes"
        Me.TAB_Pipes.Size = New System.Drawing.Size(418, 0)
        Me.TAB_Pipes.TabIndex = 0
        Me.TAB_Pipes.Text = "Pipes"
        Me.TAB_Pipes.UseVisualStyleBackColor = True
        '
        'TAB_Pumps
        '
        Me.TAB_Pumps.Location = New System.Drawing.Point(4, 25)
        Me.TAB_Pumps.Name = "TAB_Pumps"
        Me.TAB_Pumps.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_Pumps.Size = New System.Drawing.Size(418, 0)
        Me.TAB_Pumps.TabIndex = 1
        Me.TAB_Pumps.Text = "Pumps"
        Me.TAB_Pumps.UseVisualStyleBackColor = True
        '
        'TAB_ControlValves
        '
        Me.TAB_ControlValves.Location = New System.Drawing.Point(4, 25)
        Me.TAB_ControlValves.Name = "TAB_ControlValves"
        Me.TAB_ControlValves.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_ControlValves.Size = New System.Drawing.Size(418, 0)
        Me.TAB_ControlValves.TabIndex = 2
        Me.TAB_ControlValves.Text = "Control Valves"
        Me.TAB_ControlValves.UseVisualStyleBackColor = True
        '
        'TAB_GeneralJunctions
        '
        Me.TAB_GeneralJunctions.Location = New System.Drawing.Point(4, 25)
        Me.TAB_GeneralJunctions.Name = "TAB_GeneralJunctions"
        Me.TAB_GeneralJunctions.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_GeneralJunctions.Size = New System.Drawing.Size(418, 0)
        Me.TAB_GeneralJunctions.TabIndex = 3
        Me.TAB_GeneralJunctions.Text = "General Junctions"
        Me.TAB_GeneralJunctions.UseVisualStyleBackColor = True
        '
        'BTN_Select_Special
        '
        Me.BTN_Select_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Special.Location = New System.Drawing.Point(209, 3)
        Me.BTN_Select_Special.Name = "BTN_Select_Special"
        Me.BTN_Select_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Special.Size = New System.Drawing.Size(63, 21)
        Me.BTN_Select_Special.TabIndex = 155
        Me.BTN_Select_Special.Text = "Special..."
        Me.BTN_Select_Special.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.Location = New System.Drawing.Point(0, 3)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_All.TabIndex = 152
        Me.BTN_Select_All.Text = "All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(90, 3)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_Invert.TabIndex = 153
        Me.BTN_Select_Invert.Text = "Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_Workspace
        '
        Me.BTN_Select_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Workspace.Location = New System.Drawing.Point(135, 3)
        Me.BTN_Select_Workspace.Name = "BTN_Select_Workspace"
        Me.BTN_Select_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Workspace.Size = New System.Drawing.Size(74, 21)
        Me.BTN_Select_Workspace.TabIndex = 154
        Me.BTN_Select_Workspace.Text = "Workspace"
        Me.BTN_Select_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.Location = New System.Drawing.Point(45, 3)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_None.TabIndex = 160
        Me.BTN_Select_None.Text = "None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'PIC_EditGrouping
        '
        Me.PIC_EditGrouping.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_EditGrouping.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_EditGrouping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_EditGrouping.Image = CType(resources.GetObject("PIC_EditGrouping.Image"), System.Drawing.Image)
        Me.PIC_EditGrouping.Location = New System.Drawing.Point(112, 57)
        Me.PIC_EditGrouping.Name = "PIC_EditGrouping"
        Me.PIC_EditGrouping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_EditGrouping.Size = New System.Drawing.Size(15, 10)
        Me.PIC_EditGrouping.TabIndex = 299
        Me.PIC_EditGrouping.TabStop = False
        '
        'BTN_EditGrouping
        '
        Me.BTN_EditGrouping.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditGrouping.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditGrouping.Location = New System.Drawing.Point(0, 50)
        Me.BTN_EditGrouping.Name = "BTN_EditGrouping"
        Me.BTN_EditGrouping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditGrouping.Size = New System.Drawing.Size(130, 21)
        Me.BTN_EditGrouping.TabIndex = 300
        Me.BTN_EditGrouping.Text = "Modify Pipe Grouping"
        Me.BTN_EditGrouping.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditGrouping.UseVisualStyleBackColor = False
        '
        'PIC_SizeAndCostOptions
        '
        Me.PIC_SizeAndCostOptions.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_SizeAndCostOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_SizeAndCostOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_SizeAndCostOptions.Image = CType(resources.GetObject("PIC_SizeAndCostOptions.Image"), System.Drawing.Image)
        Me.PIC_SizeAndCostOptions.Location = New System.Drawing.Point(295, 57)
        Me.PIC_SizeAndCostOptions.Name = "PIC_SizeAndCostOptions"
        Me.PIC_SizeAndCostOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_SizeAndCostOptions.Size = New System.Drawing.Size(15, 10)
        Me.PIC_SizeAndCostOptions.TabIndex = 301
        Me.PIC_SizeAndCostOptions.TabStop = False
        '
        'BTN_SizeAndCostOptions
        '
        Me.BTN_SizeAndCostOptions.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizeAndCostOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SizeAndCostOptions.Location = New System.Drawing.Point(136, 50)
        Me.BTN_SizeAndCostOptions.Name = "BTN_SizeAndCostOptions"
        Me.BTN_SizeAndCostOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SizeAndCostOptions.Size = New System.Drawing.Size(180, 21)
        Me.BTN_SizeAndCostOptions.TabIndex = 302
        Me.BTN_SizeAndCostOptions.Text = "Modify Sizing and Cost Options"
        Me.BTN_SizeAndCostOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_SizeAndCostOptions.UseVisualStyleBackColor = False
        '
        'LBL_ShowSelectedCount
        '
        Me.LBL_ShowSelectedCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ShowSelectedCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShowSelectedCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_ShowSelectedCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_ShowSelectedCount.Location = New System.Drawing.Point(1, 29)
        Me.LBL_ShowSelectedCount.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LBL_ShowSelectedCount.Name = "LBL_ShowSelectedCount"
        Me.LBL_ShowSelectedCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShowSelectedCount.Size = New System.Drawing.Size(349, 15)
        Me.LBL_ShowSelectedCount.TabIndex = 303
        Me.LBL_ShowSelectedCount.Text = "Selected: 1 of 10"
        '
        'mEditGrouping
        '
        Me.mEditGrouping.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mNewGroup, Me.mRenameGroup, Me.mDeleteGroup, Me.mEditGroupingSeparator, Me.mAddSelectedtoGroup})
        Me.mEditGrouping.Name = "ContextMenuStrip1"
        Me.mEditGrouping.Size = New System.Drawing.Size(273, 98)
        '
        'mNewGroup
        '
        Me.mNewGroup.Name = "mNewGroup"
        Me.mNewGroup.Size = New System.Drawing.Size(272, 22)
        Me.mNewGroup.Text = "New Common Size Group..."
        '
        'mRenameGroup
        '
        Me.mRenameGroup.Name = "mRenameGroup"
        Me.mRenameGroup.Size = New System.Drawing.Size(272, 22)
        Me.mRenameGroup.Text = "Rename Common Size Group"
        '
        'mDeleteGroup
        '
        Me.mDeleteGroup.Name = "mDeleteGroup"
        Me.mDeleteGroup.Size = New System.Drawing.Size(272, 22)
        Me.mDeleteGroup.Text = "Delete Common Size Group"
        '
        'mEditGroupingSeparator
        '
        Me.mEditGroupingSeparator.Name = "mEditGroupingSeparator"
        Me.mEditGroupingSeparator.Size = New System.Drawing.Size(269, 6)
        '
        'mAddSelectedtoGroup
        '
        Me.mAddSelectedtoGroup.Name = "mAddSelectedtoGroup"
        Me.mAddSelectedtoGroup.Size = New System.Drawing.Size(272, 22)
        Me.mAddSelectedtoGroup.Text = "Add Selected To Common Size Group"
        '
        'mEditSizeCostOptions
        '
        Me.mEditSizeCostOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mAutoAlwaysInclude, Me.mAutoSizeChanges, Me.mDoNotSizeInclude, Me.mDoNotSizeNotInclude})
        Me.mEditSizeCostOptions.Name = "ContextMenuStrip1"
        Me.mEditSizeCostOptions.Size = New System.Drawing.Size(353, 92)
        '
        'mAutoAlwaysInclude
        '
        Me.mAutoAlwaysInclude.Name = "mAutoAlwaysInclude"
        Me.mAutoAlwaysInclude.Size = New System.Drawing.Size(352, 22)
        Me.mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
        '
        'mAutoSizeChanges
        '
        Me.mAutoSizeChanges.Name = "mAutoSizeChanges"
        Me.mAutoSizeChanges.Size = New System.Drawing.Size(352, 22)
        Me.mAutoSizeChanges.Text = "Move Selected to: Auto Size - Include if Size Changes"
        '
        'mDoNotSizeInclude
        '
        Me.mDoNotSizeInclude.Name = "mDoNotSizeInclude"
        Me.mDoNotSizeInclude.Size = New System.Drawing.Size(352, 22)
        Me.mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
        '
        'mDoNotSizeNotInclude
        '
        Me.mDoNotSizeNotInclude.Name = "mDoNotSizeNotInclude"
        Me.mDoNotSizeNotInclude.Size = New System.Drawing.Size(352, 22)
        Me.mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"
        '
        'CMB_CostGroupEditor
        '
        Me.CMB_CostGroupEditor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CostGroupEditor.FormattingEnabled = True
        Me.CMB_CostGroupEditor.Location = New System.Drawing.Point(462, 23)
        Me.CMB_CostGroupEditor.Name = "CMB_CostGroupEditor"
        Me.CMB_CostGroupEditor.Size = New System.Drawing.Size(137, 21)
        Me.CMB_CostGroupEditor.TabIndex = 304
        '
        'mGroupNameList
        '
        Me.mGroupNameList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mGroupNameList.Name = "ContextMenuStrip1"
        Me.mGroupNameList.Size = New System.Drawing.Size(137, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem1.Text = "Placeholder"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TBS_SizeCostAssignmentsType)
        Me.Panel3.Controls.Add(Me.IMG_OptSelected)
        Me.Panel3.Controls.Add(Me.IMG_OptUnSelected)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1067, 37)
        Me.Panel3.TabIndex = 306
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BTN_Select_All)
        Me.Panel4.Controls.Add(Me.BTN_Select_Workspace)
        Me.Panel4.Controls.Add(Me.BTN_Select_Invert)
        Me.Panel4.Controls.Add(Me.BTN_Select_Special)
        Me.Panel4.Controls.Add(Me.BTN_Select_None)
        Me.Panel4.Controls.Add(Me.CMB_CostGroupEditor)
        Me.Panel4.Controls.Add(Me.BTN_EditGrouping)
        Me.Panel4.Controls.Add(Me.LBL_ShowSelectedCount)
        Me.Panel4.Controls.Add(Me.PIC_EditGrouping)
        Me.Panel4.Controls.Add(Me.PIC_SizeAndCostOptions)
        Me.Panel4.Controls.Add(Me.BTN_SizeAndCostOptions)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 592)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1067, 75)
        Me.Panel4.TabIndex = 307
        '
        'Panel1
        '
        Me.Panel1.BorderColorDark = System.Drawing.Color.Black
        Me.Panel1.BorderColorLight = System.Drawing.SystemColors.Window
        Me.Panel1.BorderShowTop = False
        Me.Panel1.Caption = ""
        Me.Panel1.Controls.Add(Me.GRD_SizeCostAssignments)
        Me.Panel1.Controls.Add(Me.FRM_CostAssignmentButtons)
        Me.Panel1.Controls.Add(Me.pnlHeader)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.Panel1.GradientAngle = 90.0!
        Me.Panel1.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.Panel1.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.Panel1.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.Panel1.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.Panel1.Location = New System.Drawing.Point(0, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.Panel1.Size = New System.Drawing.Size(1067, 555)
        Me.Panel1.TabIndex = 305
        Me.Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GRD_SizeCostAssignments
        '
        Me.GRD_SizeCostAssignments.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_SizeCostAssignments.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_SizeCostAssignments.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_SizeCostAssignments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_SizeCostAssignments.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_SizeCostAssignments.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SizeCostAssignments.FixedRows = 0
        Me.GRD_SizeCostAssignments.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_SizeCostAssignments.GridCollapsed = True
        Me.GRD_SizeCostAssignments.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SizeCostAssignments.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_SizeCostAssignments.Location = New System.Drawing.Point(1, 74)
        Me.GRD_SizeCostAssignments.MouseDownCol = 0
        Me.GRD_SizeCostAssignments.MouseDownRow = 0
        Me.GRD_SizeCostAssignments.Name = "GRD_SizeCostAssignments"
        Me.GRD_SizeCostAssignments.NodeClosedPicture = Nothing
        Me.GRD_SizeCostAssignments.NodeOpenPicture = Nothing
        Me.GRD_SizeCostAssignments.OutlineCol = -1
        Me.GRD_SizeCostAssignments.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
        Me.GRD_SizeCostAssignments.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_SizeCostAssignments.Size = New System.Drawing.Size(1065, 480)
        Me.GRD_SizeCostAssignments.TabIndex = 1
        Me.GRD_SizeCostAssignments.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_CostAssignmentButtons
        '
        Me.FRM_CostAssignmentButtons.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.BorderColorDark = System.Drawing.Color.Black
        Me.FRM_CostAssignmentButtons.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_CostAssignmentButtons.BorderColorShowDarkOnly = True
        Me.FRM_CostAssignmentButtons.BorderShowLeft = False
        Me.FRM_CostAssignmentButtons.BorderShowRight = False
        Me.FRM_CostAssignmentButtons.BorderShowTop = False
        Me.FRM_CostAssignmentButtons.Caption = ""
        Me.FRM_CostAssignmentButtons.Controls.Add(Me.FRM_ButtonHolder)
        Me.FRM_CostAssignmentButtons.Controls.Add(Me.FRM_MoveButtonHolder)
        Me.FRM_CostAssignmentButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_CostAssignmentButtons.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_CostAssignmentButtons.GradientAngle = 90.0!
        Me.FRM_CostAssignmentButtons.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.Location = New System.Drawing.Point(1, 27)
        Me.FRM_CostAssignmentButtons.Name = "FRM_CostAssignmentButtons"
        Me.FRM_CostAssignmentButtons.Size = New System.Drawing.Size(1065, 47)
        Me.FRM_CostAssignmentButtons.TabIndex = 104
        Me.FRM_CostAssignmentButtons.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FRM_ButtonHolder
        '
        Me.FRM_ButtonHolder.BorderColorDark = System.Drawing.Color.Black
        Me.FRM_ButtonHolder.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_ButtonHolder.BorderColorShowDarkOnly = True
        Me.FRM_ButtonHolder.BorderShowRight = False
        Me.FRM_ButtonHolder.BorderShowTop = False
        Me.FRM_ButtonHolder.Caption = ""
        Me.FRM_ButtonHolder.Controls.Add(Me.PIC_MoveSelected)
        Me.FRM_ButtonHolder.Controls.Add(Me.PIC_DeleteGroup)
        Me.FRM_ButtonHolder.Controls.Add(Me.PIC_RenameGroup)
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_MoveSelected)
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_NewGroup)
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_DeleteGroup)
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_RenameGroup)
        Me.FRM_ButtonHolder.Dock = System.Windows.Forms.DockStyle.Right
        Me.FRM_ButtonHolder.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_ButtonHolder.GradientAngle = 90.0!
        Me.FRM_ButtonHolder.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.Location = New System.Drawing.Point(422, 0)
        Me.FRM_ButtonHolder.Name = "FRM_ButtonHolder"
        Me.FRM_ButtonHolder.Size = New System.Drawing.Size(643, 47)
        Me.FRM_ButtonHolder.TabIndex = 103
        Me.FRM_ButtonHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PIC_MoveSelected
        '
        Me.PIC_MoveSelected.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_MoveSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_MoveSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_MoveSelected.Image = CType(resources.GetObject("PIC_MoveSelected.Image"), System.Drawing.Image)
        Me.PIC_MoveSelected.Location = New System.Drawing.Point(266, 26)
        Me.PIC_MoveSelected.Name = "PIC_MoveSelected"
        Me.PIC_MoveSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_MoveSelected.Size = New System.Drawing.Size(15, 10)
        Me.PIC_MoveSelected.TabIndex = 302
        Me.PIC_MoveSelected.TabStop = False
        '
        'PIC_DeleteGroup
        '
        Me.PIC_DeleteGroup.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_DeleteGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_DeleteGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_DeleteGroup.Image = CType(resources.GetObject("PIC_DeleteGroup.Image"), System.Drawing.Image)
        Me.PIC_DeleteGroup.Location = New System.Drawing.Point(192, 27)
        Me.PIC_DeleteGroup.Name = "PIC_DeleteGroup"
        Me.PIC_DeleteGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_DeleteGroup.Size = New System.Drawing.Size(15, 10)
        Me.PIC_DeleteGroup.TabIndex = 301
        Me.PIC_DeleteGroup.TabStop = False
        '
        'PIC_RenameGroup
        '
        Me.PIC_RenameGroup.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_RenameGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_RenameGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_RenameGroup.Image = CType(resources.GetObject("PIC_RenameGroup.Image"), System.Drawing.Image)
        Me.PIC_RenameGroup.Location = New System.Drawing.Point(125, 27)
        Me.PIC_RenameGroup.Name = "PIC_RenameGroup"
        Me.PIC_RenameGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_RenameGroup.Size = New System.Drawing.Size(15, 10)
        Me.PIC_RenameGroup.TabIndex = 300
        Me.PIC_RenameGroup.TabStop = False
        '
        'BTN_MoveSelected
        '
        Me.BTN_MoveSelected.AutoSize = True
        Me.BTN_MoveSelected.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MoveSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MoveSelected.Image = CType(resources.GetObject("BTN_MoveSelected.Image"), System.Drawing.Image)
        Me.BTN_MoveSelected.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_MoveSelected.Location = New System.Drawing.Point(216, 4)
        Me.BTN_MoveSelected.Name = "BTN_MoveSelected"
        Me.BTN_MoveSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MoveSelected.Size = New System.Drawing.Size(68, 38)
        Me.BTN_MoveSelected.TabIndex = 100
        Me.BTN_MoveSelected.Text = "Move To"
        Me.BTN_MoveSelected.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.BTN_MoveSelected, "Move selected pipes to a Common Size Group")
        Me.BTN_MoveSelected.UseVisualStyleBackColor = False
        '
        'BTN_NewGroup
        '
        Me.BTN_NewGroup.AutoSize = True
        Me.BTN_NewGroup.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewGroup.Image = CType(resources.GetObject("BTN_NewGroup.Image"), System.Drawing.Image)
        Me.BTN_NewGroup.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_NewGroup.Location = New System.Drawing.Point(6, 4)
        Me.BTN_NewGroup.Name = "BTN_NewGroup"
        Me.BTN_NewGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewGroup.Size = New System.Drawing.Size(68, 38)
        Me.BTN_NewGroup.TabIndex = 97
        Me.BTN_NewGroup.Text = "New..."
        Me.BTN_NewGroup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_NewGroup, "Add new Common Size Group")
        Me.BTN_NewGroup.UseVisualStyleBackColor = False
        '
        'BTN_DeleteGroup
        '
        Me.BTN_DeleteGroup.AutoSize = True
        Me.BTN_DeleteGroup.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteGroup.Image = CType(resources.GetObject("BTN_DeleteGroup.Image"), System.Drawing.Image)
        Me.BTN_DeleteGroup.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DeleteGroup.Location = New System.Drawing.Point(146, 4)
        Me.BTN_DeleteGroup.Name = "BTN_DeleteGroup"
        Me.BTN_DeleteGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteGroup.Size = New System.Drawing.Size(68, 38)
        Me.BTN_DeleteGroup.TabIndex = 99
        Me.BTN_DeleteGroup.Text = "  Delete"
        Me.BTN_DeleteGroup.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.BTN_DeleteGroup, "Delete Common Size Group")
        Me.BTN_DeleteGroup.UseVisualStyleBackColor = False
        '
        'BTN_RenameGroup
        '
        Me.BTN_RenameGroup.AutoSize = True
        Me.BTN_RenameGroup.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RenameGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RenameGroup.Image = My.Resources.Resources.Replace
        Me.BTN_RenameGroup.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_RenameGroup.Location = New System.Drawing.Point(76, 4)
        Me.BTN_RenameGroup.Name = "BTN_RenameGroup"
        Me.BTN_RenameGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RenameGroup.Size = New System.Drawing.Size(68, 38)
        Me.BTN_RenameGroup.TabIndex = 102
        Me.BTN_RenameGroup.Text = "Rename"
        Me.BTN_RenameGroup.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.ToolTip1.SetToolTip(Me.BTN_RenameGroup, "Rename Common Size Group")
        Me.BTN_RenameGroup.UseVisualStyleBackColor = False
        '
        'FRM_MoveButtonHolder
        '
        Me.FRM_MoveButtonHolder.BorderColorDark = System.Drawing.Color.Black
        Me.FRM_MoveButtonHolder.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_MoveButtonHolder.BorderColorShowDarkOnly = True
        Me.FRM_MoveButtonHolder.BorderShowLeft = False
        Me.FRM_MoveButtonHolder.BorderShowRight = False
        Me.FRM_MoveButtonHolder.BorderShowTop = False
        Me.FRM_MoveButtonHolder.Caption = ""
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_NoInclude)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_AlwaysInclude)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_IncludeNoSize)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_SizeChanges)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.LBL_MoveTo)
        Me.FRM_MoveButtonHolder.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_MoveButtonHolder.GradientAngle = 90.0!
        Me.FRM_MoveButtonHolder.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.Location = New System.Drawing.Point(0, 0)
        Me.FRM_MoveButtonHolder.Name = "FRM_MoveButtonHolder"
        Me.FRM_MoveButtonHolder.Size = New System.Drawing.Size(315, 47)
        Me.FRM_MoveButtonHolder.TabIndex = 104
        Me.FRM_MoveButtonHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_NoInclude
        '
        Me.BTN_NoInclude.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NoInclude.Location = New System.Drawing.Point(235, 6)
        Me.BTN_NoInclude.Name = "BTN_NoInclude"
        Me.BTN_NoInclude.Size = New System.Drawing.Size(60, 23)
        Me.BTN_NoInclude.TabIndex = 100
        Me.BTN_NoInclude.Text = "Move To"
        Me.ToolTip1.SetToolTip(Me.BTN_NoInclude, "Set selected pipes to Do Not Size - Do Not Include in Cost")
        '
        'BTN_AlwaysInclude
        '
        Me.BTN_AlwaysInclude.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AlwaysInclude.Location = New System.Drawing.Point(62, 6)
        Me.BTN_AlwaysInclude.Name = "BTN_AlwaysInclude"
        Me.BTN_AlwaysInclude.Size = New System.Drawing.Size(62, 23)
        Me.BTN_AlwaysInclude.TabIndex = 97
        Me.BTN_AlwaysInclude.Text = "Auto Size"
        Me.ToolTip1.SetToolTip(Me.BTN_AlwaysInclude, "Set selected pipes to Automatically Size - Always Include in Cost")
        '
        'BTN_IncludeNoSize
        '
        Me.BTN_IncludeNoSize.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_IncludeNoSize.Location = New System.Drawing.Point(185, 6)
        Me.BTN_IncludeNoSize.Name = "BTN_IncludeNoSize"
        Me.BTN_IncludeNoSize.Size = New System.Drawing.Size(48, 23)
        Me.BTN_IncludeNoSize.TabIndex = 99
        Me.BTN_IncludeNoSize.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.BTN_IncludeNoSize, "Set selected pipes to Do Not Size - Include in Cost")
        '
        'BTN_SizeChanges
        '
        Me.BTN_SizeChanges.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizeChanges.Location = New System.Drawing.Point(126, 6)
        Me.BTN_SizeChanges.Name = "BTN_SizeChanges"
        Me.BTN_SizeChanges.Size = New System.Drawing.Size(57, 23)
        Me.BTN_SizeChanges.TabIndex = 102
        Me.BTN_SizeChanges.Text = "Rename"
        Me.ToolTip1.SetToolTip(Me.BTN_SizeChanges, "Set selected pipes to Automatically Size - Include in Cost if Size Changes")
        '
        'LBL_MoveTo
        '
        Me.LBL_MoveTo.AutoSize = True
        Me.LBL_MoveTo.Location = New System.Drawing.Point(7, 10)
        Me.LBL_MoveTo.Name = "LBL_MoveTo"
        Me.LBL_MoveTo.Size = New System.Drawing.Size(49, 13)
        Me.LBL_MoveTo.TabIndex = 103
        Me.LBL_MoveTo.Text = "Move to:"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Bisque
        Me.pnlHeader.BorderColorDark = System.Drawing.Color.Black
        Me.pnlHeader.BorderColorLight = System.Drawing.SystemColors.Window
        Me.pnlHeader.BorderColorShowDarkOnly = True
        Me.pnlHeader.BorderShowLeft = False
        Me.pnlHeader.BorderShowRight = False
        Me.pnlHeader.Caption = ""
        Me.pnlHeader.Controls.Add(Me.LBL_SizeCostAssignment)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.pnlHeader.GradientAngle = 90.0!
        Me.pnlHeader.GradientButtonHoverDark = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonHoverLight = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonNormalDark = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonNormalLight = System.Drawing.Color.Bisque
        Me.pnlHeader.Location = New System.Drawing.Point(1, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1065, 27)
        Me.pnlHeader.TabIndex = 2
        Me.pnlHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_SizeCostAssignment
        '
        Me.LBL_SizeCostAssignment.AutoSize = True
        Me.LBL_SizeCostAssignment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_SizeCostAssignment.Location = New System.Drawing.Point(7, 6)
        Me.LBL_SizeCostAssignment.Name = "LBL_SizeCostAssignment"
        Me.LBL_SizeCostAssignment.Size = New System.Drawing.Size(159, 13)
        Me.LBL_SizeCostAssignment.TabIndex = 0
        Me.LBL_SizeCostAssignment.Text = "Size and Cost Assignments"
        '
        'SizingCostAssignmentsUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "SizingCostAssignmentsUC"
        Me.Size = New System.Drawing.Size(1067, 667)
        CType(Me.IMG_OptUnSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_OptSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TBS_SizeCostAssignmentsType.ResumeLayout(False)
        CType(Me.PIC_EditGrouping, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_SizeAndCostOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditGrouping.ResumeLayout(False)
        Me.mEditSizeCostOptions.ResumeLayout(False)
        Me.mGroupNameList.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.GRD_SizeCostAssignments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_CostAssignmentButtons.ResumeLayout(False)
        Me.FRM_ButtonHolder.ResumeLayout(False)
        Me.FRM_ButtonHolder.PerformLayout()
        CType(Me.PIC_MoveSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_DeleteGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_RenameGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_MoveButtonHolder.ResumeLayout(False)
        Me.FRM_MoveButtonHolder.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
