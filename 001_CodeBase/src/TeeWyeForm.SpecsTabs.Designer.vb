Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TeeWyeForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMB_CustomList = New AFTComboBox()
        Me.CMB_SameAs = New AFTComboBox()
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
        Me.TXT_Elevation = New System.Windows.Forms.TextBox()
        Me.CMB_ElevationUnits = New AFTComboBox()
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.CMB_Name = New AFTComboBox()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab()
        Me.TAB_TeeWyeModel = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.IMG_Tee_Sharp_0 = New System.Windows.Forms.PictureBox()
        Me.CHK_SyncArrangement = New System.Windows.Forms.CheckBox()
        Me.CMB_Pipes_a = New AFTComboBox()
        Me.CMB_Pipes_b = New AFTComboBox()
        Me.CMB_Pipes_c = New AFTComboBox()
        Me.BTN_Left = New System.Windows.Forms.Button()
        Me.BTN_Right = New System.Windows.Forms.Button()
        Me.LBL_Message = New System.Windows.Forms.Label()
        Me.LBL_Pipes_a = New System.Windows.Forms.Label()
        Me.LBL_Pipes_b = New System.Windows.Forms.Label()
        Me.LBL_Pipes_c = New System.Windows.Forms.Label()
        Me.IMG_Tee_Wye_0 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Wye_90 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Wye_180 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Wye_270 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Rounded_270 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Rounded_180 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Rounded_90 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Rounded_0 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Sharp_270 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Sharp_90 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_Sharp_180 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_AreaChange_0 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_AreaChange_90 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_AreaChange_180 = New System.Windows.Forms.PictureBox()
        Me.IMG_Tee_AreaChange_270 = New System.Windows.Forms.PictureBox()
        Me.TXT_Angle = New System.Windows.Forms.TextBox()
        Me.FRM_LossType = New System.Windows.Forms.GroupBox()
        Me.OPT_LossType_Detailed = New System.Windows.Forms.RadioButton()
        Me.OPT_LossType_Simple = New System.Windows.Forms.RadioButton()
        Me.FRA_Type = New System.Windows.Forms.GroupBox()
        Me.OPT_Type_Sharp = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_AreaChange = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_Wye = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_Rounded = New System.Windows.Forms.RadioButton()
        Me.LBL_Angle = New System.Windows.Forms.Label()
        Me.LBL_Degree = New System.Windows.Forms.Label()
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.FRM_TransCalcMethod = New System.Windows.Forms.GroupBox()
        Me.CMB_TansKCalc = New AFTComboBox()
        Me.TXT_MaxKValue = New System.Windows.Forms.TextBox()
        Me.LBL_MaxKValue = New System.Windows.Forms.Label()
        Me.FRM_Icon = New System.Windows.Forms.GroupBox()
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
        Me.CMB_IconSize = New AFTComboBox()
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
        Me.IMG_Icon = New System.Windows.Forms.PictureBox()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.FRM_Design = New System.Windows.Forms.GroupBox()
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label()
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox()
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox()
        Me.CMB_InitialTemperatureUnits = New AFTComboBox()
        Me.CMB_InitialPressureUnits = New AFTComboBox()
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox()
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton()
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton()
        Me.LBL_InitialPressure = New System.Windows.Forms.Label()
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label()
        Me.FRM_Display = New System.Windows.Forms.GroupBox()
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
        Me.TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BTN_DAInvert = New System.Windows.Forms.Button()
        Me.BTN_DAAll = New System.Windows.Forms.Button()
        Me.BTN_DANone = New System.Windows.Forms.Button()
        Me.BTN_DAManager = New System.Windows.Forms.Button()
        Me.LST_DesignAlerts = New AFTCheckedListBox()
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.LST_CostsInfo = New AFTListBox()
        Me.BTN_SetJctCost = New System.Windows.Forms.Button()
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.BTN_ClearText = New System.Windows.Forms.Button()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.LST_Undefined = New AFTListBox()
        Me.LBL_Undefined = New System.Windows.Forms.Label()
        Me.LBL_CustomList = New System.Windows.Forms.Label()
        Me.LBL_SameAs = New System.Windows.Forms.Label()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.LBL_JctNumber = New System.Windows.Forms.Label()
        Me.FRM_Elevation.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit
        Me.TAB_Specs.SuspendLayout
        Me.TAB_TeeWyeModel.SuspendLayout
        Me._FRM_TabFolder_0.SuspendLayout
        Me.FRM_Pipes.SuspendLayout
        CType(Me.IMG_Tee_Sharp_0, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Wye_0, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Wye_90, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Wye_180, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Wye_270, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Rounded_270, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Rounded_180, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Rounded_90, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Rounded_0, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Sharp_270, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Sharp_90, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_Sharp_180, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_AreaChange_0, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_AreaChange_90, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_AreaChange_180, System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IMG_Tee_AreaChange_270, System.ComponentModel.ISupportInitialize).BeginInit
        Me.FRM_LossType.SuspendLayout
        Me.FRA_Type.SuspendLayout
        Me.TAB_Optional.SuspendLayout
        Me._FRM_TabFolder_1.SuspendLayout
        Me.FRM_TransCalcMethod.SuspendLayout
        Me.FRM_Icon.SuspendLayout
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit
        Me.FRM_Design.SuspendLayout
        Me.FRM_InitialPressure.SuspendLayout
        Me.FRM_Display.SuspendLayout
        Me.TAB_DesignAlerts.SuspendLayout
        Me._FRM_DesignAlerts.SuspendLayout
        Me.TAB_Sizing.SuspendLayout
        Me._FRM_TabFolder_2.SuspendLayout
        Me.FRM_Sizing.SuspendLayout
        Me.TAB_Notes.SuspendLayout
        Me._FRM_TabFolder_3.SuspendLayout
        Me.TAB_Status.SuspendLayout
        Me._FRM_TabFolder_4.SuspendLayout
        Me.SuspendLayout
        '
        'ToolTip1
        '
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
        Me.CMB_CustomList.Sorted = true
        Me.CMB_CustomList.TabIndex = 9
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
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(354, 57)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(178, 47)
        Me.FRM_Elevation.TabIndex = 12
        Me.FRM_Elevation.TabStop = false
        Me.FRM_Elevation.Text = "Ele&vation"
        '
        'TXT_Elevation
        '
        Me.TXT_Elevation.AcceptsReturn = true
        Me.TXT_Elevation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Elevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Elevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Elevation.Location = New System.Drawing.Point(12, 19)
        Me.TXT_Elevation.MaxLength = 0
        Me.TXT_Elevation.Name = "TXT_Elevation"
        Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Elevation.TabIndex = 13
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
        Me.CMB_ElevationUnits.TabIndex = 14
        '
        'TXT_JctNumber
        '
        Me.TXT_JctNumber.AcceptsReturn = true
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
        Me.BTN_Help.Location = New System.Drawing.Point(536, 87)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = false
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(536, 33)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = false
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(536, 6)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = false
        '
        'CMB_Name
        '
        Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Name.Location = New System.Drawing.Point(128, 35)
        Me.CMB_Name.Name = "CMB_Name"
        Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
        Me.CMB_Name.Sorted = true
        Me.CMB_Name.TabIndex = 7
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Location = New System.Drawing.Point(536, 60)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "&Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = false
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_TeeWyeModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 1
        Me.TAB_Specs.Size = New System.Drawing.Size(611, 306)
        Me.TAB_Specs.TabIndex = 15
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = C1.Win.C1Command.TabStyleEnum.Sloping
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'TAB_TeeWyeModel
        '
        Me.TAB_TeeWyeModel.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TeeWyeModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_TeeWyeModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_TeeWyeModel.Name = "TAB_TeeWyeModel"
        Me.TAB_TeeWyeModel.Size = New System.Drawing.Size(607, 279)
        Me.TAB_TeeWyeModel.TabIndex = 0
        Me.TAB_TeeWyeModel.Text = "Tee/Wye Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Pipes)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Angle)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRA_Type)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Angle)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Degree)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(607, 279)
        Me._FRM_TabFolder_0.TabIndex = 16
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Sharp_0)
        Me.FRM_Pipes.Controls.Add(Me.CHK_SyncArrangement)
        Me.FRM_Pipes.Controls.Add(Me.CMB_Pipes_a)
        Me.FRM_Pipes.Controls.Add(Me.CMB_Pipes_b)
        Me.FRM_Pipes.Controls.Add(Me.CMB_Pipes_c)
        Me.FRM_Pipes.Controls.Add(Me.BTN_Left)
        Me.FRM_Pipes.Controls.Add(Me.BTN_Right)
        Me.FRM_Pipes.Controls.Add(Me.LBL_Message)
        Me.FRM_Pipes.Controls.Add(Me.LBL_Pipes_a)
        Me.FRM_Pipes.Controls.Add(Me.LBL_Pipes_b)
        Me.FRM_Pipes.Controls.Add(Me.LBL_Pipes_c)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Wye_0)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Wye_90)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Wye_180)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Wye_270)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Rounded_270)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Rounded_180)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Rounded_90)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Rounded_0)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Sharp_270)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Sharp_90)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_Sharp_180)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_AreaChange_0)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_AreaChange_90)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_AreaChange_180)
        Me.FRM_Pipes.Controls.Add(Me.IMG_Tee_AreaChange_270)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(19, 116)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(571, 152)
        Me.FRM_Pipes.TabIndex = 28
        Me.FRM_Pipes.TabStop = false
        Me.FRM_Pipes.Text = "Arrang&ement"
        '
        'IMG_Tee_Sharp_0
        '
        Me.IMG_Tee_Sharp_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Sharp_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Sharp_0.Image = CType(resources.GetObject("IMG_Tee_Sharp_0.Image"),System.Drawing.Image)
        Me.IMG_Tee_Sharp_0.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Sharp_0.Name = "IMG_Tee_Sharp_0"
        Me.IMG_Tee_Sharp_0.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Sharp_0.TabIndex = 47
        Me.IMG_Tee_Sharp_0.TabStop = false
        '
        'CHK_SyncArrangement
        '
        Me.CHK_SyncArrangement.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SyncArrangement.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SyncArrangement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SyncArrangement.Location = New System.Drawing.Point(354, 19)
        Me.CHK_SyncArrangement.Name = "CHK_SyncArrangement"
        Me.CHK_SyncArrangement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SyncArrangement.Size = New System.Drawing.Size(205, 17)
        Me.CHK_SyncArrangement.TabIndex = 37
        Me.CHK_SyncArrangement.Text = "Keep Arrangement in Sync With Icon"
        Me.CHK_SyncArrangement.UseVisualStyleBackColor = false
        '
        'CMB_Pipes_a
        '
        Me.CMB_Pipes_a.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Pipes_a.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Pipes_a.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Pipes_a.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Pipes_a.Location = New System.Drawing.Point(56, 69)
        Me.CMB_Pipes_a.Name = "CMB_Pipes_a"
        Me.CMB_Pipes_a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Pipes_a.Size = New System.Drawing.Size(69, 21)
        Me.CMB_Pipes_a.TabIndex = 32
        '
        'CMB_Pipes_b
        '
        Me.CMB_Pipes_b.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Pipes_b.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Pipes_b.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Pipes_b.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Pipes_b.Location = New System.Drawing.Point(235, 69)
        Me.CMB_Pipes_b.Name = "CMB_Pipes_b"
        Me.CMB_Pipes_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Pipes_b.Size = New System.Drawing.Size(69, 21)
        Me.CMB_Pipes_b.TabIndex = 34
        '
        'CMB_Pipes_c
        '
        Me.CMB_Pipes_c.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Pipes_c.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Pipes_c.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Pipes_c.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Pipes_c.Location = New System.Drawing.Point(143, 121)
        Me.CMB_Pipes_c.Name = "CMB_Pipes_c"
        Me.CMB_Pipes_c.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Pipes_c.Size = New System.Drawing.Size(69, 21)
        Me.CMB_Pipes_c.TabIndex = 36
        '
        'BTN_Left
        '
        Me.BTN_Left.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Left.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Left.Location = New System.Drawing.Point(16, 20)
        Me.BTN_Left.Name = "BTN_Left"
        Me.BTN_Left.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Left.Size = New System.Drawing.Size(103, 21)
        Me.BTN_Left.TabIndex = 29
        Me.BTN_Left.Text = "<< Rotat&e Left"
        Me.BTN_Left.UseVisualStyleBackColor = false
        '
        'BTN_Right
        '
        Me.BTN_Right.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Right.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Right.Location = New System.Drawing.Point(224, 20)
        Me.BTN_Right.Name = "BTN_Right"
        Me.BTN_Right.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Right.Size = New System.Drawing.Size(103, 21)
        Me.BTN_Right.TabIndex = 30
        Me.BTN_Right.Text = "Rotate &Right >>"
        Me.BTN_Right.UseVisualStyleBackColor = false
        '
        'LBL_Message
        '
        Me.LBL_Message.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Message.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Message.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Message.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.LBL_Message.Location = New System.Drawing.Point(354, 46)
        Me.LBL_Message.Name = "LBL_Message"
        Me.LBL_Message.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Message.Size = New System.Drawing.Size(199, 63)
        Me.LBL_Message.TabIndex = 38
        Me.LBL_Message.Text = "Note: Arrange pipes and set angle with respect to the image. Image rotation is fo"& _
    "r convenience only and has no effect on results. "
        '
        'LBL_Pipes_a
        '
        Me.LBL_Pipes_a.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Pipes_a.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Pipes_a.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Pipes_a.Location = New System.Drawing.Point(40, 72)
        Me.LBL_Pipes_a.Name = "LBL_Pipes_a"
        Me.LBL_Pipes_a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Pipes_a.Size = New System.Drawing.Size(16, 19)
        Me.LBL_Pipes_a.TabIndex = 31
        Me.LBL_Pipes_a.Text = "a:"
        '
        'LBL_Pipes_b
        '
        Me.LBL_Pipes_b.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Pipes_b.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Pipes_b.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Pipes_b.Location = New System.Drawing.Point(221, 72)
        Me.LBL_Pipes_b.Name = "LBL_Pipes_b"
        Me.LBL_Pipes_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Pipes_b.Size = New System.Drawing.Size(16, 19)
        Me.LBL_Pipes_b.TabIndex = 33
        Me.LBL_Pipes_b.Text = "b:"
        '
        'LBL_Pipes_c
        '
        Me.LBL_Pipes_c.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Pipes_c.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Pipes_c.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Pipes_c.Location = New System.Drawing.Point(130, 124)
        Me.LBL_Pipes_c.Name = "LBL_Pipes_c"
        Me.LBL_Pipes_c.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Pipes_c.Size = New System.Drawing.Size(16, 19)
        Me.LBL_Pipes_c.TabIndex = 35
        Me.LBL_Pipes_c.Text = "c:"
        '
        'IMG_Tee_Wye_0
        '
        Me.IMG_Tee_Wye_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Wye_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Wye_0.Image = CType(resources.GetObject("IMG_Tee_Wye_0.Image"),System.Drawing.Image)
        Me.IMG_Tee_Wye_0.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Wye_0.Name = "IMG_Tee_Wye_0"
        Me.IMG_Tee_Wye_0.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Wye_0.TabIndex = 39
        Me.IMG_Tee_Wye_0.TabStop = false
        '
        'IMG_Tee_Wye_90
        '
        Me.IMG_Tee_Wye_90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Wye_90.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Wye_90.Image = CType(resources.GetObject("IMG_Tee_Wye_90.Image"),System.Drawing.Image)
        Me.IMG_Tee_Wye_90.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Wye_90.Name = "IMG_Tee_Wye_90"
        Me.IMG_Tee_Wye_90.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Wye_90.TabIndex = 40
        Me.IMG_Tee_Wye_90.TabStop = false
        '
        'IMG_Tee_Wye_180
        '
        Me.IMG_Tee_Wye_180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Wye_180.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Wye_180.Image = CType(resources.GetObject("IMG_Tee_Wye_180.Image"),System.Drawing.Image)
        Me.IMG_Tee_Wye_180.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Wye_180.Name = "IMG_Tee_Wye_180"
        Me.IMG_Tee_Wye_180.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Wye_180.TabIndex = 41
        Me.IMG_Tee_Wye_180.TabStop = false
        '
        'IMG_Tee_Wye_270
        '
        Me.IMG_Tee_Wye_270.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Wye_270.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Wye_270.Image = CType(resources.GetObject("IMG_Tee_Wye_270.Image"),System.Drawing.Image)
        Me.IMG_Tee_Wye_270.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Wye_270.Name = "IMG_Tee_Wye_270"
        Me.IMG_Tee_Wye_270.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Wye_270.TabIndex = 42
        Me.IMG_Tee_Wye_270.TabStop = false
        '
        'IMG_Tee_Rounded_270
        '
        Me.IMG_Tee_Rounded_270.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Rounded_270.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Rounded_270.Image = CType(resources.GetObject("IMG_Tee_Rounded_270.Image"),System.Drawing.Image)
        Me.IMG_Tee_Rounded_270.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Rounded_270.Name = "IMG_Tee_Rounded_270"
        Me.IMG_Tee_Rounded_270.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Rounded_270.TabIndex = 43
        Me.IMG_Tee_Rounded_270.TabStop = false
        '
        'IMG_Tee_Rounded_180
        '
        Me.IMG_Tee_Rounded_180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Rounded_180.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Rounded_180.Image = CType(resources.GetObject("IMG_Tee_Rounded_180.Image"),System.Drawing.Image)
        Me.IMG_Tee_Rounded_180.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Rounded_180.Name = "IMG_Tee_Rounded_180"
        Me.IMG_Tee_Rounded_180.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Rounded_180.TabIndex = 44
        Me.IMG_Tee_Rounded_180.TabStop = false
        '
        'IMG_Tee_Rounded_90
        '
        Me.IMG_Tee_Rounded_90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Rounded_90.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Rounded_90.Image = CType(resources.GetObject("IMG_Tee_Rounded_90.Image"),System.Drawing.Image)
        Me.IMG_Tee_Rounded_90.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Rounded_90.Name = "IMG_Tee_Rounded_90"
        Me.IMG_Tee_Rounded_90.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Rounded_90.TabIndex = 45
        Me.IMG_Tee_Rounded_90.TabStop = false
        '
        'IMG_Tee_Rounded_0
        '
        Me.IMG_Tee_Rounded_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Rounded_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Rounded_0.Image = CType(resources.GetObject("IMG_Tee_Rounded_0.Image"),System.Drawing.Image)
        Me.IMG_Tee_Rounded_0.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Rounded_0.Name = "IMG_Tee_Rounded_0"
        Me.IMG_Tee_Rounded_0.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Rounded_0.TabIndex = 46
        Me.IMG_Tee_Rounded_0.TabStop = false
        '
        'IMG_Tee_Sharp_270
        '
        Me.IMG_Tee_Sharp_270.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Sharp_270.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Sharp_270.Image = CType(resources.GetObject("IMG_Tee_Sharp_270.Image"),System.Drawing.Image)
        Me.IMG_Tee_Sharp_270.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Sharp_270.Name = "IMG_Tee_Sharp_270"
        Me.IMG_Tee_Sharp_270.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Sharp_270.TabIndex = 48
        Me.IMG_Tee_Sharp_270.TabStop = false
        '
        'IMG_Tee_Sharp_90
        '
        Me.IMG_Tee_Sharp_90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Sharp_90.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Sharp_90.Image = CType(resources.GetObject("IMG_Tee_Sharp_90.Image"),System.Drawing.Image)
        Me.IMG_Tee_Sharp_90.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Sharp_90.Name = "IMG_Tee_Sharp_90"
        Me.IMG_Tee_Sharp_90.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Sharp_90.TabIndex = 49
        Me.IMG_Tee_Sharp_90.TabStop = false
        '
        'IMG_Tee_Sharp_180
        '
        Me.IMG_Tee_Sharp_180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_Sharp_180.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_Sharp_180.Image = CType(resources.GetObject("IMG_Tee_Sharp_180.Image"),System.Drawing.Image)
        Me.IMG_Tee_Sharp_180.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_Sharp_180.Name = "IMG_Tee_Sharp_180"
        Me.IMG_Tee_Sharp_180.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_Sharp_180.TabIndex = 50
        Me.IMG_Tee_Sharp_180.TabStop = false
        '
        'IMG_Tee_AreaChange_0
        '
        Me.IMG_Tee_AreaChange_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_AreaChange_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_AreaChange_0.Image = CType(resources.GetObject("IMG_Tee_AreaChange_0.Image"),System.Drawing.Image)
        Me.IMG_Tee_AreaChange_0.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_AreaChange_0.Name = "IMG_Tee_AreaChange_0"
        Me.IMG_Tee_AreaChange_0.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_AreaChange_0.TabIndex = 51
        Me.IMG_Tee_AreaChange_0.TabStop = false
        '
        'IMG_Tee_AreaChange_90
        '
        Me.IMG_Tee_AreaChange_90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_AreaChange_90.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_AreaChange_90.Image = CType(resources.GetObject("IMG_Tee_AreaChange_90.Image"),System.Drawing.Image)
        Me.IMG_Tee_AreaChange_90.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_AreaChange_90.Name = "IMG_Tee_AreaChange_90"
        Me.IMG_Tee_AreaChange_90.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_AreaChange_90.TabIndex = 52
        Me.IMG_Tee_AreaChange_90.TabStop = false
        '
        'IMG_Tee_AreaChange_180
        '
        Me.IMG_Tee_AreaChange_180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_AreaChange_180.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_AreaChange_180.Image = CType(resources.GetObject("IMG_Tee_AreaChange_180.Image"),System.Drawing.Image)
        Me.IMG_Tee_AreaChange_180.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_AreaChange_180.Name = "IMG_Tee_AreaChange_180"
        Me.IMG_Tee_AreaChange_180.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_AreaChange_180.TabIndex = 53
        Me.IMG_Tee_AreaChange_180.TabStop = false
        '
        'IMG_Tee_AreaChange_270
        '
        Me.IMG_Tee_AreaChange_270.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Tee_AreaChange_270.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Tee_AreaChange_270.Image = CType(resources.GetObject("IMG_Tee_AreaChange_270.Image"),System.Drawing.Image)
        Me.IMG_Tee_AreaChange_270.Location = New System.Drawing.Point(130, 40)
        Me.IMG_Tee_AreaChange_270.Name = "IMG_Tee_AreaChange_270"
        Me.IMG_Tee_AreaChange_270.Size = New System.Drawing.Size(84, 78)
        Me.IMG_Tee_AreaChange_270.TabIndex = 54
        Me.IMG_Tee_AreaChange_270.TabStop = false
        '
        'TXT_Angle
        '
        Me.TXT_Angle.AcceptsReturn = true
        Me.TXT_Angle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Angle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Angle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Angle.Location = New System.Drawing.Point(65, 89)
        Me.TXT_Angle.MaxLength = 0
        Me.TXT_Angle.Name = "TXT_Angle"
        Me.TXT_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Angle.Size = New System.Drawing.Size(57, 20)
        Me.TXT_Angle.TabIndex = 21
        Me.TXT_Angle.Text = "90"
        '
        'FRM_LossType
        '
        Me.FRM_LossType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LossType.Controls.Add(Me.OPT_LossType_Detailed)
        Me.FRM_LossType.Controls.Add(Me.OPT_LossType_Simple)
        Me.FRM_LossType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LossType.Location = New System.Drawing.Point(20, 8)
        Me.FRM_LossType.Name = "FRM_LossType"
        Me.FRM_LossType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LossType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LossType.Size = New System.Drawing.Size(204, 69)
        Me.FRM_LossType.TabIndex = 17
        Me.FRM_LossType.TabStop = false
        Me.FRM_LossType.Text = "Loss Model"
        '
        'OPT_LossType_Detailed
        '
        Me.OPT_LossType_Detailed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LossType_Detailed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LossType_Detailed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LossType_Detailed.Location = New System.Drawing.Point(16, 39)
        Me.OPT_LossType_Detailed.Name = "OPT_LossType_Detailed"
        Me.OPT_LossType_Detailed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LossType_Detailed.Size = New System.Drawing.Size(184, 18)
        Me.OPT_LossType_Detailed.TabIndex = 19
        Me.OPT_LossType_Detailed.Tag = "1"
        Me.OPT_LossType_Detailed.Text = "&Detailed"
        Me.OPT_LossType_Detailed.UseVisualStyleBackColor = false
        '
        'OPT_LossType_Simple
        '
        Me.OPT_LossType_Simple.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LossType_Simple.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LossType_Simple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LossType_Simple.Location = New System.Drawing.Point(16, 20)
        Me.OPT_LossType_Simple.Name = "OPT_LossType_Simple"
        Me.OPT_LossType_Simple.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LossType_Simple.Size = New System.Drawing.Size(184, 18)
        Me.OPT_LossType_Simple.TabIndex = 18
        Me.OPT_LossType_Simple.Tag = "2"
        Me.OPT_LossType_Simple.Text = "&Simple (no loss)"
        Me.OPT_LossType_Simple.UseVisualStyleBackColor = false
        '
        'FRA_Type
        '
        Me.FRA_Type.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_Type.Controls.Add(Me.OPT_Type_Sharp)
        Me.FRA_Type.Controls.Add(Me.OPT_Type_AreaChange)
        Me.FRA_Type.Controls.Add(Me.OPT_Type_Wye)
        Me.FRA_Type.Controls.Add(Me.OPT_Type_Rounded)
        Me.FRA_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_Type.Location = New System.Drawing.Point(242, 8)
        Me.FRA_Type.Name = "FRA_Type"
        Me.FRA_Type.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_Type.Size = New System.Drawing.Size(348, 104)
        Me.FRA_Type.TabIndex = 23
        Me.FRA_Type.TabStop = false
        Me.FRA_Type.Text = "Type"
        '
        'OPT_Type_Sharp
        '
        Me.OPT_Type_Sharp.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Sharp.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Sharp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Sharp.Location = New System.Drawing.Point(16, 20)
        Me.OPT_Type_Sharp.Name = "OPT_Type_Sharp"
        Me.OPT_Type_Sharp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Sharp.Size = New System.Drawing.Size(260, 18)
        Me.OPT_Type_Sharp.TabIndex = 24
        Me.OPT_Type_Sharp.Tag = "0"
        Me.OPT_Type_Sharp.Text = "Tee (Sharp, straight r&un, Aa = Ab, Aa >= Ac)"
        Me.OPT_Type_Sharp.UseVisualStyleBackColor = false
        '
        'OPT_Type_AreaChange
        '
        Me.OPT_Type_AreaChange.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_AreaChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_AreaChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_AreaChange.Location = New System.Drawing.Point(16, 58)
        Me.OPT_Type_AreaChange.Name = "OPT_Type_AreaChange"
        Me.OPT_Type_AreaChange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_AreaChange.Size = New System.Drawing.Size(260, 18)
        Me.OPT_Type_AreaChange.TabIndex = 26
        Me.OPT_Type_AreaChange.Tag = "2"
        Me.OPT_Type_AreaChange.Text = "Tee (Area Chan&ge, Ab = Aa + Ac)"
        Me.OPT_Type_AreaChange.UseVisualStyleBackColor = false
        '
        'OPT_Type_Wye
        '
        Me.OPT_Type_Wye.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Wye.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Wye.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Wye.Location = New System.Drawing.Point(16, 76)
        Me.OPT_Type_Wye.Name = "OPT_Type_Wye"
        Me.OPT_Type_Wye.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Wye.Size = New System.Drawing.Size(260, 18)
        Me.OPT_Type_Wye.TabIndex = 27
        Me.OPT_Type_Wye.Tag = "3"
        Me.OPT_Type_Wye.Text = "Symmetrical &Wye (Aa + Ab = Ac)"
        Me.OPT_Type_Wye.UseVisualStyleBackColor = false
        '
        'OPT_Type_Rounded
        '
        Me.OPT_Type_Rounded.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Rounded.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Rounded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Rounded.Location = New System.Drawing.Point(16, 39)
        Me.OPT_Type_Rounded.Name = "OPT_Type_Rounded"
        Me.OPT_Type_Rounded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Rounded.Size = New System.Drawing.Size(260, 18)
        Me.OPT_Type_Rounded.TabIndex = 25
        Me.OPT_Type_Rounded.Tag = "1"
        Me.OPT_Type_Rounded.Text = "Tee (&Rounded, straight run, Aa = Ab, Aa >= Ac)"
        Me.OPT_Type_Rounded.UseVisualStyleBackColor = false
        '
        'LBL_Angle
        '
        Me.LBL_Angle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Angle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Angle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Angle.Location = New System.Drawing.Point(20, 91)
        Me.LBL_Angle.Name = "LBL_Angle"
        Me.LBL_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Angle.Size = New System.Drawing.Size(40, 14)
        Me.LBL_Angle.TabIndex = 20
        Me.LBL_Angle.Text = "A&ngle:"
        '
        'LBL_Degree
        '
        Me.LBL_Degree.AutoSize = true
        Me.LBL_Degree.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Degree.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Degree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Degree.Location = New System.Drawing.Point(126, 92)
        Me.LBL_Degree.Name = "LBL_Degree"
        Me.LBL_Degree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Degree.Size = New System.Drawing.Size(89, 13)
        Me.LBL_Degree.TabIndex = 22
        Me.LBL_Degree.Text = "Degrees (15-165)"
        '
        'TAB_Optional
        '
        Me.TAB_Optional.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(607, 279)
        Me.TAB_Optional.TabIndex = 1
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TransCalcMethod)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(607, 279)
        Me._FRM_TabFolder_1.TabIndex = 39
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'FRM_TransCalcMethod
        '
        Me.FRM_TransCalcMethod.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransCalcMethod.Controls.Add(Me.CMB_TansKCalc)
        Me.FRM_TransCalcMethod.Controls.Add(Me.TXT_MaxKValue)
        Me.FRM_TransCalcMethod.Controls.Add(Me.LBL_MaxKValue)
        Me.FRM_TransCalcMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransCalcMethod.Location = New System.Drawing.Point(234, 83)
        Me.FRM_TransCalcMethod.Name = "FRM_TransCalcMethod"
        Me.FRM_TransCalcMethod.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TransCalcMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransCalcMethod.Size = New System.Drawing.Size(204, 70)
        Me.FRM_TransCalcMethod.TabIndex = 57
        Me.FRM_TransCalcMethod.TabStop = false
        Me.FRM_TransCalcMethod.Text = "Transient K Factor"
        Me.FRM_TransCalcMethod.Visible = false
        '
        'CMB_TansKCalc
        '
        Me.CMB_TansKCalc.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TansKCalc.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TansKCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TansKCalc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TansKCalc.Location = New System.Drawing.Point(16, 18)
        Me.CMB_TansKCalc.Name = "CMB_TansKCalc"
        Me.CMB_TansKCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TansKCalc.Size = New System.Drawing.Size(175, 21)
        Me.CMB_TansKCalc.TabIndex = 51
        '
        'TXT_MaxKValue
        '
        Me.TXT_MaxKValue.AcceptsReturn = true
        Me.TXT_MaxKValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxKValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxKValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxKValue.Location = New System.Drawing.Point(110, 43)
        Me.TXT_MaxKValue.MaxLength = 0
        Me.TXT_MaxKValue.Name = "TXT_MaxKValue"
        Me.TXT_MaxKValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxKValue.Size = New System.Drawing.Size(80, 20)
        Me.TXT_MaxKValue.TabIndex = 50
        '
        'LBL_MaxKValue
        '
        Me.LBL_MaxKValue.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxKValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxKValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxKValue.Location = New System.Drawing.Point(25, 46)
        Me.LBL_MaxKValue.Name = "LBL_MaxKValue"
        Me.LBL_MaxKValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxKValue.Size = New System.Drawing.Size(85, 17)
        Me.LBL_MaxKValue.TabIndex = 49
        Me.LBL_MaxKValue.Text = "Maximum Value:"
        '
        'FRM_Icon
        '
        Me.FRM_Icon.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Icon.Controls.Add(Me.BTN_ChangeIcon)
        Me.FRM_Icon.Controls.Add(Me.CMB_IconSize)
        Me.FRM_Icon.Controls.Add(Me.CHK_DefaultIconSize)
        Me.FRM_Icon.Controls.Add(Me.IMG_Icon)
        Me.FRM_Icon.Controls.Add(Me.LBL_IconSize)
        Me.FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Icon.Location = New System.Drawing.Point(12, 161)
        Me.FRM_Icon.Name = "FRM_Icon"
        Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
        Me.FRM_Icon.TabIndex = 51
        Me.FRM_Icon.TabStop = false
        Me.FRM_Icon.Text = "Workspace Icon"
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
        Me.BTN_ChangeIcon.TabIndex = 52
        Me.BTN_ChangeIcon.Text = "Change &Icon..."
        Me.BTN_ChangeIcon.UseVisualStyleBackColor = false
        '
        'CMB_IconSize
        '
        Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IconSize.Enabled = false
        Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IconSize.Location = New System.Drawing.Point(123, 72)
        Me.CMB_IconSize.Name = "CMB_IconSize"
        Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
        Me.CMB_IconSize.TabIndex = 55
        '
        'CHK_DefaultIconSize
        '
        Me.CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DefaultIconSize.Checked = true
        Me.CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
        Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
        Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
        Me.CHK_DefaultIconSize.TabIndex = 53
        Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
        Me.CHK_DefaultIconSize.UseVisualStyleBackColor = false
        '
        'IMG_Icon
        '
        Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
        Me.IMG_Icon.Name = "IMG_Icon"
        Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
        Me.IMG_Icon.TabIndex = 56
        Me.IMG_Icon.TabStop = false
        '
        'LBL_IconSize
        '
        Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IconSize.Enabled = false
        Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IconSize.Location = New System.Drawing.Point(33, 75)
        Me.LBL_IconSize.Name = "LBL_IconSize"
        Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
        Me.LBL_IconSize.TabIndex = 54
        Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
        '
        'FRM_Design
        '
        Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
        Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
        Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Design.Location = New System.Drawing.Point(12, 109)
        Me.FRM_Design.Name = "FRM_Design"
        Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
        Me.FRM_Design.TabIndex = 48
        Me.FRM_Design.TabStop = false
        Me.FRM_Design.Text = "Design Factor"
        '
        'TXT_DesignFactorJct
        '
        Me.TXT_DesignFactorJct.AcceptsReturn = true
        Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
        Me.TXT_DesignFactorJct.MaxLength = 0
        Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
        Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 20)
        Me.TXT_DesignFactorJct.TabIndex = 50
        Me.TXT_DesignFactorJct.Text = "1"
        '
        'LBL_DesignFactorJct
        '
        Me.LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 21)
        Me.LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
        Me.LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DesignFactorJct.Size = New System.Drawing.Size(133, 17)
        Me.LBL_DesignFactorJct.TabIndex = 49
        Me.LBL_DesignFactorJct.Text = "Junction &Friction Loss:"
        '
        'FRM_InitialPressure
        '
        Me.FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialTemperature)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialTemperatureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialPressureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Pressure)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Head)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialTemperature)
        Me.FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialPressure.Location = New System.Drawing.Point(12, 5)
        Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
        Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialPressure.TabIndex = 40
        Me.FRM_InitialPressure.TabStop = false
        Me.FRM_InitialPressure.Text = "Initial Guesses"
        '
        'TXT_InitialTemperature
        '
        Me.TXT_InitialTemperature.AcceptsReturn = true
        Me.TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialTemperature.Location = New System.Drawing.Point(14, 73)
        Me.TXT_InitialTemperature.MaxLength = 0
        Me.TXT_InitialTemperature.Name = "TXT_InitialTemperature"
        Me.TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialTemperature.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialTemperature.TabIndex = 46
        '
        'CMB_InitialTemperatureUnits
        '
        Me.CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 73)
        Me.CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
        Me.CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialTemperatureUnits.TabIndex = 47
        '
        'CMB_InitialPressureUnits
        '
        Me.CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 35)
        Me.CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
        Me.CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialPressureUnits.TabIndex = 44
        '
        'TXT_InitialPressure
        '
        Me.TXT_InitialPressure.AcceptsReturn = true
        Me.TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPressure.Location = New System.Drawing.Point(14, 35)
        Me.TXT_InitialPressure.MaxLength = 0
        Me.TXT_InitialPressure.Name = "TXT_InitialPressure"
        Me.TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPressure.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialPressure.TabIndex = 43
        '
        'OPT_InitialPressure_Pressure
        '
        Me.OPT_InitialPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Pressure.Location = New System.Drawing.Point(107, 16)
        Me.OPT_InitialPressure_Pressure.Name = "OPT_InitialPressure_Pressure"
        Me.OPT_InitialPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Pressure.Size = New System.Drawing.Size(73, 17)
        Me.OPT_InitialPressure_Pressure.TabIndex = 42
        Me.OPT_InitialPressure_Pressure.TabStop = true
        Me.OPT_InitialPressure_Pressure.Tag = "1"
        Me.OPT_InitialPressure_Pressure.Text = "Pressu&re"
        Me.OPT_InitialPressure_Pressure.UseVisualStyleBackColor = false
        '
        'OPT_InitialPressure_Head
        '
        Me.OPT_InitialPressure_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Head.Location = New System.Drawing.Point(16, 16)
        Me.OPT_InitialPressure_Head.Name = "OPT_InitialPressure_Head"
        Me.OPT_InitialPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Head.Size = New System.Drawing.Size(82, 17)
        Me.OPT_InitialPressure_Head.TabIndex = 41
        Me.OPT_InitialPressure_Head.TabStop = true
        Me.OPT_InitialPressure_Head.Tag = "0"
        Me.OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
        Me.OPT_InitialPressure_Head.UseVisualStyleBackColor = false
        '
        'LBL_InitialPressure
        '
        Me.LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialPressure.Location = New System.Drawing.Point(15, 19)
        Me.LBL_InitialPressure.Name = "LBL_InitialPressure"
        Me.LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialPressure.Size = New System.Drawing.Size(135, 13)
        Me.LBL_InitialPressure.TabIndex = 74
        Me.LBL_InitialPressure.Text = "Initial &Pressure:"
        '
        'LBL_InitialTemperature
        '
        Me.LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialTemperature.Location = New System.Drawing.Point(15, 58)
        Me.LBL_InitialTemperature.Name = "LBL_InitialTemperature"
        Me.LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialTemperature.Size = New System.Drawing.Size(135, 13)
        Me.LBL_InitialTemperature.TabIndex = 45
        Me.LBL_InitialTemperature.Text = "Initial Temperatu&re:"
        '
        'FRM_Display
        '
        Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
        Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Display.Location = New System.Drawing.Point(234, 5)
        Me.FRM_Display.Name = "FRM_Display"
        Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Display.Size = New System.Drawing.Size(149, 72)
        Me.FRM_Display.TabIndex = 56
        Me.FRM_Display.TabStop = false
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
        Me.CHK_DisplayNumber.TabIndex = 57
        Me.CHK_DisplayNumber.Text = "Junction Numb&er"
        Me.CHK_DisplayNumber.UseVisualStyleBackColor = false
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
        Me.CHK_DisplayName.TabIndex = 58
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = false
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
        Me.TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(607, 279)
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
        Me._FRM_DesignAlerts.Size = New System.Drawing.Size(607, 279)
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
        Me.BTN_DAInvert.UseVisualStyleBackColor = false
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
        Me.BTN_DAAll.UseVisualStyleBackColor = false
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
        Me.BTN_DANone.UseVisualStyleBackColor = false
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
        Me.BTN_DAManager.UseVisualStyleBackColor = false
        '
        'LST_DesignAlerts
        '
        Me.LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DesignAlerts.CheckOnClick = true
        Me.LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DesignAlerts.HorizontalScrollbar = true
        Me.LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
        Me.LST_DesignAlerts.Name = "LST_DesignAlerts"
        Me.LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DesignAlerts.SelectedIndexLast = 0
        Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 154)
        Me.LST_DesignAlerts.TabIndex = 174
        '
        'TAB_Sizing
        '
        Me.TAB_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Sizing.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Sizing.Name = "TAB_Sizing"
        Me.TAB_Sizing.Size = New System.Drawing.Size(607, 279)
        Me.TAB_Sizing.TabIndex = 2
        Me.TAB_Sizing.Text = "Si&zing"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.LST_CostsInfo)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SetJctCost)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Sizing)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(607, 279)
        Me._FRM_TabFolder_2.TabIndex = 59
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(298, 28)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(297, 199)
        Me.LST_CostsInfo.TabIndex = 65
        '
        'BTN_SetJctCost
        '
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(298, 233)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 66
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = false
        '
        'FRM_Sizing
        '
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(17, 12)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
        Me.FRM_Sizing.TabIndex = 60
        Me.FRM_Sizing.TabStop = false
        Me.FRM_Sizing.Text = "Sizing and Cost"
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
        Me.OPT_IncludeCost_DoNotInclude.TabIndex = 61
        Me.OPT_IncludeCost_DoNotInclude.TabStop = true
        Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
        Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = false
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
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 62
        Me.OPT_IncludeCost_CostReportOnly.TabStop = true
        Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
        Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
        Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = false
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
        Me.OPT_IncludeCost_All.TabIndex = 63
        Me.OPT_IncludeCost_All.TabStop = true
        Me.OPT_IncludeCost_All.Tag = "2"
        Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
        Me.OPT_IncludeCost_All.UseVisualStyleBackColor = false
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(298, 12)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 64
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(607, 279)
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
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(607, 279)
        Me._FRM_TabFolder_3.TabIndex = 67
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(247, 241)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 69
        Me.BTN_ClearText.Text = "Clear Te&xt"
        Me.BTN_ClearText.UseVisualStyleBackColor = false
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = true
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(20, 27)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = true
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Notes.Size = New System.Drawing.Size(567, 202)
        Me.TXT_Notes.TabIndex = 68
        '
        'TAB_Status
        '
        Me.TAB_Status.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Status.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(607, 279)
        Me.TAB_Status.TabIndex = 4
        Me.TAB_Status.Text = "Status"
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
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(607, 279)
        Me._FRM_TabFolder_4.TabIndex = 70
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
        Me.LST_Undefined.Size = New System.Drawing.Size(567, 186)
        Me.LST_Undefined.TabIndex = 72
        '
        'LBL_Undefined
        '
        Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
        Me.LBL_Undefined.Name = "LBL_Undefined"
        Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Undefined.Size = New System.Drawing.Size(208, 13)
        Me.LBL_Undefined.TabIndex = 71
        Me.LBL_Undefined.Text = "Undefined Items:"
        '
        'LBL_CustomList
        '
        Me.LBL_CustomList.AutoSize = true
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
        'LBL_SameAs
        '
        Me.LBL_SameAs.AutoSize = true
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
        Me.LBL_ReadOnly.Visible = false
        '
        'LBL_Name
        '
        Me.LBL_Name.AutoSize = true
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
        'LBL_JctNumber
        '
        Me.LBL_JctNumber.AutoSize = true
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
        'TeeWyeForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(633, 433)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = true
        Me.Location = New System.Drawing.Point(35, 168)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "TeeWyeForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tee/Wye Properties"
        Me.FRM_Elevation.ResumeLayout(false)
        Me.FRM_Elevation.PerformLayout
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit
        Me.TAB_Specs.ResumeLayout(false)
        Me.TAB_TeeWyeModel.ResumeLayout(false)
        Me._FRM_TabFolder_0.ResumeLayout(false)
        Me._FRM_TabFolder_0.PerformLayout
        Me.FRM_Pipes.ResumeLayout(false)
        CType(Me.IMG_Tee_Sharp_0, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Wye_0, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Wye_90, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Wye_180, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Wye_270, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Rounded_270, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Rounded_180, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Rounded_90, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Rounded_0, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Sharp_270, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Sharp_90, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_Sharp_180, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_AreaChange_0, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_AreaChange_90, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_AreaChange_180, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IMG_Tee_AreaChange_270, System.ComponentModel.ISupportInitialize).EndInit
        Me.FRM_LossType.ResumeLayout(false)
        Me.FRA_Type.ResumeLayout(false)
        Me.TAB_Optional.ResumeLayout(false)
        Me._FRM_TabFolder_1.ResumeLayout(false)
        Me.FRM_TransCalcMethod.ResumeLayout(false)
        Me.FRM_TransCalcMethod.PerformLayout
        Me.FRM_Icon.ResumeLayout(false)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit
        Me.FRM_Design.ResumeLayout(false)
        Me.FRM_Design.PerformLayout
        Me.FRM_InitialPressure.ResumeLayout(false)
        Me.FRM_InitialPressure.PerformLayout
        Me.FRM_Display.ResumeLayout(false)
        Me.TAB_DesignAlerts.ResumeLayout(false)
        Me._FRM_DesignAlerts.ResumeLayout(false)
        Me.TAB_Sizing.ResumeLayout(false)
        Me._FRM_TabFolder_2.ResumeLayout(false)
        Me.FRM_Sizing.ResumeLayout(false)
        Me.TAB_Notes.ResumeLayout(false)
        Me._FRM_TabFolder_3.ResumeLayout(false)
        Me._FRM_TabFolder_3.PerformLayout
        Me.TAB_Status.ResumeLayout(false)
        Me._FRM_TabFolder_4.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
#End Region
End Class
