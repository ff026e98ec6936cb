<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class GroupManagerForm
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

    Friend WithEvents LBL_Groups As System.Windows.Forms.Label
    Friend WithEvents LST_Groups As System.Windows.Forms.ListBox
    Friend WithEvents BTN_NewGroup As System.Windows.Forms.Button
    Friend WithEvents BTN_RenameGroup As System.Windows.Forms.Button
    Friend WithEvents BTN_DeleteGroup As System.Windows.Forms.Button
    Friend WithEvents LBL_Pipes As System.Windows.Forms.Label
    Friend WithEvents CLB_Pipes As System.Windows.Forms.CheckedListBox
    Friend WithEvents LBL_Jcts As System.Windows.Forms.Label
    Friend WithEvents CLB_Jcts As System.Windows.Forms.CheckedListBox
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LBL_Groups = New System.Windows.Forms.Label()
        Me.LST_Groups = New System.Windows.Forms.ListBox()
        Me.BTN_NewGroup = New System.Windows.Forms.Button()
        Me.BTN_RenameGroup = New System.Windows.Forms.Button()
        Me.BTN_DeleteGroup = New System.Windows.Forms.Button()
        Me.LBL_Pipes = New System.Windows.Forms.Label()
        Me.CLB_Pipes = New System.Windows.Forms.CheckedListBox()
        Me.LBL_Jcts = New System.Windows.Forms.Label()
        Me.CLB_Jcts = New System.Windows.Forms.CheckedListBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_Groups
        '
        Me.LBL_Groups.AutoSize = True
        Me.LBL_Groups.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Groups.Name = "LBL_Groups"
        Me.LBL_Groups.Text = "Groups:"
        '
        'LST_Groups
        '
        Me.LST_Groups.Location = New System.Drawing.Point(8, 26)
        Me.LST_Groups.Name = "LST_Groups"
        Me.LST_Groups.Size = New System.Drawing.Size(200, 290)
        Me.LST_Groups.TabIndex = 0
        '
        'BTN_NewGroup
        '
        Me.BTN_NewGroup.Location = New System.Drawing.Point(8, 322)
        Me.BTN_NewGroup.Name = "BTN_NewGroup"
        Me.BTN_NewGroup.Size = New System.Drawing.Size(64, 26)
        Me.BTN_NewGroup.TabIndex = 1
        Me.BTN_NewGroup.Text = "New..."
        '
        'BTN_RenameGroup
        '
        Me.BTN_RenameGroup.Location = New System.Drawing.Point(76, 322)
        Me.BTN_RenameGroup.Name = "BTN_RenameGroup"
        Me.BTN_RenameGroup.Size = New System.Drawing.Size(64, 26)
        Me.BTN_RenameGroup.TabIndex = 2
        Me.BTN_RenameGroup.Text = "Rename..."
        '
        'BTN_DeleteGroup
        '
        Me.BTN_DeleteGroup.Location = New System.Drawing.Point(144, 322)
        Me.BTN_DeleteGroup.Name = "BTN_DeleteGroup"
        Me.BTN_DeleteGroup.Size = New System.Drawing.Size(64, 26)
        Me.BTN_DeleteGroup.TabIndex = 3
        Me.BTN_DeleteGroup.Text = "Delete"
        '
        'LBL_Pipes
        '
        Me.LBL_Pipes.AutoSize = True
        Me.LBL_Pipes.Location = New System.Drawing.Point(220, 8)
        Me.LBL_Pipes.Name = "LBL_Pipes"
        Me.LBL_Pipes.Text = "Pipes in Group:"
        '
        'CLB_Pipes
        '
        Me.CLB_Pipes.CheckOnClick = True
        Me.CLB_Pipes.Location = New System.Drawing.Point(220, 26)
        Me.CLB_Pipes.Name = "CLB_Pipes"
        Me.CLB_Pipes.Size = New System.Drawing.Size(220, 322)
        Me.CLB_Pipes.TabIndex = 4
        '
        'LBL_Jcts
        '
        Me.LBL_Jcts.AutoSize = True
        Me.LBL_Jcts.Location = New System.Drawing.Point(450, 8)
        Me.LBL_Jcts.Name = "LBL_Jcts"
        Me.LBL_Jcts.Text = "Junctions in Group:"
        '
        'CLB_Jcts
        '
        Me.CLB_Jcts.CheckOnClick = True
        Me.CLB_Jcts.Location = New System.Drawing.Point(450, 26)
        Me.CLB_Jcts.Name = "CLB_Jcts"
        Me.CLB_Jcts.Size = New System.Drawing.Size(220, 322)
        Me.CLB_Jcts.TabIndex = 5
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(506, 360)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.TabIndex = 6
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(590, 360)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.TabIndex = 7
        Me.BTN_Cancel.Text = "Cancel"
        '
        'GroupManagerForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(680, 396)
        Me.Controls.Add(Me.LBL_Groups)
        Me.Controls.Add(Me.LST_Groups)
        Me.Controls.Add(Me.BTN_NewGroup)
        Me.Controls.Add(Me.BTN_RenameGroup)
        Me.Controls.Add(Me.BTN_DeleteGroup)
        Me.Controls.Add(Me.LBL_Pipes)
        Me.Controls.Add(Me.CLB_Pipes)
        Me.Controls.Add(Me.LBL_Jcts)
        Me.Controls.Add(Me.CLB_Jcts)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GroupManagerForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Group Manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
