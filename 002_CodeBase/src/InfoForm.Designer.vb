<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class InfoForm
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
        Me.LST_Info = New System.Windows.Forms.ListBox
        Me.LBL_Header = New System.Windows.Forms.Label
        Me.BTN_Close = New System.Windows.Forms.Button
        Me.GBX_QuestionControls = New System.Windows.Forms.GroupBox
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.LBL_Question = New System.Windows.Forms.Label
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Yes = New System.Windows.Forms.Button
        Me.BTN_No = New System.Windows.Forms.Button
        Me.GBX_InfoControls = New System.Windows.Forms.GroupBox
        Me.BTN_Copy = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_File = New System.Windows.Forms.Button
        Me.GBX_QuestionControls.SuspendLayout()
        Me.GBX_InfoControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'LST_Info
        '
        Me.LST_Info.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LST_Info.FormattingEnabled = True
        Me.LST_Info.HorizontalScrollbar = True
        Me.LST_Info.Location = New System.Drawing.Point(11, 37)
        Me.LST_Info.Name = "LST_Info"
        Me.LST_Info.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.LST_Info.Size = New System.Drawing.Size(472, 199)
        Me.LST_Info.TabIndex = 0
        Me.LST_Info.TabStop = False
        '
        'LBL_Header
        '
        Me.LBL_Header.AutoSize = True
        Me.LBL_Header.Location = New System.Drawing.Point(8, 16)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.Size = New System.Drawing.Size(62, 13)
        Me.LBL_Header.TabIndex = 0
        Me.LBL_Header.Text = "Information:"
        '
        'BTN_Close
        '
        Me.BTN_Close.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_Close.Location = New System.Drawing.Point(343, 246)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Close.TabIndex = 0
        Me.BTN_Close.TabStop = False
        Me.BTN_Close.Text = "&Close"
        Me.BTN_Close.UseVisualStyleBackColor = True
        '
        'GBX_QuestionControls
        '
        Me.GBX_QuestionControls.Controls.Add(Me.BTN_Cancel)
        Me.GBX_QuestionControls.Controls.Add(Me.LBL_Question)
        Me.GBX_QuestionControls.Controls.Add(Me.BTN_OK)
        Me.GBX_QuestionControls.Controls.Add(Me.BTN_Yes)
        Me.GBX_QuestionControls.Controls.Add(Me.BTN_No)
        Me.GBX_QuestionControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.GBX_QuestionControls.Location = New System.Drawing.Point(10, 5)
        Me.GBX_QuestionControls.Name = "GBX_QuestionControls"
        Me.GBX_QuestionControls.Size = New System.Drawing.Size(495, 148)
        Me.GBX_QuestionControls.TabIndex = 0
        Me.GBX_QuestionControls.TabStop = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.Location = New System.Drawing.Point(203, 114)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 0
        Me.BTN_Cancel.TabStop = False
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'LBL_Question
        '
        Me.LBL_Question.AutoSize = True
        Me.LBL_Question.Location = New System.Drawing.Point(8, 16)
        Me.LBL_Question.Name = "LBL_Question"
        Me.LBL_Question.Size = New System.Drawing.Size(49, 13)
        Me.LBL_Question.TabIndex = 0
        Me.LBL_Question.Text = "Question"
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(107, 114)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.TabStop = False
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_Yes
        '
        Me.BTN_Yes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Yes.Location = New System.Drawing.Point(11, 114)
        Me.BTN_Yes.Name = "BTN_Yes"
        Me.BTN_Yes.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Yes.TabIndex = 0
        Me.BTN_Yes.TabStop = False
        Me.BTN_Yes.Text = "&Yes"
        Me.BTN_Yes.UseVisualStyleBackColor = True
        '
        'BTN_No
        '
        Me.BTN_No.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_No.DialogResult = System.Windows.Forms.DialogResult.No
        Me.BTN_No.Location = New System.Drawing.Point(107, 114)
        Me.BTN_No.Name = "BTN_No"
        Me.BTN_No.Size = New System.Drawing.Size(90, 23)
        Me.BTN_No.TabIndex = 9
        Me.BTN_No.Text = "&No"
        Me.BTN_No.UseVisualStyleBackColor = True
        '
        'GBX_InfoControls
        '
        Me.GBX_InfoControls.Controls.Add(Me.BTN_Copy)
        Me.GBX_InfoControls.Controls.Add(Me.BTN_Help)
        Me.GBX_InfoControls.Controls.Add(Me.LBL_Header)
        Me.GBX_InfoControls.Controls.Add(Me.LST_Info)
        Me.GBX_InfoControls.Controls.Add(Me.BTN_File)
        Me.GBX_InfoControls.Controls.Add(Me.BTN_Close)
        Me.GBX_InfoControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.GBX_InfoControls.Location = New System.Drawing.Point(10, 153)
        Me.GBX_InfoControls.Name = "GBX_InfoControls"
        Me.GBX_InfoControls.Size = New System.Drawing.Size(495, 278)
        Me.GBX_InfoControls.TabIndex = 0
        Me.GBX_InfoControls.TabStop = False
        '
        'BTN_Copy
        '
        Me.BTN_Copy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_Copy.Location = New System.Drawing.Point(55, 246)
        Me.BTN_Copy.Name = "BTN_Copy"
        Me.BTN_Copy.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Copy.TabIndex = 0
        Me.BTN_Copy.TabStop = False
        Me.BTN_Copy.Text = "Copy &All"
        Me.BTN_Copy.UseVisualStyleBackColor = True
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_Help.Location = New System.Drawing.Point(247, 246)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 0
        Me.BTN_Help.TabStop = False
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = True
        '
        'BTN_File
        '
        Me.BTN_File.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_File.Location = New System.Drawing.Point(151, 246)
        Me.BTN_File.Name = "BTN_File"
        Me.BTN_File.Size = New System.Drawing.Size(90, 23)
        Me.BTN_File.TabIndex = 0
        Me.BTN_File.TabStop = False
        Me.BTN_File.Text = "&Send To File..."
        Me.BTN_File.UseVisualStyleBackColor = True
        '
        'InfoForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(515, 444)
        Me.ControlBox = False
        Me.Controls.Add(Me.GBX_InfoControls)
        Me.Controls.Add(Me.GBX_QuestionControls)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InfoForm"
        Me.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Information"
        Me.GBX_QuestionControls.ResumeLayout(False)
        Me.GBX_QuestionControls.PerformLayout()
        Me.GBX_InfoControls.ResumeLayout(False)
        Me.GBX_InfoControls.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LST_Info As System.Windows.Forms.ListBox
    Friend WithEvents LBL_Header As System.Windows.Forms.Label
    Friend WithEvents BTN_Close As System.Windows.Forms.Button
    Friend WithEvents GBX_QuestionControls As System.Windows.Forms.GroupBox
    Friend WithEvents GBX_InfoControls As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_File As System.Windows.Forms.Button
    Friend WithEvents BTN_Copy As System.Windows.Forms.Button
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_Yes As System.Windows.Forms.Button
    Friend WithEvents BTN_No As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents LBL_Question As System.Windows.Forms.Label
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
End Class
