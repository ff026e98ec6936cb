<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindFrm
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
	Public WithEvents LBL_Header As System.Windows.Forms.Label
	Public WithEvents OPT_Pipes As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Junctions As System.Windows.Forms.RadioButton
	Public WithEvents LST_Objects As CodeBase.AFTListBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.LBL_Header = New System.Windows.Forms.Label
		Me.OPT_Pipes = New System.Windows.Forms.RadioButton
		Me.OPT_Junctions = New System.Windows.Forms.RadioButton
		Me.LST_Objects = New CodeBase.AFTListBox
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'LBL_Header
		'
		Me.LBL_Header.AutoSize = True
		Me.LBL_Header.Location = New System.Drawing.Point(12, 9)
		Me.LBL_Header.Name = "LBL_Header"
		Me.LBL_Header.Size = New System.Drawing.Size(150, 13)
		Me.LBL_Header.TabIndex = 0
		'
		'OPT_Pipes
		'
		Me.OPT_Pipes.AutoSize = True
		Me.OPT_Pipes.Location = New System.Drawing.Point(15, 30)
		Me.OPT_Pipes.Name = "OPT_Pipes"
		Me.OPT_Pipes.Size = New System.Drawing.Size(51, 17)
		Me.OPT_Pipes.TabIndex = 1
		Me.OPT_Pipes.Text = "&Pipes"
		'
		'OPT_Junctions
		'
		Me.OPT_Junctions.AutoSize = True
		Me.OPT_Junctions.Checked = True
		Me.OPT_Junctions.Location = New System.Drawing.Point(90, 30)
		Me.OPT_Junctions.Name = "OPT_Junctions"
		Me.OPT_Junctions.Size = New System.Drawing.Size(71, 17)
		Me.OPT_Junctions.TabIndex = 2
		Me.OPT_Junctions.TabStop = True
		Me.OPT_Junctions.Text = "&Junctions"
		'
		'LST_Objects
		'
		Me.LST_Objects.FormattingEnabled = True
		Me.LST_Objects.Location = New System.Drawing.Point(15, 55)
		Me.LST_Objects.Name = "LST_Objects"
		Me.LST_Objects.Size = New System.Drawing.Size(260, 225)
		Me.LST_Objects.TabIndex = 3
		'
		'BTN_OK
		'
		Me.BTN_OK.Location = New System.Drawing.Point(119, 292)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.Size = New System.Drawing.Size(75, 25)
		Me.BTN_OK.TabIndex = 4
		Me.BTN_OK.Text = "OK"
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.Location = New System.Drawing.Point(200, 292)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.Size = New System.Drawing.Size(75, 25)
		Me.BTN_Cancel.TabIndex = 5
		Me.BTN_Cancel.Text = "Cancel"
		'
		'FindFrm
		'
		Me.AcceptButton = Me.BTN_OK
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(290, 330)
		Me.Controls.Add(Me.LBL_Header)
		Me.Controls.Add(Me.OPT_Pipes)
		Me.Controls.Add(Me.OPT_Junctions)
		Me.Controls.Add(Me.LST_Objects)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FindFrm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Find"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
