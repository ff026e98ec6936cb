Partial Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBManage_Material_Form))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.BTN_ExpandNode = New System.Windows.Forms.Button
        Me.BTN_CollapseTree = New System.Windows.Forms.Button
        Me.BTN_ExpandTree = New System.Windows.Forms.Button
        Me.TAB_Specs = New CodeBase.AFTTab
        Me.TAB_FrictionDataSets = New CodeBase.AFTTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.BTN_EditFrictionDataSet = New System.Windows.Forms.Button
        Me.BTN_SetAsDefaultFrictionDataSet = New System.Windows.Forms.Button
        Me.BTN_NewFrictionDataSet = New System.Windows.Forms.Button
        Me.BTN_DeleteFrictionDataSet = New System.Windows.Forms.Button
        Me.BTN_SetAsDefaultFrictionAll = New System.Windows.Forms.Button
        Me.LVW_FrictionDataSets = New System.Windows.Forms.ListView
        Me.TAB_InsulationDataSets = New CodeBase.AFTTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.BTN_SetAsDefaultInsulationAll = New System.Windows.Forms.Button
        Me.BTN_DeleteInsulationDataSet = New System.Windows.Forms.Button
        Me.BTN_NewInsulationDataSet = New System.Windows.Forms.Button
        Me.BTN_SetAsDefaultInsulationDataSet = New System.Windows.Forms.Button
        Me.BTN_EditInsulationDataSet = New System.Windows.Forms.Button
        Me.LVW_InsulationDataSets = New System.Windows.Forms.ListView
        Me.TAB_PipeThermophysicalProperties = New CodeBase.AFTTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_Graph = New System.Windows.Forms.GroupBox
        Me.CMB_GraphPropertyTypes = New CodeBase.AFTComboBox
        Me.BTN_Graph = New System.Windows.Forms.Button
        Me.BTN_SpecifyPhysicalProperties = New System.Windows.Forms.Button
        Me.GRD_PhysicalProperties = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LST_Summary = New CodeBase.AFTListBox
        Me.BTN_Edit = New System.Windows.Forms.Button
        Me.BTN_Delete = New System.Windows.Forms.Button
        Me.BTN_New = New System.Windows.Forms.Button
        Me.TVW_Materials = New System.Windows.Forms.TreeView
        Me.BTN_ImportFile = New System.Windows.Forms.Button
        Me.LBL_DBLocalUserColor = New System.Windows.Forms.Label
        Me.LBL_DBExternalColor = New System.Windows.Forms.Label
        Me.LBL_DBInternalColor = New System.Windows.Forms.Label
        Me.LBL_MSTHeader = New System.Windows.Forms.Label
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_FrictionDataSets.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.TAB_InsulationDataSets.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.TAB_PipeThermophysicalProperties.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Graph.SuspendLayout()
        CType(Me.GRD_PhysicalProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTN_ExpandNode
        '
        Me.BTN_ExpandNode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandNode.Image = CType(resources.GetObject("BTN_ExpandNode.Image"), System.Drawing.Image)
        Me.BTN_ExpandNode.Location = New System.Drawing.Point(32, 439)
        Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
        Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandNode.Size = New System.Drawing.Size(22, 22)
        Me.BTN_ExpandNode.TabIndex = 3
        Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_ExpandNode, "Expand Entire Branch")
        Me.BTN_ExpandNode.UseVisualStyleBackColor = False
        '
        'BTN_CollapseTree
        '
        Me.BTN_CollapseTree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_CollapseTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CollapseTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CollapseTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CollapseTree.Image = CType(resources.GetObject("BTN_CollapseTree.Image"), System.Drawing.Image)
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(55, 439)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(22, 22)
        Me.BTN_CollapseTree.TabIndex = 4
        Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_CollapseTree, "Collapse Tree and All Branches")
        Me.BTN_CollapseTree.UseVisualStyleBackColor = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandTree.Image = CType(resources.GetObject("BTN_ExpandTree.Image"), System.Drawing.Image)
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(9, 439)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(22, 22)
        Me.BTN_ExpandTree.TabIndex = 2
        Me.BTN_ExpandTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_ExpandTree, "Expand Entire Tree")
        Me.BTN_ExpandTree.UseVisualStyleBackColor = False
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_Specs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TAB_Specs.Controls.Add(Me.TAB_FrictionDataSets)
        Me.TAB_Specs.Controls.Add(Me.TAB_InsulationDataSets)
        Me.TAB_Specs.Controls.Add(Me.TAB_PipeThermophysicalProperties)
        Me.TAB_Specs.ImageList = Nothing
        Me.TAB_Specs.Location = New System.Drawing.Point(278, 115)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 0
        Me.TAB_Specs.SelectedTab = Me.TAB_FrictionDataSets
        Me.TAB_Specs.SelectedTabPage = Me.TAB_FrictionDataSets
        Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Specs.ShowTabs = True
        Me.TAB_Specs.Size = New System.Drawing.Size(558, 321)
        Me.TAB_Specs.TabIndex = 9
        Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_FrictionDataSets, Me.TAB_InsulationDataSets, Me.TAB_PipeThermophysicalProperties})
        Me.TAB_Specs.TabsSpacing = 0
        '
        'TAB_FrictionDataSets
        '
        Me.TAB_FrictionDataSets.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_FrictionDataSets.Name = "TAB_FrictionDataSets"
        Me.TAB_FrictionDataSets.Size = New System.Drawing.Size(556, 296)
        Me.TAB_FrictionDataSets.TabVisible = True
        Me.TAB_FrictionDataSets.Text = "  Friction Data &Sets  "
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_EditFrictionDataSet)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_SetAsDefaultFrictionDataSet)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_NewFrictionDataSet)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_DeleteFrictionDataSet)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_SetAsDefaultFrictionAll)
        Me._FRM_TabFolder_0.Controls.Add(Me.LVW_FrictionDataSets)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(556, 296)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'BTN_EditFrictionDataSet
        '
        Me.BTN_EditFrictionDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_EditFrictionDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditFrictionDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditFrictionDataSet.Enabled = False
        Me.BTN_EditFrictionDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditFrictionDataSet.Location = New System.Drawing.Point(109, 237)
        Me.BTN_EditFrictionDataSet.Name = "BTN_EditFrictionDataSet"
        Me.BTN_EditFrictionDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditFrictionDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_EditFrictionDataSet.TabIndex = 2
        Me.BTN_EditFrictionDataSet.Text = "Ed&it Data Set..."
        Me.BTN_EditFrictionDataSet.UseVisualStyleBackColor = False
        '
        'BTN_SetAsDefaultFrictionDataSet
        '
        Me.BTN_SetAsDefaultFrictionDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefaultFrictionDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefaultFrictionDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefaultFrictionDataSet.Enabled = False
        Me.BTN_SetAsDefaultFrictionDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefaultFrictionDataSet.Location = New System.Drawing.Point(319, 237)
        Me.BTN_SetAsDefaultFrictionDataSet.Name = "BTN_SetAsDefaultFrictionDataSet"
        Me.BTN_SetAsDefaultFrictionDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefaultFrictionDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_SetAsDefaultFrictionDataSet.TabIndex = 4
        Me.BTN_SetAsDefaultFrictionDataSet.Text = "Set as Defau&lt"
        Me.BTN_SetAsDefaultFrictionDataSet.UseVisualStyleBackColor = False
        '
        'BTN_NewFrictionDataSet
        '
        Me.BTN_NewFrictionDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_NewFrictionDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewFrictionDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewFrictionDataSet.Enabled = False
        Me.BTN_NewFrictionDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_NewFrictionDataSet.Location = New System.Drawing.Point(4, 237)
        Me.BTN_NewFrictionDataSet.Name = "BTN_NewFrictionDataSet"
        Me.BTN_NewFrictionDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewFrictionDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_NewFrictionDataSet.TabIndex = 1
        Me.BTN_NewFrictionDataSet.Text = "Ne&w Data Set..."
        Me.BTN_NewFrictionDataSet.UseVisualStyleBackColor = False
        '
        'BTN_DeleteFrictionDataSet
        '
        Me.BTN_DeleteFrictionDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_DeleteFrictionDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteFrictionDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteFrictionDataSet.Enabled = False
        Me.BTN_DeleteFrictionDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteFrictionDataSet.Location = New System.Drawing.Point(214, 237)
        Me.BTN_DeleteFrictionDataSet.Name = "BTN_DeleteFrictionDataSet"
        Me.BTN_DeleteFrictionDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteFrictionDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_DeleteFrictionDataSet.TabIndex = 3
        Me.BTN_DeleteFrictionDataSet.Text = "Dele&te Data Set"
        Me.BTN_DeleteFrictionDataSet.UseVisualStyleBackColor = False
        '
        'BTN_SetAsDefaultFrictionAll
        '
        Me.BTN_SetAsDefaultFrictionAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefaultFrictionAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefaultFrictionAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefaultFrictionAll.Enabled = False
        Me.BTN_SetAsDefaultFrictionAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefaultFrictionAll.Location = New System.Drawing.Point(424, 237)
        Me.BTN_SetAsDefaultFrictionAll.Name = "BTN_SetAsDefaultFrictionAll"
        Me.BTN_SetAsDefaultFrictionAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefaultFrictionAll.Size = New System.Drawing.Size(120, 35)
        Me.BTN_SetAsDefaultFrictionAll.TabIndex = 5
        Me.BTN_SetAsDefaultFrictionAll.Text = "Set as Default for &All"
        Me.BTN_SetAsDefaultFrictionAll.UseVisualStyleBackColor = False
        '
        'LVW_FrictionDataSets
        '
        Me.LVW_FrictionDataSets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LVW_FrictionDataSets.HideSelection = False
        Me.LVW_FrictionDataSets.Location = New System.Drawing.Point(4, 6)
        Me.LVW_FrictionDataSets.Name = "LVW_FrictionDataSets"
        Me.LVW_FrictionDataSets.Size = New System.Drawing.Size(546, 228)
        Me.LVW_FrictionDataSets.TabIndex = 0
        Me.LVW_FrictionDataSets.UseCompatibleStateImageBehavior = False
        Me.LVW_FrictionDataSets.View = System.Windows.Forms.View.Details
        '
        'TAB_InsulationDataSets
        '
        Me.TAB_InsulationDataSets.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_InsulationDataSets.Name = "TAB_InsulationDataSets"
        Me.TAB_InsulationDataSets.Size = New System.Drawing.Size(556, 296)
        Me.TAB_InsulationDataSets.TabVisible = True
        Me.TAB_InsulationDataSets.Text = "  Insulation Data &Sets  "
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_SetAsDefaultInsulationAll)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_DeleteInsulationDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_NewInsulationDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_SetAsDefaultInsulationDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_EditInsulationDataSet)
        Me._FRM_TabFolder_1.Controls.Add(Me.LVW_InsulationDataSets)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(556, 296)
        Me._FRM_TabFolder_1.TabIndex = 0
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'BTN_SetAsDefaultInsulationAll
        '
        Me.BTN_SetAsDefaultInsulationAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefaultInsulationAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefaultInsulationAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefaultInsulationAll.Enabled = False
        Me.BTN_SetAsDefaultInsulationAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefaultInsulationAll.Location = New System.Drawing.Point(424, 257)
        Me.BTN_SetAsDefaultInsulationAll.Name = "BTN_SetAsDefaultInsulationAll"
        Me.BTN_SetAsDefaultInsulationAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefaultInsulationAll.Size = New System.Drawing.Size(120, 35)
        Me.BTN_SetAsDefaultInsulationAll.TabIndex = 5
        Me.BTN_SetAsDefaultInsulationAll.Text = "Set as Default for &All"
        Me.BTN_SetAsDefaultInsulationAll.UseVisualStyleBackColor = False
        '
        'BTN_DeleteInsulationDataSet
        '
        Me.BTN_DeleteInsulationDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_DeleteInsulationDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteInsulationDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteInsulationDataSet.Enabled = False
        Me.BTN_DeleteInsulationDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteInsulationDataSet.Location = New System.Drawing.Point(214, 257)
        Me.BTN_DeleteInsulationDataSet.Name = "BTN_DeleteInsulationDataSet"
        Me.BTN_DeleteInsulationDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteInsulationDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_DeleteInsulationDataSet.TabIndex = 3
        Me.BTN_DeleteInsulationDataSet.Text = "Dele&te Data Set"
        Me.BTN_DeleteInsulationDataSet.UseVisualStyleBackColor = False
        '
        'BTN_NewInsulationDataSet
        '
        Me.BTN_NewInsulationDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_NewInsulationDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewInsulationDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewInsulationDataSet.Enabled = False
        Me.BTN_NewInsulationDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_NewInsulationDataSet.Location = New System.Drawing.Point(4, 257)
        Me.BTN_NewInsulationDataSet.Name = "BTN_NewInsulationDataSet"
        Me.BTN_NewInsulationDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewInsulationDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_NewInsulationDataSet.TabIndex = 1
        Me.BTN_NewInsulationDataSet.Text = "Ne&w Data Set..."
        Me.BTN_NewInsulationDataSet.UseVisualStyleBackColor = False
        '
        'BTN_SetAsDefaultInsulationDataSet
        '
        Me.BTN_SetAsDefaultInsulationDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefaultInsulationDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefaultInsulationDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefaultInsulationDataSet.Enabled = False
        Me.BTN_SetAsDefaultInsulationDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefaultInsulationDataSet.Location = New System.Drawing.Point(319, 257)
        Me.BTN_SetAsDefaultInsulationDataSet.Name = "BTN_SetAsDefaultInsulationDataSet"
        Me.BTN_SetAsDefaultInsulationDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefaultInsulationDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_SetAsDefaultInsulationDataSet.TabIndex = 4
        Me.BTN_SetAsDefaultInsulationDataSet.Text = "Set as Defau&lt"
        Me.BTN_SetAsDefaultInsulationDataSet.UseVisualStyleBackColor = False
        '
        'BTN_EditInsulationDataSet
        '
        Me.BTN_EditInsulationDataSet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_EditInsulationDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditInsulationDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditInsulationDataSet.Enabled = False
        Me.BTN_EditInsulationDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditInsulationDataSet.Location = New System.Drawing.Point(109, 257)
        Me.BTN_EditInsulationDataSet.Name = "BTN_EditInsulationDataSet"
        Me.BTN_EditInsulationDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditInsulationDataSet.Size = New System.Drawing.Size(99, 35)
        Me.BTN_EditInsulationDataSet.TabIndex = 2
        Me.BTN_EditInsulationDataSet.Text = "Ed&it Data Set..."
        Me.BTN_EditInsulationDataSet.UseVisualStyleBackColor = False
        '
        'LVW_InsulationDataSets
        '
        Me.LVW_InsulationDataSets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LVW_InsulationDataSets.HideSelection = False
        Me.LVW_InsulationDataSets.Location = New System.Drawing.Point(4, 6)
        Me.LVW_InsulationDataSets.Name = "LVW_InsulationDataSets"
        Me.LVW_InsulationDataSets.Size = New System.Drawing.Size(546, 248)
        Me.LVW_InsulationDataSets.TabIndex = 0
        Me.LVW_InsulationDataSets.UseCompatibleStateImageBehavior = False
        Me.LVW_InsulationDataSets.View = System.Windows.Forms.View.Details
        '
        'TAB_PipeThermophysicalProperties
        '
        Me.TAB_PipeThermophysicalProperties.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_PipeThermophysicalProperties.Name = "TAB_PipeThermophysicalProperties"
        Me.TAB_PipeThermophysicalProperties.Size = New System.Drawing.Size(556, 296)
        Me.TAB_PipeThermophysicalProperties.TabVisible = True
        Me.TAB_PipeThermophysicalProperties.Text = "  Pipe &Thermophysical Properties  "
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Graph)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SpecifyPhysicalProperties)
        Me._FRM_TabFolder_2.Controls.Add(Me.GRD_PhysicalProperties)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(556, 296)
        Me._FRM_TabFolder_2.TabIndex = 0
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'FRM_Graph
        '
        Me.FRM_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Graph.Controls.Add(Me.CMB_GraphPropertyTypes)
        Me.FRM_Graph.Controls.Add(Me.BTN_Graph)
        Me.FRM_Graph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Graph.Location = New System.Drawing.Point(284, 21)
        Me.FRM_Graph.Name = "FRM_Graph"
        Me.FRM_Graph.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Graph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Graph.Size = New System.Drawing.Size(209, 84)
        Me.FRM_Graph.TabIndex = 0
        Me.FRM_Graph.TabStop = False
        Me.FRM_Graph.Text = "&Review Graph"
        '
        'CMB_GraphPropertyTypes
        '
        Me.CMB_GraphPropertyTypes.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GraphPropertyTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GraphPropertyTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GraphPropertyTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GraphPropertyTypes.Location = New System.Drawing.Point(12, 24)
        Me.CMB_GraphPropertyTypes.Name = "CMB_GraphPropertyTypes"
        Me.CMB_GraphPropertyTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GraphPropertyTypes.Size = New System.Drawing.Size(191, 21)
        Me.CMB_GraphPropertyTypes.Sorted = True
        Me.CMB_GraphPropertyTypes.TabIndex = 0
        '
        'BTN_Graph
        '
        Me.BTN_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Graph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Graph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Graph.Location = New System.Drawing.Point(45, 51)
        Me.BTN_Graph.Name = "BTN_Graph"
        Me.BTN_Graph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Graph.Size = New System.Drawing.Size(121, 21)
        Me.BTN_Graph.TabIndex = 1
        Me.BTN_Graph.Text = "Show &Graph..."
        Me.BTN_Graph.UseVisualStyleBackColor = False
        '
        'BTN_SpecifyPhysicalProperties
        '
        Me.BTN_SpecifyPhysicalProperties.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SpecifyPhysicalProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SpecifyPhysicalProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SpecifyPhysicalProperties.Location = New System.Drawing.Point(14, 340)
        Me.BTN_SpecifyPhysicalProperties.Name = "BTN_SpecifyPhysicalProperties"
        Me.BTN_SpecifyPhysicalProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SpecifyPhysicalProperties.Size = New System.Drawing.Size(156, 22)
        Me.BTN_SpecifyPhysicalProperties.TabIndex = 1
        Me.BTN_SpecifyPhysicalProperties.Text = "Specif&y Properties..."
        Me.BTN_SpecifyPhysicalProperties.UseVisualStyleBackColor = False
        '
        'GRD_PhysicalProperties
        '
        Me.GRD_PhysicalProperties.ColumnInfo = resources.GetString("GRD_PhysicalProperties.ColumnInfo")
        Me.GRD_PhysicalProperties.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.SortShow
        Me.GRD_PhysicalProperties.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_PhysicalProperties.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PhysicalProperties.Location = New System.Drawing.Point(14, 21)
        Me.GRD_PhysicalProperties.Name = "GRD_PhysicalProperties"
        Me.GRD_PhysicalProperties.NodeClosedPicture = Nothing
        Me.GRD_PhysicalProperties.NodeOpenPicture = Nothing
        Me.GRD_PhysicalProperties.OutlineCol = -1
        Me.GRD_PhysicalProperties.Size = New System.Drawing.Size(264, 309)
        Me.GRD_PhysicalProperties.StyleInfo = resources.GetString("GRD_PhysicalProperties.StyleInfo")
        Me.GRD_PhysicalProperties.TabIndex = 2
        Me.GRD_PhysicalProperties.TreeColor = System.Drawing.Color.DarkGray
        '
        'LST_Summary
        '
        Me.LST_Summary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LST_Summary.BackColor = System.Drawing.SystemColors.Control
        Me.LST_Summary.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Summary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Summary.Location = New System.Drawing.Point(278, 14)
        Me.LST_Summary.Name = "LST_Summary"
        Me.LST_Summary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Summary.SelectedIndexLast = 0
        Me.LST_Summary.Size = New System.Drawing.Size(557, 95)
        Me.LST_Summary.TabIndex = 10
        '
        'BTN_Edit
        '
        Me.BTN_Edit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Edit.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Edit.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Edit.Enabled = False
        Me.BTN_Edit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Edit.Location = New System.Drawing.Point(9, 466)
        Me.BTN_Edit.Name = "BTN_Edit"
        Me.BTN_Edit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Edit.Size = New System.Drawing.Size(101, 27)
        Me.BTN_Edit.TabIndex = 5
        Me.BTN_Edit.Text = "&Edit Material..."
        Me.BTN_Edit.UseVisualStyleBackColor = False
        '
        'BTN_Delete
        '
        Me.BTN_Delete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Delete.Enabled = False
        Me.BTN_Delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Delete.Location = New System.Drawing.Point(9, 497)
        Me.BTN_Delete.Name = "BTN_Delete"
        Me.BTN_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Delete.Size = New System.Drawing.Size(101, 27)
        Me.BTN_Delete.TabIndex = 7
        Me.BTN_Delete.Text = "&Delete Material..."
        Me.BTN_Delete.UseVisualStyleBackColor = False
        '
        'BTN_New
        '
        Me.BTN_New.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_New.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_New.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_New.Enabled = False
        Me.BTN_New.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_New.Location = New System.Drawing.Point(118, 466)
        Me.BTN_New.Name = "BTN_New"
        Me.BTN_New.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_New.Size = New System.Drawing.Size(101, 27)
        Me.BTN_New.TabIndex = 6
        Me.BTN_New.Text = "&New Material..."
        Me.BTN_New.UseVisualStyleBackColor = False
        '
        'TVW_Materials
        '
        Me.TVW_Materials.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TVW_Materials.Location = New System.Drawing.Point(10, 33)
        Me.TVW_Materials.Margin = New System.Windows.Forms.Padding(0)
        Me.TVW_Materials.Name = "TVW_Materials"
        Me.TVW_Materials.Size = New System.Drawing.Size(255, 403)
        Me.TVW_Materials.TabIndex = 1
        '
        'BTN_ImportFile
        '
        Me.BTN_ImportFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_ImportFile.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ImportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ImportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ImportFile.Location = New System.Drawing.Point(118, 497)
        Me.BTN_ImportFile.Name = "BTN_ImportFile"
        Me.BTN_ImportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ImportFile.Size = New System.Drawing.Size(101, 27)
        Me.BTN_ImportFile.TabIndex = 8
        Me.BTN_ImportFile.Text = "Import From &File..."
        Me.BTN_ImportFile.UseVisualStyleBackColor = False
        '
        'LBL_DBLocalUserColor
        '
        Me.LBL_DBLocalUserColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_DBLocalUserColor.BackColor = System.Drawing.Color.LawnGreen
        Me.LBL_DBLocalUserColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_DBLocalUserColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DBLocalUserColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_DBLocalUserColor.Location = New System.Drawing.Point(275, 34)
        Me.LBL_DBLocalUserColor.Name = "LBL_DBLocalUserColor"
        Me.LBL_DBLocalUserColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DBLocalUserColor.Size = New System.Drawing.Size(171, 15)
        Me.LBL_DBLocalUserColor.TabIndex = 13
        Me.LBL_DBLocalUserColor.Text = "Local User Library"
        Me.LBL_DBLocalUserColor.Visible = False
        '
        'LBL_DBExternalColor
        '
        Me.LBL_DBExternalColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_DBExternalColor.BackColor = System.Drawing.Color.Cyan
        Me.LBL_DBExternalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_DBExternalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DBExternalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_DBExternalColor.Location = New System.Drawing.Point(275, 52)
        Me.LBL_DBExternalColor.Name = "LBL_DBExternalColor"
        Me.LBL_DBExternalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DBExternalColor.Size = New System.Drawing.Size(171, 15)
        Me.LBL_DBExternalColor.TabIndex = 12
        Me.LBL_DBExternalColor.Text = "External Library"
        Me.LBL_DBExternalColor.Visible = False
        '
        'LBL_DBInternalColor
        '
        Me.LBL_DBInternalColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_DBInternalColor.BackColor = System.Drawing.Color.LightBlue
        Me.LBL_DBInternalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_DBInternalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DBInternalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_DBInternalColor.Location = New System.Drawing.Point(275, 15)
        Me.LBL_DBInternalColor.Name = "LBL_DBInternalColor"
        Me.LBL_DBInternalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DBInternalColor.Size = New System.Drawing.Size(171, 15)
        Me.LBL_DBInternalColor.TabIndex = 11
        Me.LBL_DBInternalColor.Text = "RENVEVIA Internal Library (Read-Only)"
        Me.LBL_DBInternalColor.Visible = False
        '
        'LBL_MSTHeader
        '
        Me.LBL_MSTHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MSTHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MSTHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MSTHeader.Location = New System.Drawing.Point(9, 14)
        Me.LBL_MSTHeader.Name = "LBL_MSTHeader"
        Me.LBL_MSTHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MSTHeader.Size = New System.Drawing.Size(196, 19)
        Me.LBL_MSTHeader.TabIndex = 0
        Me.LBL_MSTHeader.Text = "&Pipe Materials, Sizes and Types:"
        '
        'DBManage_Material_Form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(842, 533)
        Me.Controls.Add(Me.BTN_ExpandNode)
        Me.Controls.Add(Me.BTN_CollapseTree)
        Me.Controls.Add(Me.BTN_ExpandTree)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LST_Summary)
        Me.Controls.Add(Me.BTN_Edit)
        Me.Controls.Add(Me.BTN_Delete)
        Me.Controls.Add(Me.BTN_New)
        Me.Controls.Add(Me.TVW_Materials)
        Me.Controls.Add(Me.BTN_ImportFile)
        Me.Controls.Add(Me.LBL_DBLocalUserColor)
        Me.Controls.Add(Me.LBL_DBExternalColor)
        Me.Controls.Add(Me.LBL_DBInternalColor)
        Me.Controls.Add(Me.LBL_MSTHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(151, 148)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(858, 572)
        Me.Name = "DBManage_Material_Form"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pipe Material Library"
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_FrictionDataSets.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me.TAB_InsulationDataSets.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.TAB_PipeThermophysicalProperties.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Graph.ResumeLayout(False)
        CType(Me.GRD_PhysicalProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
