<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphList_Form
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
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lst_Current = New System.Windows.Forms.TreeView()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.AftLabelPoweredBy1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BTN_AlertText = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_Zoom100 = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_ZoomGlobalTrack = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.SBR_Text = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(529, 4)
        Me.Label1.TabIndex = 1
        '
        'lst_Current
        '
        Me.lst_Current.AllowDrop = True
        Me.lst_Current.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_Current.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_Current.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.lst_Current.ItemHeight = 18
        Me.lst_Current.Location = New System.Drawing.Point(0, 27)
        Me.lst_Current.Name = "lst_Current"
        Me.lst_Current.ShowNodeToolTips = True
        Me.lst_Current.Size = New System.Drawing.Size(529, 360)
        Me.lst_Current.TabIndex = 0
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_ZoomGlobalTrack, Me.AftLabelPoweredBy1, Me.SBR_Text, Me.tb_Zoom100, Me.BTN_AlertText})
        Me.BarManager1.MaxItemId = 16
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemZoomTrackBar1, Me.RepositoryItemHyperLinkEdit1})
        '
        'AftLabelPoweredBy1
        '
        Me.AftLabelPoweredBy1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.AftLabelPoweredBy1.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        Me.AftLabelPoweredBy1.Caption = "Powered by <i><color=blue><u>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<href=https://flow.example/PS" &
    "IM>Flow Solver</href> " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "</u><color=black>"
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
        Me.tb_Zoom100.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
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
        Me.SBR_Text.Caption = "Status"
        Me.SBR_Text.Id = 8
        Me.SBR_Text.Name = "SBR_Text"
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 23)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(529, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 387)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(529, 0)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlRight.Location = New System.Drawing.Point(0, 23)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 364)
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(529, 23)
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
        'GraphListUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(529, 387)
        Me.Controls.Add(Me.lst_Current)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "GraphListUC"
        Me.Text = "Graph List"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lst_Current As System.Windows.Forms.TreeView
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents tb_ZoomGlobalTrack As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
    Friend WithEvents AftLabelPoweredBy1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SBR_Text As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents tb_Zoom100 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTN_AlertText As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
End Class
