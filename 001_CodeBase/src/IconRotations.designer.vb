<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IconRotations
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.T00 = New System.Windows.Forms.ToolStripButton()
        Me.T01 = New System.Windows.Forms.ToolStripButton()
        Me.T02 = New System.Windows.Forms.ToolStripButton()
        Me.T03 = New System.Windows.Forms.ToolStripButton()
        Me.T04 = New System.Windows.Forms.ToolStripButton()
        Me.T05 = New System.Windows.Forms.ToolStripButton()
        Me.T06 = New System.Windows.Forms.ToolStripButton()
        Me.T07 = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tx = New System.Windows.Forms.TextBox()
        Me.ty = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tText = New System.Windows.Forms.TextBox()
        Me.bFont = New System.Windows.Forms.Button()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowDrop = True
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.T00, Me.T01, Me.T02, Me.T03, Me.T04, Me.T05, Me.T06, Me.T07})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(297, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(289, 37)
        Me.ToolStrip1.TabIndex = 91
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'T00
        '
        Me.T00.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T00.DoubleClickEnabled = True
        Me.T00.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T00.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T00.Margin = New System.Windows.Forms.Padding(0)
        Me.T00.Name = "T00"
        Me.T00.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T00.Size = New System.Drawing.Size(36, 36)
        Me.T00.Tag = "0"
        Me.T00.Text = "Pipe Drawing Tool"
        '
        'T01
        '
        Me.T01.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T01.DoubleClickEnabled = True
        Me.T01.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T01.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T01.Margin = New System.Windows.Forms.Padding(0)
        Me.T01.Name = "T01"
        Me.T01.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T01.Size = New System.Drawing.Size(36, 36)
        Me.T01.Tag = "1"
        Me.T01.Text = "Pipe Drawing Tool"
        '
        'T02
        '
        Me.T02.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T02.DoubleClickEnabled = True
        Me.T02.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T02.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T02.Margin = New System.Windows.Forms.Padding(0)
        Me.T02.Name = "T02"
        Me.T02.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T02.Size = New System.Drawing.Size(36, 36)
        Me.T02.Tag = "2"
        Me.T02.Text = "Pipe Drawing Tool"
        '
        'T03
        '
        Me.T03.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T03.DoubleClickEnabled = True
        Me.T03.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T03.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T03.Margin = New System.Windows.Forms.Padding(0)
        Me.T03.Name = "T03"
        Me.T03.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T03.Size = New System.Drawing.Size(36, 36)
        Me.T03.Tag = "3"
        Me.T03.Text = "Pipe Drawing Tool"
        '
        'T04
        '
        Me.T04.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T04.DoubleClickEnabled = True
        Me.T04.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T04.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T04.Margin = New System.Windows.Forms.Padding(0)
        Me.T04.Name = "T04"
        Me.T04.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T04.Size = New System.Drawing.Size(36, 36)
        Me.T04.Tag = "4"
        Me.T04.Text = "Pipe Drawing Tool"
        '
        'T05
        '
        Me.T05.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T05.DoubleClickEnabled = True
        Me.T05.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T05.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T05.Margin = New System.Windows.Forms.Padding(0)
        Me.T05.Name = "T05"
        Me.T05.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T05.Size = New System.Drawing.Size(36, 36)
        Me.T05.Tag = "5"
        Me.T05.Text = "Pipe Drawing Tool"
        '
        'T06
        '
        Me.T06.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T06.DoubleClickEnabled = True
        Me.T06.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T06.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T06.Margin = New System.Windows.Forms.Padding(0)
        Me.T06.Name = "T06"
        Me.T06.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T06.Size = New System.Drawing.Size(36, 36)
        Me.T06.Tag = "6"
        Me.T06.Text = "Pipe Drawing Tool"
        '
        'T07
        '
        Me.T07.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.T07.DoubleClickEnabled = True
        Me.T07.Image = My.Resources.Resources.toolboxDrawpipe
        Me.T07.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.T07.Margin = New System.Windows.Forms.Padding(0)
        Me.T07.Name = "T07"
        Me.T07.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.T07.Size = New System.Drawing.Size(36, 36)
        Me.T07.Tag = "7"
        Me.T07.Text = "Pipe Drawing Tool"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.GrayText
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(0, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(297, 1)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Label2"
        '
        'tx
        '
        Me.tx.Location = New System.Drawing.Point(136, 13)
        Me.tx.Name = "tx"
        Me.tx.Size = New System.Drawing.Size(23, 20)
        Me.tx.TabIndex = 94
        '
        'ty
        '
        Me.ty.Location = New System.Drawing.Point(165, 13)
        Me.ty.Name = "ty"
        Me.ty.Size = New System.Drawing.Size(23, 20)
        Me.ty.TabIndex = 95
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(142, -2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 13)
        Me.Label3.TabIndex = 98
        Me.Label3.Text = "x"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(170, -2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 13)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "y"
        '
        'tText
        '
        Me.tText.AcceptsReturn = True
        Me.tText.Location = New System.Drawing.Point(48, 3)
        Me.tText.Multiline = True
        Me.tText.Name = "tText"
        Me.tText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tText.Size = New System.Drawing.Size(82, 31)
        Me.tText.TabIndex = 102
        '
        'bFont
        '
        Me.bFont.Location = New System.Drawing.Point(203, 8)
        Me.bFont.Name = "bFont"
        Me.bFont.Size = New System.Drawing.Size(79, 23)
        Me.bFont.TabIndex = 104
        Me.bFont.Text = "Font..."
        Me.bFont.UseVisualStyleBackColor = True
        '
        'IconRotations
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.bFont)
        Me.Controls.Add(Me.tText)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ty)
        Me.Controls.Add(Me.tx)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "IconRotations"
        Me.Size = New System.Drawing.Size(586, 37)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents T00 As System.Windows.Forms.ToolStripButton
    Friend WithEvents T01 As System.Windows.Forms.ToolStripButton
    Friend WithEvents T02 As System.Windows.Forms.ToolStripButton
    Friend WithEvents T03 As System.Windows.Forms.ToolStripButton
    Friend WithEvents T04 As System.Windows.Forms.ToolStripButton
    Friend WithEvents T05 As System.Windows.Forms.ToolStripButton
    Friend WithEvents T06 As System.Windows.Forms.ToolStripButton
    Friend WithEvents T07 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tx As System.Windows.Forms.TextBox
    Friend WithEvents ty As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tText As System.Windows.Forms.TextBox
    Friend WithEvents bFont As System.Windows.Forms.Button

End Class
