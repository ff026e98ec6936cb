<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents LST_JctRawData As System.Windows.Forms.ListBox
    Public WithEvents LST_GeneralGSC As System.Windows.Forms.ListBox
    Public WithEvents LST_JunctionTransientInput As System.Windows.Forms.ListBox
    Public WithEvents GRD_PipeInput As RENVEVIAGrid
    Public WithEvents GRD_PipeLossInput As RENVEVIAGrid
    Public WithEvents LST_GeneralNotes As System.Windows.Forms.ListBox
    Public WithEvents LST_PipeDetail As System.Windows.Forms.ListBox
    Public WithEvents LST_GeneralInput As System.Windows.Forms.ListBox
    Public WithEvents GRD_PipeElevation As RENVEVIAGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InputForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbltop = New System.Windows.Forms.Label()
        Me.lblmid = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GRD_ForcePairs = New CodeBase.RENVEVIAGrid()
        Me.LST_JctDesignAlerts = New System.Windows.Forms.ListBox()
        Me.LST_PipeDesignAlerts = New System.Windows.Forms.ListBox()
        Me.GRD_PipeElevation = New CodeBase.RENVEVIAGrid()
        Me.LST_JctRawData = New System.Windows.Forms.ListBox()
        Me.LST_JunctionTransientInput = New System.Windows.Forms.ListBox()
        Me.LST_PipeDetail = New System.Windows.Forms.ListBox()
        Me.GRD_PipeLossInput = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeInput = New CodeBase.RENVEVIAGrid()
        Me.LST_GeneralInput = New System.Windows.Forms.ListBox()
        Me.LST_GeneralNotes = New System.Windows.Forms.ListBox()
        Me.LST_GeneralGSC = New System.Windows.Forms.ListBox()
        Me.SBR = New C1.Win.C1Ribbon.C1StatusBar()
        Me.SBR_Text = New C1.Win.C1Ribbon.RibbonLabel()
        Me.BTN_AlertText = New C1.Win.C1Ribbon.RibbonButton()
        Me.AlertTextSeparator = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonButton1 = New C1.Win.C1Ribbon.RibbonButton()
        Me.tb_ZoomGlobalTrack = New C1.Win.C1Ribbon.RibbonTrackBar()
        Me.pnlTabs = New CodeBase.AFTPanel()
        Me.P3 = New CodeBase.RENVEVIAPanelXpand()
        Me.TAB_MDJunctions = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_FirstTab = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_SecondTab = New C1.Win.C1Command.C1DockingTabPage()
        Me.s2 = New System.Windows.Forms.Splitter()
        Me.P2 = New CodeBase.RENVEVIAPanelXpand()
        Me.TAB_MDPipes = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_Pipes = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_FittingsAndLosses = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_PipeDetail = New C1.Win.C1Command.C1DockingTabPage()
        Me.Pipe_Design_Alerts = New C1.Win.C1Command.C1DockingTabPage()
        Me.s1 = New System.Windows.Forms.Splitter()
        Me.P1 = New CodeBase.RENVEVIAPanelXpand()
        Me.TAB_MDGeneral = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_General = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage()
        Me.RenveviaListCopy1 = New CodeBase.RENVEVIAListCopy()
        Me.RenveviaLabelPoweredBy1 = New CodeBase.AFTLabelPoweredBy()
        Me.Panel1.SuspendLayout()
        CType(Me.GRD_ForcePairs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeElevation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeLossInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTabs.SuspendLayout()
        Me.P3.SuspendLayout()
        CType(Me.TAB_MDJunctions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_MDJunctions.SuspendLayout()
        Me.P2.SuspendLayout()
        CType(Me.TAB_MDPipes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_MDPipes.SuspendLayout()
        Me.P1.SuspendLayout()
        CType(Me.TAB_MDGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_MDGeneral.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbltop
        '
        Me.lbltop.BackColor = System.Drawing.SystemColors.Control
        Me.lbltop.Location = New System.Drawing.Point(177, 294)
        Me.lbltop.Name = "lbltop"
        Me.lbltop.Size = New System.Drawing.Size(100, 2)
        Me.lbltop.TabIndex = 18
        '
        'lblmid
        '
        Me.lblmid.BackColor = System.Drawing.SystemColors.Control
        Me.lblmid.Location = New System.Drawing.Point(177, 316)
        Me.lblmid.Name = "lblmid"
        Me.lblmid.Size = New System.Drawing.Size(100, 2)
        Me.lblmid.TabIndex = 50
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GRD_ForcePairs)
        Me.Panel1.Controls.Add(Me.LST_JctDesignAlerts)
        Me.Panel1.Controls.Add(Me.LST_PipeDesignAlerts)
        Me.Panel1.Controls.Add(Me.GRD_PipeElevation)
        Me.Panel1.Controls.Add(Me.LST_JctRawData)
        Me.Panel1.Controls.Add(Me.LST_JunctionTransientInput)
        Me.Panel1.Controls.Add(Me.LST_PipeDetail)
        Me.Panel1.Controls.Add(Me.GRD_PipeLossInput)
        Me.Panel1.Controls.Add(Me.GRD_PipeInput)
        Me.Panel1.Controls.Add(Me.LST_GeneralInput)
        Me.Panel1.Controls.Add(Me.LST_GeneralNotes)
        Me.Panel1.Controls.Add(Me.LST_GeneralGSC)
        Me.Panel1.Location = New System.Drawing.Point(668, 120)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(593, 233)
        Me.Panel1.TabIndex = 18
        '
        'GRD_ForcePairs
        '
        Me.GRD_ForcePairs.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_ForcePairs.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ForcePairs.GridCollapsed = True
        Me.GRD_ForcePairs.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ForcePairs.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_ForcePairs.Location = New System.Drawing.Point(21, 159)
        Me.GRD_ForcePairs.MouseDownCol = 0
        Me.GRD_ForcePairs.MouseDownRow = 0
        Me.GRD_ForcePairs.Name = "GRD_ForcePairs"
        Me.GRD_ForcePairs.NodeClosedPicture = Nothing
        Me.GRD_ForcePairs.NodeOpenPicture = Nothing
        Me.GRD_ForcePairs.OutlineCol = -1
        Me.GRD_ForcePairs.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_ForcePairs.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_ForcePairs.Size = New System.Drawing.Size(242, 56)
        Me.GRD_ForcePairs.TabIndex = 56
        Me.GRD_ForcePairs.TreeColor = System.Drawing.Color.DarkGray
        '
        'LST_JctDesignAlerts
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_JctDesignAlerts, True)
        Me.LST_JctDesignAlerts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_JctDesignAlerts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_JctDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_JctDesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_JctDesignAlerts.IntegralHeight = False
        Me.LST_JctDesignAlerts.Location = New System.Drawing.Point(3, 70)
        Me.LST_JctDesignAlerts.Name = "LST_JctDesignAlerts"
        Me.LST_JctDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_JctDesignAlerts.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_JctDesignAlerts.Size = New System.Drawing.Size(162, 65)
        Me.LST_JctDesignAlerts.TabIndex = 14
        Me.LST_JctDesignAlerts.Tag = "203"
        Me.LST_JctDesignAlerts.Visible = False
        '
        'LST_PipeDesignAlerts
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_PipeDesignAlerts, True)
        Me.LST_PipeDesignAlerts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_PipeDesignAlerts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_PipeDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_PipeDesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_PipeDesignAlerts.IntegralHeight = False
        Me.LST_PipeDesignAlerts.Location = New System.Drawing.Point(21, 34)
        Me.LST_PipeDesignAlerts.Name = "LST_PipeDesignAlerts"
        Me.LST_PipeDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_PipeDesignAlerts.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_PipeDesignAlerts.Size = New System.Drawing.Size(162, 65)
        Me.LST_PipeDesignAlerts.TabIndex = 13
        Me.LST_PipeDesignAlerts.Tag = "203"
        Me.LST_PipeDesignAlerts.Visible = False
        '
        'GRD_PipeElevation
        '
        Me.GRD_PipeElevation.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeElevation.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_PipeElevation.GridCollapsed = True
        Me.GRD_PipeElevation.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeElevation.Location = New System.Drawing.Point(654, 9)
        Me.GRD_PipeElevation.MouseDownCol = 0
        Me.GRD_PipeElevation.MouseDownRow = 0
        Me.GRD_PipeElevation.Name = "GRD_PipeElevation"
        Me.GRD_PipeElevation.NodeClosedPicture = Nothing
        Me.GRD_PipeElevation.NodeOpenPicture = Nothing
        Me.GRD_PipeElevation.OutlineCol = -1
        Me.GRD_PipeElevation.Size = New System.Drawing.Size(161, 75)
        Me.GRD_PipeElevation.TabIndex = 8
        Me.GRD_PipeElevation.TreeColor = System.Drawing.Color.DarkGray
        '
        'LST_JctRawData
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_JctRawData, True)
        Me.LST_JctRawData.BackColor = System.Drawing.SystemColors.Window
        Me.LST_JctRawData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_JctRawData.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_JctRawData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_JctRawData.IntegralHeight = False
        Me.LST_JctRawData.Location = New System.Drawing.Point(252, 19)
        Me.LST_JctRawData.Name = "LST_JctRawData"
        Me.LST_JctRawData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_JctRawData.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_JctRawData.Size = New System.Drawing.Size(162, 65)
        Me.LST_JctRawData.TabIndex = 12
        Me.LST_JctRawData.Tag = "203"
        Me.LST_JctRawData.Visible = False
        '
        'LST_JunctionTransientInput
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_JunctionTransientInput, True)
        Me.LST_JunctionTransientInput.BackColor = System.Drawing.SystemColors.Window
        Me.LST_JunctionTransientInput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_JunctionTransientInput.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_JunctionTransientInput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_JunctionTransientInput.IntegralHeight = False
        Me.LST_JunctionTransientInput.Location = New System.Drawing.Point(236, 42)
        Me.LST_JunctionTransientInput.Name = "LST_JunctionTransientInput"
        Me.LST_JunctionTransientInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_JunctionTransientInput.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_JunctionTransientInput.Size = New System.Drawing.Size(162, 65)
        Me.LST_JunctionTransientInput.TabIndex = 11
        Me.LST_JunctionTransientInput.Tag = "203"
        Me.LST_JunctionTransientInput.Visible = False
        '
        'LST_PipeDetail
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_PipeDetail, True)
        Me.LST_PipeDetail.BackColor = System.Drawing.SystemColors.Window
        Me.LST_PipeDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_PipeDetail.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_PipeDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_PipeDetail.IntegralHeight = False
        Me.LST_PipeDetail.Location = New System.Drawing.Point(111, 19)
        Me.LST_PipeDetail.Name = "LST_PipeDetail"
        Me.LST_PipeDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_PipeDetail.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_PipeDetail.Size = New System.Drawing.Size(162, 65)
        Me.LST_PipeDetail.TabIndex = 7
        Me.LST_PipeDetail.Tag = "203"
        Me.LST_PipeDetail.Visible = False
        '
        'GRD_PipeLossInput
        '
        Me.GRD_PipeLossInput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeLossInput.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_PipeLossInput.GridCollapsed = True
        Me.GRD_PipeLossInput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeLossInput.Location = New System.Drawing.Point(495, 9)
        Me.GRD_PipeLossInput.MouseDownCol = 0
        Me.GRD_PipeLossInput.MouseDownRow = 0
        Me.GRD_PipeLossInput.Name = "GRD_PipeLossInput"
        Me.GRD_PipeLossInput.NodeClosedPicture = Nothing
        Me.GRD_PipeLossInput.NodeOpenPicture = Nothing
        Me.GRD_PipeLossInput.OutlineCol = -1
        Me.GRD_PipeLossInput.Size = New System.Drawing.Size(142, 98)
        Me.GRD_PipeLossInput.TabIndex = 6
        Me.GRD_PipeLossInput.TreeColor = System.Drawing.Color.DarkGray
        '
        'GRD_PipeInput
        '
        Me.GRD_PipeInput.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.GRD_PipeInput.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_PipeInput.GridCollapsed = True
        Me.GRD_PipeInput.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeInput.Location = New System.Drawing.Point(79, 78)
        Me.GRD_PipeInput.MouseDownCol = 0
        Me.GRD_PipeInput.MouseDownRow = 0
        Me.GRD_PipeInput.Name = "GRD_PipeInput"
        Me.GRD_PipeInput.NodeClosedPicture = Nothing
        Me.GRD_PipeInput.NodeOpenPicture = Nothing
        Me.GRD_PipeInput.OutlineCol = -1
        Me.GRD_PipeInput.Size = New System.Drawing.Size(392, 75)
        Me.GRD_PipeInput.TabIndex = 5
        Me.GRD_PipeInput.TreeColor = System.Drawing.Color.DarkGray
        '
        'LST_GeneralInput
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_GeneralInput, True)
        Me.LST_GeneralInput.BackColor = System.Drawing.SystemColors.Window
        Me.LST_GeneralInput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_GeneralInput.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_GeneralInput.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_GeneralInput.IntegralHeight = False
        Me.LST_GeneralInput.Location = New System.Drawing.Point(294, 48)
        Me.LST_GeneralInput.Name = "LST_GeneralInput"
        Me.LST_GeneralInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_GeneralInput.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_GeneralInput.Size = New System.Drawing.Size(237, 26)
        Me.LST_GeneralInput.TabIndex = 1
        Me.LST_GeneralInput.Tag = "101"
        Me.LST_GeneralInput.Visible = False
        '
        'LST_GeneralNotes
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_GeneralNotes, True)
        Me.LST_GeneralNotes.BackColor = System.Drawing.SystemColors.Window
        Me.LST_GeneralNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_GeneralNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_GeneralNotes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_GeneralNotes.IntegralHeight = False
        Me.LST_GeneralNotes.Location = New System.Drawing.Point(252, 89)
        Me.LST_GeneralNotes.Name = "LST_GeneralNotes"
        Me.LST_GeneralNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_GeneralNotes.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_GeneralNotes.Size = New System.Drawing.Size(237, 26)
        Me.LST_GeneralNotes.TabIndex = 2
        Me.LST_GeneralNotes.Tag = "102"
        Me.LST_GeneralNotes.Visible = False
        '
        'LST_GeneralGSC
        '
        Me.RenveviaListCopy1.SetRENVEVIAListCopyEnabled(Me.LST_GeneralGSC, True)
        Me.LST_GeneralGSC.BackColor = System.Drawing.SystemColors.Window
        Me.LST_GeneralGSC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LST_GeneralGSC.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_GeneralGSC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_GeneralGSC.IntegralHeight = False
        Me.LST_GeneralGSC.Location = New System.Drawing.Point(316, 17)
        Me.LST_GeneralGSC.Name = "LST_GeneralGSC"
        Me.LST_GeneralGSC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_GeneralGSC.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_GeneralGSC.Size = New System.Drawing.Size(237, 26)
        Me.LST_GeneralGSC.TabIndex = 3
        Me.LST_GeneralGSC.Tag = "102"
        Me.LST_GeneralGSC.Visible = False
        '
        'SBR
        '
        Me.SBR.LeftPaneItems.Add(Me.SBR_Text)
        Me.SBR.Location = New System.Drawing.Point(0, 484)
        Me.SBR.Name = "SBR"
        Me.SBR.RightPaneItems.Add(Me.RenveviaLabelPoweredBy1)
        Me.SBR.RightPaneItems.Add(Me.BTN_AlertText)
        Me.SBR.RightPaneItems.Add(Me.AlertTextSeparator)
        Me.SBR.RightPaneItems.Add(Me.RibbonButton1)
        Me.SBR.RightPaneItems.Add(Me.tb_ZoomGlobalTrack)
        Me.SBR.Size = New System.Drawing.Size(985, 22)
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
        Me.pnlTabs.Location = New System.Drawing.Point(33, 31)
        Me.pnlTabs.Name = "pnlTabs"
        Me.pnlTabs.Size = New System.Drawing.Size(619, 338)
        Me.pnlTabs.TabIndex = 51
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
        Me.P3.Controls.Add(Me.TAB_MDJunctions)
        Me.P3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P3.ExpandedHeight = 119
        Me.P3.ExpandedImage = CType(resources.GetObject("P3.ExpandedImage"), System.Drawing.Image)
        Me.P3.ExpandToFillContainer = False
        Me.P3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P3.ForeColor = System.Drawing.Color.Black
        Me.P3.HasHeader = False
        Me.P3.HeaderHeight = 27
        Me.P3.HeightMax = 0
        Me.P3.HeightMin = 0
        Me.P3.IsExpanded = True
        Me.P3.Location = New System.Drawing.Point(0, 219)
        Me.P3.Name = "P3"
        Me.P3.Padding = New System.Windows.Forms.Padding(1)
        Me.P3.Size = New System.Drawing.Size(619, 119)
        Me.P3.TabIndex = 0
        Me.P3.Text = "RENVEVIAPanelXPand"
        '
        'TAB_MDJunctions
        '
        Me.TAB_MDJunctions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TAB_MDJunctions.Controls.Add(Me.TAB_FirstTab)
        Me.TAB_MDJunctions.Controls.Add(Me.TAB_SecondTab)
        Me.TAB_MDJunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_MDJunctions.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.TAB_MDJunctions.ForeColor = System.Drawing.Color.Black
        Me.TAB_MDJunctions.Indent = 25
        Me.TAB_MDJunctions.Location = New System.Drawing.Point(1, 1)
        Me.TAB_MDJunctions.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TAB_MDJunctions.Name = "TAB_MDJunctions"
        Me.TAB_MDJunctions.SelectedIndex = 2
        Me.TAB_MDJunctions.Size = New System.Drawing.Size(617, 117)
        Me.TAB_MDJunctions.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.TAB_MDJunctions.TabIndex = 15
        Me.TAB_MDJunctions.TabsSpacing = -1
        Me.TAB_MDJunctions.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        '
        'TAB_FirstTab
        '
        Me.TAB_FirstTab.Location = New System.Drawing.Point(0, 24)
        Me.TAB_FirstTab.Name = "TAB_FirstTab"
        Me.TAB_FirstTab.Padding = New System.Windows.Forms.Padding(26, 7, 26, 7)
        Me.TAB_FirstTab.Size = New System.Drawing.Size(617, 93)
        Me.TAB_FirstTab.TabIndex = 0
        Me.TAB_FirstTab.Text = "First Tab"
        '
        'TAB_SecondTab
        '
        Me.TAB_SecondTab.Location = New System.Drawing.Point(0, 24)
        Me.TAB_SecondTab.Name = "TAB_SecondTab"
        Me.TAB_SecondTab.Padding = New System.Windows.Forms.Padding(26, 7, 26, 7)
        Me.TAB_SecondTab.Size = New System.Drawing.Size(617, 93)
        Me.TAB_SecondTab.TabIndex = 1
        Me.TAB_SecondTab.Text = "Second Tab"
        '
        's2
        '
        Me.s2.BackColor = System.Drawing.Color.White
        Me.s2.Dock = System.Windows.Forms.DockStyle.Top
        Me.s2.Location = New System.Drawing.Point(0, 216)
        Me.s2.Name = "s2"
        Me.s2.Size = New System.Drawing.Size(619, 3)
        Me.s2.TabIndex = 3
        Me.s2.TabStop = False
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
        Me.P2.Controls.Add(Me.TAB_MDPipes)
        Me.P2.Dock = System.Windows.Forms.DockStyle.Top
        Me.P2.ExpandedHeight = 128
        Me.P2.ExpandedImage = CType(resources.GetObject("P2.ExpandedImage"), System.Drawing.Image)
        Me.P2.ExpandToFillContainer = False
        Me.P2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P2.ForeColor = System.Drawing.Color.Black
        Me.P2.HasHeader = False
        Me.P2.HeaderHeight = 27
        Me.P2.HeightMax = 0
        Me.P2.HeightMin = 0
        Me.P2.IsExpanded = True
        Me.P2.Location = New System.Drawing.Point(0, 88)
        Me.P2.Name = "P2"
        Me.P2.Padding = New System.Windows.Forms.Padding(1)
        Me.P2.Size = New System.Drawing.Size(619, 128)
        Me.P2.TabIndex = 2
        Me.P2.Text = "RENVEVIAPanelXPand"
        '
        'TAB_MDPipes
        '
        Me.TAB_MDPipes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TAB_MDPipes.Controls.Add(Me.TAB_Pipes)
        Me.TAB_MDPipes.Controls.Add(Me.TAB_FittingsAndLosses)
        Me.TAB_MDPipes.Controls.Add(Me.TAB_PipeDetail)
        Me.TAB_MDPipes.Controls.Add(Me.Pipe_Design_Alerts)
        Me.TAB_MDPipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_MDPipes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TAB_MDPipes.ForeColor = System.Drawing.Color.Black
        Me.TAB_MDPipes.Indent = 25
        Me.TAB_MDPipes.Location = New System.Drawing.Point(1, 1)
        Me.TAB_MDPipes.Name = "TAB_MDPipes"
        Me.TAB_MDPipes.Size = New System.Drawing.Size(617, 126)
        Me.TAB_MDPipes.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.TAB_MDPipes.TabIndex = 16
        Me.TAB_MDPipes.TabsSpacing = -1
        Me.TAB_MDPipes.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        '
        'TAB_Pipes
        '
        Me.TAB_Pipes.Location = New System.Drawing.Point(0, 25)
        Me.TAB_Pipes.Name = "TAB_Pipes"
        Me.TAB_Pipes.Padding = New System.Windows.Forms.Padding(26, 7, 26, 7)
        Me.TAB_Pipes.Size = New System.Drawing.Size(617, 101)
        Me.TAB_Pipes.TabIndex = 0
        Me.TAB_Pipes.Text = "Pipes"
        '
        'TAB_FittingsAndLosses
        '
        Me.TAB_FittingsAndLosses.Location = New System.Drawing.Point(0, 25)
        Me.TAB_FittingsAndLosses.Name = "TAB_FittingsAndLosses"
        Me.TAB_FittingsAndLosses.Padding = New System.Windows.Forms.Padding(26, 7, 26, 7)
        Me.TAB_FittingsAndLosses.Size = New System.Drawing.Size(617, 101)
        Me.TAB_FittingsAndLosses.TabIndex = 1
        Me.TAB_FittingsAndLosses.Text = "Pipe Fittings && Losses"
        '
        'TAB_PipeDetail
        '
        Me.TAB_PipeDetail.Location = New System.Drawing.Point(0, 25)
        Me.TAB_PipeDetail.Name = "TAB_PipeDetail"
        Me.TAB_PipeDetail.Padding = New System.Windows.Forms.Padding(26, 7, 26, 7)
        Me.TAB_PipeDetail.Size = New System.Drawing.Size(617, 101)
        Me.TAB_PipeDetail.TabIndex = 2
        Me.TAB_PipeDetail.Text = "Pipe Detail Summary"
        '
        'Pipe_Design_Alerts
        '
        Me.Pipe_Design_Alerts.Location = New System.Drawing.Point(0, 25)
        Me.Pipe_Design_Alerts.Name = "Pipe_Design_Alerts"
        Me.Pipe_Design_Alerts.Size = New System.Drawing.Size(617, 101)
        Me.Pipe_Design_Alerts.TabIndex = 3
        Me.Pipe_Design_Alerts.Text = "Design Alerts"
        Me.Pipe_Design_Alerts.Visible = False
        '
        's1
        '
        Me.s1.BackColor = System.Drawing.Color.White
        Me.s1.Dock = System.Windows.Forms.DockStyle.Top
        Me.s1.Location = New System.Drawing.Point(0, 85)
        Me.s1.Name = "s1"
        Me.s1.Size = New System.Drawing.Size(619, 3)
        Me.s1.TabIndex = 4
        Me.s1.TabStop = False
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
        Me.P1.Controls.Add(Me.TAB_MDGeneral)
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
        Me.P1.Location = New System.Drawing.Point(0, 0)
        Me.P1.Name = "P1"
        Me.P1.Padding = New System.Windows.Forms.Padding(1)
        Me.P1.Size = New System.Drawing.Size(619, 85)
        Me.P1.TabIndex = 1
        Me.P1.Text = "RENVEVIAPanelXPand"
        '
        'TAB_MDGeneral
        '
        Me.TAB_MDGeneral.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TAB_MDGeneral.Controls.Add(Me.TAB_General)
        Me.TAB_MDGeneral.Controls.Add(Me.TAB_Notes)
        Me.TAB_MDGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_MDGeneral.ForeColor = System.Drawing.Color.Black
        Me.TAB_MDGeneral.Indent = 25
        Me.TAB_MDGeneral.Location = New System.Drawing.Point(1, 1)
        Me.TAB_MDGeneral.Name = "TAB_MDGeneral"
        Me.TAB_MDGeneral.Size = New System.Drawing.Size(617, 83)
        Me.TAB_MDGeneral.SplitterWidth = 4
        Me.TAB_MDGeneral.TabAreaBackColor = System.Drawing.Color.Transparent
        Me.TAB_MDGeneral.TabIndex = 17
        Me.TAB_MDGeneral.TabsSpacing = -1
        Me.TAB_MDGeneral.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        '
        'TAB_General
        '
        Me.TAB_General.Location = New System.Drawing.Point(0, 25)
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Padding = New System.Windows.Forms.Padding(26, 7, 26, 7)
        Me.TAB_General.Size = New System.Drawing.Size(617, 58)
        Me.TAB_General.TabIndex = 0
        Me.TAB_General.Text = "General"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.Location = New System.Drawing.Point(0, 25)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Padding = New System.Windows.Forms.Padding(26, 7, 26, 7)
        Me.TAB_Notes.Size = New System.Drawing.Size(617, 58)
        Me.TAB_Notes.TabIndex = 1
        Me.TAB_Notes.Text = "Notes"
        '
        'RenveviaLabelPoweredBy1
        '
        Me.RenveviaLabelPoweredBy1.BackColor = System.Drawing.Color.White
        Me.RenveviaLabelPoweredBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RenveviaLabelPoweredBy1.Name = "RenveviaLabelPoweredBy1"
        Me.RenveviaLabelPoweredBy1.Width = 150
        '
        'InputForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(985, 506)
        Me.Controls.Add(Me.SBR)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.lblmid)
        Me.Controls.Add(Me.lbltop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(166, 148)
        Me.Name = "InputForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "2"
        Me.Text = "Model Data"
        Me.Panel1.ResumeLayout(False)
        CType(Me.GRD_ForcePairs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeElevation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeLossInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_PipeInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTabs.ResumeLayout(False)
        Me.P3.ResumeLayout(False)
        CType(Me.TAB_MDJunctions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_MDJunctions.ResumeLayout(False)
        Me.P2.ResumeLayout(False)
        CType(Me.TAB_MDPipes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_MDPipes.ResumeLayout(False)
        Me.P1.ResumeLayout(False)
        CType(Me.TAB_MDGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_MDGeneral.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TAB_MDGeneral As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TAB_General As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_MDPipes As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TAB_Pipes As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_FittingsAndLosses As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_MDJunctions As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TAB_FirstTab As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_SecondTab As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents TAB_PipeDetail As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lbltop As System.Windows.Forms.Label
    Friend WithEvents lblmid As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlTabs As AFTPanel
    Friend WithEvents s2 As System.Windows.Forms.Splitter
    Friend WithEvents P2 As RENVEVIAPanelXpand
    Friend WithEvents P3 As RENVEVIAPanelXpand
    Friend WithEvents s1 As System.Windows.Forms.Splitter
    Friend WithEvents P1 As RENVEVIAPanelXpand
    Friend WithEvents SBR As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents SBR_Text As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents tb_ZoomGlobalTrack As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents RibbonButton1 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RenveviaListCopy1 As CodeBase.RENVEVIAListCopy
    Friend WithEvents Pipe_Design_Alerts As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents LST_JctDesignAlerts As System.Windows.Forms.ListBox
    Public WithEvents LST_PipeDesignAlerts As System.Windows.Forms.ListBox
    Public WithEvents GRD_ForcePairs As RENVEVIAGrid
    Friend WithEvents BTN_AlertText As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents AlertTextSeparator As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RenveviaLabelPoweredBy1 As CodeBase.AFTLabelPoweredBy

End Class
