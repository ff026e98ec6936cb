Partial Class AreaChangeForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AreaChangeForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
        Me.TXT_Elevation = New System.Windows.Forms.TextBox()
        Me.CMB_ElevationUnits = New CodeBase.AFTComboBox()
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox()
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox()
        Me.LBL_ElevationIn = New System.Windows.Forms.Label()
        Me.LBL_ElevationOut = New System.Windows.Forms.Label()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.LBL_ConnectedPipe_DownStream = New System.Windows.Forms.Label()
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label()
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label()
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label()
        Me.CMB_CustomList = New CodeBase.AFTComboBox()
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.CMB_Name = New CodeBase.AFTComboBox()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.CMB_SameAs = New CodeBase.AFTComboBox()
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_AreaChangeModel = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox()
        Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox()
        Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox()
        Me.CMB_RestrictedAreaUnits = New CodeBase.AFTComboBox()
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox()
        Me.CMB_BaseAreaType = New CodeBase.AFTComboBox()
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox()
        Me.CMB_UserBaseAreaUnits = New CodeBase.AFTComboBox()
        Me.FRM_Type = New System.Windows.Forms.GroupBox()
        Me.OPT_Type_User = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_Abrupt = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_Conical = New System.Windows.Forms.RadioButton()
        Me.FRM_Angle = New System.Windows.Forms.GroupBox()
        Me.TXT_Angle = New System.Windows.Forms.TextBox()
        Me.LBL_Degree = New System.Windows.Forms.Label()
        Me.TXT_Loss = New System.Windows.Forms.TextBox()
        Me.LBL_AreaRatio = New System.Windows.Forms.Label()
        Me.LBL_AreaRatioHeader = New System.Windows.Forms.Label()
        Me.LBL_Loss = New System.Windows.Forms.Label()
        Me.LBL_Image = New System.Windows.Forms.Label()
        Me.IMG_ContractionCone = New System.Windows.Forms.PictureBox()
        Me.IMG_ContractionAbrupt = New System.Windows.Forms.PictureBox()
        Me.IMG_ExpansionAbrupt = New System.Windows.Forms.PictureBox()
        Me.IMG_ExpansionCone = New System.Windows.Forms.PictureBox()
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.FRM_Design = New System.Windows.Forms.GroupBox()
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label()
        Me.FRM_Display = New System.Windows.Forms.GroupBox()
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
        Me.FRM_Icon = New System.Windows.Forms.GroupBox()
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
        Me.CMB_IconSize = New CodeBase.AFTComboBox()
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.IMG_Icon = New System.Windows.Forms.PictureBox()
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox()
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox()
        Me.CMB_InitialTemperatureUnits = New CodeBase.AFTComboBox()
        Me.CMB_InitialPressureUnits = New CodeBase.AFTComboBox()
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox()
        Me.OPT_InitialPressure = New System.Windows.Forms.RadioButton()
        Me.OPT_InitialHead = New System.Windows.Forms.RadioButton()
        Me.LBL_InitialPressure = New System.Windows.Forms.Label()
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label()
        Me.TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BTN_DAInvert = New System.Windows.Forms.Button()
        Me.BTN_DAAll = New System.Windows.Forms.Button()
        Me.BTN_DANone = New System.Windows.Forms.Button()
        Me.BTN_DAManager = New System.Windows.Forms.Button()
        Me.LST_DesignAlerts = New CodeBase.AFTCheckedListBox()
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.BTN_SetJctCost = New System.Windows.Forms.Button()
        Me.LST_CostsInfo = New CodeBase.AFTListBox()
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
        Me.OPT_Cost_IncludeAll = New System.Windows.Forms.RadioButton()
        Me.OPT_Cost_CostReportOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_Cost_DoNotInclude = New System.Windows.Forms.RadioButton()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.BTN_ClearText = New System.Windows.Forms.Button()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.LST_Undefined = New CodeBase.AFTListBox()
        Me.LBL_Undefined = New System.Windows.Forms.Label()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_CustomList = New System.Windows.Forms.Label()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.LBL_SameAs = New System.Windows.Forms.Label()
        Me.LBL_JctNumber = New System.Windows.Forms.Label()
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_AreaChangeModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_RestrictedArea.SuspendLayout()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_Type.SuspendLayout()
        Me.FRM_Angle.SuspendLayout()
        CType(Me.IMG_ContractionCone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ContractionAbrupt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ExpansionAbrupt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ExpansionCone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(348, 50)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(203, 67)
        Me.FRM_Elevation.TabIndex = 12
        Me.FRM_Elevation.TabStop = False
        Me.FRM_Elevation.Text = "Ele&vation"
        '
        'TXT_Elevation
        '
        Me.TXT_Elevation.AcceptsReturn = True
        Me.TXT_Elevation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Elevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Elevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Elevation.Location = New System.Drawing.Point(41, 18)
        Me.TXT_Elevation.MaxLength = 0
        Me.TXT_Elevation.Name = "TXT_Elevation"
        Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Elevation.TabIndex = 14
        '
        'CMB_ElevationUnits
        '
        Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ElevationUnits.Location = New System.Drawing.Point(107, 18)
        Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
        Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_ElevationUnits.TabIndex = 15
        '
        'TXT_ElevationOut
        '
        Me.TXT_ElevationOut.AcceptsReturn = True
        Me.TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ElevationOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ElevationOut.Location = New System.Drawing.Point(41, 41)
        Me.TXT_ElevationOut.MaxLength = 0
        Me.TXT_ElevationOut.Name = "TXT_ElevationOut"
        Me.TXT_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ElevationOut.Size = New System.Drawing.Size(63, 20)
        Me.TXT_ElevationOut.TabIndex = 17
        '
        'CHK_ElevationSame
        '
        Me.CHK_ElevationSame.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ElevationSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ElevationSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ElevationSame.Location = New System.Drawing.Point(107, 44)
        Me.CHK_ElevationSame.Name = "CHK_ElevationSame"
        Me.CHK_ElevationSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ElevationSame.Size = New System.Drawing.Size(91, 17)
        Me.CHK_ElevationSame.TabIndex = 18
        Me.CHK_ElevationSame.Text = "Same as Inlet"
        Me.CHK_ElevationSame.UseVisualStyleBackColor = False
        '
        'LBL_ElevationIn
        '
        Me.LBL_ElevationIn.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ElevationIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ElevationIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ElevationIn.Location = New System.Drawing.Point(6, 21)
        Me.LBL_ElevationIn.Name = "LBL_ElevationIn"
        Me.LBL_ElevationIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ElevationIn.Size = New System.Drawing.Size(33, 15)
        Me.LBL_ElevationIn.TabIndex = 13
        Me.LBL_ElevationIn.Text = "Inlet:"
        '
        'LBL_ElevationOut
        '
        Me.LBL_ElevationOut.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ElevationOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ElevationOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ElevationOut.Location = New System.Drawing.Point(6, 45)
        Me.LBL_ElevationOut.Name = "LBL_ElevationOut"
        Me.LBL_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ElevationOut.Size = New System.Drawing.Size(38, 15)
        Me.LBL_ElevationOut.TabIndex = 16
        Me.LBL_ElevationOut.Text = "Outlet:"
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_DownStream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(348, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(203, 45)
        Me.FRM_Pipes.TabIndex = 68
        Me.FRM_Pipes.TabStop = False
        '
        'LBL_ConnectedPipe_DownStream
        '
        Me.LBL_ConnectedPipe_DownStream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_DownStream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_DownStream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_DownStream.Location = New System.Drawing.Point(149, 29)
        Me.LBL_ConnectedPipe_DownStream.Name = "LBL_ConnectedPipe_DownStream"
        Me.LBL_ConnectedPipe_DownStream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_DownStream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_DownStream.TabIndex = 72
        Me.LBL_ConnectedPipe_DownStream.Text = "2"
        Me.LBL_ConnectedPipe_DownStream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_ConnectedPipe_Upstream
        '
        Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(149, 11)
        Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
        Me.LBL_ConnectedPipe_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 70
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
        Me.LBL_DownstreamPipe.TabIndex = 71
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
        Me.LBL_UpstreamPipe.TabIndex = 69
        Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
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
        Me.CMB_CustomList.Size = New System.Drawing.Size(216, 21)
        Me.CMB_CustomList.Sorted = True
        Me.CMB_CustomList.TabIndex = 9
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
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(560, 92)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(560, 38)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(560, 11)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'CMB_Name
        '
        Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Name.Location = New System.Drawing.Point(128, 35)
        Me.CMB_Name.Name = "CMB_Name"
        Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Name.Size = New System.Drawing.Size(216, 21)
        Me.CMB_Name.Sorted = True
        Me.CMB_Name.TabIndex = 7
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Location = New System.Drawing.Point(560, 65)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "&Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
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
        Me.CMB_SameAs.Size = New System.Drawing.Size(216, 21)
        Me.CMB_SameAs.TabIndex = 11
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_AreaChangeModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 123)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 1
        Me.TAB_Specs.Size = New System.Drawing.Size(634, 314)
        Me.TAB_Specs.TabIndex = 19
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = C1.Win.C1Command.TabStyleEnum.Sloping
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_AreaChangeModel
        '
        Me.TAB_AreaChangeModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_AreaChangeModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_AreaChangeModel.Name = "TAB_AreaChangeModel"
        Me.TAB_AreaChangeModel.Size = New System.Drawing.Size(630, 287)
        Me.TAB_AreaChangeModel.TabIndex = 0
        Me.TAB_AreaChangeModel.Text = "Area Change Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_BaseArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RestrictedArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_BaseAreaType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Type)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Angle)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_AreaRatio)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_AreaRatioHeader)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Image)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_ContractionCone)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_ContractionAbrupt)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_ExpansionAbrupt)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_ExpansionCone)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(630, 287)
        Me._FRM_TabFolder_0.TabIndex = 20
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'TXT_BaseArea
        '
        Me.TXT_BaseArea.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_BaseArea.HideSelection = False
        Me.TXT_BaseArea.Location = New System.Drawing.Point(206, 151)
        Me.TXT_BaseArea.MaxLength = 0
        Me.TXT_BaseArea.Multiline = True
        Me.TXT_BaseArea.Name = "TXT_BaseArea"
        Me.TXT_BaseArea.ReadOnly = True
        Me.TXT_BaseArea.Size = New System.Drawing.Size(205, 37)
        Me.TXT_BaseArea.TabIndex = 125
        Me.TXT_BaseArea.Text = "Base Area: Upstream pipe not specified"
        '
        'FRM_RestrictedArea
        '
        Me.FRM_RestrictedArea.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_RestrictedArea.Controls.Add(Me.TXT_RestrictedArea)
        Me.FRM_RestrictedArea.Controls.Add(Me.CMB_RestrictedAreaUnits)
        Me.FRM_RestrictedArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_RestrictedArea.Location = New System.Drawing.Point(14, 220)
        Me.FRM_RestrictedArea.Name = "FRM_RestrictedArea"
        Me.FRM_RestrictedArea.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_RestrictedArea.Size = New System.Drawing.Size(186, 56)
        Me.FRM_RestrictedArea.TabIndex = 78
        Me.FRM_RestrictedArea.TabStop = False
        Me.FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - optional)"
        '
        'TXT_RestrictedArea
        '
        Me.TXT_RestrictedArea.AcceptsReturn = True
        Me.TXT_RestrictedArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RestrictedArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RestrictedArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RestrictedArea.Location = New System.Drawing.Point(13, 25)
        Me.TXT_RestrictedArea.MaxLength = 0
        Me.TXT_RestrictedArea.Name = "TXT_RestrictedArea"
        Me.TXT_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RestrictedArea.Size = New System.Drawing.Size(54, 20)
        Me.TXT_RestrictedArea.TabIndex = 80
        '
        'CMB_RestrictedAreaUnits
        '
        Me.CMB_RestrictedAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RestrictedAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RestrictedAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RestrictedAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RestrictedAreaUnits.Location = New System.Drawing.Point(71, 25)
        Me.CMB_RestrictedAreaUnits.Name = "CMB_RestrictedAreaUnits"
        Me.CMB_RestrictedAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RestrictedAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RestrictedAreaUnits.TabIndex = 79
        '
        'FRM_BaseAreaType
        '
        Me.FRM_BaseAreaType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_BaseAreaType)
        Me.FRM_BaseAreaType.Controls.Add(Me.TXT_UserBaseArea)
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_UserBaseAreaUnits)
        Me.FRM_BaseAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BaseAreaType.Location = New System.Drawing.Point(14, 144)
        Me.FRM_BaseAreaType.Name = "FRM_BaseAreaType"
        Me.FRM_BaseAreaType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BaseAreaType.Size = New System.Drawing.Size(186, 69)
        Me.FRM_BaseAreaType.TabIndex = 28
        Me.FRM_BaseAreaType.TabStop = False
        Me.FRM_BaseAreaType.Text = "Basis A&rea for Loss Model"
        '
        'CMB_BaseAreaType
        '
        Me.CMB_BaseAreaType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_BaseAreaType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_BaseAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BaseAreaType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_BaseAreaType.Location = New System.Drawing.Point(13, 19)
        Me.CMB_BaseAreaType.Name = "CMB_BaseAreaType"
        Me.CMB_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_BaseAreaType.Size = New System.Drawing.Size(145, 21)
        Me.CMB_BaseAreaType.TabIndex = 29
        '
        'TXT_UserBaseArea
        '
        Me.TXT_UserBaseArea.AcceptsReturn = True
        Me.TXT_UserBaseArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_UserBaseArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_UserBaseArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_UserBaseArea.Location = New System.Drawing.Point(13, 43)
        Me.TXT_UserBaseArea.MaxLength = 0
        Me.TXT_UserBaseArea.Name = "TXT_UserBaseArea"
        Me.TXT_UserBaseArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_UserBaseArea.Size = New System.Drawing.Size(54, 20)
        Me.TXT_UserBaseArea.TabIndex = 30
        '
        'CMB_UserBaseAreaUnits
        '
        Me.CMB_UserBaseAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_UserBaseAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_UserBaseAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_UserBaseAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_UserBaseAreaUnits.Location = New System.Drawing.Point(71, 43)
        Me.CMB_UserBaseAreaUnits.Name = "CMB_UserBaseAreaUnits"
        Me.CMB_UserBaseAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_UserBaseAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_UserBaseAreaUnits.TabIndex = 31
        '
        'FRM_Type
        '
        Me.FRM_Type.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Type.Controls.Add(Me.OPT_Type_User)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_Abrupt)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_Conical)
        Me.FRM_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Type.Location = New System.Drawing.Point(14, 3)
        Me.FRM_Type.Name = "FRM_Type"
        Me.FRM_Type.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Type.Size = New System.Drawing.Size(199, 83)
        Me.FRM_Type.TabIndex = 21
        Me.FRM_Type.TabStop = False
        Me.FRM_Type.Text = "Type"
        '
        'OPT_Type_User
        '
        Me.OPT_Type_User.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_User.Location = New System.Drawing.Point(16, 55)
        Me.OPT_Type_User.Name = "OPT_Type_User"
        Me.OPT_Type_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_User.Size = New System.Drawing.Size(170, 19)
        Me.OPT_Type_User.TabIndex = 24
        Me.OPT_Type_User.TabStop = True
        Me.OPT_Type_User.Tag = "2"
        Me.OPT_Type_User.Text = "&User Specified"
        Me.OPT_Type_User.UseVisualStyleBackColor = False
        '
        'OPT_Type_Abrupt
        '
        Me.OPT_Type_Abrupt.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Abrupt.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Abrupt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Abrupt.Location = New System.Drawing.Point(16, 35)
        Me.OPT_Type_Abrupt.Name = "OPT_Type_Abrupt"
        Me.OPT_Type_Abrupt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Abrupt.Size = New System.Drawing.Size(170, 19)
        Me.OPT_Type_Abrupt.TabIndex = 23
        Me.OPT_Type_Abrupt.TabStop = True
        Me.OPT_Type_Abrupt.Tag = "1"
        Me.OPT_Type_Abrupt.Text = "Abrupt Transition (C&ylindrical)"
        Me.OPT_Type_Abrupt.UseVisualStyleBackColor = False
        '
        'OPT_Type_Conical
        '
        Me.OPT_Type_Conical.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Conical.Checked = True
        Me.OPT_Type_Conical.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Conical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Conical.Location = New System.Drawing.Point(16, 16)
        Me.OPT_Type_Conical.Name = "OPT_Type_Conical"
        Me.OPT_Type_Conical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Conical.Size = New System.Drawing.Size(170, 19)
        Me.OPT_Type_Conical.TabIndex = 22
        Me.OPT_Type_Conical.TabStop = True
        Me.OPT_Type_Conical.Tag = "0"
        Me.OPT_Type_Conical.Text = "Co&nical Transition"
        Me.OPT_Type_Conical.UseVisualStyleBackColor = False
        '
        'FRM_Angle
        '
        Me.FRM_Angle.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Angle.Controls.Add(Me.TXT_Angle)
        Me.FRM_Angle.Controls.Add(Me.LBL_Degree)
        Me.FRM_Angle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Angle.Location = New System.Drawing.Point(15, 91)
        Me.FRM_Angle.Name = "FRM_Angle"
        Me.FRM_Angle.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Angle.Size = New System.Drawing.Size(198, 47)
        Me.FRM_Angle.TabIndex = 25
        Me.FRM_Angle.TabStop = False
        Me.FRM_Angle.Text = "An&gle (µ)"
        '
        'TXT_Angle
        '
        Me.TXT_Angle.AcceptsReturn = True
        Me.TXT_Angle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Angle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Angle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Angle.Location = New System.Drawing.Point(22, 18)
        Me.TXT_Angle.MaxLength = 0
        Me.TXT_Angle.Name = "TXT_Angle"
        Me.TXT_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Angle.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Angle.TabIndex = 26
        '
        'LBL_Degree
        '
        Me.LBL_Degree.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Degree.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Degree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Degree.Location = New System.Drawing.Point(93, 18)
        Me.LBL_Degree.Name = "LBL_Degree"
        Me.LBL_Degree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Degree.Size = New System.Drawing.Size(92, 16)
        Me.LBL_Degree.TabIndex = 27
        Me.LBL_Degree.Text = "Degrees (0-180)"
        '
        'TXT_Loss
        '
        Me.TXT_Loss.AcceptsReturn = True
        Me.TXT_Loss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss.Location = New System.Drawing.Point(242, 63)
        Me.TXT_Loss.MaxLength = 0
        Me.TXT_Loss.Name = "TXT_Loss"
        Me.TXT_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Loss.TabIndex = 33
        '
        'LBL_AreaRatio
        '
        Me.LBL_AreaRatio.AutoSize = True
        Me.LBL_AreaRatio.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AreaRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AreaRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AreaRatio.Location = New System.Drawing.Point(240, 117)
        Me.LBL_AreaRatio.Name = "LBL_AreaRatio"
        Me.LBL_AreaRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AreaRatio.Size = New System.Drawing.Size(22, 13)
        Me.LBL_AreaRatio.TabIndex = 75
        Me.LBL_AreaRatio.Text = "0.5"
        '
        'LBL_AreaRatioHeader
        '
        Me.LBL_AreaRatioHeader.AutoSize = True
        Me.LBL_AreaRatioHeader.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AreaRatioHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AreaRatioHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AreaRatioHeader.Location = New System.Drawing.Point(219, 102)
        Me.LBL_AreaRatioHeader.Name = "LBL_AreaRatioHeader"
        Me.LBL_AreaRatioHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AreaRatioHeader.Size = New System.Drawing.Size(95, 13)
        Me.LBL_AreaRatioHeader.TabIndex = 34
        Me.LBL_AreaRatioHeader.Text = "Area ratio (A1/A2):"
        '
        'LBL_Loss
        '
        Me.LBL_Loss.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Loss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss.Location = New System.Drawing.Point(219, 67)
        Me.LBL_Loss.Name = "LBL_Loss"
        Me.LBL_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss.Size = New System.Drawing.Size(18, 12)
        Me.LBL_Loss.TabIndex = 32
        Me.LBL_Loss.Text = "&K:"
        '
        'LBL_Image
        '
        Me.LBL_Image.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Image.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Image.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Image.Location = New System.Drawing.Point(347, 12)
        Me.LBL_Image.Name = "LBL_Image"
        Me.LBL_Image.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Image.Size = New System.Drawing.Size(93, 15)
        Me.LBL_Image.TabIndex = 74
        Me.LBL_Image.Text = "Contraction"
        '
        'IMG_ContractionCone
        '
        Me.IMG_ContractionCone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_ContractionCone.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ContractionCone.Image = CType(resources.GetObject("IMG_ContractionCone.Image"), System.Drawing.Image)
        Me.IMG_ContractionCone.Location = New System.Drawing.Point(350, 30)
        Me.IMG_ContractionCone.Name = "IMG_ContractionCone"
        Me.IMG_ContractionCone.Size = New System.Drawing.Size(254, 97)
        Me.IMG_ContractionCone.TabIndex = 79
        Me.IMG_ContractionCone.TabStop = False
        '
        'IMG_ContractionAbrupt
        '
        Me.IMG_ContractionAbrupt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_ContractionAbrupt.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ContractionAbrupt.Image = CType(resources.GetObject("IMG_ContractionAbrupt.Image"), System.Drawing.Image)
        Me.IMG_ContractionAbrupt.Location = New System.Drawing.Point(381, 87)
        Me.IMG_ContractionAbrupt.Name = "IMG_ContractionAbrupt"
        Me.IMG_ContractionAbrupt.Size = New System.Drawing.Size(234, 97)
        Me.IMG_ContractionAbrupt.TabIndex = 80
        Me.IMG_ContractionAbrupt.TabStop = False
        '
        'IMG_ExpansionAbrupt
        '
        Me.IMG_ExpansionAbrupt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_ExpansionAbrupt.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ExpansionAbrupt.Image = CType(resources.GetObject("IMG_ExpansionAbrupt.Image"), System.Drawing.Image)
        Me.IMG_ExpansionAbrupt.Location = New System.Drawing.Point(399, 116)
        Me.IMG_ExpansionAbrupt.Name = "IMG_ExpansionAbrupt"
        Me.IMG_ExpansionAbrupt.Size = New System.Drawing.Size(234, 97)
        Me.IMG_ExpansionAbrupt.TabIndex = 81
        Me.IMG_ExpansionAbrupt.TabStop = False
        '
        'IMG_ExpansionCone
        '
        Me.IMG_ExpansionCone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_ExpansionCone.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_ExpansionCone.Image = CType(resources.GetObject("IMG_ExpansionCone.Image"), System.Drawing.Image)
        Me.IMG_ExpansionCone.Location = New System.Drawing.Point(361, 58)
        Me.IMG_ExpansionCone.Name = "IMG_ExpansionCone"
        Me.IMG_ExpansionCone.Size = New System.Drawing.Size(254, 97)
        Me.IMG_ExpansionCone.TabIndex = 82
        Me.IMG_ExpansionCone.TabStop = False
        '
        'TAB_Optional
        '
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(630, 287)
        Me.TAB_Optional.TabIndex = 1
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(630, 287)
        Me._FRM_TabFolder_1.TabIndex = 36
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'FRM_Design
        '
        Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
        Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
        Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Design.Location = New System.Drawing.Point(14, 114)
        Me.FRM_Design.Name = "FRM_Design"
        Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
        Me.FRM_Design.TabIndex = 45
        Me.FRM_Design.TabStop = False
        Me.FRM_Design.Text = "Design Factor"
        '
        'TXT_DesignFactorJct
        '
        Me.TXT_DesignFactorJct.AcceptsReturn = True
        Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
        Me.TXT_DesignFactorJct.MaxLength = 0
        Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
        Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 20)
        Me.TXT_DesignFactorJct.TabIndex = 47
        Me.TXT_DesignFactorJct.Text = "1"
        '
        'LBL_DesignFactorJct
        '
        Me.LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DesignFactorJct.Location = New System.Drawing.Point(15, 21)
        Me.LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
        Me.LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DesignFactorJct.Size = New System.Drawing.Size(133, 14)
        Me.LBL_DesignFactorJct.TabIndex = 46
        Me.LBL_DesignFactorJct.Text = "Junction &Friction Loss:"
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
        Me.FRM_Display.TabIndex = 53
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
        Me.CHK_DisplayNumber.TabIndex = 54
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
        Me.CHK_DisplayName.TabIndex = 55
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = False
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
        Me.FRM_Icon.Location = New System.Drawing.Point(14, 164)
        Me.FRM_Icon.Name = "FRM_Icon"
        Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
        Me.FRM_Icon.TabIndex = 48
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
        Me.CHK_DefaultIconSize.TabIndex = 50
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
        Me.CMB_IconSize.TabIndex = 52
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
        Me.BTN_ChangeIcon.TabIndex = 49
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
        Me.LBL_IconSize.TabIndex = 51
        Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
        '
        'IMG_Icon
        '
        Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
        Me.IMG_Icon.Name = "IMG_Icon"
        Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
        Me.IMG_Icon.TabIndex = 53
        Me.IMG_Icon.TabStop = False
        '
        'FRM_InitialPressure
        '
        Me.FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialTemperature)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialTemperatureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialPressureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialHead)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialTemperature)
        Me.FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialPressure.Location = New System.Drawing.Point(14, 8)
        Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
        Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialPressure.TabIndex = 37
        Me.FRM_InitialPressure.TabStop = False
        Me.FRM_InitialPressure.Text = "Initial Guesses"
        '
        'TXT_InitialTemperature
        '
        Me.TXT_InitialTemperature.AcceptsReturn = True
        Me.TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialTemperature.Location = New System.Drawing.Point(14, 72)
        Me.TXT_InitialTemperature.MaxLength = 0
        Me.TXT_InitialTemperature.Name = "TXT_InitialTemperature"
        Me.TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialTemperature.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialTemperature.TabIndex = 43
        '
        'CMB_InitialTemperatureUnits
        '
        Me.CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 72)
        Me.CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
        Me.CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialTemperatureUnits.TabIndex = 44
        '
        'CMB_InitialPressureUnits
        '
        Me.CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 34)
        Me.CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
        Me.CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialPressureUnits.TabIndex = 41
        '
        'TXT_InitialPressure
        '
        Me.TXT_InitialPressure.AcceptsReturn = True
        Me.TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPressure.Location = New System.Drawing.Point(14, 34)
        Me.TXT_InitialPressure.MaxLength = 0
        Me.TXT_InitialPressure.Name = "TXT_InitialPressure"
        Me.TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPressure.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialPressure.TabIndex = 40
        '
        'OPT_InitialPressure
        '
        Me.OPT_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure.Location = New System.Drawing.Point(107, 16)
        Me.OPT_InitialPressure.Name = "OPT_InitialPressure"
        Me.OPT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure.Size = New System.Drawing.Size(73, 17)
        Me.OPT_InitialPressure.TabIndex = 39
        Me.OPT_InitialPressure.TabStop = True
        Me.OPT_InitialPressure.Tag = "1"
        Me.OPT_InitialPressure.Text = "Pressu&re"
        Me.OPT_InitialPressure.UseVisualStyleBackColor = False
        '
        'OPT_InitialHead
        '
        Me.OPT_InitialHead.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialHead.Location = New System.Drawing.Point(16, 16)
        Me.OPT_InitialHead.Name = "OPT_InitialHead"
        Me.OPT_InitialHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialHead.Size = New System.Drawing.Size(82, 17)
        Me.OPT_InitialHead.TabIndex = 38
        Me.OPT_InitialHead.TabStop = True
        Me.OPT_InitialHead.Tag = "0"
        Me.OPT_InitialHead.Text = "Hea&d (HGL)"
        Me.OPT_InitialHead.UseVisualStyleBackColor = False
        '
        'LBL_InitialPressure
        '
        Me.LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialPressure.Location = New System.Drawing.Point(15, 20)
        Me.LBL_InitialPressure.Name = "LBL_InitialPressure"
        Me.LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialPressure.Size = New System.Drawing.Size(176, 12)
        Me.LBL_InitialPressure.TabIndex = 81
        Me.LBL_InitialPressure.Text = "Initial &Pressure:"
        '
        'LBL_InitialTemperature
        '
        Me.LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialTemperature.Location = New System.Drawing.Point(15, 57)
        Me.LBL_InitialTemperature.Name = "LBL_InitialTemperature"
        Me.LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialTemperature.Size = New System.Drawing.Size(135, 13)
        Me.LBL_InitialTemperature.TabIndex = 42
        Me.LBL_InitialTemperature.Text = "I&nitial Temperature:"
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
        Me.TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(630, 287)
        Me.TAB_DesignAlerts.TabIndex = 5
        Me.TAB_DesignAlerts.Text = "&Design Alerts"
        '
        '_FRM_DesignAlerts
        '
        Me._FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_DesignAlerts.Controls.Add(Me.Label3)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAInvert)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAAll)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DANone)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAManager)
        Me._FRM_DesignAlerts.Controls.Add(Me.LST_DesignAlerts)
        Me._FRM_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_DesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_DesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_DesignAlerts.Location = New System.Drawing.Point(0, 0)
        Me._FRM_DesignAlerts.Name = "_FRM_DesignAlerts"
        Me._FRM_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_DesignAlerts.Size = New System.Drawing.Size(630, 287)
        Me._FRM_DesignAlerts.TabIndex = 89
        Me._FRM_DesignAlerts.Text = "Frame1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(26, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(185, 14)
        Me.Label3.TabIndex = 180
        Me.Label3.Text = "D&efined Design Alerts:"
        '
        'BTN_DAInvert
        '
        Me.BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAInvert.Location = New System.Drawing.Point(110, 191)
        Me.BTN_DAInvert.Name = "BTN_DAInvert"
        Me.BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
        Me.BTN_DAInvert.TabIndex = 177
        Me.BTN_DAInvert.Text = "Invert"
        Me.BTN_DAInvert.UseVisualStyleBackColor = False
        '
        'BTN_DAAll
        '
        Me.BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAAll.Location = New System.Drawing.Point(28, 191)
        Me.BTN_DAAll.Name = "BTN_DAAll"
        Me.BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAAll.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DAAll.TabIndex = 175
        Me.BTN_DAAll.Text = "All"
        Me.BTN_DAAll.UseVisualStyleBackColor = False
        '
        'BTN_DANone
        '
        Me.BTN_DANone.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DANone.Location = New System.Drawing.Point(69, 191)
        Me.BTN_DANone.Name = "BTN_DANone"
        Me.BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DANone.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DANone.TabIndex = 176
        Me.BTN_DANone.Text = "None"
        Me.BTN_DANone.UseVisualStyleBackColor = False
        '
        'BTN_DAManager
        '
        Me.BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAManager.Location = New System.Drawing.Point(342, 191)
        Me.BTN_DAManager.Name = "BTN_DAManager"
        Me.BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAManager.Size = New System.Drawing.Size(134, 21)
        Me.BTN_DAManager.TabIndex = 179
        Me.BTN_DAManager.Text = "Design Alert &Manager..."
        Me.BTN_DAManager.UseVisualStyleBackColor = False
        '
        'LST_DesignAlerts
        '
        Me.LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DesignAlerts.CheckOnClick = True
        Me.LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DesignAlerts.HorizontalScrollbar = True
        Me.LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
        Me.LST_DesignAlerts.Name = "LST_DesignAlerts"
        Me.LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DesignAlerts.SelectedIndexLast = 0
        Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 154)
        Me.LST_DesignAlerts.TabIndex = 174
        '
        'TAB_Sizing
        '
        Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Sizing.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Sizing.Name = "TAB_Sizing"
        Me.TAB_Sizing.Size = New System.Drawing.Size(630, 287)
        Me.TAB_Sizing.TabIndex = 2
        Me.TAB_Sizing.Text = "Si&zing"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SetJctCost)
        Me._FRM_TabFolder_2.Controls.Add(Me.LST_CostsInfo)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Sizing)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(630, 287)
        Me._FRM_TabFolder_2.TabIndex = 56
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'BTN_SetJctCost
        '
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(304, 233)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 63
        Me.BTN_SetJctCost.Text = "Cost Applicatio&n..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(304, 28)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(297, 199)
        Me.LST_CostsInfo.TabIndex = 62
        '
        'FRM_Sizing
        '
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_Cost_IncludeAll)
        Me.FRM_Sizing.Controls.Add(Me.OPT_Cost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_Cost_DoNotInclude)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(17, 12)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
        Me.FRM_Sizing.TabIndex = 57
        Me.FRM_Sizing.TabStop = False
        Me.FRM_Sizing.Text = "Sizing and Cost"
        '
        'OPT_Cost_IncludeAll
        '
        Me.OPT_Cost_IncludeAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Cost_IncludeAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Cost_IncludeAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Cost_IncludeAll.Location = New System.Drawing.Point(10, 60)
        Me.OPT_Cost_IncludeAll.Name = "OPT_Cost_IncludeAll"
        Me.OPT_Cost_IncludeAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Cost_IncludeAll.Size = New System.Drawing.Size(249, 17)
        Me.OPT_Cost_IncludeAll.TabIndex = 60
        Me.OPT_Cost_IncludeAll.TabStop = True
        Me.OPT_Cost_IncludeAll.Tag = "2"
        Me.OPT_Cost_IncludeAll.Text = "&Include in Cost Report and Sizing Calculations"
        Me.OPT_Cost_IncludeAll.UseVisualStyleBackColor = False
        '
        'OPT_Cost_CostReportOnly
        '
        Me.OPT_Cost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Cost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Cost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Cost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
        Me.OPT_Cost_CostReportOnly.Name = "OPT_Cost_CostReportOnly"
        Me.OPT_Cost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Cost_CostReportOnly.Size = New System.Drawing.Size(249, 17)
        Me.OPT_Cost_CostReportOnly.TabIndex = 59
        Me.OPT_Cost_CostReportOnly.TabStop = True
        Me.OPT_Cost_CostReportOnly.Tag = "1"
        Me.OPT_Cost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
        Me.OPT_Cost_CostReportOnly.UseVisualStyleBackColor = False
        '
        'OPT_Cost_DoNotInclude
        '
        Me.OPT_Cost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Cost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Cost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Cost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
        Me.OPT_Cost_DoNotInclude.Name = "OPT_Cost_DoNotInclude"
        Me.OPT_Cost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Cost_DoNotInclude.Size = New System.Drawing.Size(169, 17)
        Me.OPT_Cost_DoNotInclude.TabIndex = 58
        Me.OPT_Cost_DoNotInclude.TabStop = True
        Me.OPT_Cost_DoNotInclude.Tag = "0"
        Me.OPT_Cost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        Me.OPT_Cost_DoNotInclude.UseVisualStyleBackColor = False
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(304, 12)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 61
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(630, 287)
        Me.TAB_Notes.TabIndex = 3
        Me.TAB_Notes.Text = "No&tes"
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_3.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(630, 287)
        Me._FRM_TabFolder_3.TabIndex = 76
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(262, 251)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 65
        Me.BTN_ClearText.Text = "Clear Te&xt"
        Me.BTN_ClearText.UseVisualStyleBackColor = False
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = True
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(20, 27)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Notes.Size = New System.Drawing.Size(589, 208)
        Me.TXT_Notes.TabIndex = 64
        '
        'TAB_Status
        '
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Status.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(630, 287)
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
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(630, 287)
        Me._FRM_TabFolder_4.TabIndex = 77
        Me._FRM_TabFolder_4.Text = "Frame1"
        '
        'LST_Undefined
        '
        Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
        Me.LST_Undefined.Name = "LST_Undefined"
        Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Undefined.SelectedIndexLast = 0
        Me.LST_Undefined.Size = New System.Drawing.Size(589, 199)
        Me.LST_Undefined.TabIndex = 67
        '
        'LBL_Undefined
        '
        Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
        Me.LBL_Undefined.Name = "LBL_Undefined"
        Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Undefined.Size = New System.Drawing.Size(208, 12)
        Me.LBL_Undefined.TabIndex = 66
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
        Me.LBL_ReadOnly.TabIndex = 73
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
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
        'AreaChangeForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(654, 446)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(199, 176)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AreaChangeForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Area Change Properties"
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_AreaChangeModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        Me.FRM_RestrictedArea.ResumeLayout(False)
        Me.FRM_RestrictedArea.PerformLayout()
        Me.FRM_BaseAreaType.ResumeLayout(False)
        Me.FRM_BaseAreaType.PerformLayout()
        Me.FRM_Type.ResumeLayout(False)
        Me.FRM_Angle.ResumeLayout(False)
        Me.FRM_Angle.PerformLayout()
        CType(Me.IMG_ContractionCone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ContractionAbrupt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ExpansionAbrupt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ExpansionCone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.TAB_DesignAlerts.ResumeLayout(False)
        Me._FRM_DesignAlerts.ResumeLayout(False)
        Me.TAB_Sizing.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Sizing.ResumeLayout(False)
        Me.TAB_Notes.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me._FRM_TabFolder_3.PerformLayout()
        Me.TAB_Status.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
