<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WorkspaceLayers_Annotations_UC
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
        Me.LBL_Header = New System.Windows.Forms.Label()
        Me.LST_Annotations = New CodeBase.AFTCheckedListBox()
        Me.SuspendLayout()
        '
        'LBL_Header
        '
        Me.LBL_Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Header.Location = New System.Drawing.Point(0, 0)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LBL_Header.Size = New System.Drawing.Size(360, 24)
        Me.LBL_Header.TabIndex = 0
        Me.LBL_Header.Text = "Annotations shown on this layer"
        '
        'LST_Annotations
        '
        Me.LST_Annotations.CheckOnClick = True
        Me.LST_Annotations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_Annotations.IntegralHeight = False
        Me.LST_Annotations.Location = New System.Drawing.Point(0, 24)
        Me.LST_Annotations.Name = "LST_Annotations"
        Me.LST_Annotations.Size = New System.Drawing.Size(360, 336)
        Me.LST_Annotations.TabIndex = 1
        '
        'WorkspaceLayers_Annotations_UC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LST_Annotations)
        Me.Controls.Add(Me.LBL_Header)
        Me.Name = "WorkspaceLayers_Annotations_UC"
        Me.Size = New System.Drawing.Size(360, 360)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL_Header As System.Windows.Forms.Label
    Friend WithEvents LST_Annotations As CodeBase.AFTCheckedListBox

End Class
