<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MdiControlsGraph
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
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.DockPanel1 = New DevExpress.XtraTab.XtraTabPage()
        Me.TabTop = New DevExpress.XtraTab.XtraTabControl()
        Me.gp1 = New DevExpress.XtraEditors.GroupControl()
        Me.Dockpanel2 = New System.Windows.Forms.Panel()
        Me.FlyoutPanel1 = New DevExpress.Utils.FlyoutPanel()
        Me.dockpanel3 = New DevExpress.Utils.FlyoutPanelControl()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.pnlPFA = New System.Windows.Forms.Panel()
        CType(Me.TabTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTop.SuspendLayout()
        CType(Me.gp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gp1.SuspendLayout()
        Me.Dockpanel2.SuspendLayout()
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanel1.SuspendLayout()
        CType(Me.dockpanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 210)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(360, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'DockPanel1
        '
        Me.DockPanel1.Appearance.PageClient.BackColor = System.Drawing.Color.White
        Me.DockPanel1.Appearance.PageClient.Options.UseBackColor = True
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Size = New System.Drawing.Size(356, 206)
        Me.DockPanel1.Text = "XtraTabPage1"
        '
        'TabTop
        '
        Me.TabTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabTop.Location = New System.Drawing.Point(0, 0)
        Me.TabTop.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.TabTop.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TabTop.Name = "TabTop"
        Me.TabTop.SelectedTabPage = Me.DockPanel1
        Me.TabTop.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[False]
        Me.TabTop.Size = New System.Drawing.Size(360, 210)
        Me.TabTop.TabIndex = 0
        Me.TabTop.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.DockPanel1})
        '
        'gp1
        '
        Me.gp1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.gp1.AppearanceCaption.ForeColor = System.Drawing.Color.DimGray
        Me.gp1.AppearanceCaption.Options.UseFont = True
        Me.gp1.AppearanceCaption.Options.UseForeColor = True
        Me.gp1.CaptionImage = My.Resources.aft16_SelectGraphData
        Me.gp1.Controls.Add(Me.Dockpanel2)
        Me.gp1.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton("Formatting >", My.Resources.aft16_chart_line_edit, -1, DevExpress.XtraEditors.ButtonPanel.ImageLocation.[Default], DevExpress.XtraBars.Docking2010.ButtonStyle.PushButton, "", True, -1, True, Nothing, True, True, True, Nothing, "Fly", -1)})
        Me.gp1.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.gp1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gp1.Location = New System.Drawing.Point(0, 213)
        Me.gp1.Name = "gp1"
        Me.gp1.Size = New System.Drawing.Size(360, 214)
        Me.gp1.TabIndex = 4
        Me.gp1.Text = "Parameters"
        '
        'Dockpanel2
        '
        Me.Dockpanel2.Controls.Add(Me.FlyoutPanel1)
        Me.Dockpanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dockpanel2.Location = New System.Drawing.Point(2, 29)
        Me.Dockpanel2.Name = "Dockpanel2"
        Me.Dockpanel2.Size = New System.Drawing.Size(356, 183)
        Me.Dockpanel2.TabIndex = 1
        '
        'FlyoutPanel1
        '
        Me.FlyoutPanel1.Controls.Add(Me.dockpanel3)
        Me.FlyoutPanel1.Location = New System.Drawing.Point(72, 3)
        Me.FlyoutPanel1.Name = "FlyoutPanel1"
        Me.FlyoutPanel1.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
        Me.FlyoutPanel1.Options.CloseOnHidingOwner = False
        Me.FlyoutPanel1.OwnerControl = Me.Dockpanel2
        Me.FlyoutPanel1.Size = New System.Drawing.Size(150, 150)
        Me.FlyoutPanel1.TabIndex = 0
        '
        'dockpanel3
        '
        Me.dockpanel3.AutoSize = True
        Me.dockpanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dockpanel3.FlyoutPanel = Me.FlyoutPanel1
        Me.dockpanel3.Location = New System.Drawing.Point(0, 0)
        Me.dockpanel3.Name = "dockpanel3"
        Me.dockpanel3.Size = New System.Drawing.Size(150, 150)
        Me.dockpanel3.TabIndex = 0
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(0, 427)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(360, 3)
        Me.Splitter2.TabIndex = 6
        Me.Splitter2.TabStop = False
        Me.Splitter2.Visible = False
        '
        'pnlPFA
        '
        Me.pnlPFA.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPFA.Location = New System.Drawing.Point(0, 430)
        Me.pnlPFA.Name = "pnlPFA"
        Me.pnlPFA.Size = New System.Drawing.Size(360, 219)
        Me.pnlPFA.TabIndex = 7
        Me.pnlPFA.Visible = False
        '
        'MdiControlsGraph
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.gp1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TabTop)
        Me.Controls.Add(Me.pnlPFA)
        Me.Name = "MdiControlsGraph"
        Me.Size = New System.Drawing.Size(360, 649)
        CType(Me.TabTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTop.ResumeLayout(False)
        CType(Me.gp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gp1.ResumeLayout(False)
        Me.Dockpanel2.ResumeLayout(False)
        CType(Me.FlyoutPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanel1.ResumeLayout(False)
        Me.FlyoutPanel1.PerformLayout()
        CType(Me.dockpanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents DockPanel1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TabTop As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents gp1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents FlyoutPanel1 As DevExpress.Utils.FlyoutPanel
    Friend WithEvents dockpanel3 As DevExpress.Utils.FlyoutPanelControl
    Friend WithEvents Dockpanel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents pnlPFA As System.Windows.Forms.Panel

End Class
