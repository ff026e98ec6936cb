<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintFormatForm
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
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.GBX_FormattingOptions = New System.Windows.Forms.GroupBox
        Me.CHK_NewPage = New System.Windows.Forms.CheckBox
        Me.OPT_Format_Tab = New System.Windows.Forms.RadioButton
        Me.OPT_Format_DoubleSpace = New System.Windows.Forms.RadioButton
        Me.OPT_Format_SingleSpace = New System.Windows.Forms.RadioButton
        Me.OPT_Format_Comma = New System.Windows.Forms.RadioButton
        Me.GBX_Font = New System.Windows.Forms.GroupBox
        Me.LBL_FontStyle = New System.Windows.Forms.Label
        Me.LBL_Font = New System.Windows.Forms.Label
        Me.BTN_Font = New System.Windows.Forms.Button
        Me.GBX_Format = New System.Windows.Forms.GroupBox
        Me.CHK_Quotes = New System.Windows.Forms.CheckBox
        Me.LST_General = New CodeBase.AFTCheckedListBox
        Me.GBX_FormattingOptions.SuspendLayout()
        Me.GBX_Font.SuspendLayout()
        Me.GBX_Format.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(12, 173)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(75, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(93, 173)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'BTN_Help
        '
        Me.BTN_Help.Location = New System.Drawing.Point(174, 173)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = True
        '
        'GBX_FormattingOptions
        '
        Me.GBX_FormattingOptions.Controls.Add(Me.CHK_NewPage)
        Me.GBX_FormattingOptions.Location = New System.Drawing.Point(306, 12)
        Me.GBX_FormattingOptions.Name = "GBX_FormattingOptions"
        Me.GBX_FormattingOptions.Size = New System.Drawing.Size(200, 50)
        Me.GBX_FormattingOptions.TabIndex = 3
        Me.GBX_FormattingOptions.TabStop = False
        Me.GBX_FormattingOptions.Text = "Formatting Options"
        Me.GBX_FormattingOptions.Visible = False
        '
        'CHK_NewPage
        '
        Me.CHK_NewPage.AutoSize = True
        Me.CHK_NewPage.Location = New System.Drawing.Point(11, 22)
        Me.CHK_NewPage.Name = "CHK_NewPage"
        Me.CHK_NewPage.Size = New System.Drawing.Size(183, 17)
        Me.CHK_NewPage.TabIndex = 6
        Me.CHK_NewPage.Text = "Start Each Sectio&n on New Page"
        Me.CHK_NewPage.UseVisualStyleBackColor = True
        '
        'OPT_Format_Tab
        '
        Me.OPT_Format_Tab.AutoSize = True
        Me.OPT_Format_Tab.Location = New System.Drawing.Point(10, 90)
        Me.OPT_Format_Tab.Name = "OPT_Format_Tab"
        Me.OPT_Format_Tab.Size = New System.Drawing.Size(96, 17)
        Me.OPT_Format_Tab.TabIndex = 9
        Me.OPT_Format_Tab.Text = "&Tab Separated"
        Me.OPT_Format_Tab.UseVisualStyleBackColor = True
        '
        'OPT_Format_DoubleSpace
        '
        Me.OPT_Format_DoubleSpace.AutoSize = True
        Me.OPT_Format_DoubleSpace.Location = New System.Drawing.Point(10, 66)
        Me.OPT_Format_DoubleSpace.Name = "OPT_Format_DoubleSpace"
        Me.OPT_Format_DoubleSpace.Size = New System.Drawing.Size(145, 17)
        Me.OPT_Format_DoubleSpace.TabIndex = 8
        Me.OPT_Format_DoubleSpace.Text = "&Double Space Separated"
        Me.OPT_Format_DoubleSpace.UseVisualStyleBackColor = True
        '
        'OPT_Format_SingleSpace
        '
        Me.OPT_Format_SingleSpace.AutoSize = True
        Me.OPT_Format_SingleSpace.Location = New System.Drawing.Point(10, 42)
        Me.OPT_Format_SingleSpace.Name = "OPT_Format_SingleSpace"
        Me.OPT_Format_SingleSpace.Size = New System.Drawing.Size(140, 17)
        Me.OPT_Format_SingleSpace.TabIndex = 7
        Me.OPT_Format_SingleSpace.Text = "&Single Space Separated"
        Me.OPT_Format_SingleSpace.UseVisualStyleBackColor = True
        '
        'OPT_Format_Comma
        '
        Me.OPT_Format_Comma.AutoSize = True
        Me.OPT_Format_Comma.Checked = True
        Me.OPT_Format_Comma.Location = New System.Drawing.Point(10, 20)
        Me.OPT_Format_Comma.Name = "OPT_Format_Comma"
        Me.OPT_Format_Comma.Size = New System.Drawing.Size(112, 17)
        Me.OPT_Format_Comma.TabIndex = 6
        Me.OPT_Format_Comma.TabStop = True
        Me.OPT_Format_Comma.Text = "&Comma Separated"
        Me.OPT_Format_Comma.UseVisualStyleBackColor = True
        '
        'GBX_Font
        '
        Me.GBX_Font.Controls.Add(Me.LBL_FontStyle)
        Me.GBX_Font.Controls.Add(Me.LBL_Font)
        Me.GBX_Font.Controls.Add(Me.BTN_Font)
        Me.GBX_Font.Location = New System.Drawing.Point(306, 68)
        Me.GBX_Font.Name = "GBX_Font"
        Me.GBX_Font.Size = New System.Drawing.Size(200, 100)
        Me.GBX_Font.TabIndex = 5
        Me.GBX_Font.TabStop = False
        Me.GBX_Font.Text = "Font"
        Me.GBX_Font.Visible = False
        '
        'LBL_FontStyle
        '
        Me.LBL_FontStyle.Location = New System.Drawing.Point(90, 70)
        Me.LBL_FontStyle.Name = "LBL_FontStyle"
        Me.LBL_FontStyle.Size = New System.Drawing.Size(102, 15)
        Me.LBL_FontStyle.TabIndex = 2
        Me.LBL_FontStyle.Text = "LBL_FontStyle"
        Me.LBL_FontStyle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_Font
        '
        Me.LBL_Font.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Font.Location = New System.Drawing.Point(8, 17)
        Me.LBL_Font.Name = "LBL_Font"
        Me.LBL_Font.Size = New System.Drawing.Size(184, 46)
        Me.LBL_Font.TabIndex = 1
        Me.LBL_Font.Text = "LBL_Font"
        Me.LBL_Font.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_Font
        '
        Me.BTN_Font.Location = New System.Drawing.Point(9, 66)
        Me.BTN_Font.Name = "BTN_Font"
        Me.BTN_Font.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Font.TabIndex = 0
        Me.BTN_Font.Text = "&Fonts..."
        Me.BTN_Font.UseVisualStyleBackColor = True
        '
        'GBX_Format
        '
        Me.GBX_Format.Controls.Add(Me.CHK_Quotes)
        Me.GBX_Format.Controls.Add(Me.OPT_Format_Tab)
        Me.GBX_Format.Controls.Add(Me.OPT_Format_Comma)
        Me.GBX_Format.Controls.Add(Me.OPT_Format_DoubleSpace)
        Me.GBX_Format.Controls.Add(Me.OPT_Format_SingleSpace)
        Me.GBX_Format.Location = New System.Drawing.Point(512, 12)
        Me.GBX_Format.Name = "GBX_Format"
        Me.GBX_Format.Size = New System.Drawing.Size(200, 156)
        Me.GBX_Format.TabIndex = 6
        Me.GBX_Format.TabStop = False
        Me.GBX_Format.Text = "Format"
        Me.GBX_Format.Visible = False
        '
        'CHK_Quotes
        '
        Me.CHK_Quotes.AutoSize = True
        Me.CHK_Quotes.Checked = True
        Me.CHK_Quotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_Quotes.Location = New System.Drawing.Point(10, 122)
        Me.CHK_Quotes.Name = "CHK_Quotes"
        Me.CHK_Quotes.Size = New System.Drawing.Size(136, 17)
        Me.CHK_Quotes.TabIndex = 7
        Me.CHK_Quotes.Text = "&Enclose Text in Quotes"
        Me.CHK_Quotes.UseVisualStyleBackColor = True
        '
        'LST_General
        '
        Me.LST_General.FormattingEnabled = True
        Me.LST_General.Location = New System.Drawing.Point(12, 12)
        Me.LST_General.Name = "LST_General"
        Me.LST_General.Size = New System.Drawing.Size(285, 154)
        Me.LST_General.TabIndex = 7
        '
        'PrintFormatForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(723, 203)
        Me.ControlBox = False
        Me.Controls.Add(Me.LST_General)
        Me.Controls.Add(Me.GBX_Font)
        Me.Controls.Add(Me.GBX_FormattingOptions)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.GBX_Format)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintFormatForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrintFormatForm"
        Me.GBX_FormattingOptions.ResumeLayout(False)
        Me.GBX_FormattingOptions.PerformLayout()
        Me.GBX_Font.ResumeLayout(False)
        Me.GBX_Format.ResumeLayout(False)
        Me.GBX_Format.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents GBX_FormattingOptions As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_Format_Tab As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Format_DoubleSpace As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Format_SingleSpace As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Format_Comma As System.Windows.Forms.RadioButton
    Friend WithEvents CHK_NewPage As System.Windows.Forms.CheckBox
    Friend WithEvents GBX_Font As System.Windows.Forms.GroupBox
    Friend WithEvents GBX_Format As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_Quotes As System.Windows.Forms.CheckBox
    Friend WithEvents LST_General As CodeBase.AFTCheckedListBox
    Friend WithEvents BTN_Font As System.Windows.Forms.Button
    Friend WithEvents LBL_Font As System.Windows.Forms.Label
    Friend WithEvents LBL_FontStyle As System.Windows.Forms.Label
End Class
