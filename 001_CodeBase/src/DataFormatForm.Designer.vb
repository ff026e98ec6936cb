<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataFormatForm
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
	Public WithEvents LBL_File As System.Windows.Forms.Label
	Public WithEvents LBL_Columns As System.Windows.Forms.Label
	Public WithEvents FRM_Separator As System.Windows.Forms.GroupBox
	Public WithEvents OPT_Separator_Comma As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Separator_Tab As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Separator_Space As System.Windows.Forms.RadioButton
	Public WithEvents CHK_IgnoreFirstLine As System.Windows.Forms.CheckBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.LBL_File = New System.Windows.Forms.Label
		Me.LBL_Columns = New System.Windows.Forms.Label
		Me.FRM_Separator = New System.Windows.Forms.GroupBox
		Me.OPT_Separator_Comma = New System.Windows.Forms.RadioButton
		Me.OPT_Separator_Tab = New System.Windows.Forms.RadioButton
		Me.OPT_Separator_Space = New System.Windows.Forms.RadioButton
		Me.CHK_IgnoreFirstLine = New System.Windows.Forms.CheckBox
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.FRM_Separator.SuspendLayout()
		Me.SuspendLayout()
		'
		'LBL_File
		'
		Me.LBL_File.Location = New System.Drawing.Point(12, 9)
		Me.LBL_File.Name = "LBL_File"
		Me.LBL_File.Size = New System.Drawing.Size(400, 30)
		Me.LBL_File.TabIndex = 0
		'
		'LBL_Columns
		'
		Me.LBL_Columns.Location = New System.Drawing.Point(12, 42)
		Me.LBL_Columns.Name = "LBL_Columns"
		Me.LBL_Columns.Size = New System.Drawing.Size(400, 45)
		Me.LBL_Columns.TabIndex = 1
		'
		'FRM_Separator
		'
		Me.FRM_Separator.Controls.Add(Me.OPT_Separator_Comma)
		Me.FRM_Separator.Controls.Add(Me.OPT_Separator_Tab)
		Me.FRM_Separator.Controls.Add(Me.OPT_Separator_Space)
		Me.FRM_Separator.Location = New System.Drawing.Point(12, 92)
		Me.FRM_Separator.Name = "FRM_Separator"
		Me.FRM_Separator.Size = New System.Drawing.Size(400, 48)
		Me.FRM_Separator.TabIndex = 2
		Me.FRM_Separator.TabStop = False
		Me.FRM_Separator.Text = "Separator"
		'
		'OPT_Separator_Comma
		'
		Me.OPT_Separator_Comma.AutoSize = True
		Me.OPT_Separator_Comma.Checked = True
		Me.OPT_Separator_Comma.Location = New System.Drawing.Point(12, 20)
		Me.OPT_Separator_Comma.Name = "OPT_Separator_Comma"
		Me.OPT_Separator_Comma.TabIndex = 0
		Me.OPT_Separator_Comma.TabStop = True
		Me.OPT_Separator_Comma.Text = "&Comma"
		'
		'OPT_Separator_Tab
		'
		Me.OPT_Separator_Tab.AutoSize = True
		Me.OPT_Separator_Tab.Location = New System.Drawing.Point(120, 20)
		Me.OPT_Separator_Tab.Name = "OPT_Separator_Tab"
		Me.OPT_Separator_Tab.TabIndex = 1
		Me.OPT_Separator_Tab.Text = "&Tab"
		'
		'OPT_Separator_Space
		'
		Me.OPT_Separator_Space.AutoSize = True
		Me.OPT_Separator_Space.Location = New System.Drawing.Point(220, 20)
		Me.OPT_Separator_Space.Name = "OPT_Separator_Space"
		Me.OPT_Separator_Space.TabIndex = 2
		Me.OPT_Separator_Space.Text = "&Space"
		'
		'CHK_IgnoreFirstLine
		'
		Me.CHK_IgnoreFirstLine.AutoSize = True
		Me.CHK_IgnoreFirstLine.Location = New System.Drawing.Point(12, 148)
		Me.CHK_IgnoreFirstLine.Name = "CHK_IgnoreFirstLine"
		Me.CHK_IgnoreFirstLine.TabIndex = 3
		Me.CHK_IgnoreFirstLine.Text = "&Ignore the first line (header)"
		'
		'BTN_OK
		'
		Me.BTN_OK.Location = New System.Drawing.Point(256, 178)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.Size = New System.Drawing.Size(75, 25)
		Me.BTN_OK.TabIndex = 4
		Me.BTN_OK.Text = "OK"
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.Location = New System.Drawing.Point(337, 178)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.Size = New System.Drawing.Size(75, 25)
		Me.BTN_Cancel.TabIndex = 5
		Me.BTN_Cancel.Text = "Cancel"
		'
		'DataFormatForm
		'
		Me.AcceptButton = Me.BTN_OK
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(424, 215)
		Me.Controls.Add(Me.LBL_File)
		Me.Controls.Add(Me.LBL_Columns)
		Me.Controls.Add(Me.FRM_Separator)
		Me.Controls.Add(Me.CHK_IgnoreFirstLine)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DataFormatForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Import Data Format"
		Me.FRM_Separator.ResumeLayout(False)
		Me.FRM_Separator.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
