<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphListUC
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
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lst_Current = New System.Windows.Forms.TreeView()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Owner = Me
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(529, 4)
        Me.Label1.TabIndex = 1
        '
        'lst_Current
        '
        Me.lst_Current.AllowDrop = True
        Me.lst_Current.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_Current.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_Current.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.lst_Current.ItemHeight = 18
        Me.lst_Current.Location = New System.Drawing.Point(0, 4)
        Me.lst_Current.Name = "lst_Current"
        Me.lst_Current.ShowNodeToolTips = True
        Me.lst_Current.Size = New System.Drawing.Size(529, 383)
        Me.lst_Current.TabIndex = 0
        '
        'GraphListUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(529, 387)
        Me.Controls.Add(Me.lst_Current)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "GraphListUC"
        Me.Text = "Graph List"
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lst_Current As System.Windows.Forms.TreeView

End Class
