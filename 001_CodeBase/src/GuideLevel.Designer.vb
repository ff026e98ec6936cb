<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GuideLevel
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
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.pnl0 = New System.Windows.Forms.Panel()
        Me.pnlItems = New System.Windows.Forms.Panel()
        Me.pnlCaption = New System.Windows.Forms.Panel()
        Me.pnlCaption.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.DimGray
        Me.lblCaption.Location = New System.Drawing.Point(0, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Padding = New System.Windows.Forms.Padding(8)
        Me.lblCaption.Size = New System.Drawing.Size(124, 150)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "Level Caption"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl0
        '
        Me.pnl0.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl0.Location = New System.Drawing.Point(124, 0)
        Me.pnl0.Name = "pnl0"
        Me.pnl0.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.pnl0.Size = New System.Drawing.Size(798, 44)
        Me.pnl0.TabIndex = 2
        '
        'pnlItems
        '
        Me.pnlItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlItems.Location = New System.Drawing.Point(124, 44)
        Me.pnlItems.Name = "pnlItems"
        Me.pnlItems.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.pnlItems.Size = New System.Drawing.Size(798, 106)
        Me.pnlItems.TabIndex = 3
        '
        'pnlCaption
        '
        Me.pnlCaption.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlCaption.Controls.Add(Me.lblCaption)
        Me.pnlCaption.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlCaption.Location = New System.Drawing.Point(0, 0)
        Me.pnlCaption.Name = "pnlCaption"
        Me.pnlCaption.Size = New System.Drawing.Size(124, 150)
        Me.pnlCaption.TabIndex = 4
        '
        'GuideLevel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnlItems)
        Me.Controls.Add(Me.pnl0)
        Me.Controls.Add(Me.pnlCaption)
        Me.Name = "GuideLevel"
        Me.Size = New System.Drawing.Size(922, 150)
        Me.pnlCaption.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents pnl0 As System.Windows.Forms.Panel
    Friend WithEvents pnlItems As System.Windows.Forms.Panel
    Friend WithEvents pnlCaption As System.Windows.Forms.Panel

End Class
