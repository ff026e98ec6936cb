<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PumpOptimizationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpOptimizationForm))
        Me.SSTab = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_PumpLists = New C1.Win.C1Command.C1DockingTabPage()
        Me.LBL_PumpLists = New System.Windows.Forms.Label()
        Me.BTN_LoadPumpList = New System.Windows.Forms.Button()
        Me.BTN_SavePumpListAll = New System.Windows.Forms.Button()
        Me.BTN_SavePumpList = New System.Windows.Forms.Button()
        Me.BTN_RenamePumpList = New System.Windows.Forms.Button()
        Me.BTN_DeletePumpList = New System.Windows.Forms.Button()
        Me.BTN_CreatePumpList = New System.Windows.Forms.Button()
        Me.FRM_PumpsInList = New System.Windows.Forms.GroupBox()
        Me.BTN_RemovePump = New System.Windows.Forms.Button()
        Me.BTN_SelectPump = New System.Windows.Forms.Button()
        Me.LBL_PumpsCurrentlyInList = New System.Windows.Forms.Label()
        Me.LBL_AvailablePumpsInModel = New System.Windows.Forms.Label()
        Me.LST_PumpListPumps = New CodeBase.AFTListBox
        Me.LST_AvailablePumps = New CodeBase.AFTListBox
        Me.LST_PumpLists = New CodeBase.AFTListBox
        Me.TAB_ConstraintSets = New C1.Win.C1Command.C1DockingTabPage()
        Me.OPT_ShowConstraintParams_Selected = New System.Windows.Forms.RadioButton()
        Me.OPT_ShowConstraintParams_All = New System.Windows.Forms.RadioButton()
        Me.BTN_EditConstraintSet = New System.Windows.Forms.Button()
        Me.BTN_CreateConstraintSet = New System.Windows.Forms.Button()
        Me.GRD_ConstraintParams = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.LBL_ConstraintSets = New System.Windows.Forms.Label()
        Me.LST_ConstraintDataSets = New CodeBase.AFTListBox
        Me.mEditConstraint = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mDeleteSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRenameSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveAllSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mLoadSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab.SuspendLayout()
        Me.TAB_PumpLists.SuspendLayout()
        Me.FRM_PumpsInList.SuspendLayout()
        Me.TAB_ConstraintSets.SuspendLayout()
        CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditConstraint.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.TAB_PumpLists)
        Me.SSTab.Controls.Add(Me.TAB_ConstraintSets)
        Me.SSTab.Location = New System.Drawing.Point(12, 17)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.Size = New System.Drawing.Size(597, 463)
        Me.SSTab.TabIndex = 1
        Me.SSTab.TabsSpacing = 0
        '
        'TAB_PumpLists
        '
        Me.TAB_PumpLists.Controls.Add(Me.LBL_PumpLists)
        Me.TAB_PumpLists.Controls.Add(Me.BTN_LoadPumpList)
        Me.TAB_PumpLists.Controls.Add(Me.BTN_SavePumpListAll)
        Me.TAB_PumpLists.Controls.Add(Me.BTN_SavePumpList)
        Me.TAB_PumpLists.Controls.Add(Me.BTN_RenamePumpList)
        Me.TAB_PumpLists.Controls.Add(Me.BTN_DeletePumpList)
        Me.TAB_PumpLists.Controls.Add(Me.BTN_CreatePumpList)
        Me.TAB_PumpLists.Controls.Add(Me.FRM_PumpsInList)
        Me.TAB_PumpLists.Controls.Add(Me.LST_PumpLists)
        Me.TAB_PumpLists.Location = New System.Drawing.Point(1, 26)
        Me.TAB_PumpLists.Name = "TAB_PumpLists"
        Me.TAB_PumpLists.Size = New System.Drawing.Size(595, 436)
        Me.TAB_PumpLists.TabIndex = 0
        Me.TAB_PumpLists.Text = "&Pump Lists"
        '
        'LBL_PumpLists
        '
        Me.LBL_PumpLists.AutoSize = True
        Me.LBL_PumpLists.Location = New System.Drawing.Point(17, 11)
        Me.LBL_PumpLists.Name = "LBL_PumpLists"
        Me.LBL_PumpLists.Size = New System.Drawing.Size(169, 17)
        Me.LBL_PumpLists.TabIndex = 8
        Me.LBL_PumpLists.Text = "P&ump Lists In This Model:"
        '
        'BTN_LoadPumpList
        '
        Me.BTN_LoadPumpList.Location = New System.Drawing.Point(391, 87)
        Me.BTN_LoadPumpList.Name = "BTN_LoadPumpList"
        Me.BTN_LoadPumpList.Size = New System.Drawing.Size(112, 23)
        Me.BTN_LoadPumpList.TabIndex = 7
        Me.BTN_LoadPumpList.Text = "&Load List..."
        Me.BTN_LoadPumpList.UseVisualStyleBackColor = False
        '
        'BTN_SavePumpListAll
        '
        Me.BTN_SavePumpListAll.Location = New System.Drawing.Point(391, 58)
        Me.BTN_SavePumpListAll.Name = "BTN_SavePumpListAll"
        Me.BTN_SavePumpListAll.Size = New System.Drawing.Size(112, 23)
        Me.BTN_SavePumpListAll.TabIndex = 6
        Me.BTN_SavePumpListAll.Text = "Sa&ve All Lists..."
        Me.BTN_SavePumpListAll.UseVisualStyleBackColor = False
        '
        'BTN_SavePumpList
        '
        Me.BTN_SavePumpList.Location = New System.Drawing.Point(391, 29)
        Me.BTN_SavePumpList.Name = "BTN_SavePumpList"
        Me.BTN_SavePumpList.Size = New System.Drawing.Size(112, 23)
        Me.BTN_SavePumpList.TabIndex = 5
        Me.BTN_SavePumpList.Text = "&Save List..."
        Me.BTN_SavePumpList.UseVisualStyleBackColor = False
        '
        'BTN_RenamePumpList
        '
        Me.BTN_RenamePumpList.Location = New System.Drawing.Point(272, 87)
        Me.BTN_RenamePumpList.Name = "BTN_RenamePumpList"
        Me.BTN_RenamePumpList.Size = New System.Drawing.Size(112, 23)
        Me.BTN_RenamePumpList.TabIndex = 4
        Me.BTN_RenamePumpList.Text = "&Rename List..."
        Me.BTN_RenamePumpList.UseVisualStyleBackColor = False
        '
        'BTN_DeletePumpList
        '
        Me.BTN_DeletePumpList.Location = New System.Drawing.Point(272, 58)
        Me.BTN_DeletePumpList.Name = "BTN_DeletePumpList"
        Me.BTN_DeletePumpList.Size = New System.Drawing.Size(112, 23)
        Me.BTN_DeletePumpList.TabIndex = 3
        Me.BTN_DeletePumpList.Text = "&Delete List"
        Me.BTN_DeletePumpList.UseVisualStyleBackColor = False
        '
        'BTN_CreatePumpList
        '
        Me.BTN_CreatePumpList.Location = New System.Drawing.Point(272, 29)
        Me.BTN_CreatePumpList.Name = "BTN_CreatePumpList"
        Me.BTN_CreatePumpList.Size = New System.Drawing.Size(112, 23)
        Me.BTN_CreatePumpList.TabIndex = 2
        Me.BTN_CreatePumpList.Text = "Cr&eate List..."
        Me.BTN_CreatePumpList.UseVisualStyleBackColor = False
        '
        'FRM_PumpsInList
        '
        Me.FRM_PumpsInList.CausesValidation = False
        Me.FRM_PumpsInList.Controls.Add(Me.BTN_RemovePump)
        Me.FRM_PumpsInList.Controls.Add(Me.BTN_SelectPump)
        Me.FRM_PumpsInList.Controls.Add(Me.LBL_PumpsCurrentlyInList)
        Me.FRM_PumpsInList.Controls.Add(Me.LBL_AvailablePumpsInModel)
        Me.FRM_PumpsInList.Controls.Add(Me.LST_PumpListPumps)
        Me.FRM_PumpsInList.Controls.Add(Me.LST_AvailablePumps)
        Me.FRM_PumpsInList.Location = New System.Drawing.Point(16, 120)
        Me.FRM_PumpsInList.Name = "FRM_PumpsInList"
        Me.FRM_PumpsInList.Size = New System.Drawing.Size(565, 200)
        Me.FRM_PumpsInList.TabIndex = 1
        Me.FRM_PumpsInList.TabStop = False
        Me.FRM_PumpsInList.Text = "Pumps List Definition"
        '
        'BTN_RemovePump
        '
        Me.BTN_RemovePump.Location = New System.Drawing.Point(240, 118)
        Me.BTN_RemovePump.Name = "BTN_RemovePump"
        Me.BTN_RemovePump.Size = New System.Drawing.Size(93, 23)
        Me.BTN_RemovePump.TabIndex = 12
        Me.BTN_RemovePump.Text = "Re&move"
        Me.BTN_RemovePump.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTN_RemovePump.UseVisualStyleBackColor = False
        '
        'BTN_SelectPump
        '
        Me.BTN_SelectPump.Location = New System.Drawing.Point(240, 80)
        Me.BTN_SelectPump.Name = "BTN_SelectPump"
        Me.BTN_SelectPump.Size = New System.Drawing.Size(93, 23)
        Me.BTN_SelectPump.TabIndex = 11
        Me.BTN_SelectPump.Text = "Add To List >>"
        Me.BTN_SelectPump.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTN_SelectPump.UseVisualStyleBackColor = False
        '
        'LBL_PumpsCurrentlyInList
        '
        Me.LBL_PumpsCurrentlyInList.AutoSize = True
        Me.LBL_PumpsCurrentlyInList.Location = New System.Drawing.Point(344, 24)
        Me.LBL_PumpsCurrentlyInList.Name = "LBL_PumpsCurrentlyInList"
        Me.LBL_PumpsCurrentlyInList.Size = New System.Drawing.Size(197, 17)
        Me.LBL_PumpsCurrentlyInList.TabIndex = 10
        Me.LBL_PumpsCurrentlyInList.Text = "Pumps Currentl&y In Pump List:"
        '
        'LBL_AvailablePumpsInModel
        '
        Me.LBL_AvailablePumpsInModel.AutoSize = True
        Me.LBL_AvailablePumpsInModel.Location = New System.Drawing.Point(16, 24)
        Me.LBL_AvailablePumpsInModel.Name = "LBL_AvailablePumpsInModel"
        Me.LBL_AvailablePumpsInModel.Size = New System.Drawing.Size(173, 17)
        Me.LBL_AvailablePumpsInModel.TabIndex = 9
        Me.LBL_AvailablePumpsInModel.Text = "A&vailable Pumps In Model:"
        '
        'LST_PumpListPumps
        '
        Me.LST_PumpListPumps.FormattingEnabled = True
        Me.LST_PumpListPumps.ItemHeight = 16
        Me.LST_PumpListPumps.Location = New System.Drawing.Point(344, 40)
        Me.LST_PumpListPumps.Name = "LST_PumpListPumps"
        Me.LST_PumpListPumps.SelectedIndexLast = 0
        Me.LST_PumpListPumps.Size = New System.Drawing.Size(211, 132)
        Me.LST_PumpListPumps.TabIndex = 2
        '
        'LST_AvailablePumps
        '
        Me.LST_AvailablePumps.FormattingEnabled = True
        Me.LST_AvailablePumps.ItemHeight = 16
        Me.LST_AvailablePumps.Location = New System.Drawing.Point(16, 40)
        Me.LST_AvailablePumps.Name = "LST_AvailablePumps"
        Me.LST_AvailablePumps.SelectedIndexLast = 0
        Me.LST_AvailablePumps.Size = New System.Drawing.Size(211, 132)
        Me.LST_AvailablePumps.TabIndex = 1
        '
        'LST_PumpLists
        '
        Me.LST_PumpLists.FormattingEnabled = True
        Me.LST_PumpLists.ItemHeight = 16
        Me.LST_PumpLists.Location = New System.Drawing.Point(18, 29)
        Me.LST_PumpLists.Name = "LST_PumpLists"
        Me.LST_PumpLists.SelectedIndexLast = 0
        Me.LST_PumpLists.Size = New System.Drawing.Size(241, 68)
        Me.LST_PumpLists.TabIndex = 0
        '
        'TAB_ConstraintSets
        '
        Me.TAB_ConstraintSets.Controls.Add(Me.OPT_ShowConstraintParams_Selected)
        Me.TAB_ConstraintSets.Controls.Add(Me.OPT_ShowConstraintParams_All)
        Me.TAB_ConstraintSets.Controls.Add(Me.BTN_EditConstraintSet)
        Me.TAB_ConstraintSets.Controls.Add(Me.BTN_CreateConstraintSet)
        Me.TAB_ConstraintSets.Controls.Add(Me.GRD_ConstraintParams)
        Me.TAB_ConstraintSets.Controls.Add(Me.LBL_ConstraintSets)
        Me.TAB_ConstraintSets.Controls.Add(Me.LST_ConstraintDataSets)
        Me.TAB_ConstraintSets.Location = New System.Drawing.Point(1, 26)
        Me.TAB_ConstraintSets.Name = "TAB_ConstraintSets"
        Me.TAB_ConstraintSets.Size = New System.Drawing.Size(595, 436)
        Me.TAB_ConstraintSets.TabIndex = 1
        Me.TAB_ConstraintSets.Text = "Constraint Sets"
        '
        'OPT_ShowConstraintParams_Selected
        '
        Me.OPT_ShowConstraintParams_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowConstraintParams_Selected.AutoSize = True
        Me.OPT_ShowConstraintParams_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowConstraintParams_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowConstraintParams_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowConstraintParams_Selected.Image = CType(resources.GetObject("OPT_ShowConstraintParams_Selected.Image"), System.Drawing.Image)
        Me.OPT_ShowConstraintParams_Selected.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_Selected.Location = New System.Drawing.Point(40, 405)
        Me.OPT_ShowConstraintParams_Selected.Name = "OPT_ShowConstraintParams_Selected"
        Me.OPT_ShowConstraintParams_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowConstraintParams_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowConstraintParams_Selected.TabIndex = 94
        Me.OPT_ShowConstraintParams_Selected.TabStop = True
        Me.OPT_ShowConstraintParams_Selected.Tag = "1"
        Me.OPT_ShowConstraintParams_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_Selected.UseVisualStyleBackColor = False
        '
        'OPT_ShowConstraintParams_All
        '
        Me.OPT_ShowConstraintParams_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowConstraintParams_All.AutoSize = True
        Me.OPT_ShowConstraintParams_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowConstraintParams_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowConstraintParams_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowConstraintParams_All.Image = CType(resources.GetObject("OPT_ShowConstraintParams_All.Image"), System.Drawing.Image)
        Me.OPT_ShowConstraintParams_All.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_All.Location = New System.Drawing.Point(18, 405)
        Me.OPT_ShowConstraintParams_All.Name = "OPT_ShowConstraintParams_All"
        Me.OPT_ShowConstraintParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowConstraintParams_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowConstraintParams_All.TabIndex = 93
        Me.OPT_ShowConstraintParams_All.TabStop = True
        Me.OPT_ShowConstraintParams_All.Tag = "0"
        Me.OPT_ShowConstraintParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_All.UseVisualStyleBackColor = False
        '
        'BTN_EditConstraintSet
        '
        Me.BTN_EditConstraintSet.Location = New System.Drawing.Point(323, 57)
        Me.BTN_EditConstraintSet.Name = "BTN_EditConstraintSet"
        Me.BTN_EditConstraintSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_EditConstraintSet.TabIndex = 92
        Me.BTN_EditConstraintSet.Text = "Other &Actions"
        Me.BTN_EditConstraintSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditConstraintSet.UseVisualStyleBackColor = False
        '
        'BTN_CreateConstraintSet
        '
        Me.BTN_CreateConstraintSet.Location = New System.Drawing.Point(323, 28)
        Me.BTN_CreateConstraintSet.Name = "BTN_CreateConstraintSet"
        Me.BTN_CreateConstraintSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_CreateConstraintSet.TabIndex = 23
        Me.BTN_CreateConstraintSet.Text = "Cr&eate Set..."
        Me.BTN_CreateConstraintSet.UseVisualStyleBackColor = False
        '
        'GRD_ConstraintParams
        '
        Me.GRD_ConstraintParams.Cols = 4
        Me.GRD_ConstraintParams.ColumnInfo = "4,0,0,0,0,95,Columns:"
        Me.GRD_ConstraintParams.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ConstraintParams.EditOptions = CType(106, C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_ConstraintParams.FixedCols = 0
        Me.GRD_ConstraintParams.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ConstraintParams.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_ConstraintParams.IgnoreDiacritics = True
        Me.GRD_ConstraintParams.Location = New System.Drawing.Point(18, 120)
        Me.GRD_ConstraintParams.Name = "GRD_ConstraintParams"
        Me.GRD_ConstraintParams.NodeClosedPicture = Nothing
        Me.GRD_ConstraintParams.NodeOpenPicture = Nothing
        Me.GRD_ConstraintParams.OutlineCol = -1
        Me.GRD_ConstraintParams.Rows = 25
        Me.GRD_ConstraintParams.ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
        Me.GRD_ConstraintParams.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_ConstraintParams.Size = New System.Drawing.Size(558, 280)
        Me.GRD_ConstraintParams.TabIndex = 42
        Me.GRD_ConstraintParams.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_ConstraintSets
        '
        Me.LBL_ConstraintSets.AutoSize = True
        Me.LBL_ConstraintSets.Location = New System.Drawing.Point(19, 11)
        Me.LBL_ConstraintSets.Name = "LBL_ConstraintSets"
        Me.LBL_ConstraintSets.Size = New System.Drawing.Size(196, 17)
        Me.LBL_ConstraintSets.TabIndex = 10
        Me.LBL_ConstraintSets.Text = "Constraint Sets In This &Model:"
        '
        'LST_ConstraintDataSets
        '
        Me.LST_ConstraintDataSets.FormattingEnabled = True
        Me.LST_ConstraintDataSets.ItemHeight = 16
        Me.LST_ConstraintDataSets.Location = New System.Drawing.Point(19, 28)
        Me.LST_ConstraintDataSets.Name = "LST_ConstraintDataSets"
        Me.LST_ConstraintDataSets.SelectedIndexLast = 0
        Me.LST_ConstraintDataSets.Size = New System.Drawing.Size(295, 68)
        Me.LST_ConstraintDataSets.TabIndex = 9
        '
        'mEditConstraint
        '
        Me.mEditConstraint.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mEditConstraint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mDeleteSet, Me.mRenameSet, Me.mSaveSet, Me.mSaveAllSets, Me.mLoadSets})
        Me.mEditConstraint.Name = "mEditConstraint"
        Me.mEditConstraint.Size = New System.Drawing.Size(173, 134)
        '
        'mDeleteSet
        '
        Me.mDeleteSet.Name = "mDeleteSet"
        Me.mDeleteSet.Size = New System.Drawing.Size(172, 26)
        Me.mDeleteSet.Text = "&Delete Set"
        '
        'mRenameSet
        '
        Me.mRenameSet.Name = "mRenameSet"
        Me.mRenameSet.Size = New System.Drawing.Size(172, 26)
        Me.mRenameSet.Text = "&Rename Set..."
        '
        'mSaveSet
        '
        Me.mSaveSet.Name = "mSaveSet"
        Me.mSaveSet.Size = New System.Drawing.Size(172, 26)
        Me.mSaveSet.Text = "&Save..."
        '
        'mSaveAllSets
        '
        Me.mSaveAllSets.Name = "mSaveAllSets"
        Me.mSaveAllSets.Size = New System.Drawing.Size(172, 26)
        Me.mSaveAllSets.Text = "Sa&ve All..."
        '
        'mLoadSets
        '
        Me.mLoadSets.Name = "mLoadSets"
        Me.mLoadSets.Size = New System.Drawing.Size(172, 26)
        Me.mLoadSets.Text = "&Load..."
        '
        'BTN_Help
        '
        Me.BTN_Help.Location = New System.Drawing.Point(520, 488)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 7
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(424, 488)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 6
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(328, 488)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 5
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.AutoSize = True
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(271, 493)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(188, 17)
        Me.LBL_ReadOnly.TabIndex = 8
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        '
        'PumpOptimizationForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(621, 518)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.SSTab)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PumpOptimizationForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pump Sizing Parameters"
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab.ResumeLayout(False)
        Me.TAB_PumpLists.ResumeLayout(False)
        Me.TAB_PumpLists.PerformLayout()
        Me.FRM_PumpsInList.ResumeLayout(False)
        Me.FRM_PumpsInList.PerformLayout()
        Me.TAB_ConstraintSets.ResumeLayout(False)
        Me.TAB_ConstraintSets.PerformLayout()
        CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditConstraint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SSTab As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TAB_PumpLists As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents LBL_PumpLists As System.Windows.Forms.Label
    Friend WithEvents BTN_LoadPumpList As System.Windows.Forms.Button
    Friend WithEvents BTN_SavePumpListAll As System.Windows.Forms.Button
    Friend WithEvents BTN_SavePumpList As System.Windows.Forms.Button
    Friend WithEvents BTN_RenamePumpList As System.Windows.Forms.Button
    Friend WithEvents BTN_DeletePumpList As System.Windows.Forms.Button
    Friend WithEvents BTN_CreatePumpList As System.Windows.Forms.Button
    Friend WithEvents FRM_PumpsInList As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_RemovePump As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectPump As System.Windows.Forms.Button
    Friend WithEvents LBL_PumpsCurrentlyInList As System.Windows.Forms.Label
    Friend WithEvents LBL_AvailablePumpsInModel As System.Windows.Forms.Label
    Friend WithEvents LST_PumpListPumps As AFTListBox
    Friend WithEvents LST_AvailablePumps As AFTListBox
    Friend WithEvents LST_PumpLists As AFTListBox
    Friend WithEvents TAB_ConstraintSets As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents OPT_ShowConstraintParams_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowConstraintParams_All As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_EditConstraintSet As System.Windows.Forms.Button
    Friend WithEvents BTN_CreateConstraintSet As System.Windows.Forms.Button
    Public WithEvents GRD_ConstraintParams As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents LBL_ConstraintSets As System.Windows.Forms.Label
    Friend WithEvents LST_ConstraintDataSets As AFTListBox
    Friend WithEvents mEditConstraint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mDeleteSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRenameSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveAllSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mLoadSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents LBL_ReadOnly As System.Windows.Forms.Label
End Class
