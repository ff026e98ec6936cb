<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingConfigPanelForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingConfigPanelForm))
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.PNL_Description = New DevExpress.XtraEditors.GroupControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LBL_DescriptionTextHTML = New DevExpress.XtraEditors.LabelControl()
        Me.TileGroup3 = New DevExpress.XtraEditors.TileGroup()
        Me.SBR = New C1.Win.C1Ribbon.C1StatusBar()
        Me.SBR_Text = New C1.Win.C1Ribbon.RibbonLabel()
        Me.PNL_SizingButtonControl = New AFTPanel()
        Me.SCL_SizingButtons = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.PNL_SizingButtonPanel = New DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel()
        Me.BTN_ButtonPanelLeft = New System.Windows.Forms.Button()
        Me.BTN_ButtonPanelRight = New System.Windows.Forms.Button()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.PNL_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Description.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_SizingButtonControl.SuspendLayout()
        Me.SCL_SizingButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Collapsed = True
        Me.SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        resources.ApplyResources(Me.SplitContainerControl1, "SplitContainerControl1")
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        resources.ApplyResources(Me.SplitContainerControl1.Panel1, "SplitContainerControl1.Panel1")
        Me.SplitContainerControl1.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl1.Panel1.ShowCaption = True
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PNL_Description)
        Me.SplitContainerControl1.Panel2.MinSize = 30
        Me.SplitContainerControl1.ShowCaption = True
        Me.SplitContainerControl1.SplitterPosition = 407
        '
        'PNL_Description
        '
        Me.PNL_Description.Controls.Add(Me.Panel1)
        Me.PNL_Description.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton(resources.GetString("PNL_Description.CustomHeaderButtons"), My.Resources.Resources.chevrondown)})
        resources.ApplyResources(Me.PNL_Description, "PNL_Description")
        Me.PNL_Description.Name = "PNL_Description"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.LBL_DescriptionTextHTML)
        Me.Panel1.Name = "Panel1"
        '
        'LBL_DescriptionTextHTML
        '
        Me.LBL_DescriptionTextHTML.AllowHtmlString = True
        Me.LBL_DescriptionTextHTML.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LBL_DescriptionTextHTML.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LBL_DescriptionTextHTML, "LBL_DescriptionTextHTML")
        Me.LBL_DescriptionTextHTML.LineOrientation = DevExpress.XtraEditors.LabelLineOrientation.Horizontal
        Me.LBL_DescriptionTextHTML.Name = "LBL_DescriptionTextHTML"
        '
        'TileGroup3
        '
        Me.TileGroup3.Name = "TileGroup3"
        '
        'SBR
        '
        Me.SBR.LeftPaneItems.Add(Me.SBR_Text)
        Me.SBR.Location = New System.Drawing.Point(0, 639)
        Me.SBR.Name = "SBR"
        Me.SBR.Size = New System.Drawing.Size(1033, 22)
        Me.SBR.SizingGrip = False
        '
        'SBR_Text
        '
        resources.ApplyResources(Me.SBR_Text, "SBR_Text")
        Me.SBR_Text.Name = "SBR_Text"
        '
        'PNL_SizingButtonControl
        '
        Me.PNL_SizingButtonControl.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_SizingButtonControl.BorderColorLight = System.Drawing.SystemColors.Window
		Me.PNL_SizingButtonControl.BorderShowBottom = False
		Me.PNL_SizingButtonControl.BorderShowLeft = False
		Me.PNL_SizingButtonControl.BorderShowRight = False
		Me.PNL_SizingButtonControl.Caption = ""
        Me.PNL_SizingButtonControl.Controls.Add(Me.SCL_SizingButtons)
        Me.PNL_SizingButtonControl.Controls.Add(Me.BTN_ButtonPanelLeft)
        Me.PNL_SizingButtonControl.Controls.Add(Me.BTN_ButtonPanelRight)
        resources.ApplyResources(Me.PNL_SizingButtonControl, "PNL_SizingButtonControl")
        Me.PNL_SizingButtonControl.GradientAngle = 90.0!
        Me.PNL_SizingButtonControl.GradientButtonHoverDark = System.Drawing.Color.DarkSlateBlue
        Me.PNL_SizingButtonControl.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_SizingButtonControl.GradientButtonNormalDark = System.Drawing.Color.DarkSlateBlue
        Me.PNL_SizingButtonControl.GradientButtonNormalLight = System.Drawing.SystemColors.Control
		Me.PNL_SizingButtonControl.Name = "PNL_SizingButtonControl"
		Me.PNL_SizingButtonControl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'SCL_SizingButtons
		'
		Me.SCL_SizingButtons.Appearance.BackColor = CType(resources.GetObject("SCL_SizingButtons.Appearance.BackColor"), System.Drawing.Color)
		Me.SCL_SizingButtons.Appearance.Options.UseBackColor = True
		resources.ApplyResources(Me.SCL_SizingButtons, "SCL_SizingButtons")
		Me.SCL_SizingButtons.Controls.Add(Me.PNL_SizingButtonPanel)
		Me.SCL_SizingButtons.Name = "SCL_SizingButtons"
		'
		'PNL_SizingButtonPanel
		'
		Me.PNL_SizingButtonPanel.AllowGlyphSkinning = False
		Me.PNL_SizingButtonPanel.AutoSizeInLayoutControl = False
		Me.PNL_SizingButtonPanel.BackColor = System.Drawing.Color.Transparent
		Me.PNL_SizingButtonPanel.ButtonInterval = 20
		Me.PNL_SizingButtonPanel.Buttons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons1"), System.Drawing.Image), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons2"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons3"), DevExpress.XtraBars.Docking2010.ImageLocation), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons4"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons5"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons6"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons7"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons8"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons10"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons11"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons12"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons13"), resources.GetObject("PNL_SizingButtonPanel.Buttons14"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons15"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons16"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons17"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons18"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons19"), System.Drawing.Image), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons20"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons21"), DevExpress.XtraBars.Docking2010.ImageLocation), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons22"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons23"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons24"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons25"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons26"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons27"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons28"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons29"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons30"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons31"), resources.GetObject("PNL_SizingButtonPanel.Buttons32"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons33"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons34"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons35"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons36"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons37"), System.Drawing.Image), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons38"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons39"), DevExpress.XtraBars.Docking2010.ImageLocation), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons40"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons41"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons42"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons43"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons44"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons45"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons46"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons47"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons48"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons49"), resources.GetObject("PNL_SizingButtonPanel.Buttons50"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons51"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons52"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons53"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons54"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons55"), System.Drawing.Image), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons56"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons57"), DevExpress.XtraBars.Docking2010.ImageLocation), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons58"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons59"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons60"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons61"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons62"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons63"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons64"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons65"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons66"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons67"), resources.GetObject("PNL_SizingButtonPanel.Buttons68"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons69"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons70"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons71"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons72"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons73"), System.Drawing.Image), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons74"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons75"), DevExpress.XtraBars.Docking2010.ImageLocation), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons76"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons77"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons78"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons79"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons80"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons81"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons82"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons83"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons84"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons85"), resources.GetObject("PNL_SizingButtonPanel.Buttons86"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons87"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons88"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons89"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons90"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons91"), System.Drawing.Image), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons92"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons93"), DevExpress.XtraBars.Docking2010.ImageLocation), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons94"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons95"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons96"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons97"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons98"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons99"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons100"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons101"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons102"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons103"), resources.GetObject("PNL_SizingButtonPanel.Buttons104"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons105"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons106"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons107"), Boolean))})
		Me.PNL_SizingButtonPanel.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
		Me.PNL_SizingButtonPanel.ForeColor = System.Drawing.SystemColors.ControlLightLight
		resources.ApplyResources(Me.PNL_SizingButtonPanel, "PNL_SizingButtonPanel")
		Me.PNL_SizingButtonPanel.Name = "PNL_SizingButtonPanel"
		Me.PNL_SizingButtonPanel.WrapButtons = True
		'
		'BTN_ButtonPanelLeft
		'
		Me.BTN_ButtonPanelLeft.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.BTN_ButtonPanelLeft, "BTN_ButtonPanelLeft")
		Me.BTN_ButtonPanelLeft.ForeColor = System.Drawing.Color.White
		Me.BTN_ButtonPanelLeft.Name = "BTN_ButtonPanelLeft"
		Me.BTN_ButtonPanelLeft.UseVisualStyleBackColor = False
		'
		'BTN_ButtonPanelRight
		'
		Me.BTN_ButtonPanelRight.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.BTN_ButtonPanelRight, "BTN_ButtonPanelRight")
		Me.BTN_ButtonPanelRight.ForeColor = System.Drawing.Color.White
		Me.BTN_ButtonPanelRight.Name = "BTN_ButtonPanelRight"
		Me.BTN_ButtonPanelRight.UseVisualStyleBackColor = False
		'
		'SizingConfigPanelForm
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.SplitContainerControl1)
		Me.Controls.Add(Me.PNL_SizingButtonControl)
		Me.Controls.Add(Me.SBR)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "SizingConfigPanelForm"
		Me.ShowIcon = False
    CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainerControl1.ResumeLayout(False)
    CType(Me.PNL_Description, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PNL_Description.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    CType(Me.SBR, System.ComponentModel.ISupportInitialize).EndInit()
    Me.PNL_SizingButtonControl.ResumeLayout(False)
    Me.SCL_SizingButtons.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
	Friend WithEvents PNL_SizingButtonControl As AFTPanel
	Friend WithEvents SCL_SizingButtons As DevExpress.XtraEditors.XtraScrollableControl
	Friend WithEvents PNL_SizingButtonPanel As DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel
	Friend WithEvents BTN_ButtonPanelLeft As System.Windows.Forms.Button
	Friend WithEvents BTN_ButtonPanelRight As System.Windows.Forms.Button
	Friend WithEvents PNL_Description As DevExpress.XtraEditors.GroupControl
	Private WithEvents TileGroup3 As DevExpress.XtraEditors.TileGroup
	Friend WithEvents LBL_DescriptionTextHTML As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents SBR As C1.Win.C1Ribbon.C1StatusBar
	Friend WithEvents SBR_Text As C1.Win.C1Ribbon.RibbonLabel
End Class
