<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralJunctionOptimizationForm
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
	Public WithEvents LBL_ConstraintSets As System.Windows.Forms.Label
	Public WithEvents LST_ConstraintDataSets As CodeBase.AFTListBox
	Public WithEvents BTN_CreateConstraintSet As System.Windows.Forms.Button
	Public WithEvents BTN_RenameConstraintSet As System.Windows.Forms.Button
	Public WithEvents BTN_DeleteConstraintSet As System.Windows.Forms.Button
	Public WithEvents GRD_ConstraintParams As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.LBL_ConstraintSets = New System.Windows.Forms.Label
		Me.LST_ConstraintDataSets = New CodeBase.AFTListBox
		Me.BTN_CreateConstraintSet = New System.Windows.Forms.Button
		Me.BTN_RenameConstraintSet = New System.Windows.Forms.Button
		Me.BTN_DeleteConstraintSet = New System.Windows.Forms.Button
		Me.GRD_ConstraintParams = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'LBL_ConstraintSets
		'
		Me.LBL_ConstraintSets.AutoSize = True
		Me.LBL_ConstraintSets.Location = New System.Drawing.Point(12, 9)
		Me.LBL_ConstraintSets.Name = "LBL_ConstraintSets"
		Me.LBL_ConstraintSets.Size = New System.Drawing.Size(82, 13)
		Me.LBL_ConstraintSets.TabIndex = 0
		Me.LBL_ConstraintSets.Text = "Constraint Sets:"
		'
		'LST_ConstraintDataSets
		'
		Me.LST_ConstraintDataSets.FormattingEnabled = True
		Me.LST_ConstraintDataSets.Location = New System.Drawing.Point(12, 28)
		Me.LST_ConstraintDataSets.Name = "LST_ConstraintDataSets"
		Me.LST_ConstraintDataSets.Size = New System.Drawing.Size(180, 264)
		Me.LST_ConstraintDataSets.TabIndex = 1
		'
		'BTN_CreateConstraintSet
		'
		Me.BTN_CreateConstraintSet.Location = New System.Drawing.Point(12, 300)
		Me.BTN_CreateConstraintSet.Name = "BTN_CreateConstraintSet"
		Me.BTN_CreateConstraintSet.Size = New System.Drawing.Size(58, 25)
		Me.BTN_CreateConstraintSet.TabIndex = 2
		Me.BTN_CreateConstraintSet.Text = "&New..."
		'
		'BTN_RenameConstraintSet
		'
		Me.BTN_RenameConstraintSet.Location = New System.Drawing.Point(73, 300)
		Me.BTN_RenameConstraintSet.Name = "BTN_RenameConstraintSet"
		Me.BTN_RenameConstraintSet.Size = New System.Drawing.Size(58, 25)
		Me.BTN_RenameConstraintSet.TabIndex = 3
		Me.BTN_RenameConstraintSet.Text = "&Rename..."
		'
		'BTN_DeleteConstraintSet
		'
		Me.BTN_DeleteConstraintSet.Location = New System.Drawing.Point(134, 300)
		Me.BTN_DeleteConstraintSet.Name = "BTN_DeleteConstraintSet"
		Me.BTN_DeleteConstraintSet.Size = New System.Drawing.Size(58, 25)
		Me.BTN_DeleteConstraintSet.TabIndex = 4
		Me.BTN_DeleteConstraintSet.Text = "&Delete"
		'
		'GRD_ConstraintParams
		'
		Me.GRD_ConstraintParams.Cols = 4
		Me.GRD_ConstraintParams.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_ConstraintParams.FixedCols = 0
		Me.GRD_ConstraintParams.Location = New System.Drawing.Point(204, 28)
		Me.GRD_ConstraintParams.Name = "GRD_ConstraintParams"
		Me.GRD_ConstraintParams.Rows = 1
		Me.GRD_ConstraintParams.Size = New System.Drawing.Size(500, 297)
		Me.GRD_ConstraintParams.TabIndex = 5
		'
		'BTN_OK
		'
		Me.BTN_OK.Location = New System.Drawing.Point(548, 337)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.Size = New System.Drawing.Size(75, 25)
		Me.BTN_OK.TabIndex = 6
		Me.BTN_OK.Text = "OK"
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.Location = New System.Drawing.Point(629, 337)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.Size = New System.Drawing.Size(75, 25)
		Me.BTN_Cancel.TabIndex = 7
		Me.BTN_Cancel.Text = "Cancel"
		'
		'GeneralJunctionOptimizationForm
		'
		Me.AcceptButton = Me.BTN_OK
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(716, 374)
		Me.Controls.Add(Me.LBL_ConstraintSets)
		Me.Controls.Add(Me.LST_ConstraintDataSets)
		Me.Controls.Add(Me.BTN_CreateConstraintSet)
		Me.Controls.Add(Me.BTN_RenameConstraintSet)
		Me.Controls.Add(Me.BTN_DeleteConstraintSet)
		Me.Controls.Add(Me.GRD_ConstraintParams)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "GeneralJunctionOptimizationForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Junction Constraint Sets"
		CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
