<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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
        Me.LBL_AppTitle = New System.Windows.Forms.Label
        Me.LBL_Copyright = New System.Windows.Forms.Label
        Me.LBL_Warning = New System.Windows.Forms.Label
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_SystemInfo = New System.Windows.Forms.Button
        Me.PIC_AppIcon = New System.Windows.Forms.PictureBox
        Me.LBL_LicenseHeader = New System.Windows.Forms.Label
        Me.PNL_License = New CodeBase.AFTPanel
        Me.LBL_LicenseInfo = New System.Windows.Forms.Label
        Me.PNL_Warning = New CodeBase.AFTPanel
        Me.BTN_eLicense = New System.Windows.Forms.Button
        CType(Me.PIC_AppIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_License.SuspendLayout()
        Me.PNL_Warning.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBL_AppTitle
        '
        Me.LBL_AppTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_AppTitle.Location = New System.Drawing.Point(94, 12)
        Me.LBL_AppTitle.Name = "LBL_AppTitle"
        Me.LBL_AppTitle.Size = New System.Drawing.Size(321, 13)
        Me.LBL_AppTitle.TabIndex = 1
        Me.LBL_AppTitle.Text = "LBL_AppTitle"
        '
        'LBL_Copyright
        '
        Me.LBL_Copyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_Copyright.Location = New System.Drawing.Point(94, 41)
        Me.LBL_Copyright.Name = "LBL_Copyright"
        Me.LBL_Copyright.Size = New System.Drawing.Size(321, 80)
        Me.LBL_Copyright.TabIndex = 2
        Me.LBL_Copyright.Text = "LBL_Copyright"
        '
        'LBL_Warning
        '
        Me.LBL_Warning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_Warning.Location = New System.Drawing.Point(12, 218)
        Me.LBL_Warning.Name = "LBL_Warning"
        Me.LBL_Warning.Size = New System.Drawing.Size(299, 94)
        Me.LBL_Warning.TabIndex = 3
        Me.LBL_Warning.Text = "LBL_Warning"
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(320, 228)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 4
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_SystemInfo
        '
        Me.BTN_SystemInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SystemInfo.Location = New System.Drawing.Point(320, 253)
        Me.BTN_SystemInfo.Name = "BTN_SystemInfo"
        Me.BTN_SystemInfo.Size = New System.Drawing.Size(90, 23)
        Me.BTN_SystemInfo.TabIndex = 5
        Me.BTN_SystemInfo.Text = "&System Info"
        Me.BTN_SystemInfo.UseVisualStyleBackColor = True
        '
        'PIC_AppIcon
        '
        Me.PIC_AppIcon.Location = New System.Drawing.Point(16, 14)
        Me.PIC_AppIcon.Name = "PIC_AppIcon"
        Me.PIC_AppIcon.Size = New System.Drawing.Size(64, 64)
        Me.PIC_AppIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_AppIcon.TabIndex = 0
        Me.PIC_AppIcon.TabStop = False
        '
        'LBL_LicenseHeader
        '
        Me.LBL_LicenseHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LBL_LicenseHeader.AutoSize = True
        Me.LBL_LicenseHeader.Location = New System.Drawing.Point(94, 123)
        Me.LBL_LicenseHeader.Name = "LBL_LicenseHeader"
        Me.LBL_LicenseHeader.Size = New System.Drawing.Size(140, 13)
        Me.LBL_LicenseHeader.TabIndex = 7
        Me.LBL_LicenseHeader.Text = "This product is registered to:"
        Me.LBL_LicenseHeader.Visible = False
        '
        'PNL_License
        '
        Me.PNL_License.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PNL_License.Controls.Add(Me.LBL_LicenseInfo)
        Me.PNL_License.Location = New System.Drawing.Point(97, 140)
        Me.PNL_License.Name = "PNL_License"
        Me.PNL_License.Size = New System.Drawing.Size(313, 52)
        Me.PNL_License.TabIndex = 6
        Me.PNL_License.Visible = False
        '
        'LBL_LicenseInfo
        '
        Me.LBL_LicenseInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_LicenseInfo.Location = New System.Drawing.Point(4, 5)
        Me.LBL_LicenseInfo.Name = "LBL_LicenseInfo"
        Me.LBL_LicenseInfo.Size = New System.Drawing.Size(304, 42)
        Me.LBL_LicenseInfo.TabIndex = 0
        Me.LBL_LicenseInfo.Text = "LBL_LicenseInfo"
        Me.LBL_LicenseInfo.Visible = False
        '
        'PNL_Warning
        '
        Me.PNL_Warning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_Warning.Controls.Add(Me.BTN_eLicense)
        Me.PNL_Warning.Location = New System.Drawing.Point(-1, 205)
        Me.PNL_Warning.Name = "PNL_Warning"
        Me.PNL_Warning.Size = New System.Drawing.Size(426, 121)
        Me.PNL_Warning.TabIndex = 8
        '
        'BTN_eLicense
        '
        Me.BTN_eLicense.Location = New System.Drawing.Point(321, 73)
        Me.BTN_eLicense.Name = "BTN_eLicense"
        Me.BTN_eLicense.Size = New System.Drawing.Size(90, 23)
        Me.BTN_eLicense.TabIndex = 0
        Me.BTN_eLicense.Text = "&eLicense Info"
        Me.BTN_eLicense.UseVisualStyleBackColor = True
        '
        'AboutForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(423, 324)
        Me.Controls.Add(Me.LBL_LicenseHeader)
        Me.Controls.Add(Me.PNL_License)
        Me.Controls.Add(Me.BTN_SystemInfo)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LBL_Warning)
        Me.Controls.Add(Me.LBL_Copyright)
        Me.Controls.Add(Me.LBL_AppTitle)
        Me.Controls.Add(Me.PIC_AppIcon)
        Me.Controls.Add(Me.PNL_Warning)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AboutForm"
        CType(Me.PIC_AppIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_License.ResumeLayout(False)
        Me.PNL_Warning.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PIC_AppIcon As System.Windows.Forms.PictureBox
    Friend WithEvents LBL_AppTitle As System.Windows.Forms.Label
    Friend WithEvents LBL_Copyright As System.Windows.Forms.Label
    Friend WithEvents LBL_Warning As System.Windows.Forms.Label
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_SystemInfo As System.Windows.Forms.Button
    Friend WithEvents PNL_License As CodeBase.AFTPanel
    Friend WithEvents LBL_LicenseInfo As System.Windows.Forms.Label
    Friend WithEvents LBL_LicenseHeader As System.Windows.Forms.Label
    Friend WithEvents PNL_Warning As CodeBase.AFTPanel
    Friend WithEvents BTN_eLicense As System.Windows.Forms.Button

End Class
