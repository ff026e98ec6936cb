<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphTilerUC
    Inherits System.Windows.Forms.UserControl

    'GraphTilerUC overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphTilerUC))
        Dim SuperToolTip20 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip21 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip22 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem3 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip23 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip24 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem5 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip25 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem6 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip26 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem7 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip27 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem8 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip28 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem9 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemTrackBar()
        Me.RepositoryItemTextEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.GraphTilerMainUC1 = New CodeBase.GraphTilerGraphUC()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barAnimate = New DevExpress.XtraBars.Bar()
        Me.btnPlay = New DevExpress.XtraBars.BarButtonItem()
        Me.btnRecord = New DevExpress.XtraBars.BarButtonItem()
        Me.btnStop = New DevExpress.XtraBars.BarButtonItem()
        Me.btnPause = New DevExpress.XtraBars.BarButtonItem()
        Me.lblTime = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.lblStepVal = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.tbStep = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.tbSpeed = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar2 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.btnDefault = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarHeaderItem1 = New DevExpress.XtraBars.BarHeaderItem()
        Me.BarLargeButtonItem1 = New DevExpress.XtraBars.BarLargeButtonItem()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
        Me.BarEditItem3 = New DevExpress.XtraBars.BarEditItem()
        Me.BarEditItem6 = New DevExpress.XtraBars.BarEditItem()
        Me.BarEditItem7 = New DevExpress.XtraBars.BarEditItem()
        Me.lblSpeed = New DevExpress.XtraBars.BarStaticItem()
        Me.lblStep = New DevExpress.XtraBars.BarStaticItem()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.BarEditItem5 = New DevExpress.XtraBars.BarEditItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemTrackBar1
        '
        Me.RepositoryItemTrackBar1.LabelAppearance.Options.UseTextOptions = True
        Me.RepositoryItemTrackBar1.LabelAppearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemTrackBar1.Name = "RepositoryItemTrackBar1"
        '
        'RepositoryItemTextEdit4
        '
        Me.RepositoryItemTextEdit4.AutoHeight = False
        Me.RepositoryItemTextEdit4.Name = "RepositoryItemTextEdit4"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemTextEdit3
        '
        Me.RepositoryItemTextEdit3.AutoHeight = False
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'GraphTilerMainUC1
        '
        Me.GraphTilerMainUC1.BackColor = System.Drawing.SystemColors.Window
        Me.GraphTilerMainUC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphTilerMainUC1.Location = New System.Drawing.Point(0, 22)
        Me.GraphTilerMainUC1.Name = "GraphTilerMainUC1"
        Me.GraphTilerMainUC1.Size = New System.Drawing.Size(1134, 509)
        Me.GraphTilerMainUC1.TabIndex = 0
        '
        'DockManager1
        '
        Me.DockManager1.Form = Me
        Me.DockManager1.MenuManager = Me.BarManager1
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl", "DevExpress.XtraBars.Navigation.OfficeNavigationBar", "DevExpress.XtraBars.Navigation.TileNavPane"})
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.barAnimate})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockManager = Me.DockManager1
        Me.BarManager1.Form = Me
        Me.BarManager1.Images = Me.ImageCollection1
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1, Me.BarHeaderItem1, Me.BarLargeButtonItem1, Me.BarEditItem1, Me.btnRecord, Me.btnStop, Me.btnPause, Me.BarEditItem2, Me.BarEditItem3, Me.tbStep, Me.BarEditItem6, Me.BarEditItem7, Me.tbSpeed, Me.lblSpeed, Me.lblStep, Me.lblTime, Me.lblStepVal, Me.btnPlay, Me.btnDefault})
        Me.BarManager1.MainMenu = Me.barAnimate
        Me.BarManager1.MaxItemId = 29
        Me.BarManager1.PopupShowMode = DevExpress.XtraBars.PopupShowMode.Inplace
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemZoomTrackBar1, Me.RepositoryItemZoomTrackBar2, Me.RepositoryItemMarqueeProgressBar1, Me.RepositoryItemTextEdit2, Me.RepositoryItemTextEdit5})
        '
        'barAnimate
        '
        Me.barAnimate.BarItemVertIndent = 4
        Me.barAnimate.BarName = "Graph Animation Control"
        Me.barAnimate.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.barAnimate.DockCol = 0
        Me.barAnimate.DockRow = 0
        Me.barAnimate.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barAnimate.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.btnPlay), New DevExpress.XtraBars.LinkPersistInfo(Me.btnRecord), New DevExpress.XtraBars.LinkPersistInfo(Me.btnStop), New DevExpress.XtraBars.LinkPersistInfo(Me.btnPause), New DevExpress.XtraBars.LinkPersistInfo(Me.lblTime, True), New DevExpress.XtraBars.LinkPersistInfo(Me.lblStepVal), New DevExpress.XtraBars.LinkPersistInfo(Me.tbStep), New DevExpress.XtraBars.LinkPersistInfo(Me.tbSpeed, True), New DevExpress.XtraBars.LinkPersistInfo(Me.btnDefault, True)})
        Me.barAnimate.OptionsBar.AllowQuickCustomization = False
        Me.barAnimate.OptionsBar.DrawBorder = False
        Me.barAnimate.OptionsBar.DrawDragBorder = False
        Me.barAnimate.OptionsBar.UseWholeRow = True
        Me.barAnimate.Text = "Graph Animation Control"
        '
        'btnPlay
        '
        Me.btnPlay.Caption = "Play"
        Me.btnPlay.Id = 27
        Me.btnPlay.ImageIndex = 0
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        ToolTipItem1.Text = "Play Animation"
        SuperToolTip20.Items.Add(ToolTipItem1)
        Me.btnPlay.SuperTip = SuperToolTip20
        '
        'btnRecord
        '
        Me.btnRecord.Caption = "Record"
        Me.btnRecord.Id = 5
        Me.btnRecord.ImageIndex = 1
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        ToolTipItem2.Text = "Record Animation"
        SuperToolTip21.Items.Add(ToolTipItem2)
        Me.btnRecord.SuperTip = SuperToolTip21
        '
        'btnStop
        '
        Me.btnStop.Caption = "Stop"
        Me.btnStop.Id = 6
        Me.btnStop.ImageIndex = 2
        Me.btnStop.Name = "btnStop"
        Me.btnStop.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        ToolTipItem3.Text = "Stop Animation"
        SuperToolTip22.Items.Add(ToolTipItem3)
        Me.btnStop.SuperTip = SuperToolTip22
        '
        'btnPause
        '
        Me.btnPause.Caption = "Pause"
        Me.btnPause.Id = 7
        Me.btnPause.ImageIndex = 3
        Me.btnPause.Name = "btnPause"
        Me.btnPause.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        ToolTipItem4.Text = "Pause Animation"
        SuperToolTip23.Items.Add(ToolTipItem4)
        Me.btnPause.SuperTip = SuperToolTip23
        '
        'lblTime
        '
        Me.lblTime.Caption = "Time:"
        Me.lblTime.Edit = Me.RepositoryItemTextEdit2
        Me.lblTime.Id = 22
        Me.lblTime.Name = "lblTime"
        Me.lblTime.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipItem5.Text = "Transient Control Time"
        SuperToolTip24.Items.Add(ToolTipItem5)
        Me.lblTime.SuperTip = SuperToolTip24
        Me.lblTime.Width = 70
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemTextEdit2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        Me.RepositoryItemTextEdit2.ReadOnly = True
        '
        'lblStepVal
        '
        Me.lblStepVal.Caption = "Step:"
        Me.lblStepVal.Edit = Me.RepositoryItemTextEdit5
        Me.lblStepVal.Id = 23
        Me.lblStepVal.Name = "lblStepVal"
        Me.lblStepVal.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipItem6.Text = "Transient Control Time Step"
        SuperToolTip25.Items.Add(ToolTipItem6)
        Me.lblStepVal.SuperTip = SuperToolTip25
        Me.lblStepVal.Width = 70
        '
        'RepositoryItemTextEdit5
        '
        Me.RepositoryItemTextEdit5.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemTextEdit5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.RepositoryItemTextEdit5.AutoHeight = False
        Me.RepositoryItemTextEdit5.Name = "RepositoryItemTextEdit5"
        Me.RepositoryItemTextEdit5.ReadOnly = True
        '
        'tbStep
        '
        Me.tbStep.Caption = "Step"
        Me.tbStep.Edit = Me.RepositoryItemZoomTrackBar1
        Me.tbStep.Id = 10
        Me.tbStep.Name = "tbStep"
        ToolTipItem7.Text = "Animation Step Controller" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click on the minus s" & _
    "ign to decrement by 1 step" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click on the plus sign to increment by 1 step"
        SuperToolTip26.Items.Add(ToolTipItem7)
        Me.tbStep.SuperTip = SuperToolTip26
        Me.tbStep.Width = 150
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.AllowFocused = False
        Me.RepositoryItemZoomTrackBar1.AllowMouseWheel = False
        Me.RepositoryItemZoomTrackBar1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemZoomTrackBar1.Middle = 5
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        Me.RepositoryItemZoomTrackBar1.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'tbSpeed
        '
        Me.tbSpeed.Caption = "Speed:"
        Me.tbSpeed.Edit = Me.RepositoryItemZoomTrackBar2
        Me.tbSpeed.EditValue = "10"
        Me.tbSpeed.Id = 13
        Me.tbSpeed.Name = "tbSpeed"
        Me.tbSpeed.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipItem8.Text = "Animation Speed Controller"
        SuperToolTip27.Items.Add(ToolTipItem8)
        Me.tbSpeed.SuperTip = SuperToolTip27
        Me.tbSpeed.Width = 150
        '
        'RepositoryItemZoomTrackBar2
        '
        Me.RepositoryItemZoomTrackBar2.AllowFocused = False
        Me.RepositoryItemZoomTrackBar2.AllowMouseWheel = False
        Me.RepositoryItemZoomTrackBar2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemZoomTrackBar2.LargeChange = 2
        Me.RepositoryItemZoomTrackBar2.Maximum = 20
        Me.RepositoryItemZoomTrackBar2.Middle = 5
        Me.RepositoryItemZoomTrackBar2.Name = "RepositoryItemZoomTrackBar2"
        Me.RepositoryItemZoomTrackBar2.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'btnDefault
        '
        Me.btnDefault.Caption = "Default"
        Me.btnDefault.Id = 28
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        ToolTipItem9.Text = "Reset Speed to Default Value"
        SuperToolTip28.Items.Add(ToolTipItem9)
        Me.btnDefault.SuperTip = SuperToolTip28
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(1134, 22)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 531)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1134, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 22)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 509)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1134, 22)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 509)
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "BarButtonItem1"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarHeaderItem1
        '
        Me.BarHeaderItem1.Caption = "BarHeaderItem1"
        Me.BarHeaderItem1.Id = 1
        Me.BarHeaderItem1.Name = "BarHeaderItem1"
        '
        'BarLargeButtonItem1
        '
        Me.BarLargeButtonItem1.Caption = "BarLargeButtonItem1"
        Me.BarLargeButtonItem1.Id = 2
        Me.BarLargeButtonItem1.Name = "BarLargeButtonItem1"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemCheckEdit1
        Me.BarEditItem1.Id = 3
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'BarEditItem2
        '
        Me.BarEditItem2.Caption = "BarEditItem2"
        Me.BarEditItem2.Edit = Me.RepositoryItemTrackBar1
        Me.BarEditItem2.Id = 8
        Me.BarEditItem2.Name = "BarEditItem2"
        Me.BarEditItem2.Width = 158
        '
        'BarEditItem3
        '
        Me.BarEditItem3.Caption = "BarEditItem3"
        Me.BarEditItem3.Edit = Me.RepositoryItemTextEdit4
        Me.BarEditItem3.Id = 9
        Me.BarEditItem3.Name = "BarEditItem3"
        Me.BarEditItem3.Width = 30
        '
        'BarEditItem6
        '
        Me.BarEditItem6.Caption = "BarEditItem6"
        Me.BarEditItem6.Edit = Me.RepositoryItemTextEdit1
        Me.BarEditItem6.Id = 11
        Me.BarEditItem6.Name = "BarEditItem6"
        '
        'BarEditItem7
        '
        Me.BarEditItem7.Caption = "BarEditItem7"
        Me.BarEditItem7.Edit = Me.RepositoryItemTextEdit3
        Me.BarEditItem7.Id = 12
        Me.BarEditItem7.Name = "BarEditItem7"
        '
        'lblSpeed
        '
        Me.lblSpeed.Caption = "Speed:"
        Me.lblSpeed.Id = 14
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'lblStep
        '
        Me.lblStep.Caption = "Step:"
        Me.lblStep.Id = 15
        Me.lblStep.Name = "lblStep"
        Me.lblStep.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.EndColor = System.Drawing.Color.Empty
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        Me.RepositoryItemMarqueeProgressBar1.Paused = True
        Me.RepositoryItemMarqueeProgressBar1.StartColor = System.Drawing.Color.Empty
        '
        'BarEditItem5
        '
        Me.BarEditItem5.Caption = "BarEditItem4"
        Me.BarEditItem5.Edit = Me.RepositoryItemZoomTrackBar1
        Me.BarEditItem5.Id = 10
        Me.BarEditItem5.Name = "BarEditItem5"
        Me.BarEditItem5.Width = 211
        '
        'GraphTilerUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.GraphTilerMainUC1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "GraphTilerUC"
        Me.Size = New System.Drawing.Size(1134, 531)
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GraphTilerMainUC1 As CodeBase.GraphTilerGraphUC
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barAnimate As DevExpress.XtraBars.Bar
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarHeaderItem1 As DevExpress.XtraBars.BarHeaderItem
    Friend WithEvents BarLargeButtonItem1 As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents btnRecord As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnStop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnPause As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblStep As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents tbStep As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents lblSpeed As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents tbSpeed As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar2 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarEditItem3 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarEditItem6 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarEditItem7 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents BarEditItem5 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents ImageCollection1 As DevExpress.Utils.ImageCollection
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar
    Friend WithEvents RepositoryItemMarqueeProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar
    Friend WithEvents lblTime As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents lblStepVal As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit5 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnPlay As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnDefault As DevExpress.XtraBars.BarButtonItem
End Class
