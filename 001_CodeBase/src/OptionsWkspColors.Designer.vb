<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsWkspColors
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
        Me.BTN_SetBackgroundSame = New System.Windows.Forms.Button()
        Me.GRD_ColorsDefined = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.frmFonts = New System.Windows.Forms.GroupBox()
        Me.BTN_Fonts = New System.Windows.Forms.Button()
        Me.LBL_FontHeader = New System.Windows.Forms.Label()
        Me.LBL_Font = New System.Windows.Forms.Label()
        Me.BTN_SetColors = New System.Windows.Forms.Button()
        CType(Me.GRD_ColorsDefined, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmFonts.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_SetBackgroundSame
        '
        Me.BTN_SetBackgroundSame.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetBackgroundSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetBackgroundSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetBackgroundSame.Location = New System.Drawing.Point(172, 257)
        Me.BTN_SetBackgroundSame.Name = "BTN_SetBackgroundSame"
        Me.BTN_SetBackgroundSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetBackgroundSame.Size = New System.Drawing.Size(205, 23)
        Me.BTN_SetBackgroundSame.TabIndex = 104
        Me.BTN_SetBackgroundSame.Text = "Set All Background Colors to Base Color"
        Me.BTN_SetBackgroundSame.UseVisualStyleBackColor = False
        '
        'GRD_ColorsDefined
        '
        Me.GRD_ColorsDefined.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_ColorsDefined.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ColorsDefined.ExtendLastCol = True
        Me.GRD_ColorsDefined.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ColorsDefined.Location = New System.Drawing.Point(20, 20)
        Me.GRD_ColorsDefined.Name = "GRD_ColorsDefined"
        Me.GRD_ColorsDefined.NodeClosedPicture = Nothing
        Me.GRD_ColorsDefined.NodeOpenPicture = Nothing
        Me.GRD_ColorsDefined.OutlineCol = -1
        Me.GRD_ColorsDefined.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.GRD_ColorsDefined.Size = New System.Drawing.Size(357, 231)
        Me.GRD_ColorsDefined.TabIndex = 102
        Me.GRD_ColorsDefined.TreeColor = System.Drawing.Color.DarkGray
        '
        'frmFonts
        '
        Me.frmFonts.BackColor = System.Drawing.SystemColors.Control
        Me.frmFonts.Controls.Add(Me.BTN_Fonts)
        Me.frmFonts.Controls.Add(Me.LBL_FontHeader)
        Me.frmFonts.Controls.Add(Me.LBL_Font)
        Me.frmFonts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmFonts.Location = New System.Drawing.Point(20, 321)
        Me.frmFonts.Name = "frmFonts"
        Me.frmFonts.Padding = New System.Windows.Forms.Padding(0)
        Me.frmFonts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmFonts.Size = New System.Drawing.Size(357, 103)
        Me.frmFonts.TabIndex = 105
        Me.frmFonts.TabStop = False
        Me.frmFonts.Text = "&Fonts"
        '
        'BTN_Fonts
        '
        Me.BTN_Fonts.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Fonts.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Fonts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Fonts.Location = New System.Drawing.Point(257, 38)
        Me.BTN_Fonts.Name = "BTN_Fonts"
        Me.BTN_Fonts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Fonts.Size = New System.Drawing.Size(88, 23)
        Me.BTN_Fonts.TabIndex = 104
        Me.BTN_Fonts.Text = "Ch&ange Font..."
        Me.BTN_Fonts.UseVisualStyleBackColor = False
        '
        'LBL_FontHeader
        '
        Me.LBL_FontHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_FontHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FontHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FontHeader.Location = New System.Drawing.Point(9, 22)
        Me.LBL_FontHeader.Name = "LBL_FontHeader"
        Me.LBL_FontHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FontHeader.Size = New System.Drawing.Size(223, 13)
        Me.LBL_FontHeader.TabIndex = 102
        Me.LBL_FontHeader.Text = "Font for Junction and Pipe Numbers:"
        '
        'LBL_Font
        '
        Me.LBL_Font.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Font.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Font.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Font.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Font.Location = New System.Drawing.Point(10, 38)
        Me.LBL_Font.Name = "LBL_Font"
        Me.LBL_Font.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Font.Size = New System.Drawing.Size(241, 54)
        Me.LBL_Font.TabIndex = 103
        Me.LBL_Font.Text = "Font..."
        '
        'BTN_SetColors
        '
        Me.BTN_SetColors.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetColors.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetColors.Location = New System.Drawing.Point(20, 257)
        Me.BTN_SetColors.Name = "BTN_SetColors"
        Me.BTN_SetColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetColors.Size = New System.Drawing.Size(88, 23)
        Me.BTN_SetColors.TabIndex = 103
        Me.BTN_SetColors.Text = "S&et Color..."
        Me.BTN_SetColors.UseVisualStyleBackColor = False
        '
        'OptionsWkspColors
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.BTN_SetBackgroundSame)
        Me.Controls.Add(Me.GRD_ColorsDefined)
        Me.Controls.Add(Me.frmFonts)
        Me.Controls.Add(Me.BTN_SetColors)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsWkspColors"
        Me.Size = New System.Drawing.Size(386, 439)
        CType(Me.GRD_ColorsDefined, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmFonts.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents BTN_SetBackgroundSame As System.Windows.Forms.Button
    Public WithEvents GRD_ColorsDefined As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents frmFonts As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Fonts As System.Windows.Forms.Button
    Public WithEvents LBL_FontHeader As System.Windows.Forms.Label
    Public WithEvents LBL_Font As System.Windows.Forms.Label
    Public WithEvents BTN_SetColors As System.Windows.Forms.Button

End Class
