Partial Class OutputForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutputForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_TimeStep_ToEnd = New System.Windows.Forms.Button()
        Me.BTN_TimeStep_ForwardOne = New System.Windows.Forms.Button()
        Me.BTN_TimeStep_ToBeginning = New System.Windows.Forms.Button()
        Me.BTN_TimeStep_BackOne = New System.Windows.Forms.Button()
        Me.LBL_TimeStep = New System.Windows.Forms.Label()
        Me.BTN_TransientGrid_ToEnd = New System.Windows.Forms.Button()
        Me.BTN_TransientGrid_ForwardOne = New System.Windows.Forms.Button()
        Me.BTN_TransientGrid_ToBeginning = New System.Windows.Forms.Button()
        Me.BTN_TransientGrid_BackOne = New System.Windows.Forms.Button()
        Me.PIC_TimeStep = New System.Windows.Forms.Panel()
        Me.SLD_TimeStep = New System.Windows.Forms.TrackBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LST_PFA = New System.Windows.Forms.ListBox()
        Me.GRD_ForceSummary = New CodeBase.RENVEVIAGrid()
        Me.GRD_JunctionTransient = New CodeBase.RENVEVIAGrid()
        Me.GRD_JunctionLoss = New CodeBase.RENVEVIAGrid()
        Me.GRD_JctComposition = New CodeBase.RENVEVIAGrid()
        Me.GRD_JunctionDBSource = New CodeBase.RENVEVIAGrid()
        Me.LST_SonicChoking = New System.Windows.Forms.ListBox()
        Me.GRD_CostReport = New CodeBase.RENVEVIAGrid()
        Me.GRD_GSCVariables = New CodeBase.RENVEVIAGrid()
        Me.GRD_GSCGoals = New CodeBase.RENVEVIAGrid()
        Me.LST_EventMessagesByTime = New System.Windows.Forms.ListBox()
        Me.LST_EventMessagesByJct = New System.Windows.Forms.ListBox()
        Me.GRD_PipeSlurryTransient = New CodeBase.RENVEVIAGrid()
        Me.LST_GeneralWarnings = New System.Windows.Forms.ListBox()
        Me.GRD_PipeSlurry = New CodeBase.RENVEVIAGrid()
        Me.LST_GeneralOutput = New System.Windows.Forms.ListBox()
        Me.GRD_PipeOutput = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeInternal = New CodeBase.RENVEVIAGrid()
        Me.GRD_TransientPipeOutput = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeComposition = New CodeBase.RENVEVIAGrid()
        Me.GRD_TransientPipeMaxMin = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeConstraints = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeHeatTransfer = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeDBSource = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeOptOutput = New CodeBase.RENVEVIAGrid()
        Me.lbltop = New System.Windows.Forms.Label()
        Me.mQuickGraphUnits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mQuickGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mChangeUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPipeHxResultsDiagram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPumpResultsDiagram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mValveResultsDiagram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExcelSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mExcelLinkAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExcelLinkRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.SBR = New C1.Win.C1Ribbon.C1StatusBar()
        Me.SBR_Text = New C1.Win.C1Ribbon.RibbonLabel()
        Me.BTN_AlertText = New C1.Win.C1Ribbon.RibbonButton()
        Me.AlertTextSeparator = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButton1 = New C1.Win.C1Ribbon.RibbonButton()
        Me.tb_ZoomGlobalTrack = New C1.Win.C1Ribbon.RibbonTrackBar()
        Me.pnlPipeTimeSlider = New System.Windows.Forms.Panel()
        Me.SLD_TransientGrid = New System.Windows.Forms.TrackBar()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LBL_Directions = New System.Windows.Forms.Label()
        Me.pnlTabs = New CodeBase.AFTPanel()
        Me.P3 = New CodeBase.RENVEVIAPanelXpand()
        Me.TAB_JunctionOutput = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_All_Junctions = New C1.Win.C1Command.C1DockingTabPage()
        Me.s2 = New System.Windows.Forms.Splitter()
        Me.P2 = New CodeBase.RENVEVIAPanelXpand()
        Me.TAB_PipeOutput = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_Pipes = New C1.Win.C1Command.C1DockingTabPage()
        Me.s1 = New System.Windows.Forms.Splitter()
        Me.P1 = New CodeBase.RENVEVIAPanelXpand()
        Me.TAB_GeneralOutput = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_Warnings = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_General = New C1.Win.C1Command.C1DockingTabPage()
        Me.RenveviaListCopy1 = New CodeBase.RENVEVIAListCopy()
        Me.RenveviaLabelPoweredBy1 = New CodeBase.AFTLabelPoweredBy()
        Me.PIC_TimeStep.SuspendLayout()
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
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
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SuspendLayout()
        '
        'BTN_TimeStep_ToEnd
        '
        Me.BTN_TimeStep_ToEnd.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TimeStep_ToEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TimeStep_ToEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TimeStep_ToEnd.Image = My.Resources.Resources.renvevia16_control_end_blue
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
        Me.BTN_TimeStep_ForwardOne.Image = My.Resources.Resources.renvevia16_control_play_blue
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
        Me.BTN_TimeStep_ToBeginning.Image = My.Resources.Resources.renvevia16_control_start_blue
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
        Me.BTN_TimeStep_BackOne.Image = My.Resources.Resources.renvevia16_control_back_blue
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
        Me.LBL_TimeStep.Size = New System.Drawing.Size(160, 16)
        Me.LBL_TimeStep.TabIndex = 34
        Me.LBL_TimeStep.Text = "Time: "
        Me.ToolTip1.SetToolTip(Me.LBL_TimeStep, "Time (in seconds) of Currently Displayed Output")
        '
        'BTN_TransientGrid_ToEnd
        '
        Me.BTN_TransientGrid_ToEnd.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TransientGrid_ToEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TransientGrid_ToEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TransientGrid_ToEnd.Image = My.Resources.Resources.renvevia16_control_end_blue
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
        Me.BTN_TransientGrid_ForwardOne.Image = My.Resources.Resources.renvevia16_control_play_blue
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
        Me.BTN_TransientGrid_ToBeginning.Image = My.Resources.Resources.renvevia16_control_start_blue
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
        Me.BTN_TransientGrid_BackOne.Image = My.Resources.Resources.renvevia16_control_back_blue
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
        Me.PIC_TimeStep.Location = New System.Drawing.Point(0, 501)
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
        Me.Panel1.Controls.Add(Me.LST_GeneralWarnings)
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
        'RenveviaListCopy1
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_PFA, True)
        '
        'LST_PFA
        '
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
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_SonicChoking, True)
        '
        'LST_SonicChoking
        '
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
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_EventMessagesByTime, True)
        '
        'LST_EventMessagesByTime
        '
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
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_EventMessagesByJct, True)
        '
        'LST_EventMessagesByJct
        '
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
        'LST_GeneralWarnings
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_GeneralWarnings, True)
        '
        'LST_GeneralWarnings
        '
        Me.LST_GeneralWarnings.BackColor = System.Drawing.SystemColors.Window
        Me.LST_GeneralWarnings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_GeneralWarnings.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_GeneralWarnings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_GeneralWarnings.HorizontalExtent = 1200
        Me.LST_GeneralWarnings.HorizontalScrollbar = True
        Me.LST_GeneralWarnings.IntegralHeight = False
        Me.LST_GeneralWarnings.Location = New System.Drawing.Point(84, -41)
        Me.LST_GeneralWarnings.Name = "LST_GeneralWarnings"
        Me.LST_GeneralWarnings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_GeneralWarnings.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_GeneralWarnings.Size = New System.Drawing.Size(141, 17)
        Me.LST_GeneralWarnings.TabIndex = 2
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
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_GeneralOutput, True)
        '
        'LST_GeneralOutput
        '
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
        Me.mQuickGraphUnits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mQuickGraph, Me.mChangeUnits, Me.mPipeHxResultsDiagram, Me.mPumpResultsDiagram, Me.mValveResultsDiagram, Me.mExcelSep, Me.mExcelLinkAdd, Me.mExcelLinkRemove})
        Me.mQuickGraphUnits.Name = "mQuickGraph"
        Me.mQuickGraphUnits.Size = New System.Drawing.Size(204, 164)
        '
        'mQuickGraph
        '
        Me.mQuickGraph.Name = "mQuickGraph"
        Me.mQuickGraph.Size = New System.Drawing.Size(203, 22)
        Me.mQuickGraph.Text = "Quick Graph..."
        '
        'mChangeUnits
        '
        Me.mChangeUnits.Name = "mChangeUnits"
        Me.mChangeUnits.Size = New System.Drawing.Size(203, 22)
        Me.mChangeUnits.Text = "Change Units..."
        '
        'mPipeHxResultsDiagram
        '
        Me.mPipeHxResultsDiagram.Name = "mPipeHxResultsDiagram"
        Me.mPipeHxResultsDiagram.Size = New System.Drawing.Size(203, 22)
        Me.mPipeHxResultsDiagram.Text = "Pipe Results Diagram..."
        Me.mPipeHxResultsDiagram.Visible = False
        '
        'mPumpResultsDiagram
        '
        Me.mPumpResultsDiagram.Name = "mPumpResultsDiagram"
        Me.mPumpResultsDiagram.Size = New System.Drawing.Size(203, 22)
        Me.mPumpResultsDiagram.Text = "Pump Results Diagram..."
        '
        'mValveResultsDiagram
        '
        Me.mValveResultsDiagram.Name = "mValveResultsDiagram"
        Me.mValveResultsDiagram.Size = New System.Drawing.Size(203, 22)
        Me.mValveResultsDiagram.Text = "Valve Results Diagram..."
        Me.mValveResultsDiagram.Visible = False
        '
        'mExcelSep
        '
        Me.mExcelSep.Name = "mExcelSep"
        Me.mExcelSep.Size = New System.Drawing.Size(200, 6)
        '
        'mExcelLinkAdd
        '
        Me.mExcelLinkAdd.Name = "mExcelLinkAdd"
        Me.mExcelLinkAdd.Size = New System.Drawing.Size(203, 22)
        Me.mExcelLinkAdd.Text = "Link To Excel..."
        '
        'mExcelLinkRemove
        '
        Me.mExcelLinkRemove.Name = "mExcelLinkRemove"
        Me.mExcelLinkRemove.Size = New System.Drawing.Size(203, 22)
        Me.mExcelLinkRemove.Text = "Remove Excel Link"
        '
        'SBR
        '
        Me.SBR.LeftPaneItems.Add(Me.SBR_Text)
        Me.SBR.Location = New System.Drawing.Point(0, 530)
        Me.SBR.Name = "SBR"
        Me.SBR.RightPaneItems.Add(Me.RenveviaLabelPoweredBy1)
        Me.SBR.RightPaneItems.Add(Me.BTN_AlertText)
        Me.SBR.RightPaneItems.Add(Me.AlertTextSeparator)
        Me.SBR.RightPaneItems.Add(Me.RibbonButton1)
        Me.SBR.RightPaneItems.Add(Me.tb_ZoomGlobalTrack)
        Me.SBR.Size = New System.Drawing.Size(774, 22)
        Me.SBR.SizingGrip = False
        '
        'SBR_Text
        '
        Me.SBR_Text.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SBR_Text.Name = "SBR_Text"
        Me.SBR_Text.Text = "Status"
        '
        'BTN_AlertText
        '
        Me.BTN_AlertText.Name = "BTN_AlertText"
        Me.BTN_AlertText.OwnerDraw = True
        Me.BTN_AlertText.SmallImage = CType(resources.GetObject("BTN_AlertText.SmallImage"), System.Drawing.Image)
        Me.BTN_AlertText.Text = "Button"
        '
        'AlertTextSeparator
        '
        Me.AlertTextSeparator.Name = "AlertTextSeparator"
        '
        'RibbonButton1
        '
        Me.RibbonButton1.Name = "RibbonButton1"
        Me.RibbonButton1.Text = "100%"
        '
        'tb_ZoomGlobalTrack
        '
        Me.tb_ZoomGlobalTrack.Maximum = 300
        Me.tb_ZoomGlobalTrack.Minimum = 70
        Me.tb_ZoomGlobalTrack.Name = "tb_ZoomGlobalTrack"
        Me.tb_ZoomGlobalTrack.StepFrequency = 10
        Me.tb_ZoomGlobalTrack.TickFrequency = 50
        Me.tb_ZoomGlobalTrack.ToolTip = "Zoom"
        Me.tb_ZoomGlobalTrack.Value = 300
        '
        'pnlPipeTimeSlider
        '
        Me.pnlPipeTimeSlider.Controls.Add(Me.SLD_TransientGrid)
        Me.pnlPipeTimeSlider.Controls.Add(Me.Panel3)
        Me.pnlPipeTimeSlider.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPipeTimeSlider.Location = New System.Drawing.Point(0, 472)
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
        Me.LBL_Directions.Location = New System.Drawing.Point(0, 0)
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
        Me.pnlTabs.Location = New System.Drawing.Point(40, 57)
        Me.pnlTabs.Name = "pnlTabs"
        Me.pnlTabs.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlTabs.Size = New System.Drawing.Size(691, 307)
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
        Me.P3.CollapsedImage = CType(resources.GetObject("P3.CollapsedImage"), System.Drawing.Image)
        Me.P3.Controls.Add(Me.TAB_JunctionOutput)
        Me.P3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P3.ExpandedHeight = 151
        Me.P3.ExpandedImage = CType(resources.GetObject("P3.ExpandedImage"), System.Drawing.Image)
        Me.P3.ExpandToFillContainer = False
        Me.P3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P3.ForeColor = System.Drawing.Color.Black
        Me.P3.HasHeader = False
        Me.P3.HeaderHeight = 27
        Me.P3.HeightMax = 0
        Me.P3.HeightMin = 0
        Me.P3.IsExpanded = True
        Me.P3.Location = New System.Drawing.Point(0, 156)
        Me.P3.Name = "P3"
        Me.P3.Padding = New System.Windows.Forms.Padding(1)
        Me.P3.Size = New System.Drawing.Size(691, 151)
        Me.P3.TabIndex = 0
        Me.P3.Text = "RENVEVIAPanelXPand"
        Me.P3.Visible = False
        '
        'TAB_JunctionOutput
        '
        Me.TAB_JunctionOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TAB_JunctionOutput.Controls.Add(Me.TAB_All_Junctions)
        Me.TAB_JunctionOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_JunctionOutput.Indent = 25
        Me.TAB_JunctionOutput.Location = New System.Drawing.Point(1, 1)
        Me.TAB_JunctionOutput.Name = "TAB_JunctionOutput"
        Me.TAB_JunctionOutput.Size = New System.Drawing.Size(689, 149)
        Me.TAB_JunctionOutput.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.TAB_JunctionOutput.TabIndex = 52
        Me.TAB_JunctionOutput.TabsSpacing = -1
        Me.TAB_JunctionOutput.TabStyle = C1.Win.C1Command.TabStyleEnum.Rounded
        Me.TAB_JunctionOutput.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'TAB_All_Junctions
        '
        Me.TAB_All_Junctions.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_All_Junctions.Location = New System.Drawing.Point(0, 25)
        Me.TAB_All_Junctions.Name = "TAB_All_Junctions"
        Me.TAB_All_Junctions.Padding = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.TAB_All_Junctions.Size = New System.Drawing.Size(689, 124)
        Me.TAB_All_Junctions.TabIndex = 0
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
        Me.P2.CollapsedImage = CType(resources.GetObject("P2.CollapsedImage"), System.Drawing.Image)
        Me.P2.Controls.Add(Me.TAB_PipeOutput)
        Me.P2.Dock = System.Windows.Forms.DockStyle.Top
        Me.P2.ExpandedHeight = 64
        Me.P2.ExpandedImage = CType(resources.GetObject("P2.ExpandedImage"), System.Drawing.Image)
        Me.P2.ExpandToFillContainer = False
        Me.P2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P2.ForeColor = System.Drawing.Color.Black
        Me.P2.HasHeader = False
        Me.P2.HeaderHeight = 27
        Me.P2.HeightMax = 0
        Me.P2.HeightMin = 0
        Me.P2.IsExpanded = True
        Me.P2.Location = New System.Drawing.Point(0, 89)
        Me.P2.Name = "P2"
        Me.P2.Padding = New System.Windows.Forms.Padding(1)
        Me.P2.Size = New System.Drawing.Size(691, 64)
        Me.P2.TabIndex = 2
        Me.P2.Text = "RENVEVIAPanelXPand"
        Me.P2.Visible = False
        '
        'TAB_PipeOutput
        '
        Me.TAB_PipeOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TAB_PipeOutput.Controls.Add(Me.TAB_Pipes)
        Me.TAB_PipeOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_PipeOutput.Indent = 25
        Me.TAB_PipeOutput.Location = New System.Drawing.Point(1, 1)
        Me.TAB_PipeOutput.Name = "TAB_PipeOutput"
        Me.TAB_PipeOutput.Size = New System.Drawing.Size(689, 62)
        Me.TAB_PipeOutput.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.TAB_PipeOutput.TabIndex = 53
        Me.TAB_PipeOutput.TabsSpacing = -1
        Me.TAB_PipeOutput.TabStyle = C1.Win.C1Command.TabStyleEnum.Rounded
        Me.TAB_PipeOutput.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'TAB_Pipes
        '
        Me.TAB_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Pipes.Location = New System.Drawing.Point(0, 25)
        Me.TAB_Pipes.Name = "TAB_Pipes"
        Me.TAB_Pipes.Padding = New System.Windows.Forms.Padding(4)
        Me.TAB_Pipes.Size = New System.Drawing.Size(689, 37)
        Me.TAB_Pipes.TabIndex = 0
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
        Me.P1.BorderTop = True
        Me.P1.BorderUnderHeader = False
        Me.P1.Caption = "General"
        Me.P1.CollapsedImage = My.Resources.Resources.chevrondown
        Me.P1.Controls.Add(Me.TAB_GeneralOutput)
        Me.P1.Dock = System.Windows.Forms.DockStyle.Top
        Me.P1.ExpandedHeight = 85
        Me.P1.ExpandedImage = My.Resources.Resources.chevronup
        Me.P1.ExpandToFillContainer = False
        Me.P1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P1.ForeColor = System.Drawing.Color.Black
        Me.P1.HasHeader = False
        Me.P1.HeaderHeight = 27
        Me.P1.HeightMax = 0
        Me.P1.HeightMin = 0
        Me.P1.IsExpanded = True
        Me.P1.Location = New System.Drawing.Point(0, 1)
        Me.P1.Name = "P1"
        Me.P1.Padding = New System.Windows.Forms.Padding(1)
        Me.P1.Size = New System.Drawing.Size(691, 85)
        Me.P1.TabIndex = 1
        Me.P1.Text = "RENVEVIAPanelXPand"
        Me.P1.Visible = False
        '
        'TAB_GeneralOutput
        '
        Me.TAB_GeneralOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TAB_GeneralOutput.Controls.Add(Me.TAB_Warnings)
        Me.TAB_GeneralOutput.Controls.Add(Me.TAB_General)
        Me.TAB_GeneralOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_GeneralOutput.Indent = 25
        Me.TAB_GeneralOutput.Location = New System.Drawing.Point(1, 1)
        Me.TAB_GeneralOutput.Name = "TAB_GeneralOutput"
        Me.TAB_GeneralOutput.SelectedIndex = 2
        Me.TAB_GeneralOutput.Size = New System.Drawing.Size(689, 83)
        Me.TAB_GeneralOutput.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.TAB_GeneralOutput.TabIndex = 54
        Me.TAB_GeneralOutput.TabsSpacing = -1
        Me.TAB_GeneralOutput.TabStyle = C1.Win.C1Command.TabStyleEnum.Rounded
        Me.TAB_GeneralOutput.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'TAB_Warnings
        '
        Me.TAB_Warnings.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Warnings.Location = New System.Drawing.Point(0, 25)
        Me.TAB_Warnings.Name = "TAB_Warnings"
        Me.TAB_Warnings.Padding = New System.Windows.Forms.Padding(4)
        Me.TAB_Warnings.Size = New System.Drawing.Size(689, 58)
        Me.TAB_Warnings.TabIndex = 1
        Me.TAB_Warnings.Text = "Warnings"
        '
        'TAB_General
        '
        Me.TAB_General.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_General.Location = New System.Drawing.Point(0, 25)
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Padding = New System.Windows.Forms.Padding(4)
        Me.TAB_General.Size = New System.Drawing.Size(689, 58)
        Me.TAB_General.TabIndex = 0
        Me.TAB_General.Text = "General"
        '
        'RenveviaLabelPoweredBy1
        '
        Me.RenveviaLabelPoweredBy1.BackColor = System.Drawing.Color.White
        Me.RenveviaLabelPoweredBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RenveviaLabelPoweredBy1.Name = "RenveviaLabelPoweredBy1"
        Me.RenveviaLabelPoweredBy1.Width = 150
        '
        'OutputForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(774, 552)
        Me.Controls.Add(Me.LBL_Directions)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.lbltop)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlPipeTimeSlider)
        Me.Controls.Add(Me.PIC_TimeStep)
        Me.Controls.Add(Me.SBR)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(295, 160)
        Me.Name = "OutputForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Tag = "3"
        Me.Text = "Output"
        Me.PIC_TimeStep.ResumeLayout(False)
        Me.PIC_TimeStep.PerformLayout()
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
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
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
