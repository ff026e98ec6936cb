<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralOptionsForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents TIM_Timer As System.Windows.Forms.Timer
    Public WithEvents OPT_GeneralOptions_Option5 As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GeneralOptions_Option4 As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GeneralOptions_Option3 As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GeneralOptions_Option2 As System.Windows.Forms.RadioButton
    Public WithEvents OPT_GeneralOptions_Option1 As System.Windows.Forms.RadioButton
    Public WithEvents LBL_GeneralOptions As System.Windows.Forms.Label
    Friend WithEvents PNL_Options As AFTPanel
    Friend WithEvents PNL_Remember As System.Windows.Forms.Panel
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents CHK_RememberSelection As System.Windows.Forms.CheckBox
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents PNL_Buttons As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TIM_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.LBL_GeneralOptions = New System.Windows.Forms.Label()
        Me.PNL_Remember = New System.Windows.Forms.Panel()
        Me.CHK_RememberSelection = New System.Windows.Forms.CheckBox()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.PNL_Buttons = New System.Windows.Forms.Panel()
        Me.PNL_Options = New CodeBase.AFTPanel()
        Me.OPT_GeneralOptions_Option5 = New System.Windows.Forms.RadioButton()
        Me.OPT_GeneralOptions_Option4 = New System.Windows.Forms.RadioButton()
        Me.OPT_GeneralOptions_Option3 = New System.Windows.Forms.RadioButton()
        Me.OPT_GeneralOptions_Option2 = New System.Windows.Forms.RadioButton()
        Me.OPT_GeneralOptions_Option1 = New System.Windows.Forms.RadioButton()
        Me.PNL_Remember.SuspendLayout()
        Me.PNL_Buttons.SuspendLayout()
        Me.PNL_Options.SuspendLayout()
        Me.SuspendLayout()
        '
        'TIM_Timer
        '
        Me.TIM_Timer.Interval = 1
        '
        'LBL_GeneralOptions
        '
        Me.LBL_GeneralOptions.AutoSize = True
        Me.LBL_GeneralOptions.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GeneralOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GeneralOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GeneralOptions.Location = New System.Drawing.Point(10, 10)
        Me.LBL_GeneralOptions.MaximumSize = New System.Drawing.Size(383, 0)
        Me.LBL_GeneralOptions.Name = "LBL_GeneralOptions"
        Me.LBL_GeneralOptions.Padding = New System.Windows.Forms.Padding(0, 0, 0, 9)
        Me.LBL_GeneralOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GeneralOptions.Size = New System.Drawing.Size(105, 22)
        Me.LBL_GeneralOptions.TabIndex = 3
        Me.LBL_GeneralOptions.Text = "LBL_GeneralOptions"
        '
        'PNL_Remember
        '
        Me.PNL_Remember.Controls.Add(Me.CHK_RememberSelection)
        Me.PNL_Remember.Location = New System.Drawing.Point(10, 145)
        Me.PNL_Remember.Name = "PNL_Remember"
        Me.PNL_Remember.Size = New System.Drawing.Size(383, 35)
        Me.PNL_Remember.TabIndex = 13
        '
        'CHK_RememberSelection
        '
        Me.CHK_RememberSelection.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RememberSelection.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RememberSelection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RememberSelection.Location = New System.Drawing.Point(10, 10)
        Me.CHK_RememberSelection.Name = "CHK_RememberSelection"
        Me.CHK_RememberSelection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RememberSelection.Size = New System.Drawing.Size(353, 17)
        Me.CHK_RememberSelection.TabIndex = 14
        Me.CHK_RememberSelection.Text = "Remember My Selection and Don't Show This Again"
        Me.CHK_RememberSelection.UseVisualStyleBackColor = False
        Me.CHK_RememberSelection.Visible = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(240, 14)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Help.TabIndex = 13
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(144, 14)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Cancel.TabIndex = 12
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(48, 14)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 21)
        Me.BTN_OK.TabIndex = 11
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'PNL_Buttons
        '
        Me.PNL_Buttons.Controls.Add(Me.BTN_OK)
        Me.PNL_Buttons.Controls.Add(Me.BTN_Help)
        Me.PNL_Buttons.Controls.Add(Me.BTN_Cancel)
        Me.PNL_Buttons.Location = New System.Drawing.Point(10, 180)
        Me.PNL_Buttons.Name = "PNL_Buttons"
        Me.PNL_Buttons.Size = New System.Drawing.Size(383, 47)
        Me.PNL_Buttons.TabIndex = 17
        '
        'PNL_Options
        '
        Me.PNL_Options.AutoSize = True
        Me.PNL_Options.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PNL_Options.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_Options.BorderColorLight = System.Drawing.Color.Empty
        Me.PNL_Options.BorderShowLeft = False
        Me.PNL_Options.BorderShowRight = False
        Me.PNL_Options.Caption = ""
        Me.PNL_Options.Controls.Add(Me.OPT_GeneralOptions_Option5)
        Me.PNL_Options.Controls.Add(Me.OPT_GeneralOptions_Option4)
        Me.PNL_Options.Controls.Add(Me.OPT_GeneralOptions_Option3)
        Me.PNL_Options.Controls.Add(Me.OPT_GeneralOptions_Option2)
        Me.PNL_Options.Controls.Add(Me.OPT_GeneralOptions_Option1)
        Me.PNL_Options.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.DropShadow
        Me.PNL_Options.GradientAngle = 90.0!
        Me.PNL_Options.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_Options.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_Options.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_Options.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_Options.Location = New System.Drawing.Point(10, 32)
        Me.PNL_Options.MinimumSize = New System.Drawing.Size(383, 0)
        Me.PNL_Options.Name = "PNL_Options"
        Me.PNL_Options.Orientation = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.PNL_Options.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
        Me.PNL_Options.Size = New System.Drawing.Size(383, 113)
        Me.PNL_Options.TabIndex = 12
        Me.PNL_Options.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PNL_Options.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'OPT_GeneralOptions_Option5
        '
        Me.OPT_GeneralOptions_Option5.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GeneralOptions_Option5.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GeneralOptions_Option5.Dock = System.Windows.Forms.DockStyle.Top
        Me.OPT_GeneralOptions_Option5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GeneralOptions_Option5.Location = New System.Drawing.Point(10, 85)
        Me.OPT_GeneralOptions_Option5.Name = "OPT_GeneralOptions_Option5"
        Me.OPT_GeneralOptions_Option5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GeneralOptions_Option5.Size = New System.Drawing.Size(363, 19)
        Me.OPT_GeneralOptions_Option5.TabIndex = 8
        Me.OPT_GeneralOptions_Option5.TabStop = True
        Me.OPT_GeneralOptions_Option5.Tag = "4"
        Me.OPT_GeneralOptions_Option5.Text = "Option 5"
        Me.OPT_GeneralOptions_Option5.UseVisualStyleBackColor = False
        '
        'OPT_GeneralOptions_Option4
        '
        Me.OPT_GeneralOptions_Option4.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GeneralOptions_Option4.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GeneralOptions_Option4.Dock = System.Windows.Forms.DockStyle.Top
        Me.OPT_GeneralOptions_Option4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GeneralOptions_Option4.Location = New System.Drawing.Point(10, 66)
        Me.OPT_GeneralOptions_Option4.Name = "OPT_GeneralOptions_Option4"
        Me.OPT_GeneralOptions_Option4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GeneralOptions_Option4.Size = New System.Drawing.Size(363, 19)
        Me.OPT_GeneralOptions_Option4.TabIndex = 7
        Me.OPT_GeneralOptions_Option4.TabStop = True
        Me.OPT_GeneralOptions_Option4.Tag = "3"
        Me.OPT_GeneralOptions_Option4.Text = "Option 4"
        Me.OPT_GeneralOptions_Option4.UseVisualStyleBackColor = False
        '
        'OPT_GeneralOptions_Option3
        '
        Me.OPT_GeneralOptions_Option3.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GeneralOptions_Option3.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GeneralOptions_Option3.Dock = System.Windows.Forms.DockStyle.Top
        Me.OPT_GeneralOptions_Option3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GeneralOptions_Option3.Location = New System.Drawing.Point(10, 47)
        Me.OPT_GeneralOptions_Option3.Name = "OPT_GeneralOptions_Option3"
        Me.OPT_GeneralOptions_Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GeneralOptions_Option3.Size = New System.Drawing.Size(363, 19)
        Me.OPT_GeneralOptions_Option3.TabIndex = 6
        Me.OPT_GeneralOptions_Option3.TabStop = True
        Me.OPT_GeneralOptions_Option3.Tag = "2"
        Me.OPT_GeneralOptions_Option3.Text = "Option 3"
        Me.OPT_GeneralOptions_Option3.UseVisualStyleBackColor = False
        '
        'OPT_GeneralOptions_Option2
        '
        Me.OPT_GeneralOptions_Option2.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GeneralOptions_Option2.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GeneralOptions_Option2.Dock = System.Windows.Forms.DockStyle.Top
        Me.OPT_GeneralOptions_Option2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GeneralOptions_Option2.Location = New System.Drawing.Point(10, 28)
        Me.OPT_GeneralOptions_Option2.Name = "OPT_GeneralOptions_Option2"
        Me.OPT_GeneralOptions_Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GeneralOptions_Option2.Size = New System.Drawing.Size(363, 19)
        Me.OPT_GeneralOptions_Option2.TabIndex = 5
        Me.OPT_GeneralOptions_Option2.TabStop = True
        Me.OPT_GeneralOptions_Option2.Tag = "1"
        Me.OPT_GeneralOptions_Option2.Text = "Option 2"
        Me.OPT_GeneralOptions_Option2.UseVisualStyleBackColor = False
        '
        'OPT_GeneralOptions_Option1
        '
        Me.OPT_GeneralOptions_Option1.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GeneralOptions_Option1.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GeneralOptions_Option1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OPT_GeneralOptions_Option1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GeneralOptions_Option1.Location = New System.Drawing.Point(10, 9)
        Me.OPT_GeneralOptions_Option1.Name = "OPT_GeneralOptions_Option1"
        Me.OPT_GeneralOptions_Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GeneralOptions_Option1.Size = New System.Drawing.Size(363, 19)
        Me.OPT_GeneralOptions_Option1.TabIndex = 4
        Me.OPT_GeneralOptions_Option1.TabStop = True
        Me.OPT_GeneralOptions_Option1.Tag = "0"
        Me.OPT_GeneralOptions_Option1.Text = "Option 1"
        Me.OPT_GeneralOptions_Option1.UseVisualStyleBackColor = False
        '
        'GeneralOptionsForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(403, 238)
        Me.ControlBox = False
        Me.Controls.Add(Me.PNL_Buttons)
        Me.Controls.Add(Me.PNL_Remember)
        Me.Controls.Add(Me.PNL_Options)
        Me.Controls.Add(Me.LBL_GeneralOptions)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(409, 28)
        Me.Name = "GeneralOptionsForm"
        Me.Padding = New System.Windows.Forms.Padding(10, 10, 10, 0)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.PNL_Remember.ResumeLayout(False)
        Me.PNL_Buttons.ResumeLayout(False)
        Me.PNL_Options.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
