<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScenarioMgrControl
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
	Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScenarioMgrControl))
        Me.ContextMenuStrip1 = New C1.Win.C1Command.C1ContextMenu
        Me.C1CommandLink12 = New C1.Win.C1Command.C1CommandLink
        Me.tsLoad = New C1.Win.C1Command.C1Command
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.tsb_CreateChild = New C1.Win.C1Command.C1Command
        Me.C1CommandLink13 = New C1.Win.C1Command.C1CommandLink
        Me.tsb_CreateChildNoOutput = New C1.Win.C1Command.C1Command
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.mRename = New C1.Win.C1Command.C1Command
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.mDelete = New C1.Win.C1Command.C1Command
        Me.C1CommandLink11 = New C1.Win.C1Command.C1CommandLink
        Me.mDeleteAllChildren = New C1.Win.C1Command.C1Command
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.mCloneWithoutChildren = New C1.Win.C1Command.C1Command
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.mCloneWithChildren = New C1.Win.C1Command.C1Command
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.mInsertScenarioAboveSelected = New C1.Win.C1Command.C1Command
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink
        Me.mPromote = New C1.Win.C1Command.C1Command
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink
        Me.mSaveScenarioToFileWithChildren = New C1.Win.C1Command.C1Command
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink
        Me.mSaveScenarioToFileWithoutChildren = New C1.Win.C1Command.C1Command
        Me.mCreateChild = New C1.Win.C1Command.C1Command
        Me.tsb_CreateChildLink = New C1.Win.C1Command.C1CommandLink
        Me.TSB_MoveScenario_UpLink = New C1.Win.C1Command.C1CommandLink
        Me.TSB_MoveScenario_Up = New C1.Win.C1Command.C1Command
        Me.TSB_MoveScenario_DownLink = New C1.Win.C1Command.C1CommandLink
        Me.TSB_MoveScenario_Down = New C1.Win.C1Command.C1Command
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        Me.tsMore = New C1.Win.C1Command.C1Command
        Me.tsAutoLoad = New C1.Win.C1Command.C1Command
        Me.BTN_ClearNotes = New C1.Win.C1Command.C1Command
        Me.cmAutoLoad = New C1.Win.C1Command.C1Command
        Me.cmLoadScenario = New C1.Win.C1Command.C1Command
        Me.tsbCollapseAll = New C1.Win.C1Command.C1Command
        Me.tsbExpandAll = New C1.Win.C1Command.C1Command
        Me.tsbCollapse = New C1.Win.C1Command.C1Command
        Me.tsbExpand = New C1.Win.C1Command.C1Command
        Me.morelink = New C1.Win.C1Command.C1CommandLink
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink
        Me.tsbExpandLink = New C1.Win.C1Command.C1CommandLink
        Me.tsbCollapseLink = New C1.Win.C1Command.C1CommandLink
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.C1CommandDock1 = New C1.Win.C1Command.C1CommandDock
        Me.IML_ScenarioNodes = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AftPanel1 = New CodeBase.AFTPanel
        Me.TVW_Scenarios = New System.Windows.Forms.TreeView
        Me.AftPanel2 = New CodeBase.AFTPanel
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1CommandDock1.SuspendLayout()
        Me.AftPanel1.SuspendLayout()
        Me.AftPanel2.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink12, Me.C1CommandLink1, Me.C1CommandLink13, Me.C1CommandLink3, Me.C1CommandLink4, Me.C1CommandLink11, Me.C1CommandLink5, Me.C1CommandLink6, Me.C1CommandLink2, Me.C1CommandLink7, Me.C1CommandLink8, Me.C1CommandLink9})
        Me.ContextMenuStrip1.DropDown = True
        Me.ContextMenuStrip1.HideNonRecentLinks = False
        Me.ContextMenuStrip1.Image = My.Resources.Resources.aft16_Control_List_Box
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShortcutText = ""
        Me.ContextMenuStrip1.ShowToolTips = True
        Me.ContextMenuStrip1.Text = "More Options"
        '
        'C1CommandLink12
        '
        Me.C1CommandLink12.Command = Me.tsLoad
        Me.C1CommandLink12.Text = "Load"
        '
        'tsLoad
        '
        Me.tsLoad.Image = My.Resources.Resources.aft16_LoadScenario
        Me.tsLoad.Name = "tsLoad"
        Me.tsLoad.ShortcutText = ""
        Me.tsLoad.Text = "Load Scenario"
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.tsb_CreateChild
        Me.C1CommandLink1.Delimiter = True
        Me.C1CommandLink1.SortOrder = 1
        '
        'tsb_CreateChild
        '
        Me.tsb_CreateChild.Image = My.Resources.Resources.aft16_chart_organisation_add3
        Me.tsb_CreateChild.Name = "tsb_CreateChild"
        Me.tsb_CreateChild.ShortcutText = ""
        Me.tsb_CreateChild.Text = "Create Child..."
        '
        'C1CommandLink13
        '
        Me.C1CommandLink13.Command = Me.tsb_CreateChildNoOutput
        Me.C1CommandLink13.SortOrder = 2
        '
        'tsb_CreateChildNoOutput
        '
        Me.tsb_CreateChildNoOutput.Name = "tsb_CreateChildNoOutput"
        Me.tsb_CreateChildNoOutput.ShortcutText = ""
        Me.tsb_CreateChildNoOutput.Text = "Create Child with No Output..."
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.mRename
        Me.C1CommandLink3.SortOrder = 3
        '
        'mRename
        '
        Me.mRename.Image = My.Resources.Resources.Replace
        Me.mRename.Name = "mRename"
        Me.mRename.ShortcutText = ""
        Me.mRename.Text = "Rename..."
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.mDelete
        Me.C1CommandLink4.Delimiter = True
        Me.C1CommandLink4.SortOrder = 4
        Me.C1CommandLink4.Text = "Delete Scenario"
        '
        'mDelete
        '
        Me.mDelete.Image = My.Resources.Resources.tl_PopupBand_1105_Delete
        Me.mDelete.Name = "mDelete"
        Me.mDelete.ShortcutText = ""
        Me.mDelete.Text = "Clear Notes"
        '
        'C1CommandLink11
        '
        Me.C1CommandLink11.Command = Me.mDeleteAllChildren
        Me.C1CommandLink11.SortOrder = 5
        '
        'mDeleteAllChildren
        '
        Me.mDeleteAllChildren.Name = "mDeleteAllChildren"
        Me.mDeleteAllChildren.ShortcutText = ""
        Me.mDeleteAllChildren.Text = "Delete All Children"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.mCloneWithoutChildren
        Me.C1CommandLink5.Delimiter = True
        Me.C1CommandLink5.SortOrder = 6
        '
        'mCloneWithoutChildren
        '
        Me.mCloneWithoutChildren.Image = My.Resources.Resources.Clone_Without_Children
        Me.mCloneWithoutChildren.Name = "mCloneWithoutChildren"
        Me.mCloneWithoutChildren.ShortcutText = ""
        Me.mCloneWithoutChildren.Text = "Clone Without Children"
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.Command = Me.mCloneWithChildren
        Me.C1CommandLink6.SortOrder = 7
        '
        'mCloneWithChildren
        '
        Me.mCloneWithChildren.Image = My.Resources.Resources.Clone_with_Children
        Me.mCloneWithChildren.Name = "mCloneWithChildren"
        Me.mCloneWithChildren.ShortcutText = ""
        Me.mCloneWithChildren.Text = "Clone With Children"
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.mInsertScenarioAboveSelected
        Me.C1CommandLink2.SortOrder = 8
        Me.C1CommandLink2.Text = "Insert Scenario Above Selected..."
        '
        'mInsertScenarioAboveSelected
        '
        Me.mInsertScenarioAboveSelected.Name = "mInsertScenarioAboveSelected"
        Me.mInsertScenarioAboveSelected.ShortcutText = ""
        Me.mInsertScenarioAboveSelected.Text = "Insert Scenario Above Selected"
        '
        'C1CommandLink7
        '
        Me.C1CommandLink7.Command = Me.mPromote
        Me.C1CommandLink7.SortOrder = 9
        Me.C1CommandLink7.Text = "Promote"
        '
        'mPromote
        '
        Me.mPromote.Image = My.Resources.Resources.Promote
        Me.mPromote.Name = "mPromote"
        Me.mPromote.ShortcutText = ""
        Me.mPromote.Text = "Promote"
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.Command = Me.mSaveScenarioToFileWithChildren
        Me.C1CommandLink8.Delimiter = True
        Me.C1CommandLink8.SortOrder = 10
        '
        'mSaveScenarioToFileWithChildren
        '
        Me.mSaveScenarioToFileWithChildren.Image = My.Resources.Resources.SaveAs
        Me.mSaveScenarioToFileWithChildren.Name = "mSaveScenarioToFileWithChildren"
        Me.mSaveScenarioToFileWithChildren.ShortcutText = ""
        Me.mSaveScenarioToFileWithChildren.Text = "Save Scenario to File With Children..."
        '
        'C1CommandLink9
        '
        Me.C1CommandLink9.Command = Me.mSaveScenarioToFileWithoutChildren
        Me.C1CommandLink9.SortOrder = 11
        '
        'mSaveScenarioToFileWithoutChildren
        '
        Me.mSaveScenarioToFileWithoutChildren.Image = My.Resources.Resources.tl_Common_1004_save
        Me.mSaveScenarioToFileWithoutChildren.Name = "mSaveScenarioToFileWithoutChildren"
        Me.mSaveScenarioToFileWithoutChildren.ShortcutText = ""
        Me.mSaveScenarioToFileWithoutChildren.Text = "Save Scenario to File Without Children..."
        '
        'mCreateChild
        '
        Me.mCreateChild.Image = My.Resources.Resources.aft16_Tree_View_New
        Me.mCreateChild.Name = "mCreateChild"
        Me.mCreateChild.ShortcutText = ""
        Me.mCreateChild.Text = "New Child..."
        '
        'tsb_CreateChildLink
        '
        Me.tsb_CreateChildLink.Command = Me.tsb_CreateChild
        Me.tsb_CreateChildLink.Delimiter = True
        Me.tsb_CreateChildLink.SortOrder = 1
        Me.tsb_CreateChildLink.Text = "Create Child..."
        '
        'TSB_MoveScenario_UpLink
        '
        Me.TSB_MoveScenario_UpLink.Command = Me.TSB_MoveScenario_Up
        Me.TSB_MoveScenario_UpLink.Delimiter = True
        Me.TSB_MoveScenario_UpLink.SortOrder = 4
        Me.TSB_MoveScenario_UpLink.Text = "Move Scenario Up"
        Me.TSB_MoveScenario_UpLink.ToolTipText = "Move Scenario Up"
        '
        'TSB_MoveScenario_Up
        '
        Me.TSB_MoveScenario_Up.Image = CType(resources.GetObject("TSB_MoveScenario_Up.Image"), System.Drawing.Image)
        Me.TSB_MoveScenario_Up.Name = "TSB_MoveScenario_Up"
        Me.TSB_MoveScenario_Up.ShortcutText = ""
        Me.TSB_MoveScenario_Up.Text = "Move Up"
        '
        'TSB_MoveScenario_DownLink
        '
        Me.TSB_MoveScenario_DownLink.Command = Me.TSB_MoveScenario_Down
        Me.TSB_MoveScenario_DownLink.SortOrder = 5
        Me.TSB_MoveScenario_DownLink.Text = "Move Scenario Down"
        Me.TSB_MoveScenario_DownLink.ToolTipText = "Move Scenario Down"
        '
        'TSB_MoveScenario_Down
        '
        Me.TSB_MoveScenario_Down.Image = CType(resources.GetObject("TSB_MoveScenario_Down.Image"), System.Drawing.Image)
        Me.TSB_MoveScenario_Down.Name = "TSB_MoveScenario_Down"
        Me.TSB_MoveScenario_Down.ShortcutText = ""
        Me.TSB_MoveScenario_Down.Text = "Move Down"
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.mCreateChild)
        Me.C1CommandHolder1.Commands.Add(Me.mRename)
        Me.C1CommandHolder1.Commands.Add(Me.mDelete)
        Me.C1CommandHolder1.Commands.Add(Me.mCloneWithoutChildren)
        Me.C1CommandHolder1.Commands.Add(Me.mCloneWithChildren)
        Me.C1CommandHolder1.Commands.Add(Me.mPromote)
        Me.C1CommandHolder1.Commands.Add(Me.mSaveScenarioToFileWithChildren)
        Me.C1CommandHolder1.Commands.Add(Me.mSaveScenarioToFileWithoutChildren)
        Me.C1CommandHolder1.Commands.Add(Me.ContextMenuStrip1)
        Me.C1CommandHolder1.Commands.Add(Me.tsMore)
        Me.C1CommandHolder1.Commands.Add(Me.tsAutoLoad)
        Me.C1CommandHolder1.Commands.Add(Me.tsLoad)
        Me.C1CommandHolder1.Commands.Add(Me.tsb_CreateChild)
        Me.C1CommandHolder1.Commands.Add(Me.TSB_MoveScenario_Down)
        Me.C1CommandHolder1.Commands.Add(Me.TSB_MoveScenario_Up)
        Me.C1CommandHolder1.Commands.Add(Me.BTN_ClearNotes)
        Me.C1CommandHolder1.Commands.Add(Me.cmAutoLoad)
        Me.C1CommandHolder1.Commands.Add(Me.cmLoadScenario)
        Me.C1CommandHolder1.Commands.Add(Me.tsbCollapseAll)
        Me.C1CommandHolder1.Commands.Add(Me.tsbExpandAll)
        Me.C1CommandHolder1.Commands.Add(Me.tsbCollapse)
        Me.C1CommandHolder1.Commands.Add(Me.tsbExpand)
        Me.C1CommandHolder1.Commands.Add(Me.mInsertScenarioAboveSelected)
        Me.C1CommandHolder1.Commands.Add(Me.mDeleteAllChildren)
        Me.C1CommandHolder1.Commands.Add(Me.tsb_CreateChildNoOutput)
        Me.C1CommandHolder1.Owner = Me
        '
        'tsMore
        '
        Me.tsMore.C1ContextMenu = Me.ContextMenuStrip1
        Me.tsMore.Image = CType(resources.GetObject("tsMore.Image"), System.Drawing.Image)
        Me.tsMore.Name = "tsMore"
        Me.tsMore.ShortcutText = ""
        Me.tsMore.Text = "More..."
        Me.tsMore.ToolTipText = "More Commands"
        '
        'tsAutoLoad
        '
        Me.tsAutoLoad.Checked = True
        Me.tsAutoLoad.Image = CType(resources.GetObject("tsAutoLoad.Image"), System.Drawing.Image)
        Me.tsAutoLoad.Name = "tsAutoLoad"
        Me.tsAutoLoad.ShortcutText = ""
        Me.tsAutoLoad.Text = "Auto Load"
        '
        'BTN_ClearNotes
        '
        Me.BTN_ClearNotes.Image = My.Resources.Resources.tl_MenuEdit_1105_Delete
        Me.BTN_ClearNotes.Name = "BTN_ClearNotes"
        Me.BTN_ClearNotes.ShortcutText = ""
        Me.BTN_ClearNotes.Text = "ToolStripButton1"
        '
        'cmAutoLoad
        '
        Me.cmAutoLoad.Name = "cmAutoLoad"
        Me.cmAutoLoad.ShortcutText = ""
        Me.cmAutoLoad.Text = "Auto Load"
        '
        'cmLoadScenario
        '
        Me.cmLoadScenario.Name = "cmLoadScenario"
        Me.cmLoadScenario.ShortcutText = ""
        Me.cmLoadScenario.Text = "Load Scenario"
        '
        'tsbCollapseAll
        '
        Me.tsbCollapseAll.Name = "tsbCollapseAll"
        Me.tsbCollapseAll.ShortcutText = ""
        Me.tsbCollapseAll.Text = "Collapse All"
        Me.tsbCollapseAll.ToolTipText = "Collapse All"
        '
        'tsbExpandAll
        '
        Me.tsbExpandAll.Name = "tsbExpandAll"
        Me.tsbExpandAll.ShortcutText = ""
        Me.tsbExpandAll.Text = "Expand All Below"
        '
        'tsbCollapse
        '
        Me.tsbCollapse.Image = My.Resources.Resources.tb_CollapseTree
        Me.tsbCollapse.Name = "tsbCollapse"
        Me.tsbCollapse.ShortcutText = ""
        Me.tsbCollapse.Text = "Collapse Nodes"
        '
        'tsbExpand
        '
        Me.tsbExpand.Image = My.Resources.Resources.tb_ExpandTree
        Me.tsbExpand.Name = "tsbExpand"
        Me.tsbExpand.ShortcutText = ""
        Me.tsbExpand.Text = "Expand Nodes"
        '
        'morelink
        '
        Me.morelink.Command = Me.ContextMenuStrip1
        Me.morelink.Delimiter = True
        Me.morelink.SortOrder = 6
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AccessibleName = "Tool Bar"
        Me.C1ToolBar1.CommandHolder = Me.C1CommandHolder1
        Me.C1ToolBar1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink10, Me.tsb_CreateChildLink, Me.tsbExpandLink, Me.tsbCollapseLink, Me.TSB_MoveScenario_UpLink, Me.TSB_MoveScenario_DownLink, Me.morelink})
        Me.C1ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar1.Movable = False
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(193, 24)
        Me.C1ToolBar1.Text = "C1ToolBar1"
        Me.C1ToolBar1.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.Command = Me.tsLoad
        '
        'tsbExpandLink
        '
        Me.tsbExpandLink.Command = Me.tsbExpand
        Me.tsbExpandLink.Delimiter = True
        Me.tsbExpandLink.SortOrder = 2
        Me.tsbExpandLink.Text = "Expand Nodes"
        Me.tsbExpandLink.ToolTipText = "Expand Nodes"
        '
        'tsbCollapseLink
        '
        Me.tsbCollapseLink.Command = Me.tsbCollapse
        Me.tsbCollapseLink.SortOrder = 3
        Me.tsbCollapseLink.Text = "Collapse Nodes"
        Me.tsbCollapseLink.ToolTipText = "Collapse Nodes"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 241)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(300, 6)
        Me.Splitter1.TabIndex = 23
        Me.Splitter1.TabStop = False
        '
        'C1CommandDock1
        '
        Me.C1CommandDock1.Controls.Add(Me.C1ToolBar1)
        Me.C1CommandDock1.Id = 1
        Me.C1CommandDock1.Location = New System.Drawing.Point(0, 0)
        Me.C1CommandDock1.Name = "C1CommandDock1"
        Me.C1CommandDock1.Size = New System.Drawing.Size(300, 24)
        '
        'IML_ScenarioNodes
        '
        Me.IML_ScenarioNodes.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.IML_ScenarioNodes.ImageSize = New System.Drawing.Size(16, 16)
        Me.IML_ScenarioNodes.TransparentColor = System.Drawing.Color.Transparent
        '
        'AftPanel1
        '
        Me.AftPanel1.BorderColorDark = System.Drawing.Color.DarkGray
        Me.AftPanel1.BorderColorLight = System.Drawing.SystemColors.Window
        Me.AftPanel1.BorderColorShowDarkOnly = True
        Me.AftPanel1.BorderShowLeft = False
        Me.AftPanel1.BorderShowRight = False
        Me.AftPanel1.Caption = ""
        Me.AftPanel1.Controls.Add(Me.TVW_Scenarios)
        Me.AftPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AftPanel1.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.PictureFrame
        Me.AftPanel1.GradientAngle = 90
        Me.AftPanel1.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.AftPanel1.Location = New System.Drawing.Point(0, 24)
        Me.AftPanel1.Name = "AftPanel1"
        Me.AftPanel1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.AftPanel1.Size = New System.Drawing.Size(300, 217)
        Me.AftPanel1.TabIndex = 26
        Me.AftPanel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TVW_Scenarios
        '
        Me.TVW_Scenarios.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TVW_Scenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVW_Scenarios.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.TVW_Scenarios.HideSelection = False
        Me.TVW_Scenarios.ImageIndex = 0
        Me.TVW_Scenarios.ImageList = Me.IML_ScenarioNodes
        Me.TVW_Scenarios.Location = New System.Drawing.Point(0, 1)
        Me.TVW_Scenarios.Margin = New System.Windows.Forms.Padding(20, 19, 20, 19)
        Me.TVW_Scenarios.Name = "TVW_Scenarios"
        Me.TVW_Scenarios.PathSeparator = "/"
        Me.TVW_Scenarios.SelectedImageIndex = 0
        Me.TVW_Scenarios.Size = New System.Drawing.Size(300, 216)
        Me.TVW_Scenarios.TabIndex = 0
        '
        'AftPanel2
        '
        Me.AftPanel2.BorderColorDark = System.Drawing.Color.DarkGray
        Me.AftPanel2.BorderColorLight = System.Drawing.SystemColors.Window
        Me.AftPanel2.BorderColorShowDarkOnly = True
        Me.AftPanel2.BorderShowBottom = False
        Me.AftPanel2.BorderShowLeft = False
        Me.AftPanel2.BorderShowRight = False
        Me.AftPanel2.Caption = ""
        Me.AftPanel2.Controls.Add(Me.GroupControl1)
        Me.AftPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AftPanel2.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.PictureFrame
        Me.AftPanel2.GradientAngle = 90
        Me.AftPanel2.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.AftPanel2.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.AftPanel2.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.AftPanel2.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.AftPanel2.Location = New System.Drawing.Point(0, 247)
        Me.AftPanel2.Name = "AftPanel2"
        Me.AftPanel2.Padding = New System.Windows.Forms.Padding(0, 1, 2, 0)
        Me.AftPanel2.Size = New System.Drawing.Size(300, 136)
        Me.AftPanel2.TabIndex = 27
        Me.AftPanel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupControl1
        '
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupControl1.AppearanceCaption.ForeColor = System.Drawing.Color.DimGray
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.AppearanceCaption.Options.UseForeColor = True
        Me.GroupControl1.Controls.Add(Me.TXT_Notes)
        Me.GroupControl1.Location = New System.Drawing.Point(0, 16)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(270, 120)
        Me.GroupControl1.TabIndex = 17
        Me.GroupControl1.Text = "Notes"
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = True
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(2, 20)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Notes.Size = New System.Drawing.Size(266, 98)
        Me.TXT_Notes.TabIndex = 16
        '
        'ScenarioMgrControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(300, 383)
        Me.Controls.Add(Me.AftPanel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.AftPanel2)
        Me.Controls.Add(Me.C1CommandDock1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "ScenarioMgrControl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Scenario Manager"
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandDock1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1CommandDock1.ResumeLayout(False)
        Me.AftPanel1.ResumeLayout(False)
        Me.AftPanel2.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
	Friend WithEvents TVW_Scenarios As System.Windows.Forms.TreeView
	Friend WithEvents tsb_CreateChildLink As C1.Win.C1Command.C1CommandLink
	Friend WithEvents TSB_MoveScenario_UpLink As C1.Win.C1Command.C1CommandLink
	Friend WithEvents TSB_MoveScenario_DownLink As C1.Win.C1Command.C1CommandLink
	Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
	Friend WithEvents cmAutoLoad As C1.Win.C1Command.C1Command
	Friend WithEvents cmLoadScenario As C1.Win.C1Command.C1Command
	Private WithEvents BTN_ClearNotes As C1.Win.C1Command.C1Command
	Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents ContextMenuStrip1 As C1.Win.C1Command.C1ContextMenu
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents morelink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tsbCollapseAll As C1.Win.C1Command.C1Command
    Friend WithEvents tsbExpandAll As C1.Win.C1Command.C1Command
    Friend WithEvents tsbCollapse As C1.Win.C1Command.C1Command
    Friend WithEvents tsbExpand As C1.Win.C1Command.C1Command
    Friend WithEvents tsbCollapseLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tsbExpandLink As C1.Win.C1Command.C1CommandLink
	Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
	Friend WithEvents C1CommandDock1 As C1.Win.C1Command.C1CommandDock
    Friend WithEvents AftPanel1 As CodeBase.AFTPanel
    Friend WithEvents AftPanel2 As CodeBase.AFTPanel
	Friend WithEvents tsMore As C1.Win.C1Command.C1Command
    Friend WithEvents tsAutoLoad As C1.Win.C1Command.C1Command
    Friend WithEvents C1CommandLink11 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents IML_ScenarioNodes As System.Windows.Forms.ImageList
	Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents C1CommandLink12 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents C1CommandLink13 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
	Friend WithEvents mInsertScenarioAboveSelected As C1.Win.C1Command.C1Command
	Friend WithEvents mRename As C1.Win.C1Command.C1Command
	Friend WithEvents mDelete As C1.Win.C1Command.C1Command
	Friend WithEvents mCloneWithoutChildren As C1.Win.C1Command.C1Command
	Friend WithEvents mCloneWithChildren As C1.Win.C1Command.C1Command
	Friend WithEvents mPromote As C1.Win.C1Command.C1Command
	Friend WithEvents mSaveScenarioToFileWithoutChildren As C1.Win.C1Command.C1Command
	Friend WithEvents mSaveScenarioToFileWithChildren As C1.Win.C1Command.C1Command
	Friend WithEvents mCreateChild As C1.Win.C1Command.C1Command
	Friend WithEvents tsb_CreateChild As C1.Win.C1Command.C1Command
	Friend WithEvents TSB_MoveScenario_Down As C1.Win.C1Command.C1Command
	Friend WithEvents TSB_MoveScenario_Up As C1.Win.C1Command.C1Command
	Friend WithEvents mDeleteAllChildren As C1.Win.C1Command.C1Command
    Friend WithEvents tsLoad As C1.Win.C1Command.C1Command
    Friend WithEvents tsb_CreateChildNoOutput As C1.Win.C1Command.C1Command
End Class
