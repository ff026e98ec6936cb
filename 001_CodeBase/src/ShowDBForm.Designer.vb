<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ShowDBForm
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
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_Show As System.Windows.Forms.Button
	Public WithEvents LST_DBSections As AFTListBox
	Public WithEvents BTN_SelectDB_All As System.Windows.Forms.Button
	Public WithEvents BTN_SelectDB_None As System.Windows.Forms.Button
	Public WithEvents BTN_Print As System.Windows.Forms.Button
	Public WithEvents BTN_Close As System.Windows.Forms.Button
	Public WithEvents BTN_Select As System.Windows.Forms.Button
	Public WithEvents LST_DBItems As AFTListBox
	Public WithEvents LBL_DBFileName As System.Windows.Forms.Label
	Public WithEvents LBL_DBName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Show = New System.Windows.Forms.Button()
        Me.LST_DBSections = New CodeBase.AFTListBox()
        Me.BTN_SelectDB_All = New System.Windows.Forms.Button()
        Me.BTN_SelectDB_None = New System.Windows.Forms.Button()
        Me.BTN_Print = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.BTN_Select = New System.Windows.Forms.Button()
        Me.LST_DBItems = New CodeBase.AFTListBox()
        Me.LBL_DBFileName = New System.Windows.Forms.Label()
        Me.LBL_DBName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(386, 387)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Show
        '
        Me.BTN_Show.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Show.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Show.Enabled = False
        Me.BTN_Show.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Show.Location = New System.Drawing.Point(99, 152)
        Me.BTN_Show.Name = "BTN_Show"
        Me.BTN_Show.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Show.Size = New System.Drawing.Size(186, 21)
        Me.BTN_Show.TabIndex = 9
        Me.BTN_Show.Text = "v Sho&w Selections in List v"
        Me.BTN_Show.UseVisualStyleBackColor = False
        '
        'LST_DBSections
        '
        Me.LST_DBSections.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DBSections.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DBSections.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DBSections.Location = New System.Drawing.Point(16, 45)
        Me.LST_DBSections.Name = "LST_DBSections"
        Me.LST_DBSections.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DBSections.SelectedIndexLast = 0
        Me.LST_DBSections.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_DBSections.Size = New System.Drawing.Size(351, 95)
        Me.LST_DBSections.TabIndex = 6
        '
        'BTN_SelectDB_All
        '
        Me.BTN_SelectDB_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectDB_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectDB_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectDB_All.Location = New System.Drawing.Point(377, 45)
        Me.BTN_SelectDB_All.Name = "BTN_SelectDB_All"
        Me.BTN_SelectDB_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectDB_All.Size = New System.Drawing.Size(97, 21)
        Me.BTN_SelectDB_All.TabIndex = 7
        Me.BTN_SelectDB_All.Tag = "0"
        Me.BTN_SelectDB_All.Text = "Select &All"
        Me.BTN_SelectDB_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectDB_None
        '
        Me.BTN_SelectDB_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectDB_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectDB_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectDB_None.Location = New System.Drawing.Point(377, 73)
        Me.BTN_SelectDB_None.Name = "BTN_SelectDB_None"
        Me.BTN_SelectDB_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectDB_None.Size = New System.Drawing.Size(97, 21)
        Me.BTN_SelectDB_None.TabIndex = 8
        Me.BTN_SelectDB_None.Tag = "1"
        Me.BTN_SelectDB_None.Text = "Select &None"
        Me.BTN_SelectDB_None.UseVisualStyleBackColor = False
        '
        'BTN_Print
        '
        Me.BTN_Print.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Print.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Print.Location = New System.Drawing.Point(282, 387)
        Me.BTN_Print.Name = "BTN_Print"
        Me.BTN_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Print.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Print.TabIndex = 1
        Me.BTN_Print.Text = "&Print"
        Me.BTN_Print.UseVisualStyleBackColor = False
        '
        'BTN_Close
        '
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Location = New System.Drawing.Point(186, 387)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Close.TabIndex = 0
        Me.BTN_Close.Text = "&Close"
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'BTN_Select
        '
        Me.BTN_Select.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select.Location = New System.Drawing.Point(16, 15)
        Me.BTN_Select.Name = "BTN_Select"
        Me.BTN_Select.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select.Size = New System.Drawing.Size(153, 21)
        Me.BTN_Select.TabIndex = 3
        Me.BTN_Select.Text = "&Select Database..."
        Me.BTN_Select.UseVisualStyleBackColor = False
        '
        'LST_DBItems
        '
        Me.LST_DBItems.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DBItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DBItems.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DBItems.HorizontalScrollbar = True
        Me.LST_DBItems.Location = New System.Drawing.Point(17, 183)
        Me.LST_DBItems.Name = "LST_DBItems"
        Me.LST_DBItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DBItems.SelectedIndexLast = 0
        Me.LST_DBItems.Size = New System.Drawing.Size(457, 199)
        Me.LST_DBItems.TabIndex = 10
        '
        'LBL_DBFileName
        '
        Me.LBL_DBFileName.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DBFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DBFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DBFileName.Location = New System.Drawing.Point(176, 25)
        Me.LBL_DBFileName.Name = "LBL_DBFileName"
        Me.LBL_DBFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DBFileName.Size = New System.Drawing.Size(307, 18)
        Me.LBL_DBFileName.TabIndex = 5
        '
        'LBL_DBName
        '
        Me.LBL_DBName.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DBName.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DBName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DBName.Location = New System.Drawing.Point(176, 6)
        Me.LBL_DBName.Name = "LBL_DBName"
        Me.LBL_DBName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DBName.Size = New System.Drawing.Size(307, 18)
        Me.LBL_DBName.TabIndex = 4
        '
        'ShowDBForm
        '
        Me.AcceptButton = Me.BTN_Close
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Close
        Me.ClientSize = New System.Drawing.Size(489, 414)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Show)
        Me.Controls.Add(Me.LST_DBSections)
        Me.Controls.Add(Me.BTN_SelectDB_All)
        Me.Controls.Add(Me.BTN_SelectDB_None)
        Me.Controls.Add(Me.BTN_Print)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_Select)
        Me.Controls.Add(Me.LST_DBItems)
        Me.Controls.Add(Me.LBL_DBFileName)
        Me.Controls.Add(Me.LBL_DBName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(138, 175)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShowDBForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Browse Database Content"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
