<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GuideConfig_Form
    Inherits Form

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
        BTN_OK = New Button()
        BTN_Help = New Button()
        BTN_Cancel = New Button()
        BTN_AppDefaults = New Button()
        BTN_SaveAsDefaults = New Button()
        BTN_UserDefault = New Button()
        FRM_DirectionColors = New GroupBox()
        LBL_DirBubArrowColor = New Label()
        BTN_DirBubArrowColor = New Button()
        TXT_DirBubArrowColor = New TextBox()
        LBL_DirBubTextColor = New Label()
        BTN_DirBubTextColor = New Button()
        TXT_DirBubTextColor = New TextBox()
        LBL_DirBubBackColor = New Label()
        BTN_SetDirBubBackColor = New Button()
        TXT_DirBubBackColor = New TextBox()
        FRM_DirectionColors.SuspendLayout()
        SuspendLayout()
        ' 
        ' BTN_OK
        ' 
        BTN_OK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_OK.BackColor = SystemColors.Control
        BTN_OK.Cursor = Cursors.Default
        BTN_OK.ForeColor = SystemColors.ControlText
        BTN_OK.Image = My.Resources.Resources.aft16_check
        BTN_OK.ImageAlign = ContentAlignment.MiddleLeft
        BTN_OK.Location = New Point(258, 154)
        BTN_OK.Name = "BTN_OK"
        BTN_OK.RightToLeft = RightToLeft.No
        BTN_OK.Size = New Size(110, 27)
        BTN_OK.TabIndex = 3
        BTN_OK.Text = "&OK"
        BTN_OK.UseVisualStyleBackColor = False
        ' 
        ' BTN_Help
        ' 
        BTN_Help.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_Help.BackColor = SystemColors.Control
        BTN_Help.Cursor = Cursors.Default
        BTN_Help.ForeColor = SystemColors.ControlText
        BTN_Help.Image = My.Resources.Resources.aft16_Help
        BTN_Help.ImageAlign = ContentAlignment.MiddleLeft
        BTN_Help.Location = New Point(128, 154)
        BTN_Help.Name = "BTN_Help"
        BTN_Help.RightToLeft = RightToLeft.No
        BTN_Help.Size = New Size(110, 27)
        BTN_Help.TabIndex = 5
        BTN_Help.Text = " &Help"
        BTN_Help.UseVisualStyleBackColor = False
        BTN_Help.Visible = False
        ' 
        ' BTN_Cancel
        ' 
        BTN_Cancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_Cancel.BackColor = SystemColors.Control
        BTN_Cancel.Cursor = Cursors.Default
        BTN_Cancel.DialogResult = DialogResult.Cancel
        BTN_Cancel.ForeColor = SystemColors.ControlText
        BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        BTN_Cancel.ImageAlign = ContentAlignment.MiddleLeft
        BTN_Cancel.Location = New Point(258, 184)
        BTN_Cancel.Name = "BTN_Cancel"
        BTN_Cancel.RightToLeft = RightToLeft.No
        BTN_Cancel.Size = New Size(110, 27)
        BTN_Cancel.TabIndex = 6
        BTN_Cancel.Text = "       Cancel"
        BTN_Cancel.UseVisualStyleBackColor = False
        ' 
        ' BTN_AppDefaults
        ' 
        BTN_AppDefaults.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_AppDefaults.BackColor = SystemColors.Control
        BTN_AppDefaults.Cursor = Cursors.Default
        BTN_AppDefaults.ForeColor = SystemColors.ControlText
        BTN_AppDefaults.Location = New Point(128, 184)
        BTN_AppDefaults.Name = "BTN_AppDefaults"
        BTN_AppDefaults.RightToLeft = RightToLeft.No
        BTN_AppDefaults.Size = New Size(110, 27)
        BTN_AppDefaults.TabIndex = 2
        BTN_AppDefaults.Text = "Fathom &Default"
        BTN_AppDefaults.UseVisualStyleBackColor = False
        ' 
        ' BTN_SaveAsDefaults
        ' 
        BTN_SaveAsDefaults.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_SaveAsDefaults.BackColor = SystemColors.Control
        BTN_SaveAsDefaults.Cursor = Cursors.Default
        BTN_SaveAsDefaults.ForeColor = SystemColors.ControlText
        BTN_SaveAsDefaults.Location = New Point(12, 184)
        BTN_SaveAsDefaults.Name = "BTN_SaveAsDefaults"
        BTN_SaveAsDefaults.RightToLeft = RightToLeft.No
        BTN_SaveAsDefaults.Size = New Size(110, 27)
        BTN_SaveAsDefaults.TabIndex = 4
        BTN_SaveAsDefaults.Text = "&Set as Default"
        BTN_SaveAsDefaults.UseVisualStyleBackColor = False
        ' 
        ' BTN_UserDefault
        ' 
        BTN_UserDefault.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        BTN_UserDefault.BackColor = SystemColors.Control
        BTN_UserDefault.Cursor = Cursors.Default
        BTN_UserDefault.ForeColor = SystemColors.ControlText
        BTN_UserDefault.Location = New Point(12, 154)
        BTN_UserDefault.Name = "BTN_UserDefault"
        BTN_UserDefault.RightToLeft = RightToLeft.No
        BTN_UserDefault.Size = New Size(110, 27)
        BTN_UserDefault.TabIndex = 1
        BTN_UserDefault.Text = "&User Default"
        BTN_UserDefault.UseVisualStyleBackColor = False
        ' 
        ' FRM_DirectionColors
        ' 
        FRM_DirectionColors.Controls.Add(LBL_DirBubArrowColor)
        FRM_DirectionColors.Controls.Add(BTN_DirBubArrowColor)
        FRM_DirectionColors.Controls.Add(TXT_DirBubArrowColor)
        FRM_DirectionColors.Controls.Add(LBL_DirBubTextColor)
        FRM_DirectionColors.Controls.Add(BTN_DirBubTextColor)
        FRM_DirectionColors.Controls.Add(TXT_DirBubTextColor)
        FRM_DirectionColors.Controls.Add(LBL_DirBubBackColor)
        FRM_DirectionColors.Controls.Add(BTN_SetDirBubBackColor)
        FRM_DirectionColors.Controls.Add(TXT_DirBubBackColor)
        FRM_DirectionColors.Location = New Point(12, 12)
        FRM_DirectionColors.Name = "FRM_DirectionColors"
        FRM_DirectionColors.Size = New Size(242, 117)
        FRM_DirectionColors.TabIndex = 0
        FRM_DirectionColors.TabStop = False
        FRM_DirectionColors.Text = "Direction Bubble Colors"
        ' 
        ' LBL_DirBubArrowColor
        ' 
        LBL_DirBubArrowColor.BackColor = SystemColors.Control
        LBL_DirBubArrowColor.Cursor = Cursors.Default
        LBL_DirBubArrowColor.ForeColor = SystemColors.ControlText
        LBL_DirBubArrowColor.Location = New Point(16, 83)
        LBL_DirBubArrowColor.Name = "LBL_DirBubArrowColor"
        LBL_DirBubArrowColor.RightToLeft = RightToLeft.No
        LBL_DirBubArrowColor.Size = New Size(80, 15)
        LBL_DirBubArrowColor.TabIndex = 6
        LBL_DirBubArrowColor.Text = "Number/Arrow:"
        ' 
        ' BTN_DirBubArrowColor
        ' 
        BTN_DirBubArrowColor.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
        BTN_DirBubArrowColor.Location = New Point(184, 81)
        BTN_DirBubArrowColor.Name = "BTN_DirBubArrowColor"
        BTN_DirBubArrowColor.Size = New Size(21, 21)
        BTN_DirBubArrowColor.TabIndex = 8
        BTN_DirBubArrowColor.UseVisualStyleBackColor = True
        ' 
        ' TXT_DirBubArrowColor
        ' 
        TXT_DirBubArrowColor.BorderStyle = BorderStyle.FixedSingle
        TXT_DirBubArrowColor.Location = New Point(102, 81)
        TXT_DirBubArrowColor.Name = "TXT_DirBubArrowColor"
        TXT_DirBubArrowColor.ReadOnly = True
        TXT_DirBubArrowColor.Size = New Size(76, 20)
        TXT_DirBubArrowColor.TabIndex = 7
        ' 
        ' LBL_DirBubTextColor
        ' 
        LBL_DirBubTextColor.BackColor = SystemColors.Control
        LBL_DirBubTextColor.Cursor = Cursors.Default
        LBL_DirBubTextColor.ForeColor = SystemColors.ControlText
        LBL_DirBubTextColor.Location = New Point(16, 58)
        LBL_DirBubTextColor.Name = "LBL_DirBubTextColor"
        LBL_DirBubTextColor.RightToLeft = RightToLeft.No
        LBL_DirBubTextColor.Size = New Size(80, 15)
        LBL_DirBubTextColor.TabIndex = 3
        LBL_DirBubTextColor.Text = "Text:"
        ' 
        ' BTN_DirBubTextColor
        ' 
        BTN_DirBubTextColor.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
        BTN_DirBubTextColor.Location = New Point(184, 55)
        BTN_DirBubTextColor.Name = "BTN_DirBubTextColor"
        BTN_DirBubTextColor.Size = New Size(21, 21)
        BTN_DirBubTextColor.TabIndex = 5
        BTN_DirBubTextColor.UseVisualStyleBackColor = True
        ' 
        ' TXT_DirBubTextColor
        ' 
        TXT_DirBubTextColor.BorderStyle = BorderStyle.FixedSingle
        TXT_DirBubTextColor.Location = New Point(102, 55)
        TXT_DirBubTextColor.Name = "TXT_DirBubTextColor"
        TXT_DirBubTextColor.ReadOnly = True
        TXT_DirBubTextColor.Size = New Size(76, 20)
        TXT_DirBubTextColor.TabIndex = 4
        ' 
        ' LBL_DirBubBackColor
        ' 
        LBL_DirBubBackColor.BackColor = SystemColors.Control
        LBL_DirBubBackColor.Cursor = Cursors.Default
        LBL_DirBubBackColor.ForeColor = SystemColors.ControlText
        LBL_DirBubBackColor.Location = New Point(16, 33)
        LBL_DirBubBackColor.Name = "LBL_DirBubBackColor"
        LBL_DirBubBackColor.RightToLeft = RightToLeft.No
        LBL_DirBubBackColor.Size = New Size(80, 15)
        LBL_DirBubBackColor.TabIndex = 0
        LBL_DirBubBackColor.Text = "Background:"
        ' 
        ' BTN_SetDirBubBackColor
        ' 
        BTN_SetDirBubBackColor.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
        BTN_SetDirBubBackColor.Location = New Point(184, 29)
        BTN_SetDirBubBackColor.Name = "BTN_SetDirBubBackColor"
        BTN_SetDirBubBackColor.Size = New Size(21, 21)
        BTN_SetDirBubBackColor.TabIndex = 2
        BTN_SetDirBubBackColor.UseVisualStyleBackColor = True
        ' 
        ' TXT_DirBubBackColor
        ' 
        TXT_DirBubBackColor.BorderStyle = BorderStyle.FixedSingle
        TXT_DirBubBackColor.Location = New Point(102, 29)
        TXT_DirBubBackColor.Name = "TXT_DirBubBackColor"
        TXT_DirBubBackColor.ReadOnly = True
        TXT_DirBubBackColor.Size = New Size(76, 20)
        TXT_DirBubBackColor.TabIndex = 1
        ' 
        ' GuideConfig_Form
        ' 
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(380, 217)
        Controls.Add(FRM_DirectionColors)
        Controls.Add(BTN_OK)
        Controls.Add(BTN_Help)
        Controls.Add(BTN_Cancel)
        Controls.Add(BTN_AppDefaults)
        Controls.Add(BTN_SaveAsDefaults)
        Controls.Add(BTN_UserDefault)
        Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "GuideConfig_Form"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Guide Configuration"
        FRM_DirectionColors.ResumeLayout(False)
        FRM_DirectionColors.PerformLayout()
        ResumeLayout(False)
    End Sub
    Public WithEvents BTN_OK As Button
    Public WithEvents BTN_Help As Button
    Public WithEvents BTN_Cancel As Button
    Public WithEvents BTN_AppDefaults As Button
    Public WithEvents BTN_SaveAsDefaults As Button
    Public WithEvents BTN_UserDefault As Button
    Friend WithEvents FRM_DirectionColors As GroupBox
    Friend WithEvents BTN_SetDirBubBackColor As Button
    Friend WithEvents TXT_DirBubBackColor As TextBox
    Public WithEvents LBL_DirBubBackColor As Label
    Public WithEvents LBL_DirBubArrowColor As Label
    Friend WithEvents BTN_DirBubArrowColor As Button
    Friend WithEvents TXT_DirBubArrowColor As TextBox
    Public WithEvents LBL_DirBubTextColor As Label
    Friend WithEvents BTN_DirBubTextColor As Button
    Friend WithEvents TXT_DirBubTextColor As TextBox
End Class
