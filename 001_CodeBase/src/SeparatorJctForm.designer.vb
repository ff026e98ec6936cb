<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class SeparatorJctForm
 Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			Static TerminateCalled As Boolean
			If Not TerminateCalled Then
				TerminateCalled = True
			End If
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
	Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
	Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
	Public WithEvents LBL_UpstreamPipe As System.Windows.Forms.Label
	Public WithEvents FRM_Pipes As System.Windows.Forms.GroupBox
	Public WithEvents CMB_ElevationUnits As AFTComboBox
	Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
	Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
	Public WithEvents CMB_SameAs As AFTComboBox
	Public WithEvents BTN_Jump As System.Windows.Forms.Button
	Public WithEvents CMB_Name As AFTComboBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
	Public WithEvents CMB_CustomList As AFTComboBox
	Public WithEvents GRD_Species As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents TXT_FlowCheck As System.Windows.Forms.TextBox
	Public WithEvents CMB_FlowrateUnits As AFTComboBox
	Public WithEvents CMB_SeparatorPipe As AFTComboBox
	Public WithEvents OPT_SeparatorType_3PipeInternal As System.Windows.Forms.RadioButton
	Public WithEvents OPT_SeparatorType_2PipeExternal As System.Windows.Forms.RadioButton
	Public WithEvents FRM_SeparatorType As System.Windows.Forms.GroupBox
	Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
	Public WithEvents TAB_SeparatorModel As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents OPT_SpecialCondition_None As System.Windows.Forms.RadioButton
	Public WithEvents OPT_SpecialCondition_NoSeparation As System.Windows.Forms.RadioButton
	Public WithEvents FRM_SpecialCondition As System.Windows.Forms.GroupBox
	Public WithEvents TXT_InitialPressure As System.Windows.Forms.TextBox
	Public WithEvents CMB_InitialPressureUnits As AFTComboBox
	Public WithEvents CMB_InitialTemperatureUnits As AFTComboBox
	Public WithEvents TXT_InitialTemperature As System.Windows.Forms.TextBox
	Public WithEvents LBL_InitialPressure As System.Windows.Forms.Label
	Public WithEvents LBL_InitialTemperature As System.Windows.Forms.Label
	Public WithEvents FRM_InitialHead As System.Windows.Forms.GroupBox
	Public WithEvents CHK_DefaultIconSize As System.Windows.Forms.CheckBox
	Public WithEvents CMB_IconSize As AFTComboBox
	Public WithEvents BTN_ChangeIcon As System.Windows.Forms.Button
	Public WithEvents LBL_IconSize As System.Windows.Forms.Label
	Public WithEvents IMG_Icon As System.Windows.Forms.PictureBox
	Public WithEvents FRM_Icon As System.Windows.Forms.GroupBox
	Public WithEvents CHK_DisplayNumber As System.Windows.Forms.CheckBox
	Public WithEvents CHK_DisplayName As System.Windows.Forms.CheckBox
	Public WithEvents FRM_Display As System.Windows.Forms.GroupBox
	Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
	Public WithEvents TAB_Optional As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents BTN_SetJctCost As System.Windows.Forms.Button
	Public WithEvents LST_CostsInfo As AFTListBox
	Public WithEvents OPT_IncludeCost_All As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IncludeCost_CostReportOnly As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IncludeCost_DoNotInclude As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Optimize As System.Windows.Forms.GroupBox
	Public WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
	Public WithEvents TAB_Optimization As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
	Public WithEvents BTN_ClearText As System.Windows.Forms.Button
	Public WithEvents _FRM_TabFolder_3 As System.Windows.Forms.Panel
	Public WithEvents TAB_Notes As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents LST_Undefined As AFTListBox
	Public WithEvents LBL_Undefined As System.Windows.Forms.Label
	Public WithEvents _FRM_TabFolder_4 As System.Windows.Forms.Panel
	Public WithEvents TAB_Status As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
	Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
	Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
	Public WithEvents LBL_SameAs As System.Windows.Forms.Label
	Public WithEvents LBL_Name As System.Windows.Forms.Label
	Public WithEvents LBL_CustomList As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SeparatorJctForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox
        Me.CMB_ElevationUnits = New CodeBase.AFTComboBox
        Me.TXT_Elevation = New System.Windows.Forms.TextBox
        Me.CMB_SameAs = New CodeBase.AFTComboBox
        Me.BTN_Jump = New System.Windows.Forms.Button
        Me.CMB_Name = New CodeBase.AFTComboBox
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox
        Me.CMB_CustomList = New CodeBase.AFTComboBox
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab
        Me.TAB_SeparatorModel = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.GRD_Species = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TXT_FlowCheck = New System.Windows.Forms.TextBox
        Me.CMB_FlowrateUnits = New CodeBase.AFTComboBox
        Me.FRM_SeparatorType = New System.Windows.Forms.GroupBox
        Me.CMB_SeparatorPipe = New CodeBase.AFTComboBox
        Me.OPT_SeparatorType_3PipeInternal = New System.Windows.Forms.RadioButton
        Me.OPT_SeparatorType_2PipeExternal = New System.Windows.Forms.RadioButton
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        Me.OPT_SpecialCondition_NoSeparation = New System.Windows.Forms.RadioButton
        Me.FRM_InitialHead = New System.Windows.Forms.GroupBox
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
        Me.CMB_InitialPressureUnits = New CodeBase.AFTComboBox
        Me.CMB_InitialTemperatureUnits = New CodeBase.AFTComboBox
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
        Me.LBL_InitialPressure = New System.Windows.Forms.Label
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label
        Me.FRM_Icon = New System.Windows.Forms.GroupBox
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
        Me.CMB_IconSize = New CodeBase.AFTComboBox
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button
        Me.LBL_IconSize = New System.Windows.Forms.Label
        Me.IMG_Icon = New System.Windows.Forms.PictureBox
        Me.FRM_Display = New System.Windows.Forms.GroupBox
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
        Me.TAB_Optimization = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.BTN_SetJctCost = New System.Windows.Forms.Button
        Me.LST_CostsInfo = New CodeBase.AFTListBox
        Me.FRM_Optimize = New System.Windows.Forms.GroupBox
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.BTN_ClearText = New System.Windows.Forms.Button
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.LST_Undefined = New CodeBase.AFTListBox
        Me.LBL_Undefined = New System.Windows.Forms.Label
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.LBL_JctNumber = New System.Windows.Forms.Label
        Me.LBL_SameAs = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_CustomList = New System.Windows.Forms.Label
        Me.FRM_Pipes.SuspendLayout()
        Me.FRM_Elevation.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_SeparatorModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.GRD_Species, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_SeparatorType.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_InitialHead.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Display.SuspendLayout()
        Me.TAB_Optimization.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Optimize.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(187, 45)
        Me.FRM_Pipes.TabIndex = 13
        Me.FRM_Pipes.TabStop = False
        '
        'LBL_ConnectedPipe_Downstream
        '
        Me.LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(133, 29)
        Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
        Me.LBL_ConnectedPipe_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Downstream.TabIndex = 17
        Me.LBL_ConnectedPipe_Downstream.Text = "2"
        Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_ConnectedPipe_Upstream
        '
        Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(133, 11)
        Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
        Me.LBL_ConnectedPipe_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 15
        Me.LBL_ConnectedPipe_Upstream.Text = "1"
        Me.LBL_ConnectedPipe_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_DownstreamPipe
        '
        Me.LBL_DownstreamPipe.AutoSize = True
        Me.LBL_DownstreamPipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DownstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DownstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DownstreamPipe.Location = New System.Drawing.Point(8, 29)
        Me.LBL_DownstreamPipe.Name = "LBL_DownstreamPipe"
        Me.LBL_DownstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DownstreamPipe.Size = New System.Drawing.Size(93, 13)
        Me.LBL_DownstreamPipe.TabIndex = 16
        Me.LBL_DownstreamPipe.Text = "Downstream Pipe:"
        '
        'LBL_UpstreamPipe
        '
        Me.LBL_UpstreamPipe.AutoSize = True
        Me.LBL_UpstreamPipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_UpstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_UpstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_UpstreamPipe.Location = New System.Drawing.Point(8, 11)
        Me.LBL_UpstreamPipe.Name = "LBL_UpstreamPipe"
        Me.LBL_UpstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_UpstreamPipe.Size = New System.Drawing.Size(79, 13)
        Me.LBL_UpstreamPipe.TabIndex = 14
        Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(353, 50)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(187, 47)
        Me.FRM_Elevation.TabIndex = 18
        Me.FRM_Elevation.TabStop = False
        Me.FRM_Elevation.Text = "Ele&vation"
        '
        'CMB_ElevationUnits
        '
        Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ElevationUnits.Location = New System.Drawing.Point(79, 19)
        Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
        Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_ElevationUnits.TabIndex = 20
        '
        'TXT_Elevation
        '
        Me.TXT_Elevation.AcceptsReturn = True
        Me.TXT_Elevation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Elevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Elevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Elevation.Location = New System.Drawing.Point(12, 19)
        Me.TXT_Elevation.MaxLength = 0
        Me.TXT_Elevation.Name = "TXT_Elevation"
        Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Elevation.TabIndex = 19
        '
        'CMB_SameAs
        '
        Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SameAs.Location = New System.Drawing.Point(128, 82)
        Me.CMB_SameAs.Name = "CMB_SameAs"
        Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
        Me.CMB_SameAs.TabIndex = 11
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Location = New System.Drawing.Point(566, 64)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "&Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        '
        'CMB_Name
        '
        Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Name.Location = New System.Drawing.Point(128, 34)
        Me.CMB_Name.Name = "CMB_Name"
        Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
        Me.CMB_Name.Sorted = True
        Me.CMB_Name.TabIndex = 7
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(566, 10)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(566, 37)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(566, 91)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'TXT_JctNumber
        '
        Me.TXT_JctNumber.AcceptsReturn = True
        Me.TXT_JctNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_JctNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_JctNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_JctNumber.Location = New System.Drawing.Point(128, 12)
        Me.TXT_JctNumber.MaxLength = 0
        Me.TXT_JctNumber.Name = "TXT_JctNumber"
        Me.TXT_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
        Me.TXT_JctNumber.TabIndex = 5
        '
        'CMB_CustomList
        '
        Me.CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_CustomList.Location = New System.Drawing.Point(128, 58)
        Me.CMB_CustomList.Name = "CMB_CustomList"
        Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
        Me.CMB_CustomList.Sorted = True
        Me.CMB_CustomList.TabIndex = 9
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_SeparatorModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optimization)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.Size = New System.Drawing.Size(641, 299)
        Me.TAB_Specs.TabIndex = 21
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'TAB_SeparatorModel
        '
        Me.TAB_SeparatorModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_SeparatorModel.Location = New System.Drawing.Point(1, 24)
        Me.TAB_SeparatorModel.Name = "TAB_SeparatorModel"
        Me.TAB_SeparatorModel.Size = New System.Drawing.Size(639, 274)
        Me.TAB_SeparatorModel.TabIndex = 0
        Me.TAB_SeparatorModel.Text = "Separator Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.GRD_Species)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FlowCheck)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_FlowrateUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_SeparatorType)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(639, 274)
        Me._FRM_TabFolder_0.TabIndex = 22
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'GRD_Species
        '
        Me.GRD_Species.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_Species.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Species.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_Species.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRD_Species.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Species.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Species.Location = New System.Drawing.Point(8, 18)
        Me.GRD_Species.Name = "GRD_Species"
        Me.GRD_Species.NodeClosedPicture = Nothing
        Me.GRD_Species.NodeOpenPicture = Nothing
        Me.GRD_Species.OutlineCol = -1
        Me.GRD_Species.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_Species.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Species.Size = New System.Drawing.Size(412, 135)
        Me.GRD_Species.StyleInfo = resources.GetString("GRD_Species.StyleInfo")
        Me.GRD_Species.TabIndex = 23
        Me.GRD_Species.TreeColor = System.Drawing.Color.DarkGray
        '
        'TXT_FlowCheck
        '
        Me.TXT_FlowCheck.AcceptsReturn = True
        Me.TXT_FlowCheck.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FlowCheck.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FlowCheck.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FlowCheck.Location = New System.Drawing.Point(221, 158)
        Me.TXT_FlowCheck.MaxLength = 0
        Me.TXT_FlowCheck.Name = "TXT_FlowCheck"
        Me.TXT_FlowCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FlowCheck.Size = New System.Drawing.Size(51, 20)
        Me.TXT_FlowCheck.TabIndex = 24
        Me.TXT_FlowCheck.Text = "Text1"
        Me.TXT_FlowCheck.Visible = False
        '
        'CMB_FlowrateUnits
        '
        Me.CMB_FlowrateUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FlowrateUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FlowrateUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FlowrateUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FlowrateUnits.Location = New System.Drawing.Point(279, 158)
        Me.CMB_FlowrateUnits.Name = "CMB_FlowrateUnits"
        Me.CMB_FlowrateUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FlowrateUnits.Size = New System.Drawing.Size(141, 21)
        Me.CMB_FlowrateUnits.TabIndex = 25
        '
        'FRM_SeparatorType
        '
        Me.FRM_SeparatorType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SeparatorType.Controls.Add(Me.CMB_SeparatorPipe)
        Me.FRM_SeparatorType.Controls.Add(Me.OPT_SeparatorType_3PipeInternal)
        Me.FRM_SeparatorType.Controls.Add(Me.OPT_SeparatorType_2PipeExternal)
        Me.FRM_SeparatorType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SeparatorType.Location = New System.Drawing.Point(429, 169)
        Me.FRM_SeparatorType.Name = "FRM_SeparatorType"
        Me.FRM_SeparatorType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SeparatorType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SeparatorType.Size = New System.Drawing.Size(201, 97)
        Me.FRM_SeparatorType.TabIndex = 26
        Me.FRM_SeparatorType.TabStop = False
        Me.FRM_SeparatorType.Text = "Separator Type"
        Me.FRM_SeparatorType.Visible = False
        '
        'CMB_SeparatorPipe
        '
        Me.CMB_SeparatorPipe.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SeparatorPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SeparatorPipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SeparatorPipe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SeparatorPipe.Location = New System.Drawing.Point(36, 63)
        Me.CMB_SeparatorPipe.Name = "CMB_SeparatorPipe"
        Me.CMB_SeparatorPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SeparatorPipe.Size = New System.Drawing.Size(141, 21)
        Me.CMB_SeparatorPipe.TabIndex = 29
        '
        'OPT_SeparatorType_3PipeInternal
        '
        Me.OPT_SeparatorType_3PipeInternal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SeparatorType_3PipeInternal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SeparatorType_3PipeInternal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SeparatorType_3PipeInternal.Location = New System.Drawing.Point(14, 41)
        Me.OPT_SeparatorType_3PipeInternal.Name = "OPT_SeparatorType_3PipeInternal"
        Me.OPT_SeparatorType_3PipeInternal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SeparatorType_3PipeInternal.Size = New System.Drawing.Size(183, 19)
        Me.OPT_SeparatorType_3PipeInternal.TabIndex = 28
        Me.OPT_SeparatorType_3PipeInternal.TabStop = True
        Me.OPT_SeparatorType_3PipeInternal.Tag = "1"
        Me.OPT_SeparatorType_3PipeInternal.Text = "&3-pipe, internal separation flow"
        Me.OPT_SeparatorType_3PipeInternal.UseVisualStyleBackColor = False
        '
        'OPT_SeparatorType_2PipeExternal
        '
        Me.OPT_SeparatorType_2PipeExternal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SeparatorType_2PipeExternal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SeparatorType_2PipeExternal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SeparatorType_2PipeExternal.Location = New System.Drawing.Point(14, 20)
        Me.OPT_SeparatorType_2PipeExternal.Name = "OPT_SeparatorType_2PipeExternal"
        Me.OPT_SeparatorType_2PipeExternal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SeparatorType_2PipeExternal.Size = New System.Drawing.Size(173, 19)
        Me.OPT_SeparatorType_2PipeExternal.TabIndex = 27
        Me.OPT_SeparatorType_2PipeExternal.TabStop = True
        Me.OPT_SeparatorType_2PipeExternal.Tag = "0"
        Me.OPT_SeparatorType_2PipeExternal.Text = "&2-pipe, external separation flow"
        Me.OPT_SeparatorType_2PipeExternal.UseVisualStyleBackColor = False
        '
        'TAB_Optional
        '
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_Optional.Location = New System.Drawing.Point(1, 24)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(639, 274)
        Me.TAB_Optional.TabIndex = 1
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_InitialHead)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(639, 274)
        Me._FRM_TabFolder_1.TabIndex = 30
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'FRM_SpecialCondition
        '
        Me.FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_None)
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_NoSeparation)
        Me.FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SpecialCondition.Location = New System.Drawing.Point(403, 8)
        Me.FRM_SpecialCondition.Name = "FRM_SpecialCondition"
        Me.FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SpecialCondition.Size = New System.Drawing.Size(181, 72)
        Me.FRM_SpecialCondition.TabIndex = 46
        Me.FRM_SpecialCondition.TabStop = False
        Me.FRM_SpecialCondition.Text = "Special Condition"
        '
        'OPT_SpecialCondition_None
        '
        Me.OPT_SpecialCondition_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_None.Location = New System.Drawing.Point(16, 21)
        Me.OPT_SpecialCondition_None.Name = "OPT_SpecialCondition_None"
        Me.OPT_SpecialCondition_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_None.Size = New System.Drawing.Size(71, 19)
        Me.OPT_SpecialCondition_None.TabIndex = 47
        Me.OPT_SpecialCondition_None.TabStop = True
        Me.OPT_SpecialCondition_None.Tag = "0"
        Me.OPT_SpecialCondition_None.Text = "&None"
        Me.OPT_SpecialCondition_None.UseVisualStyleBackColor = False
        '
        'OPT_SpecialCondition_NoSeparation
        '
        Me.OPT_SpecialCondition_NoSeparation.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_NoSeparation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_NoSeparation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_NoSeparation.Location = New System.Drawing.Point(16, 42)
        Me.OPT_SpecialCondition_NoSeparation.Name = "OPT_SpecialCondition_NoSeparation"
        Me.OPT_SpecialCondition_NoSeparation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_NoSeparation.Size = New System.Drawing.Size(141, 19)
        Me.OPT_SpecialCondition_NoSeparation.TabIndex = 48
        Me.OPT_SpecialCondition_NoSeparation.TabStop = True
        Me.OPT_SpecialCondition_NoSeparation.Tag = "1"
        Me.OPT_SpecialCondition_NoSeparation.Text = "N&o Separation"
        Me.OPT_SpecialCondition_NoSeparation.UseVisualStyleBackColor = False
        '
        'FRM_InitialHead
        '
        Me.FRM_InitialHead.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InitialHead.Controls.Add(Me.TXT_InitialPressure)
        Me.FRM_InitialHead.Controls.Add(Me.CMB_InitialPressureUnits)
        Me.FRM_InitialHead.Controls.Add(Me.CMB_InitialTemperatureUnits)
        Me.FRM_InitialHead.Controls.Add(Me.TXT_InitialTemperature)
        Me.FRM_InitialHead.Controls.Add(Me.LBL_InitialPressure)
        Me.FRM_InitialHead.Controls.Add(Me.LBL_InitialTemperature)
        Me.FRM_InitialHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialHead.Location = New System.Drawing.Point(14, 8)
        Me.FRM_InitialHead.Name = "FRM_InitialHead"
        Me.FRM_InitialHead.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialHead.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialHead.TabIndex = 31
        Me.FRM_InitialHead.TabStop = False
        Me.FRM_InitialHead.Text = "Initial Guesses"
        '
        'TXT_InitialPressure
        '
        Me.TXT_InitialPressure.AcceptsReturn = True
        Me.TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPressure.Location = New System.Drawing.Point(14, 33)
        Me.TXT_InitialPressure.MaxLength = 0
        Me.TXT_InitialPressure.Name = "TXT_InitialPressure"
        Me.TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPressure.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialPressure.TabIndex = 33
        '
        'CMB_InitialPressureUnits
        '
        Me.CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 33)
        Me.CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
        Me.CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialPressureUnits.TabIndex = 34
        '
        'CMB_InitialTemperatureUnits
        '
        Me.CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 71)
        Me.CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
        Me.CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialTemperatureUnits.TabIndex = 37
        '
        'TXT_InitialTemperature
        '
        Me.TXT_InitialTemperature.AcceptsReturn = True
        Me.TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialTemperature.Location = New System.Drawing.Point(14, 71)
        Me.TXT_InitialTemperature.MaxLength = 0
        Me.TXT_InitialTemperature.Name = "TXT_InitialTemperature"
        Me.TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialTemperature.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialTemperature.TabIndex = 36
        '
        'LBL_InitialPressure
        '
        Me.LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialPressure.Location = New System.Drawing.Point(15, 18)
        Me.LBL_InitialPressure.Name = "LBL_InitialPressure"
        Me.LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialPressure.Size = New System.Drawing.Size(135, 13)
        Me.LBL_InitialPressure.TabIndex = 32
        Me.LBL_InitialPressure.Text = "Initial &Pressure:"
        '
        'LBL_InitialTemperature
        '
        Me.LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialTemperature.Location = New System.Drawing.Point(15, 56)
        Me.LBL_InitialTemperature.Name = "LBL_InitialTemperature"
        Me.LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialTemperature.Size = New System.Drawing.Size(135, 13)
        Me.LBL_InitialTemperature.TabIndex = 35
        Me.LBL_InitialTemperature.Text = "Initial &Temperature:"
        '
        'FRM_Icon
        '
        Me.FRM_Icon.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Icon.Controls.Add(Me.CHK_DefaultIconSize)
        Me.FRM_Icon.Controls.Add(Me.CMB_IconSize)
        Me.FRM_Icon.Controls.Add(Me.BTN_ChangeIcon)
        Me.FRM_Icon.Controls.Add(Me.LBL_IconSize)
        Me.FRM_Icon.Controls.Add(Me.IMG_Icon)
        Me.FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Icon.Location = New System.Drawing.Point(14, 115)
        Me.FRM_Icon.Name = "FRM_Icon"
        Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
        Me.FRM_Icon.TabIndex = 38
        Me.FRM_Icon.TabStop = False
        Me.FRM_Icon.Text = "Workspace Icon"
        '
        'CHK_DefaultIconSize
        '
        Me.CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DefaultIconSize.Checked = True
        Me.CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
        Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
        Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
        Me.CHK_DefaultIconSize.TabIndex = 40
        Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
        Me.CHK_DefaultIconSize.UseVisualStyleBackColor = False
        '
        'CMB_IconSize
        '
        Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IconSize.Enabled = False
        Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IconSize.Location = New System.Drawing.Point(123, 72)
        Me.CMB_IconSize.Name = "CMB_IconSize"
        Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
        Me.CMB_IconSize.TabIndex = 42
        '
        'BTN_ChangeIcon
        '
        Me.BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
        Me.BTN_ChangeIcon.Name = "BTN_ChangeIcon"
        Me.BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
        Me.BTN_ChangeIcon.TabIndex = 39
        Me.BTN_ChangeIcon.Text = "Change &Icon..."
        Me.BTN_ChangeIcon.UseVisualStyleBackColor = False
        '
        'LBL_IconSize
        '
        Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IconSize.Enabled = False
        Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IconSize.Location = New System.Drawing.Point(33, 75)
        Me.LBL_IconSize.Name = "LBL_IconSize"
        Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
        Me.LBL_IconSize.TabIndex = 41
        Me.LBL_IconSize.Text = "&Custom Icon Size:"
        '
        'IMG_Icon
        '
        Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
        Me.IMG_Icon.Name = "IMG_Icon"
        Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
        Me.IMG_Icon.TabIndex = 43
        Me.IMG_Icon.TabStop = False
        '
        'FRM_Display
        '
        Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
        Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Display.Location = New System.Drawing.Point(236, 8)
        Me.FRM_Display.Name = "FRM_Display"
        Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Display.Size = New System.Drawing.Size(149, 72)
        Me.FRM_Display.TabIndex = 43
        Me.FRM_Display.TabStop = False
        Me.FRM_Display.Text = "Display on Workspace"
        '
        'CHK_DisplayNumber
        '
        Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
        Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
        Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayNumber.TabIndex = 44
        Me.CHK_DisplayNumber.Text = "Junction Numb&er"
        Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
        '
        'CHK_DisplayName
        '
        Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
        Me.CHK_DisplayName.Name = "CHK_DisplayName"
        Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayName.TabIndex = 45
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = False
        '
        'TAB_Optimization
        '
        Me.TAB_Optimization.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Optimization.Location = New System.Drawing.Point(1, 24)
        Me.TAB_Optimization.Name = "TAB_Optimization"
        Me.TAB_Optimization.Size = New System.Drawing.Size(639, 274)
        Me.TAB_Optimization.TabIndex = 2
        Me.TAB_Optimization.Text = "Optimi&zation"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SetJctCost)
        Me._FRM_TabFolder_2.Controls.Add(Me.LST_CostsInfo)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Optimize)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(639, 274)
        Me._FRM_TabFolder_2.TabIndex = 49
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'BTN_SetJctCost
        '
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(291, 112)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 56
        Me.BTN_SetJctCost.Text = "&Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(291, 24)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(334, 82)
        Me.LST_CostsInfo.TabIndex = 55
        '
        'FRM_Optimize
        '
        Me.FRM_Optimize.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Optimize.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Optimize.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Optimize.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Optimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Optimize.Location = New System.Drawing.Point(11, 17)
        Me.FRM_Optimize.Name = "FRM_Optimize"
        Me.FRM_Optimize.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Optimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Optimize.Size = New System.Drawing.Size(268, 87)
        Me.FRM_Optimize.TabIndex = 50
        Me.FRM_Optimize.TabStop = False
        Me.FRM_Optimize.Text = "Optimization"
        '
        'OPT_IncludeCost_All
        '
        Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
        Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
        Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
        Me.OPT_IncludeCost_All.TabIndex = 53
        Me.OPT_IncludeCost_All.TabStop = True
        Me.OPT_IncludeCost_All.Tag = "2"
        Me.OPT_IncludeCost_All.Text = "&Include Cost in Cost Report and Objective"
        Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_CostReportOnly
        '
        Me.OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
        Me.OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
        Me.OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 52
        Me.OPT_IncludeCost_CostReportOnly.TabStop = True
        Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
        Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
        Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_DoNotInclude
        '
        Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
        Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
        Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
        Me.OPT_IncludeCost_DoNotInclude.TabIndex = 51
        Me.OPT_IncludeCost_DoNotInclude.TabStop = True
        Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
        Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(291, 7)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 54
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_Notes.Location = New System.Drawing.Point(1, 24)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(639, 274)
        Me.TAB_Notes.TabIndex = 3
        Me.TAB_Notes.Text = "No&tes"
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(639, 274)
        Me._FRM_TabFolder_3.TabIndex = 57
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = True
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(20, 33)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.Size = New System.Drawing.Size(600, 203)
        Me.TXT_Notes.TabIndex = 58
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(244, 242)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 59
        Me.BTN_ClearText.Text = "Clear Te&xt"
        Me.BTN_ClearText.UseVisualStyleBackColor = False
        '
        'TAB_Status
        '
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Status.Location = New System.Drawing.Point(1, 24)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(639, 274)
        Me.TAB_Status.TabIndex = 4
        Me.TAB_Status.Text = "&Status"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.LST_Undefined)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_Undefined)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(639, 274)
        Me._FRM_TabFolder_4.TabIndex = 60
        Me._FRM_TabFolder_4.Text = "Frame1"
        '
        'LST_Undefined
        '
        Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Undefined.Location = New System.Drawing.Point(20, 33)
        Me.LST_Undefined.Name = "LST_Undefined"
        Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Undefined.SelectedIndexLast = 0
        Me.LST_Undefined.Size = New System.Drawing.Size(600, 199)
        Me.LST_Undefined.TabIndex = 62
        '
        'LBL_Undefined
        '
        Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Undefined.Location = New System.Drawing.Point(17, 16)
        Me.LBL_Undefined.Name = "LBL_Undefined"
        Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Undefined.Size = New System.Drawing.Size(208, 13)
        Me.LBL_Undefined.TabIndex = 61
        Me.LBL_Undefined.Text = "Undefined Items:"
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(252, 6)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 12
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'LBL_JctNumber
        '
        Me.LBL_JctNumber.AutoSize = True
        Me.LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
        Me.LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
        Me.LBL_JctNumber.Name = "LBL_JctNumber"
        Me.LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
        Me.LBL_JctNumber.TabIndex = 4
        Me.LBL_JctNumber.Text = "Num&ber:"
        Me.LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_SameAs
        '
        Me.LBL_SameAs.AutoSize = True
        Me.LBL_SameAs.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SameAs.Location = New System.Drawing.Point(19, 85)
        Me.LBL_SameAs.Name = "LBL_SameAs"
        Me.LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SameAs.Size = New System.Drawing.Size(109, 13)
        Me.LBL_SameAs.TabIndex = 10
        Me.LBL_SameAs.Text = "Copy Data From J&ct..."
        '
        'LBL_Name
        '
        Me.LBL_Name.AutoSize = True
        Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Name.Location = New System.Drawing.Point(19, 39)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
        Me.LBL_Name.TabIndex = 6
        Me.LBL_Name.Text = "Na&me:"
        '
        'LBL_CustomList
        '
        Me.LBL_CustomList.AutoSize = True
        Me.LBL_CustomList.BackColor = System.Drawing.Color.Transparent
        Me.LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CustomList.Location = New System.Drawing.Point(19, 62)
        Me.LBL_CustomList.Name = "LBL_CustomList"
        Me.LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CustomList.Size = New System.Drawing.Size(75, 13)
        Me.LBL_CustomList.TabIndex = 8
        Me.LBL_CustomList.Text = "D&atabase List:"
        '
        'SeparatorJctForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(660, 428)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(99, 183)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SeparatorJctForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Separator Specifications"
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_SeparatorModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        CType(Me.GRD_Species, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_SeparatorType.ResumeLayout(False)
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_SpecialCondition.ResumeLayout(False)
        Me.FRM_InitialHead.ResumeLayout(False)
        Me.FRM_InitialHead.PerformLayout()
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Display.ResumeLayout(False)
        Me.TAB_Optimization.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Optimize.ResumeLayout(False)
        Me.TAB_Notes.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me._FRM_TabFolder_3.PerformLayout()
        Me.TAB_Status.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
