<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScaleWSForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        InitListControls(Me)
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
    Public WithEvents OPT_Action_Flip As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Action_Scale As System.Windows.Forms.RadioButton
    Public WithEvents IMG_Flip As System.Windows.Forms.PictureBox
    Public WithEvents IMG_ScaleAll As System.Windows.Forms.PictureBox
    Public WithEvents FRM_Action As System.Windows.Forms.GroupBox
    Public WithEvents CHK_Select As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Vert As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Horiz As System.Windows.Forms.CheckBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents IMG_ScaleVertical As System.Windows.Forms.PictureBox
    Public WithEvents IMG_ScaleHorizontal As System.Windows.Forms.PictureBox
    Public WithEvents IMG_FlipVertical As System.Windows.Forms.PictureBox
    Public WithEvents IMG_FlipHorizontal As System.Windows.Forms.PictureBox
    Public WithEvents LBL_Scale As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScaleWSForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_Action = New System.Windows.Forms.GroupBox()
        Me.OPT_Action_Flip = New System.Windows.Forms.RadioButton()
        Me.OPT_Action_Scale = New System.Windows.Forms.RadioButton()
        Me.IMG_Flip = New System.Windows.Forms.PictureBox()
        Me.IMG_ScaleAll = New System.Windows.Forms.PictureBox()
        Me.CHK_Select = New System.Windows.Forms.CheckBox()
        Me.CHK_Vert = New System.Windows.Forms.CheckBox()
        Me.CHK_Horiz = New System.Windows.Forms.CheckBox()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.IMG_ScaleVertical = New System.Windows.Forms.PictureBox()
        Me.IMG_ScaleHorizontal = New System.Windows.Forms.PictureBox()
        Me.IMG_FlipVertical = New System.Windows.Forms.PictureBox()
        Me.IMG_FlipHorizontal = New System.Windows.Forms.PictureBox()
        Me.LBL_Scale = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.FRM_Action.SuspendLayout()
        CType(Me.IMG_Flip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ScaleAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ScaleVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ScaleHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_FlipVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_FlipHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FRM_Action
        '
        Me.FRM_Action.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Action.Controls.Add(Me.OPT_Action_Flip)
        Me.FRM_Action.Controls.Add(Me.OPT_Action_Scale)
        Me.FRM_Action.Controls.Add(Me.IMG_Flip)
        Me.FRM_Action.Controls.Add(Me.IMG_ScaleAll)
        Me.FRM_Action.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Action.Location = New System.Drawing.Point(18, 11)
        Me.FRM_Action.Name = "FRM_Action"
        Me.FRM_Action.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Action.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Action.Size = New System.Drawing.Size(208, 69)
        Me.FRM_Action.TabIndex = 3
        Me.FRM_Action.TabStop = False
        Me.FRM_Action.Text = "Action"
        '
        'OPT_Action_Flip
        '
        Me.OPT_Action_Flip.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Action_Flip.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Action_Flip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Action_Flip.Location = New System.Drawing.Point(13, 16)
        Me.OPT_Action_Flip.Name = "OPT_Action_Flip"
        Me.OPT_Action_Flip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Action_Flip.Size = New System.Drawing.Size(99, 22)
        Me.OPT_Action_Flip.TabIndex = 5
        Me.OPT_Action_Flip.Tag = "1"
        Me.OPT_Action_Flip.Text = "&Flip Workspace"
        Me.OPT_Action_Flip.UseVisualStyleBackColor = False
        '
        'OPT_Action_Scale
        '
        Me.OPT_Action_Scale.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Action_Scale.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Action_Scale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Action_Scale.Location = New System.Drawing.Point(13, 38)
        Me.OPT_Action_Scale.Name = "OPT_Action_Scale"
        Me.OPT_Action_Scale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Action_Scale.Size = New System.Drawing.Size(112, 22)
        Me.OPT_Action_Scale.TabIndex = 4
        Me.OPT_Action_Scale.Tag = "0"
        Me.OPT_Action_Scale.Text = "&Scale Workspace"
        Me.OPT_Action_Scale.UseVisualStyleBackColor = False
        '
        'IMG_Flip
        '
        Me.IMG_Flip.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Flip.Image = CType(resources.GetObject("IMG_Flip.Image"), System.Drawing.Image)
        Me.IMG_Flip.Location = New System.Drawing.Point(125, 18)
        Me.IMG_Flip.Name = "IMG_Flip"
        Me.IMG_Flip.Size = New System.Drawing.Size(16, 16)
        Me.IMG_Flip.TabIndex = 6
        Me.IMG_Flip.TabStop = False
        '
        'IMG_ScaleAll
        '
        Me.IMG_ScaleAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ScaleAll.Image = CType(resources.GetObject("IMG_ScaleAll.Image"), System.Drawing.Image)
        Me.IMG_ScaleAll.Location = New System.Drawing.Point(125, 40)
        Me.IMG_ScaleAll.Name = "IMG_ScaleAll"
        Me.IMG_ScaleAll.Size = New System.Drawing.Size(16, 16)
        Me.IMG_ScaleAll.TabIndex = 7
        Me.IMG_ScaleAll.TabStop = False
        '
        'CHK_Select
        '
        Me.CHK_Select.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Select.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Select.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Select.Location = New System.Drawing.Point(31, 86)
        Me.CHK_Select.Name = "CHK_Select"
        Me.CHK_Select.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Select.Size = New System.Drawing.Size(195, 23)
        Me.CHK_Select.TabIndex = 6
        Me.CHK_Select.Text = "Scale/Flip Selected O&bjects Only "
        Me.CHK_Select.UseVisualStyleBackColor = False
        '
        'CHK_Vert
        '
        Me.CHK_Vert.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Vert.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Vert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Vert.Location = New System.Drawing.Point(31, 139)
        Me.CHK_Vert.Name = "CHK_Vert"
        Me.CHK_Vert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Vert.Size = New System.Drawing.Size(104, 22)
        Me.CHK_Vert.TabIndex = 8
        Me.CHK_Vert.Text = "Scale &Vertical"
        Me.CHK_Vert.UseVisualStyleBackColor = False
        '
        'CHK_Horiz
        '
        Me.CHK_Horiz.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Horiz.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Horiz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Horiz.Location = New System.Drawing.Point(31, 118)
        Me.CHK_Horiz.Name = "CHK_Horiz"
        Me.CHK_Horiz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Horiz.Size = New System.Drawing.Size(112, 17)
        Me.CHK_Horiz.TabIndex = 7
        Me.CHK_Horiz.Text = "Scale Hori&zontal"
        Me.CHK_Horiz.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(269, 84)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(269, 45)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "&Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(269, 16)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'IMG_ScaleVertical
        '
        Me.IMG_ScaleVertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ScaleVertical.Image = CType(resources.GetObject("IMG_ScaleVertical.Image"), System.Drawing.Image)
        Me.IMG_ScaleVertical.Location = New System.Drawing.Point(141, 139)
        Me.IMG_ScaleVertical.Name = "IMG_ScaleVertical"
        Me.IMG_ScaleVertical.Size = New System.Drawing.Size(16, 16)
        Me.IMG_ScaleVertical.TabIndex = 11
        Me.IMG_ScaleVertical.TabStop = False
        '
        'IMG_ScaleHorizontal
        '
        Me.IMG_ScaleHorizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ScaleHorizontal.Image = CType(resources.GetObject("IMG_ScaleHorizontal.Image"), System.Drawing.Image)
        Me.IMG_ScaleHorizontal.Location = New System.Drawing.Point(141, 118)
        Me.IMG_ScaleHorizontal.Name = "IMG_ScaleHorizontal"
        Me.IMG_ScaleHorizontal.Size = New System.Drawing.Size(16, 16)
        Me.IMG_ScaleHorizontal.TabIndex = 12
        Me.IMG_ScaleHorizontal.TabStop = False
        '
        'IMG_FlipVertical
        '
        Me.IMG_FlipVertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_FlipVertical.Image = CType(resources.GetObject("IMG_FlipVertical.Image"), System.Drawing.Image)
        Me.IMG_FlipVertical.Location = New System.Drawing.Point(141, 139)
        Me.IMG_FlipVertical.Name = "IMG_FlipVertical"
        Me.IMG_FlipVertical.Size = New System.Drawing.Size(16, 16)
        Me.IMG_FlipVertical.TabIndex = 13
        Me.IMG_FlipVertical.TabStop = False
        '
        'IMG_FlipHorizontal
        '
        Me.IMG_FlipHorizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_FlipHorizontal.Image = CType(resources.GetObject("IMG_FlipHorizontal.Image"), System.Drawing.Image)
        Me.IMG_FlipHorizontal.Location = New System.Drawing.Point(141, 118)
        Me.IMG_FlipHorizontal.Name = "IMG_FlipHorizontal"
        Me.IMG_FlipHorizontal.Size = New System.Drawing.Size(16, 16)
        Me.IMG_FlipHorizontal.TabIndex = 14
        Me.IMG_FlipHorizontal.TabStop = False
        '
        'LBL_Scale
        '
        Me.LBL_Scale.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Scale.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Scale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Scale.Location = New System.Drawing.Point(12, 170)
        Me.LBL_Scale.Name = "LBL_Scale"
        Me.LBL_Scale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Scale.Size = New System.Drawing.Size(97, 17)
        Me.LBL_Scale.TabIndex = 9
        Me.LBL_Scale.Text = "Scale Facto&r (%):"
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.LargeChange = 50
        Me.TrackBar1.Location = New System.Drawing.Point(104, 167)
        Me.TrackBar1.Maximum = 200
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(159, 31)
        Me.TrackBar1.SmallChange = 5
        Me.TrackBar1.TabIndex = 15
        Me.TrackBar1.TickFrequency = 50
        Me.TrackBar1.Value = 100
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.Location = New System.Drawing.Point(269, 167)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox1.TabIndex = 16
        Me.TextBox1.Text = "100"
        '
        'ScaleWSForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(368, 210)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.FRM_Action)
        Me.Controls.Add(Me.CHK_Select)
        Me.Controls.Add(Me.CHK_Vert)
        Me.Controls.Add(Me.CHK_Horiz)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.IMG_ScaleVertical)
        Me.Controls.Add(Me.IMG_ScaleHorizontal)
        Me.Controls.Add(Me.IMG_FlipVertical)
        Me.Controls.Add(Me.IMG_FlipHorizontal)
        Me.Controls.Add(Me.LBL_Scale)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(178, 225)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScaleWSForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scale/Flip Workspace"
        Me.FRM_Action.ResumeLayout(False)
        CType(Me.IMG_Flip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ScaleAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ScaleVertical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ScaleHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_FlipVertical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_FlipHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
#End Region
End Class
