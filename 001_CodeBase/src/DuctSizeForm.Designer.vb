<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuctSizeForm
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
    Private Sub InitializeComponent()
        Me.LBL_Schedule = New System.Windows.Forms.Label()
        Me.FRM_Width = New System.Windows.Forms.GroupBox()
        Me.TXT_IncrWidth = New System.Windows.Forms.TextBox()
        Me.TXT_MinWidth = New System.Windows.Forms.TextBox()
        Me.TXT_MaxWidth = New System.Windows.Forms.TextBox()
        Me.LBL_IncrWidth = New System.Windows.Forms.Label()
        Me.LBL_MinWidth = New System.Windows.Forms.Label()
        Me.LBL_MaxWidth = New System.Windows.Forms.Label()
        Me.LBL_Units = New System.Windows.Forms.Label()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.CMB_Schedule = New RENVEVIA.AFTComboBox()
        Me.CMB_Units = New RENVEVIA.AFTComboBox()
        Me.FRM_Height = New System.Windows.Forms.GroupBox()
        Me.TXT_IncrHeight = New System.Windows.Forms.TextBox()
        Me.TXT_MinHeight = New System.Windows.Forms.TextBox()
        Me.TXT_MaxHeight = New System.Windows.Forms.TextBox()
        Me.LBL_IncrHeight = New System.Windows.Forms.Label()
        Me.LBL_MinHeight = New System.Windows.Forms.Label()
        Me.LBL_MaxHeight = New System.Windows.Forms.Label()
        Me.FRM_Width.SuspendLayout()
        Me.FRM_Height.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBL_Schedule
        '
        Me.LBL_Schedule.AutoSize = True
        Me.LBL_Schedule.Location = New System.Drawing.Point(11, 14)
        Me.LBL_Schedule.Name = "LBL_Schedule"
        Me.LBL_Schedule.Size = New System.Drawing.Size(116, 13)
        Me.LBL_Schedule.TabIndex = 0
        Me.LBL_Schedule.Text = "&Type, Schedule, Class:"
        '
        'FRM_Width
        '
        Me.FRM_Width.Controls.Add(Me.TXT_IncrWidth)
        Me.FRM_Width.Controls.Add(Me.TXT_MinWidth)
        Me.FRM_Width.Controls.Add(Me.TXT_MaxWidth)
        Me.FRM_Width.Controls.Add(Me.LBL_IncrWidth)
        Me.FRM_Width.Controls.Add(Me.LBL_MinWidth)
        Me.FRM_Width.Controls.Add(Me.LBL_MaxWidth)
        Me.FRM_Width.Location = New System.Drawing.Point(11, 40)
        Me.FRM_Width.Name = "FRM_Width"
        Me.FRM_Width.Size = New System.Drawing.Size(149, 108)
        Me.FRM_Width.TabIndex = 2
        Me.FRM_Width.TabStop = False
        Me.FRM_Width.Text = "Wi&dth"
        '
        'TXT_IncrWidth
        '
        Me.TXT_IncrWidth.Location = New System.Drawing.Point(83, 73)
        Me.TXT_IncrWidth.Name = "TXT_IncrWidth"
        Me.TXT_IncrWidth.Size = New System.Drawing.Size(51, 20)
        Me.TXT_IncrWidth.TabIndex = 5
        '
        'TXT_MinWidth
        '
        Me.TXT_MinWidth.Location = New System.Drawing.Point(83, 47)
        Me.TXT_MinWidth.Name = "TXT_MinWidth"
        Me.TXT_MinWidth.Size = New System.Drawing.Size(51, 20)
        Me.TXT_MinWidth.TabIndex = 4
        '
        'TXT_MaxWidth
        '
        Me.TXT_MaxWidth.Location = New System.Drawing.Point(83, 21)
        Me.TXT_MaxWidth.Name = "TXT_MaxWidth"
        Me.TXT_MaxWidth.Size = New System.Drawing.Size(51, 20)
        Me.TXT_MaxWidth.TabIndex = 3
        '
        'LBL_IncrWidth
        '
        Me.LBL_IncrWidth.AutoSize = True
        Me.LBL_IncrWidth.Location = New System.Drawing.Point(15, 76)
        Me.LBL_IncrWidth.Name = "LBL_IncrWidth"
        Me.LBL_IncrWidth.Size = New System.Drawing.Size(57, 13)
        Me.LBL_IncrWidth.TabIndex = 2
        Me.LBL_IncrWidth.Text = "In&crement:"
        '
        'LBL_MinWidth
        '
        Me.LBL_MinWidth.AutoSize = True
        Me.LBL_MinWidth.Location = New System.Drawing.Point(15, 50)
        Me.LBL_MinWidth.Name = "LBL_MinWidth"
        Me.LBL_MinWidth.Size = New System.Drawing.Size(51, 13)
        Me.LBL_MinWidth.TabIndex = 1
        Me.LBL_MinWidth.Text = "Mi&nimum:"
        '
        'LBL_MaxWidth
        '
        Me.LBL_MaxWidth.AutoSize = True
        Me.LBL_MaxWidth.Location = New System.Drawing.Point(15, 24)
        Me.LBL_MaxWidth.Name = "LBL_MaxWidth"
        Me.LBL_MaxWidth.Size = New System.Drawing.Size(54, 13)
        Me.LBL_MaxWidth.TabIndex = 0
        Me.LBL_MaxWidth.Text = "Ma&ximum:"
        '
        'LBL_Units
        '
        Me.LBL_Units.AutoSize = True
        Me.LBL_Units.Location = New System.Drawing.Point(11, 166)
        Me.LBL_Units.Name = "LBL_Units"
        Me.LBL_Units.Size = New System.Drawing.Size(120, 13)
        Me.LBL_Units.TabIndex = 3
        Me.LBL_Units.Text = "&Width and Height Units:"
        '
        'BTN_Help
        '
        Me.BTN_Help.Location = New System.Drawing.Point(220, 202)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 22
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(124, 202)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 21
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(28, 202)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 20
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'CMB_Schedule
        '
        Me.CMB_Schedule.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Schedule.FormattingEnabled = True
        Me.CMB_Schedule.Location = New System.Drawing.Point(135, 11)
        Me.CMB_Schedule.Name = "CMB_Schedule"
        Me.CMB_Schedule.Size = New System.Drawing.Size(187, 21)
        Me.CMB_Schedule.TabIndex = 24
        '
        'CMB_Units
        '
        Me.CMB_Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Units.FormattingEnabled = True
        Me.CMB_Units.Location = New System.Drawing.Point(141, 162)
        Me.CMB_Units.Name = "CMB_Units"
        Me.CMB_Units.Size = New System.Drawing.Size(89, 21)
        Me.CMB_Units.TabIndex = 25
        '
        'FRM_Height
        '
        Me.FRM_Height.Controls.Add(Me.TXT_IncrHeight)
        Me.FRM_Height.Controls.Add(Me.TXT_MinHeight)
        Me.FRM_Height.Controls.Add(Me.TXT_MaxHeight)
        Me.FRM_Height.Controls.Add(Me.LBL_IncrHeight)
        Me.FRM_Height.Controls.Add(Me.LBL_MinHeight)
        Me.FRM_Height.Controls.Add(Me.LBL_MaxHeight)
        Me.FRM_Height.Location = New System.Drawing.Point(173, 40)
        Me.FRM_Height.Name = "FRM_Height"
        Me.FRM_Height.Size = New System.Drawing.Size(149, 108)
        Me.FRM_Height.TabIndex = 26
        Me.FRM_Height.TabStop = False
        Me.FRM_Height.Text = "H&eight"
        '
        'TXT_IncrHeight
        '
        Me.TXT_IncrHeight.Location = New System.Drawing.Point(83, 73)
        Me.TXT_IncrHeight.Name = "TXT_IncrHeight"
        Me.TXT_IncrHeight.Size = New System.Drawing.Size(51, 20)
        Me.TXT_IncrHeight.TabIndex = 5
        '
        'TXT_MinHeight
        '
        Me.TXT_MinHeight.Location = New System.Drawing.Point(83, 47)
        Me.TXT_MinHeight.Name = "TXT_MinHeight"
        Me.TXT_MinHeight.Size = New System.Drawing.Size(51, 20)
        Me.TXT_MinHeight.TabIndex = 4
        '
        'TXT_MaxHeight
        '
        Me.TXT_MaxHeight.Location = New System.Drawing.Point(83, 21)
        Me.TXT_MaxHeight.Name = "TXT_MaxHeight"
        Me.TXT_MaxHeight.Size = New System.Drawing.Size(51, 20)
        Me.TXT_MaxHeight.TabIndex = 3
        '
        'LBL_IncrHeight
        '
        Me.LBL_IncrHeight.AutoSize = True
        Me.LBL_IncrHeight.Location = New System.Drawing.Point(15, 76)
        Me.LBL_IncrHeight.Name = "LBL_IncrHeight"
        Me.LBL_IncrHeight.Size = New System.Drawing.Size(57, 13)
        Me.LBL_IncrHeight.TabIndex = 2
        Me.LBL_IncrHeight.Text = "In&crement:"
        '
        'LBL_MinHeight
        '
        Me.LBL_MinHeight.AutoSize = True
        Me.LBL_MinHeight.Location = New System.Drawing.Point(15, 50)
        Me.LBL_MinHeight.Name = "LBL_MinHeight"
        Me.LBL_MinHeight.Size = New System.Drawing.Size(51, 13)
        Me.LBL_MinHeight.TabIndex = 1
        Me.LBL_MinHeight.Text = "Mi&nimum:"
        '
        'LBL_MaxHeight
        '
        Me.LBL_MaxHeight.AutoSize = True
        Me.LBL_MaxHeight.Location = New System.Drawing.Point(15, 24)
        Me.LBL_MaxHeight.Name = "LBL_MaxHeight"
        Me.LBL_MaxHeight.Size = New System.Drawing.Size(54, 13)
        Me.LBL_MaxHeight.TabIndex = 0
        Me.LBL_MaxHeight.Text = "Ma&ximum:"
        '
        'DuctSizeForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(336, 237)
        Me.Controls.Add(Me.FRM_Height)
        Me.Controls.Add(Me.CMB_Units)
        Me.Controls.Add(Me.CMB_Schedule)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LBL_Units)
        Me.Controls.Add(Me.FRM_Width)
        Me.Controls.Add(Me.LBL_Schedule)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DuctSizeForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Duct Sizes"
        Me.FRM_Width.ResumeLayout(False)
        Me.FRM_Width.PerformLayout()
        Me.FRM_Height.ResumeLayout(False)
        Me.FRM_Height.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBL_Schedule As System.Windows.Forms.Label
    Friend WithEvents FRM_Width As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_IncrWidth As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MinWidth As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxWidth As System.Windows.Forms.TextBox
    Friend WithEvents LBL_IncrWidth As System.Windows.Forms.Label
    Friend WithEvents LBL_MinWidth As System.Windows.Forms.Label
    Friend WithEvents LBL_MaxWidth As System.Windows.Forms.Label
    Friend WithEvents LBL_Units As System.Windows.Forms.Label
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents CMB_Schedule As RENVEVIA.AFTComboBox
    Friend WithEvents CMB_Units As RENVEVIA.AFTComboBox
    Friend WithEvents FRM_Height As System.Windows.Forms.GroupBox
    Friend WithEvents TXT_IncrHeight As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MinHeight As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxHeight As System.Windows.Forms.TextBox
    Friend WithEvents LBL_IncrHeight As System.Windows.Forms.Label
    Friend WithEvents LBL_MinHeight As System.Windows.Forms.Label
    Friend WithEvents LBL_MaxHeight As System.Windows.Forms.Label
End Class
