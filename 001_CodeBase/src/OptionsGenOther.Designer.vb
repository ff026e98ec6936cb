<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsGenOther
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
        Me.CHK_Flash = New System.Windows.Forms.CheckBox
        Me.FRM_Flash = New System.Windows.Forms.GroupBox
        Me.TXT_Flash = New System.Windows.Forms.TextBox
        Me.LBL_Flash = New System.Windows.Forms.Label
        Me.FRM_MaxTablePoints = New System.Windows.Forms.GroupBox
        Me.TXT_MaxTablePoints = New System.Windows.Forms.TextBox
        Me.LBL_MaxTablePoints = New System.Windows.Forms.Label
        Me.FRM_Flash.SuspendLayout()
        Me.FRM_MaxTablePoints.SuspendLayout()
        Me.SuspendLayout()
        '
        'CHK_Flash
        '
        Me.CHK_Flash.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Flash.Checked = True
        Me.CHK_Flash.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_Flash.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Flash.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Flash.Location = New System.Drawing.Point(29, 80)
        Me.CHK_Flash.Name = "CHK_Flash"
        Me.CHK_Flash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Flash.Size = New System.Drawing.Size(105, 20)
        Me.CHK_Flash.TabIndex = 36
        Me.CHK_Flash.Text = "&Flash Curve Fit Button"
        Me.CHK_Flash.UseVisualStyleBackColor = False
        '
        'FRM_Flash
        '
        Me.FRM_Flash.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Flash.Controls.Add(Me.TXT_Flash)
        Me.FRM_Flash.Controls.Add(Me.LBL_Flash)
        Me.FRM_Flash.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Flash.Location = New System.Drawing.Point(20, 83)
        Me.FRM_Flash.Name = "FRM_Flash"
        Me.FRM_Flash.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Flash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Flash.Size = New System.Drawing.Size(240, 48)
        Me.FRM_Flash.TabIndex = 35
        Me.FRM_Flash.TabStop = False
        '
        'TXT_Flash
        '
        Me.TXT_Flash.AcceptsReturn = True
        Me.TXT_Flash.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Flash.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Flash.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Flash.Location = New System.Drawing.Point(162, 17)
        Me.TXT_Flash.MaxLength = 0
        Me.TXT_Flash.Name = "TXT_Flash"
        Me.TXT_Flash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Flash.Size = New System.Drawing.Size(56, 20)
        Me.TXT_Flash.TabIndex = 36
        '
        'LBL_Flash
        '
        Me.LBL_Flash.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Flash.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Flash.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Flash.Location = New System.Drawing.Point(15, 21)
        Me.LBL_Flash.Name = "LBL_Flash"
        Me.LBL_Flash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Flash.Size = New System.Drawing.Size(139, 19)
        Me.LBL_Flash.TabIndex = 35
        Me.LBL_Flash.Text = "Number of Fl&ashes:"
        '
        'FRM_MaxTablePoints
        '
        Me.FRM_MaxTablePoints.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MaxTablePoints.Controls.Add(Me.TXT_MaxTablePoints)
        Me.FRM_MaxTablePoints.Controls.Add(Me.LBL_MaxTablePoints)
        Me.FRM_MaxTablePoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MaxTablePoints.Location = New System.Drawing.Point(20, 20)
        Me.FRM_MaxTablePoints.Name = "FRM_MaxTablePoints"
        Me.FRM_MaxTablePoints.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MaxTablePoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MaxTablePoints.Size = New System.Drawing.Size(240, 48)
        Me.FRM_MaxTablePoints.TabIndex = 37
        Me.FRM_MaxTablePoints.TabStop = False
        Me.FRM_MaxTablePoints.Text = "Number of Data Points"
        '
        'TXT_MaxTablePoints
        '
        Me.TXT_MaxTablePoints.AcceptsReturn = True
        Me.TXT_MaxTablePoints.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxTablePoints.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxTablePoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxTablePoints.Location = New System.Drawing.Point(162, 17)
        Me.TXT_MaxTablePoints.MaxLength = 0
        Me.TXT_MaxTablePoints.Name = "TXT_MaxTablePoints"
        Me.TXT_MaxTablePoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxTablePoints.Size = New System.Drawing.Size(56, 20)
        Me.TXT_MaxTablePoints.TabIndex = 30
        '
        'LBL_MaxTablePoints
        '
        Me.LBL_MaxTablePoints.BackColor = System.Drawing.Color.Transparent
        Me.LBL_MaxTablePoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxTablePoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxTablePoints.Location = New System.Drawing.Point(15, 21)
        Me.LBL_MaxTablePoints.Name = "LBL_MaxTablePoints"
        Me.LBL_MaxTablePoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxTablePoints.Size = New System.Drawing.Size(141, 19)
        Me.LBL_MaxTablePoints.TabIndex = 29
        Me.LBL_MaxTablePoints.Text = "Ma&ximum Number in Tables:"
        '
        'OptionsGenOther
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FRM_MaxTablePoints)
        Me.Controls.Add(Me.CHK_Flash)
        Me.Controls.Add(Me.FRM_Flash)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsGenOther"
        Me.Size = New System.Drawing.Size(383, 439)
        Me.FRM_Flash.ResumeLayout(False)
        Me.FRM_Flash.PerformLayout()
        Me.FRM_MaxTablePoints.ResumeLayout(False)
        Me.FRM_MaxTablePoints.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CHK_Flash As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Flash As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Flash As System.Windows.Forms.TextBox
    Public WithEvents LBL_Flash As System.Windows.Forms.Label
    Public WithEvents FRM_MaxTablePoints As System.Windows.Forms.GroupBox
    Public WithEvents TXT_MaxTablePoints As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxTablePoints As System.Windows.Forms.Label
End Class
