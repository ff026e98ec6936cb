<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class OptionsFileLocations_UC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.FRM_DefaultModelLoc = New System.Windows.Forms.GroupBox()
        Me.LBL_SelectOne = New System.Windows.Forms.Label()
        Me.BTN_BrowseFileLocations = New System.Windows.Forms.Button()
        Me.BTN_DeleteFileLocations = New System.Windows.Forms.Button()
        Me.LST_DefaultFileLocations = New CodeBase.AFTListBox()
        Me.FRM_DatabaseSearch = New System.Windows.Forms.GroupBox()
        Me.LBL_AllDatabases = New System.Windows.Forms.Label()
        Me.BTN_BrowseDatabase = New System.Windows.Forms.Button()
        Me.BTN_DeleteDatabase = New System.Windows.Forms.Button()
        Me.LST_DatabaseLocations = New CodeBase.AFTListBox()
        Me.FRM_UserFileBackup = New System.Windows.Forms.GroupBox()
        Me.LBL_BackupFolders = New System.Windows.Forms.Label()
        Me.BTN_DeleteBackupLocations = New System.Windows.Forms.Button()
        Me.BTN_BrowseBackupLocations = New System.Windows.Forms.Button()
        Me.LST_BackUpLocations = New CodeBase.AFTListBox()
        Me.LBL_Spacer1 = New System.Windows.Forms.Label()
        Me.LBL_Spacer2 = New System.Windows.Forms.Label()
        Me.LBL_Spacer3 = New System.Windows.Forms.Label()
        Me.FRM_DefaultModelLoc.SuspendLayout()
        Me.FRM_DatabaseSearch.SuspendLayout()
        Me.FRM_UserFileBackup.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_DefaultModelLoc
        '
        Me.FRM_DefaultModelLoc.Controls.Add(Me.LBL_SelectOne)
        Me.FRM_DefaultModelLoc.Controls.Add(Me.BTN_BrowseFileLocations)
        Me.FRM_DefaultModelLoc.Controls.Add(Me.BTN_DeleteFileLocations)
        Me.FRM_DefaultModelLoc.Controls.Add(Me.LST_DefaultFileLocations)
        Me.FRM_DefaultModelLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_DefaultModelLoc.Location = New System.Drawing.Point(20, 20)
        Me.FRM_DefaultModelLoc.Margin = New System.Windows.Forms.Padding(30)
        Me.FRM_DefaultModelLoc.Name = "FRM_DefaultModelLoc"
        Me.FRM_DefaultModelLoc.Padding = New System.Windows.Forms.Padding(10, 10, 10, 45)
        Me.FRM_DefaultModelLoc.Size = New System.Drawing.Size(343, 150)
        Me.FRM_DefaultModelLoc.TabIndex = 0
        Me.FRM_DefaultModelLoc.TabStop = False
        Me.FRM_DefaultModelLoc.Text = "Default Model Folder"
        '
        'LBL_SelectOne
        '
        Me.LBL_SelectOne.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_SelectOne.AutoSize = True
        Me.LBL_SelectOne.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LBL_SelectOne.Location = New System.Drawing.Point(194, 115)
        Me.LBL_SelectOne.Name = "LBL_SelectOne"
        Me.LBL_SelectOne.Size = New System.Drawing.Size(139, 13)
        Me.LBL_SelectOne.TabIndex = 3
        Me.LBL_SelectOne.Text = "Select Active Default Folder"
        Me.LBL_SelectOne.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTN_BrowseFileLocations
        '
        Me.BTN_BrowseFileLocations.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_BrowseFileLocations.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_BrowseFileLocations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_BrowseFileLocations.Location = New System.Drawing.Point(10, 111)
        Me.BTN_BrowseFileLocations.Name = "BTN_BrowseFileLocations"
        Me.BTN_BrowseFileLocations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_BrowseFileLocations.Size = New System.Drawing.Size(77, 23)
        Me.BTN_BrowseFileLocations.TabIndex = 1
        Me.BTN_BrowseFileLocations.Text = "&Add..."
        Me.BTN_BrowseFileLocations.UseVisualStyleBackColor = False
        '
        'BTN_DeleteFileLocations
        '
        Me.BTN_DeleteFileLocations.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteFileLocations.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteFileLocations.Enabled = False
        Me.BTN_DeleteFileLocations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteFileLocations.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_DeleteFileLocations.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DeleteFileLocations.Location = New System.Drawing.Point(93, 111)
        Me.BTN_DeleteFileLocations.Name = "BTN_DeleteFileLocations"
        Me.BTN_DeleteFileLocations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteFileLocations.Size = New System.Drawing.Size(77, 23)
        Me.BTN_DeleteFileLocations.TabIndex = 2
        Me.BTN_DeleteFileLocations.Text = "  De&lete"
        Me.BTN_DeleteFileLocations.UseVisualStyleBackColor = False
        '
        'LST_DefaultFileLocations
        '
        Me.LST_DefaultFileLocations.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DefaultFileLocations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DefaultFileLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_DefaultFileLocations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DefaultFileLocations.Location = New System.Drawing.Point(10, 23)
        Me.LST_DefaultFileLocations.Name = "LST_DefaultFileLocations"
        Me.LST_DefaultFileLocations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DefaultFileLocations.SelectedIndexLast = 0
        Me.LST_DefaultFileLocations.Size = New System.Drawing.Size(323, 82)
        Me.LST_DefaultFileLocations.TabIndex = 0
        '
        'FRM_DatabaseSearch
        '
        Me.FRM_DatabaseSearch.Controls.Add(Me.LBL_AllDatabases)
        Me.FRM_DatabaseSearch.Controls.Add(Me.BTN_BrowseDatabase)
        Me.FRM_DatabaseSearch.Controls.Add(Me.BTN_DeleteDatabase)
        Me.FRM_DatabaseSearch.Controls.Add(Me.LST_DatabaseLocations)
        Me.FRM_DatabaseSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_DatabaseSearch.Location = New System.Drawing.Point(20, 175)
        Me.FRM_DatabaseSearch.Name = "FRM_DatabaseSearch"
        Me.FRM_DatabaseSearch.Padding = New System.Windows.Forms.Padding(10, 10, 10, 45)
        Me.FRM_DatabaseSearch.Size = New System.Drawing.Size(343, 150)
        Me.FRM_DatabaseSearch.TabIndex = 2
        Me.FRM_DatabaseSearch.TabStop = False
        Me.FRM_DatabaseSearch.Text = "Library Search Locations"
        '
        'LBL_AllDatabases
        '
        Me.LBL_AllDatabases.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_AllDatabases.AutoSize = True
        Me.LBL_AllDatabases.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LBL_AllDatabases.Location = New System.Drawing.Point(207, 115)
        Me.LBL_AllDatabases.Name = "LBL_AllDatabases"
        Me.LBL_AllDatabases.Size = New System.Drawing.Size(123, 13)
        Me.LBL_AllDatabases.TabIndex = 3
        Me.LBL_AllDatabases.Text = "All Folders Are Searched"
        Me.LBL_AllDatabases.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTN_BrowseDatabase
        '
        Me.BTN_BrowseDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_BrowseDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_BrowseDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_BrowseDatabase.Location = New System.Drawing.Point(10, 111)
        Me.BTN_BrowseDatabase.Name = "BTN_BrowseDatabase"
        Me.BTN_BrowseDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_BrowseDatabase.Size = New System.Drawing.Size(77, 23)
        Me.BTN_BrowseDatabase.TabIndex = 1
        Me.BTN_BrowseDatabase.Text = "&Add..."
        Me.BTN_BrowseDatabase.UseVisualStyleBackColor = False
        '
        'BTN_DeleteDatabase
        '
        Me.BTN_DeleteDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteDatabase.Enabled = False
        Me.BTN_DeleteDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteDatabase.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_DeleteDatabase.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DeleteDatabase.Location = New System.Drawing.Point(93, 111)
        Me.BTN_DeleteDatabase.Name = "BTN_DeleteDatabase"
        Me.BTN_DeleteDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteDatabase.Size = New System.Drawing.Size(77, 23)
        Me.BTN_DeleteDatabase.TabIndex = 2
        Me.BTN_DeleteDatabase.Text = "  De&lete"
        Me.BTN_DeleteDatabase.UseVisualStyleBackColor = False
        '
        'LST_DatabaseLocations
        '
        Me.LST_DatabaseLocations.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DatabaseLocations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DatabaseLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_DatabaseLocations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DatabaseLocations.Location = New System.Drawing.Point(10, 23)
        Me.LST_DatabaseLocations.Name = "LST_DatabaseLocations"
        Me.LST_DatabaseLocations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DatabaseLocations.SelectedIndexLast = 0
        Me.LST_DatabaseLocations.Size = New System.Drawing.Size(323, 82)
        Me.LST_DatabaseLocations.TabIndex = 0
        '
        'FRM_UserFileBackup
        '
        Me.FRM_UserFileBackup.Controls.Add(Me.LBL_BackupFolders)
        Me.FRM_UserFileBackup.Controls.Add(Me.BTN_DeleteBackupLocations)
        Me.FRM_UserFileBackup.Controls.Add(Me.BTN_BrowseBackupLocations)
        Me.FRM_UserFileBackup.Controls.Add(Me.LST_BackUpLocations)
        Me.FRM_UserFileBackup.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_UserFileBackup.Location = New System.Drawing.Point(20, 330)
        Me.FRM_UserFileBackup.Name = "FRM_UserFileBackup"
        Me.FRM_UserFileBackup.Padding = New System.Windows.Forms.Padding(10, 10, 10, 45)
        Me.FRM_UserFileBackup.Size = New System.Drawing.Size(343, 150)
        Me.FRM_UserFileBackup.TabIndex = 4
        Me.FRM_UserFileBackup.TabStop = False
        Me.FRM_UserFileBackup.Text = "User File Backup Locations"
        '
        'LBL_BackupFolders
        '
        Me.LBL_BackupFolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LBL_BackupFolders.AutoSize = True
        Me.LBL_BackupFolders.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LBL_BackupFolders.Location = New System.Drawing.Point(228, 115)
        Me.LBL_BackupFolders.Name = "LBL_BackupFolders"
        Me.LBL_BackupFolders.Size = New System.Drawing.Size(102, 13)
        Me.LBL_BackupFolders.TabIndex = 3
        Me.LBL_BackupFolders.Text = "All Folders Are Used"
        Me.LBL_BackupFolders.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BTN_DeleteBackupLocations
        '
        Me.BTN_DeleteBackupLocations.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteBackupLocations.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteBackupLocations.Enabled = False
        Me.BTN_DeleteBackupLocations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteBackupLocations.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_DeleteBackupLocations.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DeleteBackupLocations.Location = New System.Drawing.Point(93, 111)
        Me.BTN_DeleteBackupLocations.Name = "BTN_DeleteBackupLocations"
        Me.BTN_DeleteBackupLocations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteBackupLocations.Size = New System.Drawing.Size(77, 23)
        Me.BTN_DeleteBackupLocations.TabIndex = 2
        Me.BTN_DeleteBackupLocations.Text = "  De&lete"
        Me.BTN_DeleteBackupLocations.UseVisualStyleBackColor = False
        '
        'BTN_BrowseBackupLocations
        '
        Me.BTN_BrowseBackupLocations.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_BrowseBackupLocations.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_BrowseBackupLocations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_BrowseBackupLocations.Location = New System.Drawing.Point(10, 111)
        Me.BTN_BrowseBackupLocations.Name = "BTN_BrowseBackupLocations"
        Me.BTN_BrowseBackupLocations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_BrowseBackupLocations.Size = New System.Drawing.Size(77, 23)
        Me.BTN_BrowseBackupLocations.TabIndex = 1
        Me.BTN_BrowseBackupLocations.Text = "&Add..."
        Me.BTN_BrowseBackupLocations.UseVisualStyleBackColor = False
        '
        'LST_BackUpLocations
        '
        Me.LST_BackUpLocations.BackColor = System.Drawing.SystemColors.Window
        Me.LST_BackUpLocations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_BackUpLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_BackUpLocations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_BackUpLocations.Location = New System.Drawing.Point(10, 23)
        Me.LST_BackUpLocations.Name = "LST_BackUpLocations"
        Me.LST_BackUpLocations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_BackUpLocations.SelectedIndexLast = 0
        Me.LST_BackUpLocations.Size = New System.Drawing.Size(323, 82)
        Me.LST_BackUpLocations.TabIndex = 0
        '
        'LBL_Spacer1
        '
        Me.LBL_Spacer1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Spacer1.Location = New System.Drawing.Point(20, 170)
        Me.LBL_Spacer1.Name = "LBL_Spacer1"
        Me.LBL_Spacer1.Size = New System.Drawing.Size(343, 5)
        Me.LBL_Spacer1.TabIndex = 1
        Me.LBL_Spacer1.Text = "          "
        '
        'LBL_Spacer2
        '
        Me.LBL_Spacer2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Spacer2.Location = New System.Drawing.Point(20, 325)
        Me.LBL_Spacer2.Name = "LBL_Spacer2"
        Me.LBL_Spacer2.Size = New System.Drawing.Size(343, 5)
        Me.LBL_Spacer2.TabIndex = 3
        Me.LBL_Spacer2.Text = "          "
        '
        'LBL_Spacer3
        '
        Me.LBL_Spacer3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Spacer3.Location = New System.Drawing.Point(20, 480)
        Me.LBL_Spacer3.Name = "LBL_Spacer3"
        Me.LBL_Spacer3.Size = New System.Drawing.Size(343, 5)
        Me.LBL_Spacer3.TabIndex = 5
        Me.LBL_Spacer3.Text = "          "
        '
        'OptionsFileLocations
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.LBL_Spacer3)
        Me.Controls.Add(Me.FRM_UserFileBackup)
        Me.Controls.Add(Me.LBL_Spacer2)
        Me.Controls.Add(Me.FRM_DatabaseSearch)
        Me.Controls.Add(Me.LBL_Spacer1)
        Me.Controls.Add(Me.FRM_DefaultModelLoc)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsFileLocations"
        Me.Padding = New System.Windows.Forms.Padding(20)
        Me.Size = New System.Drawing.Size(383, 533)
        Me.FRM_DefaultModelLoc.ResumeLayout(False)
        Me.FRM_DefaultModelLoc.PerformLayout()
        Me.FRM_DatabaseSearch.ResumeLayout(False)
        Me.FRM_DatabaseSearch.PerformLayout()
        Me.FRM_UserFileBackup.ResumeLayout(False)
        Me.FRM_UserFileBackup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FRM_DefaultModelLoc As GroupBox
    Friend WithEvents FRM_DatabaseSearch As GroupBox
    Public WithEvents LST_DatabaseLocations As AFTListBox
    Public WithEvents BTN_BrowseDatabase As Button
    Public WithEvents BTN_DeleteDatabase As Button
    Public WithEvents LST_DefaultFileLocations As AFTListBox
    Friend WithEvents FRM_UserFileBackup As GroupBox
    Public WithEvents LST_BackUpLocations As AFTListBox
    Public WithEvents BTN_DeleteBackupLocations As Button
    Public WithEvents BTN_BrowseBackupLocations As Button
    Friend WithEvents LBL_SelectOne As Label
    Public WithEvents BTN_BrowseFileLocations As Button
    Public WithEvents BTN_DeleteFileLocations As Button
    Friend WithEvents LBL_AllDatabases As Label
    Friend WithEvents LBL_BackupFolders As Label
    Friend WithEvents LBL_Spacer1 As Label
    Friend WithEvents LBL_Spacer2 As Label
    Friend WithEvents LBL_Spacer3 As Label
End Class
