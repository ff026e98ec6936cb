Partial Class WorkspaceForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WorkspaceForm))
        Me.PIC_ToolboxBckgrnd = New System.Windows.Forms.Panel
        Me._IMG_Junction_0 = New System.Windows.Forms.PictureBox
        Me.PIC_FillCorner = New System.Windows.Forms.PictureBox
        Me.IMG_Optimize = New System.Windows.Forms.PictureBox
        Me.IMG_OptimizeConstraint = New System.Windows.Forms.PictureBox
        Me.IMG_Constraint = New System.Windows.Forms.PictureBox
        Me.IMG_Cost = New System.Windows.Forms.PictureBox
        Me.IMG_CostConstraint = New System.Windows.Forms.PictureBox
        Me.IMG_ComboUp = New System.Windows.Forms.PictureBox
        Me.IMG_FingerJct = New System.Windows.Forms.PictureBox
        Me.IMG_FingerPipe = New System.Windows.Forms.PictureBox
        Me.IMG_HandPan = New System.Windows.Forms.PictureBox
        Me.IMG_Transient = New System.Windows.Forms.PictureBox
        Me.IMG_Optional = New System.Windows.Forms.PictureBox
        Me.IMG_Clip = New System.Windows.Forms.PictureBox
        Me._IMG_HiddenJctIcon_0 = New System.Windows.Forms.PictureBox
        Me.TooltipTools = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.panelAlign = New System.Windows.Forms.Panel
        Me.OPT_JctLabLoc_TopRight = New System.Windows.Forms.RadioButton
        Me.OPT_JctLabLoc_BottomRight = New System.Windows.Forms.RadioButton
        Me.OPT_JctLabLoc_Bottom = New System.Windows.Forms.RadioButton
        Me.OPT_JctLabLoc_BottomLeft = New System.Windows.Forms.RadioButton
        Me.OPT_JctLabLoc_Left = New System.Windows.Forms.RadioButton
        Me.IMG_JctLab = New System.Windows.Forms.PictureBox
        Me.OPT_JctLabLoc_Top = New System.Windows.Forms.RadioButton
        Me.OPT_JctLabLoc_Right = New System.Windows.Forms.RadioButton
        Me.OPT_JctLabLoc_TopLeft = New System.Windows.Forms.RadioButton
        Me.cmDock = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FloatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tbFloat = New System.Windows.Forms.ToolStripDropDownButton
        Me.cmToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetAsDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.UserDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FathomDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tbsepColor = New System.Windows.Forms.ToolStripSeparator
        Me.SetAllJunctionColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimerRightMouseDown = New System.Windows.Forms.Timer(Me.components)
        Me.PanelZoomCustom = New System.Windows.Forms.Panel
        Me.txtZoom = New System.Windows.Forms.TextBox
        Me.lblSize = New System.Windows.Forms.Label
        Me.tbZoom = New System.Windows.Forms.TrackBar
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.DiagramWS = New AFTDiagram
        Me.RenveviaPanel1 = New AFTPanel
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolboxPipe = New System.Windows.Forms.ToolStripButton
        Me.ToolboxAnnotation = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox01 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox02 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox03 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox04 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox05 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox06 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox07 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox08 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox09 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox10 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox21 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox27 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox11 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox12 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox13 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox14 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox15 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox16 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox17 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox18 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox19 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox20 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox22 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox23 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox24 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox25 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox26 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox28 = New System.Windows.Forms.ToolStripButton
        Me.IMGToolbox29 = New System.Windows.Forms.ToolStripButton
        Me.TooltipLabel = New System.Windows.Forms.ToolStripLabel
        Me.pnlUndefined = New System.Windows.Forms.Panel
        Me.LBL_AlertText = New System.Windows.Forms.Label
        Me.pnlDiagram = New AFTPanel
        Me.SBR = New C1.Win.C1Ribbon.C1StatusBar
        Me.SBR_Text = New C1.Win.C1Ribbon.RibbonLabel
        Me.AftLabelPoweredBy1 = New AFTLabelPoweredBy
        Me.BTN_AlertText = New C1.Win.C1Ribbon.RibbonButton
        Me.AlertTextSeparator = New C1.Win.C1Ribbon.RibbonSeparator
        Me.tb_ZoomFit = New C1.Win.C1Ribbon.RibbonButton
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.tb_Zoom100 = New C1.Win.C1Ribbon.RibbonButton
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.tb_ZoomGlobalTrack = New C1.Win.C1Ribbon.RibbonTrackBar
        Me.RibbonSeparator3 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.SB_PipeInfo = New C1.Win.C1Ribbon.RibbonButton
        Me.RibbonSeparator4 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.SB_JunctionInfo = New C1.Win.C1Ribbon.RibbonButton
        Me.DiagramRenumber = New Northwoods.Go.GoOverview
        Me.PIC_ToolboxBckgrnd.SuspendLayout()
        CType(Me._IMG_Junction_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_FillCorner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Optimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_OptimizeConstraint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Constraint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Cost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_CostConstraint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ComboUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_FingerJct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_FingerPipe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_HandPan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Transient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Optional, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._IMG_HiddenJctIcon_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelAlign.SuspendLayout()
        CType(Me.IMG_JctLab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmDock.SuspendLayout()
        Me.cmToolbar.SuspendLayout()
        Me.PanelZoomCustom.SuspendLayout()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RenveviaPanel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlUndefined.SuspendLayout()
        Me.pnlDiagram.SuspendLayout()
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PIC_ToolboxBckgrnd
        '
        Me.PIC_ToolboxBckgrnd.AllowDrop = True
        Me.PIC_ToolboxBckgrnd.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ToolboxBckgrnd.Controls.Add(Me._IMG_Junction_0)
        Me.PIC_ToolboxBckgrnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ToolboxBckgrnd.Dock = System.Windows.Forms.DockStyle.Left
        Me.PIC_ToolboxBckgrnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ToolboxBckgrnd.Location = New System.Drawing.Point(80, 0)
        Me.PIC_ToolboxBckgrnd.Name = "PIC_ToolboxBckgrnd"
        Me.PIC_ToolboxBckgrnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ToolboxBckgrnd.Size = New System.Drawing.Size(272, 566)
        Me.PIC_ToolboxBckgrnd.TabIndex = 1
        Me.PIC_ToolboxBckgrnd.Visible = False
        '
        '_IMG_Junction_0
        '
        Me._IMG_Junction_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._IMG_Junction_0.Enabled = False
        Me._IMG_Junction_0.Location = New System.Drawing.Point(93, 3)
        Me._IMG_Junction_0.Name = "_IMG_Junction_0"
        Me._IMG_Junction_0.Size = New System.Drawing.Size(27, 28)
        Me._IMG_Junction_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._IMG_Junction_0.TabIndex = 16
        Me._IMG_Junction_0.TabStop = False
        Me._IMG_Junction_0.Visible = False
        '
        'PIC_FillCorner
        '
        Me.PIC_FillCorner.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_FillCorner.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_FillCorner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_FillCorner.Location = New System.Drawing.Point(90, 3114)
        Me.PIC_FillCorner.Name = "PIC_FillCorner"
        Me.PIC_FillCorner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_FillCorner.Size = New System.Drawing.Size(14, 16)
        Me.PIC_FillCorner.TabIndex = 4
        Me.PIC_FillCorner.TabStop = False
        '
        'IMG_Optimize
        '
        Me.IMG_Optimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Optimize.Image = CType(resources.GetObject("IMG_Optimize.Image"), System.Drawing.Image)
        Me.IMG_Optimize.Location = New System.Drawing.Point(6, 2994)
        Me.IMG_Optimize.Name = "IMG_Optimize"
        Me.IMG_Optimize.Size = New System.Drawing.Size(14, 14)
        Me.IMG_Optimize.TabIndex = 7
        Me.IMG_Optimize.TabStop = False
        Me.IMG_Optimize.Visible = False
        '
        'IMG_OptimizeConstraint
        '
        Me.IMG_OptimizeConstraint.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_OptimizeConstraint.Image = CType(resources.GetObject("IMG_OptimizeConstraint.Image"), System.Drawing.Image)
        Me.IMG_OptimizeConstraint.Location = New System.Drawing.Point(7, 3114)
        Me.IMG_OptimizeConstraint.Name = "IMG_OptimizeConstraint"
        Me.IMG_OptimizeConstraint.Size = New System.Drawing.Size(14, 14)
        Me.IMG_OptimizeConstraint.TabIndex = 8
        Me.IMG_OptimizeConstraint.TabStop = False
        Me.IMG_OptimizeConstraint.Visible = False
        '
        'IMG_Constraint
        '
        Me.IMG_Constraint.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Constraint.Image = CType(resources.GetObject("IMG_Constraint.Image"), System.Drawing.Image)
        Me.IMG_Constraint.Location = New System.Drawing.Point(6, 2758)
        Me.IMG_Constraint.Name = "IMG_Constraint"
        Me.IMG_Constraint.Size = New System.Drawing.Size(14, 14)
        Me.IMG_Constraint.TabIndex = 9
        Me.IMG_Constraint.TabStop = False
        Me.IMG_Constraint.Visible = False
        '
        'IMG_Cost
        '
        Me.IMG_Cost.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Cost.Image = CType(resources.GetObject("IMG_Cost.Image"), System.Drawing.Image)
        Me.IMG_Cost.Location = New System.Drawing.Point(131, 3114)
        Me.IMG_Cost.Name = "IMG_Cost"
        Me.IMG_Cost.Size = New System.Drawing.Size(14, 14)
        Me.IMG_Cost.TabIndex = 10
        Me.IMG_Cost.TabStop = False
        Me.IMG_Cost.Visible = False
        '
        'IMG_CostConstraint
        '
        Me.IMG_CostConstraint.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_CostConstraint.Image = CType(resources.GetObject("IMG_CostConstraint.Image"), System.Drawing.Image)
        Me.IMG_CostConstraint.Location = New System.Drawing.Point(186, 3114)
        Me.IMG_CostConstraint.Name = "IMG_CostConstraint"
        Me.IMG_CostConstraint.Size = New System.Drawing.Size(14, 14)
        Me.IMG_CostConstraint.TabIndex = 11
        Me.IMG_CostConstraint.TabStop = False
        Me.IMG_CostConstraint.Visible = False
        '
        'IMG_ComboUp
        '
        Me.IMG_ComboUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ComboUp.Image = CType(resources.GetObject("IMG_ComboUp.Image"), System.Drawing.Image)
        Me.IMG_ComboUp.Location = New System.Drawing.Point(43, 3114)
        Me.IMG_ComboUp.Name = "IMG_ComboUp"
        Me.IMG_ComboUp.Size = New System.Drawing.Size(14, 14)
        Me.IMG_ComboUp.TabIndex = 12
        Me.IMG_ComboUp.TabStop = False
        Me.IMG_ComboUp.Visible = False
        '
        'IMG_FingerJct
        '
        Me.IMG_FingerJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_FingerJct.Image = CType(resources.GetObject("IMG_FingerJct.Image"), System.Drawing.Image)
        Me.IMG_FingerJct.Location = New System.Drawing.Point(0, 3114)
        Me.IMG_FingerJct.Name = "IMG_FingerJct"
        Me.IMG_FingerJct.Size = New System.Drawing.Size(27, 28)
        Me.IMG_FingerJct.TabIndex = 13
        Me.IMG_FingerJct.TabStop = False
        Me.IMG_FingerJct.Visible = False
        '
        'IMG_FingerPipe
        '
        Me.IMG_FingerPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_FingerPipe.Image = CType(resources.GetObject("IMG_FingerPipe.Image"), System.Drawing.Image)
        Me.IMG_FingerPipe.Location = New System.Drawing.Point(57, 3114)
        Me.IMG_FingerPipe.Name = "IMG_FingerPipe"
        Me.IMG_FingerPipe.Size = New System.Drawing.Size(27, 28)
        Me.IMG_FingerPipe.TabIndex = 14
        Me.IMG_FingerPipe.TabStop = False
        Me.IMG_FingerPipe.Visible = False
        '
        'IMG_HandPan
        '
        Me.IMG_HandPan.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_HandPan.Image = CType(resources.GetObject("IMG_HandPan.Image"), System.Drawing.Image)
        Me.IMG_HandPan.Location = New System.Drawing.Point(159, 3114)
        Me.IMG_HandPan.Name = "IMG_HandPan"
        Me.IMG_HandPan.Size = New System.Drawing.Size(27, 28)
        Me.IMG_HandPan.TabIndex = 15
        Me.IMG_HandPan.TabStop = False
        Me.IMG_HandPan.Visible = False
        '
        'IMG_Transient
        '
        Me.IMG_Transient.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Transient.Image = CType(resources.GetObject("IMG_Transient.Image"), System.Drawing.Image)
        Me.IMG_Transient.Location = New System.Drawing.Point(8, 3114)
        Me.IMG_Transient.Name = "IMG_Transient"
        Me.IMG_Transient.Size = New System.Drawing.Size(14, 14)
        Me.IMG_Transient.TabIndex = 16
        Me.IMG_Transient.TabStop = False
        Me.IMG_Transient.Visible = False
        '
        'IMG_Optional
        '
        Me.IMG_Optional.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Optional.Image = CType(resources.GetObject("IMG_Optional.Image"), System.Drawing.Image)
        Me.IMG_Optional.Location = New System.Drawing.Point(6, 3114)
        Me.IMG_Optional.Name = "IMG_Optional"
        Me.IMG_Optional.Size = New System.Drawing.Size(14, 14)
        Me.IMG_Optional.TabIndex = 17
        Me.IMG_Optional.TabStop = False
        Me.IMG_Optional.Visible = False
        '
        'IMG_Clip
        '
        Me.IMG_Clip.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Clip.Image = CType(resources.GetObject("IMG_Clip.Image"), System.Drawing.Image)
        Me.IMG_Clip.Location = New System.Drawing.Point(145, 3114)
        Me.IMG_Clip.Name = "IMG_Clip"
        Me.IMG_Clip.Size = New System.Drawing.Size(14, 14)
        Me.IMG_Clip.TabIndex = 18
        Me.IMG_Clip.TabStop = False
        Me.IMG_Clip.Visible = False
        '
        '_IMG_HiddenJctIcon_0
        '
        Me._IMG_HiddenJctIcon_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._IMG_HiddenJctIcon_0.Enabled = False
        Me._IMG_HiddenJctIcon_0.Location = New System.Drawing.Point(104, 3114)
        Me._IMG_HiddenJctIcon_0.Name = "_IMG_HiddenJctIcon_0"
        Me._IMG_HiddenJctIcon_0.Size = New System.Drawing.Size(27, 28)
        Me._IMG_HiddenJctIcon_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._IMG_HiddenJctIcon_0.TabIndex = 19
        Me._IMG_HiddenJctIcon_0.TabStop = False
        Me._IMG_HiddenJctIcon_0.Visible = False
        '
        'TooltipTools
        '
        Me.TooltipTools.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'panelAlign
        '
        Me.panelAlign.BackColor = System.Drawing.Color.Transparent
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_TopRight)
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_BottomRight)
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_Bottom)
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_BottomLeft)
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_Left)
        Me.panelAlign.Controls.Add(Me.IMG_JctLab)
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_Top)
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_Right)
        Me.panelAlign.Controls.Add(Me.OPT_JctLabLoc_TopLeft)
        Me.panelAlign.Location = New System.Drawing.Point(5, 3114)
        Me.panelAlign.Name = "panelAlign"
        Me.panelAlign.Size = New System.Drawing.Size(79, 60)
        Me.panelAlign.TabIndex = 89
        '
        'OPT_JctLabLoc_TopRight
        '
        Me.OPT_JctLabLoc_TopRight.AutoSize = True
        Me.OPT_JctLabLoc_TopRight.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_TopRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_TopRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_TopRight.Location = New System.Drawing.Point(46, 4)
        Me.OPT_JctLabLoc_TopRight.Name = "OPT_JctLabLoc_TopRight"
        Me.OPT_JctLabLoc_TopRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_TopRight.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_TopRight.TabIndex = 80
        Me.OPT_JctLabLoc_TopRight.TabStop = True
        Me.OPT_JctLabLoc_TopRight.Tag = "1"
        Me.OPT_JctLabLoc_TopRight.UseVisualStyleBackColor = False
        '
        'OPT_JctLabLoc_BottomRight
        '
        Me.OPT_JctLabLoc_BottomRight.AutoSize = True
        Me.OPT_JctLabLoc_BottomRight.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_BottomRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_BottomRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_BottomRight.Location = New System.Drawing.Point(45, 46)
        Me.OPT_JctLabLoc_BottomRight.Name = "OPT_JctLabLoc_BottomRight"
        Me.OPT_JctLabLoc_BottomRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_BottomRight.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_BottomRight.TabIndex = 82
        Me.OPT_JctLabLoc_BottomRight.TabStop = True
        Me.OPT_JctLabLoc_BottomRight.Tag = "3"
        Me.OPT_JctLabLoc_BottomRight.UseVisualStyleBackColor = False
        '
        'OPT_JctLabLoc_Bottom
        '
        Me.OPT_JctLabLoc_Bottom.AutoSize = True
        Me.OPT_JctLabLoc_Bottom.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_Bottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_Bottom.Location = New System.Drawing.Point(31, 46)
        Me.OPT_JctLabLoc_Bottom.Name = "OPT_JctLabLoc_Bottom"
        Me.OPT_JctLabLoc_Bottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_Bottom.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_Bottom.TabIndex = 83
        Me.OPT_JctLabLoc_Bottom.TabStop = True
        Me.OPT_JctLabLoc_Bottom.Tag = "4"
        Me.OPT_JctLabLoc_Bottom.UseVisualStyleBackColor = False
        '
        'OPT_JctLabLoc_BottomLeft
        '
        Me.OPT_JctLabLoc_BottomLeft.AutoSize = True
        Me.OPT_JctLabLoc_BottomLeft.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_BottomLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_BottomLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_BottomLeft.Location = New System.Drawing.Point(16, 45)
        Me.OPT_JctLabLoc_BottomLeft.Name = "OPT_JctLabLoc_BottomLeft"
        Me.OPT_JctLabLoc_BottomLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_BottomLeft.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_BottomLeft.TabIndex = 84
        Me.OPT_JctLabLoc_BottomLeft.TabStop = True
        Me.OPT_JctLabLoc_BottomLeft.Tag = "5"
        Me.OPT_JctLabLoc_BottomLeft.UseVisualStyleBackColor = False
        '
        'OPT_JctLabLoc_Left
        '
        Me.OPT_JctLabLoc_Left.AutoSize = True
        Me.OPT_JctLabLoc_Left.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_Left.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_Left.Location = New System.Drawing.Point(11, 25)
        Me.OPT_JctLabLoc_Left.Name = "OPT_JctLabLoc_Left"
        Me.OPT_JctLabLoc_Left.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_Left.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_Left.TabIndex = 85
        Me.OPT_JctLabLoc_Left.TabStop = True
        Me.OPT_JctLabLoc_Left.Tag = "6"
        Me.OPT_JctLabLoc_Left.UseVisualStyleBackColor = False
        '
        'IMG_JctLab
        '
        Me.IMG_JctLab.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_JctLab.Location = New System.Drawing.Point(23, 17)
        Me.IMG_JctLab.Name = "IMG_JctLab"
        Me.IMG_JctLab.Size = New System.Drawing.Size(27, 28)
        Me.IMG_JctLab.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_JctLab.TabIndex = 87
        Me.IMG_JctLab.TabStop = False
        '
        'OPT_JctLabLoc_Top
        '
        Me.OPT_JctLabLoc_Top.AutoSize = True
        Me.OPT_JctLabLoc_Top.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_Top.Checked = True
        Me.OPT_JctLabLoc_Top.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_Top.Location = New System.Drawing.Point(32, 4)
        Me.OPT_JctLabLoc_Top.Name = "OPT_JctLabLoc_Top"
        Me.OPT_JctLabLoc_Top.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_Top.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_Top.TabIndex = 79
        Me.OPT_JctLabLoc_Top.TabStop = True
        Me.OPT_JctLabLoc_Top.Tag = "0"
        Me.OPT_JctLabLoc_Top.UseVisualStyleBackColor = False
        '
        'OPT_JctLabLoc_Right
        '
        Me.OPT_JctLabLoc_Right.AutoSize = True
        Me.OPT_JctLabLoc_Right.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_Right.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_Right.Location = New System.Drawing.Point(52, 25)
        Me.OPT_JctLabLoc_Right.Name = "OPT_JctLabLoc_Right"
        Me.OPT_JctLabLoc_Right.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_Right.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_Right.TabIndex = 81
        Me.OPT_JctLabLoc_Right.TabStop = True
        Me.OPT_JctLabLoc_Right.Tag = "2"
        Me.OPT_JctLabLoc_Right.UseVisualStyleBackColor = False
        '
        'OPT_JctLabLoc_TopLeft
        '
        Me.OPT_JctLabLoc_TopLeft.AutoSize = True
        Me.OPT_JctLabLoc_TopLeft.BackColor = System.Drawing.Color.Transparent
        Me.OPT_JctLabLoc_TopLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JctLabLoc_TopLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JctLabLoc_TopLeft.Location = New System.Drawing.Point(10, 3)
        Me.OPT_JctLabLoc_TopLeft.Name = "OPT_JctLabLoc_TopLeft"
        Me.OPT_JctLabLoc_TopLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JctLabLoc_TopLeft.Size = New System.Drawing.Size(14, 13)
        Me.OPT_JctLabLoc_TopLeft.TabIndex = 86
        Me.OPT_JctLabLoc_TopLeft.TabStop = True
        Me.OPT_JctLabLoc_TopLeft.Tag = "7"
        Me.OPT_JctLabLoc_TopLeft.UseVisualStyleBackColor = False
        '
        'cmDock
        '
        Me.cmDock.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LeftToolStripMenuItem, Me.FloatToolStripMenuItem, Me.RightToolStripMenuItem})
        Me.cmDock.Name = "cmDock"
        Me.cmDock.OwnerItem = Me.tbFloat
        Me.cmDock.Size = New System.Drawing.Size(133, 70)
        '
        'LeftToolStripMenuItem
        '
        Me.LeftToolStripMenuItem.Name = "LeftToolStripMenuItem"
        Me.LeftToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.LeftToolStripMenuItem.Text = "Dock Left"
        '
        'FloatToolStripMenuItem
        '
        Me.FloatToolStripMenuItem.Name = "FloatToolStripMenuItem"
        Me.FloatToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.FloatToolStripMenuItem.Text = "Float"
        '
        'RightToolStripMenuItem
        '
        Me.RightToolStripMenuItem.Name = "RightToolStripMenuItem"
        Me.RightToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.RightToolStripMenuItem.Text = "Dock Right"
        '
        'tbFloat
        '
        Me.tbFloat.AutoSize = False
        Me.tbFloat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbFloat.DropDown = Me.cmDock
        Me.tbFloat.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbFloat.ForeColor = System.Drawing.Color.RoyalBlue
        Me.tbFloat.Image = CType(resources.GetObject("tbFloat.Image"), System.Drawing.Image)
        Me.tbFloat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbFloat.Name = "tbFloat"
        Me.tbFloat.ShowDropDownArrow = False
        Me.tbFloat.Size = New System.Drawing.Size(75, 15)
        Me.tbFloat.Text = "<     <>     >"
        Me.tbFloat.ToolTipText = "Float Toolbar"
        '
        'cmToolbar
        '
        Me.cmToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetAsDefaultToolStripMenuItem, Me.ToolStripMenuItem1, Me.UserDefaultsToolStripMenuItem, Me.FathomDefaultsToolStripMenuItem, Me.tbsepColor, Me.SetAllJunctionColorsToolStripMenuItem})
        Me.cmToolbar.Name = "cmToolbar"
        Me.cmToolbar.Size = New System.Drawing.Size(202, 104)
        '
        'SetAsDefaultToolStripMenuItem
        '
        Me.SetAsDefaultToolStripMenuItem.Name = "SetAsDefaultToolStripMenuItem"
        Me.SetAsDefaultToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SetAsDefaultToolStripMenuItem.Text = "Save as User Defaults"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(198, 6)
        '
        'UserDefaultsToolStripMenuItem
        '
        Me.UserDefaultsToolStripMenuItem.Name = "UserDefaultsToolStripMenuItem"
        Me.UserDefaultsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.UserDefaultsToolStripMenuItem.Text = "Load User Defaults"
        '
        'FathomDefaultsToolStripMenuItem
        '
        Me.FathomDefaultsToolStripMenuItem.Name = "FathomDefaultsToolStripMenuItem"
        Me.FathomDefaultsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FathomDefaultsToolStripMenuItem.Text = "Load Fathom Defaults"
        '
        'tbsepColor
        '
        Me.tbsepColor.Name = "tbsepColor"
        Me.tbsepColor.Size = New System.Drawing.Size(198, 6)
        '
        'SetAllJunctionColorsToolStripMenuItem
        '
        Me.SetAllJunctionColorsToolStripMenuItem.Name = "SetAllJunctionColorsToolStripMenuItem"
        Me.SetAllJunctionColorsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SetAllJunctionColorsToolStripMenuItem.Text = "Set All Junction Colors..."
        '
        'TimerRightMouseDown
        '
        Me.TimerRightMouseDown.Interval = 200
        '
        'PanelZoomCustom
        '
        Me.PanelZoomCustom.BackColor = System.Drawing.Color.Transparent
        Me.PanelZoomCustom.Controls.Add(Me.txtZoom)
        Me.PanelZoomCustom.Controls.Add(Me.lblSize)
        Me.PanelZoomCustom.Location = New System.Drawing.Point(93, 3424)
        Me.PanelZoomCustom.MinimumSize = New System.Drawing.Size(107, 20)
        Me.PanelZoomCustom.Name = "PanelZoomCustom"
        Me.PanelZoomCustom.Size = New System.Drawing.Size(107, 20)
        Me.PanelZoomCustom.TabIndex = 91
        '
        'txtZoom
        '
        Me.txtZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtZoom.Location = New System.Drawing.Point(45, 0)
        Me.txtZoom.Multiline = True
        Me.txtZoom.Name = "txtZoom"
        Me.txtZoom.Size = New System.Drawing.Size(62, 20)
        Me.txtZoom.TabIndex = 0
        '
        'lblSize
        '
        Me.lblSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSize.Location = New System.Drawing.Point(0, 0)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(45, 20)
        Me.lblSize.TabIndex = 1
        Me.lblSize.Text = "Custom:"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbZoom
        '
        Me.tbZoom.AutoSize = False
        Me.tbZoom.BackColor = System.Drawing.SystemColors.Control
        Me.tbZoom.LargeChange = 25
        Me.tbZoom.Location = New System.Drawing.Point(27, 3114)
        Me.tbZoom.Maximum = 400
        Me.tbZoom.Minimum = 10
        Me.tbZoom.Name = "tbZoom"
        Me.tbZoom.Size = New System.Drawing.Size(117, 19)
        Me.tbZoom.SmallChange = 10
        Me.tbZoom.TabIndex = 92
        Me.tbZoom.TickFrequency = 10
        Me.tbZoom.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbZoom.Value = 100
        Me.tbZoom.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(77, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 566)
        Me.Splitter1.TabIndex = 94
        Me.Splitter1.TabStop = False
        '
        'DiagramWS
        '
        Me.DiagramWS.RENVEVIALastSelection = Nothing
        Me.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
        Me.DiagramWS.AllowCopy = False
        Me.DiagramWS.AllowDelete = False
        Me.DiagramWS.AllowDragOut = False
        Me.DiagramWS.AllowKey = False
        Me.DiagramWS.ArrowMoveLarge = 10.0!
        Me.DiagramWS.ArrowMoveSmall = 1.0!
        Me.DiagramWS.AutoScrollOffset = New System.Drawing.Point(1000, 1000)
        Me.DiagramWS.BackColor = System.Drawing.Color.White
        Me.DiagramWS.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DiagramWS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiagramWS.ContextClickSingleSelection = False
        Me.DiagramWS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramWS.DragsRealtime = True
        Me.DiagramWS.ExternalDragDropsOnEnter = True
        Me.DiagramWS.GridCellSizeHeight = 32.0!
        Me.DiagramWS.GridCellSizeWidth = 32.0!
        Me.DiagramWS.GridMajorLineColor = System.Drawing.Color.LightGray
        Me.DiagramWS.GridMajorLineFrequency = New System.Drawing.Size(2, 2)
        Me.DiagramWS.GridMajorLineWidth = 2.0!
        Me.DiagramWS.GridOriginRelative = True
        Me.DiagramWS.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After
        Me.DiagramWS.GridSnapResize = Northwoods.Go.GoViewSnapStyle.After
        Me.DiagramWS.GridStyle = Northwoods.Go.GoViewGridStyle.Line
        Me.DiagramWS.GridUnboundedSpots = 0
        Me.DiagramWS.LastDocPosition = CType(resources.GetObject("DiagramWS.LastDocPosition"), System.Drawing.PointF)
        Me.DiagramWS.LastDocScale = 1.0!
        Me.DiagramWS.Location = New System.Drawing.Point(1, 1)
        Me.DiagramWS.Name = "DiagramWS"
        Me.DiagramWS.NoFocusSelectionColor = System.Drawing.Color.Red
        Me.DiagramWS.PaintGreekScale = 0.25!
        Me.DiagramWS.PaintNothingScale = 0.1!
        Me.DiagramWS.PortGravity = 16.0!
        Me.DiagramWS.PrimarySelectionColor = System.Drawing.Color.Red
        Me.DiagramWS.PrintScale = 1.0!
        Me.DiagramWS.PrintsViewObjects = True
        Me.DiagramWS.SecondarySelectionColor = System.Drawing.Color.Red
        Me.DiagramWS.ShadowColor = System.Drawing.Color.White
        Me.DiagramWS.ShowHorizontalScrollBar = Northwoods.Go.GoViewScrollBarVisibility.Show
        Me.DiagramWS.ShowsNegativeCoordinates = False
        Me.DiagramWS.ShowVerticalScrollBar = Northwoods.Go.GoViewScrollBarVisibility.Show
        Me.DiagramWS.Size = New System.Drawing.Size(200, 171)
        Me.DiagramWS.TabIndex = 20
        Me.DiagramWS.Text = "DiagramWS"
        '
        'RenveviaPanel1
        '
        Me.RenveviaPanel1.BorderColorDark = System.Drawing.Color.DarkGray
        Me.RenveviaPanel1.BorderColorLight = System.Drawing.SystemColors.Window
        Me.RenveviaPanel1.BorderColorShowDarkOnly = True
        Me.RenveviaPanel1.BorderShowBottom = False
        Me.RenveviaPanel1.BorderShowLeft = False
        Me.RenveviaPanel1.Caption = ""
        Me.RenveviaPanel1.Controls.Add(Me.C1DockingTab1)
        Me.RenveviaPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.RenveviaPanel1.FrameStyle = AFTPanel.FrameStyleEnum.PictureFrame
        Me.RenveviaPanel1.GradientAngle = 90.0!
        Me.RenveviaPanel1.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.RenveviaPanel1.Location = New System.Drawing.Point(0, 0)
        Me.RenveviaPanel1.Name = "RenveviaPanel1"
        Me.RenveviaPanel1.Padding = New System.Windows.Forms.Padding(0, 2, 1, 0)
        Me.RenveviaPanel1.Size = New System.Drawing.Size(77, 566)
        Me.RenveviaPanel1.TabIndex = 95
        Me.RenveviaPanel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 2)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabs = False
        Me.C1DockingTab1.Size = New System.Drawing.Size(76, 564)
        Me.C1DockingTab1.TabIndex = 94
        Me.C1DockingTab1.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.FillToEnd
        Me.C1DockingTab1.TabsSpacing = 0
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.ToolStrip1)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(76, 563)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Toolbox"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowDrop = True
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbFloat, Me.ToolboxPipe, Me.ToolboxAnnotation, Me.IMGToolbox01, Me.IMGToolbox02, Me.IMGToolbox03, Me.IMGToolbox04, Me.IMGToolbox05, Me.IMGToolbox06, Me.IMGToolbox07, Me.IMGToolbox08, Me.IMGToolbox09, Me.IMGToolbox10, Me.IMGToolbox21, Me.IMGToolbox27, Me.IMGToolbox11, Me.IMGToolbox12, Me.IMGToolbox13, Me.IMGToolbox14, Me.IMGToolbox15, Me.IMGToolbox16, Me.IMGToolbox17, Me.IMGToolbox18, Me.IMGToolbox19, Me.IMGToolbox20, Me.IMGToolbox22, Me.IMGToolbox23, Me.IMGToolbox24, Me.IMGToolbox25, Me.IMGToolbox26, Me.IMGToolbox28, Me.IMGToolbox29, Me.TooltipLabel})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(74, 563)
        Me.ToolStrip1.TabIndex = 90
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolboxPipe
        '
        Me.ToolboxPipe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolboxPipe.DoubleClickEnabled = True
        Me.ToolboxPipe.Image = My.Resources.Resources.toolboxDrawpipe
        Me.ToolboxPipe.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolboxPipe.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolboxPipe.Name = "ToolboxPipe"
        Me.ToolboxPipe.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolboxPipe.Size = New System.Drawing.Size(36, 36)
        Me.ToolboxPipe.Text = "Pipe Drawing Tool"
        '
        'ToolboxAnnotation
        '
        Me.ToolboxAnnotation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolboxAnnotation.DoubleClickEnabled = True
        Me.ToolboxAnnotation.Image = My.Resources.Resources.toolboxAnnotation
        Me.ToolboxAnnotation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolboxAnnotation.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolboxAnnotation.Name = "ToolboxAnnotation"
        Me.ToolboxAnnotation.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolboxAnnotation.Size = New System.Drawing.Size(36, 36)
        Me.ToolboxAnnotation.Text = "Annotation Tool"
        '
        'IMGToolbox01
        '
        Me.IMGToolbox01.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox01.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox01.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox01.Name = "IMGToolbox01"
        Me.IMGToolbox01.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox01.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox01.Text = "Branch"
        Me.IMGToolbox01.ToolTipText = "-"
        '
        'IMGToolbox02
        '
        Me.IMGToolbox02.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox02.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox02.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox02.Name = "IMGToolbox02"
        Me.IMGToolbox02.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox02.Text = "Reservoir"
        Me.IMGToolbox02.ToolTipText = "-"
        '
        'IMGToolbox03
        '
        Me.IMGToolbox03.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox03.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox03.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox03.Name = "IMGToolbox03"
        Me.IMGToolbox03.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox03.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox03.Text = "Assigned Flow"
        Me.IMGToolbox03.ToolTipText = "-"
        '
        'IMGToolbox04
        '
        Me.IMGToolbox04.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox04.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox04.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox04.Name = "IMGToolbox04"
        Me.IMGToolbox04.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox04.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox04.Text = "Assigned Pressure"
        Me.IMGToolbox04.ToolTipText = "-"
        '
        'IMGToolbox05
        '
        Me.IMGToolbox05.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox05.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox05.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox05.Name = "IMGToolbox05"
        Me.IMGToolbox05.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox05.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox05.Text = "Area Change"
        Me.IMGToolbox05.ToolTipText = "-"
        '
        'IMGToolbox06
        '
        Me.IMGToolbox06.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox06.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox06.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox06.Name = "IMGToolbox06"
        Me.IMGToolbox06.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox06.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox06.Text = "Bend"
        Me.IMGToolbox06.ToolTipText = "-"
        '
        'IMGToolbox07
        '
        Me.IMGToolbox07.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox07.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox07.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox07.Name = "IMGToolbox07"
        Me.IMGToolbox07.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox07.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox07.Text = "Tee/Wye"
        Me.IMGToolbox07.ToolTipText = "-"
        '
        'IMGToolbox08
        '
        Me.IMGToolbox08.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox08.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox08.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox08.Name = "IMGToolbox08"
        Me.IMGToolbox08.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox08.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox08.Text = "Valve"
        Me.IMGToolbox08.ToolTipText = "-"
        '
        'IMGToolbox09
        '
        Me.IMGToolbox09.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox09.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox09.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox09.Name = "IMGToolbox09"
        Me.IMGToolbox09.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox09.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox09.Text = "Control Valve"
        Me.IMGToolbox09.ToolTipText = "-"
        '
        'IMGToolbox10
        '
        Me.IMGToolbox10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox10.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox10.Name = "IMGToolbox10"
        Me.IMGToolbox10.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox10.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox10.Text = "Check Valve"
        Me.IMGToolbox10.ToolTipText = "-"
        '
        'IMGToolbox21
        '
        Me.IMGToolbox21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox21.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox21.Name = "IMGToolbox21"
        Me.IMGToolbox21.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox21.Text = "Relief Valve"
        Me.IMGToolbox21.ToolTipText = "-"
        '
        'IMGToolbox27
        '
        Me.IMGToolbox27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox27.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox27.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox27.Name = "IMGToolbox27"
        Me.IMGToolbox27.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox27.Text = "Three Way Valve"
        Me.IMGToolbox27.ToolTipText = "-"
        '
        'IMGToolbox11
        '
        Me.IMGToolbox11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox11.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox11.Name = "IMGToolbox11"
        Me.IMGToolbox11.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox11.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox11.Text = "Dead End"
        Me.IMGToolbox11.ToolTipText = "-"
        '
        'IMGToolbox12
        '
        Me.IMGToolbox12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox12.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox12.Name = "IMGToolbox12"
        Me.IMGToolbox12.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox12.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox12.Text = "Orifice"
        Me.IMGToolbox12.ToolTipText = "-"
        '
        'IMGToolbox13
        '
        Me.IMGToolbox13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox13.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox13.Name = "IMGToolbox13"
        Me.IMGToolbox13.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox13.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox13.Text = "Venturi"
        Me.IMGToolbox13.ToolTipText = "-"
        '
        'IMGToolbox14
        '
        Me.IMGToolbox14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox14.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox14.Name = "IMGToolbox14"
        Me.IMGToolbox14.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox14.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox14.Text = "Screen"
        Me.IMGToolbox14.ToolTipText = "-"
        '
        'IMGToolbox15
        '
        Me.IMGToolbox15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox15.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox15.Name = "IMGToolbox15"
        Me.IMGToolbox15.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox15.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox15.Text = "Heat Exchanger"
        Me.IMGToolbox15.ToolTipText = "-"
        '
        'IMGToolbox16
        '
        Me.IMGToolbox16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox16.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox16.Name = "IMGToolbox16"
        Me.IMGToolbox16.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox16.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox16.Text = "Spray Discharge"
        Me.IMGToolbox16.ToolTipText = "-"
        '
        'IMGToolbox17
        '
        Me.IMGToolbox17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox17.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox17.Name = "IMGToolbox17"
        Me.IMGToolbox17.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox17.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox17.Text = "Pump"
        Me.IMGToolbox17.ToolTipText = "-"
        '
        'IMGToolbox18
        '
        Me.IMGToolbox18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox18.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox18.Name = "IMGToolbox18"
        Me.IMGToolbox18.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.IMGToolbox18.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox18.Text = "Jet Pump"
        Me.IMGToolbox18.ToolTipText = "-"
        '
        'IMGToolbox19
        '
        Me.IMGToolbox19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox19.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox19.Name = "IMGToolbox19"
        Me.IMGToolbox19.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox19.Text = "Volume Balance"
        Me.IMGToolbox19.ToolTipText = "-"
        '
        'IMGToolbox20
        '
        Me.IMGToolbox20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox20.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox20.Name = "IMGToolbox20"
        Me.IMGToolbox20.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox20.Text = "General Component"
        Me.IMGToolbox20.ToolTipText = "-"
        '
        'IMGToolbox22
        '
        Me.IMGToolbox22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox22.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox22.Name = "IMGToolbox22"
        Me.IMGToolbox22.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox22.Text = "General Component"
        Me.IMGToolbox22.ToolTipText = "-"
        '
        'IMGToolbox23
        '
        Me.IMGToolbox23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox23.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox23.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox23.Name = "IMGToolbox23"
        Me.IMGToolbox23.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox23.Text = "General Component"
        Me.IMGToolbox23.ToolTipText = "-"
        '
        'IMGToolbox24
        '
        Me.IMGToolbox24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox24.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox24.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox24.Name = "IMGToolbox24"
        Me.IMGToolbox24.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox24.Text = "General Component"
        Me.IMGToolbox24.ToolTipText = "-"
        '
        'IMGToolbox25
        '
        Me.IMGToolbox25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox25.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox25.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox25.Name = "IMGToolbox25"
        Me.IMGToolbox25.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox25.Text = "General Component"
        Me.IMGToolbox25.ToolTipText = "-"
        '
        'IMGToolbox26
        '
        Me.IMGToolbox26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox26.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox26.Margin = New System.Windows.Forms.Padding(0)
        Me.IMGToolbox26.Name = "IMGToolbox26"
        Me.IMGToolbox26.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox26.Text = "Separator"
        Me.IMGToolbox26.ToolTipText = "-"
        '
        'IMGToolbox28
        '
        Me.IMGToolbox28.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox28.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox28.Name = "IMGToolbox28"
        Me.IMGToolbox28.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox28.Text = "IMGToolbox27"
        Me.IMGToolbox28.ToolTipText = "-"
        '
        'IMGToolbox29
        '
        Me.IMGToolbox29.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox29.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IMGToolbox29.Name = "IMGToolbox29"
        Me.IMGToolbox29.Size = New System.Drawing.Size(23, 4)
        Me.IMGToolbox29.Text = "ToolStripButton2"
        Me.IMGToolbox29.ToolTipText = "-"
        '
        'TooltipLabel
        '
        Me.TooltipLabel.AutoSize = False
        Me.TooltipLabel.Name = "TooltipLabel"
        Me.TooltipLabel.Size = New System.Drawing.Size(60, 13)
        '
        'pnlUndefined
        '
        Me.pnlUndefined.Controls.Add(Me.LBL_AlertText)
        Me.pnlUndefined.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlUndefined.Location = New System.Drawing.Point(723, 0)
        Me.pnlUndefined.Name = "pnlUndefined"
        Me.pnlUndefined.Size = New System.Drawing.Size(170, 566)
        Me.pnlUndefined.TabIndex = 96
        Me.pnlUndefined.Visible = False
        '
        'LBL_AlertText
        '
        Me.LBL_AlertText.AutoSize = True
        Me.LBL_AlertText.Location = New System.Drawing.Point(50, 519)
        Me.LBL_AlertText.Name = "LBL_AlertText"
        Me.LBL_AlertText.Size = New System.Drawing.Size(0, 13)
        Me.LBL_AlertText.TabIndex = 0
        '
        'pnlDiagram
        '
        Me.pnlDiagram.BorderColorDark = System.Drawing.Color.DarkGray
        Me.pnlDiagram.BorderColorLight = System.Drawing.SystemColors.Window
        Me.pnlDiagram.BorderColorShowDarkOnly = True
        Me.pnlDiagram.Caption = ""
        Me.pnlDiagram.Controls.Add(Me.DiagramWS)
        Me.pnlDiagram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDiagram.FrameStyle = AFTPanel.FrameStyleEnum.PictureFrame
        Me.pnlDiagram.GradientAngle = 90.0!
        Me.pnlDiagram.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.pnlDiagram.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.pnlDiagram.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.pnlDiagram.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.pnlDiagram.Location = New System.Drawing.Point(472, 82)
        Me.pnlDiagram.Name = "pnlDiagram"
        Me.pnlDiagram.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlDiagram.Size = New System.Drawing.Size(202, 173)
        Me.pnlDiagram.TabIndex = 97
        Me.pnlDiagram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SBR
        '
        Me.SBR.LeftPaneItems.Add(Me.SBR_Text)
        Me.SBR.Location = New System.Drawing.Point(0, 566)
        Me.SBR.Name = "SBR"
        Me.SBR.RightPaneItems.Add(Me.AftLabelPoweredBy1)
        Me.SBR.RightPaneItems.Add(Me.BTN_AlertText)
        Me.SBR.RightPaneItems.Add(Me.AlertTextSeparator)
        Me.SBR.RightPaneItems.Add(Me.tb_ZoomFit)
        Me.SBR.RightPaneItems.Add(Me.RibbonSeparator2)
        Me.SBR.RightPaneItems.Add(Me.tb_Zoom100)
        Me.SBR.RightPaneItems.Add(Me.RibbonSeparator1)
        Me.SBR.RightPaneItems.Add(Me.tb_ZoomGlobalTrack)
        Me.SBR.RightPaneItems.Add(Me.RibbonSeparator3)
        Me.SBR.RightPaneItems.Add(Me.SB_PipeInfo)
        Me.SBR.RightPaneItems.Add(Me.RibbonSeparator4)
        Me.SBR.RightPaneItems.Add(Me.SB_JunctionInfo)
        Me.SBR.Size = New System.Drawing.Size(893, 22)
        Me.SBR.SizingGrip = False
        '
        'SBR_Text
        '
        Me.SBR_Text.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SBR_Text.Name = "SBR_Text"
        Me.SBR_Text.Text = "Status"
        '
        'AftLabelPoweredBy1
        '
        Me.AftLabelPoweredBy1.BackColor = System.Drawing.Color.White
        Me.AftLabelPoweredBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AftLabelPoweredBy1.Name = "RenveviaRibbonButton1"
        Me.AftLabelPoweredBy1.Width = 150
        '
        'BTN_AlertText
        '
        Me.BTN_AlertText.Name = "BTN_AlertText"
        Me.BTN_AlertText.OwnerDraw = True
        Me.BTN_AlertText.RepeatPressInterval = 0
        Me.BTN_AlertText.SmallImage = CType(resources.GetObject("BTN_AlertText.SmallImage"), System.Drawing.Image)
        Me.BTN_AlertText.Text = "Button"
        '
        'AlertTextSeparator
        '
        Me.AlertTextSeparator.Name = "AlertTextSeparator"
        '
        'tb_ZoomFit
        '
        Me.tb_ZoomFit.Name = "tb_ZoomFit"
        Me.tb_ZoomFit.SmallImage = My.Resources.Resources.renvevia16_View_Fit_To_Window
        Me.tb_ZoomFit.ToolTip = "Zoom To Fit"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'tb_Zoom100
        '
        Me.tb_Zoom100.Name = "tb_Zoom100"
        Me.tb_Zoom100.SmallImage = My.Resources.Resources.renvevia16_Zoom
        Me.tb_Zoom100.Text = "100%"
        Me.tb_Zoom100.ToolTip = "Zoom 100%"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'tb_ZoomGlobalTrack
        '
        Me.tb_ZoomGlobalTrack.Maximum = 200
        Me.tb_ZoomGlobalTrack.Name = "tb_ZoomGlobalTrack"
        Me.tb_ZoomGlobalTrack.StepFrequency = 10
        Me.tb_ZoomGlobalTrack.TickFrequency = 0
        Me.tb_ZoomGlobalTrack.ToolTip = "Zoom"
        Me.tb_ZoomGlobalTrack.Value = 100
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'SB_PipeInfo
        '
        Me.SB_PipeInfo.Name = "SB_PipeInfo"
        Me.SB_PipeInfo.SmallImage = My.Resources.Resources.pipe_vertical_B
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'SB_JunctionInfo
        '
        Me.SB_JunctionInfo.Name = "SB_JunctionInfo"
        Me.SB_JunctionInfo.SmallImage = My.Resources.Resources.Junction_32
        '
        'DiagramRenumber
        '
        Me.DiagramRenumber.AllowCopy = False
        Me.DiagramRenumber.AllowDelete = False
        Me.DiagramRenumber.AllowDragOut = False
        Me.DiagramRenumber.AllowDrop = False
        Me.DiagramRenumber.AllowEdit = False
        Me.DiagramRenumber.AllowInsert = False
        Me.DiagramRenumber.AllowKey = False
        Me.DiagramRenumber.AllowLink = False
        Me.DiagramRenumber.AllowMove = False
        Me.DiagramRenumber.AllowReshape = False
        Me.DiagramRenumber.AllowResize = False
        Me.DiagramRenumber.AllowSelect = False
        Me.DiagramRenumber.ArrowMoveLarge = 10.0!
        Me.DiagramRenumber.ArrowMoveSmall = 1.0!
        Me.DiagramRenumber.BackColor = System.Drawing.Color.White
        Me.DiagramRenumber.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DiagramRenumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiagramRenumber.DocScale = 0.125!
        Me.DiagramRenumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramRenumber.DragsRealtime = True
        Me.DiagramRenumber.Location = New System.Drawing.Point(394, 260)
        Me.DiagramRenumber.Name = "DiagramRenumber"
        Me.DiagramRenumber.ShowsNegativeCoordinates = False
        Me.DiagramRenumber.Size = New System.Drawing.Size(279, 171)
        Me.DiagramRenumber.TabIndex = 101
        Me.DiagramRenumber.Text = "DiagramRenumber"
        Me.DiagramRenumber.Visible = False
        '
        'WorkspaceForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(893, 588)
        Me.Controls.Add(Me.DiagramRenumber)
        Me.Controls.Add(Me.pnlDiagram)
        Me.Controls.Add(Me.pnlUndefined)
        Me.Controls.Add(Me.PanelZoomCustom)
        Me.Controls.Add(Me.PIC_ToolboxBckgrnd)
        Me.Controls.Add(Me.tbZoom)
        Me.Controls.Add(Me.IMG_Transient)
        Me.Controls.Add(Me._IMG_HiddenJctIcon_0)
        Me.Controls.Add(Me.IMG_Clip)
        Me.Controls.Add(Me.IMG_Optional)
        Me.Controls.Add(Me.IMG_HandPan)
        Me.Controls.Add(Me.IMG_FingerPipe)
        Me.Controls.Add(Me.IMG_FingerJct)
        Me.Controls.Add(Me.panelAlign)
        Me.Controls.Add(Me.IMG_ComboUp)
        Me.Controls.Add(Me.PIC_FillCorner)
        Me.Controls.Add(Me.IMG_CostConstraint)
        Me.Controls.Add(Me.IMG_Optimize)
        Me.Controls.Add(Me.IMG_Cost)
        Me.Controls.Add(Me.IMG_OptimizeConstraint)
        Me.Controls.Add(Me.IMG_Constraint)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.RenveviaPanel1)
        Me.Controls.Add(Me.SBR)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(134, 148)
        Me.Name = "WorkspaceForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Tag = "1"
        Me.Text = "Workspace"
        Me.PIC_ToolboxBckgrnd.ResumeLayout(False)
        CType(Me._IMG_Junction_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_FillCorner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Optimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_OptimizeConstraint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Constraint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Cost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_CostConstraint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ComboUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_FingerJct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_FingerPipe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_HandPan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Transient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Optional, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Clip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._IMG_HiddenJctIcon_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelAlign.ResumeLayout(False)
        Me.panelAlign.PerformLayout()
        CType(Me.IMG_JctLab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmDock.ResumeLayout(False)
        Me.cmToolbar.ResumeLayout(False)
        Me.PanelZoomCustom.ResumeLayout(False)
        Me.PanelZoomCustom.PerformLayout()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RenveviaPanel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlUndefined.ResumeLayout(False)
        Me.pnlUndefined.PerformLayout()
        Me.pnlDiagram.ResumeLayout(False)
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
