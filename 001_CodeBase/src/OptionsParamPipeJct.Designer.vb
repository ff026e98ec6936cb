<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsParamPipeJct
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.FRM_LossModel = New System.Windows.Forms.GroupBox
		Me.CMB_DefaultMaterial = New CodeBase.AFTComboBox
		Me.CMB_RoughnessType = New CodeBase.AFTComboBox
		Me.CHK_UseLastPipeData = New System.Windows.Forms.CheckBox
		Me.LBL_DefaultMaterial = New System.Windows.Forms.Label
		Me.LBL_FrictionModel = New System.Windows.Forms.Label
		Me.FRM_Elevation = New System.Windows.Forms.GroupBox
		Me.TXT_DefaultElevation = New System.Windows.Forms.TextBox
		Me.OPT_ElevationSpecified_UseMostRecent = New System.Windows.Forms.RadioButton
		Me.OPT_ElevationSpecified_Unspecified = New System.Windows.Forms.RadioButton
		Me.OPT_ElevationSpecified_Specified = New System.Windows.Forms.RadioButton
		Me.CMB_DefaultElevationUnits = New CodeBase.AFTComboBox
		Me.FRM_Design = New System.Windows.Forms.GroupBox
		Me.TXT_DesignFactorHeatTransfer = New System.Windows.Forms.TextBox
		Me.TXT_DesignFactorPump = New System.Windows.Forms.TextBox
		Me.TXT_DesignFactorPipeLosses = New System.Windows.Forms.TextBox
		Me.TXT_DesignFactorPipe = New System.Windows.Forms.TextBox
		Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
		Me.LBL_DesignFactorHeatTransfer = New System.Windows.Forms.Label
		Me.LBL_DesignFactorPump = New System.Windows.Forms.Label
		Me.LBL_DesignFactorPipeLosses = New System.Windows.Forms.Label
		Me.LBL_DesignFactorPipe = New System.Windows.Forms.Label
		Me.LBL_DesignFactorJct = New System.Windows.Forms.Label
		Me.FRM_ReservoirElevDepth = New System.Windows.Forms.GroupBox
		Me.OPT_TankElevation = New System.Windows.Forms.RadioButton
		Me.OPT_TankDepth = New System.Windows.Forms.RadioButton
		Me.FRM_LossModel.SuspendLayout()
		Me.FRM_Elevation.SuspendLayout()
		Me.FRM_Design.SuspendLayout()
		Me.FRM_ReservoirElevDepth.SuspendLayout()
		Me.SuspendLayout()
		'
		'FRM_LossModel
		'
		Me.FRM_LossModel.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_LossModel.Controls.Add(Me.CMB_DefaultMaterial)
		Me.FRM_LossModel.Controls.Add(Me.CMB_RoughnessType)
		Me.FRM_LossModel.Controls.Add(Me.CHK_UseLastPipeData)
		Me.FRM_LossModel.Controls.Add(Me.LBL_DefaultMaterial)
		Me.FRM_LossModel.Controls.Add(Me.LBL_FrictionModel)
		Me.FRM_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_LossModel.Location = New System.Drawing.Point(20, 20)
		Me.FRM_LossModel.Name = "FRM_LossModel"
		Me.FRM_LossModel.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_LossModel.Size = New System.Drawing.Size(269, 152)
		Me.FRM_LossModel.TabIndex = 13
		Me.FRM_LossModel.TabStop = False
		Me.FRM_LossModel.Text = "Default Pipe Data"
		'
		'CMB_DefaultMaterial
		'
		Me.CMB_DefaultMaterial.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_DefaultMaterial.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_DefaultMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_DefaultMaterial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_DefaultMaterial.Location = New System.Drawing.Point(36, 64)
		Me.CMB_DefaultMaterial.Name = "CMB_DefaultMaterial"
		Me.CMB_DefaultMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_DefaultMaterial.Size = New System.Drawing.Size(215, 21)
		Me.CMB_DefaultMaterial.Sorted = True
		Me.CMB_DefaultMaterial.TabIndex = 15
		'
		'CMB_RoughnessType
		'
		Me.CMB_RoughnessType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_RoughnessType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_RoughnessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RoughnessType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_RoughnessType.Location = New System.Drawing.Point(36, 112)
		Me.CMB_RoughnessType.Name = "CMB_RoughnessType"
		Me.CMB_RoughnessType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_RoughnessType.Size = New System.Drawing.Size(215, 21)
		Me.CMB_RoughnessType.TabIndex = 17
		'
		'CHK_UseLastPipeData
		'
		Me.CHK_UseLastPipeData.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_UseLastPipeData.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_UseLastPipeData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_UseLastPipeData.Location = New System.Drawing.Point(19, 22)
		Me.CHK_UseLastPipeData.Name = "CHK_UseLastPipeData"
		Me.CHK_UseLastPipeData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_UseLastPipeData.Size = New System.Drawing.Size(215, 20)
		Me.CHK_UseLastPipeData.TabIndex = 13
		Me.CHK_UseLastPipeData.Text = "Use Most Recent Pipe Si&ze Data"
		Me.CHK_UseLastPipeData.UseVisualStyleBackColor = False
		'
		'LBL_DefaultMaterial
		'
		Me.LBL_DefaultMaterial.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DefaultMaterial.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DefaultMaterial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DefaultMaterial.Location = New System.Drawing.Point(16, 45)
		Me.LBL_DefaultMaterial.Name = "LBL_DefaultMaterial"
		Me.LBL_DefaultMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DefaultMaterial.Size = New System.Drawing.Size(103, 20)
		Me.LBL_DefaultMaterial.TabIndex = 14
		Me.LBL_DefaultMaterial.Text = "Default Material:"
		'
		'LBL_FrictionModel
		'
		Me.LBL_FrictionModel.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_FrictionModel.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_FrictionModel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_FrictionModel.Location = New System.Drawing.Point(16, 94)
		Me.LBL_FrictionModel.Name = "LBL_FrictionModel"
		Me.LBL_FrictionModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_FrictionModel.Size = New System.Drawing.Size(80, 17)
		Me.LBL_FrictionModel.TabIndex = 16
		Me.LBL_FrictionModel.Text = "Friction Mode&l:"
		'
		'FRM_Elevation
		'
		Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Elevation.Controls.Add(Me.TXT_DefaultElevation)
		Me.FRM_Elevation.Controls.Add(Me.OPT_ElevationSpecified_UseMostRecent)
		Me.FRM_Elevation.Controls.Add(Me.OPT_ElevationSpecified_Unspecified)
		Me.FRM_Elevation.Controls.Add(Me.OPT_ElevationSpecified_Specified)
		Me.FRM_Elevation.Controls.Add(Me.CMB_DefaultElevationUnits)
		Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Elevation.Location = New System.Drawing.Point(20, 178)
		Me.FRM_Elevation.Name = "FRM_Elevation"
		Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Elevation.Size = New System.Drawing.Size(269, 95)
		Me.FRM_Elevation.TabIndex = 36
		Me.FRM_Elevation.TabStop = False
		Me.FRM_Elevation.Text = "Default Junction Elevation"
		'
		'TXT_DefaultElevation
		'
		Me.TXT_DefaultElevation.AcceptsReturn = True
		Me.TXT_DefaultElevation.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DefaultElevation.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DefaultElevation.Enabled = False
		Me.TXT_DefaultElevation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DefaultElevation.Location = New System.Drawing.Point(93, 64)
		Me.TXT_DefaultElevation.MaxLength = 0
		Me.TXT_DefaultElevation.Name = "TXT_DefaultElevation"
		Me.TXT_DefaultElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DefaultElevation.Size = New System.Drawing.Size(57, 20)
		Me.TXT_DefaultElevation.TabIndex = 39
		'
		'OPT_ElevationSpecified_UseMostRecent
		'
		Me.OPT_ElevationSpecified_UseMostRecent.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ElevationSpecified_UseMostRecent.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ElevationSpecified_UseMostRecent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ElevationSpecified_UseMostRecent.Location = New System.Drawing.Point(19, 41)
		Me.OPT_ElevationSpecified_UseMostRecent.Name = "OPT_ElevationSpecified_UseMostRecent"
		Me.OPT_ElevationSpecified_UseMostRecent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ElevationSpecified_UseMostRecent.Size = New System.Drawing.Size(153, 20)
		Me.OPT_ElevationSpecified_UseMostRecent.TabIndex = 37
		Me.OPT_ElevationSpecified_UseMostRecent.Tag = "2"
		Me.OPT_ElevationSpecified_UseMostRecent.Text = "Use Most Recent"
		Me.OPT_ElevationSpecified_UseMostRecent.UseVisualStyleBackColor = False
		'
		'OPT_ElevationSpecified_Unspecified
		'
		Me.OPT_ElevationSpecified_Unspecified.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ElevationSpecified_Unspecified.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ElevationSpecified_Unspecified.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ElevationSpecified_Unspecified.Location = New System.Drawing.Point(19, 19)
		Me.OPT_ElevationSpecified_Unspecified.Name = "OPT_ElevationSpecified_Unspecified"
		Me.OPT_ElevationSpecified_Unspecified.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ElevationSpecified_Unspecified.Size = New System.Drawing.Size(153, 20)
		Me.OPT_ElevationSpecified_Unspecified.TabIndex = 36
		Me.OPT_ElevationSpecified_Unspecified.TabStop = True
		Me.OPT_ElevationSpecified_Unspecified.Tag = "0"
		Me.OPT_ElevationSpecified_Unspecified.Text = "U&nspecified"
		Me.OPT_ElevationSpecified_Unspecified.UseVisualStyleBackColor = False
		'
		'OPT_ElevationSpecified_Specified
		'
		Me.OPT_ElevationSpecified_Specified.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ElevationSpecified_Specified.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ElevationSpecified_Specified.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ElevationSpecified_Specified.Location = New System.Drawing.Point(19, 63)
		Me.OPT_ElevationSpecified_Specified.Name = "OPT_ElevationSpecified_Specified"
		Me.OPT_ElevationSpecified_Specified.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ElevationSpecified_Specified.Size = New System.Drawing.Size(88, 20)
		Me.OPT_ElevationSpecified_Specified.TabIndex = 38
		Me.OPT_ElevationSpecified_Specified.TabStop = True
		Me.OPT_ElevationSpecified_Specified.Tag = "1"
		Me.OPT_ElevationSpecified_Specified.Text = "Spe&cified"
		Me.OPT_ElevationSpecified_Specified.UseVisualStyleBackColor = False
		'
		'CMB_DefaultElevationUnits
		'
		Me.CMB_DefaultElevationUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_DefaultElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_DefaultElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_DefaultElevationUnits.Enabled = False
		Me.CMB_DefaultElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_DefaultElevationUnits.Location = New System.Drawing.Point(155, 63)
		Me.CMB_DefaultElevationUnits.Name = "CMB_DefaultElevationUnits"
		Me.CMB_DefaultElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_DefaultElevationUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_DefaultElevationUnits.TabIndex = 40
		'
		'FRM_Design
		'
		Me.FRM_Design.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorHeatTransfer)
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorPump)
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorPipeLosses)
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorPipe)
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorHeatTransfer)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorPump)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorPipeLosses)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorPipe)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
		Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Design.Location = New System.Drawing.Point(295, 20)
		Me.FRM_Design.Name = "FRM_Design"
		Me.FRM_Design.Padding = New System.Windows.Forms.Padding(5)
		Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Design.Size = New System.Drawing.Size(227, 152)
		Me.FRM_Design.TabIndex = 37
		Me.FRM_Design.TabStop = False
		Me.FRM_Design.Text = "Default Design Factors"
		'
		'TXT_DesignFactorHeatTransfer
		'
		Me.TXT_DesignFactorHeatTransfer.AcceptsReturn = True
		Me.TXT_DesignFactorHeatTransfer.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorHeatTransfer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorHeatTransfer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorHeatTransfer.Location = New System.Drawing.Point(176, 119)
		Me.TXT_DesignFactorHeatTransfer.MaxLength = 0
		Me.TXT_DesignFactorHeatTransfer.Name = "TXT_DesignFactorHeatTransfer"
		Me.TXT_DesignFactorHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorHeatTransfer.Size = New System.Drawing.Size(33, 20)
		Me.TXT_DesignFactorHeatTransfer.TabIndex = 28
		Me.TXT_DesignFactorHeatTransfer.Text = "1"
		'
		'TXT_DesignFactorPump
		'
		Me.TXT_DesignFactorPump.AcceptsReturn = True
		Me.TXT_DesignFactorPump.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorPump.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorPump.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorPump.Location = New System.Drawing.Point(176, 95)
		Me.TXT_DesignFactorPump.MaxLength = 0
		Me.TXT_DesignFactorPump.Name = "TXT_DesignFactorPump"
		Me.TXT_DesignFactorPump.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorPump.Size = New System.Drawing.Size(33, 20)
		Me.TXT_DesignFactorPump.TabIndex = 26
		Me.TXT_DesignFactorPump.Text = "1"
		'
		'TXT_DesignFactorPipeLosses
		'
		Me.TXT_DesignFactorPipeLosses.AcceptsReturn = True
		Me.TXT_DesignFactorPipeLosses.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorPipeLosses.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorPipeLosses.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorPipeLosses.Location = New System.Drawing.Point(176, 45)
		Me.TXT_DesignFactorPipeLosses.MaxLength = 0
		Me.TXT_DesignFactorPipeLosses.Name = "TXT_DesignFactorPipeLosses"
		Me.TXT_DesignFactorPipeLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorPipeLosses.Size = New System.Drawing.Size(33, 20)
		Me.TXT_DesignFactorPipeLosses.TabIndex = 22
		Me.TXT_DesignFactorPipeLosses.Text = "1"
		'
		'TXT_DesignFactorPipe
		'
		Me.TXT_DesignFactorPipe.AcceptsReturn = True
		Me.TXT_DesignFactorPipe.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorPipe.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorPipe.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorPipe.Location = New System.Drawing.Point(176, 20)
		Me.TXT_DesignFactorPipe.MaxLength = 0
		Me.TXT_DesignFactorPipe.Name = "TXT_DesignFactorPipe"
		Me.TXT_DesignFactorPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorPipe.Size = New System.Drawing.Size(33, 20)
		Me.TXT_DesignFactorPipe.TabIndex = 20
		Me.TXT_DesignFactorPipe.Text = "1"
		'
		'TXT_DesignFactorJct
		'
		Me.TXT_DesignFactorJct.AcceptsReturn = True
		Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(176, 70)
		Me.TXT_DesignFactorJct.MaxLength = 0
		Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
		Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 20)
		Me.TXT_DesignFactorJct.TabIndex = 24
		Me.TXT_DesignFactorJct.Text = "1"
		'
		'LBL_DesignFactorHeatTransfer
		'
		Me.LBL_DesignFactorHeatTransfer.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorHeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorHeatTransfer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorHeatTransfer.Location = New System.Drawing.Point(16, 122)
		Me.LBL_DesignFactorHeatTransfer.Name = "LBL_DesignFactorHeatTransfer"
		Me.LBL_DesignFactorHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorHeatTransfer.Size = New System.Drawing.Size(169, 18)
		Me.LBL_DesignFactorHeatTransfer.TabIndex = 27
		Me.LBL_DesignFactorHeatTransfer.Text = "Heat Trans&fer:"
		'
		'LBL_DesignFactorPump
		'
		Me.LBL_DesignFactorPump.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorPump.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorPump.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorPump.Location = New System.Drawing.Point(16, 98)
		Me.LBL_DesignFactorPump.Name = "LBL_DesignFactorPump"
		Me.LBL_DesignFactorPump.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorPump.Size = New System.Drawing.Size(169, 18)
		Me.LBL_DesignFactorPump.TabIndex = 25
		Me.LBL_DesignFactorPump.Text = "Pu&mp Added Pressure/Head:"
		'
		'LBL_DesignFactorPipeLosses
		'
		Me.LBL_DesignFactorPipeLosses.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorPipeLosses.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorPipeLosses.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorPipeLosses.Location = New System.Drawing.Point(16, 48)
		Me.LBL_DesignFactorPipeLosses.Name = "LBL_DesignFactorPipeLosses"
		Me.LBL_DesignFactorPipeLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorPipeLosses.Size = New System.Drawing.Size(169, 18)
		Me.LBL_DesignFactorPipeLosses.TabIndex = 21
		Me.LBL_DesignFactorPipeLosses.Text = "Pipe Fittings && &Losses:"
		'
		'LBL_DesignFactorPipe
		'
		Me.LBL_DesignFactorPipe.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorPipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorPipe.Location = New System.Drawing.Point(16, 23)
		Me.LBL_DesignFactorPipe.Name = "LBL_DesignFactorPipe"
		Me.LBL_DesignFactorPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorPipe.Size = New System.Drawing.Size(169, 18)
		Me.LBL_DesignFactorPipe.TabIndex = 19
		Me.LBL_DesignFactorPipe.Text = "Pipe &Friction:"
		'
		'LBL_DesignFactorJct
		'
		Me.LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 73)
		Me.LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
		Me.LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorJct.Size = New System.Drawing.Size(169, 18)
		Me.LBL_DesignFactorJct.TabIndex = 23
		Me.LBL_DesignFactorJct.Text = "&Junction Friction:"
		'
		'FRM_ReservoirElevDepth
		'
		Me.FRM_ReservoirElevDepth.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ReservoirElevDepth.Controls.Add(Me.OPT_TankElevation)
		Me.FRM_ReservoirElevDepth.Controls.Add(Me.OPT_TankDepth)
		Me.FRM_ReservoirElevDepth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ReservoirElevDepth.Location = New System.Drawing.Point(20, 279)
		Me.FRM_ReservoirElevDepth.Name = "FRM_ReservoirElevDepth"
		Me.FRM_ReservoirElevDepth.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ReservoirElevDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ReservoirElevDepth.Size = New System.Drawing.Size(269, 72)
		Me.FRM_ReservoirElevDepth.TabIndex = 38
		Me.FRM_ReservoirElevDepth.TabStop = False
		Me.FRM_ReservoirElevDepth.Text = "Default Reservoir Pipe Specification"
		'
		'OPT_TankElevation
		'
		Me.OPT_TankElevation.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_TankElevation.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_TankElevation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_TankElevation.Location = New System.Drawing.Point(19, 41)
		Me.OPT_TankElevation.Name = "OPT_TankElevation"
		Me.OPT_TankElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_TankElevation.Size = New System.Drawing.Size(153, 20)
		Me.OPT_TankElevation.TabIndex = 37
		Me.OPT_TankElevation.Tag = "2"
		Me.OPT_TankElevation.Text = "Elevation"
		Me.OPT_TankElevation.UseVisualStyleBackColor = False
		'
		'OPT_TankDepth
		'
		Me.OPT_TankDepth.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_TankDepth.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_TankDepth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_TankDepth.Location = New System.Drawing.Point(19, 19)
		Me.OPT_TankDepth.Name = "OPT_TankDepth"
		Me.OPT_TankDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_TankDepth.Size = New System.Drawing.Size(153, 20)
		Me.OPT_TankDepth.TabIndex = 36
		Me.OPT_TankDepth.TabStop = True
		Me.OPT_TankDepth.Tag = "0"
		Me.OPT_TankDepth.Text = "Depth"
		Me.OPT_TankDepth.UseVisualStyleBackColor = False
		'
		'OptionsParamPipeJct
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.Controls.Add(Me.FRM_ReservoirElevDepth)
		Me.Controls.Add(Me.FRM_Design)
		Me.Controls.Add(Me.FRM_Elevation)
		Me.Controls.Add(Me.FRM_LossModel)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.Name = "OptionsParamPipeJct"
		Me.Size = New System.Drawing.Size(558, 533)
		Me.FRM_LossModel.ResumeLayout(False)
		Me.FRM_Elevation.ResumeLayout(False)
		Me.FRM_Elevation.PerformLayout()
		Me.FRM_Design.ResumeLayout(False)
		Me.FRM_Design.PerformLayout()
		Me.FRM_ReservoirElevDepth.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents FRM_LossModel As System.Windows.Forms.GroupBox
	Public WithEvents CMB_DefaultMaterial As CodeBase.AFTComboBox
	Public WithEvents CMB_RoughnessType As CodeBase.AFTComboBox
	Public WithEvents CHK_UseLastPipeData As System.Windows.Forms.CheckBox
	Public WithEvents LBL_DefaultMaterial As System.Windows.Forms.Label
	Public WithEvents LBL_FrictionModel As System.Windows.Forms.Label
	Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
	Public WithEvents OPT_ElevationSpecified_UseMostRecent As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ElevationSpecified_Unspecified As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ElevationSpecified_Specified As System.Windows.Forms.RadioButton
	Public WithEvents CMB_DefaultElevationUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_DefaultElevation As System.Windows.Forms.TextBox
	Public WithEvents FRM_Design As System.Windows.Forms.GroupBox
	Public WithEvents TXT_DesignFactorHeatTransfer As System.Windows.Forms.TextBox
	Public WithEvents TXT_DesignFactorPump As System.Windows.Forms.TextBox
	Public WithEvents TXT_DesignFactorPipeLosses As System.Windows.Forms.TextBox
	Public WithEvents TXT_DesignFactorPipe As System.Windows.Forms.TextBox
	Public WithEvents TXT_DesignFactorJct As System.Windows.Forms.TextBox
	Public WithEvents LBL_DesignFactorHeatTransfer As System.Windows.Forms.Label
	Public WithEvents LBL_DesignFactorPump As System.Windows.Forms.Label
	Public WithEvents LBL_DesignFactorPipeLosses As System.Windows.Forms.Label
	Public WithEvents LBL_DesignFactorPipe As System.Windows.Forms.Label
	Public WithEvents LBL_DesignFactorJct As System.Windows.Forms.Label
	Public WithEvents FRM_ReservoirElevDepth As System.Windows.Forms.GroupBox
	Public WithEvents OPT_TankElevation As System.Windows.Forms.RadioButton
	Public WithEvents OPT_TankDepth As System.Windows.Forms.RadioButton
#End Region
End Class
