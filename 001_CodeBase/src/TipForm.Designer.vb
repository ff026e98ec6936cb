<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class TipForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents chkLoadTipsAtStartup As System.Windows.Forms.CheckBox
	Public WithEvents cmdNextTip As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblTipText As System.Windows.Forms.Label
	Public WithEvents Picture1 As System.Windows.Forms.Panel
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents IMG_AppIcon As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TipForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkLoadTipsAtStartup = New System.Windows.Forms.CheckBox
        Me.cmdNextTip = New System.Windows.Forms.Button
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.PNL_InfoImage = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTipText = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.IMG_AppIcon = New System.Windows.Forms.PictureBox
        Me.Picture1.SuspendLayout()
        CType(Me.IMG_AppIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkLoadTipsAtStartup
        '
        Me.chkLoadTipsAtStartup.BackColor = System.Drawing.SystemColors.Control
        Me.chkLoadTipsAtStartup.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLoadTipsAtStartup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLoadTipsAtStartup.Location = New System.Drawing.Point(17, 242)
        Me.chkLoadTipsAtStartup.Name = "chkLoadTipsAtStartup"
        Me.chkLoadTipsAtStartup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLoadTipsAtStartup.Size = New System.Drawing.Size(137, 19)
        Me.chkLoadTipsAtStartup.TabIndex = 5
        Me.chkLoadTipsAtStartup.Text = "&Show Tips at Startup"
        Me.chkLoadTipsAtStartup.UseVisualStyleBackColor = False
        '
        'cmdNextTip
        '
        Me.cmdNextTip.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNextTip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNextTip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNextTip.Location = New System.Drawing.Point(281, 45)
        Me.cmdNextTip.Name = "cmdNextTip"
        Me.cmdNextTip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNextTip.Size = New System.Drawing.Size(90, 21)
        Me.cmdNextTip.TabIndex = 1
        Me.cmdNextTip.Text = "&Next Tip"
        Me.cmdNextTip.UseVisualStyleBackColor = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.White
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Controls.Add(Me.PNL_InfoImage)
        Me.Picture1.Controls.Add(Me.Label1)
        Me.Picture1.Controls.Add(Me.lblTipText)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(17, 16)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(249, 220)
        Me.Picture1.TabIndex = 2
        Me.Picture1.TabStop = True
        '
        'PNL_InfoImage
        '
        Me.PNL_InfoImage.BackgroundImage = CType(resources.GetObject("PNL_InfoImage.BackgroundImage"), System.Drawing.Image)
        Me.PNL_InfoImage.Location = New System.Drawing.Point(14, 12)
        Me.PNL_InfoImage.Name = "PNL_InfoImage"
        Me.PNL_InfoImage.Size = New System.Drawing.Size(32, 34)
        Me.PNL_InfoImage.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(52, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(177, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Did you know..."
        '
        'lblTipText
        '
        Me.lblTipText.BackColor = System.Drawing.Color.White
        Me.lblTipText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipText.Location = New System.Drawing.Point(12, 52)
        Me.lblTipText.Name = "lblTipText"
        Me.lblTipText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipText.Size = New System.Drawing.Size(217, 162)
        Me.lblTipText.TabIndex = 4
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(281, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(90, 21)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'IMG_AppIcon
        '
        Me.IMG_AppIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AppIcon.ErrorImage = CType(resources.GetObject("IMG_AppIcon.ErrorImage"), System.Drawing.Image)
        Me.IMG_AppIcon.Location = New System.Drawing.Point(281, 170)
        Me.IMG_AppIcon.Name = "IMG_AppIcon"
        Me.IMG_AppIcon.Size = New System.Drawing.Size(64, 64)
        Me.IMG_AppIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_AppIcon.TabIndex = 6
        Me.IMG_AppIcon.TabStop = False
        '
        'TipForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(380, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkLoadTipsAtStartup)
        Me.Controls.Add(Me.cmdNextTip)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.IMG_AppIcon)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(157, 159)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TipForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tip of the Day"
        Me.Picture1.ResumeLayout(False)
        CType(Me.IMG_AppIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PNL_InfoImage As System.Windows.Forms.Panel
End Class
