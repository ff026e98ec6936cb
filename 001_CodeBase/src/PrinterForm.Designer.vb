<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class PrinterForm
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrinterForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.C1PrintPreviewControl1 = New C1.Win.C1Preview.C1PrintPreviewControl
        Me.tsbCancel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ts_opt = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsb_Portrait = New System.Windows.Forms.ToolStripButton
        Me.tsb_Landscape = New System.Windows.Forms.ToolStripButton
        Me.ddMax = New System.Windows.Forms.ToolStripDropDownButton
        Me.m100 = New System.Windows.Forms.ToolStripMenuItem
        Me.m200 = New System.Windows.Forms.ToolStripMenuItem
        Me.m500 = New System.Windows.Forms.ToolStripMenuItem
        Me.m1000 = New System.Windows.Forms.ToolStripMenuItem
        Me.m2000 = New System.Windows.Forms.ToolStripMenuItem
        Me.mNoLimit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdDDScale = New System.Windows.Forms.ToolStripDropDownButton
        Me.mScale1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mScale4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mScale6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mScale8 = New System.Windows.Forms.ToolStripMenuItem
        Me.mScaleCustom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btSelectedOnly = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.SBR_StatusBar = New C1.Win.C1Ribbon.C1StatusBar
        Me.RibbonLabel1 = New C1.Win.C1Ribbon.RibbonLabel
        Me.tb_Zoom100 = New C1.Win.C1Ribbon.RibbonButton
        Me.tb_ZoomGlobalTrack = New C1.Win.C1Ribbon.RibbonTrackBar
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.RibbonLabel2 = New C1.Win.C1Ribbon.RibbonLabel
        Me.tbScaleDefault = New C1.Win.C1Ribbon.RibbonButton
        Me.tbScaleing = New C1.Win.C1Ribbon.RibbonTrackBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.C1PrintPreviewControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1PrintPreviewControl1.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1PrintPreviewControl1.SuspendLayout()
        CType(Me.SBR_StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1PrintPreviewControl1
        '
        Me.C1PrintPreviewControl1.AvailablePreviewActions = CType(524063, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.C1PrintPreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PrintPreviewControl1.ImageSet = C1.Win.C1Preview.ImageSetEnum.Official
        Me.C1PrintPreviewControl1.Location = New System.Drawing.Point(0, 0)
        Me.C1PrintPreviewControl1.Name = "C1PrintPreviewControl1"
        Me.C1PrintPreviewControl1.OutlineViewCaption = ""
        '
        '
        '
        Me.C1PrintPreviewControl1.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PrintPreviewControl1.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.C1PrintPreviewControl1.PreviewOutlineView.Name = "OutlineView"
        Me.C1PrintPreviewControl1.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.C1PrintPreviewControl1.PreviewOutlineView.TabIndex = 0
        Me.C1PrintPreviewControl1.PreviewOutlineView.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.PreviewPane.ExportOptions.Content = New C1.Win.C1Preview.ExporterOptions() {New C1.Win.C1Preview.ExporterOptions("C1dExportProvider", "C1.C1Preview.Export.C1dOptionsForm", True, True, True)}
        Me.C1PrintPreviewControl1.PreviewPane.IntegrateExternalTools = True
        Me.C1PrintPreviewControl1.PreviewPane.TabIndex = 0
        '
        '
        '
        Me.C1PrintPreviewControl1.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.C1PrintPreviewControl1.PreviewTextSearchPanel.Location = New System.Drawing.Point(984, 0)
        Me.C1PrintPreviewControl1.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(200, 223)
        Me.C1PrintPreviewControl1.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.C1PrintPreviewControl1.PreviewTextSearchPanel.Size = New System.Drawing.Size(200, 393)
        Me.C1PrintPreviewControl1.PreviewTextSearchPanel.TabIndex = 0
        Me.C1PrintPreviewControl1.PreviewTextSearchPanel.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PrintPreviewControl1.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.C1PrintPreviewControl1.PreviewThumbnailView.Name = "ThumbnailView"
        Me.C1PrintPreviewControl1.PreviewThumbnailView.Size = New System.Drawing.Size(165, 392)
        Me.C1PrintPreviewControl1.PreviewThumbnailView.TabIndex = 0
        Me.C1PrintPreviewControl1.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.C1PrintPreviewControl1.Size = New System.Drawing.Size(1184, 465)
        Me.C1PrintPreviewControl1.TabIndex = 23
        Me.C1PrintPreviewControl1.Text = "C1PrintPreviewControl1"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.File.Open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.C1PrintPreviewControl1.ToolBars.File.Open.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.File.Open.Name = "btnFileOpen"
        Me.C1PrintPreviewControl1.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.C1PrintPreviewControl1.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.C1PrintPreviewControl1.ToolBars.File.Open.ToolTipText = "Open File"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.File.PageSetup.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.C1PrintPreviewControl1.ToolBars.File.PageSetup.Size = New System.Drawing.Size(86, 22)
        Me.C1PrintPreviewControl1.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.C1PrintPreviewControl1.ToolBars.File.PageSetup.Text = "Page Setup"
        Me.C1PrintPreviewControl1.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.File.Print.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.C1PrintPreviewControl1.ToolBars.File.Print.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.File.Print.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.File.Print.Name = "btnPrint"
        Me.C1PrintPreviewControl1.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
        Me.C1PrintPreviewControl1.ToolBars.File.Print.Text = "Print"
        Me.C1PrintPreviewControl1.ToolBars.File.Print.ToolTipText = "Print"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.Name = "btnReflow"
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.Text = "Reflow"
        Me.C1PrintPreviewControl1.ToolBars.File.Reflow.ToolTipText = "Reflow"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.File.Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.C1PrintPreviewControl1.ToolBars.File.Save.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.File.Save.Name = "btnFileSave"
        Me.C1PrintPreviewControl1.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.C1PrintPreviewControl1.ToolBars.File.Save.Text = "Save"
        Me.C1PrintPreviewControl1.ToolBars.File.Save.ToolTipText = "Save File"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.File.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.C1PrintPreviewControl1.ToolBars.File.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C1PrintPreviewControl1.ToolBars.File.Open, Me.C1PrintPreviewControl1.ToolBars.File.Print, Me.C1PrintPreviewControl1.ToolBars.File.Save, Me.tsbCancel, Me.ToolStripSeparator2, Me.C1PrintPreviewControl1.ToolBars.File.PageSetup, Me.ts_opt, Me.ToolStripSeparator3, Me.C1PrintPreviewControl1.ToolBars.File.Reflow, Me.ToolStripSeparator1, Me.tsb_Portrait, Me.tsb_Landscape})
        Me.C1PrintPreviewControl1.ToolBars.File.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.C1PrintPreviewControl1.ToolBars.File.ToolStrip.Name = "fileStrip"
        Me.C1PrintPreviewControl1.ToolBars.File.ToolStrip.Size = New System.Drawing.Size(384, 25)
        Me.C1PrintPreviewControl1.ToolBars.File.ToolStrip.TabIndex = 0
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoFirst.ToolTipText = "Go To First Page"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(27, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblOfPages.Tag = "C1PreviewActionEnum.GoPageCount"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblOfPages.Text = "of 0"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(33, 22)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblPage.Tag = "C1PreviewActionEnum.GoPageLabel"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.LblPage.Text = "Page"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Navigation.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.C1PrintPreviewControl1.ToolBars.Navigation.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C1PrintPreviewControl1.ToolBars.Navigation.GoFirst, Me.C1PrintPreviewControl1.ToolBars.Navigation.GoPrev, Me.C1PrintPreviewControl1.ToolBars.Navigation.LblPage, Me.C1PrintPreviewControl1.ToolBars.Navigation.PageNo, Me.C1PrintPreviewControl1.ToolBars.Navigation.LblOfPages, Me.C1PrintPreviewControl1.ToolBars.Navigation.GoNext, Me.C1PrintPreviewControl1.ToolBars.Navigation.GoLast, Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryPrev, Me.C1PrintPreviewControl1.ToolBars.Navigation.HistoryNext, Me.ddMax})
        Me.C1PrintPreviewControl1.ToolBars.Navigation.ToolStrip.Location = New System.Drawing.Point(100, 0)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.ToolStrip.Name = "navigationStrip"
        Me.C1PrintPreviewControl1.ToolBars.Navigation.ToolStrip.Size = New System.Drawing.Size(361, 25)
        Me.C1PrintPreviewControl1.ToolBars.Navigation.ToolStrip.TabIndex = 2
        Me.C1PrintPreviewControl1.ToolBars.Navigation.ToolTipPageNo = Nothing
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.Checked = True
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.C1PrintPreviewControl1.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Page.Facing.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.C1PrintPreviewControl1.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.C1PrintPreviewControl1.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.C1PrintPreviewControl1.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.C1PrintPreviewControl1.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Page.Single.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.C1PrintPreviewControl1.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.C1PrintPreviewControl1.ToolBars.Page.Single.ToolTipText = "Single Page View"
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Page.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.C1PrintPreviewControl1.ToolBars.Page.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C1PrintPreviewControl1.ToolBars.Page.Single, Me.C1PrintPreviewControl1.ToolBars.Page.Continuous, Me.C1PrintPreviewControl1.ToolBars.Page.Facing, Me.C1PrintPreviewControl1.ToolBars.Page.FacingContinuous, Me.ToolStripSeparator5, Me.cmdDDScale, Me.ToolStripSeparator6, Me.btSelectedOnly})
        Me.C1PrintPreviewControl1.ToolBars.Page.ToolStrip.Location = New System.Drawing.Point(200, 0)
        Me.C1PrintPreviewControl1.ToolBars.Page.ToolStrip.Name = "pageStrip"
        Me.C1PrintPreviewControl1.ToolBars.Page.ToolStrip.Size = New System.Drawing.Size(325, 25)
        Me.C1PrintPreviewControl1.ToolBars.Page.ToolStrip.TabIndex = 1
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Text.Find.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Text.Find.Name = "btnFind"
        Me.C1PrintPreviewControl1.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.C1PrintPreviewControl1.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.C1PrintPreviewControl1.ToolBars.Text.Find.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.Checked = True
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.C1PrintPreviewControl1.ToolBars.Text.Hand.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Text.SelectText.Image = CType(resources.GetObject("C1PrintPreviewControl1.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.C1PrintPreviewControl1.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.C1PrintPreviewControl1.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.C1PrintPreviewControl1.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.C1PrintPreviewControl1.ToolBars.Text.SelectText.ToolTipText = "Text Select Tool"
        Me.C1PrintPreviewControl1.ToolBars.Text.SelectText.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Zoom.DropZoomFactor.Name = "dropZoomFactor"
        Me.C1PrintPreviewControl1.ToolBars.Zoom.DropZoomFactor.Size = New System.Drawing.Size(13, 22)
        Me.C1PrintPreviewControl1.ToolBars.Zoom.DropZoomFactor.Visible = False
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ToolTipZoomIn = ""
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ToolTipZoomOut = ""
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ToolTipZoomTool = ""
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomFactor.Name = "txtZoomFactor"
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomFactor.Size = New System.Drawing.Size(34, 25)
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomFactor.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomIn.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(67, 22)
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomOut.Visible = False
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(67, 22)
        '
        '
        '
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomInTool, Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomOutTool})
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(16, 22)
        Me.C1PrintPreviewControl1.ToolBars.Zoom.ZoomTool.Visible = False
        '
        'tsbCancel
        '
        Me.tsbCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCancel.Image = My.Resources.tl_Workspace_1105_Delete
        Me.tsbCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCancel.Name = "tsbCancel"
        Me.tsbCancel.Size = New System.Drawing.Size(23, 22)
        Me.tsbCancel.Text = "Cancel"
        Me.tsbCancel.ToolTipText = "Cancel"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ts_opt
        '
        Me.ts_opt.CheckOnClick = True
        Me.ts_opt.Image = My.Resources.tl_MenuFile_1001_new
        Me.ts_opt.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ts_opt.Name = "ts_opt"
        Me.ts_opt.Size = New System.Drawing.Size(98, 22)
        Me.ts_opt.Text = "Page Options"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsb_Portrait
        '
        Me.tsb_Portrait.Checked = True
        Me.tsb_Portrait.CheckOnClick = True
        Me.tsb_Portrait.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsb_Portrait.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_Portrait.Image = CType(resources.GetObject("tsb_Portrait.Image"), System.Drawing.Image)
        Me.tsb_Portrait.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Portrait.Name = "tsb_Portrait"
        Me.tsb_Portrait.Size = New System.Drawing.Size(23, 22)
        Me.tsb_Portrait.Text = "Portrait"
        '
        'tsb_Landscape
        '
        Me.tsb_Landscape.CheckOnClick = True
        Me.tsb_Landscape.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_Landscape.Image = CType(resources.GetObject("tsb_Landscape.Image"), System.Drawing.Image)
        Me.tsb_Landscape.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Landscape.Name = "tsb_Landscape"
        Me.tsb_Landscape.Size = New System.Drawing.Size(23, 22)
        Me.tsb_Landscape.Text = "Landscape"
        '
        'ddMax
        '
        Me.ddMax.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ddMax.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m100, Me.m200, Me.m500, Me.m1000, Me.m2000, Me.mNoLimit})
        Me.ddMax.Image = CType(resources.GetObject("ddMax.Image"), System.Drawing.Image)
        Me.ddMax.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ddMax.Name = "ddMax"
        Me.ddMax.Size = New System.Drawing.Size(97, 22)
        Me.ddMax.Text = "Page Limit 100"
        '
        'm100
        '
        Me.m100.Name = "m100"
        Me.m100.Size = New System.Drawing.Size(120, 22)
        Me.m100.Tag = "100"
        Me.m100.Text = "100"
        '
        'm200
        '
        Me.m200.Name = "m200"
        Me.m200.Size = New System.Drawing.Size(120, 22)
        Me.m200.Tag = "200"
        Me.m200.Text = "200"
        '
        'm500
        '
        Me.m500.Name = "m500"
        Me.m500.Size = New System.Drawing.Size(120, 22)
        Me.m500.Tag = "500"
        Me.m500.Text = "500"
        '
        'm1000
        '
        Me.m1000.Name = "m1000"
        Me.m1000.Size = New System.Drawing.Size(120, 22)
        Me.m1000.Tag = "1000"
        Me.m1000.Text = "1000"
        '
        'm2000
        '
        Me.m2000.Name = "m2000"
        Me.m2000.Size = New System.Drawing.Size(120, 22)
        Me.m2000.Tag = "2000"
        Me.m2000.Text = "2000"
        '
        'mNoLimit
        '
        Me.mNoLimit.Name = "mNoLimit"
        Me.mNoLimit.Size = New System.Drawing.Size(120, 22)
        Me.mNoLimit.Tag = "none"
        Me.mNoLimit.Text = "No Limit"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'cmdDDScale
        '
        Me.cmdDDScale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdDDScale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mScale1, Me.mScale4, Me.mScale6, Me.mScale8, Me.mScaleCustom})
        Me.cmdDDScale.Image = CType(resources.GetObject("cmdDDScale.Image"), System.Drawing.Image)
        Me.cmdDDScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDDScale.Name = "cmdDDScale"
        Me.cmdDDScale.Size = New System.Drawing.Size(92, 22)
        Me.cmdDDScale.Text = "Fit To Page(s)"
        '
        'mScale1
        '
        Me.mScale1.Name = "mScale1"
        Me.mScale1.Size = New System.Drawing.Size(148, 22)
        Me.mScale1.Tag = "1,1"
        Me.mScale1.Text = "1 Page"
        '
        'mScale4
        '
        Me.mScale4.Name = "mScale4"
        Me.mScale4.Size = New System.Drawing.Size(148, 22)
        Me.mScale4.Tag = "2,2"
        Me.mScale4.Text = "4 Pages (2x2)"
        '
        'mScale6
        '
        Me.mScale6.Name = "mScale6"
        Me.mScale6.Size = New System.Drawing.Size(148, 22)
        Me.mScale6.Tag = "3,3"
        Me.mScale6.Text = "9 Pages (3x3)"
        '
        'mScale8
        '
        Me.mScale8.Name = "mScale8"
        Me.mScale8.Size = New System.Drawing.Size(148, 22)
        Me.mScale8.Tag = "4,4"
        Me.mScale8.Text = "16 Pages (4x4)"
        '
        'mScaleCustom
        '
        Me.mScaleCustom.Name = "mScaleCustom"
        Me.mScaleCustom.Size = New System.Drawing.Size(148, 22)
        Me.mScaleCustom.Tag = "Custom"
        Me.mScaleCustom.Text = "Custom..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btSelectedOnly
        '
        Me.btSelectedOnly.CheckOnClick = True
        Me.btSelectedOnly.Image = My.Resources.iconCheckboxNo
        Me.btSelectedOnly.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSelectedOnly.Name = "btSelectedOnly"
        Me.btSelectedOnly.Size = New System.Drawing.Size(149, 22)
        Me.btSelectedOnly.Text = "Selected on Workspace"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(23, 23)
        '
        'SBR_StatusBar
        '
        Me.SBR_StatusBar.Name = "SBR_StatusBar"
        Me.SBR_StatusBar.RightPaneItems.Add(Me.RibbonLabel1)
        Me.SBR_StatusBar.RightPaneItems.Add(Me.tb_Zoom100)
        Me.SBR_StatusBar.RightPaneItems.Add(Me.tb_ZoomGlobalTrack)
        Me.SBR_StatusBar.RightPaneItems.Add(Me.RibbonSeparator1)
        Me.SBR_StatusBar.RightPaneItems.Add(Me.RibbonLabel2)
        Me.SBR_StatusBar.RightPaneItems.Add(Me.tbScaleDefault)
        Me.SBR_StatusBar.RightPaneItems.Add(Me.tbScaleing)
        Me.SBR_StatusBar.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "Zoom"
        '
        'tb_Zoom100
        '
        Me.tb_Zoom100.LargeImage = CType(resources.GetObject("tb_Zoom100.LargeImage"), System.Drawing.Image)
        Me.tb_Zoom100.Name = "tb_Zoom100"
        Me.tb_Zoom100.SmallImage = CType(resources.GetObject("tb_Zoom100.SmallImage"), System.Drawing.Image)
        Me.tb_Zoom100.Text = "100%"
        Me.tb_Zoom100.ToolTip = "Zoom 100%"
        '
        'tb_ZoomGlobalTrack
        '
        Me.tb_ZoomGlobalTrack.Maximum = 400
        Me.tb_ZoomGlobalTrack.Minimum = 10
        Me.tb_ZoomGlobalTrack.Name = "tb_ZoomGlobalTrack"
        Me.tb_ZoomGlobalTrack.StepFrequency = 10
        Me.tb_ZoomGlobalTrack.TickFrequency = 0
        Me.tb_ZoomGlobalTrack.ToolTip = "Zoom"
        Me.tb_ZoomGlobalTrack.Value = 100
        Me.tb_ZoomGlobalTrack.Width = 200
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Name = "RibbonLabel2"
        Me.RibbonLabel2.Text = "Contents Scaling"
        '
        'tbScaleDefault
        '
        Me.tbScaleDefault.Name = "tbScaleDefault"
        Me.tbScaleDefault.SmallImage = CType(resources.GetObject("tbScaleDefault.SmallImage"), System.Drawing.Image)
        Me.tbScaleDefault.Text = "Fit To Page (100%)"
        Me.tbScaleDefault.ToolTip = "Fit To Page"
        '
        'tbScaleing
        '
        Me.tbScaleing.Maximum = 200
        Me.tbScaleing.Minimum = 10
        Me.tbScaleing.Name = "tbScaleing"
        Me.tbScaleing.StepFrequency = 10
        Me.tbScaleing.TickFrequency = 0
        Me.tbScaleing.Value = 100
        Me.tbScaleing.Width = 200
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 250
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'PrinterForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1184, 487)
        Me.Controls.Add(Me.C1PrintPreviewControl1)
        Me.Controls.Add(Me.SBR_StatusBar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(62, 106)
        Me.MinimizeBox = False
        Me.Name = "PrinterForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "RENVEVIA Arrow Print Preview"
        CType(Me.C1PrintPreviewControl1.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1PrintPreviewControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1PrintPreviewControl1.ResumeLayout(False)
        Me.C1PrintPreviewControl1.PerformLayout()
        CType(Me.SBR_StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1PrintPreviewControl1 As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsb_Portrait As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Landscape As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ts_opt As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SBR_StatusBar As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents tb_Zoom100 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents tb_ZoomGlobalTrack As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RibbonLabel1 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonLabel2 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents tbScaleDefault As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents tbScaleing As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents cmdDDScale As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mScale1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mScale4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mScale6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mScale8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mScaleCustom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btSelectedOnly As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ddMax As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents m100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m500 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m1000 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m2000 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mNoLimit As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
