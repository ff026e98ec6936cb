<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScenarioMgrForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_ClearNotes As System.Windows.Forms.Button
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents BTN_MoveScenario_Down As System.Windows.Forms.Button
    Public WithEvents BTN_MoveScenario_Up As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents BTN_Other As System.Windows.Forms.Button
    Public WithEvents BTN_SwitchToScenario As System.Windows.Forms.Button
    Public WithEvents BTN_NewScenario As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents LBL_Reorder As System.Windows.Forms.Label
    Public WithEvents LBL_Notes As System.Windows.Forms.Label
    Public WithEvents LBL_CurrentScenario As System.Windows.Forms.Label
    Public WithEvents LBL_CurrentScenarioHeader As System.Windows.Forms.Label
    Public WithEvents LBL_AllScenarios As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScenarioMgrForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_MoveScenario_Down = New System.Windows.Forms.Button()
        Me.BTN_MoveScenario_Up = New System.Windows.Forms.Button()
        Me.BTN_ExpandTree = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode = New System.Windows.Forms.Button()
        Me.BTN_ClearNotes = New System.Windows.Forms.Button()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox()
        Me.BTN_Other = New System.Windows.Forms.Button()
        Me.BTN_SwitchToScenario = New System.Windows.Forms.Button()
        Me.BTN_NewScenario = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.LBL_Reorder = New System.Windows.Forms.Label()
        Me.LBL_Notes = New System.Windows.Forms.Label()
        Me.LBL_CurrentScenario = New System.Windows.Forms.Label()
        Me.LBL_CurrentScenarioHeader = New System.Windows.Forms.Label()
        Me.LBL_AllScenarios = New System.Windows.Forms.Label()
        Me.cmOtherActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mCreateChild = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCreateChildNoOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDeleteAllChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mCloneWithoutChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCloneWithChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mInsertScenarioAboveSelected = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPromote = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mCopyPath = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopyPathFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mSaveTreeToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveTreeNameToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveTreeFullPathToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mSaveScenarioToFileWithoutChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveScenarioToFileWithChildren = New System.Windows.Forms.ToolStripMenuItem()
        Me.TVW_Scenarios = New System.Windows.Forms.TreeView()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmOtherActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_MoveScenario_Down
        '
        Me.BTN_MoveScenario_Down.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MoveScenario_Down.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MoveScenario_Down.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_MoveScenario_Down.Image = CType(resources.GetObject("BTN_MoveScenario_Down.Image"), System.Drawing.Image)
        Me.BTN_MoveScenario_Down.Location = New System.Drawing.Point(439, 468)
        Me.BTN_MoveScenario_Down.Name = "BTN_MoveScenario_Down"
        Me.BTN_MoveScenario_Down.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MoveScenario_Down.Size = New System.Drawing.Size(23, 23)
        Me.BTN_MoveScenario_Down.TabIndex = 14
        Me.BTN_MoveScenario_Down.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_MoveScenario_Down, "Move Scenario Down the Tree")
        Me.BTN_MoveScenario_Down.UseVisualStyleBackColor = False
        '
        'BTN_MoveScenario_Up
        '
        Me.BTN_MoveScenario_Up.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MoveScenario_Up.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MoveScenario_Up.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_MoveScenario_Up.Image = CType(resources.GetObject("BTN_MoveScenario_Up.Image"), System.Drawing.Image)
        Me.BTN_MoveScenario_Up.Location = New System.Drawing.Point(416, 468)
        Me.BTN_MoveScenario_Up.Name = "BTN_MoveScenario_Up"
        Me.BTN_MoveScenario_Up.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MoveScenario_Up.Size = New System.Drawing.Size(23, 23)
        Me.BTN_MoveScenario_Up.TabIndex = 13
        Me.BTN_MoveScenario_Up.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_MoveScenario_Up, "Move Scenario Up the Tree")
        Me.BTN_MoveScenario_Up.UseVisualStyleBackColor = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandTree.Image = CType(resources.GetObject("BTN_ExpandTree.Image"), System.Drawing.Image)
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(396, 73)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(23, 23)
        Me.BTN_ExpandTree.TabIndex = 7
        Me.BTN_ExpandTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_ExpandTree, "Expand Entire Tree")
        Me.BTN_ExpandTree.UseVisualStyleBackColor = False
        '
        'BTN_CollapseTree
        '
        Me.BTN_CollapseTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CollapseTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CollapseTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CollapseTree.Image = CType(resources.GetObject("BTN_CollapseTree.Image"), System.Drawing.Image)
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(442, 73)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(23, 23)
        Me.BTN_CollapseTree.TabIndex = 9
        Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_CollapseTree, "Collapse Tree and All Branches")
        Me.BTN_CollapseTree.UseVisualStyleBackColor = False
        '
        'BTN_ExpandNode
        '
        Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandNode.Image = CType(resources.GetObject("BTN_ExpandNode.Image"), System.Drawing.Image)
        Me.BTN_ExpandNode.Location = New System.Drawing.Point(419, 73)
        Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
        Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandNode.Size = New System.Drawing.Size(23, 23)
        Me.BTN_ExpandNode.TabIndex = 8
        Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_ExpandNode, "Expand Entire Branch")
        Me.BTN_ExpandNode.UseVisualStyleBackColor = False
        '
        'BTN_ClearNotes
        '
        Me.BTN_ClearNotes.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearNotes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearNotes.Location = New System.Drawing.Point(584, 281)
        Me.BTN_ClearNotes.Name = "BTN_ClearNotes"
        Me.BTN_ClearNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearNotes.Size = New System.Drawing.Size(94, 23)
        Me.BTN_ClearNotes.TabIndex = 17
        Me.BTN_ClearNotes.Text = "Cl&ear Notes"
        Me.BTN_ClearNotes.UseVisualStyleBackColor = False
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = True
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(488, 98)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.Size = New System.Drawing.Size(291, 177)
        Me.TXT_Notes.TabIndex = 16
        '
        'PIC_ButtonImage
        '
        Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(187, 477)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(14, 10)
        Me.PIC_ButtonImage.TabIndex = 18
        Me.PIC_ButtonImage.TabStop = False
        '
        'BTN_Other
        '
        Me.BTN_Other.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Other.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Other.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Other.Location = New System.Drawing.Point(105, 470)
        Me.BTN_Other.Name = "BTN_Other"
        Me.BTN_Other.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Other.Size = New System.Drawing.Size(103, 23)
        Me.BTN_Other.TabIndex = 11
        Me.BTN_Other.Text = "&Other Actions     "
        Me.BTN_Other.UseVisualStyleBackColor = False
        '
        'BTN_SwitchToScenario
        '
        Me.BTN_SwitchToScenario.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SwitchToScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SwitchToScenario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SwitchToScenario.Location = New System.Drawing.Point(217, 512)
        Me.BTN_SwitchToScenario.Name = "BTN_SwitchToScenario"
        Me.BTN_SwitchToScenario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SwitchToScenario.Size = New System.Drawing.Size(147, 23)
        Me.BTN_SwitchToScenario.TabIndex = 0
        Me.BTN_SwitchToScenario.Text = "&Load As Current Scenario"
        Me.BTN_SwitchToScenario.UseVisualStyleBackColor = False
        '
        'BTN_NewScenario
        '
        Me.BTN_NewScenario.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewScenario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_NewScenario.Location = New System.Drawing.Point(10, 470)
        Me.BTN_NewScenario.Name = "BTN_NewScenario"
        Me.BTN_NewScenario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewScenario.Size = New System.Drawing.Size(84, 23)
        Me.BTN_NewScenario.TabIndex = 10
        Me.BTN_NewScenario.Text = "C&reate Child..."
        Me.BTN_NewScenario.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(482, 512)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(94, 23)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Close
        '
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Location = New System.Drawing.Point(376, 512)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(94, 23)
        Me.BTN_Close.TabIndex = 1
        Me.BTN_Close.Text = "&Close"
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'LBL_Reorder
        '
        Me.LBL_Reorder.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Reorder.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Reorder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Reorder.Location = New System.Drawing.Point(298, 472)
        Me.LBL_Reorder.Name = "LBL_Reorder"
        Me.LBL_Reorder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Reorder.Size = New System.Drawing.Size(111, 15)
        Me.LBL_Reorder.TabIndex = 12
        Me.LBL_Reorder.Text = "Reorder Scenario:"
        Me.LBL_Reorder.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Notes
        '
        Me.LBL_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Notes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Notes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Notes.Location = New System.Drawing.Point(488, 83)
        Me.LBL_Notes.Name = "LBL_Notes"
        Me.LBL_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Notes.Size = New System.Drawing.Size(100, 17)
        Me.LBL_Notes.TabIndex = 15
        Me.LBL_Notes.Text = "Scenario &Notes:"
        '
        'LBL_CurrentScenario
        '
        Me.LBL_CurrentScenario.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CurrentScenario.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_CurrentScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CurrentScenario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CurrentScenario.Location = New System.Drawing.Point(10, 26)
        Me.LBL_CurrentScenario.Name = "LBL_CurrentScenario"
        Me.LBL_CurrentScenario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CurrentScenario.Size = New System.Drawing.Size(770, 34)
        Me.LBL_CurrentScenario.TabIndex = 4
        Me.LBL_CurrentScenario.Text = "Label1"
        '
        'LBL_CurrentScenarioHeader
        '
        Me.LBL_CurrentScenarioHeader.AutoSize = True
        Me.LBL_CurrentScenarioHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CurrentScenarioHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CurrentScenarioHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CurrentScenarioHeader.Location = New System.Drawing.Point(10, 9)
        Me.LBL_CurrentScenarioHeader.Name = "LBL_CurrentScenarioHeader"
        Me.LBL_CurrentScenarioHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CurrentScenarioHeader.Size = New System.Drawing.Size(147, 13)
        Me.LBL_CurrentScenarioHeader.TabIndex = 3
        Me.LBL_CurrentScenarioHeader.Text = "Current Workspace Scenario:"
        '
        'LBL_AllScenarios
        '
        Me.LBL_AllScenarios.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_AllScenarios.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AllScenarios.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AllScenarios.Location = New System.Drawing.Point(10, 83)
        Me.LBL_AllScenarios.Name = "LBL_AllScenarios"
        Me.LBL_AllScenarios.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AllScenarios.Size = New System.Drawing.Size(215, 17)
        Me.LBL_AllScenarios.TabIndex = 5
        Me.LBL_AllScenarios.Text = "All Scenarios Defined in Model:"
        '
        'cmOtherActions
        '
        Me.cmOtherActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mCreateChild, Me.mCreateChildNoOutput, Me.mRename, Me.ToolStripSeparator1, Me.mDelete, Me.mDeleteAllChildren, Me.ToolStripSeparator2, Me.mCloneWithoutChildren, Me.mCloneWithChildren, Me.mInsertScenarioAboveSelected, Me.mPromote, Me.ToolStripSeparator3, Me.mCopyPath, Me.mCopyPathFile, Me.ToolStripSeparator4, Me.mSaveTreeToFile, Me.ToolStripSeparator5, Me.mSaveScenarioToFileWithoutChildren, Me.mSaveScenarioToFileWithChildren})
        Me.cmOtherActions.Name = "ContextMenuStrip1"
        Me.cmOtherActions.Size = New System.Drawing.Size(285, 264)
        '
        'mCreateChild
        '
        Me.mCreateChild.Image = My.Resources.Resources.Create_Child
        Me.mCreateChild.Name = "mCreateChild"
        Me.mCreateChild.Size = New System.Drawing.Size(284, 22)
        Me.mCreateChild.Text = "Create Child..."
        '
        'mCreateChildNoOutput
        '
        Me.mCreateChildNoOutput.Image = My.Resources.Resources.Create_Child
        Me.mCreateChildNoOutput.Name = "mCreateChildNoOutput"
        Me.mCreateChildNoOutput.Size = New System.Drawing.Size(284, 22)
        Me.mCreateChildNoOutput.Text = "Create Child with No Ouput..."
        '
        'mRename
        '
        Me.mRename.Image = My.Resources.Resources.Replace
        Me.mRename.Name = "mRename"
        Me.mRename.Size = New System.Drawing.Size(284, 22)
        Me.mRename.Text = "Rename..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(281, 6)
        '
        'mDelete
        '
        Me.mDelete.Image = My.Resources.Resources.tl_PopupBand_1105_Delete
        Me.mDelete.Name = "mDelete"
        Me.mDelete.Size = New System.Drawing.Size(284, 22)
        Me.mDelete.Text = "Delete"
        '
        'mDeleteAllChildren
        '
        Me.mDeleteAllChildren.Name = "mDeleteAllChildren"
        Me.mDeleteAllChildren.Size = New System.Drawing.Size(284, 22)
        Me.mDeleteAllChildren.Text = "Delete All Children"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(281, 6)
        '
        'mCloneWithoutChildren
        '
        Me.mCloneWithoutChildren.Image = My.Resources.Resources.Clone_Without_Children
        Me.mCloneWithoutChildren.Name = "mCloneWithoutChildren"
        Me.mCloneWithoutChildren.Size = New System.Drawing.Size(284, 22)
        Me.mCloneWithoutChildren.Text = "Clone Without Children"
        '
        'mCloneWithChildren
        '
        Me.mCloneWithChildren.Image = My.Resources.Resources.Clone_with_Children
        Me.mCloneWithChildren.Name = "mCloneWithChildren"
        Me.mCloneWithChildren.Size = New System.Drawing.Size(284, 22)
        Me.mCloneWithChildren.Text = "Clone With Children"
        '
        'mInsertScenarioAboveSelected
        '
        Me.mInsertScenarioAboveSelected.Name = "mInsertScenarioAboveSelected"
        Me.mInsertScenarioAboveSelected.Size = New System.Drawing.Size(284, 22)
        Me.mInsertScenarioAboveSelected.Text = "Insert Scenario Above Selected..."
        '
        'mPromote
        '
        Me.mPromote.Image = My.Resources.Resources.Promote
        Me.mPromote.Name = "mPromote"
        Me.mPromote.Size = New System.Drawing.Size(284, 22)
        Me.mPromote.Text = "Promote"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(281, 6)
        '
        'mCopyPath
        '
        Me.mCopyPath.Image = My.Resources.Resources.aft16_Copy
        Me.mCopyPath.Name = "mCopyPath"
        Me.mCopyPath.Size = New System.Drawing.Size(284, 22)
        Me.mCopyPath.Text = "Copy Scenario Path Name"
        '
        'mCopyPathFile
        '
        Me.mCopyPathFile.Name = "mCopyPathFile"
        Me.mCopyPathFile.Size = New System.Drawing.Size(284, 22)
        Me.mCopyPathFile.Text = "Copy Scenario Path Name With File Name"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(281, 6)
        '
        'mSaveTreeToFile
        '
        Me.mSaveTreeToFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSaveTreeNameToFile, Me.mSaveTreeFullPathToFile})
        Me.mSaveTreeToFile.Name = "mSaveTreeToFile"
        Me.mSaveTreeToFile.Size = New System.Drawing.Size(284, 22)
        Me.mSaveTreeToFile.Text = "Save Scenario Names To File"
        '
        'mSaveTreeNameToFile
        '
        Me.mSaveTreeNameToFile.Name = "mSaveTreeNameToFile"
        Me.mSaveTreeNameToFile.Size = New System.Drawing.Size(196, 22)
        Me.mSaveTreeNameToFile.Text = "Scenario Names Only..."
        '
        'mSaveTreeFullPathToFile
        '
        Me.mSaveTreeFullPathToFile.Name = "mSaveTreeFullPathToFile"
        Me.mSaveTreeFullPathToFile.Size = New System.Drawing.Size(196, 22)
        Me.mSaveTreeFullPathToFile.Text = "Full Scenario Paths..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(281, 6)
        '
        'mSaveScenarioToFileWithoutChildren
        '
        Me.mSaveScenarioToFileWithoutChildren.Image = My.Resources.Resources.tl_Common_1004_save
        Me.mSaveScenarioToFileWithoutChildren.Name = "mSaveScenarioToFileWithoutChildren"
        Me.mSaveScenarioToFileWithoutChildren.Size = New System.Drawing.Size(284, 22)
        Me.mSaveScenarioToFileWithoutChildren.Text = "Save Scenario to File Without Children..."
        '
        'mSaveScenarioToFileWithChildren
        '
        Me.mSaveScenarioToFileWithChildren.Image = My.Resources.Resources.SaveAs
        Me.mSaveScenarioToFileWithChildren.Name = "mSaveScenarioToFileWithChildren"
        Me.mSaveScenarioToFileWithChildren.Size = New System.Drawing.Size(284, 22)
        Me.mSaveScenarioToFileWithChildren.Text = "Save Scenario to File With Children..."
        '
        'TVW_Scenarios
        '
        Me.TVW_Scenarios.HideSelection = False
        Me.TVW_Scenarios.Location = New System.Drawing.Point(10, 98)
        Me.TVW_Scenarios.Name = "TVW_Scenarios"
        Me.TVW_Scenarios.PathSeparator = "/"
        Me.TVW_Scenarios.Size = New System.Drawing.Size(454, 364)
        Me.TVW_Scenarios.TabIndex = 20
        '
        'ScenarioMgrForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Close
        Me.ClientSize = New System.Drawing.Size(792, 543)
        Me.Controls.Add(Me.TVW_Scenarios)
        Me.Controls.Add(Me.BTN_ClearNotes)
        Me.Controls.Add(Me.TXT_Notes)
        Me.Controls.Add(Me.BTN_MoveScenario_Down)
        Me.Controls.Add(Me.BTN_MoveScenario_Up)
        Me.Controls.Add(Me.BTN_ExpandTree)
        Me.Controls.Add(Me.BTN_CollapseTree)
        Me.Controls.Add(Me.BTN_ExpandNode)
        Me.Controls.Add(Me.PIC_ButtonImage)
        Me.Controls.Add(Me.BTN_Other)
        Me.Controls.Add(Me.BTN_SwitchToScenario)
        Me.Controls.Add(Me.BTN_NewScenario)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.LBL_Reorder)
        Me.Controls.Add(Me.LBL_Notes)
        Me.Controls.Add(Me.LBL_CurrentScenario)
        Me.Controls.Add(Me.LBL_CurrentScenarioHeader)
        Me.Controls.Add(Me.LBL_AllScenarios)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScenarioMgrForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scenario Manager"
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmOtherActions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmOtherActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCloneWithoutChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCloneWithChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPromote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveScenarioToFileWithoutChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveScenarioToFileWithChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCreateChild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TVW_Scenarios As System.Windows.Forms.TreeView
    Friend WithEvents mInsertScenarioAboveSelected As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mDeleteAllChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mCopyPath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopyPathFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mSaveTreeToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveTreeNameToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveTreeFullPathToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mCreateChildNoOutput As System.Windows.Forms.ToolStripMenuItem
End Class
