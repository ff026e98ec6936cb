Partial Class Output_Form
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_TimeStep_ToEnd = New System.Windows.Forms.Button
        Me.BTN_TimeStep_ForwardOne = New System.Windows.Forms.Button
        Me.BTN_TimeStep_ToBeginning = New System.Windows.Forms.Button
        Me.BTN_TimeStep_BackOne = New System.Windows.Forms.Button
        Me.LBL_TimeStep = New System.Windows.Forms.Label
        Me.BTN_TransientGrid_ToEnd = New System.Windows.Forms.Button
        Me.BTN_TransientGrid_ForwardOne = New System.Windows.Forms.Button
        Me.BTN_TransientGrid_ToBeginning = New System.Windows.Forms.Button
        Me.BTN_TransientGrid_BackOne = New System.Windows.Forms.Button
        Me.PIC_TimeStep = New System.Windows.Forms.Panel
        Me.SLD_TimeStep = New System.Windows.Forms.TrackBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LST_Standards = New System.Windows.Forms.ListBox
        Me.TREE_Warnings = New DevExpress.XtraTreeList.TreeList
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.SBR = New DevExpress.XtraBars.Bar
        Me.AftLabelPoweredBy1 = New DevExpress.XtraBars.BarStaticItem
        Me.BTN_AlertText = New DevExpress.XtraBars.BarButtonItem
        Me.tb_Zoom100 = New DevExpress.XtraBars.BarButtonItem
        Me.tb_ZoomGlobalTrack = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
        Me.SBR_Text = New DevExpress.XtraBars.BarStaticItem
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.LST_PFA = New System.Windows.Forms.ListBox
        Me.GRD_ForceSummary = New CodeBase.RENVEVIAGrid
        Me.GRD_JunctionTransient = New CodeBase.RENVEVIAGrid
        Me.GRD_JunctionLoss = New CodeBase.RENVEVIAGrid
        Me.GRD_JctComposition = New CodeBase.RENVEVIAGrid
        Me.GRD_JunctionDBSource = New CodeBase.RENVEVIAGrid
        Me.LST_SonicChoking = New System.Windows.Forms.ListBox
        Me.GRD_CostReport = New CodeBase.RENVEVIAGrid
        Me.GRD_GSCVariables = New CodeBase.RENVEVIAGrid
        Me.GRD_GSCGoals = New CodeBase.RENVEVIAGrid
        Me.LST_EventMessagesByTime = New System.Windows.Forms.ListBox
        Me.LST_EventMessagesByJct = New System.Windows.Forms.ListBox
        Me.GRD_PipeSlurryTransient = New CodeBase.RENVEVIAGrid
        Me.GRD_PipeSlurry = New CodeBase.RENVEVIAGrid
        Me.LST_GeneralOutput = New System.Windows.Forms.ListBox
        Me.GRD_PipeOutput = New CodeBase.RENVEVIAGrid
        Me.GRD_PipeInternal = New CodeBase.RENVEVIAGrid
        Me.GRD_TransientPipeOutput = New CodeBase.RENVEVIAGrid
        Me.GRD_PipeComposition = New CodeBase.RENVEVIAGrid
        Me.GRD_TransientPipeMaxMin = New CodeBase.RENVEVIAGrid
        Me.GRD_PipeConstraints = New CodeBase.RENVEVIAGrid
        Me.GRD_PipeHeatTransfer = New CodeBase.RENVEVIAGrid
        Me.GRD_PipeDBSource = New CodeBase.RENVEVIAGrid
        Me.GRD_PipeOptOutput = New CodeBase.RENVEVIAGrid
        Me.lbltop = New System.Windows.Forms.Label
        Me.mQuickGraphUnits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mQuickGraph = New System.Windows.Forms.ToolStripMenuItem
        Me.mChangeUnits = New System.Windows.Forms.ToolStripMenuItem
        Me.MSortSep = New System.Windows.Forms.ToolStripSeparator
        Me.mSort = New System.Windows.Forms.ToolStripMenuItem
        Me.mSortAsc = New System.Windows.Forms.ToolStripMenuItem
        Me.mSortDesc = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mSortAscAbs = New System.Windows.Forms.ToolStripMenuItem
        Me.mSortDescAbs = New System.Windows.Forms.ToolStripMenuItem
        Me.mDiagSep = New System.Windows.Forms.ToolStripSeparator
        Me.mPipeHxResultsDiagram = New System.Windows.Forms.ToolStripMenuItem
        Me.mPumpResultsDiagram = New System.Windows.Forms.ToolStripMenuItem
        Me.mValveResultsDiagram = New System.Windows.Forms.ToolStripMenuItem
        Me.mExcelSep = New System.Windows.Forms.ToolStripSeparator
        Me.mExcelLinkAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mExcelManage = New System.Windows.Forms.ToolStripMenuItem
        Me.mNoteSep = New System.Windows.Forms.ToolStripSeparator
        Me.mNoteAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mNoteEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mNoteDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mNoteCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mSepDA = New System.Windows.Forms.ToolStripSeparator
        Me.mCreateDesignAlert = New System.Windows.Forms.ToolStripMenuItem
        Me.mSepFind = New System.Windows.Forms.ToolStripSeparator
        Me.mFindOnWorkspace = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopySep = New System.Windows.Forms.ToolStripSeparator
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mPropertiesSep = New System.Windows.Forms.ToolStripSeparator
        Me.mProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlPipeTimeSlider = New System.Windows.Forms.Panel
        Me.SLD_TransientGrid = New System.Windows.Forms.TrackBar
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LBL_Directions = New System.Windows.Forms.Label
        Me.pnlTabs = New CodeBase.AFTPanel
        Me.P3 = New CodeBase.RENVEVIAPanelXpand
        Me.TAB_JunctionOutput = New CodeBase.AFTTab
        Me.TAB_All_Junctions = New CodeBase.AFTTabPage
        Me.s2 = New System.Windows.Forms.Splitter
        Me.P2 = New CodeBase.RENVEVIAPanelXpand
        Me.TAB_PipeOutput = New CodeBase.AFTTab
        Me.TAB_Pipes = New CodeBase.AFTTabPage
        Me.s1 = New System.Windows.Forms.Splitter
        Me.P1 = New CodeBase.RENVEVIAPanelXpand
        Me.TAB_GeneralOutput = New CodeBase.AFTTab
        Me.TAB_Warnings = New CodeBase.AFTTabPage
        Me.TAB_General = New CodeBase.AFTTabPage
        Me.AftListCopy1 = New CodeBase.RENVEVIAListCopy
        Me.TREE_DesignAlerts = New DevExpress.XtraTreeList.TreeList
        Me.TREE_EventsByJunction = New DevExpress.XtraTreeList.TreeList
        Me.TREE_EventsByTime = New DevExpress.XtraTreeList.TreeList
        Me.PIC_TimeStep.SuspendLayout()
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.TREE_Warnings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_ForceSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_JunctionTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_JunctionLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_JctComposition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_JunctionDBSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_CostReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_GSCVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_GSCGoals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeSlurryTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeSlurry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeInternal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientPipeOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeComposition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientPipeMaxMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeConstraints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeHeatTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeDBSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeOptOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mQuickGraphUnits.SuspendLayout()
        Me.pnlPipeTimeSlider.SuspendLayout()
        CType(Me.SLD_TransientGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlTabs.SuspendLayout()
        Me.P3.SuspendLayout()
        CType(Me.TAB_JunctionOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_JunctionOutput.SuspendLayout()
        Me.P2.SuspendLayout()
        CType(Me.TAB_PipeOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_PipeOutput.SuspendLayout()
        Me.P1.SuspendLayout()
        CType(Me.TAB_GeneralOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_GeneralOutput.SuspendLayout()
        CType(Me.TREE_DesignAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TREE_EventsByJunction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TREE_EventsByTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTN_TimeStep_ToEnd
        '
        Me.BTN_TimeStep_ToEnd.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TimeStep_ToEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TimeStep_ToEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TimeStep_ToEnd.Image = My.Resources.Resources.aft16_control_end_blue
        Me.BTN_TimeStep_ToEnd.Location = New System.Drawing.Point(110, 8)
        Me.BTN_TimeStep_ToEnd.Name = "BTN_TimeStep_ToEnd"
        Me.BTN_TimeStep_ToEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_ToEnd.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_ToEnd.TabIndex = 40
        Me.BTN_TimeStep_ToEnd.Tag = "3"
        Me.BTN_TimeStep_ToEnd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TimeStep_ToEnd, "Displays Output At Final Time Step")
        Me.BTN_TimeStep_ToEnd.UseVisualStyleBackColor = False
        '
        'BTN_TimeStep_ForwardOne
        '
        Me.BTN_TimeStep_ForwardOne.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TimeStep_ForwardOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TimeStep_ForwardOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TimeStep_ForwardOne.Image = My.Resources.Resources.aft16_control_play_blue
        Me.BTN_TimeStep_ForwardOne.Location = New System.Drawing.Point(92, 8)
        Me.BTN_TimeStep_ForwardOne.Name = "BTN_TimeStep_ForwardOne"
        Me.BTN_TimeStep_ForwardOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_ForwardOne.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_ForwardOne.TabIndex = 38
        Me.BTN_TimeStep_ForwardOne.Tag = "2"
        Me.BTN_TimeStep_ForwardOne.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TimeStep_ForwardOne, "Displays Output At Next Time Step")
        Me.BTN_TimeStep_ForwardOne.UseVisualStyleBackColor = False
        '
        'BTN_TimeStep_ToBeginning
        '
        Me.BTN_TimeStep_ToBeginning.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TimeStep_ToBeginning.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TimeStep_ToBeginning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TimeStep_ToBeginning.Image = My.Resources.Resources.aft16_control_start_blue
        Me.BTN_TimeStep_ToBeginning.Location = New System.Drawing.Point(56, 8)
        Me.BTN_TimeStep_ToBeginning.Name = "BTN_TimeStep_ToBeginning"
        Me.BTN_TimeStep_ToBeginning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_ToBeginning.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_ToBeginning.TabIndex = 36
        Me.BTN_TimeStep_ToBeginning.Tag = "0"
        Me.BTN_TimeStep_ToBeginning.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TimeStep_ToBeginning, "Displays Output At First Time Step")
        Me.BTN_TimeStep_ToBeginning.UseVisualStyleBackColor = False
        '
        'BTN_TimeStep_BackOne
        '
        Me.BTN_TimeStep_BackOne.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TimeStep_BackOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TimeStep_BackOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TimeStep_BackOne.Image = My.Resources.Resources.aft16_control_back_blue
        Me.BTN_TimeStep_BackOne.Location = New System.Drawing.Point(74, 8)
        Me.BTN_TimeStep_BackOne.Name = "BTN_TimeStep_BackOne"
        Me.BTN_TimeStep_BackOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_BackOne.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_BackOne.TabIndex = 37
        Me.BTN_TimeStep_BackOne.Tag = "1"
        Me.BTN_TimeStep_BackOne.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TimeStep_BackOne, "Displays Output At Previous Time Step")
        Me.BTN_TimeStep_BackOne.UseVisualStyleBackColor = False
        '
        'LBL_TimeStep
        '
        Me.LBL_TimeStep.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TimeStep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_TimeStep.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TimeStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TimeStep.Location = New System.Drawing.Point(0, 1)
        Me.LBL_TimeStep.Name = "LBL_TimeStep"
        Me.LBL_TimeStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TimeStep.Size = New System.Drawing.Size(33, 16)
        Me.LBL_TimeStep.TabIndex = 34
        Me.LBL_TimeStep.Text = "Time: "
        Me.ToolTip1.SetToolTip(Me.LBL_TimeStep, "Time (in seconds) of Currently Displayed Output")
        '
        'BTN_TransientGrid_ToEnd
        '
        Me.BTN_TransientGrid_ToEnd.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TransientGrid_ToEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TransientGrid_ToEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TransientGrid_ToEnd.Image = My.Resources.Resources.aft16_control_end_blue
        Me.BTN_TransientGrid_ToEnd.Location = New System.Drawing.Point(57, 5)
        Me.BTN_TransientGrid_ToEnd.Name = "BTN_TransientGrid_ToEnd"
        Me.BTN_TransientGrid_ToEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TransientGrid_ToEnd.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TransientGrid_ToEnd.TabIndex = 51
        Me.BTN_TransientGrid_ToEnd.Tag = "3"
        Me.BTN_TransientGrid_ToEnd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TransientGrid_ToEnd, "Displays Output At Final Time Step")
        Me.BTN_TransientGrid_ToEnd.UseVisualStyleBackColor = False
        '
        'BTN_TransientGrid_ForwardOne
        '
        Me.BTN_TransientGrid_ForwardOne.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TransientGrid_ForwardOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TransientGrid_ForwardOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TransientGrid_ForwardOne.Image = My.Resources.Resources.aft16_control_play_blue
        Me.BTN_TransientGrid_ForwardOne.Location = New System.Drawing.Point(39, 5)
        Me.BTN_TransientGrid_ForwardOne.Name = "BTN_TransientGrid_ForwardOne"
        Me.BTN_TransientGrid_ForwardOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TransientGrid_ForwardOne.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TransientGrid_ForwardOne.TabIndex = 50
        Me.BTN_TransientGrid_ForwardOne.Tag = "2"
        Me.BTN_TransientGrid_ForwardOne.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TransientGrid_ForwardOne, "Displays Output At Next Time Step")
        Me.BTN_TransientGrid_ForwardOne.UseVisualStyleBackColor = False
        '
        'BTN_TransientGrid_ToBeginning
        '
        Me.BTN_TransientGrid_ToBeginning.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TransientGrid_ToBeginning.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TransientGrid_ToBeginning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TransientGrid_ToBeginning.Image = My.Resources.Resources.aft16_control_start_blue
        Me.BTN_TransientGrid_ToBeginning.Location = New System.Drawing.Point(3, 5)
        Me.BTN_TransientGrid_ToBeginning.Name = "BTN_TransientGrid_ToBeginning"
        Me.BTN_TransientGrid_ToBeginning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TransientGrid_ToBeginning.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TransientGrid_ToBeginning.TabIndex = 48
        Me.BTN_TransientGrid_ToBeginning.Tag = "0"
        Me.BTN_TransientGrid_ToBeginning.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TransientGrid_ToBeginning, "Displays Output At First Time Step")
        Me.BTN_TransientGrid_ToBeginning.UseVisualStyleBackColor = False
        '
        'BTN_TransientGrid_BackOne
        '
        Me.BTN_TransientGrid_BackOne.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TransientGrid_BackOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TransientGrid_BackOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TransientGrid_BackOne.Image = My.Resources.Resources.aft16_control_back_blue
        Me.BTN_TransientGrid_BackOne.Location = New System.Drawing.Point(21, 5)
        Me.BTN_TransientGrid_BackOne.Name = "BTN_TransientGrid_BackOne"
        Me.BTN_TransientGrid_BackOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TransientGrid_BackOne.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TransientGrid_BackOne.TabIndex = 49
        Me.BTN_TransientGrid_BackOne.Tag = "1"
        Me.BTN_TransientGrid_BackOne.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TransientGrid_BackOne, "Displays Output At Previous Time Step")
        Me.BTN_TransientGrid_BackOne.UseVisualStyleBackColor = False
        '
        'PIC_TimeStep
        '
        Me.PIC_TimeStep.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_ToEnd)
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_ForwardOne)
        Me.PIC_TimeStep.Controls.Add(Me.SLD_TimeStep)
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_ToBeginning)
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_BackOne)
        Me.PIC_TimeStep.Controls.Add(Me.LBL_TimeStep)
        Me.PIC_TimeStep.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TimeStep.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PIC_TimeStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TimeStep.Location = New System.Drawing.Point(0, 468)
        Me.PIC_TimeStep.Name = "PIC_TimeStep"
        Me.PIC_TimeStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TimeStep.Size = New System.Drawing.Size(774, 29)
        Me.PIC_TimeStep.TabIndex = 39
        Me.PIC_TimeStep.TabStop = True
        '
        'SLD_TimeStep
        '
        Me.SLD_TimeStep.Location = New System.Drawing.Point(195, 3)
        Me.SLD_TimeStep.Name = "SLD_TimeStep"
        Me.SLD_TimeStep.Size = New System.Drawing.Size(477, 45)
        Me.SLD_TimeStep.TabIndex = 35
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LST_Standards)
        Me.Panel1.Controls.Add(Me.TREE_Warnings)
        Me.Panel1.Controls.Add(Me.LST_PFA)
        Me.Panel1.Controls.Add(Me.GRD_ForceSummary)
        Me.Panel1.Controls.Add(Me.GRD_JunctionTransient)
        Me.Panel1.Controls.Add(Me.GRD_JunctionLoss)
        Me.Panel1.Controls.Add(Me.GRD_JctComposition)
        Me.Panel1.Controls.Add(Me.GRD_JunctionDBSource)
        Me.Panel1.Controls.Add(Me.LST_SonicChoking)
        Me.Panel1.Controls.Add(Me.GRD_CostReport)
        Me.Panel1.Controls.Add(Me.GRD_GSCVariables)
        Me.Panel1.Controls.Add(Me.GRD_GSCGoals)
        Me.Panel1.Controls.Add(Me.LST_EventMessagesByTime)
        Me.Panel1.Controls.Add(Me.LST_EventMessagesByJct)
        Me.Panel1.Controls.Add(Me.GRD_PipeSlurryTransient)
        Me.Panel1.Controls.Add(Me.GRD_PipeSlurry)
        Me.Panel1.Controls.Add(Me.LST_GeneralOutput)
        Me.Panel1.Controls.Add(Me.GRD_PipeOutput)
        Me.Panel1.Controls.Add(Me.GRD_PipeInternal)
        Me.Panel1.Controls.Add(Me.GRD_TransientPipeOutput)
        Me.Panel1.Controls.Add(Me.GRD_PipeComposition)
        Me.Panel1.Controls.Add(Me.GRD_TransientPipeMaxMin)
        Me.Panel1.Controls.Add(Me.GRD_PipeConstraints)
        Me.Panel1.Controls.Add(Me.GRD_PipeHeatTransfer)
        Me.Panel1.Controls.Add(Me.GRD_PipeDBSource)
        Me.Panel1.Controls.Add(Me.GRD_PipeOptOutput)
        Me.Panel1.Location = New System.Drawing.Point(39, 376)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(723, 71)
        Me.Panel1.TabIndex = 54
        Me.Panel1.Visible = False
        '
        'LST_Standards
        '
        Me.AftListCopy1.SetAFTListCopyEnabled(Me.LST_Standards, True)
        Me.LST_Standards.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Standards.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_Standards.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Standards.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Standards.HorizontalExtent = 1200
        Me.LST_Standards.HorizontalScrollbar = True
        Me.LST_Standards.IntegralHeight = False
        Me.LST_Standards.Location = New System.Drawing.Point(636, 27)
        Me.LST_Standards.Name = "LST_Standards"
        Me.LST_Standards.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Standards.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_Standards.Size = New System.Drawing.Size(141, 17)
        Me.LST_Standards.TabIndex = 67
        '
        'TREE_Warnings
        '
        Me.TREE_Warnings.Location = New System.Drawing.Point(624, 54)
        Me.TREE_Warnings.MenuManager = Me.BarManager1
        Me.TREE_Warnings.Name = "TREE_Warnings"
        Me.TREE_Warnings.OptionsMenu.EnableColumnMenu = False
        Me.TREE_Warnings.OptionsMenu.EnableFooterMenu = False
        Me.TREE_Warnings.OptionsMenu.EnableNodeMenu = False
        Me.TREE_Warnings.OptionsMenu.ShowAutoFilterRowItem = False
        Me.TREE_Warnings.OptionsMenu.ShowExpandCollapseItems = False
        Me.TREE_Warnings.Size = New System.Drawing.Size(107, 24)
        Me.TREE_Warnings.TabIndex = 68
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowMdiChildButtons = False
        Me.BarManager1.AllowMoveBarOnToolbar = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.AllowShowToolbarsPopup = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.SBR})
        Me.BarManager1.CloseButtonAffectAllTabs = False
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_ZoomGlobalTrack, Me.AftLabelPoweredBy1, Me.SBR_Text, Me.tb_Zoom100, Me.BTN_AlertText})
        Me.BarManager1.MaxItemId = 16
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemZoomTrackBar1, Me.RepositoryItemHyperLinkEdit1})
        Me.BarManager1.StatusBar = Me.SBR
        Me.BarManager1.ToolTipController = Me.ToolTipController1
        '
        'SBR
        '
        Me.SBR.BarName = "Custom 2"
        Me.SBR.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.SBR.DockCol = 0
        Me.SBR.DockRow = 0
        Me.SBR.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.SBR.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.AftLabelPoweredBy1), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_AlertText), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Zoom100, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ZoomGlobalTrack, True), New DevExpress.XtraBars.LinkPersistInfo(Me.SBR_Text)})
        Me.SBR.OptionsBar.AllowQuickCustomization = False
        Me.SBR.OptionsBar.DrawDragBorder = False
        Me.SBR.OptionsBar.UseWholeRow = True
        Me.SBR.Text = "Custom 2"
        '
        'AftLabelPoweredBy1
        '
        Me.AftLabelPoweredBy1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.AftLabelPoweredBy1.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        Me.AftLabelPoweredBy1.Caption = "Powered by <i><color=blue><u>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<href=https://product.example/info>Fathom</href> " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "</u><color=black>"
        Me.AftLabelPoweredBy1.Id = 5
        Me.AftLabelPoweredBy1.ItemAppearance.Normal.BackColor = System.Drawing.Color.White
        Me.AftLabelPoweredBy1.ItemAppearance.Normal.Options.UseBackColor = True
        Me.AftLabelPoweredBy1.Name = "AftLabelPoweredBy1"
        '
        'BTN_AlertText
        '
        Me.BTN_AlertText.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BTN_AlertText.Caption = "Alert!"
        Me.BTN_AlertText.Id = 14
        Me.BTN_AlertText.ItemAppearance.Normal.BackColor = System.Drawing.Color.Red
        Me.BTN_AlertText.ItemAppearance.Normal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_AlertText.ItemAppearance.Normal.ForeColor = System.Drawing.Color.White
        Me.BTN_AlertText.ItemAppearance.Normal.Options.UseBackColor = True
        Me.BTN_AlertText.ItemAppearance.Normal.Options.UseFont = True
        Me.BTN_AlertText.ItemAppearance.Normal.Options.UseForeColor = True
        Me.BTN_AlertText.Name = "BTN_AlertText"
        '
        'tb_Zoom100
        '
        Me.tb_Zoom100.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tb_Zoom100.Caption = "100%"
        Me.tb_Zoom100.Id = 10
        Me.tb_Zoom100.ImageOptions.Image = My.Resources.Resources.aft16_Zoom
        Me.tb_Zoom100.Name = "tb_Zoom100"
        Me.tb_Zoom100.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        ToolTipItem1.Text = "Zoom 100%"
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.tb_Zoom100.SuperTip = SuperToolTip1
        '
        'tb_ZoomGlobalTrack
        '
        Me.tb_ZoomGlobalTrack.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tb_ZoomGlobalTrack.Caption = "Zoom"
        Me.tb_ZoomGlobalTrack.Edit = Me.RepositoryItemZoomTrackBar1
        Me.tb_ZoomGlobalTrack.EditValue = "100"
        Me.tb_ZoomGlobalTrack.Id = 1
        Me.tb_ZoomGlobalTrack.Name = "tb_ZoomGlobalTrack"
        Me.tb_ZoomGlobalTrack.Size = New System.Drawing.Size(200, 0)
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.LargeChange = 20
        Me.RepositoryItemZoomTrackBar1.Maximum = 300
        Me.RepositoryItemZoomTrackBar1.Minimum = 70
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        Me.RepositoryItemZoomTrackBar1.SmallChange = 10
        '
        'SBR_Text
        '
        Me.SBR_Text.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.SBR_Text.Caption = "Status"
        Me.SBR_Text.Id = 8
        Me.SBR_Text.ItemAppearance.Normal.Options.UseTextOptions = True
        Me.SBR_Text.ItemAppearance.Normal.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Me.SBR_Text.Name = "SBR_Text"
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(774, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 526)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(774, 26)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlRight.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 526)
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(774, 23)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'ToolTipController1
        '
        Me.ToolTipController1.Appearance.Options.UseFont = True
        Me.ToolTipController1.AppearanceTitle.Options.UseFont = True
        '
        'LST_PFA
        '
        Me.AftListCopy1.SetAFTListCopyEnabled(Me.LST_PFA, True)
        Me.LST_PFA.BackColor = System.Drawing.SystemColors.Window
        Me.LST_PFA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_PFA.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_PFA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_PFA.HorizontalExtent = 1200
        Me.LST_PFA.HorizontalScrollbar = True
        Me.LST_PFA.IntegralHeight = False
        Me.LST_PFA.Location = New System.Drawing.Point(636, 4)
        Me.LST_PFA.Name = "LST_PFA"
        Me.LST_PFA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_PFA.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_PFA.Size = New System.Drawing.Size(141, 17)
        Me.LST_PFA.TabIndex = 66
        '
        'GRD_ForceSummary
        '
        Me.GRD_ForceSummary.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_ForceSummary.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_ForceSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_ForceSummary.GridCollapsed = True
        Me.GRD_ForceSummary.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ForceSummary.Location = New System.Drawing.Point(536, 10)
        Me.GRD_ForceSummary.MouseDownCol = 0
        Me.GRD_ForceSummary.MouseDownRow = 0
        Me.GRD_ForceSummary.Name = "GRD_ForceSummary"
        Me.GRD_ForceSummary.NodeClosedPicture = Nothing
        Me.GRD_ForceSummary.NodeOpenPicture = Nothing
        Me.GRD_ForceSummary.OutlineCol = -1
        Me.GRD_ForceSummary.Size = New System.Drawing.Size(82, 47)
        Me.GRD_ForceSummary.TabIndex = 65
        Me.GRD_ForceSummary.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_ForceSummary.Visible = False
        '
        'GRD_JunctionTransient
        '
        Me.GRD_JunctionTransient.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_JunctionTransient.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_JunctionTransient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_JunctionTransient.GridCollapsed = True
        Me.GRD_JunctionTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_JunctionTransient.Location = New System.Drawing.Point(3, 0)
        Me.GRD_JunctionTransient.MouseDownCol = 0
        Me.GRD_JunctionTransient.MouseDownRow = 0
        Me.GRD_JunctionTransient.Name = "GRD_JunctionTransient"
        Me.GRD_JunctionTransient.NodeClosedPicture = Nothing
        Me.GRD_JunctionTransient.NodeOpenPicture = Nothing
        Me.GRD_JunctionTransient.OutlineCol = -1
        Me.GRD_JunctionTransient.Size = New System.Drawing.Size(82, 47)
        Me.GRD_JunctionTransient.TabIndex = 29
        Me.GRD_JunctionTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_JunctionLoss
        '
        Me.GRD_JunctionLoss.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_JunctionLoss.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_JunctionLoss.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_JunctionLoss.GridCollapsed = True
        Me.GRD_JunctionLoss.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_JunctionLoss.Location = New System.Drawing.Point(105, 17)
        Me.GRD_JunctionLoss.MouseDownCol = 0
        Me.GRD_JunctionLoss.MouseDownRow = 0
        Me.GRD_JunctionLoss.Name = "GRD_JunctionLoss"
        Me.GRD_JunctionLoss.NodeClosedPicture = Nothing
        Me.GRD_JunctionLoss.NodeOpenPicture = Nothing
        Me.GRD_JunctionLoss.OutlineCol = -1
        Me.GRD_JunctionLoss.Size = New System.Drawing.Size(84, 38)
        Me.GRD_JunctionLoss.TabIndex = 30
        Me.GRD_JunctionLoss.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_JctComposition
        '
        Me.GRD_JctComposition.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_JctComposition.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_JctComposition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_JctComposition.GridCollapsed = True
        Me.GRD_JctComposition.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_JctComposition.Location = New System.Drawing.Point(204, 4)
        Me.GRD_JctComposition.MouseDownCol = 0
        Me.GRD_JctComposition.MouseDownRow = 0
        Me.GRD_JctComposition.Name = "GRD_JctComposition"
        Me.GRD_JctComposition.NodeClosedPicture = Nothing
        Me.GRD_JctComposition.NodeOpenPicture = Nothing
        Me.GRD_JctComposition.OutlineCol = -1
        Me.GRD_JctComposition.Size = New System.Drawing.Size(86, 51)
        Me.GRD_JctComposition.TabIndex = 31
        Me.GRD_JctComposition.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_JunctionDBSource
        '
        Me.GRD_JunctionDBSource.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_JunctionDBSource.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_JunctionDBSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_JunctionDBSource.GridCollapsed = True
        Me.GRD_JunctionDBSource.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_JunctionDBSource.Location = New System.Drawing.Point(296, 4)
        Me.GRD_JunctionDBSource.MouseDownCol = 0
        Me.GRD_JunctionDBSource.MouseDownRow = 0
        Me.GRD_JunctionDBSource.Name = "GRD_JunctionDBSource"
        Me.GRD_JunctionDBSource.NodeClosedPicture = Nothing
        Me.GRD_JunctionDBSource.NodeOpenPicture = Nothing
        Me.GRD_JunctionDBSource.OutlineCol = -1
        Me.GRD_JunctionDBSource.Size = New System.Drawing.Size(104, 52)
        Me.GRD_JunctionDBSource.TabIndex = 33
        Me.GRD_JunctionDBSource.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_JunctionDBSource.Visible = False
        '
        'LST_SonicChoking
        '
        Me.AftListCopy1.SetAFTListCopyEnabled(Me.LST_SonicChoking, True)
        Me.LST_SonicChoking.BackColor = System.Drawing.SystemColors.Window
        Me.LST_SonicChoking.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_SonicChoking.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_SonicChoking.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_SonicChoking.HorizontalExtent = 1200
        Me.LST_SonicChoking.HorizontalScrollbar = True
        Me.LST_SonicChoking.IntegralHeight = False
        Me.LST_SonicChoking.Location = New System.Drawing.Point(85, -25)
        Me.LST_SonicChoking.Name = "LST_SonicChoking"
        Me.LST_SonicChoking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_SonicChoking.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_SonicChoking.Size = New System.Drawing.Size(141, 20)
        Me.LST_SonicChoking.TabIndex = 41
        '
        'GRD_CostReport
        '
        Me.GRD_CostReport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_CostReport.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_CostReport.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_CostReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_CostReport.GridCollapsed = True
        Me.GRD_CostReport.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_CostReport.Location = New System.Drawing.Point(326, 3)
        Me.GRD_CostReport.MouseDownCol = 0
        Me.GRD_CostReport.MouseDownRow = 0
        Me.GRD_CostReport.Name = "GRD_CostReport"
        Me.GRD_CostReport.NodeClosedPicture = Nothing
        Me.GRD_CostReport.NodeOpenPicture = Nothing
        Me.GRD_CostReport.OutlineCol = -1
        Me.GRD_CostReport.Size = New System.Drawing.Size(114, 72)
        Me.GRD_CostReport.TabIndex = 18
        Me.GRD_CostReport.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_CostReport.Visible = False
        '
        'GRD_GSCVariables
        '
        Me.GRD_GSCVariables.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_GSCVariables.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_GSCVariables.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_GSCVariables.GridCollapsed = True
        Me.GRD_GSCVariables.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_GSCVariables.Location = New System.Drawing.Point(259, 6)
        Me.GRD_GSCVariables.MouseDownCol = 0
        Me.GRD_GSCVariables.MouseDownRow = 0
        Me.GRD_GSCVariables.Name = "GRD_GSCVariables"
        Me.GRD_GSCVariables.NodeClosedPicture = Nothing
        Me.GRD_GSCVariables.NodeOpenPicture = Nothing
        Me.GRD_GSCVariables.OutlineCol = -1
        Me.GRD_GSCVariables.Size = New System.Drawing.Size(52, 44)
        Me.GRD_GSCVariables.TabIndex = 16
        Me.GRD_GSCVariables.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_GSCGoals
        '
        Me.GRD_GSCGoals.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_GSCGoals.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_GSCGoals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_GSCGoals.GridCollapsed = True
        Me.GRD_GSCGoals.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_GSCGoals.Location = New System.Drawing.Point(258, 58)
        Me.GRD_GSCGoals.MouseDownCol = 0
        Me.GRD_GSCGoals.MouseDownRow = 0
        Me.GRD_GSCGoals.Name = "GRD_GSCGoals"
        Me.GRD_GSCGoals.NodeClosedPicture = Nothing
        Me.GRD_GSCGoals.NodeOpenPicture = Nothing
        Me.GRD_GSCGoals.OutlineCol = -1
        Me.GRD_GSCGoals.Size = New System.Drawing.Size(52, 44)
        Me.GRD_GSCGoals.TabIndex = 17
        Me.GRD_GSCGoals.TreeColor = System.Drawing.Color.DarkGray
        '
        'LST_EventMessagesByTime
        '
        Me.AftListCopy1.SetAFTListCopyEnabled(Me.LST_EventMessagesByTime, True)
        Me.LST_EventMessagesByTime.BackColor = System.Drawing.SystemColors.Window
        Me.LST_EventMessagesByTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_EventMessagesByTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_EventMessagesByTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_EventMessagesByTime.HorizontalExtent = 1200
        Me.LST_EventMessagesByTime.HorizontalScrollbar = True
        Me.LST_EventMessagesByTime.IntegralHeight = False
        Me.LST_EventMessagesByTime.Location = New System.Drawing.Point(85, 11)
        Me.LST_EventMessagesByTime.Name = "LST_EventMessagesByTime"
        Me.LST_EventMessagesByTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_EventMessagesByTime.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_EventMessagesByTime.Size = New System.Drawing.Size(141, 17)
        Me.LST_EventMessagesByTime.TabIndex = 4
        '
        'LST_EventMessagesByJct
        '
        Me.AftListCopy1.SetAFTListCopyEnabled(Me.LST_EventMessagesByJct, True)
        Me.LST_EventMessagesByJct.BackColor = System.Drawing.SystemColors.Window
        Me.LST_EventMessagesByJct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_EventMessagesByJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_EventMessagesByJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_EventMessagesByJct.HorizontalExtent = 1200
        Me.LST_EventMessagesByJct.HorizontalScrollbar = True
        Me.LST_EventMessagesByJct.IntegralHeight = False
        Me.LST_EventMessagesByJct.Location = New System.Drawing.Point(85, -6)
        Me.LST_EventMessagesByJct.Name = "LST_EventMessagesByJct"
        Me.LST_EventMessagesByJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_EventMessagesByJct.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_EventMessagesByJct.Size = New System.Drawing.Size(141, 17)
        Me.LST_EventMessagesByJct.TabIndex = 3
        '
        'GRD_PipeSlurryTransient
        '
        Me.GRD_PipeSlurryTransient.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeSlurryTransient.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeSlurryTransient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeSlurryTransient.GridCollapsed = True
        Me.GRD_PipeSlurryTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeSlurryTransient.Location = New System.Drawing.Point(422, 10)
        Me.GRD_PipeSlurryTransient.MouseDownCol = 0
        Me.GRD_PipeSlurryTransient.MouseDownRow = 0
        Me.GRD_PipeSlurryTransient.Name = "GRD_PipeSlurryTransient"
        Me.GRD_PipeSlurryTransient.NodeClosedPicture = Nothing
        Me.GRD_PipeSlurryTransient.NodeOpenPicture = Nothing
        Me.GRD_PipeSlurryTransient.OutlineCol = -1
        Me.GRD_PipeSlurryTransient.Size = New System.Drawing.Size(78, 45)
        Me.GRD_PipeSlurryTransient.TabIndex = 50
        Me.GRD_PipeSlurryTransient.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_PipeSlurryTransient.Visible = False
        '
        'GRD_PipeSlurry
        '
        Me.GRD_PipeSlurry.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeSlurry.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeSlurry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeSlurry.GridCollapsed = True
        Me.GRD_PipeSlurry.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeSlurry.Location = New System.Drawing.Point(21, 45)
        Me.GRD_PipeSlurry.MouseDownCol = 0
        Me.GRD_PipeSlurry.MouseDownRow = 0
        Me.GRD_PipeSlurry.Name = "GRD_PipeSlurry"
        Me.GRD_PipeSlurry.NodeClosedPicture = Nothing
        Me.GRD_PipeSlurry.NodeOpenPicture = Nothing
        Me.GRD_PipeSlurry.OutlineCol = -1
        Me.GRD_PipeSlurry.Size = New System.Drawing.Size(78, 45)
        Me.GRD_PipeSlurry.TabIndex = 49
        Me.GRD_PipeSlurry.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_PipeSlurry.Visible = False
        '
        'LST_GeneralOutput
        '
        Me.AftListCopy1.SetAFTListCopyEnabled(Me.LST_GeneralOutput, True)
        Me.LST_GeneralOutput.BackColor = System.Drawing.SystemColors.Window
        Me.LST_GeneralOutput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_GeneralOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_GeneralOutput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_GeneralOutput.HorizontalExtent = 1200
        Me.LST_GeneralOutput.HorizontalScrollbar = True
        Me.LST_GeneralOutput.IntegralHeight = False
        Me.LST_GeneralOutput.Location = New System.Drawing.Point(85, -58)
        Me.LST_GeneralOutput.Name = "LST_GeneralOutput"
        Me.LST_GeneralOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_GeneralOutput.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_GeneralOutput.Size = New System.Drawing.Size(141, 17)
        Me.LST_GeneralOutput.TabIndex = 1
        '
        'GRD_PipeOutput
        '
        Me.GRD_PipeOutput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeOutput.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeOutput.GridCollapsed = True
        Me.GRD_PipeOutput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeOutput.Location = New System.Drawing.Point(120, 39)
        Me.GRD_PipeOutput.MouseDownCol = 0
        Me.GRD_PipeOutput.MouseDownRow = 0
        Me.GRD_PipeOutput.Name = "GRD_PipeOutput"
        Me.GRD_PipeOutput.NodeClosedPicture = Nothing
        Me.GRD_PipeOutput.NodeOpenPicture = Nothing
        Me.GRD_PipeOutput.OutlineCol = -1
        Me.GRD_PipeOutput.Size = New System.Drawing.Size(141, 51)
        Me.GRD_PipeOutput.TabIndex = 20
        Me.GRD_PipeOutput.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_PipeInternal
        '
        Me.GRD_PipeInternal.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeInternal.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeInternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeInternal.GridCollapsed = True
        Me.GRD_PipeInternal.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeInternal.Location = New System.Drawing.Point(267, 31)
        Me.GRD_PipeInternal.MouseDownCol = 0
        Me.GRD_PipeInternal.MouseDownRow = 0
        Me.GRD_PipeInternal.Name = "GRD_PipeInternal"
        Me.GRD_PipeInternal.NodeClosedPicture = Nothing
        Me.GRD_PipeInternal.NodeOpenPicture = Nothing
        Me.GRD_PipeInternal.OutlineCol = -1
        Me.GRD_PipeInternal.Size = New System.Drawing.Size(85, 51)
        Me.GRD_PipeInternal.TabIndex = 43
        Me.GRD_PipeInternal.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_TransientPipeOutput
        '
        Me.GRD_TransientPipeOutput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_TransientPipeOutput.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_TransientPipeOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_TransientPipeOutput.GridCollapsed = True
        Me.GRD_TransientPipeOutput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientPipeOutput.Location = New System.Drawing.Point(338, 31)
        Me.GRD_TransientPipeOutput.MouseDownCol = 0
        Me.GRD_TransientPipeOutput.MouseDownRow = 0
        Me.GRD_TransientPipeOutput.Name = "GRD_TransientPipeOutput"
        Me.GRD_TransientPipeOutput.NodeClosedPicture = Nothing
        Me.GRD_TransientPipeOutput.NodeOpenPicture = Nothing
        Me.GRD_TransientPipeOutput.OutlineCol = -1
        Me.GRD_TransientPipeOutput.Size = New System.Drawing.Size(79, 51)
        Me.GRD_TransientPipeOutput.TabIndex = 21
        Me.GRD_TransientPipeOutput.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_PipeComposition
        '
        Me.GRD_PipeComposition.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeComposition.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeComposition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeComposition.GridCollapsed = True
        Me.GRD_PipeComposition.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeComposition.Location = New System.Drawing.Point(406, 33)
        Me.GRD_PipeComposition.MouseDownCol = 0
        Me.GRD_PipeComposition.MouseDownRow = 0
        Me.GRD_PipeComposition.Name = "GRD_PipeComposition"
        Me.GRD_PipeComposition.NodeClosedPicture = Nothing
        Me.GRD_PipeComposition.NodeOpenPicture = Nothing
        Me.GRD_PipeComposition.OutlineCol = -1
        Me.GRD_PipeComposition.Size = New System.Drawing.Size(73, 48)
        Me.GRD_PipeComposition.TabIndex = 22
        Me.GRD_PipeComposition.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_TransientPipeMaxMin
        '
        Me.GRD_TransientPipeMaxMin.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_TransientPipeMaxMin.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_TransientPipeMaxMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_TransientPipeMaxMin.GridCollapsed = True
        Me.GRD_TransientPipeMaxMin.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientPipeMaxMin.Location = New System.Drawing.Point(439, 33)
        Me.GRD_TransientPipeMaxMin.MouseDownCol = 0
        Me.GRD_TransientPipeMaxMin.MouseDownRow = 0
        Me.GRD_TransientPipeMaxMin.Name = "GRD_TransientPipeMaxMin"
        Me.GRD_TransientPipeMaxMin.NodeClosedPicture = Nothing
        Me.GRD_TransientPipeMaxMin.NodeOpenPicture = Nothing
        Me.GRD_TransientPipeMaxMin.OutlineCol = -1
        Me.GRD_TransientPipeMaxMin.Size = New System.Drawing.Size(91, 33)
        Me.GRD_TransientPipeMaxMin.TabIndex = 45
        Me.GRD_TransientPipeMaxMin.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_PipeConstraints
        '
        Me.GRD_PipeConstraints.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeConstraints.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeConstraints.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeConstraints.GridCollapsed = True
        Me.GRD_PipeConstraints.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeConstraints.Location = New System.Drawing.Point(326, 31)
        Me.GRD_PipeConstraints.MouseDownCol = 0
        Me.GRD_PipeConstraints.MouseDownRow = 0
        Me.GRD_PipeConstraints.Name = "GRD_PipeConstraints"
        Me.GRD_PipeConstraints.NodeClosedPicture = Nothing
        Me.GRD_PipeConstraints.NodeOpenPicture = Nothing
        Me.GRD_PipeConstraints.OutlineCol = -1
        Me.GRD_PipeConstraints.Size = New System.Drawing.Size(74, 47)
        Me.GRD_PipeConstraints.TabIndex = 23
        Me.GRD_PipeConstraints.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_PipeConstraints.Visible = False
        '
        'GRD_PipeHeatTransfer
        '
        Me.GRD_PipeHeatTransfer.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeHeatTransfer.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeHeatTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeHeatTransfer.GridCollapsed = True
        Me.GRD_PipeHeatTransfer.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeHeatTransfer.Location = New System.Drawing.Point(380, 31)
        Me.GRD_PipeHeatTransfer.MouseDownCol = 0
        Me.GRD_PipeHeatTransfer.MouseDownRow = 0
        Me.GRD_PipeHeatTransfer.Name = "GRD_PipeHeatTransfer"
        Me.GRD_PipeHeatTransfer.NodeClosedPicture = Nothing
        Me.GRD_PipeHeatTransfer.NodeOpenPicture = Nothing
        Me.GRD_PipeHeatTransfer.OutlineCol = -1
        Me.GRD_PipeHeatTransfer.Size = New System.Drawing.Size(78, 45)
        Me.GRD_PipeHeatTransfer.TabIndex = 26
        Me.GRD_PipeHeatTransfer.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_PipeHeatTransfer.Visible = False
        '
        'GRD_PipeDBSource
        '
        Me.GRD_PipeDBSource.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeDBSource.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeDBSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeDBSource.GridCollapsed = True
        Me.GRD_PipeDBSource.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeDBSource.Location = New System.Drawing.Point(423, 31)
        Me.GRD_PipeDBSource.MouseDownCol = 0
        Me.GRD_PipeDBSource.MouseDownRow = 0
        Me.GRD_PipeDBSource.Name = "GRD_PipeDBSource"
        Me.GRD_PipeDBSource.NodeClosedPicture = Nothing
        Me.GRD_PipeDBSource.NodeOpenPicture = Nothing
        Me.GRD_PipeDBSource.OutlineCol = -1
        Me.GRD_PipeDBSource.Size = New System.Drawing.Size(78, 45)
        Me.GRD_PipeDBSource.TabIndex = 25
        Me.GRD_PipeDBSource.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_PipeDBSource.Visible = False
        '
        'GRD_PipeOptOutput
        '
        Me.GRD_PipeOptOutput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeOptOutput.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_PipeOptOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeOptOutput.GridCollapsed = True
        Me.GRD_PipeOptOutput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeOptOutput.Location = New System.Drawing.Point(341, 1)
        Me.GRD_PipeOptOutput.MouseDownCol = 0
        Me.GRD_PipeOptOutput.MouseDownRow = 0
        Me.GRD_PipeOptOutput.Name = "GRD_PipeOptOutput"
        Me.GRD_PipeOptOutput.NodeClosedPicture = Nothing
        Me.GRD_PipeOptOutput.NodeOpenPicture = Nothing
        Me.GRD_PipeOptOutput.OutlineCol = -1
        Me.GRD_PipeOptOutput.Size = New System.Drawing.Size(75, 46)
        Me.GRD_PipeOptOutput.TabIndex = 24
        Me.GRD_PipeOptOutput.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_PipeOptOutput.Visible = False
        '
        'lbltop
        '
        Me.lbltop.BackColor = System.Drawing.SystemColors.Control
        Me.lbltop.Location = New System.Drawing.Point(12, 278)
        Me.lbltop.Name = "lbltop"
        Me.lbltop.Size = New System.Drawing.Size(100, 2)
        Me.lbltop.TabIndex = 56
        '
        'mQuickGraphUnits
        '
        Me.mQuickGraphUnits.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mQuickGraphUnits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mQuickGraph, Me.mChangeUnits, Me.MSortSep, Me.mSort, Me.mDiagSep, Me.mPipeHxResultsDiagram, Me.mPumpResultsDiagram, Me.mValveResultsDiagram, Me.mExcelSep, Me.mExcelLinkAdd, Me.mExcelManage, Me.mNoteSep, Me.mNoteAdd, Me.mNoteEdit, Me.mNoteDelete, Me.mNoteCopy, Me.mSepDA, Me.mCreateDesignAlert, Me.mSepFind, Me.mFindOnWorkspace, Me.mCopySep, Me.mCopy, Me.mPropertiesSep, Me.mProperties})
        Me.mQuickGraphUnits.Name = "mQuickGraph"
        Me.mQuickGraphUnits.Size = New System.Drawing.Size(233, 404)
        '
        'mQuickGraph
        '
        Me.mQuickGraph.Name = "mQuickGraph"
        Me.mQuickGraph.Size = New System.Drawing.Size(232, 22)
        Me.mQuickGraph.Text = "Quick Graph..."
        '
        'mChangeUnits
        '
        Me.mChangeUnits.Name = "mChangeUnits"
        Me.mChangeUnits.Size = New System.Drawing.Size(232, 22)
        Me.mChangeUnits.Text = "Change Units..."
        '
        'MSortSep
        '
        Me.MSortSep.Name = "MSortSep"
        Me.MSortSep.Size = New System.Drawing.Size(229, 6)
        '
        'mSort
        '
        Me.mSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSortAsc, Me.mSortDesc, Me.ToolStripMenuItem2, Me.mSortAscAbs, Me.mSortDescAbs})
        Me.mSort.Name = "mSort"
        Me.mSort.Size = New System.Drawing.Size(232, 22)
        Me.mSort.Text = "Sort"
        '
        'mSortAsc
        '
        Me.mSortAsc.Name = "mSortAsc"
        Me.mSortAsc.Size = New System.Drawing.Size(223, 22)
        Me.mSortAsc.Text = "Ascending"
        '
        'mSortDesc
        '
        Me.mSortDesc.Name = "mSortDesc"
        Me.mSortDesc.Size = New System.Drawing.Size(223, 22)
        Me.mSortDesc.Text = "Descending"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(220, 6)
        '
        'mSortAscAbs
        '
        Me.mSortAscAbs.Name = "mSortAscAbs"
        Me.mSortAscAbs.Size = New System.Drawing.Size(223, 22)
        Me.mSortAscAbs.Text = "Ascending (absolute value)"
        '
        'mSortDescAbs
        '
        Me.mSortDescAbs.Name = "mSortDescAbs"
        Me.mSortDescAbs.Size = New System.Drawing.Size(223, 22)
        Me.mSortDescAbs.Text = "Descending (absolute value)"
        '
        'mDiagSep
        '
        Me.mDiagSep.Name = "mDiagSep"
        Me.mDiagSep.Size = New System.Drawing.Size(229, 6)
        '
        'mPipeHxResultsDiagram
        '
        Me.mPipeHxResultsDiagram.Name = "mPipeHxResultsDiagram"
        Me.mPipeHxResultsDiagram.Size = New System.Drawing.Size(232, 22)
        Me.mPipeHxResultsDiagram.Text = "Pipe Results Diagram..."
        Me.mPipeHxResultsDiagram.Visible = False
        '
        'mPumpResultsDiagram
        '
        Me.mPumpResultsDiagram.Name = "mPumpResultsDiagram"
        Me.mPumpResultsDiagram.Size = New System.Drawing.Size(232, 22)
        Me.mPumpResultsDiagram.Text = "Pump Results Diagram..."
        '
        'mValveResultsDiagram
        '
        Me.mValveResultsDiagram.Name = "mValveResultsDiagram"
        Me.mValveResultsDiagram.Size = New System.Drawing.Size(232, 22)
        Me.mValveResultsDiagram.Text = "Valve Results Diagram..."
        Me.mValveResultsDiagram.Visible = False
        '
        'mExcelSep
        '
        Me.mExcelSep.Name = "mExcelSep"
        Me.mExcelSep.Size = New System.Drawing.Size(229, 6)
        '
        'mExcelLinkAdd
        '
        Me.mExcelLinkAdd.Name = "mExcelLinkAdd"
        Me.mExcelLinkAdd.Size = New System.Drawing.Size(232, 22)
        Me.mExcelLinkAdd.Text = "Link To Excel..."
        '
        'mExcelManage
        '
        Me.mExcelManage.Name = "mExcelManage"
        Me.mExcelManage.Size = New System.Drawing.Size(232, 22)
        Me.mExcelManage.Text = "Open Excel Export Manager… "
        '
        'mNoteSep
        '
        Me.mNoteSep.Name = "mNoteSep"
        Me.mNoteSep.Size = New System.Drawing.Size(229, 6)
        '
        'mNoteAdd
        '
        Me.mNoteAdd.Image = My.Resources.Resources.AFT16_NoteAdd
        Me.mNoteAdd.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mNoteAdd.Name = "mNoteAdd"
        Me.mNoteAdd.Size = New System.Drawing.Size(232, 22)
        Me.mNoteAdd.Text = "Add Note..."
        '
        'mNoteEdit
        '
        Me.mNoteEdit.Image = My.Resources.Resources.AFT16_NoteEdit
        Me.mNoteEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mNoteEdit.Name = "mNoteEdit"
        Me.mNoteEdit.Size = New System.Drawing.Size(232, 22)
        Me.mNoteEdit.Text = "Edit Note..."
        '
        'mNoteDelete
        '
        Me.mNoteDelete.Image = My.Resources.Resources.AFT16_NoteDelete
        Me.mNoteDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mNoteDelete.Name = "mNoteDelete"
        Me.mNoteDelete.Size = New System.Drawing.Size(232, 22)
        Me.mNoteDelete.Text = "Delete Note"
        '
        'mNoteCopy
        '
        Me.mNoteCopy.Image = My.Resources.Resources.AFT16_NoteCopy
        Me.mNoteCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mNoteCopy.Name = "mNoteCopy"
        Me.mNoteCopy.Size = New System.Drawing.Size(232, 22)
        Me.mNoteCopy.Text = "Copy Note"
        '
        'mSepDA
        '
        Me.mSepDA.Name = "mSepDA"
        Me.mSepDA.Size = New System.Drawing.Size(229, 6)
        '
        'mCreateDesignAlert
        '
        Me.mCreateDesignAlert.Name = "mCreateDesignAlert"
        Me.mCreateDesignAlert.Size = New System.Drawing.Size(232, 22)
        Me.mCreateDesignAlert.Text = "Create Design Alert..."
        '
        'mSepFind
        '
        Me.mSepFind.Name = "mSepFind"
        Me.mSepFind.Size = New System.Drawing.Size(229, 6)
        '
        'mFindOnWorkspace
        '
        Me.mFindOnWorkspace.Name = "mFindOnWorkspace"
        Me.mFindOnWorkspace.Size = New System.Drawing.Size(232, 22)
        Me.mFindOnWorkspace.Text = "Find on Workspace..."
        '
        'mCopySep
        '
        Me.mCopySep.Name = "mCopySep"
        Me.mCopySep.Size = New System.Drawing.Size(229, 6)
        '
        'mCopy
        '
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(232, 22)
        Me.mCopy.Text = "Copy Selected Cell Data"
        '
        'mPropertiesSep
        '
        Me.mPropertiesSep.Name = "mPropertiesSep"
        Me.mPropertiesSep.Size = New System.Drawing.Size(229, 6)
        '
        'mProperties
        '
        Me.mProperties.Name = "mProperties"
        Me.mProperties.Size = New System.Drawing.Size(232, 22)
        Me.mProperties.Text = "Open Properties Window..."
        '
        'pnlPipeTimeSlider
        '
        Me.pnlPipeTimeSlider.Controls.Add(Me.SLD_TransientGrid)
        Me.pnlPipeTimeSlider.Controls.Add(Me.Panel3)
        Me.pnlPipeTimeSlider.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPipeTimeSlider.Location = New System.Drawing.Point(0, 497)
        Me.pnlPipeTimeSlider.Name = "pnlPipeTimeSlider"
        Me.pnlPipeTimeSlider.Size = New System.Drawing.Size(774, 29)
        Me.pnlPipeTimeSlider.TabIndex = 61
        '
        'SLD_TransientGrid
        '
        Me.SLD_TransientGrid.AutoSize = False
        Me.SLD_TransientGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SLD_TransientGrid.Location = New System.Drawing.Point(80, 0)
        Me.SLD_TransientGrid.Name = "SLD_TransientGrid"
        Me.SLD_TransientGrid.Size = New System.Drawing.Size(694, 29)
        Me.SLD_TransientGrid.TabIndex = 48
        Me.SLD_TransientGrid.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.BTN_TransientGrid_ToEnd)
        Me.Panel3.Controls.Add(Me.BTN_TransientGrid_ForwardOne)
        Me.Panel3.Controls.Add(Me.BTN_TransientGrid_ToBeginning)
        Me.Panel3.Controls.Add(Me.BTN_TransientGrid_BackOne)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(80, 29)
        Me.Panel3.TabIndex = 49
        '
        'LBL_Directions
        '
        Me.LBL_Directions.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Directions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Directions.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Directions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Directions.Location = New System.Drawing.Point(0, 23)
        Me.LBL_Directions.Name = "LBL_Directions"
        Me.LBL_Directions.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
        Me.LBL_Directions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Directions.Size = New System.Drawing.Size(774, 41)
        Me.LBL_Directions.TabIndex = 63
        Me.LBL_Directions.Text = "To see output first complete the Checklist then choose Run Model from the Analysi" & _
            "s Menu or toolbar"
        '
        'pnlTabs
        '
        Me.pnlTabs.AutoScroll = True
        Me.pnlTabs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlTabs.BorderColorDark = System.Drawing.Color.Empty
        Me.pnlTabs.BorderColorLight = System.Drawing.SystemColors.Window
        Me.pnlTabs.BorderColorShowDarkOnly = True
        Me.pnlTabs.BorderShowBottom = False
        Me.pnlTabs.BorderShowLeft = False
        Me.pnlTabs.BorderShowRight = False
        Me.pnlTabs.BorderShowTop = False
        Me.pnlTabs.Caption = ""
        Me.pnlTabs.Controls.Add(Me.P3)
        Me.pnlTabs.Controls.Add(Me.s2)
        Me.pnlTabs.Controls.Add(Me.P2)
        Me.pnlTabs.Controls.Add(Me.s1)
        Me.pnlTabs.Controls.Add(Me.P1)
        Me.pnlTabs.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.PictureFrame
        Me.pnlTabs.GradientAngle = 90.0!
        Me.pnlTabs.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.pnlTabs.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.pnlTabs.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.pnlTabs.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.pnlTabs.Location = New System.Drawing.Point(40, 67)
        Me.pnlTabs.Name = "pnlTabs"
        Me.pnlTabs.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlTabs.Size = New System.Drawing.Size(691, 297)
        Me.pnlTabs.TabIndex = 59
        Me.pnlTabs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'P3
        '
        Me.P3.BackColor = System.Drawing.SystemColors.Control
        Me.P3.BorderBottom = True
        Me.P3.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.P3.BorderLeft = False
        Me.P3.BorderRight = False
        Me.P3.BorderTop = True
        Me.P3.BorderUnderHeader = False
        Me.P3.Caption = "Junctions"
        Me.P3.CollapsedImage = My.Resources.Resources.AFT16_ChevronDblDown
        Me.P3.Controls.Add(Me.TAB_JunctionOutput)
        Me.P3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P3.ExpandedHeight = 141
        Me.P3.ExpandedImage = My.Resources.Resources.AFT16_ChevronDblUp
        Me.P3.ExpandToFillContainer = False
        Me.P3.FillHeaderWithButton = False
        Me.P3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P3.ForeColor = System.Drawing.Color.Black
        Me.P3.HasHeader = False
        Me.P3.HeaderHeight = 27
        Me.P3.HeightMax = 0
        Me.P3.HeightMin = 0
        Me.P3.IsExpanded = True
        Me.P3.Location = New System.Drawing.Point(0, 156)
        Me.P3.Name = "P3"
        Me.P3.Padding = New System.Windows.Forms.Padding(1, 4, 1, 1)
        Me.P3.Size = New System.Drawing.Size(691, 141)
        Me.P3.TabIndex = 0
        Me.P3.Text = "AFTPanelXPand"
        Me.P3.Visible = False
        '
        'TAB_JunctionOutput
        '
        Me.TAB_JunctionOutput.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_JunctionOutput.Controls.Add(Me.TAB_All_Junctions)
        Me.TAB_JunctionOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_JunctionOutput.ImageList = Nothing
        Me.TAB_JunctionOutput.Location = New System.Drawing.Point(1, 4)
        Me.TAB_JunctionOutput.LookAndFeel.SkinName = "Office 2019 Colorful"
        Me.TAB_JunctionOutput.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TAB_JunctionOutput.Name = "TAB_JunctionOutput"
        Me.TAB_JunctionOutput.SelectedIndex = 0
        Me.TAB_JunctionOutput.SelectedTab = Me.TAB_All_Junctions
        Me.TAB_JunctionOutput.SelectedTabPage = Me.TAB_All_Junctions
        Me.TAB_JunctionOutput.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_JunctionOutput.ShowTabs = True
        Me.TAB_JunctionOutput.Size = New System.Drawing.Size(689, 136)
        Me.TAB_JunctionOutput.TabIndex = 52
        Me.TAB_JunctionOutput.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_All_Junctions})
        Me.TAB_JunctionOutput.TabsSpacing = 0
        '
        'TAB_All_Junctions
        '
        Me.TAB_All_Junctions.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_All_Junctions.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_All_Junctions.Name = "TAB_All_Junctions"
        Me.TAB_All_Junctions.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TAB_All_Junctions.Size = New System.Drawing.Size(687, 113)
        Me.TAB_All_Junctions.TabVisible = True
        Me.TAB_All_Junctions.Text = "All Junctions"
        '
        's2
        '
        Me.s2.BackColor = System.Drawing.Color.White
        Me.s2.Dock = System.Windows.Forms.DockStyle.Top
        Me.s2.Location = New System.Drawing.Point(0, 153)
        Me.s2.Name = "s2"
        Me.s2.Size = New System.Drawing.Size(691, 3)
        Me.s2.TabIndex = 3
        Me.s2.TabStop = False
        Me.s2.Visible = False
        '
        'P2
        '
        Me.P2.BackColor = System.Drawing.SystemColors.Control
        Me.P2.BorderBottom = True
        Me.P2.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.P2.BorderLeft = False
        Me.P2.BorderRight = False
        Me.P2.BorderTop = True
        Me.P2.BorderUnderHeader = False
        Me.P2.Caption = "Pipes"
        Me.P2.CollapsedImage = My.Resources.Resources.AFT16_ChevronDblDown
        Me.P2.Controls.Add(Me.TAB_PipeOutput)
        Me.P2.Dock = System.Windows.Forms.DockStyle.Top
        Me.P2.ExpandedHeight = 64
        Me.P2.ExpandedImage = My.Resources.Resources.AFT16_ChevronDblUp
        Me.P2.ExpandToFillContainer = False
        Me.P2.FillHeaderWithButton = False
        Me.P2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P2.ForeColor = System.Drawing.Color.Black
        Me.P2.HasHeader = False
        Me.P2.HeaderHeight = 27
        Me.P2.HeightMax = 0
        Me.P2.HeightMin = 0
        Me.P2.IsExpanded = True
        Me.P2.Location = New System.Drawing.Point(0, 89)
        Me.P2.Name = "P2"
        Me.P2.Padding = New System.Windows.Forms.Padding(1, 4, 1, 1)
        Me.P2.Size = New System.Drawing.Size(691, 64)
        Me.P2.TabIndex = 2
        Me.P2.Text = "AFTPanelXPand"
        Me.P2.Visible = False
        '
        'TAB_PipeOutput
        '
        Me.TAB_PipeOutput.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_PipeOutput.Controls.Add(Me.TAB_Pipes)
        Me.TAB_PipeOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_PipeOutput.ImageList = Nothing
        Me.TAB_PipeOutput.Location = New System.Drawing.Point(1, 4)
        Me.TAB_PipeOutput.LookAndFeel.SkinName = "Office 2019 Colorful"
        Me.TAB_PipeOutput.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TAB_PipeOutput.Name = "TAB_PipeOutput"
        Me.TAB_PipeOutput.SelectedIndex = 0
        Me.TAB_PipeOutput.SelectedTab = Me.TAB_Pipes
        Me.TAB_PipeOutput.SelectedTabPage = Me.TAB_Pipes
        Me.TAB_PipeOutput.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_PipeOutput.ShowTabs = True
        Me.TAB_PipeOutput.Size = New System.Drawing.Size(689, 59)
        Me.TAB_PipeOutput.TabIndex = 53
        Me.TAB_PipeOutput.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Pipes})
        Me.TAB_PipeOutput.TabsSpacing = 0
        '
        'TAB_Pipes
        '
        Me.TAB_Pipes.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Pipes.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Pipes.Name = "TAB_Pipes"
        Me.TAB_Pipes.Padding = New System.Windows.Forms.Padding(4)
        Me.TAB_Pipes.Size = New System.Drawing.Size(687, 36)
        Me.TAB_Pipes.TabVisible = True
        Me.TAB_Pipes.Text = "Pipes"
        '
        's1
        '
        Me.s1.BackColor = System.Drawing.Color.White
        Me.s1.Dock = System.Windows.Forms.DockStyle.Top
        Me.s1.Location = New System.Drawing.Point(0, 86)
        Me.s1.Name = "s1"
        Me.s1.Size = New System.Drawing.Size(691, 3)
        Me.s1.TabIndex = 4
        Me.s1.TabStop = False
        Me.s1.Visible = False
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.SystemColors.Control
        Me.P1.BorderBottom = True
        Me.P1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.P1.BorderLeft = False
        Me.P1.BorderRight = False
        Me.P1.BorderTop = False
        Me.P1.BorderUnderHeader = False
        Me.P1.Caption = "General"
        Me.P1.CollapsedImage = My.Resources.Resources.AFT16_ChevronDblDown
        Me.P1.Controls.Add(Me.TAB_GeneralOutput)
        Me.P1.Dock = System.Windows.Forms.DockStyle.Top
        Me.P1.ExpandedHeight = 85
        Me.P1.ExpandedImage = My.Resources.Resources.AFT16_ChevronDblUp
        Me.P1.ExpandToFillContainer = False
        Me.P1.FillHeaderWithButton = False
        Me.P1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P1.ForeColor = System.Drawing.Color.Black
        Me.P1.HasHeader = False
        Me.P1.HeaderHeight = 27
        Me.P1.HeightMax = 0
        Me.P1.HeightMin = 0
        Me.P1.IsExpanded = True
        Me.P1.Location = New System.Drawing.Point(0, 1)
        Me.P1.Name = "P1"
        Me.P1.Padding = New System.Windows.Forms.Padding(1, 4, 1, 1)
        Me.P1.Size = New System.Drawing.Size(691, 85)
        Me.P1.TabIndex = 1
        Me.P1.Text = "AFTPanelXPand"
        Me.P1.Visible = False
        '
        'TAB_GeneralOutput
        '
        Me.TAB_GeneralOutput.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_GeneralOutput.Controls.Add(Me.TAB_Warnings)
        Me.TAB_GeneralOutput.Controls.Add(Me.TAB_General)
        Me.TAB_GeneralOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_GeneralOutput.ImageList = Nothing
        Me.TAB_GeneralOutput.Location = New System.Drawing.Point(1, 4)
        Me.TAB_GeneralOutput.LookAndFeel.SkinName = "Office 2019 Colorful"
        Me.TAB_GeneralOutput.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TAB_GeneralOutput.Name = "TAB_GeneralOutput"
        Me.TAB_GeneralOutput.SelectedIndex = 1
        Me.TAB_GeneralOutput.SelectedTab = Me.TAB_General
        Me.TAB_GeneralOutput.SelectedTabPage = Me.TAB_General
        Me.TAB_GeneralOutput.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_GeneralOutput.ShowTabs = True
        Me.TAB_GeneralOutput.Size = New System.Drawing.Size(689, 80)
        Me.TAB_GeneralOutput.TabIndex = 54
        Me.TAB_GeneralOutput.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Warnings, Me.TAB_General})
        Me.TAB_GeneralOutput.TabsSpacing = 0
        '
        'TAB_Warnings
        '
        Me.TAB_Warnings.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Warnings.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Warnings.Name = "TAB_Warnings"
        Me.TAB_Warnings.Padding = New System.Windows.Forms.Padding(4)
        Me.TAB_Warnings.Size = New System.Drawing.Size(687, 57)
        Me.TAB_Warnings.TabVisible = True
        Me.TAB_Warnings.Text = "Warnings"
        '
        'TAB_General
        '
        Me.TAB_General.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_General.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Padding = New System.Windows.Forms.Padding(4)
        Me.TAB_General.Size = New System.Drawing.Size(687, 57)
        Me.TAB_General.TabVisible = True
        Me.TAB_General.Text = "General"
        '
        'TREE_DesignAlerts
        '
        Me.TREE_DesignAlerts.Location = New System.Drawing.Point(675, 350)
        Me.TREE_DesignAlerts.MenuManager = Me.BarManager1
        Me.TREE_DesignAlerts.Name = "TREE_DesignAlerts"
        Me.TREE_DesignAlerts.OptionsMenu.EnableColumnMenu = False
        Me.TREE_DesignAlerts.OptionsMenu.EnableFooterMenu = False
        Me.TREE_DesignAlerts.OptionsMenu.EnableNodeMenu = False
        Me.TREE_DesignAlerts.OptionsMenu.ShowAutoFilterRowItem = False
        Me.TREE_DesignAlerts.OptionsMenu.ShowExpandCollapseItems = False
        Me.TREE_DesignAlerts.Size = New System.Drawing.Size(107, 24)
        Me.TREE_DesignAlerts.TabIndex = 69
        '
        'TREE_EventsByJunction
        '
        Me.TREE_EventsByJunction.Location = New System.Drawing.Point(737, 278)
        Me.TREE_EventsByJunction.MenuManager = Me.BarManager1
        Me.TREE_EventsByJunction.Name = "TREE_EventsByJunction"
        Me.TREE_EventsByJunction.OptionsMenu.EnableColumnMenu = False
        Me.TREE_EventsByJunction.OptionsMenu.EnableFooterMenu = False
        Me.TREE_EventsByJunction.OptionsMenu.EnableNodeMenu = False
        Me.TREE_EventsByJunction.OptionsMenu.ShowAutoFilterRowItem = False
        Me.TREE_EventsByJunction.OptionsMenu.ShowExpandCollapseItems = False
        Me.TREE_EventsByJunction.Size = New System.Drawing.Size(107, 24)
        Me.TREE_EventsByJunction.TabIndex = 74
        '
        'TREE_EventsByTime
        '
        Me.TREE_EventsByTime.Location = New System.Drawing.Point(735, 308)
        Me.TREE_EventsByTime.MenuManager = Me.BarManager1
        Me.TREE_EventsByTime.Name = "TREE_EventsByTime"
        Me.TREE_EventsByTime.OptionsMenu.EnableColumnMenu = False
        Me.TREE_EventsByTime.OptionsMenu.EnableFooterMenu = False
        Me.TREE_EventsByTime.OptionsMenu.EnableNodeMenu = False
        Me.TREE_EventsByTime.OptionsMenu.ShowAutoFilterRowItem = False
        Me.TREE_EventsByTime.OptionsMenu.ShowExpandCollapseItems = False
        Me.TREE_EventsByTime.Size = New System.Drawing.Size(107, 24)
        Me.TREE_EventsByTime.TabIndex = 75
        '
        'Output_Form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(774, 552)
        Me.Controls.Add(Me.TREE_EventsByTime)
        Me.Controls.Add(Me.TREE_EventsByJunction)
        Me.Controls.Add(Me.TREE_DesignAlerts)
        Me.Controls.Add(Me.PIC_TimeStep)
        Me.Controls.Add(Me.pnlPipeTimeSlider)
        Me.Controls.Add(Me.LBL_Directions)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.lbltop)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(295, 160)
        Me.Name = "Output_Form"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Tag = "3"
        Me.Text = "Output"
        Me.PIC_TimeStep.ResumeLayout(False)
        Me.PIC_TimeStep.PerformLayout()
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.TREE_Warnings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_ForceSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_JunctionTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_JunctionLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_JctComposition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_JunctionDBSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_CostReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_GSCVariables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_GSCGoals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeSlurryTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeSlurry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeInternal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_TransientPipeOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeComposition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_TransientPipeMaxMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeConstraints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeHeatTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeDBSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeOptOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mQuickGraphUnits.ResumeLayout(False)
        Me.pnlPipeTimeSlider.ResumeLayout(False)
        CType(Me.SLD_TransientGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlTabs.ResumeLayout(False)
        Me.P3.ResumeLayout(False)
        CType(Me.TAB_JunctionOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_JunctionOutput.ResumeLayout(False)
        Me.P2.ResumeLayout(False)
        CType(Me.TAB_PipeOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_PipeOutput.ResumeLayout(False)
        Me.P1.ResumeLayout(False)
        CType(Me.TAB_GeneralOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_GeneralOutput.ResumeLayout(False)
        CType(Me.TREE_DesignAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TREE_EventsByJunction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TREE_EventsByTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
