<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsFileBackup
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
        Me.FRA_Backups = New System.Windows.Forms.GroupBox
        Me.CHK_AutoSave = New System.Windows.Forms.CheckBox
        Me.CMB_NumBackups = New AFTComboBox
        Me.CMB_AutoSaveTime = New AFTComboBox
        Me.LBL_NumBackups = New System.Windows.Forms.Label
        Me.LBL_Mins = New System.Windows.Forms.Label
        Me.FRA_Backups.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRA_Backups
        '
        Me.FRA_Backups.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_Backups.Controls.Add(Me.CHK_AutoSave)
        Me.FRA_Backups.Controls.Add(Me.CMB_NumBackups)
        Me.FRA_Backups.Controls.Add(Me.CMB_AutoSaveTime)
        Me.FRA_Backups.Controls.Add(Me.LBL_NumBackups)
        Me.FRA_Backups.Controls.Add(Me.LBL_Mins)
        Me.FRA_Backups.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_Backups.Location = New System.Drawing.Point(20, 20)
        Me.FRA_Backups.Name = "FRA_Backups"
        Me.FRA_Backups.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_Backups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_Backups.Size = New System.Drawing.Size(343, 95)
        Me.FRA_Backups.TabIndex = 10
        Me.FRA_Backups.TabStop = False
        Me.FRA_Backups.Text = "Backup Files and Auto Save"
        '
        'CHK_AutoSave
        '
        Me.CHK_AutoSave.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_AutoSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_AutoSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_AutoSave.Location = New System.Drawing.Point(17, 57)
        Me.CHK_AutoSave.Name = "CHK_AutoSave"
        Me.CHK_AutoSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_AutoSave.Size = New System.Drawing.Size(168, 19)
        Me.CHK_AutoSave.TabIndex = 12
        Me.CHK_AutoSave.Text = "Automatically Sa&ve Model Every"
        Me.CHK_AutoSave.UseVisualStyleBackColor = False
        '
        'CMB_NumBackups
        '
        Me.CMB_NumBackups.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NumBackups.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NumBackups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumBackups.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NumBackups.Location = New System.Drawing.Point(185, 23)
        Me.CMB_NumBackups.Name = "CMB_NumBackups"
        Me.CMB_NumBackups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NumBackups.Size = New System.Drawing.Size(57, 21)
        Me.CMB_NumBackups.TabIndex = 11
        '
        'CMB_AutoSaveTime
        '
        Me.CMB_AutoSaveTime.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AutoSaveTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AutoSaveTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AutoSaveTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AutoSaveTime.Location = New System.Drawing.Point(185, 55)
        Me.CMB_AutoSaveTime.Name = "CMB_AutoSaveTime"
        Me.CMB_AutoSaveTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AutoSaveTime.Size = New System.Drawing.Size(57, 21)
        Me.CMB_AutoSaveTime.TabIndex = 13
        '
        'LBL_NumBackups
        '
        Me.LBL_NumBackups.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NumBackups.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumBackups.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumBackups.Location = New System.Drawing.Point(14, 26)
        Me.LBL_NumBackups.Name = "LBL_NumBackups"
        Me.LBL_NumBackups.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumBackups.Size = New System.Drawing.Size(165, 21)
        Me.LBL_NumBackups.TabIndex = 10
        Me.LBL_NumBackups.Text = "&Number of Backup Files Created:"
        '
        'LBL_Mins
        '
        Me.LBL_Mins.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Mins.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Mins.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Mins.Location = New System.Drawing.Point(248, 59)
        Me.LBL_Mins.Name = "LBL_Mins"
        Me.LBL_Mins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Mins.Size = New System.Drawing.Size(45, 17)
        Me.LBL_Mins.TabIndex = 14
        Me.LBL_Mins.Text = "Minutes"
        '
        'OptionsFileBackup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FRA_Backups)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsFileBackup"
        Me.Size = New System.Drawing.Size(383, 439)
        Me.FRA_Backups.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents FRA_Backups As System.Windows.Forms.GroupBox
    Public WithEvents CHK_AutoSave As System.Windows.Forms.CheckBox
    Public WithEvents CMB_NumBackups As CodeBase.AFTComboBox
    Public WithEvents CMB_AutoSaveTime As CodeBase.AFTComboBox
    Public WithEvents LBL_NumBackups As System.Windows.Forms.Label
    Public WithEvents LBL_Mins As System.Windows.Forms.Label

End Class
