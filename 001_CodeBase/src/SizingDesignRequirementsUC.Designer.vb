Partial Class SizingDesignRequirementsUC
  Inherits System.Windows.Forms.UserControl

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingDesignRequirementsUC))
    Me.mEditRangeAndConstraint = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mDeleteSet = New System.Windows.Forms.ToolStripMenuItem()
    Me.mRenameSet = New System.Windows.Forms.ToolStripMenuItem()
    Me.mSaveSet = New System.Windows.Forms.ToolStripMenuItem()
    Me.mSaveAllSets = New System.Windows.Forms.ToolStripMenuItem()
    Me.mLoadSets = New System.Windows.Forms.ToolStripMenuItem()
    Me.TBS_DesignRequirementType = New System.Windows.Forms.TabControl()
    Me.TAB_Pipes = New System.Windows.Forms.TabPage()
    Me.TAB_Pumps = New System.Windows.Forms.TabPage()
    Me.TAB_ControlValves = New System.Windows.Forms.TabPage()
    Me.TAB_GeneralJunctions = New System.Windows.Forms.TabPage()
    Me.CMB_DesignReqEditor = New System.Windows.Forms.ComboBox()
    Me.PNL_DR = New System.Windows.Forms.Panel()
    Me.PNL_AssignDR = New RENVEVIA.RENVEVIAPanelXpand()
    Me.PNL_DRAssignControls = New System.Windows.Forms.Panel()
    Me.GRD_DesignReqApplication = New RENVEVIA.RENVEVIAGrid()
    Me.FRM_AssignDR_Buttons = New System.Windows.Forms.Panel()
    Me.OPT_DisplayDRApplication_CollapseAll = New System.Windows.Forms.RadioButton()
    Me.OPT_DisplayDRApplication_All = New System.Windows.Forms.RadioButton()
    Me.OPT_DisplayDRApplication_Selected = New System.Windows.Forms.RadioButton()
    Me.PIC_ObjType = New System.Windows.Forms.PictureBox()
    Me.LBL_ShownDRCount = New System.Windows.Forms.Label()
    Me.SPL_DR = New System.Windows.Forms.Splitter()
    Me.PNL_DefineDR = New RENVEVIA.RENVEVIAPanelXpand()
    Me.PNL_DRDefineControls = New System.Windows.Forms.Panel()
    Me.GRD_DesignRequirements = New RENVEVIA.RENVEVIAGrid()
    Me.FRM_DefineDR_Buttons = New RENVEVIA.AFTPanel()
    Me.BTN_NewDR = New System.Windows.Forms.Button()
    Me.BTN_RenameDR = New System.Windows.Forms.Button()
    Me.BTN_DeleteAllDR = New System.Windows.Forms.Button()
    Me.BTN_DeleteDR = New System.Windows.Forms.Button()
    Me.BTN_DuplicateDR = New System.Windows.Forms.Button()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.mEditRangeAndConstraint.SuspendLayout()
    Me.TBS_DesignRequirementType.SuspendLayout()
    Me.PNL_DR.SuspendLayout()
    Me.PNL_AssignDR.SuspendLayout()
    Me.PNL_DRAssignControls.SuspendLayout()
    CType(Me.GRD_DesignReqApplication, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.FRM_AssignDR_Buttons.SuspendLayout()
    CType(Me.PIC_ObjType, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.PNL_DefineDR.SuspendLayout()
    Me.PNL_DRDefineControls.SuspendLayout()
    CType(Me.GRD_DesignRequirements, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.FRM_DefineDR_Buttons.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'mEditRangeAndConstraint
    '
    Me.mEditRangeAndConstraint.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.mEditRangeAndConstraint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mDeleteSet, Me.mRenameSet, Me.mSaveSet, Me.mSaveAllSets, Me.mLoadSets})
    Me.mEditRangeAndConstraint.Name = "mEditConstraint"
    Me.mEditRangeAndConstraint.Size = New System.Drawing.Size(146, 114)
    '
    'mDeleteSet
    '
    Me.mDeleteSet.Name = "mDeleteSet"
    Me.mDeleteSet.Size = New System.Drawing.Size(145, 22)
    Me.mDeleteSet.Text = "&Delete Set"
    '
    'mRenameSet
    '
    Me.mRenameSet.Name = "mRenameSet"
    Me.mRenameSet.Size = New System.Drawing.Size(145, 22)
    Me.mRenameSet.Text = "&Rename Set..."
    '
    'mSaveSet
    '
    Me.mSaveSet.Name = "mSaveSet"
    Me.mSaveSet.Size = New System.Drawing.Size(145, 22)
    Me.mSaveSet.Text = "&Save..."
    '
    'mSaveAllSets
    '
    Me.mSaveAllSets.Name = "mSaveAllSets"
    Me.mSaveAllSets.Size = New System.Drawing.Size(145, 22)
    Me.mSaveAllSets.Text = "Sa&ve All..."
    '
    'mLoadSets
    '
    Me.mLoadSets.Name = "mLoadSets"
    Me.mLoadSets.Size = New System.Drawing.Size(145, 22)
    Me.mLoadSets.Text = "&Load..."
    '
    'TBS_DesignRequirementType
    '
    Me.TBS_DesignRequirementType.Appearance = System.Windows.Forms.TabAppearance.Buttons
    Me.TBS_DesignRequirementType.Controls.Add(Me.TAB_Pipes)
    Me.TBS_DesignRequirementType.Controls.Add(Me.TAB_Pumps)
    Me.TBS_DesignRequirementType.Controls.Add(Me.TAB_ControlValves)
    Me.TBS_DesignRequirementType.Controls.Add(Me.TAB_GeneralJunctions)
    Me.TBS_DesignRequirementType.Location = New System.Drawing.Point(3, 7)
    Me.TBS_DesignRequirementType.Multiline = True
    Me.TBS_DesignRequirementType.Name = "TBS_DesignRequirementType"
    Me.TBS_DesignRequirementType.SelectedIndex = 0
    Me.TBS_DesignRequirementType.Size = New System.Drawing.Size(426, 24)
    Me.TBS_DesignRequirementType.TabIndex = 141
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
    'CMB_DesignReqEditor
    '
    Me.CMB_DesignReqEditor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.CMB_DesignReqEditor.FormattingEnabled = True
    Me.CMB_DesignReqEditor.Location = New System.Drawing.Point(826, 7)
    Me.CMB_DesignReqEditor.Name = "CMB_DesignReqEditor"
    Me.CMB_DesignReqEditor.Size = New System.Drawing.Size(137, 21)
    Me.CMB_DesignReqEditor.TabIndex = 149
    '
    'PNL_DR
    '
    Me.PNL_DR.Controls.Add(Me.PNL_AssignDR)
    Me.PNL_DR.Controls.Add(Me.SPL_DR)
    Me.PNL_DR.Controls.Add(Me.PNL_DefineDR)
    Me.PNL_DR.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PNL_DR.Location = New System.Drawing.Point(0, 34)
    Me.PNL_DR.MinimumSize = New System.Drawing.Size(443, 0)
    Me.PNL_DR.Name = "PNL_DR"
    Me.PNL_DR.Size = New System.Drawing.Size(1215, 690)
    Me.PNL_DR.TabIndex = 153
    '
    'PNL_AssignDR
    '
    Me.PNL_AssignDR.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.PNL_AssignDR.BackColor = System.Drawing.Color.Bisque
    Me.PNL_AssignDR.BorderBottom = True
    Me.PNL_AssignDR.BorderColor = System.Drawing.SystemColors.ButtonShadow
    Me.PNL_AssignDR.BorderLeft = True
    Me.PNL_AssignDR.BorderRight = True
    Me.PNL_AssignDR.BorderTop = True
    Me.PNL_AssignDR.BorderUnderHeader = True
    Me.PNL_AssignDR.Caption = "Assign Design Requirements to Pipes"
    Me.PNL_AssignDR.CollapsedImage = My.Resources.Resources.chevrondown
    Me.PNL_AssignDR.Controls.Add(Me.PNL_DRAssignControls)
    Me.PNL_AssignDR.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PNL_AssignDR.ExpandedHeight = 474
    Me.PNL_AssignDR.ExpandedImage = My.Resources.Resources.chevronup
    Me.PNL_AssignDR.ExpandToFillContainer = True
    Me.PNL_AssignDR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PNL_AssignDR.ForeColor = System.Drawing.Color.Black
    Me.PNL_AssignDR.HasHeader = True
    Me.PNL_AssignDR.HeaderHeight = 27
    Me.PNL_AssignDR.HeightMax = 0
    Me.PNL_AssignDR.HeightMin = 0
    Me.PNL_AssignDR.IsExpanded = True
    Me.PNL_AssignDR.Location = New System.Drawing.Point(0, 216)
    Me.PNL_AssignDR.Name = "PNL_AssignDR"
    Me.PNL_AssignDR.Padding = New System.Windows.Forms.Padding(1)
    Me.PNL_AssignDR.Size = New System.Drawing.Size(1215, 474)
    Me.PNL_AssignDR.TabIndex = 151
    Me.PNL_AssignDR.Text = "RENVEVIAPanelXPand"
    '
    'PNL_DRAssignControls
    '
    Me.PNL_DRAssignControls.Controls.Add(Me.GRD_DesignReqApplication)
    Me.PNL_DRAssignControls.Controls.Add(Me.FRM_AssignDR_Buttons)
    Me.PNL_DRAssignControls.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PNL_DRAssignControls.Location = New System.Drawing.Point(1, 26)
    Me.PNL_DRAssignControls.Name = "PNL_DRAssignControls"
    Me.PNL_DRAssignControls.Size = New System.Drawing.Size(1213, 447)
    Me.PNL_DRAssignControls.TabIndex = 1
    '
    'GRD_DesignReqApplication
    '
    Me.GRD_DesignReqApplication.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
    Me.GRD_DesignReqApplication.Cols = 4
    Me.GRD_DesignReqApplication.ColumnInfo = "4,0,0,0,0,100,Columns:"
    Me.GRD_DesignReqApplication.Dock = System.Windows.Forms.DockStyle.Fill
    Me.GRD_DesignReqApplication.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
    Me.GRD_DesignReqApplication.FixedCols = 0
    Me.GRD_DesignReqApplication.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.GRD_DesignReqApplication.GridCollapsed = True
    Me.GRD_DesignReqApplication.GridColorFixed = System.Drawing.SystemColors.ControlDark
    Me.GRD_DesignReqApplication.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
    Me.GRD_DesignReqApplication.IgnoreDiacritics = True
    Me.GRD_DesignReqApplication.Location = New System.Drawing.Point(0, 0)
    Me.GRD_DesignReqApplication.MouseDownCol = 0
    Me.GRD_DesignReqApplication.MouseDownRow = 0
    Me.GRD_DesignReqApplication.Name = "GRD_DesignReqApplication"
    Me.GRD_DesignReqApplication.NodeClosedPicture = Nothing
    Me.GRD_DesignReqApplication.NodeOpenPicture = Nothing
    Me.GRD_DesignReqApplication.OutlineCol = -1
    Me.GRD_DesignReqApplication.Rows = 25
    Me.GRD_DesignReqApplication.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
    Me.GRD_DesignReqApplication.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
    Me.GRD_DesignReqApplication.Size = New System.Drawing.Size(1213, 421)
    Me.GRD_DesignReqApplication.StyleInfo = resources.GetString("GRD_DesignReqApplication.StyleInfo")
    Me.GRD_DesignReqApplication.TabIndex = 146
    Me.GRD_DesignReqApplication.TreeColor = System.Drawing.Color.DarkGray
    '
    'FRM_AssignDR_Buttons
    '
    Me.FRM_AssignDR_Buttons.Controls.Add(Me.OPT_DisplayDRApplication_CollapseAll)
    Me.FRM_AssignDR_Buttons.Controls.Add(Me.OPT_DisplayDRApplication_All)
    Me.FRM_AssignDR_Buttons.Controls.Add(Me.OPT_DisplayDRApplication_Selected)
    Me.FRM_AssignDR_Buttons.Controls.Add(Me.PIC_ObjType)
    Me.FRM_AssignDR_Buttons.Controls.Add(Me.LBL_ShownDRCount)
    Me.FRM_AssignDR_Buttons.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.FRM_AssignDR_Buttons.Location = New System.Drawing.Point(0, 421)
    Me.FRM_AssignDR_Buttons.Margin = New System.Windows.Forms.Padding(2)
    Me.FRM_AssignDR_Buttons.Name = "FRM_AssignDR_Buttons"
    Me.FRM_AssignDR_Buttons.Size = New System.Drawing.Size(1213, 26)
    Me.FRM_AssignDR_Buttons.TabIndex = 147
    '
    'OPT_DisplayDRApplication_CollapseAll
    '
    Me.OPT_DisplayDRApplication_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
    Me.OPT_DisplayDRApplication_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
    Me.OPT_DisplayDRApplication_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
    Me.OPT_DisplayDRApplication_CollapseAll.Image = CType(resources.GetObject("OPT_DisplayDRApplication_CollapseAll.Image"), System.Drawing.Image)
    Me.OPT_DisplayDRApplication_CollapseAll.Location = New System.Drawing.Point(37, 2)
    Me.OPT_DisplayDRApplication_CollapseAll.Name = "OPT_DisplayDRApplication_CollapseAll"
    Me.OPT_DisplayDRApplication_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.OPT_DisplayDRApplication_CollapseAll.Size = New System.Drawing.Size(22, 22)
    Me.OPT_DisplayDRApplication_CollapseAll.TabIndex = 139
    Me.OPT_DisplayDRApplication_CollapseAll.Tag = "2"
    Me.OPT_DisplayDRApplication_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.OPT_DisplayDRApplication_CollapseAll.UseVisualStyleBackColor = False
    '
    'OPT_DisplayDRApplication_All
    '
    Me.OPT_DisplayDRApplication_All.Appearance = System.Windows.Forms.Appearance.Button
    Me.OPT_DisplayDRApplication_All.Cursor = System.Windows.Forms.Cursors.Default
    Me.OPT_DisplayDRApplication_All.ForeColor = System.Drawing.SystemColors.ControlText
    Me.OPT_DisplayDRApplication_All.Image = CType(resources.GetObject("OPT_DisplayDRApplication_All.Image"), System.Drawing.Image)
    Me.OPT_DisplayDRApplication_All.Location = New System.Drawing.Point(3, 2)
    Me.OPT_DisplayDRApplication_All.Margin = New System.Windows.Forms.Padding(2)
    Me.OPT_DisplayDRApplication_All.Name = "OPT_DisplayDRApplication_All"
    Me.OPT_DisplayDRApplication_All.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.OPT_DisplayDRApplication_All.Size = New System.Drawing.Size(16, 18)
    Me.OPT_DisplayDRApplication_All.TabIndex = 25
    Me.OPT_DisplayDRApplication_All.Tag = "0"
    Me.OPT_DisplayDRApplication_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.OPT_DisplayDRApplication_All.UseVisualStyleBackColor = False
    '
    'OPT_DisplayDRApplication_Selected
    '
    Me.OPT_DisplayDRApplication_Selected.Appearance = System.Windows.Forms.Appearance.Button
    Me.OPT_DisplayDRApplication_Selected.Cursor = System.Windows.Forms.Cursors.Default
    Me.OPT_DisplayDRApplication_Selected.ForeColor = System.Drawing.SystemColors.ControlText
    Me.OPT_DisplayDRApplication_Selected.Image = CType(resources.GetObject("OPT_DisplayDRApplication_Selected.Image"), System.Drawing.Image)
    Me.OPT_DisplayDRApplication_Selected.Location = New System.Drawing.Point(20, 2)
    Me.OPT_DisplayDRApplication_Selected.Margin = New System.Windows.Forms.Padding(2)
    Me.OPT_DisplayDRApplication_Selected.Name = "OPT_DisplayDRApplication_Selected"
    Me.OPT_DisplayDRApplication_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.OPT_DisplayDRApplication_Selected.Size = New System.Drawing.Size(16, 18)
    Me.OPT_DisplayDRApplication_Selected.TabIndex = 26
    Me.OPT_DisplayDRApplication_Selected.Tag = "1"
    Me.OPT_DisplayDRApplication_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.OPT_DisplayDRApplication_Selected.UseVisualStyleBackColor = False
    '
    'PIC_ObjType
    '
    Me.PIC_ObjType.Location = New System.Drawing.Point(75, 4)
    Me.PIC_ObjType.Name = "PIC_ObjType"
    Me.PIC_ObjType.Size = New System.Drawing.Size(16, 16)
    Me.PIC_ObjType.TabIndex = 138
    Me.PIC_ObjType.TabStop = False
    '
    'LBL_ShownDRCount
    '
    Me.LBL_ShownDRCount.Cursor = System.Windows.Forms.Cursors.Default
    Me.LBL_ShownDRCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.LBL_ShownDRCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.LBL_ShownDRCount.Location = New System.Drawing.Point(93, 6)
    Me.LBL_ShownDRCount.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
    Me.LBL_ShownDRCount.Name = "LBL_ShownDRCount"
    Me.LBL_ShownDRCount.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.LBL_ShownDRCount.Size = New System.Drawing.Size(431, 15)
    Me.LBL_ShownDRCount.TabIndex = 27
    Me.LBL_ShownDRCount.Text = "Showing:"
    '
    'SPL_DR
    '
    Me.SPL_DR.Dock = System.Windows.Forms.DockStyle.Top
    Me.SPL_DR.Location = New System.Drawing.Point(0, 211)
    Me.SPL_DR.Name = "SPL_DR"
    Me.SPL_DR.Size = New System.Drawing.Size(1215, 5)
    Me.SPL_DR.TabIndex = 151
    Me.SPL_DR.TabStop = False
    '
    'PNL_DefineDR
    '
    Me.PNL_DefineDR.BackColor = System.Drawing.Color.Bisque
    Me.PNL_DefineDR.BorderBottom = True
    Me.PNL_DefineDR.BorderColor = System.Drawing.SystemColors.ButtonShadow
    Me.PNL_DefineDR.BorderLeft = True
    Me.PNL_DefineDR.BorderRight = True
    Me.PNL_DefineDR.BorderTop = True
    Me.PNL_DefineDR.BorderUnderHeader = True
    Me.PNL_DefineDR.Caption = "Define Pipe Design Requirements"
    Me.PNL_DefineDR.CollapsedImage = My.Resources.Resources.chevrondown
    Me.PNL_DefineDR.Controls.Add(Me.PNL_DRDefineControls)
    Me.PNL_DefineDR.Dock = System.Windows.Forms.DockStyle.Top
    Me.PNL_DefineDR.ExpandedHeight = 211
    Me.PNL_DefineDR.ExpandedImage = My.Resources.Resources.chevronup
    Me.PNL_DefineDR.ExpandToFillContainer = False
    Me.PNL_DefineDR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PNL_DefineDR.ForeColor = System.Drawing.Color.Black
    Me.PNL_DefineDR.HasHeader = True
    Me.PNL_DefineDR.HeaderHeight = 27
    Me.PNL_DefineDR.HeightMax = 0
    Me.PNL_DefineDR.HeightMin = 0
    Me.PNL_DefineDR.IsExpanded = True
    Me.PNL_DefineDR.Location = New System.Drawing.Point(0, 0)
    Me.PNL_DefineDR.Name = "PNL_DefineDR"
    Me.PNL_DefineDR.Padding = New System.Windows.Forms.Padding(1)
    Me.PNL_DefineDR.Size = New System.Drawing.Size(1215, 211)
    Me.PNL_DefineDR.TabIndex = 150
    Me.PNL_DefineDR.Text = "RENVEVIAPanelXPand"
    '
    'PNL_DRDefineControls
    '
    Me.PNL_DRDefineControls.Controls.Add(Me.GRD_DesignRequirements)
    Me.PNL_DRDefineControls.Controls.Add(Me.FRM_DefineDR_Buttons)
    Me.PNL_DRDefineControls.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PNL_DRDefineControls.Location = New System.Drawing.Point(1, 26)
    Me.PNL_DRDefineControls.Name = "PNL_DRDefineControls"
    Me.PNL_DRDefineControls.Size = New System.Drawing.Size(1213, 184)
    Me.PNL_DRDefineControls.TabIndex = 1
    '
    'GRD_DesignRequirements
    '
    Me.GRD_DesignRequirements.AllowBigSelection = False
    Me.GRD_DesignRequirements.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
    Me.GRD_DesignRequirements.AutoResize = True
    Me.GRD_DesignRequirements.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
    Me.GRD_DesignRequirements.ColumnInfo = resources.GetString("GRD_DesignRequirements.ColumnInfo")
    Me.GRD_DesignRequirements.Dock = System.Windows.Forms.DockStyle.Fill
    Me.GRD_DesignRequirements.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
    Me.GRD_DesignRequirements.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
    Me.GRD_DesignRequirements.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
    Me.GRD_DesignRequirements.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.GRD_DesignRequirements.GridCollapsed = True
    Me.GRD_DesignRequirements.GridColorFixed = System.Drawing.Color.Black
    Me.GRD_DesignRequirements.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
    Me.GRD_DesignRequirements.Location = New System.Drawing.Point(0, 41)
    Me.GRD_DesignRequirements.MouseDownCol = 0
    Me.GRD_DesignRequirements.MouseDownRow = 0
    Me.GRD_DesignRequirements.Name = "GRD_DesignRequirements"
    Me.GRD_DesignRequirements.NodeClosedPicture = Nothing
    Me.GRD_DesignRequirements.NodeOpenPicture = Nothing
    Me.GRD_DesignRequirements.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
    Me.GRD_DesignRequirements.OutlineCol = 0
    Me.GRD_DesignRequirements.Rows = 101
    Me.GRD_DesignRequirements.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.ShowScrollTips
    Me.GRD_DesignRequirements.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
    Me.GRD_DesignRequirements.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
    Me.GRD_DesignRequirements.Size = New System.Drawing.Size(1213, 143)
    Me.GRD_DesignRequirements.StyleInfo = resources.GetString("GRD_DesignRequirements.StyleInfo")
    Me.GRD_DesignRequirements.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
    Me.GRD_DesignRequirements.TabIndex = 101
    Me.GRD_DesignRequirements.Tree.Column = 0
    Me.GRD_DesignRequirements.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
    Me.GRD_DesignRequirements.TreeColor = System.Drawing.Color.DarkGray
    '
    'FRM_DefineDR_Buttons
    '
    Me.FRM_DefineDR_Buttons.BackColor = System.Drawing.SystemColors.Control
    Me.FRM_DefineDR_Buttons.BorderColorDark = System.Drawing.Color.Empty
    Me.FRM_DefineDR_Buttons.BorderColorLight = System.Drawing.SystemColors.Window
    Me.FRM_DefineDR_Buttons.BorderColorShowDarkOnly = True
    Me.FRM_DefineDR_Buttons.BorderShowLeft = False
    Me.FRM_DefineDR_Buttons.BorderShowRight = False
    Me.FRM_DefineDR_Buttons.BorderShowTop = False
    Me.FRM_DefineDR_Buttons.Caption = ""
    Me.FRM_DefineDR_Buttons.Controls.Add(Me.BTN_NewDR)
    Me.FRM_DefineDR_Buttons.Controls.Add(Me.BTN_RenameDR)
    Me.FRM_DefineDR_Buttons.Controls.Add(Me.BTN_DeleteAllDR)
    Me.FRM_DefineDR_Buttons.Controls.Add(Me.BTN_DeleteDR)
    Me.FRM_DefineDR_Buttons.Controls.Add(Me.BTN_DuplicateDR)
    Me.FRM_DefineDR_Buttons.Dock = System.Windows.Forms.DockStyle.Top
    Me.FRM_DefineDR_Buttons.FrameStyle = RENVEVIA.AFTPanel.FrameStyleEnum.FixedSingle
    Me.FRM_DefineDR_Buttons.GradientAngle = 90.0!
    Me.FRM_DefineDR_Buttons.GradientButtonHoverDark = System.Drawing.SystemColors.Control
    Me.FRM_DefineDR_Buttons.GradientButtonHoverLight = System.Drawing.SystemColors.Control
    Me.FRM_DefineDR_Buttons.GradientButtonNormalDark = System.Drawing.SystemColors.Control
    Me.FRM_DefineDR_Buttons.GradientButtonNormalLight = System.Drawing.SystemColors.Control
    Me.FRM_DefineDR_Buttons.Location = New System.Drawing.Point(0, 0)
    Me.FRM_DefineDR_Buttons.Name = "FRM_DefineDR_Buttons"
    Me.FRM_DefineDR_Buttons.Size = New System.Drawing.Size(1213, 41)
    Me.FRM_DefineDR_Buttons.TabIndex = 103
    Me.FRM_DefineDR_Buttons.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'BTN_NewDR
    '
    Me.BTN_NewDR.AutoSize = True
    Me.BTN_NewDR.Cursor = System.Windows.Forms.Cursors.Default
    Me.BTN_NewDR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BTN_NewDR.ForeColor = System.Drawing.SystemColors.ControlText
    Me.BTN_NewDR.Image = CType(resources.GetObject("BTN_NewDR.Image"), System.Drawing.Image)
    Me.BTN_NewDR.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.BTN_NewDR.Location = New System.Drawing.Point(2, 2)
    Me.BTN_NewDR.Name = "BTN_NewDR"
    Me.BTN_NewDR.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.BTN_NewDR.Size = New System.Drawing.Size(68, 36)
    Me.BTN_NewDR.TabIndex = 97
    Me.BTN_NewDR.Text = "New"
    Me.BTN_NewDR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BTN_NewDR.UseVisualStyleBackColor = False
    '
    'BTN_RenameDR
    '
    Me.BTN_RenameDR.AutoSize = True
    Me.BTN_RenameDR.Cursor = System.Windows.Forms.Cursors.Default
    Me.BTN_RenameDR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BTN_RenameDR.ForeColor = System.Drawing.SystemColors.ControlText
    Me.BTN_RenameDR.Image = My.Resources.Resources.Replace
    Me.BTN_RenameDR.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.BTN_RenameDR.Location = New System.Drawing.Point(142, 2)
    Me.BTN_RenameDR.Name = "BTN_RenameDR"
    Me.BTN_RenameDR.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.BTN_RenameDR.Size = New System.Drawing.Size(68, 36)
    Me.BTN_RenameDR.TabIndex = 102
    Me.BTN_RenameDR.Text = "Rename"
    Me.BTN_RenameDR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BTN_RenameDR.UseVisualStyleBackColor = False
    '
    'BTN_DeleteAllDR
    '
    Me.BTN_DeleteAllDR.AutoSize = True
    Me.BTN_DeleteAllDR.Cursor = System.Windows.Forms.Cursors.Default
    Me.BTN_DeleteAllDR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BTN_DeleteAllDR.ForeColor = System.Drawing.SystemColors.ControlText
    Me.BTN_DeleteAllDR.Image = CType(resources.GetObject("BTN_DeleteAllDR.Image"), System.Drawing.Image)
    Me.BTN_DeleteAllDR.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.BTN_DeleteAllDR.Location = New System.Drawing.Point(282, 2)
    Me.BTN_DeleteAllDR.Name = "BTN_DeleteAllDR"
    Me.BTN_DeleteAllDR.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.BTN_DeleteAllDR.Size = New System.Drawing.Size(68, 36)
    Me.BTN_DeleteAllDR.TabIndex = 100
    Me.BTN_DeleteAllDR.Text = "Delete All"
    Me.BTN_DeleteAllDR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BTN_DeleteAllDR.UseVisualStyleBackColor = False
    '
    'BTN_DeleteDR
    '
    Me.BTN_DeleteDR.AutoSize = True
    Me.BTN_DeleteDR.Cursor = System.Windows.Forms.Cursors.Default
    Me.BTN_DeleteDR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BTN_DeleteDR.ForeColor = System.Drawing.SystemColors.ControlText
    Me.BTN_DeleteDR.Image = CType(resources.GetObject("BTN_DeleteDR.Image"), System.Drawing.Image)
    Me.BTN_DeleteDR.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.BTN_DeleteDR.Location = New System.Drawing.Point(212, 2)
    Me.BTN_DeleteDR.Name = "BTN_DeleteDR"
    Me.BTN_DeleteDR.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.BTN_DeleteDR.Size = New System.Drawing.Size(68, 36)
    Me.BTN_DeleteDR.TabIndex = 99
    Me.BTN_DeleteDR.Text = "Delete"
    Me.BTN_DeleteDR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BTN_DeleteDR.UseVisualStyleBackColor = False
    '
    'BTN_DuplicateDR
    '
    Me.BTN_DuplicateDR.AutoSize = True
    Me.BTN_DuplicateDR.Cursor = System.Windows.Forms.Cursors.Default
    Me.BTN_DuplicateDR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BTN_DuplicateDR.ForeColor = System.Drawing.SystemColors.ControlText
    Me.BTN_DuplicateDR.Image = CType(resources.GetObject("BTN_DuplicateDR.Image"), System.Drawing.Image)
    Me.BTN_DuplicateDR.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.BTN_DuplicateDR.Location = New System.Drawing.Point(72, 2)
    Me.BTN_DuplicateDR.Name = "BTN_DuplicateDR"
    Me.BTN_DuplicateDR.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.BTN_DuplicateDR.Size = New System.Drawing.Size(68, 36)
    Me.BTN_DuplicateDR.TabIndex = 98
    Me.BTN_DuplicateDR.Text = "Duplicate"
    Me.BTN_DuplicateDR.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BTN_DuplicateDR.UseVisualStyleBackColor = False
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.TBS_DesignRequirementType)
    Me.Panel1.Controls.Add(Me.CMB_DesignReqEditor)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(1215, 34)
    Me.Panel1.TabIndex = 154
    '
    'SizingDesignRequirementsUC
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoScroll = True
    Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.Controls.Add(Me.PNL_DR)
    Me.Controls.Add(Me.Panel1)
    Me.Name = "SizingDesignRequirementsUC"
    Me.Size = New System.Drawing.Size(1215, 724)
    Me.mEditRangeAndConstraint.ResumeLayout(False)
    Me.TBS_DesignRequirementType.ResumeLayout(False)
    Me.PNL_DR.ResumeLayout(False)
    Me.PNL_AssignDR.ResumeLayout(False)
    Me.PNL_DRAssignControls.ResumeLayout(False)
    CType(Me.GRD_DesignReqApplication, System.ComponentModel.ISupportInitialize).EndInit()
    Me.FRM_AssignDR_Buttons.ResumeLayout(False)
    CType(Me.PIC_ObjType, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PNL_DefineDR.ResumeLayout(False)
    Me.PNL_DRDefineControls.ResumeLayout(False)
    CType(Me.GRD_DesignRequirements, System.ComponentModel.ISupportInitialize).EndInit()
    Me.FRM_DefineDR_Buttons.ResumeLayout(False)
    Me.FRM_DefineDR_Buttons.PerformLayout()
    Me.Panel1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
