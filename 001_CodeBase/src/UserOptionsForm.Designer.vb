<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserOptionsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserOptionsForm))
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_UserDefault = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button()
        Me.BTN_AppDefaults = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.PNL_UserOption = New AFTPanel()
        Me.PNL_UserOptionControlFrame = New AFTPanel()
        Me.BTN_ExpandNode = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree = New System.Windows.Forms.Button()
        Me.BTN_ExpandTree = New System.Windows.Forms.Button()
        Me.TVW_Options = New System.Windows.Forms.TreeView()
        Me.BTN_LoadFromFile = New System.Windows.Forms.Button()
        Me.BTN_SaveToFile = New System.Windows.Forms.Button()
        Me.PNL_UserOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(691, 568)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(131, 21)
        Me.BTN_OK.TabIndex = 1
        Me.BTN_OK.Text = "Save and Close"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_UserDefault
        '
        Me.BTN_UserDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UserDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UserDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UserDefault.Location = New System.Drawing.Point(242, 596)
        Me.BTN_UserDefault.Name = "BTN_UserDefault"
        Me.BTN_UserDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UserDefault.Size = New System.Drawing.Size(173, 21)
        Me.BTN_UserDefault.TabIndex = 8
        Me.BTN_UserDefault.Text = "Load User Defaults"
        Me.BTN_UserDefault.UseVisualStyleBackColor = False
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.AutoSize = True
        Me.BTN_SetAsDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(242, 567)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(173, 23)
        Me.BTN_SetAsDefault.TabIndex = 9
        Me.BTN_SetAsDefault.Text = "Save As New User Defaults"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = False
        '
        'BTN_AppDefaults
        '
        Me.BTN_AppDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AppDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AppDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AppDefaults.Location = New System.Drawing.Point(430, 596)
        Me.BTN_AppDefaults.Name = "BTN_AppDefaults"
        Me.BTN_AppDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AppDefaults.Size = New System.Drawing.Size(162, 21)
        Me.BTN_AppDefaults.TabIndex = 10
        Me.BTN_AppDefaults.Text = "Reset To Fathom Default"
        Me.BTN_AppDefaults.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(692, 596)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(130, 21)
        Me.BTN_Cancel.TabIndex = 11
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'PNL_UserOption
        '
        Me.PNL_UserOption.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_UserOption.BorderColorLight = System.Drawing.Color.Empty
        Me.PNL_UserOption.BorderShowBottom = False
        Me.PNL_UserOption.BorderShowLeft = False
        Me.PNL_UserOption.BorderShowRight = False
        Me.PNL_UserOption.BorderShowTop = False
        Me.PNL_UserOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_UserOption.Caption = ""
        Me.PNL_UserOption.Controls.Add(Me.PNL_UserOptionControlFrame)
        Me.PNL_UserOption.Controls.Add(Me.BTN_ExpandNode)
        Me.PNL_UserOption.Controls.Add(Me.BTN_CollapseTree)
        Me.PNL_UserOption.Controls.Add(Me.BTN_ExpandTree)
        Me.PNL_UserOption.Controls.Add(Me.TVW_Options)
        Me.PNL_UserOption.FrameStyle = AFTPanel.FrameStyleEnum.FixedSingle
        Me.PNL_UserOption.GradientAngle = 90.0!
        Me.PNL_UserOption.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_UserOption.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_UserOption.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_UserOption.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_UserOption.Location = New System.Drawing.Point(12, 11)
        Me.PNL_UserOption.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.PNL_UserOption.Name = "PNL_UserOption"
        Me.PNL_UserOption.Size = New System.Drawing.Size(809, 541)
        Me.PNL_UserOption.TabIndex = 0
        Me.PNL_UserOption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PNL_UserOptionControlFrame
        '
        Me.PNL_UserOptionControlFrame.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_UserOptionControlFrame.BorderColorLight = System.Drawing.Color.Empty
        Me.PNL_UserOptionControlFrame.Caption = ""
        Me.PNL_UserOptionControlFrame.GradientAngle = 90.0!
        Me.PNL_UserOptionControlFrame.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_UserOptionControlFrame.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_UserOptionControlFrame.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_UserOptionControlFrame.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_UserOptionControlFrame.Location = New System.Drawing.Point(229, 11)
        Me.PNL_UserOptionControlFrame.Name = "PNL_UserOptionControlFrame"
        Me.PNL_UserOptionControlFrame.Padding = New System.Windows.Forms.Padding(2)
        Me.PNL_UserOptionControlFrame.Size = New System.Drawing.Size(558, 495)
        Me.PNL_UserOptionControlFrame.TabIndex = 10
        Me.PNL_UserOptionControlFrame.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_ExpandNode
        '
        Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandNode.Image = CType(resources.GetObject("BTN_ExpandNode.Image"), System.Drawing.Image)
        Me.BTN_ExpandNode.Location = New System.Drawing.Point(33, 512)
        Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
        Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandNode.Size = New System.Drawing.Size(21, 21)
        Me.BTN_ExpandNode.TabIndex = 8
        Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_ExpandNode.UseVisualStyleBackColor = False
        '
        'BTN_CollapseTree
        '
        Me.BTN_CollapseTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CollapseTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CollapseTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CollapseTree.Image = CType(resources.GetObject("BTN_CollapseTree.Image"), System.Drawing.Image)
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(54, 512)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(21, 21)
        Me.BTN_CollapseTree.TabIndex = 9
        Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_CollapseTree.UseVisualStyleBackColor = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandTree.Image = CType(resources.GetObject("BTN_ExpandTree.Image"), System.Drawing.Image)
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(12, 512)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(21, 21)
        Me.BTN_ExpandTree.TabIndex = 7
        Me.BTN_ExpandTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_ExpandTree.UseVisualStyleBackColor = False
        '
        'TVW_Options
        '
        Me.TVW_Options.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TVW_Options.HideSelection = False
        Me.TVW_Options.Location = New System.Drawing.Point(12, 11)
        Me.TVW_Options.Name = "TVW_Options"
        Me.TVW_Options.Size = New System.Drawing.Size(201, 495)
        Me.TVW_Options.TabIndex = 0
        '
        'BTN_LoadFromFile
        '
        Me.BTN_LoadFromFile.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LoadFromFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LoadFromFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LoadFromFile.Location = New System.Drawing.Point(12, 596)
        Me.BTN_LoadFromFile.Name = "BTN_LoadFromFile"
        Me.BTN_LoadFromFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LoadFromFile.Size = New System.Drawing.Size(173, 21)
        Me.BTN_LoadFromFile.TabIndex = 12
        Me.BTN_LoadFromFile.Text = "Load Settings From File"
        Me.BTN_LoadFromFile.UseVisualStyleBackColor = False
        Me.BTN_LoadFromFile.Visible = False
        '
        'BTN_SaveToFile
        '
        Me.BTN_SaveToFile.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveToFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveToFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveToFile.Location = New System.Drawing.Point(12, 569)
        Me.BTN_SaveToFile.Name = "BTN_SaveToFile"
        Me.BTN_SaveToFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveToFile.Size = New System.Drawing.Size(173, 21)
        Me.BTN_SaveToFile.TabIndex = 13
        Me.BTN_SaveToFile.Text = "Save Settings To File"
        Me.BTN_SaveToFile.UseVisualStyleBackColor = False
        Me.BTN_SaveToFile.Visible = False
        '
        'UserOptionsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(845, 629)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_SaveToFile)
        Me.Controls.Add(Me.BTN_LoadFromFile)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_UserDefault)
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.BTN_AppDefaults)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.PNL_UserOption)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserOptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Options"
        Me.PNL_UserOption.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PNL_UserOption As AFTPanel
    Friend WithEvents TVW_Options As System.Windows.Forms.TreeView
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
    Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
    Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
    Friend WithEvents PNL_UserOptionControlFrame As AFTPanel
    Public WithEvents BTN_UserDefault As System.Windows.Forms.Button
    Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Public WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_LoadFromFile As System.Windows.Forms.Button
    Public WithEvents BTN_SaveToFile As System.Windows.Forms.Button
End Class
