<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BillForm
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
	Public WithEvents LST_Data As AFTListBox
    Public WithEvents BTN_Print As System.Windows.Forms.Button
    Public WithEvents BTN_Export As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.LST_Data = New AFTListBox()
        Me.BTN_Print = New System.Windows.Forms.Button()
        Me.BTN_Export = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LST_Data
        '
        Me.LST_Data.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Data.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Data.Location = New System.Drawing.Point(9, 48)
        Me.LST_Data.Name = "LST_Data"
        Me.LST_Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Data.SelectedIndexLast = 0
        Me.LST_Data.Size = New System.Drawing.Size(539, 342)
        Me.LST_Data.TabIndex = 4
        '
        'BTN_Print
        '
        Me.BTN_Print.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Print.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Print.Location = New System.Drawing.Point(80, 10)
        Me.BTN_Print.Name = "BTN_Print"
        Me.BTN_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Print.Size = New System.Drawing.Size(95, 23)
        Me.BTN_Print.TabIndex = 0
        Me.BTN_Print.Text = "&Print"
        Me.BTN_Print.UseVisualStyleBackColor = False
        '
        'BTN_Export
        '
        Me.BTN_Export.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Export.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Export.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Export.Location = New System.Drawing.Point(181, 10)
        Me.BTN_Export.Name = "BTN_Export"
        Me.BTN_Export.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Export.Size = New System.Drawing.Size(95, 23)
        Me.BTN_Export.TabIndex = 1
        Me.BTN_Export.Text = "&Export As..."
        Me.BTN_Export.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(383, 10)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(95, 23)
        Me.BTN_Cancel.TabIndex = 3
        Me.BTN_Cancel.Text = "&Close"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(282, 10)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(95, 23)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BillForm
        '
        Me.AcceptButton = Me.BTN_Cancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(557, 399)
        Me.Controls.Add(Me.LST_Data)
        Me.Controls.Add(Me.BTN_Print)
        Me.Controls.Add(Me.BTN_Export)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(159, 277)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BillForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bill of Materials"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
