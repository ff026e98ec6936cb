<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class PictureForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents PIC_Transfer As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.PIC_Transfer = New System.Windows.Forms.PictureBox
		CType(Me.PIC_Transfer, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.PIC_Transfer.BackColor = System.Drawing.SystemColors.Control
		Me.PIC_Transfer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PIC_Transfer.Cursor = System.Windows.Forms.Cursors.Default
		Me.PIC_Transfer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PIC_Transfer.Location = New System.Drawing.Point(0, 0)
		Me.PIC_Transfer.Name = "PIC_Transfer"
		Me.PIC_Transfer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PIC_Transfer.Size = New System.Drawing.Size(168, 108)
		Me.PIC_Transfer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.PIC_Transfer.TabIndex = 0
		Me.PIC_Transfer.TabStop = False
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(312, 213)
		Me.Controls.Add(Me.PIC_Transfer)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "PictureForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Form1"
		CType(Me.PIC_Transfer, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
