<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingCandidateSetsUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingCandidateSetsUC))
        Me.mEditSets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mSaveSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveAllSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExportToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.PNL_CandidateSets = New System.Windows.Forms.Panel()
        Me.PNL_AssignSets = New CodeBase.RENVEVIAPanelXpand()
        Me.PNL_DRAssignControls = New System.Windows.Forms.Panel()
        Me.GRD_SetApplication = New CodeBase.RENVEVIAGrid()
        Me.FRM_AssignSet_Buttons = New System.Windows.Forms.Panel()
        Me.OPT_SetApplication_All = New System.Windows.Forms.RadioButton()
        Me.OPT_SetApplication_CollapseAll = New System.Windows.Forms.RadioButton()
        Me.SPL_CandidateSets = New System.Windows.Forms.Splitter()
        Me.PNL_DefineSets = New CodeBase.RENVEVIAPanelXpand()
        Me.PNL_DRDefineControls = New System.Windows.Forms.Panel()
        Me.GRD_CandidateSets = New CodeBase.RENVEVIAGrid()
        Me.FRM_DefineSets_ButtonsBottom = New System.Windows.Forms.Panel()
        Me.OPT_CandidateSets_All = New System.Windows.Forms.RadioButton()
        Me.OPT_CandidateSets_CollapseAll = New System.Windows.Forms.RadioButton()
        Me.FRM_DefineSets_ButtonsTop = New CodeBase.AFTPanel()
        Me.BTN_LoadSets = New System.Windows.Forms.Button()
        Me.BTN_NewSet = New System.Windows.Forms.Button()
        Me.BTN_RenameSet = New System.Windows.Forms.Button()
        Me.BTN_SaveSets = New System.Windows.Forms.Button()
        Me.BTN_DeleteSet = New System.Windows.Forms.Button()
        Me.BTN_EditSet = New System.Windows.Forms.Button()
        Me.mCSGPipeList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PipesInGroupToolTip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.mEditSets.SuspendLayout()
        Me.PNL_CandidateSets.SuspendLayout()
        Me.PNL_AssignSets.SuspendLayout()
        Me.PNL_DRAssignControls.SuspendLayout()
        CType(Me.GRD_SetApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_AssignSet_Buttons.SuspendLayout()
        Me.PNL_DefineSets.SuspendLayout()
        Me.PNL_DRDefineControls.SuspendLayout()
        CType(Me.GRD_CandidateSets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_DefineSets_ButtonsBottom.SuspendLayout()
        Me.FRM_DefineSets_ButtonsTop.SuspendLayout()
        Me.mCSGPipeList.SuspendLayout()
        Me.SuspendLayout()
        '
        'mEditSets
        '
        Me.mEditSets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSaveSet, Me.mSaveAllSets, Me.mExportToExcel})
        Me.mEditSets.Name = "mEditConstraint"
        Me.mEditSets.Size = New System.Drawing.Size(160, 70)
        '
        'mSaveSet
        '
        Me.mSaveSet.Name = "mSaveSet"
        Me.mSaveSet.Size = New System.Drawing.Size(159, 22)
        Me.mSaveSet.Text = "Save Selected..."
        '
        'mSaveAllSets
        '
        Me.mSaveAllSets.Name = "mSaveAllSets"
        Me.mSaveAllSets.Size = New System.Drawing.Size(159, 22)
        Me.mSaveAllSets.Text = "Save All..."
        '
        'mExportToExcel
        '
        Me.mExportToExcel.Name = "mExportToExcel"
        Me.mExportToExcel.Size = New System.Drawing.Size(159, 22)
        Me.mExportToExcel.Text = "Export to Excel..."
        '
        'PNL_CandidateSets
        '
        Me.PNL_CandidateSets.Controls.Add(Me.PNL_AssignSets)
        Me.PNL_CandidateSets.Controls.Add(Me.SPL_CandidateSets)
        Me.PNL_CandidateSets.Controls.Add(Me.PNL_DefineSets)
        Me.PNL_CandidateSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_CandidateSets.Location = New System.Drawing.Point(0, 0)
        Me.PNL_CandidateSets.MinimumSize = New System.Drawing.Size(443, 0)
        Me.PNL_CandidateSets.Name = "PNL_CandidateSets"
        Me.PNL_CandidateSets.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PNL_CandidateSets.Size = New System.Drawing.Size(1095, 699)
        Me.PNL_CandidateSets.TabIndex = 155
        '
        'PNL_AssignSets
        '
        Me.PNL_AssignSets.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PNL_AssignSets.BackColor = System.Drawing.Color.Bisque
        Me.PNL_AssignSets.BorderBottom = True
        Me.PNL_AssignSets.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.PNL_AssignSets.BorderLeft = True
        Me.PNL_AssignSets.BorderRight = True
        Me.PNL_AssignSets.BorderTop = True
        Me.PNL_AssignSets.BorderUnderHeader = True
        Me.PNL_AssignSets.Caption = "Assign Candidate Sets to Pipes"
        Me.PNL_AssignSets.CollapsedImage = My.Resources.Resources.chevrondown
        Me.PNL_AssignSets.Controls.Add(Me.PNL_DRAssignControls)
        Me.PNL_AssignSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_AssignSets.ExpandedHeight = 435
        Me.PNL_AssignSets.ExpandedImage = My.Resources.Resources.chevronup
        Me.PNL_AssignSets.ExpandToFillContainer = True
        Me.PNL_AssignSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNL_AssignSets.ForeColor = System.Drawing.Color.Black
        Me.PNL_AssignSets.HasHeader = True
        Me.PNL_AssignSets.HeaderHeight = 27
        Me.PNL_AssignSets.HeightMax = 0
        Me.PNL_AssignSets.HeightMin = 0
        Me.PNL_AssignSets.IsExpanded = True
        Me.PNL_AssignSets.Location = New System.Drawing.Point(0, 264)
        Me.PNL_AssignSets.Name = "PNL_AssignSets"
        Me.PNL_AssignSets.Padding = New System.Windows.Forms.Padding(1)
        Me.PNL_AssignSets.Size = New System.Drawing.Size(1095, 435)
        Me.PNL_AssignSets.TabIndex = 151
        Me.PNL_AssignSets.Text = "RENVEVIAPanelXPand"
        '
        'PNL_DRAssignControls
        '
        Me.PNL_DRAssignControls.Controls.Add(Me.GRD_SetApplication)
        Me.PNL_DRAssignControls.Controls.Add(Me.FRM_AssignSet_Buttons)
        Me.PNL_DRAssignControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_DRAssignControls.Location = New System.Drawing.Point(1, 26)
        Me.PNL_DRAssignControls.Name = "PNL_DRAssignControls"
        Me.PNL_DRAssignControls.Size = New System.Drawing.Size(1093, 408)
        Me.PNL_DRAssignControls.TabIndex = 1
        '
        'GRD_SetApplication
        '
        Me.GRD_SetApplication.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_SetApplication.Cols = 4
        Me.GRD_SetApplication.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.GRD_SetApplication.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_SetApplication.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SetApplication.FixedCols = 0
        Me.GRD_SetApplication.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_SetApplication.GridCollapsed = True
        Me.GRD_SetApplication.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SetApplication.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_SetApplication.IgnoreDiacritics = True
        Me.GRD_SetApplication.Location = New System.Drawing.Point(0, 0)
        Me.GRD_SetApplication.MouseDownCol = 0
        Me.GRD_SetApplication.MouseDownRow = 0
        Me.GRD_SetApplication.Name = "GRD_SetApplication"
        Me.GRD_SetApplication.NodeClosedPicture = Nothing
        Me.GRD_SetApplication.NodeOpenPicture = Nothing
        Me.GRD_SetApplication.OutlineCol = -1
        Me.GRD_SetApplication.Rows = 25
        Me.GRD_SetApplication.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_SetApplication.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_SetApplication.Size = New System.Drawing.Size(1093, 381)
        Me.GRD_SetApplication.StyleInfo = resources.GetString("GRD_SetApplication.StyleInfo")
        Me.GRD_SetApplication.TabIndex = 146
        Me.GRD_SetApplication.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_AssignSet_Buttons
        '
        Me.FRM_AssignSet_Buttons.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.OPT_SetApplication_All)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.OPT_SetApplication_CollapseAll)
        Me.FRM_AssignSet_Buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FRM_AssignSet_Buttons.Location = New System.Drawing.Point(0, 381)
        Me.FRM_AssignSet_Buttons.Margin = New System.Windows.Forms.Padding(2)
        Me.FRM_AssignSet_Buttons.Name = "FRM_AssignSet_Buttons"
        Me.FRM_AssignSet_Buttons.Size = New System.Drawing.Size(1093, 27)
        Me.FRM_AssignSet_Buttons.TabIndex = 148
        '
        'OPT_SetApplication_All
        '
        Me.OPT_SetApplication_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_SetApplication_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SetApplication_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SetApplication_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SetApplication_All.Image = CType(resources.GetObject("OPT_SetApplication_All.Image"), System.Drawing.Image)
        Me.OPT_SetApplication_All.Location = New System.Drawing.Point(4, 3)
        Me.OPT_SetApplication_All.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_SetApplication_All.Name = "OPT_SetApplication_All"
        Me.OPT_SetApplication_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SetApplication_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_SetApplication_All.TabIndex = 25
        Me.OPT_SetApplication_All.Tag = "0"
        Me.OPT_SetApplication_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_SetApplication_All.UseVisualStyleBackColor = False
        '
        'OPT_SetApplication_CollapseAll
        '
        Me.OPT_SetApplication_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_SetApplication_CollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SetApplication_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SetApplication_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SetApplication_CollapseAll.Image = CType(resources.GetObject("OPT_SetApplication_CollapseAll.Image"), System.Drawing.Image)
        Me.OPT_SetApplication_CollapseAll.Location = New System.Drawing.Point(26, 3)
        Me.OPT_SetApplication_CollapseAll.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_SetApplication_CollapseAll.Name = "OPT_SetApplication_CollapseAll"
        Me.OPT_SetApplication_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SetApplication_CollapseAll.Size = New System.Drawing.Size(22, 22)
        Me.OPT_SetApplication_CollapseAll.TabIndex = 26
        Me.OPT_SetApplication_CollapseAll.Tag = "1"
        Me.OPT_SetApplication_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_SetApplication_CollapseAll.UseVisualStyleBackColor = False
        '
        'SPL_CandidateSets
        '
        Me.SPL_CandidateSets.Dock = System.Windows.Forms.DockStyle.Top
        Me.SPL_CandidateSets.Location = New System.Drawing.Point(0, 259)
        Me.SPL_CandidateSets.Name = "SPL_CandidateSets"
        Me.SPL_CandidateSets.Size = New System.Drawing.Size(1095, 5)
        Me.SPL_CandidateSets.TabIndex = 151
        Me.SPL_CandidateSets.TabStop = False
        '
        'PNL_DefineSets
        '
        Me.PNL_DefineSets.BackColor = System.Drawing.Color.Bisque
        Me.PNL_DefineSets.BorderBottom = True
        Me.PNL_DefineSets.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.PNL_DefineSets.BorderLeft = True
        Me.PNL_DefineSets.BorderRight = True
        Me.PNL_DefineSets.BorderTop = True
        Me.PNL_DefineSets.BorderUnderHeader = True
        Me.PNL_DefineSets.Caption = "Define Candidate Sets"
        Me.PNL_DefineSets.CollapsedImage = My.Resources.Resources.chevrondown
        Me.PNL_DefineSets.Controls.Add(Me.PNL_DRDefineControls)
        Me.PNL_DefineSets.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_DefineSets.ExpandedHeight = 249
        Me.PNL_DefineSets.ExpandedImage = My.Resources.Resources.chevronup
        Me.PNL_DefineSets.ExpandToFillContainer = False
        Me.PNL_DefineSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNL_DefineSets.ForeColor = System.Drawing.Color.Black
        Me.PNL_DefineSets.HasHeader = True
        Me.PNL_DefineSets.HeaderHeight = 27
        Me.PNL_DefineSets.HeightMax = 0
        Me.PNL_DefineSets.HeightMin = 0
        Me.PNL_DefineSets.IsExpanded = True
        Me.PNL_DefineSets.Location = New System.Drawing.Point(0, 10)
        Me.PNL_DefineSets.Name = "PNL_DefineSets"
        Me.PNL_DefineSets.Padding = New System.Windows.Forms.Padding(1)
        Me.PNL_DefineSets.Size = New System.Drawing.Size(1095, 249)
        Me.PNL_DefineSets.TabIndex = 150
        Me.PNL_DefineSets.Text = "RENVEVIAPanelXPand"
        '
        'PNL_DRDefineControls
        '
        Me.PNL_DRDefineControls.Controls.Add(Me.GRD_CandidateSets)
        Me.PNL_DRDefineControls.Controls.Add(Me.FRM_DefineSets_ButtonsBottom)
        Me.PNL_DRDefineControls.Controls.Add(Me.FRM_DefineSets_ButtonsTop)
        Me.PNL_DRDefineControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_DRDefineControls.Location = New System.Drawing.Point(1, 26)
        Me.PNL_DRDefineControls.Name = "PNL_DRDefineControls"
        Me.PNL_DRDefineControls.Size = New System.Drawing.Size(1093, 222)
        Me.PNL_DRDefineControls.TabIndex = 1
        '
        'GRD_CandidateSets
        '
        Me.GRD_CandidateSets.AllowBigSelection = False
        Me.GRD_CandidateSets.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_CandidateSets.Cols = 4
        Me.GRD_CandidateSets.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.GRD_CandidateSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_CandidateSets.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_CandidateSets.FixedCols = 0
        Me.GRD_CandidateSets.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_CandidateSets.GridCollapsed = True
        Me.GRD_CandidateSets.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_CandidateSets.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_CandidateSets.IgnoreDiacritics = True
        Me.GRD_CandidateSets.Location = New System.Drawing.Point(0, 45)
        Me.GRD_CandidateSets.MouseDownCol = 0
        Me.GRD_CandidateSets.MouseDownRow = 0
        Me.GRD_CandidateSets.Name = "GRD_CandidateSets"
        Me.GRD_CandidateSets.NodeClosedPicture = Nothing
        Me.GRD_CandidateSets.NodeOpenPicture = Nothing
        Me.GRD_CandidateSets.OutlineCol = -1
        Me.GRD_CandidateSets.Rows = 25
        Me.GRD_CandidateSets.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_CandidateSets.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_CandidateSets.Size = New System.Drawing.Size(1093, 150)
        Me.GRD_CandidateSets.StyleInfo = resources.GetString("GRD_CandidateSets.StyleInfo")
        Me.GRD_CandidateSets.TabIndex = 147
        Me.GRD_CandidateSets.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_DefineSets_ButtonsBottom
        '
        Me.FRM_DefineSets_ButtonsBottom.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsBottom.Controls.Add(Me.OPT_CandidateSets_All)
        Me.FRM_DefineSets_ButtonsBottom.Controls.Add(Me.OPT_CandidateSets_CollapseAll)
        Me.FRM_DefineSets_ButtonsBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FRM_DefineSets_ButtonsBottom.Location = New System.Drawing.Point(0, 195)
        Me.FRM_DefineSets_ButtonsBottom.Margin = New System.Windows.Forms.Padding(2)
        Me.FRM_DefineSets_ButtonsBottom.Name = "FRM_DefineSets_ButtonsBottom"
        Me.FRM_DefineSets_ButtonsBottom.Size = New System.Drawing.Size(1093, 27)
        Me.FRM_DefineSets_ButtonsBottom.TabIndex = 149
        '
        'OPT_CandidateSets_All
        '
        Me.OPT_CandidateSets_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_CandidateSets_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_CandidateSets_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CandidateSets_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CandidateSets_All.Image = CType(resources.GetObject("OPT_CandidateSets_All.Image"), System.Drawing.Image)
        Me.OPT_CandidateSets_All.Location = New System.Drawing.Point(0, 3)
        Me.OPT_CandidateSets_All.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_CandidateSets_All.Name = "OPT_CandidateSets_All"
        Me.OPT_CandidateSets_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CandidateSets_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_CandidateSets_All.TabIndex = 25
        Me.OPT_CandidateSets_All.Tag = "0"
        Me.OPT_CandidateSets_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_CandidateSets_All.UseVisualStyleBackColor = False
        '
        'OPT_CandidateSets_CollapseAll
        '
        Me.OPT_CandidateSets_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_CandidateSets_CollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_CandidateSets_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CandidateSets_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CandidateSets_CollapseAll.Image = CType(resources.GetObject("OPT_CandidateSets_CollapseAll.Image"), System.Drawing.Image)
        Me.OPT_CandidateSets_CollapseAll.Location = New System.Drawing.Point(22, 3)
        Me.OPT_CandidateSets_CollapseAll.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_CandidateSets_CollapseAll.Name = "OPT_CandidateSets_CollapseAll"
        Me.OPT_CandidateSets_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CandidateSets_CollapseAll.Size = New System.Drawing.Size(22, 22)
        Me.OPT_CandidateSets_CollapseAll.TabIndex = 26
        Me.OPT_CandidateSets_CollapseAll.Tag = "1"
        Me.OPT_CandidateSets_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_CandidateSets_CollapseAll.UseVisualStyleBackColor = False
        '
        'FRM_DefineSets_ButtonsTop
        '
        Me.FRM_DefineSets_ButtonsTop.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.BorderColorDark = System.Drawing.SystemColors.ButtonShadow
        Me.FRM_DefineSets_ButtonsTop.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_DefineSets_ButtonsTop.BorderColorShowDarkOnly = True
        Me.FRM_DefineSets_ButtonsTop.BorderShowLeft = False
        Me.FRM_DefineSets_ButtonsTop.BorderShowRight = False
        Me.FRM_DefineSets_ButtonsTop.BorderShowTop = False
        Me.FRM_DefineSets_ButtonsTop.Caption = ""
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_LoadSets)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_NewSet)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_RenameSet)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_SaveSets)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_DeleteSet)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_EditSet)
        Me.FRM_DefineSets_ButtonsTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_DefineSets_ButtonsTop.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_DefineSets_ButtonsTop.GradientAngle = 90.0!
        Me.FRM_DefineSets_ButtonsTop.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.Location = New System.Drawing.Point(0, 0)
        Me.FRM_DefineSets_ButtonsTop.Name = "FRM_DefineSets_ButtonsTop"
        Me.FRM_DefineSets_ButtonsTop.Size = New System.Drawing.Size(1093, 45)
        Me.FRM_DefineSets_ButtonsTop.TabIndex = 103
        Me.FRM_DefineSets_ButtonsTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_LoadSets
        '
        Me.BTN_LoadSets.AutoSize = True
        Me.BTN_LoadSets.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LoadSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LoadSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_LoadSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LoadSets.Image = CType(resources.GetObject("BTN_LoadSets.Image"), System.Drawing.Image)
        Me.BTN_LoadSets.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_LoadSets.Location = New System.Drawing.Point(355, 4)
        Me.BTN_LoadSets.Name = "BTN_LoadSets"
        Me.BTN_LoadSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LoadSets.Size = New System.Drawing.Size(68, 36)
        Me.BTN_LoadSets.TabIndex = 103
        Me.BTN_LoadSets.Text = "Load"
        Me.BTN_LoadSets.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_LoadSets.UseVisualStyleBackColor = False
        '
        'BTN_NewSet
        '
        Me.BTN_NewSet.AutoSize = True
        Me.BTN_NewSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_NewSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_NewSet.Image = CType(resources.GetObject("BTN_NewSet.Image"), System.Drawing.Image)
        Me.BTN_NewSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_NewSet.Location = New System.Drawing.Point(5, 4)
        Me.BTN_NewSet.Name = "BTN_NewSet"
        Me.BTN_NewSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewSet.Size = New System.Drawing.Size(68, 36)
        Me.BTN_NewSet.TabIndex = 97
        Me.BTN_NewSet.Text = "New"
        Me.BTN_NewSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_NewSet.UseVisualStyleBackColor = False
        '
        'BTN_RenameSet
        '
        Me.BTN_RenameSet.AutoSize = True
        Me.BTN_RenameSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RenameSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RenameSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_RenameSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RenameSet.Image = My.Resources.Resources.Replace
        Me.BTN_RenameSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_RenameSet.Location = New System.Drawing.Point(145, 4)
        Me.BTN_RenameSet.Name = "BTN_RenameSet"
        Me.BTN_RenameSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RenameSet.Size = New System.Drawing.Size(68, 36)
        Me.BTN_RenameSet.TabIndex = 102
        Me.BTN_RenameSet.Text = "Rename"
        Me.BTN_RenameSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_RenameSet.UseVisualStyleBackColor = False
        '
        'BTN_SaveSets
        '
        Me.BTN_SaveSets.AutoSize = True
        Me.BTN_SaveSets.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_SaveSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveSets.Image = CType(resources.GetObject("BTN_SaveSets.Image"), System.Drawing.Image)
        Me.BTN_SaveSets.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_SaveSets.Location = New System.Drawing.Point(285, 4)
        Me.BTN_SaveSets.Name = "BTN_SaveSets"
        Me.BTN_SaveSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveSets.Size = New System.Drawing.Size(68, 36)
        Me.BTN_SaveSets.TabIndex = 100
        Me.BTN_SaveSets.Text = "Save"
        Me.BTN_SaveSets.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_SaveSets.UseVisualStyleBackColor = False
        '
        'BTN_DeleteSet
        '
        Me.BTN_DeleteSet.AutoSize = True
        Me.BTN_DeleteSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_DeleteSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteSet.Image = CType(resources.GetObject("BTN_DeleteSet.Image"), System.Drawing.Image)
        Me.BTN_DeleteSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DeleteSet.Location = New System.Drawing.Point(215, 4)
        Me.BTN_DeleteSet.Name = "BTN_DeleteSet"
        Me.BTN_DeleteSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteSet.Size = New System.Drawing.Size(68, 36)
        Me.BTN_DeleteSet.TabIndex = 99
        Me.BTN_DeleteSet.Text = "Delete"
        Me.BTN_DeleteSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_DeleteSet.UseVisualStyleBackColor = False
        '
        'BTN_EditSet
        '
        Me.BTN_EditSet.AutoSize = True
        Me.BTN_EditSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_EditSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditSet.Image = CType(resources.GetObject("BTN_EditSet.Image"), System.Drawing.Image)
        Me.BTN_EditSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_EditSet.Location = New System.Drawing.Point(75, 4)
        Me.BTN_EditSet.Name = "BTN_EditSet"
        Me.BTN_EditSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditSet.Size = New System.Drawing.Size(68, 36)
        Me.BTN_EditSet.TabIndex = 98
        Me.BTN_EditSet.Text = "Edit"
        Me.BTN_EditSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_EditSet.UseVisualStyleBackColor = False
        '
        'mCSGPipeList
        '
        Me.mCSGPipeList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mCSGPipeList.Name = "ContextMenuStrip1"
        Me.mCSGPipeList.Size = New System.Drawing.Size(137, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem1.Text = "Placeholder"
        '
        'PipesInGroupToolTip
        '
        Me.PipesInGroupToolTip.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'SizingCandidateSetsUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.PNL_CandidateSets)
        Me.Name = "SizingCandidateSetsUC"
        Me.Size = New System.Drawing.Size(1095, 699)
        Me.mEditSets.ResumeLayout(False)
        Me.PNL_CandidateSets.ResumeLayout(False)
        Me.PNL_AssignSets.ResumeLayout(False)
        Me.PNL_DRAssignControls.ResumeLayout(False)
        CType(Me.GRD_SetApplication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_AssignSet_Buttons.ResumeLayout(False)
        Me.PNL_DefineSets.ResumeLayout(False)
        Me.PNL_DRDefineControls.ResumeLayout(False)
        CType(Me.GRD_CandidateSets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_DefineSets_ButtonsBottom.ResumeLayout(False)
        Me.FRM_DefineSets_ButtonsTop.ResumeLayout(False)
        Me.FRM_DefineSets_ButtonsTop.PerformLayout()
        Me.mCSGPipeList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mEditSets As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mSaveSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveAllSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PNL_CandidateSets As System.Windows.Forms.Panel
    Friend WithEvents PNL_AssignSets As CodeBase.RENVEVIAPanelXpand
    Friend WithEvents PNL_DRAssignControls As System.Windows.Forms.Panel
    Public WithEvents GRD_SetApplication As CodeBase.RENVEVIAGrid
    Friend WithEvents SPL_CandidateSets As System.Windows.Forms.Splitter
    Friend WithEvents PNL_DefineSets As CodeBase.RENVEVIAPanelXpand
    Friend WithEvents PNL_DRDefineControls As System.Windows.Forms.Panel
    Friend WithEvents FRM_DefineSets_ButtonsTop As CodeBase.AFTPanel
    Public WithEvents BTN_NewSet As System.Windows.Forms.Button
    Public WithEvents BTN_RenameSet As System.Windows.Forms.Button
    Public WithEvents BTN_SaveSets As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteSet As System.Windows.Forms.Button
    Public WithEvents BTN_EditSet As System.Windows.Forms.Button
    Public WithEvents BTN_LoadSets As System.Windows.Forms.Button
    Public WithEvents GRD_CandidateSets As CodeBase.RENVEVIAGrid
    Friend WithEvents FRM_AssignSet_Buttons As System.Windows.Forms.Panel
    Public WithEvents OPT_SetApplication_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SetApplication_CollapseAll As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_DefineSets_ButtonsBottom As System.Windows.Forms.Panel
    Public WithEvents OPT_CandidateSets_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CandidateSets_CollapseAll As System.Windows.Forms.RadioButton
    Friend WithEvents mCSGPipeList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PipesInGroupToolTip As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents mExportToExcel As System.Windows.Forms.ToolStripMenuItem

End Class
