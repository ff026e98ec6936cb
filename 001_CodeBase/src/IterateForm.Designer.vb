<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IterateForm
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
	Public WithEvents LBL_Title As System.Windows.Forms.Label
	Public WithEvents LBL_OptMethod As System.Windows.Forms.Label
	Public WithEvents LBL_Iteration As System.Windows.Forms.Label
	Public WithEvents LBL_Pressure As System.Windows.Forms.Label
	Public WithEvents LBL_Flow As System.Windows.Forms.Label
	Public WithEvents LBL_Status As System.Windows.Forms.Label
	Public WithEvents PRG_Convergence As System.Windows.Forms.ProgressBar
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_History As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.LBL_Title = New System.Windows.Forms.Label
		Me.LBL_OptMethod = New System.Windows.Forms.Label
		Me.LBL_Iteration = New System.Windows.Forms.Label
		Me.LBL_Pressure = New System.Windows.Forms.Label
		Me.LBL_Flow = New System.Windows.Forms.Label
		Me.LBL_Status = New System.Windows.Forms.Label
		Me.PRG_Convergence = New System.Windows.Forms.ProgressBar
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_History = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'LBL_Title
		'
		Me.LBL_Title.Location = New System.Drawing.Point(12, 9)
		Me.LBL_Title.Name = "LBL_Title"
		Me.LBL_Title.Size = New System.Drawing.Size(360, 18)
		Me.LBL_Title.TabIndex = 0
		Me.LBL_Title.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
		'
		'LBL_OptMethod
		'
		Me.LBL_OptMethod.Location = New System.Drawing.Point(12, 30)
		Me.LBL_OptMethod.Name = "LBL_OptMethod"
		Me.LBL_OptMethod.Size = New System.Drawing.Size(360, 18)
		Me.LBL_OptMethod.TabIndex = 1
		'
		'LBL_Iteration
		'
		Me.LBL_Iteration.Location = New System.Drawing.Point(12, 52)
		Me.LBL_Iteration.Name = "LBL_Iteration"
		Me.LBL_Iteration.Size = New System.Drawing.Size(360, 18)
		Me.LBL_Iteration.TabIndex = 2
		'
		'LBL_Pressure
		'
		Me.LBL_Pressure.Location = New System.Drawing.Point(12, 74)
		Me.LBL_Pressure.Name = "LBL_Pressure"
		Me.LBL_Pressure.Size = New System.Drawing.Size(360, 18)
		Me.LBL_Pressure.TabIndex = 3
		'
		'LBL_Flow
		'
		Me.LBL_Flow.Location = New System.Drawing.Point(12, 96)
		Me.LBL_Flow.Name = "LBL_Flow"
		Me.LBL_Flow.Size = New System.Drawing.Size(360, 18)
		Me.LBL_Flow.TabIndex = 4
		'
		'PRG_Convergence
		'
		Me.PRG_Convergence.Location = New System.Drawing.Point(12, 120)
		Me.PRG_Convergence.Name = "PRG_Convergence"
		Me.PRG_Convergence.Size = New System.Drawing.Size(360, 18)
		Me.PRG_Convergence.Minimum = 0
		Me.PRG_Convergence.Maximum = 100
		Me.PRG_Convergence.TabIndex = 5
		'
		'LBL_Status
		'
		Me.LBL_Status.Location = New System.Drawing.Point(12, 144)
		Me.LBL_Status.Name = "LBL_Status"
		Me.LBL_Status.Size = New System.Drawing.Size(360, 18)
		Me.LBL_Status.TabIndex = 6
		'
		'BTN_History
		'
		Me.BTN_History.Location = New System.Drawing.Point(196, 170)
		Me.BTN_History.Name = "BTN_History"
		Me.BTN_History.Size = New System.Drawing.Size(85, 25)
		Me.BTN_History.TabIndex = 7
		Me.BTN_History.Text = "&History..."
		Me.BTN_History.UseVisualStyleBackColor = True
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.Location = New System.Drawing.Point(287, 170)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.Size = New System.Drawing.Size(85, 25)
		Me.BTN_Cancel.TabIndex = 8
		Me.BTN_Cancel.Text = "Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = True
		'
		'IterateForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(384, 205)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_History)
		Me.Controls.Add(Me.LBL_Status)
		Me.Controls.Add(Me.PRG_Convergence)
		Me.Controls.Add(Me.LBL_Flow)
		Me.Controls.Add(Me.LBL_Pressure)
		Me.Controls.Add(Me.LBL_Iteration)
		Me.Controls.Add(Me.LBL_OptMethod)
		Me.Controls.Add(Me.LBL_Title)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "IterateForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Solution Progress"
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
