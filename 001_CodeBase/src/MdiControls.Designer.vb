<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIControls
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIControls))
        Me.rbOverview = New C1.Win.C1Ribbon.RibbonToggleButton
        Me.rbModuleSelect = New C1.Win.C1Ribbon.RibbonButton
        Me.RibbonSeparator6 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.SB_ModelReady = New C1.Win.C1Ribbon.RibbonMenu
        Me.lblChecklist = New C1.Win.C1Ribbon.RibbonLabel
        Me.bOptimization = New C1.Win.C1Ribbon.RibbonButton
        Me.bSolution = New C1.Win.C1Ribbon.RibbonButton
        Me.bSystem = New C1.Win.C1Ribbon.RibbonButton
        Me.bPJ = New C1.Win.C1Ribbon.RibbonButton
        Me.bCost = New C1.Win.C1Ribbon.RibbonButton
        Me.bGSCSettings = New C1.Win.C1Ribbon.RibbonButton
        Me.bSection = New C1.Win.C1Ribbon.RibbonButton
        Me.bTransient = New C1.Win.C1Ribbon.RibbonButton
        Me.rbCheckList = New C1.Win.C1Ribbon.RibbonToggleButton
        Me.SBR1 = New C1.Win.C1Ribbon.C1StatusBar
        Me.RibbonLabel1 = New C1.Win.C1Ribbon.RibbonLabel
        Me.SBR_Text = New C1.Win.C1Ribbon.RibbonLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.MdiControlsGraph1 = New CodeBase.MdiControlsGraph
        Me.tabTop = New DevExpress.XtraTab.XtraTabControl
        Me.tbScenario = New DevExpress.XtraTab.XtraTabPage
        Me.tbProperties = New DevExpress.XtraTab.XtraTabPage
        Me.tbGraphList = New DevExpress.XtraTab.XtraTabPage
        Me.tbTransientObject = New DevExpress.XtraTab.XtraTabPage
        Me.tbLayers = New DevExpress.XtraTab.XtraTabPage
        Me.tbRenumber = New DevExpress.XtraTab.XtraTabPage
        Me.tabBottom = New DevExpress.XtraTab.XtraTabControl
        Me.tbOverview = New DevExpress.XtraTab.XtraTabPage
        Me.tbChecklist = New DevExpress.XtraTab.XtraTabPage
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.pnlTop = New CodeBase.AFTPanel
        Me.pnlBottom = New CodeBase.AFTPanel
        CType(Me.SBR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTop.SuspendLayout()
        Me.tbGraphList.SuspendLayout()
        CType(Me.tabBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBottom.SuspendLayout()
        Me.tbChecklist.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbOverview
        '
        Me.rbOverview.Name = "rbOverview"
        Me.rbOverview.SmallImage = My.Resources.Resources.aft16_Window_Details
        Me.rbOverview.ToolTip = "Workspace Overview Map"
        '
        'rbModuleSelect
        '
        Me.rbModuleSelect.LargeImage = CType(resources.GetObject("rbModuleSelect.LargeImage"), System.Drawing.Image)
        Me.rbModuleSelect.Name = "rbModuleSelect"
        Me.rbModuleSelect.ToolTip = "Modules"
        '
        'RibbonSeparator6
        '
        Me.RibbonSeparator6.Name = "RibbonSeparator6"
        '
        'SB_ModelReady
        '
        Me.SB_ModelReady.Items.Add(Me.lblChecklist)
        Me.SB_ModelReady.Items.Add(Me.bOptimization)
        Me.SB_ModelReady.Items.Add(Me.bSolution)
        Me.SB_ModelReady.Items.Add(Me.bSystem)
        Me.SB_ModelReady.Items.Add(Me.bPJ)
        Me.SB_ModelReady.Items.Add(Me.bCost)
        Me.SB_ModelReady.Items.Add(Me.bGSCSettings)
        Me.SB_ModelReady.Items.Add(Me.bSection)
        Me.SB_ModelReady.Items.Add(Me.bTransient)
        Me.SB_ModelReady.Name = "SB_ModelReady"
        Me.SB_ModelReady.SmallImage = My.Resources.Resources.aft16_Sign_Red
        Me.SB_ModelReady.Visible = False
        '
        'lblChecklist
        '
        Me.lblChecklist.Name = "lblChecklist"
        Me.lblChecklist.Text = "Model Checklist"
        '
        'bOptimization
        '
        Me.bOptimization.Name = "bOptimization"
        Me.bOptimization.SmallImage = CType(resources.GetObject("bOptimization.SmallImage"), System.Drawing.Image)
        Me.bOptimization.Text = "Button"
        '
        'bSolution
        '
        Me.bSolution.Name = "bSolution"
        Me.bSolution.SmallImage = CType(resources.GetObject("bSolution.SmallImage"), System.Drawing.Image)
        Me.bSolution.Text = "Button"
        '
        'bSystem
        '
        Me.bSystem.Name = "bSystem"
        Me.bSystem.SmallImage = CType(resources.GetObject("bSystem.SmallImage"), System.Drawing.Image)
        Me.bSystem.Text = "Button"
        '
        'bPJ
        '
        Me.bPJ.Name = "bPJ"
        Me.bPJ.SmallImage = CType(resources.GetObject("bPJ.SmallImage"), System.Drawing.Image)
        Me.bPJ.Text = "Button"
        '
        'bCost
        '
        Me.bCost.Name = "bCost"
        Me.bCost.SmallImage = CType(resources.GetObject("bCost.SmallImage"), System.Drawing.Image)
        Me.bCost.Text = "Button"
        '
        'bGSCSettings
        '
        Me.bGSCSettings.Name = "bGSCSettings"
        Me.bGSCSettings.SmallImage = CType(resources.GetObject("bGSCSettings.SmallImage"), System.Drawing.Image)
        Me.bGSCSettings.Text = "Button"
        '
        'bSection
        '
        Me.bSection.Name = "bSection"
        Me.bSection.SmallImage = CType(resources.GetObject("bSection.SmallImage"), System.Drawing.Image)
        Me.bSection.Text = "Button"
        '
        'bTransient
        '
        Me.bTransient.Name = "bTransient"
        Me.bTransient.SmallImage = CType(resources.GetObject("bTransient.SmallImage"), System.Drawing.Image)
        Me.bTransient.Text = "Button"
        '
        'rbCheckList
        '
        Me.rbCheckList.Name = "rbCheckList"
        Me.rbCheckList.SmallImage = CType(resources.GetObject("rbCheckList.SmallImage"), System.Drawing.Image)
        Me.rbCheckList.ToolTip = "Status/Checklist"
        '
        'SBR1
        '
        Me.SBR1.LeftPaneItems.Add(Me.rbOverview)
        Me.SBR1.Location = New System.Drawing.Point(0, 590)
        Me.SBR1.Name = "SBR1"
        Me.SBR1.RightPaneItems.Add(Me.rbModuleSelect)
        Me.SBR1.RightPaneItems.Add(Me.RibbonSeparator6)
        Me.SBR1.RightPaneItems.Add(Me.SB_ModelReady)
        Me.SBR1.RightPaneItems.Add(Me.rbCheckList)
        Me.SBR1.RightPaneItems.Add(Me.RibbonLabel1)
        Me.SBR1.Size = New System.Drawing.Size(508, 22)
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.MaxTextWidth = 10
        Me.RibbonLabel1.MinTextWidth = 10
        Me.RibbonLabel1.Name = "RibbonLabel1"
        '
        'SBR_Text
        '
        Me.SBR_Text.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SBR_Text.Name = "SBR_Text"
        Me.SBR_Text.Text = "Status"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(492, 2)
        Me.Label1.TabIndex = 27
        '
        'MdiControlsGraph1
        '
        Me.MdiControlsGraph1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MdiControlsGraph1.Location = New System.Drawing.Point(0, 0)
        Me.MdiControlsGraph1.Margin = New System.Windows.Forms.Padding(4)
        Me.MdiControlsGraph1.Name = "MdiControlsGraph1"
        Me.MdiControlsGraph1.Size = New System.Drawing.Size(502, 399)
        Me.MdiControlsGraph1.TabIndex = 1
        '
        'tabTop
        '
        Me.tabTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabTop.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.tabTop.Location = New System.Drawing.Point(0, 0)
        Me.tabTop.Name = "tabTop"
        Me.tabTop.SelectedTabPage = Me.tbScenario
        Me.tabTop.Size = New System.Drawing.Size(508, 430)
        Me.tabTop.TabIndex = 29
        Me.tabTop.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tbScenario, Me.tbProperties, Me.tbGraphList, Me.tbTransientObject, Me.tbRenumber, Me.tbLayers})
        '
        'tbScenario
        '
        Me.tbScenario.Image = My.Resources.Resources.aft16_chart_organisation
        Me.tbScenario.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tbScenario.Name = "tbScenario"
        Me.tbScenario.Size = New System.Drawing.Size(502, 399)
        Me.tbScenario.Text = "Scenario"
        '
        'tbProperties
        '
        Me.tbProperties.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tbProperties.Name = "tbProperties"
        Me.tbProperties.Size = New System.Drawing.Size(502, 399)
        Me.tbProperties.Text = "Properties"
        '
        'tbGraphList
        '
        Me.tbGraphList.Controls.Add(Me.MdiControlsGraph1)
        Me.tbGraphList.Image = My.Resources.Resources.aft16_chartcontrol
        Me.tbGraphList.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tbGraphList.Name = "tbGraphList"
        Me.tbGraphList.Size = New System.Drawing.Size(502, 399)
        Me.tbGraphList.Text = "Graph Control"
        '
        'tbRenumber
        '
        Me.tbRenumber.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tbRenumber.Name = "tbRenumber"
        Me.tbRenumber.Size = New System.Drawing.Size(502, 399)
        Me.tbRenumber.Text = "Renumber"
        '
        'tbTransientObject
        '
        Me.tbTransientObject.Name = "tbTransientObject"
        Me.tbTransientObject.PageVisible = False
        Me.tbTransientObject.Size = New System.Drawing.Size(502, 399)
        Me.tbTransientObject.Text = "Transient Visualizations"
        '
        'tbLayers
        '
        Me.tbLayers.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tbLayers.Name = "tbLayers"
        Me.tbLayers.Size = New System.Drawing.Size(502, 399)
        Me.tbLayers.Text = "Workspace Layers"
        '
        'tabBottom
        '
        Me.tabBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabBottom.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.tabBottom.Location = New System.Drawing.Point(0, 0)
        Me.tabBottom.Name = "tabBottom"
        Me.tabBottom.SelectedTabPage = Me.tbOverview
        Me.tabBottom.Size = New System.Drawing.Size(508, 153)
        Me.tabBottom.TabIndex = 31
        Me.tabBottom.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tbOverview, Me.tbChecklist})
        '
        'tbOverview
        '
        Me.tbOverview.Image = My.Resources.Resources.aft16_chart_organisation
        Me.tbOverview.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tbOverview.Name = "tbOverview"
        Me.tbOverview.Size = New System.Drawing.Size(502, 122)
        Me.tbOverview.Text = "Overview"
        '
        'tbChecklist
        '
        Me.tbChecklist.Controls.Add(Me.GroupControl1)
        Me.tbChecklist.Image = My.Resources.Resources.aft16_Check_Blue
        Me.tbChecklist.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tbChecklist.Name = "tbChecklist"
        Me.tbChecklist.Size = New System.Drawing.Size(502, 122)
        Me.tbChecklist.Text = "Check List"
        '
        'GroupControl1
        '
        Me.GroupControl1.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupControl1.AppearanceCaption.ForeColor = System.Drawing.Color.DimGray
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.AppearanceCaption.Options.UseForeColor = True
        Me.GroupControl1.Location = New System.Drawing.Point(14, 11)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(331, 100)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Check List"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlTop)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlBottom)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Size = New System.Drawing.Size(508, 590)
        Me.SplitContainer1.SplitterDistance = 431
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 33
        '
        'pnlTop
        '
        Me.pnlTop.BorderColorDark = System.Drawing.Color.DarkGray
        Me.pnlTop.BorderColorLight = System.Drawing.SystemColors.Window
        Me.pnlTop.BorderColorShowDarkOnly = True
        Me.pnlTop.BorderShowLeft = False
        Me.pnlTop.BorderShowRight = False
        Me.pnlTop.BorderShowTop = False
        Me.pnlTop.Caption = ""
        Me.pnlTop.Controls.Add(Me.tabTop)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.PictureFrame
        Me.pnlTop.GradientAngle = 90.0!
        Me.pnlTop.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.pnlTop.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.pnlTop.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.pnlTop.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.pnlTop.Size = New System.Drawing.Size(508, 431)
        Me.pnlTop.TabIndex = 30
        Me.pnlTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlBottom
        '
        Me.pnlBottom.BorderColorDark = System.Drawing.Color.DarkGray
        Me.pnlBottom.BorderColorLight = System.Drawing.SystemColors.Window
        Me.pnlBottom.BorderShowBottom = False
        Me.pnlBottom.BorderShowLeft = False
        Me.pnlBottom.BorderShowRight = False
        Me.pnlBottom.BorderShowTop = False
        Me.pnlBottom.Caption = ""
        Me.pnlBottom.Controls.Add(Me.tabBottom)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.PictureFrame
        Me.pnlBottom.GradientAngle = 90.0!
        Me.pnlBottom.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.pnlBottom.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.pnlBottom.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.pnlBottom.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.pnlBottom.Location = New System.Drawing.Point(0, 0)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(508, 153)
        Me.pnlBottom.TabIndex = 32
        Me.pnlBottom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MDIControls
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(508, 612)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.SBR1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "MDIControls"
        Me.Text = "MDIControls"
        CType(Me.SBR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTop.ResumeLayout(False)
        Me.tbGraphList.ResumeLayout(False)
        CType(Me.tabBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBottom.ResumeLayout(False)
        Me.tbChecklist.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbOverview As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbModuleSelect As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator6 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents SB_ModelReady As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents lblChecklist As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents bOptimization As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents bSolution As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents bSystem As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents bPJ As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents bCost As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents bGSCSettings As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents bSection As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents bTransient As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbCheckList As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents SBR1 As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents SBR_Text As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MdiControlsGraph1 As CodeBase.MdiControlsGraph
    Friend WithEvents tabTop As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tbScenario As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbProperties As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbGraphList As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbTransientObject As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbLayers As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbRenumber As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents RibbonLabel1 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents tabBottom As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tbOverview As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tbChecklist As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlBottom As CodeBase.AFTPanel
    Friend WithEvents pnlTop As CodeBase.AFTPanel
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
End Class
