<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiameterForm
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
	Public WithEvents TXT_FlangeName As System.Windows.Forms.TextBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents CMB_InnerDiameterUnits As AFTComboBox
	Public WithEvents TXT_InnerDiameter As System.Windows.Forms.TextBox
	Public WithEvents CMB_Geometry As AFTComboBox
	Public WithEvents CMB_Type As AFTComboBox
	Public WithEvents CMB_Size As AFTComboBox
	Public WithEvents TXT_NonCylinder2 As System.Windows.Forms.TextBox
	Public WithEvents CMB_NonCylinder2Units As AFTComboBox
	Public WithEvents TXT_NonCylinder1 As System.Windows.Forms.TextBox
	Public WithEvents CMB_NonCylinder1Units As AFTComboBox
	Public WithEvents CMB_Material As AFTComboBox
	Public WithEvents LBL_Flange As System.Windows.Forms.Label
	Public WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
	Public WithEvents LBL_Geometry As System.Windows.Forms.Label
	Public WithEvents LBL_Type As System.Windows.Forms.Label
	Public WithEvents LBL_Size As System.Windows.Forms.Label
	Public WithEvents LBL_NonCylinder1 As System.Windows.Forms.Label
	Public WithEvents LBL_NonCylinder2 As System.Windows.Forms.Label
	Public WithEvents LBL_Material As System.Windows.Forms.Label
#End Region 
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.TXT_FlangeName = New System.Windows.Forms.TextBox
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_Help = New System.Windows.Forms.Button
		Me.CMB_InnerDiameterUnits = New CodeBase.AFTComboBox
		Me.TXT_InnerDiameter = New System.Windows.Forms.TextBox
		Me.CMB_Geometry = New CodeBase.AFTComboBox
		Me.CMB_Type = New CodeBase.AFTComboBox
		Me.CMB_Size = New CodeBase.AFTComboBox
		Me.TXT_NonCylinder2 = New System.Windows.Forms.TextBox
		Me.CMB_NonCylinder2Units = New CodeBase.AFTComboBox
		Me.TXT_NonCylinder1 = New System.Windows.Forms.TextBox
		Me.CMB_NonCylinder1Units = New CodeBase.AFTComboBox
		Me.CMB_Material = New CodeBase.AFTComboBox
		Me.LBL_Flange = New System.Windows.Forms.Label
		Me.LBL_InnerDiameter = New System.Windows.Forms.Label
		Me.LBL_Geometry = New System.Windows.Forms.Label
		Me.LBL_Type = New System.Windows.Forms.Label
		Me.LBL_Size = New System.Windows.Forms.Label
		Me.LBL_NonCylinder1 = New System.Windows.Forms.Label
		Me.LBL_NonCylinder2 = New System.Windows.Forms.Label
		Me.LBL_Material = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.TXT_FlangeName.AcceptsReturn = True
		Me.TXT_FlangeName.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_FlangeName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_FlangeName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_FlangeName.Location = New System.Drawing.Point(125, 198)
		Me.TXT_FlangeName.MaxLength = 0
		Me.TXT_FlangeName.Name = "TXT_FlangeName"
		Me.TXT_FlangeName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_FlangeName.Size = New System.Drawing.Size(177, 20)
		Me.TXT_FlangeName.TabIndex = 21
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Location = New System.Drawing.Point(320, 19)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Location = New System.Drawing.Point(320, 49)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "&Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Location = New System.Drawing.Point(320, 90)
		Me.BTN_Help.Name = "BTN_Help"
		Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
		Me.BTN_Help.TabIndex = 2
		Me.BTN_Help.Text = "&Help"
		Me.BTN_Help.UseVisualStyleBackColor = False
		Me.CMB_InnerDiameterUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InnerDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InnerDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InnerDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InnerDiameterUnits.Location = New System.Drawing.Point(207, 122)
		Me.CMB_InnerDiameterUnits.Name = "CMB_InnerDiameterUnits"
		Me.CMB_InnerDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InnerDiameterUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_InnerDiameterUnits.TabIndex = 13
		Me.TXT_InnerDiameter.AcceptsReturn = True
		Me.TXT_InnerDiameter.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_InnerDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_InnerDiameter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_InnerDiameter.Location = New System.Drawing.Point(125, 122)
		Me.TXT_InnerDiameter.MaxLength = 0
		Me.TXT_InnerDiameter.Name = "TXT_InnerDiameter"
		Me.TXT_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_InnerDiameter.Size = New System.Drawing.Size(78, 20)
		Me.TXT_InnerDiameter.TabIndex = 12
		Me.CMB_Geometry.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Geometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Geometry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Geometry.Location = New System.Drawing.Point(125, 45)
		Me.CMB_Geometry.Name = "CMB_Geometry"
		Me.CMB_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Geometry.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Geometry.Sorted = True
		Me.CMB_Geometry.TabIndex = 6
		Me.CMB_Type.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Type.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Type.Enabled = False
		Me.CMB_Type.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Type.Location = New System.Drawing.Point(135, 96)
		Me.CMB_Type.Name = "CMB_Type"
		Me.CMB_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Type.Size = New System.Drawing.Size(167, 21)
		Me.CMB_Type.TabIndex = 10
		Me.CMB_Size.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Size.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Size.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Size.Enabled = False
		Me.CMB_Size.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Size.Location = New System.Drawing.Point(135, 70)
		Me.CMB_Size.Name = "CMB_Size"
		Me.CMB_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Size.Size = New System.Drawing.Size(167, 21)
		Me.CMB_Size.TabIndex = 8
		Me.TXT_NonCylinder2.AcceptsReturn = True
		Me.TXT_NonCylinder2.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NonCylinder2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NonCylinder2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NonCylinder2.Location = New System.Drawing.Point(125, 173)
		Me.TXT_NonCylinder2.MaxLength = 0
		Me.TXT_NonCylinder2.Name = "TXT_NonCylinder2"
		Me.TXT_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NonCylinder2.Size = New System.Drawing.Size(78, 20)
		Me.TXT_NonCylinder2.TabIndex = 18
		Me.CMB_NonCylinder2Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NonCylinder2Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NonCylinder2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NonCylinder2Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NonCylinder2Units.Location = New System.Drawing.Point(207, 173)
		Me.CMB_NonCylinder2Units.Name = "CMB_NonCylinder2Units"
		Me.CMB_NonCylinder2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NonCylinder2Units.Size = New System.Drawing.Size(95, 21)
		Me.CMB_NonCylinder2Units.TabIndex = 19
		Me.TXT_NonCylinder1.AcceptsReturn = True
		Me.TXT_NonCylinder1.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NonCylinder1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NonCylinder1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NonCylinder1.Location = New System.Drawing.Point(125, 147)
		Me.TXT_NonCylinder1.MaxLength = 0
		Me.TXT_NonCylinder1.Name = "TXT_NonCylinder1"
		Me.TXT_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NonCylinder1.Size = New System.Drawing.Size(78, 20)
		Me.TXT_NonCylinder1.TabIndex = 15
		Me.CMB_NonCylinder1Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NonCylinder1Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NonCylinder1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NonCylinder1Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NonCylinder1Units.Location = New System.Drawing.Point(207, 147)
		Me.CMB_NonCylinder1Units.Name = "CMB_NonCylinder1Units"
		Me.CMB_NonCylinder1Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NonCylinder1Units.Size = New System.Drawing.Size(95, 21)
		Me.CMB_NonCylinder1Units.TabIndex = 16
		Me.CMB_Material.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Material.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Material.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Material.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Material.Location = New System.Drawing.Point(125, 19)
		Me.CMB_Material.Name = "CMB_Material"
		Me.CMB_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Material.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Material.Sorted = True
		Me.CMB_Material.TabIndex = 4
		Me.LBL_Flange.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Flange.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Flange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Flange.Location = New System.Drawing.Point(17, 202)
		Me.LBL_Flange.Name = "LBL_Flange"
		Me.LBL_Flange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Flange.Size = New System.Drawing.Size(107, 13)
		Me.LBL_Flange.TabIndex = 20
		Me.LBL_Flange.Text = "&Flange Name:"
		Me.LBL_InnerDiameter.BackColor = System.Drawing.Color.Transparent
		Me.LBL_InnerDiameter.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InnerDiameter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InnerDiameter.Location = New System.Drawing.Point(17, 126)
		Me.LBL_InnerDiameter.Name = "LBL_InnerDiameter"
		Me.LBL_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InnerDiameter.Size = New System.Drawing.Size(107, 13)
		Me.LBL_InnerDiameter.TabIndex = 11
		Me.LBL_InnerDiameter.Text = "Inner &Diameter:"
		Me.LBL_Geometry.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Geometry.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Geometry.Location = New System.Drawing.Point(17, 49)
		Me.LBL_Geometry.Name = "LBL_Geometry"
		Me.LBL_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Geometry.Size = New System.Drawing.Size(107, 13)
		Me.LBL_Geometry.TabIndex = 5
		Me.LBL_Geometry.Text = "Pipe G&eometry:"
		Me.LBL_Type.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Type.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Type.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Type.Location = New System.Drawing.Point(17, 100)
		Me.LBL_Type.Name = "LBL_Type"
		Me.LBL_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Type.Size = New System.Drawing.Size(107, 13)
		Me.LBL_Type.TabIndex = 9
		Me.LBL_Type.Text = "T&ype:"
		Me.LBL_Size.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Size.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Size.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Size.Location = New System.Drawing.Point(17, 74)
		Me.LBL_Size.Name = "LBL_Size"
		Me.LBL_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Size.Size = New System.Drawing.Size(107, 13)
		Me.LBL_Size.TabIndex = 7
		Me.LBL_Size.Text = "Si&ze:"
		Me.LBL_NonCylinder1.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NonCylinder1.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NonCylinder1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NonCylinder1.Location = New System.Drawing.Point(17, 151)
		Me.LBL_NonCylinder1.Name = "LBL_NonCylinder1"
		Me.LBL_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NonCylinder1.Size = New System.Drawing.Size(107, 13)
		Me.LBL_NonCylinder1.TabIndex = 14
		Me.LBL_NonCylinder1.Text = "Duct &Width:"
		Me.LBL_NonCylinder2.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NonCylinder2.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NonCylinder2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NonCylinder2.Location = New System.Drawing.Point(17, 177)
		Me.LBL_NonCylinder2.Name = "LBL_NonCylinder2"
		Me.LBL_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NonCylinder2.Size = New System.Drawing.Size(107, 13)
		Me.LBL_NonCylinder2.TabIndex = 17
		Me.LBL_NonCylinder2.Text = "Duc&t Height:"
		Me.LBL_Material.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Material.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Material.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Material.Location = New System.Drawing.Point(17, 23)
		Me.LBL_Material.Name = "LBL_Material"
		Me.LBL_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Material.Size = New System.Drawing.Size(107, 13)
		Me.LBL_Material.TabIndex = 3
		Me.LBL_Material.Text = "Pipe Mate&rial:"
		Me.AcceptButton = Me.BTN_OK
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(421, 226)
		Me.Controls.Add(TXT_FlangeName)
		Me.Controls.Add(BTN_OK)
		Me.Controls.Add(BTN_Cancel)
		Me.Controls.Add(BTN_Help)
		Me.Controls.Add(CMB_InnerDiameterUnits)
		Me.Controls.Add(TXT_InnerDiameter)
		Me.Controls.Add(CMB_Geometry)
		Me.Controls.Add(CMB_Type)
		Me.Controls.Add(CMB_Size)
		Me.Controls.Add(TXT_NonCylinder2)
		Me.Controls.Add(CMB_NonCylinder2Units)
		Me.Controls.Add(TXT_NonCylinder1)
		Me.Controls.Add(CMB_NonCylinder1Units)
		Me.Controls.Add(CMB_Material)
		Me.Controls.Add(LBL_Flange)
		Me.Controls.Add(LBL_InnerDiameter)
		Me.Controls.Add(LBL_Geometry)
		Me.Controls.Add(LBL_Type)
		Me.Controls.Add(LBL_Size)
		Me.Controls.Add(LBL_NonCylinder1)
		Me.Controls.Add(LBL_NonCylinder2)
		Me.Controls.Add(LBL_Material)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DiameterForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Nominal Diameter"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

End Class
