<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisualForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents SLD_TimeStep As System.Windows.Forms.TrackBar
    Public WithEvents LBL_TimeStep As System.Windows.Forms.Label
    Public WithEvents PIC_TimeStep As System.Windows.Forms.Panel
    Public WithEvents LBL_Directions As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisualForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LBL_TimeStep = New System.Windows.Forms.Label
        Me.BTN_TimeStep_ToEnd = New System.Windows.Forms.Button
        Me.BTN_TimeStep_ForwardOne = New System.Windows.Forms.Button
        Me.BTN_TimeStep_ToBeginning = New System.Windows.Forms.Button
        Me.BTN_TimeStep_BackOne = New System.Windows.Forms.Button
        Me.PIC_TimeStep = New System.Windows.Forms.Panel
        Me.SLD_TimeStep = New System.Windows.Forms.TrackBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LBL_Directions = New System.Windows.Forms.Label
        Me.DiagramVR = New AFTDiagram
        Me.AftPanel1 = New AFTPanel
        Me.SBR = New C1.Win.C1Ribbon.C1StatusBar
        Me.SBR_Text = New C1.Win.C1Ribbon.RibbonLabel
        Me.BTN_AlertText = New C1.Win.C1Ribbon.RibbonButton
        Me.AlertTextSeparator = New C1.Win.C1Ribbon.RibbonSeparator
        Me.tb_ZoomFit = New C1.Win.C1Ribbon.RibbonButton
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.tb_Zoom100 = New C1.Win.C1Ribbon.RibbonButton
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator
        Me.tb_ZoomGlobalTrack = New C1.Win.C1Ribbon.RibbonTrackBar
        Me.AftLabelPoweredBy1 = New AFTLabelPoweredBy
        Me.PIC_TimeStep.SuspendLayout()
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.AftPanel1.SuspendLayout()
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBL_TimeStep
        '
        Me.LBL_TimeStep.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TimeStep.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TimeStep.Dock = System.Windows.Forms.DockStyle.Left
        Me.LBL_TimeStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TimeStep.Location = New System.Drawing.Point(4, 4)
        Me.LBL_TimeStep.Name = "LBL_TimeStep"
        Me.LBL_TimeStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TimeStep.Size = New System.Drawing.Size(104, 29)
        Me.LBL_TimeStep.TabIndex = 15
        Me.LBL_TimeStep.Text = "Time: "
        Me.LBL_TimeStep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LBL_TimeStep, "Time (in seconds) of Currently Displayed Visual Report")
        '
        'BTN_TimeStep_ToEnd
        '
        Me.BTN_TimeStep_ToEnd.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_TimeStep_ToEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_TimeStep_ToEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_TimeStep_ToEnd.Image = My.Resources.Resources.aft16_control_end_blue
        Me.BTN_TimeStep_ToEnd.Location = New System.Drawing.Point(57, 5)
        Me.BTN_TimeStep_ToEnd.Name = "BTN_TimeStep_ToEnd"
        Me.BTN_TimeStep_ToEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_ToEnd.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_ToEnd.TabIndex = 44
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
        Me.BTN_TimeStep_ForwardOne.Location = New System.Drawing.Point(39, 5)
        Me.BTN_TimeStep_ForwardOne.Name = "BTN_TimeStep_ForwardOne"
        Me.BTN_TimeStep_ForwardOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_ForwardOne.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_ForwardOne.TabIndex = 43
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
        Me.BTN_TimeStep_ToBeginning.Location = New System.Drawing.Point(3, 5)
        Me.BTN_TimeStep_ToBeginning.Name = "BTN_TimeStep_ToBeginning"
        Me.BTN_TimeStep_ToBeginning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_ToBeginning.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_ToBeginning.TabIndex = 41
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
        Me.BTN_TimeStep_BackOne.Location = New System.Drawing.Point(21, 5)
        Me.BTN_TimeStep_BackOne.Name = "BTN_TimeStep_BackOne"
        Me.BTN_TimeStep_BackOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_TimeStep_BackOne.Size = New System.Drawing.Size(18, 19)
        Me.BTN_TimeStep_BackOne.TabIndex = 42
        Me.BTN_TimeStep_BackOne.Tag = "1"
        Me.BTN_TimeStep_BackOne.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_TimeStep_BackOne, "Displays Output At Previous Time Step")
        Me.BTN_TimeStep_BackOne.UseVisualStyleBackColor = False
        '
        'PIC_TimeStep
        '
        Me.PIC_TimeStep.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TimeStep.Controls.Add(Me.SLD_TimeStep)
        Me.PIC_TimeStep.Controls.Add(Me.Panel1)
        Me.PIC_TimeStep.Controls.Add(Me.LBL_TimeStep)
        Me.PIC_TimeStep.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TimeStep.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PIC_TimeStep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TimeStep.Location = New System.Drawing.Point(0, 361)
        Me.PIC_TimeStep.Name = "PIC_TimeStep"
        Me.PIC_TimeStep.Padding = New System.Windows.Forms.Padding(4)
        Me.PIC_TimeStep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TimeStep.Size = New System.Drawing.Size(903, 37)
        Me.PIC_TimeStep.TabIndex = 9
        Me.PIC_TimeStep.TabStop = True
        Me.PIC_TimeStep.Visible = False
        '
        'SLD_TimeStep
        '
        Me.SLD_TimeStep.AutoSize = False
        Me.SLD_TimeStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SLD_TimeStep.Location = New System.Drawing.Point(190, 4)
        Me.SLD_TimeStep.Name = "SLD_TimeStep"
        Me.SLD_TimeStep.Size = New System.Drawing.Size(709, 29)
        Me.SLD_TimeStep.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BTN_TimeStep_BackOne)
        Me.Panel1.Controls.Add(Me.BTN_TimeStep_ToEnd)
        Me.Panel1.Controls.Add(Me.BTN_TimeStep_ToBeginning)
        Me.Panel1.Controls.Add(Me.BTN_TimeStep_ForwardOne)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(108, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(82, 29)
        Me.Panel1.TabIndex = 45
        '
        'LBL_Directions
        '
        Me.LBL_Directions.BackColor = System.Drawing.Color.White
        Me.LBL_Directions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Directions.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Directions.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Directions.Location = New System.Drawing.Point(0, 1)
        Me.LBL_Directions.Name = "LBL_Directions"
        Me.LBL_Directions.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
        Me.LBL_Directions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Directions.Size = New System.Drawing.Size(903, 50)
        Me.LBL_Directions.TabIndex = 5
        Me.LBL_Directions.Text = "To make selections open Visual Report Control from the Tools menu or toolbar"
        '
        'DiagramVR
        '
        Me.DiagramVR.RENVEVIALastSelection = Nothing
        Me.DiagramVR.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.line
        Me.DiagramVR.AllowCopy = False
        Me.DiagramVR.AllowDragOut = False
        Me.DiagramVR.ArrowMoveLarge = 10.0!
        Me.DiagramVR.ArrowMoveSmall = 1.0!
        Me.DiagramVR.BackColor = System.Drawing.Color.White
        Me.DiagramVR.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DiagramVR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DiagramVR.ContextClickSingleSelection = False
        Me.DiagramVR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramVR.DragsRealtime = True
        Me.DiagramVR.ExternalDragDropsOnEnter = True
        Me.DiagramVR.GridCellSizeHeight = 32.0!
        Me.DiagramVR.GridCellSizeWidth = 32.0!
        Me.DiagramVR.GridMajorLineColor = System.Drawing.Color.LightGray
        Me.DiagramVR.GridMajorLineFrequency = New System.Drawing.Size(2, 2)
        Me.DiagramVR.GridMajorLineWidth = 2.0!
        Me.DiagramVR.GridOriginRelative = True
        Me.DiagramVR.GridSnapDrag = Northwoods.Go.GoViewSnapStyle.After
        Me.DiagramVR.GridSnapResize = Northwoods.Go.GoViewSnapStyle.After
        Me.DiagramVR.GridStyle = Northwoods.Go.GoViewGridStyle.Line
        Me.DiagramVR.GridUnboundedSpots = 0
        Me.DiagramVR.LastDocPosition = CType(resources.GetObject("DiagramVR.LastDocPosition"), System.Drawing.PointF)
        Me.DiagramVR.LastDocScale = 1.0!
        Me.DiagramVR.Location = New System.Drawing.Point(0, 51)
        Me.DiagramVR.Name = "DiagramVR"
        Me.DiagramVR.NoFocusSelectionColor = System.Drawing.Color.Red
        Me.DiagramVR.PaintGreekScale = 0.25!
        Me.DiagramVR.PaintNothingScale = 0.1!
        Me.DiagramVR.PortGravity = 16.0!
        Me.DiagramVR.PrimarySelectionColor = System.Drawing.Color.Red
        Me.DiagramVR.PrintScale = 1.0!
        Me.DiagramVR.PrintsViewObjects = True
        Me.DiagramVR.SecondarySelectionColor = System.Drawing.Color.Red
        Me.DiagramVR.ShadowColor = System.Drawing.Color.White
        Me.DiagramVR.ShowsNegativeCoordinates = False
        Me.DiagramVR.Size = New System.Drawing.Size(903, 310)
        Me.DiagramVR.TabIndex = 20
        Me.DiagramVR.Text = "DiagramVR"
        '
        'AftPanel1
        '
        Me.AftPanel1.BorderColorDark = System.Drawing.Color.Empty
        Me.AftPanel1.BorderColorLight = System.Drawing.SystemColors.Window
        Me.AftPanel1.BorderColorShowDarkOnly = True
        Me.AftPanel1.BorderShowBottom = False
        Me.AftPanel1.BorderShowLeft = False
        Me.AftPanel1.BorderShowRight = False
        Me.AftPanel1.Caption = ""
        Me.AftPanel1.Controls.Add(Me.DiagramVR)
        Me.AftPanel1.Controls.Add(Me.LBL_Directions)
        Me.AftPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AftPanel1.FrameStyle = AFTPanel.FrameStyleEnum.PictureFrame
        Me.AftPanel1.GradientAngle = 90.0!
        Me.AftPanel1.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.AftPanel1.Location = New System.Drawing.Point(0, 0)
        Me.AftPanel1.Name = "AftPanel1"
        Me.AftPanel1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.AftPanel1.Size = New System.Drawing.Size(903, 361)
        Me.AftPanel1.TabIndex = 16
        Me.AftPanel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SBR
        '
        Me.SBR.LeftPaneItems.Add(Me.SBR_Text)
        Me.SBR.Location = New System.Drawing.Point(0, 398)
        Me.SBR.Name = "SBR"
        Me.SBR.RightPaneItems.Add(Me.AftLabelPoweredBy1)
        Me.SBR.RightPaneItems.Add(Me.BTN_AlertText)
        Me.SBR.RightPaneItems.Add(Me.AlertTextSeparator)
        Me.SBR.RightPaneItems.Add(Me.tb_ZoomFit)
        Me.SBR.RightPaneItems.Add(Me.RibbonSeparator2)
        Me.SBR.RightPaneItems.Add(Me.tb_Zoom100)
        Me.SBR.RightPaneItems.Add(Me.RibbonSeparator1)
        Me.SBR.RightPaneItems.Add(Me.tb_ZoomGlobalTrack)
        Me.SBR.Size = New System.Drawing.Size(903, 22)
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
        'tb_ZoomFit
        '
        Me.tb_ZoomFit.Name = "tb_ZoomFit"
        Me.tb_ZoomFit.SmallImage = My.Resources.Resources.aft16_View_Fit_To_Window
        Me.tb_ZoomFit.ToolTip = "Zoom To Fit"
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'tb_Zoom100
        '
        Me.tb_Zoom100.Name = "tb_Zoom100"
        Me.tb_Zoom100.SmallImage = My.Resources.Resources.aft16_Zoom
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
        'AftLabelPoweredBy1
        '
        Me.AftLabelPoweredBy1.BackColor = System.Drawing.Color.White
        Me.AftLabelPoweredBy1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AftLabelPoweredBy1.Name = "AftLabelPoweredBy1"
        Me.AftLabelPoweredBy1.Width = 150
        '
        'VisualForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(903, 420)
        Me.Controls.Add(Me.AftPanel1)
        Me.Controls.Add(Me.PIC_TimeStep)
        Me.Controls.Add(Me.SBR)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(155, 147)
        Me.Name = "VisualForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "5"
        Me.Text = "Visual Report"
        Me.PIC_TimeStep.ResumeLayout(False)
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.AftPanel1.ResumeLayout(False)
        CType(Me.SBR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DiagramVR As AFTDiagram
    Friend WithEvents AftPanel1 As CodeBase.AFTPanel
    Friend WithEvents SBR As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents SBR_Text As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents tb_ZoomFit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents tb_Zoom100 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents tb_ZoomGlobalTrack As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents RibbonSeparator2 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents BTN_TimeStep_BackOne As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_ToEnd As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_ToBeginning As System.Windows.Forms.Button
    Public WithEvents BTN_TimeStep_ForwardOne As System.Windows.Forms.Button
    Friend WithEvents AlertTextSeparator As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents BTN_AlertText As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents AftLabelPoweredBy1 As CodeBase.AFTLabelPoweredBy
End Class
