<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransEventManager_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransEventManager_Form))
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.FRM_MultiConditionEventSection = New System.Windows.Forms.Panel()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BTN_DupeMultiEvent = New System.Windows.Forms.Button()
        Me.BTN_RenameMultiConditionEvent = New System.Windows.Forms.Button()
        Me.BTN_ExpandTree = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree = New System.Windows.Forms.Button()
        Me.BTN_LinkSimpleEvent = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode = New System.Windows.Forms.Button()
        Me.pnlMultiConditionEvents = New System.Windows.Forms.Panel()
        Me.EventMultiCondition_UCTree = New CodeBase.TransEventMultiCondition_UC()
        Me.BTN_AddMultiConditionEvent = New System.Windows.Forms.Button()
        Me.BTN_DeleteMultiConditionEvent = New System.Windows.Forms.Button()
        Me.FRM_SimpleEventSection = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BTN_DupeSimpleEvent = New System.Windows.Forms.Button()
        Me.LST_SimpleEvents = New CodeBase.AFTListBox()
        Me.BTN_DeleteSimpleEvent = New System.Windows.Forms.Button()
        Me.BTN_AddSimpleEvent = New System.Windows.Forms.Button()
        Me.FRM_SelectedSimpleEvent = New System.Windows.Forms.Panel()
        Me.BTN_UpdateSimpleEvent = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.menuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mAddMulti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAddSub = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.FRM_MultiConditionEventSection.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlMultiConditionEvents.SuspendLayout()
        Me.FRM_SimpleEventSection.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.FRM_SelectedSimpleEvent.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menuPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_OK
        '
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Image = My.Resources.Resources.renvevia16_check
        Me.BTN_OK.Location = New System.Drawing.Point(603, 330)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(75, 27)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "     OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Image = My.Resources.Resources.renvevia16_db_cancel_2
        Me.BTN_Cancel.Location = New System.Drawing.Point(684, 330)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(75, 27)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "     Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'FRM_MultiConditionEventSection
        '
        Me.FRM_MultiConditionEventSection.AutoScroll = True
        Me.FRM_MultiConditionEventSection.Controls.Add(Me.BTN_Help)
        Me.FRM_MultiConditionEventSection.Controls.Add(Me.GroupBox2)
        Me.FRM_MultiConditionEventSection.Controls.Add(Me.BTN_OK)
        Me.FRM_MultiConditionEventSection.Controls.Add(Me.BTN_Cancel)
        Me.FRM_MultiConditionEventSection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_MultiConditionEventSection.Location = New System.Drawing.Point(0, 305)
        Me.FRM_MultiConditionEventSection.Margin = New System.Windows.Forms.Padding(0)
        Me.FRM_MultiConditionEventSection.Name = "FRM_MultiConditionEventSection"
        Me.FRM_MultiConditionEventSection.Size = New System.Drawing.Size(865, 367)
        Me.FRM_MultiConditionEventSection.TabIndex = 1
        '
        'BTN_Help
        '
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Image = My.Resources.Resources.renvevia16_Help
        Me.BTN_Help.Location = New System.Drawing.Point(765, 330)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(75, 27)
        Me.BTN_Help.TabIndex = 19
        Me.BTN_Help.Text = "     Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BTN_DupeMultiEvent)
        Me.GroupBox2.Controls.Add(Me.BTN_RenameMultiConditionEvent)
        Me.GroupBox2.Controls.Add(Me.BTN_ExpandTree)
        Me.GroupBox2.Controls.Add(Me.BTN_CollapseTree)
        Me.GroupBox2.Controls.Add(Me.BTN_LinkSimpleEvent)
        Me.GroupBox2.Controls.Add(Me.BTN_ExpandNode)
        Me.GroupBox2.Controls.Add(Me.pnlMultiConditionEvents)
        Me.GroupBox2.Controls.Add(Me.BTN_AddMultiConditionEvent)
        Me.GroupBox2.Controls.Add(Me.BTN_DeleteMultiConditionEvent)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(849, 321)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Multi-Condition Events"
        '
        'BTN_DupeMultiEvent
        '
        Me.BTN_DupeMultiEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DupeMultiEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DupeMultiEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DupeMultiEvent.Image = My.Resources.Resources.RENVEVIA16_FlagsDupe
        Me.BTN_DupeMultiEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DupeMultiEvent.Location = New System.Drawing.Point(173, 19)
        Me.BTN_DupeMultiEvent.Name = "BTN_DupeMultiEvent"
        Me.BTN_DupeMultiEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DupeMultiEvent.Size = New System.Drawing.Size(160, 34)
        Me.BTN_DupeMultiEvent.TabIndex = 24
        Me.BTN_DupeMultiEvent.Text = "Duplicate Multi Condition..."
        Me.BTN_DupeMultiEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_DupeMultiEvent, "Duplicate Multi-Condition Event...")
        Me.BTN_DupeMultiEvent.UseVisualStyleBackColor = False
        '
        'BTN_RenameMultiConditionEvent
        '
        Me.BTN_RenameMultiConditionEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RenameMultiConditionEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RenameMultiConditionEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RenameMultiConditionEvent.Image = My.Resources.Resources.renvevia16_Label_Rename
        Me.BTN_RenameMultiConditionEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_RenameMultiConditionEvent.Location = New System.Drawing.Point(339, 19)
        Me.BTN_RenameMultiConditionEvent.Name = "BTN_RenameMultiConditionEvent"
        Me.BTN_RenameMultiConditionEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RenameMultiConditionEvent.Size = New System.Drawing.Size(160, 34)
        Me.BTN_RenameMultiConditionEvent.TabIndex = 23
        Me.BTN_RenameMultiConditionEvent.Text = "Rename Multi-Condition..."
        Me.BTN_RenameMultiConditionEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_RenameMultiConditionEvent, "Rename...")
        Me.BTN_RenameMultiConditionEvent.UseVisualStyleBackColor = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandTree.Image = CType(resources.GetObject("BTN_ExpandTree.Image"), System.Drawing.Image)
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(9, 292)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(23, 23)
        Me.BTN_ExpandTree.TabIndex = 20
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
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(55, 292)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(23, 23)
        Me.BTN_CollapseTree.TabIndex = 22
        Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_CollapseTree, "Collapse Tree and All Branches")
        Me.BTN_CollapseTree.UseVisualStyleBackColor = False
        '
        'BTN_LinkSimpleEvent
        '
        Me.BTN_LinkSimpleEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LinkSimpleEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LinkSimpleEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LinkSimpleEvent.Image = My.Resources.Resources.renvevia16_Flag_BlueAdd
        Me.BTN_LinkSimpleEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_LinkSimpleEvent.Location = New System.Drawing.Point(505, 19)
        Me.BTN_LinkSimpleEvent.Name = "BTN_LinkSimpleEvent"
        Me.BTN_LinkSimpleEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LinkSimpleEvent.Size = New System.Drawing.Size(160, 34)
        Me.BTN_LinkSimpleEvent.TabIndex = 18
        Me.BTN_LinkSimpleEvent.Text = "Add Sub-Event"
        Me.BTN_LinkSimpleEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_LinkSimpleEvent, "Add Sub-Event")
        Me.BTN_LinkSimpleEvent.UseVisualStyleBackColor = False
        '
        'BTN_ExpandNode
        '
        Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandNode.Image = CType(resources.GetObject("BTN_ExpandNode.Image"), System.Drawing.Image)
        Me.BTN_ExpandNode.Location = New System.Drawing.Point(32, 292)
        Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
        Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandNode.Size = New System.Drawing.Size(23, 23)
        Me.BTN_ExpandNode.TabIndex = 21
        Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_ExpandNode, "Expand Entire Branch")
        Me.BTN_ExpandNode.UseVisualStyleBackColor = False
        '
        'pnlMultiConditionEvents
        '
        Me.pnlMultiConditionEvents.AutoScroll = True
        Me.pnlMultiConditionEvents.Controls.Add(Me.EventMultiCondition_UCTree)
        Me.pnlMultiConditionEvents.Location = New System.Drawing.Point(7, 60)
        Me.pnlMultiConditionEvents.Name = "pnlMultiConditionEvents"
        Me.pnlMultiConditionEvents.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlMultiConditionEvents.Size = New System.Drawing.Size(823, 230)
        Me.pnlMultiConditionEvents.TabIndex = 7
        '
        'EventMultiCondition_UCTree
        '
        Me.EventMultiCondition_UCTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EventMultiCondition_UCTree.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EventMultiCondition_UCTree.Location = New System.Drawing.Point(2, 2)
        Me.EventMultiCondition_UCTree.Name = "EventMultiCondition_UCTree"
        Me.EventMultiCondition_UCTree.Size = New System.Drawing.Size(819, 226)
        Me.EventMultiCondition_UCTree.TabIndex = 0
        '
        'BTN_AddMultiConditionEvent
        '
        Me.BTN_AddMultiConditionEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddMultiConditionEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddMultiConditionEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddMultiConditionEvent.Image = My.Resources.Resources.RENVEVIA16_FlagsNew
        Me.BTN_AddMultiConditionEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_AddMultiConditionEvent.Location = New System.Drawing.Point(8, 19)
        Me.BTN_AddMultiConditionEvent.Name = "BTN_AddMultiConditionEvent"
        Me.BTN_AddMultiConditionEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddMultiConditionEvent.Size = New System.Drawing.Size(160, 34)
        Me.BTN_AddMultiConditionEvent.TabIndex = 16
        Me.BTN_AddMultiConditionEvent.Text = "Create Multi-Condition"
        Me.BTN_AddMultiConditionEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_AddMultiConditionEvent, "Create Multi-Condition Event...")
        Me.BTN_AddMultiConditionEvent.UseVisualStyleBackColor = False
        '
        'BTN_DeleteMultiConditionEvent
        '
        Me.BTN_DeleteMultiConditionEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteMultiConditionEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteMultiConditionEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteMultiConditionEvent.Image = My.Resources.Resources.renvevia16_Delete
        Me.BTN_DeleteMultiConditionEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DeleteMultiConditionEvent.Location = New System.Drawing.Point(671, 19)
        Me.BTN_DeleteMultiConditionEvent.Name = "BTN_DeleteMultiConditionEvent"
        Me.BTN_DeleteMultiConditionEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteMultiConditionEvent.Size = New System.Drawing.Size(160, 34)
        Me.BTN_DeleteMultiConditionEvent.TabIndex = 17
        Me.BTN_DeleteMultiConditionEvent.Text = "Delete"
        Me.BTN_DeleteMultiConditionEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_DeleteMultiConditionEvent, "Delete")
        Me.BTN_DeleteMultiConditionEvent.UseVisualStyleBackColor = False
        '
        'FRM_SimpleEventSection
        '
        Me.FRM_SimpleEventSection.Controls.Add(Me.GroupBox1)
        Me.FRM_SimpleEventSection.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_SimpleEventSection.Location = New System.Drawing.Point(0, 0)
        Me.FRM_SimpleEventSection.Margin = New System.Windows.Forms.Padding(0)
        Me.FRM_SimpleEventSection.Name = "FRM_SimpleEventSection"
        Me.FRM_SimpleEventSection.Size = New System.Drawing.Size(865, 305)
        Me.FRM_SimpleEventSection.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BTN_DupeSimpleEvent)
        Me.GroupBox1.Controls.Add(Me.LST_SimpleEvents)
        Me.GroupBox1.Controls.Add(Me.BTN_DeleteSimpleEvent)
        Me.GroupBox1.Controls.Add(Me.BTN_AddSimpleEvent)
        Me.GroupBox1.Controls.Add(Me.FRM_SelectedSimpleEvent)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(849, 280)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Simple Events"
        '
        'BTN_DupeSimpleEvent
        '
        Me.BTN_DupeSimpleEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DupeSimpleEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DupeSimpleEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DupeSimpleEvent.Image = My.Resources.Resources.renvevia16_Flag_BlueDupe
        Me.BTN_DupeSimpleEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DupeSimpleEvent.Location = New System.Drawing.Point(173, 19)
        Me.BTN_DupeSimpleEvent.Name = "BTN_DupeSimpleEvent"
        Me.BTN_DupeSimpleEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DupeSimpleEvent.Size = New System.Drawing.Size(160, 36)
        Me.BTN_DupeSimpleEvent.TabIndex = 16
        Me.BTN_DupeSimpleEvent.Text = "Duplicate Simple Event..."
        Me.BTN_DupeSimpleEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_DupeSimpleEvent, "Duplicate Simple Event")
        Me.BTN_DupeSimpleEvent.UseVisualStyleBackColor = False
        '
        'LST_SimpleEvents
        '
        Me.LST_SimpleEvents.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LST_SimpleEvents.FormattingEnabled = True
        Me.LST_SimpleEvents.HorizontalScrollbar = True
        Me.LST_SimpleEvents.IntegralHeight = False
        Me.LST_SimpleEvents.ItemHeight = 18
        Me.LST_SimpleEvents.Location = New System.Drawing.Point(8, 61)
        Me.LST_SimpleEvents.Name = "LST_SimpleEvents"
        Me.LST_SimpleEvents.SelectedIndexLast = 0
        Me.LST_SimpleEvents.Size = New System.Drawing.Size(400, 199)
        Me.LST_SimpleEvents.TabIndex = 5
        '
        'BTN_DeleteSimpleEvent
        '
        Me.BTN_DeleteSimpleEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteSimpleEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteSimpleEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteSimpleEvent.Image = My.Resources.Resources.renvevia16_Delete
        Me.BTN_DeleteSimpleEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DeleteSimpleEvent.Location = New System.Drawing.Point(339, 19)
        Me.BTN_DeleteSimpleEvent.Name = "BTN_DeleteSimpleEvent"
        Me.BTN_DeleteSimpleEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteSimpleEvent.Size = New System.Drawing.Size(160, 36)
        Me.BTN_DeleteSimpleEvent.TabIndex = 15
        Me.BTN_DeleteSimpleEvent.Text = "Delete Simple Event"
        Me.BTN_DeleteSimpleEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_DeleteSimpleEvent, "Delete Simple Event")
        Me.BTN_DeleteSimpleEvent.UseVisualStyleBackColor = False
        '
        'BTN_AddSimpleEvent
        '
        Me.BTN_AddSimpleEvent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddSimpleEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddSimpleEvent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_AddSimpleEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddSimpleEvent.Image = My.Resources.Resources.renvevia16_Flag_BlueNew
        Me.BTN_AddSimpleEvent.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_AddSimpleEvent.Location = New System.Drawing.Point(7, 19)
        Me.BTN_AddSimpleEvent.Name = "BTN_AddSimpleEvent"
        Me.BTN_AddSimpleEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddSimpleEvent.Size = New System.Drawing.Size(160, 36)
        Me.BTN_AddSimpleEvent.TabIndex = 14
        Me.BTN_AddSimpleEvent.Text = "Create Simple Event..."
        Me.BTN_AddSimpleEvent.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_AddSimpleEvent, "Create Simple Event")
        Me.BTN_AddSimpleEvent.UseVisualStyleBackColor = False
        '
        'FRM_SelectedSimpleEvent
        '
        Me.FRM_SelectedSimpleEvent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FRM_SelectedSimpleEvent.Controls.Add(Me.BTN_UpdateSimpleEvent)
        Me.FRM_SelectedSimpleEvent.Location = New System.Drawing.Point(412, 61)
        Me.FRM_SelectedSimpleEvent.Name = "FRM_SelectedSimpleEvent"
        Me.FRM_SelectedSimpleEvent.Padding = New System.Windows.Forms.Padding(2)
        Me.FRM_SelectedSimpleEvent.Size = New System.Drawing.Size(416, 199)
        Me.FRM_SelectedSimpleEvent.TabIndex = 6
        '
        'BTN_UpdateSimpleEvent
        '
        Me.BTN_UpdateSimpleEvent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_UpdateSimpleEvent.Location = New System.Drawing.Point(8, 166)
        Me.BTN_UpdateSimpleEvent.Name = "BTN_UpdateSimpleEvent"
        Me.BTN_UpdateSimpleEvent.Size = New System.Drawing.Size(75, 23)
        Me.BTN_UpdateSimpleEvent.TabIndex = 0
        Me.BTN_UpdateSimpleEvent.Text = "Update"
        Me.BTN_UpdateSimpleEvent.UseVisualStyleBackColor = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'menuPopup
        '
        Me.menuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mAddMulti, Me.mRename, Me.mDuplicate, Me.ToolStripMenuItem2, Me.mAddSub, Me.ToolStripMenuItem1, Me.mDelete})
        Me.menuPopup.Name = "menuPopup"
        Me.menuPopup.Size = New System.Drawing.Size(255, 126)
        '
        'mAddMulti
        '
        Me.mAddMulti.Image = My.Resources.Resources.RENVEVIA16_Flags
        Me.mAddMulti.Name = "mAddMulti"
        Me.mAddMulti.Size = New System.Drawing.Size(254, 22)
        Me.mAddMulti.Text = "Create Multi-Condition Event..."
        '
        'mRename
        '
        Me.mRename.Image = My.Resources.Resources.renvevia16_Label_Rename
        Me.mRename.Name = "mRename"
        Me.mRename.Size = New System.Drawing.Size(254, 22)
        Me.mRename.Text = "Rename Multi-Condition Event..."
        '
        'mDuplicate
        '
        Me.mDuplicate.Name = "mDuplicate"
        Me.mDuplicate.Size = New System.Drawing.Size(254, 22)
        Me.mDuplicate.Text = "Duplicate Multi-Condition Event..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(251, 6)
        '
        'mAddSub
        '
        Me.mAddSub.Image = My.Resources.Resources.renvevia16_Flag_Blue
        Me.mAddSub.Name = "mAddSub"
        Me.mAddSub.Size = New System.Drawing.Size(254, 22)
        Me.mAddSub.Text = "Add Sub-Event"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(251, 6)
        '
        'mDelete
        '
        Me.mDelete.Image = My.Resources.Resources.renvevia16_Delete
        Me.mDelete.Name = "mDelete"
        Me.mDelete.Size = New System.Drawing.Size(254, 22)
        Me.mDelete.Text = "Delete"
        '
        'EventManagerForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(865, 672)
        Me.ControlBox = False
        Me.Controls.Add(Me.FRM_MultiConditionEventSection)
        Me.Controls.Add(Me.FRM_SimpleEventSection)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EventManagerForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Event Manager"
        Me.FRM_MultiConditionEventSection.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnlMultiConditionEvents.ResumeLayout(False)
        Me.FRM_SimpleEventSection.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.FRM_SelectedSimpleEvent.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menuPopup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents FRM_SimpleEventSection As System.Windows.Forms.Panel
    Friend WithEvents LST_SimpleEvents As CodeBase.AFTListBox
    Friend WithEvents FRM_MultiConditionEventSection As System.Windows.Forms.Panel
    Friend WithEvents FRM_SelectedSimpleEvent As System.Windows.Forms.Panel
    Friend WithEvents BTN_UpdateSimpleEvent As System.Windows.Forms.Button
    Friend WithEvents pnlMultiConditionEvents As System.Windows.Forms.Panel
    Public WithEvents BTN_DeleteMultiConditionEvent As System.Windows.Forms.Button
    Public WithEvents BTN_AddMultiConditionEvent As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteSimpleEvent As System.Windows.Forms.Button
    Public WithEvents BTN_AddSimpleEvent As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EventMultiCondition_UCTree As CodeBase.TransEventMultiCondition_UC
    Public WithEvents BTN_LinkSimpleEvent As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents menuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mAddMulti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddSub As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents BTN_RenameMultiConditionEvent As System.Windows.Forms.Button
    Public WithEvents BTN_DupeMultiEvent As System.Windows.Forms.Button
    Public WithEvents BTN_DupeSimpleEvent As System.Windows.Forms.Button
    Friend WithEvents mDuplicate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
End Class
