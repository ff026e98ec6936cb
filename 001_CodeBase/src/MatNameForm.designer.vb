<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MatNameForm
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
	Public WithEvents CMB_WallThicknessUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_WallThickness As System.Windows.Forms.TextBox
	Public WithEvents TXT_NonCylinder2 As System.Windows.Forms.TextBox
	Public WithEvents CMB_NonCylinder2Units As CodeBase.AFTComboBox
	Public WithEvents TXT_NonCylinder1 As System.Windows.Forms.TextBox
	Public WithEvents CMB_NonCylinder1Units As CodeBase.AFTComboBox
	Public WithEvents CMB_Geometry As CodeBase.AFTComboBox
	Public WithEvents TXT_FrictionDescription As System.Windows.Forms.TextBox
	Public WithEvents CMB_RoughnessType As CodeBase.AFTComboBox
	Public WithEvents TXT_Roughness As System.Windows.Forms.TextBox
	Public WithEvents CMB_RoughnessUnits As CodeBase.AFTComboBox
	Public WithEvents CMB_InnerDiameterUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_InnerDiameter As System.Windows.Forms.TextBox
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents TXT_Type As System.Windows.Forms.TextBox
	Public WithEvents TXT_Size As System.Windows.Forms.TextBox
	Public WithEvents TXT_Material As System.Windows.Forms.TextBox
	Public WithEvents TXT_InsulationDescription As System.Windows.Forms.TextBox
	Public WithEvents CMB_InsulationDatabase As CodeBase.AFTComboBox
	Public WithEvents TXT_InsulationThickness As System.Windows.Forms.TextBox
	Public WithEvents CMB_InsulationThicknessUnits As CodeBase.AFTComboBox
	Public WithEvents LBL_WallThickness As System.Windows.Forms.Label
	Public WithEvents LBL_NonCylinder2 As System.Windows.Forms.Label
	Public WithEvents LBL_NonCylinder1 As System.Windows.Forms.Label
	Public WithEvents LBL_Geometry As System.Windows.Forms.Label
	Public WithEvents LBL_FrictionDescription As System.Windows.Forms.Label
	Public WithEvents LBL_Roughness As System.Windows.Forms.Label
	Public WithEvents LBL_RoughnessModel As System.Windows.Forms.Label
	Public WithEvents LBL_InnerDiameter As System.Windows.Forms.Label
	Public WithEvents LBL_Type As System.Windows.Forms.Label
	Public WithEvents LBL_Size As System.Windows.Forms.Label
	Public WithEvents LBL_Material As System.Windows.Forms.Label
	Public WithEvents LBL_InsulationDatabase As System.Windows.Forms.Label
	Public WithEvents LBL_InsulationThickness As System.Windows.Forms.Label
	Public WithEvents LBL_InsulationDescription As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMB_WallThicknessUnits = New CodeBase.AFTComboBox
        Me.TXT_WallThickness = New System.Windows.Forms.TextBox
        Me.TXT_NonCylinder2 = New System.Windows.Forms.TextBox
        Me.CMB_NonCylinder2Units = New CodeBase.AFTComboBox
        Me.TXT_NonCylinder1 = New System.Windows.Forms.TextBox
        Me.CMB_NonCylinder1Units = New CodeBase.AFTComboBox
        Me.CMB_Geometry = New CodeBase.AFTComboBox
        Me.TXT_FrictionDescription = New System.Windows.Forms.TextBox
        Me.CMB_RoughnessType = New CodeBase.AFTComboBox
        Me.TXT_Roughness = New System.Windows.Forms.TextBox
        Me.CMB_RoughnessUnits = New CodeBase.AFTComboBox
        Me.CMB_InnerDiameterUnits = New CodeBase.AFTComboBox
        Me.TXT_InnerDiameter = New System.Windows.Forms.TextBox
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.TXT_Type = New System.Windows.Forms.TextBox
        Me.TXT_Size = New System.Windows.Forms.TextBox
        Me.TXT_Material = New System.Windows.Forms.TextBox
        Me.TXT_InsulationDescription = New System.Windows.Forms.TextBox
        Me.CMB_InsulationDatabase = New CodeBase.AFTComboBox
        Me.TXT_InsulationThickness = New System.Windows.Forms.TextBox
        Me.CMB_InsulationThicknessUnits = New CodeBase.AFTComboBox
        Me.LBL_WallThickness = New System.Windows.Forms.Label
        Me.LBL_NonCylinder2 = New System.Windows.Forms.Label
        Me.LBL_NonCylinder1 = New System.Windows.Forms.Label
        Me.LBL_Geometry = New System.Windows.Forms.Label
        Me.LBL_FrictionDescription = New System.Windows.Forms.Label
        Me.LBL_Roughness = New System.Windows.Forms.Label
        Me.LBL_RoughnessModel = New System.Windows.Forms.Label
        Me.LBL_InnerDiameter = New System.Windows.Forms.Label
        Me.LBL_Type = New System.Windows.Forms.Label
        Me.LBL_Size = New System.Windows.Forms.Label
        Me.LBL_Material = New System.Windows.Forms.Label
        Me.LBL_InsulationDatabase = New System.Windows.Forms.Label
        Me.LBL_InsulationThickness = New System.Windows.Forms.Label
        Me.LBL_InsulationDescription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'CMB_WallThicknessUnits
        '
        Me.CMB_WallThicknessUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_WallThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_WallThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_WallThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_WallThicknessUnits.Location = New System.Drawing.Point(248, 200)
        Me.CMB_WallThicknessUnits.Name = "CMB_WallThicknessUnits"
        Me.CMB_WallThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_WallThicknessUnits.Size = New System.Drawing.Size(111, 21)
        Me.CMB_WallThicknessUnits.TabIndex = 21
        '
        'TXT_WallThickness
        '
        Me.TXT_WallThickness.AcceptsReturn = True
        Me.TXT_WallThickness.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_WallThickness.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_WallThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_WallThickness.Location = New System.Drawing.Point(149, 200)
        Me.TXT_WallThickness.MaxLength = 0
        Me.TXT_WallThickness.Name = "TXT_WallThickness"
        Me.TXT_WallThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_WallThickness.Size = New System.Drawing.Size(95, 20)
        Me.TXT_WallThickness.TabIndex = 20
        '
        'TXT_NonCylinder2
        '
        Me.TXT_NonCylinder2.AcceptsReturn = True
        Me.TXT_NonCylinder2.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NonCylinder2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NonCylinder2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NonCylinder2.Location = New System.Drawing.Point(149, 175)
        Me.TXT_NonCylinder2.MaxLength = 0
        Me.TXT_NonCylinder2.Name = "TXT_NonCylinder2"
        Me.TXT_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NonCylinder2.Size = New System.Drawing.Size(95, 20)
        Me.TXT_NonCylinder2.TabIndex = 17
        '
        'CMB_NonCylinder2Units
        '
        Me.CMB_NonCylinder2Units.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NonCylinder2Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NonCylinder2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NonCylinder2Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NonCylinder2Units.Location = New System.Drawing.Point(248, 175)
        Me.CMB_NonCylinder2Units.Name = "CMB_NonCylinder2Units"
        Me.CMB_NonCylinder2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NonCylinder2Units.Size = New System.Drawing.Size(111, 21)
        Me.CMB_NonCylinder2Units.TabIndex = 18
        '
        'TXT_NonCylinder1
        '
        Me.TXT_NonCylinder1.AcceptsReturn = True
        Me.TXT_NonCylinder1.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NonCylinder1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NonCylinder1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NonCylinder1.Location = New System.Drawing.Point(149, 150)
        Me.TXT_NonCylinder1.MaxLength = 0
        Me.TXT_NonCylinder1.Name = "TXT_NonCylinder1"
        Me.TXT_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NonCylinder1.Size = New System.Drawing.Size(95, 20)
        Me.TXT_NonCylinder1.TabIndex = 14
        '
        'CMB_NonCylinder1Units
        '
        Me.CMB_NonCylinder1Units.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NonCylinder1Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NonCylinder1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NonCylinder1Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NonCylinder1Units.Location = New System.Drawing.Point(248, 150)
        Me.CMB_NonCylinder1Units.Name = "CMB_NonCylinder1Units"
        Me.CMB_NonCylinder1Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NonCylinder1Units.Size = New System.Drawing.Size(111, 21)
        Me.CMB_NonCylinder1Units.TabIndex = 15
        '
        'CMB_Geometry
        '
        Me.CMB_Geometry.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Geometry.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Geometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Geometry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Geometry.Location = New System.Drawing.Point(149, 100)
        Me.CMB_Geometry.Name = "CMB_Geometry"
        Me.CMB_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Geometry.Size = New System.Drawing.Size(210, 21)
        Me.CMB_Geometry.TabIndex = 9
        '
        'TXT_FrictionDescription
        '
        Me.TXT_FrictionDescription.AcceptsReturn = True
        Me.TXT_FrictionDescription.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FrictionDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FrictionDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FrictionDescription.Location = New System.Drawing.Point(149, 231)
        Me.TXT_FrictionDescription.MaxLength = 0
        Me.TXT_FrictionDescription.Multiline = True
        Me.TXT_FrictionDescription.Name = "TXT_FrictionDescription"
        Me.TXT_FrictionDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FrictionDescription.Size = New System.Drawing.Size(210, 44)
        Me.TXT_FrictionDescription.TabIndex = 23
        '
        'CMB_RoughnessType
        '
        Me.CMB_RoughnessType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RoughnessType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RoughnessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RoughnessType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RoughnessType.Location = New System.Drawing.Point(149, 279)
        Me.CMB_RoughnessType.Name = "CMB_RoughnessType"
        Me.CMB_RoughnessType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RoughnessType.Size = New System.Drawing.Size(210, 21)
        Me.CMB_RoughnessType.Sorted = True
        Me.CMB_RoughnessType.TabIndex = 26
        '
        'TXT_Roughness
        '
        Me.TXT_Roughness.AcceptsReturn = True
        Me.TXT_Roughness.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Roughness.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Roughness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Roughness.Location = New System.Drawing.Point(149, 303)
        Me.TXT_Roughness.MaxLength = 0
        Me.TXT_Roughness.Name = "TXT_Roughness"
        Me.TXT_Roughness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Roughness.Size = New System.Drawing.Size(95, 20)
        Me.TXT_Roughness.TabIndex = 28
        '
        'CMB_RoughnessUnits
        '
        Me.CMB_RoughnessUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RoughnessUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RoughnessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RoughnessUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RoughnessUnits.Location = New System.Drawing.Point(248, 303)
        Me.CMB_RoughnessUnits.Name = "CMB_RoughnessUnits"
        Me.CMB_RoughnessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RoughnessUnits.Size = New System.Drawing.Size(111, 21)
        Me.CMB_RoughnessUnits.TabIndex = 29
        '
        'CMB_InnerDiameterUnits
        '
        Me.CMB_InnerDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InnerDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InnerDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InnerDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InnerDiameterUnits.Location = New System.Drawing.Point(248, 125)
        Me.CMB_InnerDiameterUnits.Name = "CMB_InnerDiameterUnits"
        Me.CMB_InnerDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InnerDiameterUnits.Size = New System.Drawing.Size(111, 21)
        Me.CMB_InnerDiameterUnits.TabIndex = 12
        '
        'TXT_InnerDiameter
        '
        Me.TXT_InnerDiameter.AcceptsReturn = True
        Me.TXT_InnerDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InnerDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InnerDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InnerDiameter.Location = New System.Drawing.Point(149, 125)
        Me.TXT_InnerDiameter.MaxLength = 0
        Me.TXT_InnerDiameter.Name = "TXT_InnerDiameter"
        Me.TXT_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InnerDiameter.Size = New System.Drawing.Size(95, 20)
        Me.TXT_InnerDiameter.TabIndex = 11
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(196, 342)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "&Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(96, 342)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'TXT_Type
        '
        Me.TXT_Type.AcceptsReturn = True
        Me.TXT_Type.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Type.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Type.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Type.Location = New System.Drawing.Point(149, 69)
        Me.TXT_Type.MaxLength = 0
        Me.TXT_Type.Name = "TXT_Type"
        Me.TXT_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Type.Size = New System.Drawing.Size(210, 20)
        Me.TXT_Type.TabIndex = 7
        '
        'TXT_Size
        '
        Me.TXT_Size.AcceptsReturn = True
        Me.TXT_Size.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Size.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Size.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Size.Location = New System.Drawing.Point(149, 45)
        Me.TXT_Size.MaxLength = 0
        Me.TXT_Size.Name = "TXT_Size"
        Me.TXT_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Size.Size = New System.Drawing.Size(210, 20)
        Me.TXT_Size.TabIndex = 5
        '
        'TXT_Material
        '
        Me.TXT_Material.AcceptsReturn = True
        Me.TXT_Material.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Material.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Material.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Material.Location = New System.Drawing.Point(149, 21)
        Me.TXT_Material.MaxLength = 0
        Me.TXT_Material.Name = "TXT_Material"
        Me.TXT_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Material.Size = New System.Drawing.Size(210, 20)
        Me.TXT_Material.TabIndex = 3
        '
        'TXT_InsulationDescription
        '
        Me.TXT_InsulationDescription.AcceptsReturn = True
        Me.TXT_InsulationDescription.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InsulationDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InsulationDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InsulationDescription.Location = New System.Drawing.Point(149, 231)
        Me.TXT_InsulationDescription.MaxLength = 0
        Me.TXT_InsulationDescription.Multiline = True
        Me.TXT_InsulationDescription.Name = "TXT_InsulationDescription"
        Me.TXT_InsulationDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InsulationDescription.Size = New System.Drawing.Size(210, 44)
        Me.TXT_InsulationDescription.TabIndex = 31
        Me.TXT_InsulationDescription.Visible = False
        '
        'CMB_InsulationDatabase
        '
        Me.CMB_InsulationDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InsulationDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InsulationDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InsulationDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InsulationDatabase.Location = New System.Drawing.Point(149, 279)
        Me.CMB_InsulationDatabase.Name = "CMB_InsulationDatabase"
        Me.CMB_InsulationDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InsulationDatabase.Size = New System.Drawing.Size(210, 21)
        Me.CMB_InsulationDatabase.Sorted = True
        Me.CMB_InsulationDatabase.TabIndex = 32
        Me.CMB_InsulationDatabase.Visible = False
        '
        'TXT_InsulationThickness
        '
        Me.TXT_InsulationThickness.AcceptsReturn = True
        Me.TXT_InsulationThickness.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InsulationThickness.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InsulationThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InsulationThickness.Location = New System.Drawing.Point(149, 303)
        Me.TXT_InsulationThickness.MaxLength = 0
        Me.TXT_InsulationThickness.Name = "TXT_InsulationThickness"
        Me.TXT_InsulationThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InsulationThickness.Size = New System.Drawing.Size(95, 20)
        Me.TXT_InsulationThickness.TabIndex = 33
        Me.TXT_InsulationThickness.Visible = False
        '
        'CMB_InsulationThicknessUnits
        '
        Me.CMB_InsulationThicknessUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InsulationThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InsulationThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InsulationThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InsulationThicknessUnits.Location = New System.Drawing.Point(248, 303)
        Me.CMB_InsulationThicknessUnits.Name = "CMB_InsulationThicknessUnits"
        Me.CMB_InsulationThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InsulationThicknessUnits.Size = New System.Drawing.Size(111, 21)
        Me.CMB_InsulationThicknessUnits.TabIndex = 34
        Me.CMB_InsulationThicknessUnits.Visible = False
        '
        'LBL_WallThickness
        '
        Me.LBL_WallThickness.BackColor = System.Drawing.Color.Transparent
        Me.LBL_WallThickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_WallThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_WallThickness.Location = New System.Drawing.Point(4, 203)
        Me.LBL_WallThickness.Name = "LBL_WallThickness"
        Me.LBL_WallThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_WallThickness.Size = New System.Drawing.Size(135, 13)
        Me.LBL_WallThickness.TabIndex = 19
        Me.LBL_WallThickness.Text = "W&all Thickness (Optional):"
        Me.LBL_WallThickness.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_NonCylinder2
        '
        Me.LBL_NonCylinder2.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NonCylinder2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NonCylinder2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NonCylinder2.Location = New System.Drawing.Point(39, 178)
        Me.LBL_NonCylinder2.Name = "LBL_NonCylinder2"
        Me.LBL_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NonCylinder2.Size = New System.Drawing.Size(100, 13)
        Me.LBL_NonCylinder2.TabIndex = 16
        Me.LBL_NonCylinder2.Text = "Duct &Height:"
        Me.LBL_NonCylinder2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_NonCylinder1
        '
        Me.LBL_NonCylinder1.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NonCylinder1.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NonCylinder1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NonCylinder1.Location = New System.Drawing.Point(39, 153)
        Me.LBL_NonCylinder1.Name = "LBL_NonCylinder1"
        Me.LBL_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NonCylinder1.Size = New System.Drawing.Size(100, 13)
        Me.LBL_NonCylinder1.TabIndex = 13
        Me.LBL_NonCylinder1.Text = "Duct &Width:"
        Me.LBL_NonCylinder1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Geometry
        '
        Me.LBL_Geometry.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Geometry.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Geometry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Geometry.Location = New System.Drawing.Point(39, 103)
        Me.LBL_Geometry.Name = "LBL_Geometry"
        Me.LBL_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Geometry.Size = New System.Drawing.Size(100, 13)
        Me.LBL_Geometry.TabIndex = 8
        Me.LBL_Geometry.Text = "&Geometry:"
        Me.LBL_Geometry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_FrictionDescription
        '
        Me.LBL_FrictionDescription.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_FrictionDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FrictionDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FrictionDescription.Location = New System.Drawing.Point(20, 234)
        Me.LBL_FrictionDescription.Name = "LBL_FrictionDescription"
        Me.LBL_FrictionDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FrictionDescription.Size = New System.Drawing.Size(119, 42)
        Me.LBL_FrictionDescription.TabIndex = 22
        Me.LBL_FrictionDescription.Text = "&Friction Data Set Description:"
        Me.LBL_FrictionDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Roughness
        '
        Me.LBL_Roughness.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Roughness.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Roughness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Roughness.Location = New System.Drawing.Point(39, 306)
        Me.LBL_Roughness.Name = "LBL_Roughness"
        Me.LBL_Roughness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Roughness.Size = New System.Drawing.Size(100, 13)
        Me.LBL_Roughness.TabIndex = 27
        Me.LBL_Roughness.Text = "Friction &Value:"
        Me.LBL_Roughness.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_RoughnessModel
        '
        Me.LBL_RoughnessModel.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RoughnessModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RoughnessModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RoughnessModel.Location = New System.Drawing.Point(30, 282)
        Me.LBL_RoughnessModel.Name = "LBL_RoughnessModel"
        Me.LBL_RoughnessModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RoughnessModel.Size = New System.Drawing.Size(109, 13)
        Me.LBL_RoughnessModel.TabIndex = 25
        Me.LBL_RoughnessModel.Text = "Friction &Model:"
        Me.LBL_RoughnessModel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_InnerDiameter
        '
        Me.LBL_InnerDiameter.BackColor = System.Drawing.Color.Transparent
        Me.LBL_InnerDiameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InnerDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InnerDiameter.Location = New System.Drawing.Point(39, 128)
        Me.LBL_InnerDiameter.Name = "LBL_InnerDiameter"
        Me.LBL_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InnerDiameter.Size = New System.Drawing.Size(100, 13)
        Me.LBL_InnerDiameter.TabIndex = 10
        Me.LBL_InnerDiameter.Text = "Pipe &Diameter:"
        Me.LBL_InnerDiameter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Type
        '
        Me.LBL_Type.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Type.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Type.Location = New System.Drawing.Point(39, 72)
        Me.LBL_Type.Name = "LBL_Type"
        Me.LBL_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Type.Size = New System.Drawing.Size(100, 13)
        Me.LBL_Type.TabIndex = 6
        Me.LBL_Type.Text = "Material &Type:"
        Me.LBL_Type.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Size
        '
        Me.LBL_Size.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Size.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Size.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Size.Location = New System.Drawing.Point(39, 48)
        Me.LBL_Size.Name = "LBL_Size"
        Me.LBL_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Size.Size = New System.Drawing.Size(100, 13)
        Me.LBL_Size.TabIndex = 4
        Me.LBL_Size.Text = "Nominal &Size:"
        Me.LBL_Size.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Material
        '
        Me.LBL_Material.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Material.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Material.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Material.Location = New System.Drawing.Point(39, 24)
        Me.LBL_Material.Name = "LBL_Material"
        Me.LBL_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Material.Size = New System.Drawing.Size(100, 13)
        Me.LBL_Material.TabIndex = 2
        Me.LBL_Material.Text = "Material &Name:"
        Me.LBL_Material.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_InsulationDatabase
        '
        Me.LBL_InsulationDatabase.BackColor = System.Drawing.Color.Transparent
        Me.LBL_InsulationDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InsulationDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InsulationDatabase.Location = New System.Drawing.Point(8, 282)
        Me.LBL_InsulationDatabase.Name = "LBL_InsulationDatabase"
        Me.LBL_InsulationDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InsulationDatabase.Size = New System.Drawing.Size(131, 13)
        Me.LBL_InsulationDatabase.TabIndex = 24
        Me.LBL_InsulationDatabase.Text = "Insulation Data&base:"
        Me.LBL_InsulationDatabase.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_InsulationDatabase.Visible = False
        '
        'LBL_InsulationThickness
        '
        Me.LBL_InsulationThickness.BackColor = System.Drawing.Color.Transparent
        Me.LBL_InsulationThickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InsulationThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InsulationThickness.Location = New System.Drawing.Point(22, 306)
        Me.LBL_InsulationThickness.Name = "LBL_InsulationThickness"
        Me.LBL_InsulationThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InsulationThickness.Size = New System.Drawing.Size(117, 18)
        Me.LBL_InsulationThickness.TabIndex = 30
        Me.LBL_InsulationThickness.Text = "Insulation Thic&kness:"
        Me.LBL_InsulationThickness.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_InsulationThickness.Visible = False
        '
        'LBL_InsulationDescription
        '
        Me.LBL_InsulationDescription.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InsulationDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InsulationDescription.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InsulationDescription.Location = New System.Drawing.Point(20, 234)
        Me.LBL_InsulationDescription.Name = "LBL_InsulationDescription"
        Me.LBL_InsulationDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InsulationDescription.Size = New System.Drawing.Size(119, 42)
        Me.LBL_InsulationDescription.TabIndex = 35
        Me.LBL_InsulationDescription.Text = "&Insulation Data Set Description:"
        Me.LBL_InsulationDescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_InsulationDescription.Visible = False
        '
        'MatNameForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(381, 378)
        Me.Controls.Add(Me.CMB_WallThicknessUnits)
        Me.Controls.Add(Me.TXT_WallThickness)
        Me.Controls.Add(Me.TXT_NonCylinder2)
        Me.Controls.Add(Me.CMB_NonCylinder2Units)
        Me.Controls.Add(Me.TXT_NonCylinder1)
        Me.Controls.Add(Me.CMB_NonCylinder1Units)
        Me.Controls.Add(Me.CMB_Geometry)
        Me.Controls.Add(Me.TXT_FrictionDescription)
        Me.Controls.Add(Me.CMB_RoughnessType)
        Me.Controls.Add(Me.TXT_Roughness)
        Me.Controls.Add(Me.CMB_RoughnessUnits)
        Me.Controls.Add(Me.CMB_InnerDiameterUnits)
        Me.Controls.Add(Me.TXT_InnerDiameter)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.TXT_Type)
        Me.Controls.Add(Me.TXT_Size)
        Me.Controls.Add(Me.TXT_Material)
        Me.Controls.Add(Me.TXT_InsulationDescription)
        Me.Controls.Add(Me.CMB_InsulationDatabase)
        Me.Controls.Add(Me.TXT_InsulationThickness)
        Me.Controls.Add(Me.CMB_InsulationThicknessUnits)
        Me.Controls.Add(Me.LBL_WallThickness)
        Me.Controls.Add(Me.LBL_NonCylinder2)
        Me.Controls.Add(Me.LBL_NonCylinder1)
        Me.Controls.Add(Me.LBL_Geometry)
        Me.Controls.Add(Me.LBL_FrictionDescription)
        Me.Controls.Add(Me.LBL_Roughness)
        Me.Controls.Add(Me.LBL_RoughnessModel)
        Me.Controls.Add(Me.LBL_InnerDiameter)
        Me.Controls.Add(Me.LBL_Type)
        Me.Controls.Add(Me.LBL_Size)
        Me.Controls.Add(Me.LBL_Material)
        Me.Controls.Add(Me.LBL_InsulationDatabase)
        Me.Controls.Add(Me.LBL_InsulationThickness)
        Me.Controls.Add(Me.LBL_InsulationDescription)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(194, 220)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MatNameForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Pipe Material Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
