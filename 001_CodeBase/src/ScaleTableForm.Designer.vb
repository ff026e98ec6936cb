<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScaleTableForm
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
    Public WithEvents OPT_TableFormat_Cost As System.Windows.Forms.RadioButton
    Public WithEvents OPT_TableFormat_Multiplier As System.Windows.Forms.RadioButton
    Public WithEvents FRM_TableFormat As System.Windows.Forms.GroupBox
    Public WithEvents OPT_TableType_Cv As System.Windows.Forms.RadioButton
    Public WithEvents OPT_TableType_Power As System.Windows.Forms.RadioButton
    Public WithEvents OPT_TableType_Time As System.Windows.Forms.RadioButton
    Public WithEvents OPT_TableType_Diameter As System.Windows.Forms.RadioButton
    Public WithEvents FRM_TableType As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Name As System.Windows.Forms.TextBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents LBL_Header As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.FRM_TableFormat = New System.Windows.Forms.GroupBox
        Me.OPT_TableFormat_Cost = New System.Windows.Forms.RadioButton
        Me.OPT_TableFormat_Multiplier = New System.Windows.Forms.RadioButton
        Me.FRM_TableType = New System.Windows.Forms.GroupBox
        Me.OPT_TableType_Cv = New System.Windows.Forms.RadioButton
        Me.OPT_TableType_Power = New System.Windows.Forms.RadioButton
        Me.OPT_TableType_Time = New System.Windows.Forms.RadioButton
        Me.OPT_TableType_Diameter = New System.Windows.Forms.RadioButton
        Me.TXT_Name = New System.Windows.Forms.TextBox
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.LBL_Header = New System.Windows.Forms.Label
        Me.FRM_TableFormat.SuspendLayout()
        Me.FRM_TableType.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(238, 176)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'FRM_TableFormat
        '
        Me.FRM_TableFormat.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TableFormat.Controls.Add(Me.OPT_TableFormat_Cost)
        Me.FRM_TableFormat.Controls.Add(Me.OPT_TableFormat_Multiplier)
        Me.FRM_TableFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TableFormat.Location = New System.Drawing.Point(181, 45)
        Me.FRM_TableFormat.Name = "FRM_TableFormat"
        Me.FRM_TableFormat.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TableFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TableFormat.Size = New System.Drawing.Size(162, 72)
        Me.FRM_TableFormat.TabIndex = 10
        Me.FRM_TableFormat.TabStop = False
        Me.FRM_TableFormat.Text = "T&able Format"
        '
        'OPT_TableFormat_Cost
        '
        Me.OPT_TableFormat_Cost.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableFormat_Cost.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableFormat_Cost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableFormat_Cost.Location = New System.Drawing.Point(12, 42)
        Me.OPT_TableFormat_Cost.Name = "OPT_TableFormat_Cost"
        Me.OPT_TableFormat_Cost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableFormat_Cost.Size = New System.Drawing.Size(82, 20)
        Me.OPT_TableFormat_Cost.TabIndex = 12
        Me.OPT_TableFormat_Cost.TabStop = True
        Me.OPT_TableFormat_Cost.Tag = "2"
        Me.OPT_TableFormat_Cost.Text = "Cos&t"
        Me.OPT_TableFormat_Cost.UseVisualStyleBackColor = False
        '
        'OPT_TableFormat_Multiplier
        '
        Me.OPT_TableFormat_Multiplier.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableFormat_Multiplier.Checked = True
        Me.OPT_TableFormat_Multiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableFormat_Multiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableFormat_Multiplier.Location = New System.Drawing.Point(12, 20)
        Me.OPT_TableFormat_Multiplier.Name = "OPT_TableFormat_Multiplier"
        Me.OPT_TableFormat_Multiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableFormat_Multiplier.Size = New System.Drawing.Size(85, 20)
        Me.OPT_TableFormat_Multiplier.TabIndex = 11
        Me.OPT_TableFormat_Multiplier.TabStop = True
        Me.OPT_TableFormat_Multiplier.Tag = "1"
        Me.OPT_TableFormat_Multiplier.Text = "&Multiplier"
        Me.OPT_TableFormat_Multiplier.UseVisualStyleBackColor = False
        '
        'FRM_TableType
        '
        Me.FRM_TableType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TableType.Controls.Add(Me.OPT_TableType_Cv)
        Me.FRM_TableType.Controls.Add(Me.OPT_TableType_Power)
        Me.FRM_TableType.Controls.Add(Me.OPT_TableType_Time)
        Me.FRM_TableType.Controls.Add(Me.OPT_TableType_Diameter)
        Me.FRM_TableType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TableType.Location = New System.Drawing.Point(17, 45)
        Me.FRM_TableType.Name = "FRM_TableType"
        Me.FRM_TableType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TableType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TableType.Size = New System.Drawing.Size(152, 118)
        Me.FRM_TableType.TabIndex = 5
        Me.FRM_TableType.TabStop = False
        Me.FRM_TableType.Text = "Table T&ype"
        '
        'OPT_TableType_Cv
        '
        Me.OPT_TableType_Cv.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableType_Cv.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableType_Cv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableType_Cv.Location = New System.Drawing.Point(12, 86)
        Me.OPT_TableType_Cv.Name = "OPT_TableType_Cv"
        Me.OPT_TableType_Cv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableType_Cv.Size = New System.Drawing.Size(85, 20)
        Me.OPT_TableType_Cv.TabIndex = 9
        Me.OPT_TableType_Cv.TabStop = True
        Me.OPT_TableType_Cv.Tag = "4"
        Me.OPT_TableType_Cv.Text = "C&v"
        Me.OPT_TableType_Cv.UseVisualStyleBackColor = False
        '
        'OPT_TableType_Power
        '
        Me.OPT_TableType_Power.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableType_Power.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableType_Power.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableType_Power.Location = New System.Drawing.Point(12, 64)
        Me.OPT_TableType_Power.Name = "OPT_TableType_Power"
        Me.OPT_TableType_Power.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableType_Power.Size = New System.Drawing.Size(85, 20)
        Me.OPT_TableType_Power.TabIndex = 8
        Me.OPT_TableType_Power.TabStop = True
        Me.OPT_TableType_Power.Tag = "3"
        Me.OPT_TableType_Power.Text = "&Power"
        Me.OPT_TableType_Power.UseVisualStyleBackColor = False
        '
        'OPT_TableType_Time
        '
        Me.OPT_TableType_Time.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableType_Time.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableType_Time.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableType_Time.Location = New System.Drawing.Point(12, 42)
        Me.OPT_TableType_Time.Name = "OPT_TableType_Time"
        Me.OPT_TableType_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableType_Time.Size = New System.Drawing.Size(85, 20)
        Me.OPT_TableType_Time.TabIndex = 7
        Me.OPT_TableType_Time.TabStop = True
        Me.OPT_TableType_Time.Tag = "2"
        Me.OPT_TableType_Time.Text = "T&ime"
        Me.OPT_TableType_Time.UseVisualStyleBackColor = False
        '
        'OPT_TableType_Diameter
        '
        Me.OPT_TableType_Diameter.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_TableType_Diameter.Checked = True
        Me.OPT_TableType_Diameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_TableType_Diameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_TableType_Diameter.Location = New System.Drawing.Point(12, 20)
        Me.OPT_TableType_Diameter.Name = "OPT_TableType_Diameter"
        Me.OPT_TableType_Diameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_TableType_Diameter.Size = New System.Drawing.Size(85, 20)
        Me.OPT_TableType_Diameter.TabIndex = 6
        Me.OPT_TableType_Diameter.TabStop = True
        Me.OPT_TableType_Diameter.Tag = "1"
        Me.OPT_TableType_Diameter.Text = "&Diameter"
        Me.OPT_TableType_Diameter.UseVisualStyleBackColor = False
        '
        'TXT_Name
        '
        Me.TXT_Name.AcceptsReturn = True
        Me.TXT_Name.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Name.Location = New System.Drawing.Point(125, 18)
        Me.TXT_Name.MaxLength = 0
        Me.TXT_Name.Name = "TXT_Name"
        Me.TXT_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Name.Size = New System.Drawing.Size(218, 20)
        Me.TXT_Name.TabIndex = 4
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(38, 176)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(134, 176)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "&Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'LBL_Header
        '
        Me.LBL_Header.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Header.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Header.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Header.Location = New System.Drawing.Point(17, 21)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Header.Size = New System.Drawing.Size(116, 15)
        Me.LBL_Header.TabIndex = 3
        Me.LBL_Header.Text = "&Scale Table Name:"
        '
        'ScaleTableForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(366, 212)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.FRM_TableFormat)
        Me.Controls.Add(Me.FRM_TableType)
        Me.Controls.Add(Me.TXT_Name)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.LBL_Header)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ScaleTableForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Scale Table"
        Me.FRM_TableFormat.ResumeLayout(False)
        Me.FRM_TableType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
