<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DesignAlertMgrFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DesignAlertMgrFrm))
        Me.FRM_ExistingDAs = New System.Windows.Forms.GroupBox()
        Me.PIC_DA = New System.Windows.Forms.PictureBox()
        Me.BTN_ExpandTree = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode = New System.Windows.Forms.Button()
        Me.TVW_ExistingDAs = New System.Windows.Forms.TreeView()
        Me.PIC_ObjType = New System.Windows.Forms.PictureBox()
        Me.CHK_ShowMore = New System.Windows.Forms.CheckBox()
        Me.FRA_ShowPipes = New System.Windows.Forms.GroupBox()
        Me.OPT_DisplayPipes_Selected = New System.Windows.Forms.RadioButton()
        Me.OPT_DisplayPipes_All = New System.Windows.Forms.RadioButton()
        Me.BTN_SelectPipes_None = New System.Windows.Forms.Button()
        Me.LST_ShowPipesJcts = New AFTCheckedListBox()
        Me.BTN_SelectPipes_All = New System.Windows.Forms.Button()
        Me.BTN_SelectSpecialPipes = New System.Windows.Forms.Button()
        Me.BTN_SelectPipes_Invert = New System.Windows.Forms.Button()
        Me.BTN_SelectPipes_Workspace = New System.Windows.Forms.Button()
        Me.LBL_PipeCount = New System.Windows.Forms.Label()
        Me.BTN_EditDA = New System.Windows.Forms.Button()
        Me.FRM_EditDA = New System.Windows.Forms.GroupBox()
        Me.PIC_Edit = New System.Windows.Forms.PictureBox()
        Me.BTN_CancelEdit = New System.Windows.Forms.Button()
        Me.BTN_UpdateAddDA = New System.Windows.Forms.Button()
        Me.FRM_Actions = New System.Windows.Forms.GroupBox()
        Me.OPT_AnyParam = New System.Windows.Forms.RadioButton()
        Me.OPT_AllParams = New System.Windows.Forms.RadioButton()
        Me.FRM_Parameters = New System.Windows.Forms.GroupBox()
        Me.BTN_ClearAllDA = New System.Windows.Forms.Button()
        Me.FRM_AvailableDA = New System.Windows.Forms.GroupBox()
        Me.CMB_AvailableDA = New AFTComboBox()
        Me.OPT_MinMaxDA_Minimum = New System.Windows.Forms.RadioButton()
        Me.OPT_MinMaxDA_Maximum = New System.Windows.Forms.RadioButton()
        Me.TXT_DAValue = New System.Windows.Forms.TextBox()
        Me.CMB_DAUnits = New AFTComboBox()
        Me.BTN_AddDA = New System.Windows.Forms.Button()
        Me.LST_DefinedDA = New AFTListBox()
        Me.BTN_RemoveDA = New System.Windows.Forms.Button()
        Me.CMB_DAObjectType = New AFTComboBox()
        Me.LBL_ObjectType = New System.Windows.Forms.Label()
        Me.TXT_DAName = New System.Windows.Forms.TextBox()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_OtherActions = New System.Windows.Forms.Button()
        Me.BTN_CreateDesignAlert = New System.Windows.Forms.Button()
        Me.BTN_DeleteDesignAlert = New System.Windows.Forms.Button()
        Me.PIC_OtherActions = New System.Windows.Forms.PictureBox()
        Me.cmData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.CHK_IncMomentum = New System.Windows.Forms.CheckBox()
        Me.CHK_IncFriction = New System.Windows.Forms.CheckBox()
        Me.FRM_ExistingDAs.SuspendLayout()
        CType(Me.PIC_DA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_ObjType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRA_ShowPipes.SuspendLayout()
        Me.FRM_EditDA.SuspendLayout()
        CType(Me.PIC_Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Actions.SuspendLayout()
        Me.FRM_Parameters.SuspendLayout()
        Me.FRM_AvailableDA.SuspendLayout()
        CType(Me.PIC_OtherActions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmData.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_ExistingDAs
        '
        Me.FRM_ExistingDAs.Controls.Add(Me.PIC_DA)
        Me.FRM_ExistingDAs.Controls.Add(Me.BTN_ExpandTree)
        Me.FRM_ExistingDAs.Controls.Add(Me.BTN_CollapseTree)
        Me.FRM_ExistingDAs.Controls.Add(Me.BTN_ExpandNode)
        Me.FRM_ExistingDAs.Controls.Add(Me.TVW_ExistingDAs)
        Me.FRM_ExistingDAs.Location = New System.Drawing.Point(15, 12)
        Me.FRM_ExistingDAs.Name = "FRM_ExistingDAs"
        Me.FRM_ExistingDAs.Size = New System.Drawing.Size(458, 255)
        Me.FRM_ExistingDAs.TabIndex = 0
        Me.FRM_ExistingDAs.TabStop = False
        Me.FRM_ExistingDAs.Text = "Existing Design Alerts"
        '
        'PIC_DA
        '
        Me.PIC_DA.Image = My.Resources.Resources.DesignAlertBlack
        Me.PIC_DA.Location = New System.Drawing.Point(14, 20)
        Me.PIC_DA.Name = "PIC_DA"
        Me.PIC_DA.Size = New System.Drawing.Size(32, 32)
        Me.PIC_DA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_DA.TabIndex = 96
        Me.PIC_DA.TabStop = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandTree.Image = CType(resources.GetObject("BTN_ExpandTree.Image"), System.Drawing.Image)
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(64, 225)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(23, 23)
        Me.BTN_ExpandTree.TabIndex = 10
        Me.BTN_ExpandTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_ExpandTree.UseVisualStyleBackColor = False
        '
        'BTN_CollapseTree
        '
        Me.BTN_CollapseTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CollapseTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CollapseTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CollapseTree.Image = CType(resources.GetObject("BTN_CollapseTree.Image"), System.Drawing.Image)
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(110, 225)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(23, 23)
        Me.BTN_CollapseTree.TabIndex = 12
        Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_CollapseTree.UseVisualStyleBackColor = False
        '
        'BTN_ExpandNode
        '
        Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandNode.Image = CType(resources.GetObject("BTN_ExpandNode.Image"), System.Drawing.Image)
        Me.BTN_ExpandNode.Location = New System.Drawing.Point(87, 225)
        Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
        Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandNode.Size = New System.Drawing.Size(23, 23)
        Me.BTN_ExpandNode.TabIndex = 11
        Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_ExpandNode.UseVisualStyleBackColor = False
        '
        'TVW_ExistingDAs
        '
        Me.TVW_ExistingDAs.Location = New System.Drawing.Point(64, 19)
        Me.TVW_ExistingDAs.Name = "TVW_ExistingDAs"
        Me.TVW_ExistingDAs.Size = New System.Drawing.Size(374, 200)
        Me.TVW_ExistingDAs.TabIndex = 0
        '
        'PIC_ObjType
        '
        Me.PIC_ObjType.Image = My.Resources.Resources.toolboxDrawpipe
        Me.PIC_ObjType.Location = New System.Drawing.Point(686, 23)
        Me.PIC_ObjType.Name = "PIC_ObjType"
        Me.PIC_ObjType.Size = New System.Drawing.Size(32, 32)
        Me.PIC_ObjType.TabIndex = 135
        Me.PIC_ObjType.TabStop = False
        '
        'CHK_ShowMore
        '
        Me.CHK_ShowMore.Appearance = System.Windows.Forms.Appearance.Button
        Me.CHK_ShowMore.Image = My.Resources.Resources.aft16_Details_Show
        Me.CHK_ShowMore.Location = New System.Drawing.Point(430, 232)
        Me.CHK_ShowMore.Name = "CHK_ShowMore"
        Me.CHK_ShowMore.Size = New System.Drawing.Size(113, 34)
        Me.CHK_ShowMore.TabIndex = 134
        Me.CHK_ShowMore.Text = "Show Details"
        Me.CHK_ShowMore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CHK_ShowMore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CHK_ShowMore.UseVisualStyleBackColor = True
        Me.CHK_ShowMore.Visible = False
        '
        'FRA_ShowPipes
        '
        Me.FRA_ShowPipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_ShowPipes.Controls.Add(Me.OPT_DisplayPipes_Selected)
        Me.FRA_ShowPipes.Controls.Add(Me.OPT_DisplayPipes_All)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_None)
        Me.FRA_ShowPipes.Controls.Add(Me.LST_ShowPipesJcts)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_All)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectSpecialPipes)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Invert)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Workspace)
        Me.FRA_ShowPipes.Controls.Add(Me.LBL_PipeCount)
        Me.FRA_ShowPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_ShowPipes.Location = New System.Drawing.Point(724, 12)
        Me.FRA_ShowPipes.Name = "FRA_ShowPipes"
        Me.FRA_ShowPipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_ShowPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_ShowPipes.Size = New System.Drawing.Size(258, 255)
        Me.FRA_ShowPipes.TabIndex = 108
        Me.FRA_ShowPipes.TabStop = False
        Me.FRA_ShowPipes.Text = "Pipes in Design Alert"
        '
        'OPT_DisplayPipes_Selected
        '
        Me.OPT_DisplayPipes_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayPipes_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayPipes_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayPipes_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayPipes_Selected.Image = CType(resources.GetObject("OPT_DisplayPipes_Selected.Image"), System.Drawing.Image)
        Me.OPT_DisplayPipes_Selected.Location = New System.Drawing.Point(25, 223)
        Me.OPT_DisplayPipes_Selected.Name = "OPT_DisplayPipes_Selected"
        Me.OPT_DisplayPipes_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayPipes_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayPipes_Selected.TabIndex = 19
        Me.OPT_DisplayPipes_Selected.Tag = "1"
        Me.OPT_DisplayPipes_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_DisplayPipes_Selected.UseVisualStyleBackColor = False
        '
        'OPT_DisplayPipes_All
        '
        Me.OPT_DisplayPipes_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayPipes_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayPipes_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayPipes_All.Image = CType(resources.GetObject("OPT_DisplayPipes_All.Image"), System.Drawing.Image)
        Me.OPT_DisplayPipes_All.Location = New System.Drawing.Point(3, 223)
        Me.OPT_DisplayPipes_All.Name = "OPT_DisplayPipes_All"
        Me.OPT_DisplayPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayPipes_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayPipes_All.TabIndex = 18
        Me.OPT_DisplayPipes_All.Tag = "0"
        Me.OPT_DisplayPipes_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_DisplayPipes_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_None
        '
        Me.BTN_SelectPipes_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_None.Location = New System.Drawing.Point(28, 191)
        Me.BTN_SelectPipes_None.Name = "BTN_SelectPipes_None"
        Me.BTN_SelectPipes_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_None.Size = New System.Drawing.Size(41, 22)
        Me.BTN_SelectPipes_None.TabIndex = 14
        Me.BTN_SelectPipes_None.Tag = "1"
        Me.BTN_SelectPipes_None.Text = "N&one"
        Me.BTN_SelectPipes_None.UseVisualStyleBackColor = False
        '
        'LST_ShowPipesJcts
        '
        Me.LST_ShowPipesJcts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ShowPipesJcts.CheckOnClick = True
        Me.LST_ShowPipesJcts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ShowPipesJcts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ShowPipesJcts.Location = New System.Drawing.Point(3, 17)
        Me.LST_ShowPipesJcts.Name = "LST_ShowPipesJcts"
        Me.LST_ShowPipesJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ShowPipesJcts.SelectedIndexLast = 0
        Me.LST_ShowPipesJcts.Size = New System.Drawing.Size(236, 169)
        Me.LST_ShowPipesJcts.TabIndex = 12
        '
        'BTN_SelectPipes_All
        '
        Me.BTN_SelectPipes_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_All.Location = New System.Drawing.Point(3, 191)
        Me.BTN_SelectPipes_All.Name = "BTN_SelectPipes_All"
        Me.BTN_SelectPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_All.Size = New System.Drawing.Size(26, 22)
        Me.BTN_SelectPipes_All.TabIndex = 13
        Me.BTN_SelectPipes_All.Tag = "0"
        Me.BTN_SelectPipes_All.Text = "All"
        Me.BTN_SelectPipes_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectSpecialPipes
        '
        Me.BTN_SelectSpecialPipes.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectSpecialPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectSpecialPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectSpecialPipes.Location = New System.Drawing.Point(178, 191)
        Me.BTN_SelectSpecialPipes.Name = "BTN_SelectSpecialPipes"
        Me.BTN_SelectSpecialPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectSpecialPipes.Size = New System.Drawing.Size(59, 22)
        Me.BTN_SelectSpecialPipes.TabIndex = 17
        Me.BTN_SelectSpecialPipes.Text = "Spe&cial..."
        Me.BTN_SelectSpecialPipes.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Invert
        '
        Me.BTN_SelectPipes_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Invert.Location = New System.Drawing.Point(68, 191)
        Me.BTN_SelectPipes_Invert.Name = "BTN_SelectPipes_Invert"
        Me.BTN_SelectPipes_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Invert.Size = New System.Drawing.Size(42, 22)
        Me.BTN_SelectPipes_Invert.TabIndex = 15
        Me.BTN_SelectPipes_Invert.Tag = "2"
        Me.BTN_SelectPipes_Invert.Text = "Invert"
        Me.BTN_SelectPipes_Invert.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Workspace
        '
        Me.BTN_SelectPipes_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Workspace.Location = New System.Drawing.Point(109, 191)
        Me.BTN_SelectPipes_Workspace.Name = "BTN_SelectPipes_Workspace"
        Me.BTN_SelectPipes_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Workspace.Size = New System.Drawing.Size(70, 22)
        Me.BTN_SelectPipes_Workspace.TabIndex = 16
        Me.BTN_SelectPipes_Workspace.Tag = "3"
        Me.BTN_SelectPipes_Workspace.Text = "Workspace"
        Me.BTN_SelectPipes_Workspace.UseVisualStyleBackColor = False
        '
        'LBL_PipeCount
        '
        Me.LBL_PipeCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PipeCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PipeCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_PipeCount.Location = New System.Drawing.Point(53, 227)
        Me.LBL_PipeCount.Name = "LBL_PipeCount"
        Me.LBL_PipeCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PipeCount.Size = New System.Drawing.Size(186, 15)
        Me.LBL_PipeCount.TabIndex = 20
        Me.LBL_PipeCount.Text = "Selected:"
        '
        'BTN_EditDA
        '
        Me.BTN_EditDA.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditDA.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditDA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditDA.Image = My.Resources.Resources.aft16_table_edit
        Me.BTN_EditDA.Location = New System.Drawing.Point(485, 61)
        Me.BTN_EditDA.Name = "BTN_EditDA"
        Me.BTN_EditDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditDA.Size = New System.Drawing.Size(178, 34)
        Me.BTN_EditDA.TabIndex = 95
        Me.BTN_EditDA.Text = "       Edit Design Alert"
        Me.BTN_EditDA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTN_EditDA.UseVisualStyleBackColor = False
        '
        'FRM_EditDA
        '
        Me.FRM_EditDA.Controls.Add(Me.PIC_Edit)
        Me.FRM_EditDA.Controls.Add(Me.BTN_CancelEdit)
        Me.FRM_EditDA.Controls.Add(Me.BTN_UpdateAddDA)
        Me.FRM_EditDA.Controls.Add(Me.FRM_Actions)
        Me.FRM_EditDA.Controls.Add(Me.FRM_Parameters)
        Me.FRM_EditDA.Controls.Add(Me.CMB_DAObjectType)
        Me.FRM_EditDA.Controls.Add(Me.LBL_ObjectType)
        Me.FRM_EditDA.Controls.Add(Me.TXT_DAName)
        Me.FRM_EditDA.Controls.Add(Me.LBL_Name)
        Me.FRM_EditDA.Location = New System.Drawing.Point(15, 279)
        Me.FRM_EditDA.Name = "FRM_EditDA"
        Me.FRM_EditDA.Size = New System.Drawing.Size(670, 321)
        Me.FRM_EditDA.TabIndex = 1
        Me.FRM_EditDA.TabStop = False
        Me.FRM_EditDA.Text = "Edit Design Alert"
        '
        'PIC_Edit
        '
        Me.PIC_Edit.Image = My.Resources.Resources.Cog
        Me.PIC_Edit.Location = New System.Drawing.Point(6, 19)
        Me.PIC_Edit.Name = "PIC_Edit"
        Me.PIC_Edit.Size = New System.Drawing.Size(40, 40)
        Me.PIC_Edit.TabIndex = 111
        Me.PIC_Edit.TabStop = False
        '
        'BTN_CancelEdit
        '
        Me.BTN_CancelEdit.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_CancelEdit.Location = New System.Drawing.Point(253, 273)
        Me.BTN_CancelEdit.Name = "BTN_CancelEdit"
        Me.BTN_CancelEdit.Size = New System.Drawing.Size(133, 32)
        Me.BTN_CancelEdit.TabIndex = 110
        Me.BTN_CancelEdit.Text = "  Cancel Edit"
        Me.BTN_CancelEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTN_CancelEdit.UseVisualStyleBackColor = True
        '
        'BTN_UpdateAddDA
        '
        Me.BTN_UpdateAddDA.Image = My.Resources.Resources.aft16_db_add
        Me.BTN_UpdateAddDA.Location = New System.Drawing.Point(64, 273)
        Me.BTN_UpdateAddDA.Name = "BTN_UpdateAddDA"
        Me.BTN_UpdateAddDA.Size = New System.Drawing.Size(182, 32)
        Me.BTN_UpdateAddDA.TabIndex = 109
        Me.BTN_UpdateAddDA.Text = "  Update/Add Design Alert"
        Me.BTN_UpdateAddDA.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTN_UpdateAddDA.UseVisualStyleBackColor = True
        '
        'FRM_Actions
        '
        Me.FRM_Actions.Controls.Add(Me.OPT_AnyParam)
        Me.FRM_Actions.Controls.Add(Me.OPT_AllParams)
        Me.FRM_Actions.Location = New System.Drawing.Point(360, 26)
        Me.FRM_Actions.Name = "FRM_Actions"
        Me.FRM_Actions.Size = New System.Drawing.Size(292, 64)
        Me.FRM_Actions.TabIndex = 107
        Me.FRM_Actions.TabStop = False
        Me.FRM_Actions.Text = "Actions to Trigger Alert"
        Me.FRM_Actions.Visible = False
        '
        'OPT_AnyParam
        '
        Me.OPT_AnyParam.AutoSize = True
        Me.OPT_AnyParam.Location = New System.Drawing.Point(6, 19)
        Me.OPT_AnyParam.Name = "OPT_AnyParam"
        Me.OPT_AnyParam.Size = New System.Drawing.Size(119, 17)
        Me.OPT_AnyParam.TabIndex = 1
        Me.OPT_AnyParam.TabStop = True
        Me.OPT_AnyParam.Text = "Any Parameter (OR)"
        Me.OPT_AnyParam.UseVisualStyleBackColor = True
        '
        'OPT_AllParams
        '
        Me.OPT_AllParams.AutoSize = True
        Me.OPT_AllParams.Location = New System.Drawing.Point(6, 40)
        Me.OPT_AllParams.Name = "OPT_AllParams"
        Me.OPT_AllParams.Size = New System.Drawing.Size(124, 17)
        Me.OPT_AllParams.TabIndex = 0
        Me.OPT_AllParams.TabStop = True
        Me.OPT_AllParams.Text = "All Parameters (AND)"
        Me.OPT_AllParams.UseVisualStyleBackColor = True
        '
        'FRM_Parameters
        '
        Me.FRM_Parameters.Controls.Add(Me.BTN_ClearAllDA)
        Me.FRM_Parameters.Controls.Add(Me.FRM_AvailableDA)
        Me.FRM_Parameters.Controls.Add(Me.LST_DefinedDA)
        Me.FRM_Parameters.Controls.Add(Me.BTN_RemoveDA)
        Me.FRM_Parameters.Location = New System.Drawing.Point(64, 92)
        Me.FRM_Parameters.Name = "FRM_Parameters"
        Me.FRM_Parameters.Size = New System.Drawing.Size(588, 165)
        Me.FRM_Parameters.TabIndex = 106
        Me.FRM_Parameters.TabStop = False
        Me.FRM_Parameters.Text = "Parameters"
        '
        'BTN_ClearAllDA
        '
        Me.BTN_ClearAllDA.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearAllDA.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearAllDA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearAllDA.Location = New System.Drawing.Point(420, 132)
        Me.BTN_ClearAllDA.Name = "BTN_ClearAllDA"
        Me.BTN_ClearAllDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearAllDA.Size = New System.Drawing.Size(103, 21)
        Me.BTN_ClearAllDA.TabIndex = 102
        Me.BTN_ClearAllDA.Text = "Clear All"
        Me.BTN_ClearAllDA.UseVisualStyleBackColor = False
        '
        'FRM_AvailableDA
        '
        Me.FRM_AvailableDA.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_AvailableDA.Controls.Add(Me.CHK_IncFriction)
        Me.FRM_AvailableDA.Controls.Add(Me.CHK_IncMomentum)
        Me.FRM_AvailableDA.Controls.Add(Me.CMB_AvailableDA)
        Me.FRM_AvailableDA.Controls.Add(Me.OPT_MinMaxDA_Minimum)
        Me.FRM_AvailableDA.Controls.Add(Me.OPT_MinMaxDA_Maximum)
        Me.FRM_AvailableDA.Controls.Add(Me.TXT_DAValue)
        Me.FRM_AvailableDA.Controls.Add(Me.CMB_DAUnits)
        Me.FRM_AvailableDA.Controls.Add(Me.BTN_AddDA)
        Me.FRM_AvailableDA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_AvailableDA.Location = New System.Drawing.Point(8, 13)
        Me.FRM_AvailableDA.Name = "FRM_AvailableDA"
        Me.FRM_AvailableDA.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_AvailableDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_AvailableDA.Size = New System.Drawing.Size(250, 139)
        Me.FRM_AvailableDA.TabIndex = 98
        Me.FRM_AvailableDA.TabStop = False
        '
        'CMB_AvailableDA
        '
        Me.CMB_AvailableDA.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AvailableDA.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AvailableDA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AvailableDA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AvailableDA.Location = New System.Drawing.Point(9, 23)
        Me.CMB_AvailableDA.Name = "CMB_AvailableDA"
        Me.CMB_AvailableDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AvailableDA.Size = New System.Drawing.Size(220, 21)
        Me.CMB_AvailableDA.Sorted = True
        Me.CMB_AvailableDA.TabIndex = 89
        '
        'OPT_MinMaxDA_Minimum
        '
        Me.OPT_MinMaxDA_Minimum.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MinMaxDA_Minimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MinMaxDA_Minimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MinMaxDA_Minimum.Location = New System.Drawing.Point(88, 52)
        Me.OPT_MinMaxDA_Minimum.Name = "OPT_MinMaxDA_Minimum"
        Me.OPT_MinMaxDA_Minimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MinMaxDA_Minimum.Size = New System.Drawing.Size(75, 17)
        Me.OPT_MinMaxDA_Minimum.TabIndex = 90
        Me.OPT_MinMaxDA_Minimum.Tag = "1"
        Me.OPT_MinMaxDA_Minimum.Text = "Mi&nimum"
        Me.OPT_MinMaxDA_Minimum.UseVisualStyleBackColor = False
        '
        'OPT_MinMaxDA_Maximum
        '
        Me.OPT_MinMaxDA_Maximum.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MinMaxDA_Maximum.Checked = True
        Me.OPT_MinMaxDA_Maximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MinMaxDA_Maximum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MinMaxDA_Maximum.Location = New System.Drawing.Point(11, 52)
        Me.OPT_MinMaxDA_Maximum.Name = "OPT_MinMaxDA_Maximum"
        Me.OPT_MinMaxDA_Maximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MinMaxDA_Maximum.Size = New System.Drawing.Size(71, 17)
        Me.OPT_MinMaxDA_Maximum.TabIndex = 91
        Me.OPT_MinMaxDA_Maximum.TabStop = True
        Me.OPT_MinMaxDA_Maximum.Tag = "2"
        Me.OPT_MinMaxDA_Maximum.Text = "Ma&ximum"
        Me.OPT_MinMaxDA_Maximum.UseVisualStyleBackColor = False
        '
        'TXT_DAValue
        '
        Me.TXT_DAValue.AcceptsReturn = True
        Me.TXT_DAValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DAValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DAValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DAValue.Location = New System.Drawing.Point(8, 77)
        Me.TXT_DAValue.MaxLength = 0
        Me.TXT_DAValue.Name = "TXT_DAValue"
        Me.TXT_DAValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DAValue.Size = New System.Drawing.Size(75, 20)
        Me.TXT_DAValue.TabIndex = 92
        '
        'CMB_DAUnits
        '
        Me.CMB_DAUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DAUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DAUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DAUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DAUnits.Location = New System.Drawing.Point(89, 77)
        Me.CMB_DAUnits.Name = "CMB_DAUnits"
        Me.CMB_DAUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DAUnits.Size = New System.Drawing.Size(140, 21)
        Me.CMB_DAUnits.TabIndex = 93
        '
        'BTN_AddDA
        '
        Me.BTN_AddDA.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddDA.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddDA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddDA.Image = My.Resources.Resources.aft16_Arrow_Blue_Right_2
        Me.BTN_AddDA.Location = New System.Drawing.Point(8, 106)
        Me.BTN_AddDA.Name = "BTN_AddDA"
        Me.BTN_AddDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddDA.Size = New System.Drawing.Size(118, 25)
        Me.BTN_AddDA.TabIndex = 94
        Me.BTN_AddDA.Text = "Add to List"
        Me.BTN_AddDA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BTN_AddDA.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.BTN_AddDA.UseVisualStyleBackColor = False
        '
        'LST_DefinedDA
        '
        Me.LST_DefinedDA.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DefinedDA.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DefinedDA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DefinedDA.Location = New System.Drawing.Point(264, 19)
        Me.LST_DefinedDA.Name = "LST_DefinedDA"
        Me.LST_DefinedDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DefinedDA.SelectedIndexLast = 0
        Me.LST_DefinedDA.Size = New System.Drawing.Size(303, 108)
        Me.LST_DefinedDA.TabIndex = 100
        '
        'BTN_RemoveDA
        '
        Me.BTN_RemoveDA.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RemoveDA.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RemoveDA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RemoveDA.Location = New System.Drawing.Point(311, 132)
        Me.BTN_RemoveDA.Name = "BTN_RemoveDA"
        Me.BTN_RemoveDA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RemoveDA.Size = New System.Drawing.Size(103, 21)
        Me.BTN_RemoveDA.TabIndex = 101
        Me.BTN_RemoveDA.Text = "Remove"
        Me.BTN_RemoveDA.UseVisualStyleBackColor = False
        '
        'CMB_DAObjectType
        '
        Me.CMB_DAObjectType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DAObjectType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DAObjectType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DAObjectType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DAObjectType.Location = New System.Drawing.Point(137, 57)
        Me.CMB_DAObjectType.Name = "CMB_DAObjectType"
        Me.CMB_DAObjectType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DAObjectType.Size = New System.Drawing.Size(211, 21)
        Me.CMB_DAObjectType.TabIndex = 105
        '
        'LBL_ObjectType
        '
        Me.LBL_ObjectType.AutoSize = True
        Me.LBL_ObjectType.Location = New System.Drawing.Point(64, 60)
        Me.LBL_ObjectType.Name = "LBL_ObjectType"
        Me.LBL_ObjectType.Size = New System.Drawing.Size(68, 13)
        Me.LBL_ObjectType.TabIndex = 104
        Me.LBL_ObjectType.Text = "Object Type:"
        '
        'TXT_DAName
        '
        Me.TXT_DAName.AcceptsReturn = True
        Me.TXT_DAName.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DAName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DAName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DAName.Location = New System.Drawing.Point(107, 26)
        Me.TXT_DAName.MaxLength = 0
        Me.TXT_DAName.Name = "TXT_DAName"
        Me.TXT_DAName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DAName.Size = New System.Drawing.Size(241, 20)
        Me.TXT_DAName.TabIndex = 103
        '
        'LBL_Name
        '
        Me.LBL_Name.AutoSize = True
        Me.LBL_Name.Location = New System.Drawing.Point(64, 29)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
        Me.LBL_Name.TabIndex = 102
        Me.LBL_Name.Text = "Name:"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(792, 611)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Cancel.TabIndex = 4
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(896, 611)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Help.TabIndex = 5
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(696, 611)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 21)
        Me.BTN_OK.TabIndex = 3
        Me.BTN_OK.Text = "O&K"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_OtherActions
        '
        Me.BTN_OtherActions.Location = New System.Drawing.Point(485, 145)
        Me.BTN_OtherActions.Name = "BTN_OtherActions"
        Me.BTN_OtherActions.Size = New System.Drawing.Size(178, 25)
        Me.BTN_OtherActions.TabIndex = 131
        Me.BTN_OtherActions.Text = "Other Actions"
        Me.BTN_OtherActions.UseVisualStyleBackColor = False
        '
        'BTN_CreateDesignAlert
        '
        Me.BTN_CreateDesignAlert.Image = My.Resources.Resources.DesignAlertBlack_16
        Me.BTN_CreateDesignAlert.Location = New System.Drawing.Point(485, 21)
        Me.BTN_CreateDesignAlert.Name = "BTN_CreateDesignAlert"
        Me.BTN_CreateDesignAlert.Size = New System.Drawing.Size(178, 34)
        Me.BTN_CreateDesignAlert.TabIndex = 130
        Me.BTN_CreateDesignAlert.Text = "   Create New Design Alert"
        Me.BTN_CreateDesignAlert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BTN_CreateDesignAlert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTN_CreateDesignAlert.UseVisualStyleBackColor = False
        '
        'BTN_DeleteDesignAlert
        '
        Me.BTN_DeleteDesignAlert.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_DeleteDesignAlert.Location = New System.Drawing.Point(485, 101)
        Me.BTN_DeleteDesignAlert.Name = "BTN_DeleteDesignAlert"
        Me.BTN_DeleteDesignAlert.Size = New System.Drawing.Size(178, 34)
        Me.BTN_DeleteDesignAlert.TabIndex = 133
        Me.BTN_DeleteDesignAlert.Text = "     Delete Design Alert"
        Me.BTN_DeleteDesignAlert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BTN_DeleteDesignAlert.UseVisualStyleBackColor = False
        '
        'PIC_OtherActions
        '
        Me.PIC_OtherActions.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_OtherActions.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_OtherActions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_OtherActions.Image = CType(resources.GetObject("PIC_OtherActions.Image"), System.Drawing.Image)
        Me.PIC_OtherActions.Location = New System.Drawing.Point(632, 154)
        Me.PIC_OtherActions.Name = "PIC_OtherActions"
        Me.PIC_OtherActions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_OtherActions.Size = New System.Drawing.Size(14, 9)
        Me.PIC_OtherActions.TabIndex = 136
        Me.PIC_OtherActions.TabStop = False
        '
        'cmData
        '
        Me.cmData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mRename, Me.ToolStripSeparator1, Me.mMoveUp, Me.mMoveDown})
        Me.cmData.Name = "cmData"
        Me.cmData.Size = New System.Drawing.Size(139, 76)
        '
        'mRename
        '
        Me.mRename.Name = "mRename"
        Me.mRename.Size = New System.Drawing.Size(138, 22)
        Me.mRename.Text = "Rename..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(135, 6)
        '
        'mMoveUp
        '
        Me.mMoveUp.Name = "mMoveUp"
        Me.mMoveUp.Size = New System.Drawing.Size(138, 22)
        Me.mMoveUp.Text = "Move Up"
        '
        'mMoveDown
        '
        Me.mMoveDown.Name = "mMoveDown"
        Me.mMoveDown.Size = New System.Drawing.Size(138, 22)
        Me.mMoveDown.Text = "Move Down"
        '
        'CHK_IncMomentum
        '
        Me.CHK_IncMomentum.AutoSize = True
        Me.CHK_IncMomentum.Location = New System.Drawing.Point(134, 104)
        Me.CHK_IncMomentum.Name = "CHK_IncMomentum"
        Me.CHK_IncMomentum.Size = New System.Drawing.Size(116, 17)
        Me.CHK_IncMomentum.TabIndex = 95
        Me.CHK_IncMomentum.Text = "Include Momentum"
        Me.CHK_IncMomentum.UseVisualStyleBackColor = True
        Me.CHK_IncMomentum.Visible = False
        '
        'CHK_IncFriction
        '
        Me.CHK_IncFriction.AutoSize = True
        Me.CHK_IncFriction.Location = New System.Drawing.Point(149, 114)
        Me.CHK_IncFriction.Name = "CHK_IncFriction"
        Me.CHK_IncFriction.Size = New System.Drawing.Size(98, 17)
        Me.CHK_IncFriction.TabIndex = 96
        Me.CHK_IncFriction.Text = "Include Friction"
        Me.CHK_IncFriction.UseVisualStyleBackColor = True
        Me.CHK_IncFriction.Visible = False
        '
        'DesignAlertMgrFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1001, 644)
        Me.Controls.Add(Me.PIC_OtherActions)
        Me.Controls.Add(Me.CHK_ShowMore)
        Me.Controls.Add(Me.PIC_ObjType)
        Me.Controls.Add(Me.BTN_EditDA)
        Me.Controls.Add(Me.BTN_DeleteDesignAlert)
        Me.Controls.Add(Me.FRA_ShowPipes)
        Me.Controls.Add(Me.BTN_OtherActions)
        Me.Controls.Add(Me.BTN_CreateDesignAlert)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.FRM_EditDA)
        Me.Controls.Add(Me.FRM_ExistingDAs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DesignAlertMgrFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Design Alert Manager"
        Me.FRM_ExistingDAs.ResumeLayout(False)
        CType(Me.PIC_DA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_ObjType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRA_ShowPipes.ResumeLayout(False)
        Me.FRM_EditDA.ResumeLayout(False)
        Me.FRM_EditDA.PerformLayout()
        CType(Me.PIC_Edit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Actions.ResumeLayout(False)
        Me.FRM_Actions.PerformLayout()
        Me.FRM_Parameters.ResumeLayout(False)
        Me.FRM_AvailableDA.ResumeLayout(False)
        Me.FRM_AvailableDA.PerformLayout()
        CType(Me.PIC_OtherActions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FRM_ExistingDAs As System.Windows.Forms.GroupBox
    Friend WithEvents TVW_ExistingDAs As System.Windows.Forms.TreeView
    Friend WithEvents FRM_EditDA As System.Windows.Forms.GroupBox
    Public WithEvents FRM_AvailableDA As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_AvailableDA As AFTComboBox
    Public WithEvents OPT_MinMaxDA_Minimum As System.Windows.Forms.RadioButton
    Public WithEvents OPT_MinMaxDA_Maximum As System.Windows.Forms.RadioButton
    Public WithEvents TXT_DAValue As System.Windows.Forms.TextBox
    Friend WithEvents CMB_DAUnits As AFTComboBox
    Public WithEvents BTN_AddDA As System.Windows.Forms.Button
    Friend WithEvents LST_DefinedDA As AFTListBox
    Public WithEvents BTN_RemoveDA As System.Windows.Forms.Button
    Friend WithEvents LBL_Name As System.Windows.Forms.Label
    Friend WithEvents CMB_DAObjectType As AFTComboBox
    Friend WithEvents LBL_ObjectType As System.Windows.Forms.Label
    Public WithEvents TXT_DAName As System.Windows.Forms.TextBox
    Public WithEvents BTN_EditDA As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Friend WithEvents FRM_Parameters As System.Windows.Forms.GroupBox
    Friend WithEvents FRM_Actions As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ClearAllDA As System.Windows.Forms.Button
    Friend WithEvents OPT_AnyParam As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_AllParams As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_UpdateAddDA As System.Windows.Forms.Button
    Public WithEvents FRA_ShowPipes As System.Windows.Forms.GroupBox
    Public WithEvents OPT_DisplayPipes_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayPipes_All As System.Windows.Forms.RadioButton
    Public WithEvents BTN_SelectPipes_None As System.Windows.Forms.Button
    Friend WithEvents LST_ShowPipesJcts As AFTCheckedListBox
    Public WithEvents BTN_SelectPipes_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectSpecialPipes As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Workspace As System.Windows.Forms.Button
    Public WithEvents LBL_PipeCount As System.Windows.Forms.Label
    Friend WithEvents BTN_CancelEdit As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_OtherActions As System.Windows.Forms.Button
    Friend WithEvents BTN_CreateDesignAlert As System.Windows.Forms.Button
    Friend WithEvents BTN_DeleteDesignAlert As System.Windows.Forms.Button
    Friend WithEvents PIC_DA As System.Windows.Forms.PictureBox
    Friend WithEvents CHK_ShowMore As System.Windows.Forms.CheckBox
    Friend WithEvents PIC_Edit As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_ObjType As System.Windows.Forms.PictureBox
    Public WithEvents PIC_OtherActions As System.Windows.Forms.PictureBox
    Friend WithEvents cmData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CHK_IncFriction As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_IncMomentum As System.Windows.Forms.CheckBox
End Class
