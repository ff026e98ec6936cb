<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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
    Public WithEvents BTN_Credits As System.Windows.Forms.Button
    Public WithEvents BTN_Caution As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdSysInfo As System.Windows.Forms.Button
    Public WithEvents picIcon As System.Windows.Forms.PictureBox
    Public WithEvents IMG_AFTLogo As System.Windows.Forms.PictureBox
    Public WithEvents LBL_Modules As System.Windows.Forms.Label
    Public WithEvents lblLicenseHeader As System.Windows.Forms.Label
    Public WithEvents lblLicense As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblDisclaimer As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.BTN_Credits = New System.Windows.Forms.Button()
        Me.BTN_Caution = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSysInfo = New System.Windows.Forms.Button()
        Me.picIcon = New System.Windows.Forms.PictureBox()
        Me.IMG_AFTLogo = New System.Windows.Forms.PictureBox()
        Me.LBL_Modules = New System.Windows.Forms.Label()
        Me.lblLicenseHeader = New System.Windows.Forms.Label()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDisclaimer = New System.Windows.Forms.Label()
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_AFTLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTN_Credits
        '
        Me.BTN_Credits.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Credits.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Credits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Credits.Location = New System.Drawing.Point(328, 332)
        Me.BTN_Credits.Name = "BTN_Credits"
        Me.BTN_Credits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Credits.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Credits.TabIndex = 3
        Me.BTN_Credits.Text = "Cre&dits..."
        Me.BTN_Credits.UseVisualStyleBackColor = False
        '
        'BTN_Caution
        '
        Me.BTN_Caution.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Caution.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Caution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Caution.Location = New System.Drawing.Point(328, 302)
        Me.BTN_Caution.Name = "BTN_Caution"
        Me.BTN_Caution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Caution.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Caution.TabIndex = 2
        Me.BTN_Caution.Text = "&Caution..."
        Me.BTN_Caution.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(328, 242)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(90, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdSysInfo
        '
        Me.cmdSysInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSysInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysInfo.Location = New System.Drawing.Point(328, 272)
        Me.cmdSysInfo.Name = "cmdSysInfo"
        Me.cmdSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSysInfo.Size = New System.Drawing.Size(90, 23)
        Me.cmdSysInfo.TabIndex = 1
        Me.cmdSysInfo.Text = "&System Info..."
        Me.cmdSysInfo.UseVisualStyleBackColor = False
        '
        'picIcon
        '
        Me.picIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.picIcon.Image = My.Resources.AFT_Fathom_64x64_png
        Me.picIcon.Location = New System.Drawing.Point(12, 16)
        Me.picIcon.Name = "picIcon"
        Me.picIcon.Size = New System.Drawing.Size(43, 43)
        Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picIcon.TabIndex = 0
        Me.picIcon.TabStop = False
        '
        'IMG_AFTLogo
        '
        Me.IMG_AFTLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_AFTLogo.Image = My.Resources.AFT_2CLR_EVF
        Me.IMG_AFTLogo.Location = New System.Drawing.Point(0, 89)
        Me.IMG_AFTLogo.Name = "IMG_AFTLogo"
        Me.IMG_AFTLogo.Size = New System.Drawing.Size(64, 47)
        Me.IMG_AFTLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.IMG_AFTLogo.TabIndex = 11
        Me.IMG_AFTLogo.TabStop = False
        Me.IMG_AFTLogo.Visible = False
        '
        'LBL_Modules
        '
        Me.LBL_Modules.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Modules.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Modules.ForeColor = System.Drawing.Color.Black
        Me.LBL_Modules.Location = New System.Drawing.Point(70, 36)
        Me.LBL_Modules.Name = "LBL_Modules"
        Me.LBL_Modules.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Modules.Size = New System.Drawing.Size(348, 16)
        Me.LBL_Modules.TabIndex = 10
        Me.LBL_Modules.Text = "Active Modules:"
        '
        'lblLicenseHeader
        '
        Me.lblLicenseHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblLicenseHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLicenseHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLicenseHeader.Location = New System.Drawing.Point(70, 156)
        Me.lblLicenseHeader.Name = "lblLicenseHeader"
        Me.lblLicenseHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLicenseHeader.Size = New System.Drawing.Size(187, 16)
        Me.lblLicenseHeader.TabIndex = 8
        Me.lblLicenseHeader.Text = "This product is registered to:"
        '
        'lblLicense
        '
        Me.lblLicense.BackColor = System.Drawing.SystemColors.Control
        Me.lblLicense.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLicense.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLicense.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLicense.Location = New System.Drawing.Point(70, 172)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLicense.Size = New System.Drawing.Size(348, 46)
        Me.lblLicense.TabIndex = 7
        Me.lblLicense.Text = "Label1"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.ForeColor = System.Drawing.Color.Black
        Me.lblDescription.Location = New System.Drawing.Point(70, 57)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(348, 94)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Text = "App Description"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(70, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(348, 16)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "Application Title"
        '
        'lblDisclaimer
        '
        Me.lblDisclaimer.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisclaimer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDisclaimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisclaimer.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.Location = New System.Drawing.Point(17, 241)
        Me.lblDisclaimer.Name = "lblDisclaimer"
        Me.lblDisclaimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisclaimer.Size = New System.Drawing.Size(301, 113)
        Me.lblDisclaimer.TabIndex = 5
        Me.lblDisclaimer.Text = "Warning: ..."
        '
        'AboutForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(431, 365)
        Me.Controls.Add(Me.picIcon)
        Me.Controls.Add(Me.BTN_Credits)
        Me.Controls.Add(Me.BTN_Caution)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdSysInfo)
        Me.Controls.Add(Me.IMG_AFTLogo)
        Me.Controls.Add(Me.LBL_Modules)
        Me.Controls.Add(Me.lblLicenseHeader)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblDisclaimer)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(156, 129)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About MyApp"
        CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AFTLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
