<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptSummaryForm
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
	Public WithEvents GRD_Summary As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents BTN_Close As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.GRD_Summary = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.BTN_Close = New System.Windows.Forms.Button
		CType(Me.GRD_Summary, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GRD_Summary
		'
		Me.GRD_Summary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GRD_Summary.Location = New System.Drawing.Point(12, 12)
		Me.GRD_Summary.Name = "GRD_Summary"
		Me.GRD_Summary.Size = New System.Drawing.Size(720, 380)
		Me.GRD_Summary.TabIndex = 0
		'
		'BTN_Close
		'
		Me.BTN_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.BTN_Close.Location = New System.Drawing.Point(657, 402)
		Me.BTN_Close.Name = "BTN_Close"
		Me.BTN_Close.Size = New System.Drawing.Size(75, 25)
		Me.BTN_Close.TabIndex = 1
		Me.BTN_Close.Text = "Close"
		'
		'OptSummaryForm
		'
		Me.AcceptButton = Me.BTN_Close
		Me.CancelButton = Me.BTN_Close
		Me.ClientSize = New System.Drawing.Size(744, 439)
		Me.Controls.Add(Me.GRD_Summary)
		Me.Controls.Add(Me.BTN_Close)
		Me.MinimizeBox = False
		Me.Name = "OptSummaryForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Sizing Summary"
		CType(Me.GRD_Summary, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
