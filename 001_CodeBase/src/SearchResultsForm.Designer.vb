<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchResultsForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Form_Initialize_Renamed()
        'Code added to "Form_Initialize_Renamed" subroutine and called from the Form_Initialize event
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
	Public WithEvents BTN_Select As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents LST_Results As AFTListBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_Select = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.LST_Results = New CodeBase.AFTListBox()
        Me.SuspendLayout()
        '
        'BTN_Select
        '
        Me.BTN_Select.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select.Location = New System.Drawing.Point(181, 166)
        Me.BTN_Select.Name = "BTN_Select"
        Me.BTN_Select.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Select.TabIndex = 0
        Me.BTN_Select.Text = "&Select"
        Me.BTN_Select.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(285, 166)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "&Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'LST_Results
        '
        Me.LST_Results.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Results.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Results.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Results.Location = New System.Drawing.Point(20, 22)
        Me.LST_Results.Name = "LST_Results"
        Me.LST_Results.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Results.SelectedIndexLast = 0
        Me.LST_Results.Size = New System.Drawing.Size(353, 134)
        Me.LST_Results.Sorted = True
        Me.LST_Results.TabIndex = 2
        '
        'SearchResultsForm
        '
        Me.AcceptButton = Me.BTN_Select
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(396, 202)
        Me.Controls.Add(Me.BTN_Select)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.LST_Results)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SearchResultsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search Results"
        Me.ResumeLayout(False)

    End Sub
#End Region


End Class
