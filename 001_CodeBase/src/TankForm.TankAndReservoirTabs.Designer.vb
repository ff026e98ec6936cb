Partial Class TankForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.BTN_Jump = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox
        Me.CMB_ElevationUnits = New CodeBase.AFTComboBox
        Me.TXT_Elevation = New System.Windows.Forms.TextBox
        Me.LBL_ZeroDepthMessage = New System.Windows.Forms.Label
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.LBL_SameAs = New System.Windows.Forms.Label
        Me.LBL_JctNumber = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_CustomList = New System.Windows.Forms.Label
        Me.LBL_NeededPipes = New System.Windows.Forms.Label
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab
        Me.TAB_TankModel = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.CHK_BalanceTankConcentration = New System.Windows.Forms.CheckBox
        Me.FRM_TankConditions = New System.Windows.Forms.GroupBox
        Me.CMB_TankPressureUnits = New CodeBase.AFTComboBox
        Me.TXT_TankPressure = New System.Windows.Forms.TextBox
        Me.TXT_TankTemperature = New System.Windows.Forms.TextBox
        Me.CMB_TankTemperatureUnits = New CodeBase.AFTComboBox
        Me.CMB_TankFluid = New CodeBase.AFTComboBox
        Me.LBL_TankPressure = New System.Windows.Forms.Label
        Me.LBL_TankTemperature = New System.Windows.Forms.Label
        Me.LBL_TankFluid = New System.Windows.Forms.Label
        Me.CHK_BalanceTankEnergy = New System.Windows.Forms.CheckBox
        Me.TAB_ReservoirModel = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.CHK_SamePipeElev = New System.Windows.Forms.CheckBox
        Me.LBL_ReferenceElev = New System.Windows.Forms.Label
        Me.FRM_ReservoirData = New System.Windows.Forms.Panel
        Me.TXT_LiquidTemperature = New System.Windows.Forms.TextBox
        Me.CMB_LiquidTemperatureUnits = New CodeBase.AFTComboBox
        Me.TXT_LiquidDensity = New System.Windows.Forms.TextBox
        Me.CMB_LiquidDensityUnits = New CodeBase.AFTComboBox
        Me.LBL_LiquidTemperature = New System.Windows.Forms.Label
        Me.LBL_LiquidDensity = New System.Windows.Forms.Label
        Me.FRM_LiquidSurfaceBasis = New System.Windows.Forms.Panel
        Me.OPT_LiquidSurfaceType_HeightFromBottom = New System.Windows.Forms.RadioButton
        Me.OPT_LiquidSurfaceType_Absolute = New System.Windows.Forms.RadioButton
        Me.FRM_TankArea = New System.Windows.Forms.Panel
        Me.BTN_VariableTankArea = New System.Windows.Forms.Button
        Me.CMB_TankAreaUnits = New CodeBase.AFTComboBox
        Me.LBL_CrossSection = New System.Windows.Forms.Label
        Me.TXT_TankArea = New System.Windows.Forms.TextBox
        Me.OPT_TankArea_Constant = New System.Windows.Forms.RadioButton
        Me.OPT_TankArea_Variable = New System.Windows.Forms.RadioButton
        Me.CHK_UpdateDensity = New System.Windows.Forms.CheckBox
        Me.FRM_PipeLocationBasis = New System.Windows.Forms.Panel
        Me.OPT_DepthType_Depth = New System.Windows.Forms.RadioButton
        Me.OPT_DepthType_Elevation = New System.Windows.Forms.RadioButton
        Me.TXT_TankBottom = New System.Windows.Forms.TextBox
        Me.CMB_TankBottomUnits = New CodeBase.AFTComboBox
        Me.LBL_TankHeight = New System.Windows.Forms.Label
        Me.FRM_Polytropic = New System.Windows.Forms.GroupBox
        Me.TXT_SurfacePressure = New System.Windows.Forms.TextBox
        Me.CMB_MinPressureUnits = New CodeBase.AFTComboBox
        Me.CMB_SurfacePressureUnits = New CodeBase.AFTComboBox
        Me.TXT_MinPressure = New System.Windows.Forms.TextBox
        Me.CHK_MinPressure = New System.Windows.Forms.CheckBox
        Me.CMB_MaxPressureUnits = New CodeBase.AFTComboBox
        Me.TXT_MaxPressure = New System.Windows.Forms.TextBox
        Me.CHK_MaxPressure = New System.Windows.Forms.CheckBox
        Me.TXT_Polytropic = New System.Windows.Forms.TextBox
        Me.LBL_Polytropic = New System.Windows.Forms.Label
        Me.LBL_SurfacePressure = New System.Windows.Forms.Label
        Me.FRM_ReservoirModel = New System.Windows.Forms.GroupBox
        Me.OPT_ReservoirModel_FiniteClosed = New System.Windows.Forms.RadioButton
        Me.OPT_ReservoirModel_FiniteOpen = New System.Windows.Forms.RadioButton
        Me.OPT_ReservoirModel_InfiniteReservoir = New System.Windows.Forms.RadioButton
        Me.FRM_InitialState = New System.Windows.Forms.GroupBox
        Me.CHK_KnownInitial_SurfacePressure = New System.Windows.Forms.CheckBox
        Me.CHK_KnownInitial_LiquidSurfaceLeval = New System.Windows.Forms.CheckBox
        Me.LBL_TankBottom = New System.Windows.Forms.Label
        Me.CHK_BalanceReservoirEnergy = New System.Windows.Forms.CheckBox
        Me.LBL_LiquidElevation = New System.Windows.Forms.Label
        Me.FRM_PipeDepth = New System.Windows.Forms.Panel
        Me.BTN_PipeDetails = New System.Windows.Forms.Button
        Me.TXT_PipeDepth = New System.Windows.Forms.TextBox
        Me.CMB_DepthUnits = New CodeBase.AFTComboBox
        Me.FRM_LiquidElevation = New System.Windows.Forms.Panel
        Me.CMB_LiquidElevationUnits = New CodeBase.AFTComboBox
        Me.TXT_LiquidElevation = New System.Windows.Forms.TextBox
        Me.FRM_TankHeight = New System.Windows.Forms.Panel
        Me.TXT_TankHeight = New System.Windows.Forms.TextBox
        Me.CMB_TankHeightUnits = New CodeBase.AFTComboBox
        Me.IMG_ReservoirDiagram = New System.Windows.Forms.PictureBox
        Me.TAB_PipeDepthAndLossCoefficiencts = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_DepthType = New System.Windows.Forms.GroupBox
        Me.OPT_TableTab_DepthType_Depth = New System.Windows.Forms.RadioButton
        Me.OPT_TableTab_DepthType_Elevation = New System.Windows.Forms.RadioButton
        Me.BTN_DepthDefault = New System.Windows.Forms.Button
        Me.LBL_PipeDepthUnits = New System.Windows.Forms.Label
        Me.CMB_PipeDepthUnits = New CodeBase.AFTComboBox
        Me.FRM_VariableTankDiagram = New System.Windows.Forms.Panel
        Me.LBL_TankDiagramBottom = New System.Windows.Forms.Label
        Me.LBL_TankVolume = New System.Windows.Forms.Label
        Me.LBL_TankLevel = New System.Windows.Forms.Label
        Me.IMG_VariableTankAreaDiagram = New System.Windows.Forms.PictureBox
        Me.FRM_TankGeometry = New System.Windows.Forms.GroupBox
        Me.LBL_TankVolumeUnits = New System.Windows.Forms.Label
        Me.PIC_AreaTableButtonImage = New System.Windows.Forms.PictureBox
        Me.CMB_TankVolumeUnits = New CodeBase.AFTComboBox
        Me.BTN_EditAreaGrid = New System.Windows.Forms.Button
        Me.GRD_TankVolume = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.BTN_MakePipesSame = New System.Windows.Forms.Button
        Me.GRD_PipeData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TAB_Transient = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton
        Me.TAB_TransientData = New C1.Win.C1Command.C1DockingTab
        Me.TAB_TransientData_FirstTransient = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel
        Me.PIC_TransientButtonImage_FirstTransient = New System.Windows.Forms.PictureBox
        Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox
        Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button
        Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.BTN_EditTransGrid_FirstTransient = New System.Windows.Forms.Button
        Me.TAB_TransientData_SecondTransient = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel
        Me.PIC_TransientButtonImage_SecondTransient = New System.Windows.Forms.PictureBox
        Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button
        Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox
        Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.BTN_EditTransGrid_SecondTransient = New System.Windows.Forms.Button
        Me.FRM_Event = New System.Windows.Forms.GroupBox
        Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton
        Me.TAB_Event = New C1.Win.C1Command.C1DockingTab
        Me.TAB_Event_FirstEvent = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel
        Me.CMB_EventOperator_FirstEvent = New CodeBase.AFTComboBox
        Me.CMB_EventSecondObject_FirstEvent = New CodeBase.AFTComboBox
        Me.CMB_EventSecondLocation_FirstEvent = New CodeBase.AFTComboBox
        Me.CMB_EventFirstObject_FirstEvent = New CodeBase.AFTComboBox
        Me.CMB_EventFirstLocation_FirstEvent = New CodeBase.AFTComboBox
        Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox
        Me.CMB_EventValueUnits_FirstEvent = New CodeBase.AFTComboBox
        Me.CMB_EventParameter_FirstEvent = New CodeBase.AFTComboBox
        Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label
        Me.TAB_Event_SecondEvent = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel
        Me.CMB_EventParameter_SecondEvent = New CodeBase.AFTComboBox
        Me.CMB_EventValueUnits_SecondEvent = New CodeBase.AFTComboBox
        Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox
        Me.CMB_EventFirstLocation_SecondEvent = New CodeBase.AFTComboBox
        Me.CMB_EventFirstObject_SecondEvent = New CodeBase.AFTComboBox
        Me.CMB_EventSecondLocation_SecondEvent = New CodeBase.AFTComboBox
        Me.CMB_EventSecondObject_SecondEvent = New CodeBase.AFTComboBox
        Me.CMB_EventOperator_SecondEvent = New CodeBase.AFTComboBox
        Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton
        Me.CMB_TransientModel = New CodeBase.AFTComboBox
        Me.LBL_TransientType = New System.Windows.Forms.Label
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.FRM_Display = New System.Windows.Forms.GroupBox
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
        Me.FRM_Design = New System.Windows.Forms.GroupBox
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.FRM_Icon = New System.Windows.Forms.GroupBox
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button
        Me.CMB_IconSize = New CodeBase.AFTComboBox
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
        Me.IMG_Icon = New System.Windows.Forms.PictureBox
        Me.LBL_IconSize = New System.Windows.Forms.Label
        Me.TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.BTN_DAInvert = New System.Windows.Forms.Button
        Me.BTN_DAAll = New System.Windows.Forms.Button
        Me.BTN_DANone = New System.Windows.Forms.Button
        Me.BTN_DAManager = New System.Windows.Forms.Button
        Me.LST_DesignAlerts = New CodeBase.AFTCheckedListBox
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
        Me.BTN_SetJctCost = New System.Windows.Forms.Button
        Me.LST_CostsInfo = New CodeBase.AFTListBox
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.BTN_ClearText = New System.Windows.Forms.Button
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel
        Me.LST_Undefined = New CodeBase.AFTListBox
        Me.LBL_Undefined = New System.Windows.Forms.Label
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
        Me.CMB_SameAs = New CodeBase.AFTComboBox
        Me.CMB_Name = New CodeBase.AFTComboBox
        Me.CMB_CustomList = New CodeBase.AFTComboBox
        Me.FRM_Elevation.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_TankModel.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_TankConditions.SuspendLayout()
        Me.TAB_ReservoirModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_ReservoirData.SuspendLayout()
        Me.FRM_LiquidSurfaceBasis.SuspendLayout()
        Me.FRM_TankArea.SuspendLayout()
        Me.FRM_PipeLocationBasis.SuspendLayout()
        Me.FRM_Polytropic.SuspendLayout()
        Me.FRM_ReservoirModel.SuspendLayout()
        Me.FRM_InitialState.SuspendLayout()
        Me.FRM_PipeDepth.SuspendLayout()
        Me.FRM_LiquidElevation.SuspendLayout()
        Me.FRM_TankHeight.SuspendLayout()
        CType(Me.IMG_ReservoirDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_PipeDepthAndLossCoefficiencts.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_DepthType.SuspendLayout()
        Me.FRM_VariableTankDiagram.SuspendLayout()
        CType(Me.IMG_VariableTankAreaDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_TankGeometry.SuspendLayout()
        CType(Me.PIC_AreaTableButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TankVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PipeData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_TransientData.SuspendLayout()
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData.SuspendLayout()
        Me.TAB_TransientData_FirstTransient.SuspendLayout()
        Me.FRM_TransientTab_FirstTransient.SuspendLayout()
        CType(Me.PIC_TransientButtonImage_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData_SecondTransient.SuspendLayout()
        Me.FRM_TransientTab_SecondTransient.SuspendLayout()
        CType(Me.PIC_TransientButtonImage_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Event.SuspendLayout()
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Event.SuspendLayout()
        Me.TAB_Event_FirstEvent.SuspendLayout()
        Me.FRM_EventTab_FirstEvent.SuspendLayout()
        Me.TAB_Event_SecondEvent.SuspendLayout()
        Me.FRM_EventTab_SecondEvent.SuspendLayout()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_6.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_7.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Location = New System.Drawing.Point(649, 63)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "&Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(649, 9)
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(649, 36)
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
        Me.BTN_Help.Location = New System.Drawing.Point(649, 90)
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
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(355, 57)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(187, 47)
        Me.FRM_Elevation.TabIndex = 172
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
        Me.CMB_ElevationUnits.TabIndex = 174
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
        Me.TXT_Elevation.TabIndex = 173
        '
        'LBL_ZeroDepthMessage
        '
        Me.LBL_ZeroDepthMessage.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ZeroDepthMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ZeroDepthMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_ZeroDepthMessage.Location = New System.Drawing.Point(353, 28)
        Me.LBL_ZeroDepthMessage.Name = "LBL_ZeroDepthMessage"
        Me.LBL_ZeroDepthMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ZeroDepthMessage.Size = New System.Drawing.Size(205, 29)
        Me.LBL_ZeroDepthMessage.TabIndex = 14
        Me.LBL_ZeroDepthMessage.Text = "Note: All pipes are currently specified as zero depth"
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
        Me.LBL_ReadOnly.TabIndex = 13
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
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
        'LBL_NeededPipes
        '
        Me.LBL_NeededPipes.AutoSize = True
        Me.LBL_NeededPipes.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NeededPipes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_NeededPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NeededPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NeededPipes.Location = New System.Drawing.Point(355, 9)
        Me.LBL_NeededPipes.Name = "LBL_NeededPipes"
        Me.LBL_NeededPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NeededPipes.Size = New System.Drawing.Size(196, 15)
        Me.LBL_NeededPipes.TabIndex = 12
        Me.LBL_NeededPipes.Text = "At least one connecting pipe is needed."
        Me.LBL_NeededPipes.Visible = False
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_TankModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_ReservoirModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_PipeDepthAndLossCoefficiencts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.ShowSingleTab = False
        Me.TAB_Specs.Size = New System.Drawing.Size(726, 409)
        Me.TAB_Specs.TabIndex = 15
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_TankModel
        '
        Me.TAB_TankModel.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TankModel.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_TankModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_TankModel.Name = "TAB_TankModel"
        Me.TAB_TankModel.Size = New System.Drawing.Size(722, 382)
        Me.TAB_TankModel.TabIndex = 1
        Me.TAB_TankModel.Text = "Tank Mode&l"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.CHK_BalanceTankConcentration)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TankConditions)
        Me._FRM_TabFolder_1.Controls.Add(Me.CHK_BalanceTankEnergy)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(722, 382)
        Me._FRM_TabFolder_1.TabIndex = 16
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'CHK_BalanceTankConcentration
        '
        Me.CHK_BalanceTankConcentration.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_BalanceTankConcentration.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_BalanceTankConcentration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_BalanceTankConcentration.Location = New System.Drawing.Point(14, 137)
        Me.CHK_BalanceTankConcentration.Name = "CHK_BalanceTankConcentration"
        Me.CHK_BalanceTankConcentration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_BalanceTankConcentration.Size = New System.Drawing.Size(195, 17)
        Me.CHK_BalanceTankConcentration.TabIndex = 27
        Me.CHK_BalanceTankConcentration.Text = "&Balance Concentration in Tank"
        Me.CHK_BalanceTankConcentration.UseVisualStyleBackColor = False
        Me.CHK_BalanceTankConcentration.Visible = False
        '
        'FRM_TankConditions
        '
        Me.FRM_TankConditions.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TankConditions.Controls.Add(Me.CMB_TankPressureUnits)
        Me.FRM_TankConditions.Controls.Add(Me.TXT_TankPressure)
        Me.FRM_TankConditions.Controls.Add(Me.TXT_TankTemperature)
        Me.FRM_TankConditions.Controls.Add(Me.CMB_TankTemperatureUnits)
        Me.FRM_TankConditions.Controls.Add(Me.CMB_TankFluid)
        Me.FRM_TankConditions.Controls.Add(Me.LBL_TankPressure)
        Me.FRM_TankConditions.Controls.Add(Me.LBL_TankTemperature)
        Me.FRM_TankConditions.Controls.Add(Me.LBL_TankFluid)
        Me.FRM_TankConditions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TankConditions.Location = New System.Drawing.Point(14, 8)
        Me.FRM_TankConditions.Name = "FRM_TankConditions"
        Me.FRM_TankConditions.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TankConditions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TankConditions.Size = New System.Drawing.Size(382, 101)
        Me.FRM_TankConditions.TabIndex = 18
        Me.FRM_TankConditions.TabStop = False
        Me.FRM_TankConditions.Text = "Tank Conditions"
        '
        'CMB_TankPressureUnits
        '
        Me.CMB_TankPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TankPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TankPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TankPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankPressureUnits.IntegralHeight = False
        Me.CMB_TankPressureUnits.Location = New System.Drawing.Point(158, 47)
        Me.CMB_TankPressureUnits.Name = "CMB_TankPressureUnits"
        Me.CMB_TankPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TankPressureUnits.Size = New System.Drawing.Size(105, 21)
        Me.CMB_TankPressureUnits.TabIndex = 23
        '
        'TXT_TankPressure
        '
        Me.TXT_TankPressure.AcceptsReturn = True
        Me.TXT_TankPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_TankPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_TankPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_TankPressure.Location = New System.Drawing.Point(88, 47)
        Me.TXT_TankPressure.MaxLength = 0
        Me.TXT_TankPressure.Name = "TXT_TankPressure"
        Me.TXT_TankPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_TankPressure.Size = New System.Drawing.Size(65, 20)
        Me.TXT_TankPressure.TabIndex = 22
        '
        'TXT_TankTemperature
        '
        Me.TXT_TankTemperature.AcceptsReturn = True
        Me.TXT_TankTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_TankTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_TankTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_TankTemperature.Location = New System.Drawing.Point(88, 70)
        Me.TXT_TankTemperature.MaxLength = 0
        Me.TXT_TankTemperature.Name = "TXT_TankTemperature"
        Me.TXT_TankTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_TankTemperature.Size = New System.Drawing.Size(65, 20)
        Me.TXT_TankTemperature.TabIndex = 21
        '
        'CMB_TankTemperatureUnits
        '
        Me.CMB_TankTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TankTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TankTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TankTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankTemperatureUnits.Location = New System.Drawing.Point(158, 70)
        Me.CMB_TankTemperatureUnits.Name = "CMB_TankTemperatureUnits"
        Me.CMB_TankTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TankTemperatureUnits.Size = New System.Drawing.Size(105, 21)
        Me.CMB_TankTemperatureUnits.TabIndex = 20
        '
        'CMB_TankFluid
        '
        Me.CMB_TankFluid.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TankFluid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TankFluid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TankFluid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankFluid.Location = New System.Drawing.Point(88, 19)
        Me.CMB_TankFluid.Name = "CMB_TankFluid"
        Me.CMB_TankFluid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TankFluid.Size = New System.Drawing.Size(280, 21)
        Me.CMB_TankFluid.Sorted = True
        Me.CMB_TankFluid.TabIndex = 19
        '
        'LBL_TankPressure
        '
        Me.LBL_TankPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TankPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TankPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankPressure.Location = New System.Drawing.Point(16, 50)
        Me.LBL_TankPressure.Name = "LBL_TankPressure"
        Me.LBL_TankPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TankPressure.Size = New System.Drawing.Size(65, 13)
        Me.LBL_TankPressure.TabIndex = 26
        Me.LBL_TankPressure.Text = "Pressu&re:"
        '
        'LBL_TankTemperature
        '
        Me.LBL_TankTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TankTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TankTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankTemperature.Location = New System.Drawing.Point(16, 72)
        Me.LBL_TankTemperature.Name = "LBL_TankTemperature"
        Me.LBL_TankTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TankTemperature.Size = New System.Drawing.Size(73, 13)
        Me.LBL_TankTemperature.TabIndex = 25
        Me.LBL_TankTemperature.Text = "Temperat&ure:"
        '
        'LBL_TankFluid
        '
        Me.LBL_TankFluid.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TankFluid.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TankFluid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankFluid.Location = New System.Drawing.Point(16, 23)
        Me.LBL_TankFluid.Name = "LBL_TankFluid"
        Me.LBL_TankFluid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TankFluid.Size = New System.Drawing.Size(32, 13)
        Me.LBL_TankFluid.TabIndex = 24
        Me.LBL_TankFluid.Text = "&Fluid:"
        '
        'CHK_BalanceTankEnergy
        '
        Me.CHK_BalanceTankEnergy.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_BalanceTankEnergy.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_BalanceTankEnergy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_BalanceTankEnergy.Location = New System.Drawing.Point(14, 115)
        Me.CHK_BalanceTankEnergy.Name = "CHK_BalanceTankEnergy"
        Me.CHK_BalanceTankEnergy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_BalanceTankEnergy.Size = New System.Drawing.Size(177, 17)
        Me.CHK_BalanceTankEnergy.TabIndex = 17
        Me.CHK_BalanceTankEnergy.Text = "Bala&nce Energy in Tank"
        Me.CHK_BalanceTankEnergy.UseVisualStyleBackColor = False
        '
        'TAB_ReservoirModel
        '
        Me.TAB_ReservoirModel.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ReservoirModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_ReservoirModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ReservoirModel.Name = "TAB_ReservoirModel"
        Me.TAB_ReservoirModel.Size = New System.Drawing.Size(722, 382)
        Me.TAB_ReservoirModel.TabIndex = 0
        Me.TAB_ReservoirModel.Text = "Reservoir Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_SamePipeElev)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ReferenceElev)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ReservoirData)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LiquidSurfaceBasis)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_TankArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_UpdateDensity)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PipeLocationBasis)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_TankBottom)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_TankBottomUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_TankHeight)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Polytropic)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ReservoirModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_InitialState)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_TankBottom)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_BalanceReservoirEnergy)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_LiquidElevation)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PipeDepth)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LiquidElevation)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_TankHeight)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_ReservoirDiagram)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(722, 382)
        Me._FRM_TabFolder_0.TabIndex = 120
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'CHK_SamePipeElev
        '
        Me.CHK_SamePipeElev.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SamePipeElev.Checked = True
        Me.CHK_SamePipeElev.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_SamePipeElev.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SamePipeElev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SamePipeElev.Location = New System.Drawing.Point(492, 275)
        Me.CHK_SamePipeElev.Name = "CHK_SamePipeElev"
        Me.CHK_SamePipeElev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SamePipeElev.Size = New System.Drawing.Size(173, 19)
        Me.CHK_SamePipeElev.TabIndex = 178
        Me.CHK_SamePipeElev.Text = "Same Elevation for All Pipes"
        Me.CHK_SamePipeElev.UseVisualStyleBackColor = False
        '
        'LBL_ReferenceElev
        '
        Me.LBL_ReferenceElev.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ReferenceElev.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReferenceElev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ReferenceElev.Location = New System.Drawing.Point(476, 370)
        Me.LBL_ReferenceElev.Name = "LBL_ReferenceElev"
        Me.LBL_ReferenceElev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReferenceElev.Size = New System.Drawing.Size(70, 14)
        Me.LBL_ReferenceElev.TabIndex = 177
        Me.LBL_ReferenceElev.Text = "Reference"
        '
        'FRM_ReservoirData
        '
        Me.FRM_ReservoirData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ReservoirData.Controls.Add(Me.TXT_LiquidTemperature)
        Me.FRM_ReservoirData.Controls.Add(Me.CMB_LiquidTemperatureUnits)
        Me.FRM_ReservoirData.Controls.Add(Me.TXT_LiquidDensity)
        Me.FRM_ReservoirData.Controls.Add(Me.CMB_LiquidDensityUnits)
        Me.FRM_ReservoirData.Controls.Add(Me.LBL_LiquidTemperature)
        Me.FRM_ReservoirData.Controls.Add(Me.LBL_LiquidDensity)
        Me.FRM_ReservoirData.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_ReservoirData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ReservoirData.Location = New System.Drawing.Point(0, 266)
        Me.FRM_ReservoirData.Name = "FRM_ReservoirData"
        Me.FRM_ReservoirData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ReservoirData.Size = New System.Drawing.Size(149, 85)
        Me.FRM_ReservoirData.TabIndex = 149
        Me.FRM_ReservoirData.Text = "Frame1"
        '
        'TXT_LiquidTemperature
        '
        Me.TXT_LiquidTemperature.AcceptsReturn = True
        Me.TXT_LiquidTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LiquidTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LiquidTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LiquidTemperature.Location = New System.Drawing.Point(5, 17)
        Me.TXT_LiquidTemperature.MaxLength = 0
        Me.TXT_LiquidTemperature.Name = "TXT_LiquidTemperature"
        Me.TXT_LiquidTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LiquidTemperature.Size = New System.Drawing.Size(61, 20)
        Me.TXT_LiquidTemperature.TabIndex = 154
        '
        'CMB_LiquidTemperatureUnits
        '
        Me.CMB_LiquidTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LiquidTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LiquidTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LiquidTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LiquidTemperatureUnits.Location = New System.Drawing.Point(71, 16)
        Me.CMB_LiquidTemperatureUnits.Name = "CMB_LiquidTemperatureUnits"
        Me.CMB_LiquidTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LiquidTemperatureUnits.Size = New System.Drawing.Size(75, 21)
        Me.CMB_LiquidTemperatureUnits.TabIndex = 153
        '
        'TXT_LiquidDensity
        '
        Me.TXT_LiquidDensity.AcceptsReturn = True
        Me.TXT_LiquidDensity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_LiquidDensity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_LiquidDensity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LiquidDensity.Location = New System.Drawing.Point(5, 57)
        Me.TXT_LiquidDensity.MaxLength = 0
        Me.TXT_LiquidDensity.Name = "TXT_LiquidDensity"
        Me.TXT_LiquidDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_LiquidDensity.Size = New System.Drawing.Size(61, 20)
        Me.TXT_LiquidDensity.TabIndex = 152
        '
        'CMB_LiquidDensityUnits
        '
        Me.CMB_LiquidDensityUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LiquidDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LiquidDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LiquidDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LiquidDensityUnits.Location = New System.Drawing.Point(71, 56)
        Me.CMB_LiquidDensityUnits.Name = "CMB_LiquidDensityUnits"
        Me.CMB_LiquidDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LiquidDensityUnits.Size = New System.Drawing.Size(75, 21)
        Me.CMB_LiquidDensityUnits.TabIndex = 151
        '
        'LBL_LiquidTemperature
        '
        Me.LBL_LiquidTemperature.BackColor = System.Drawing.Color.Transparent
        Me.LBL_LiquidTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LiquidTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LiquidTemperature.Location = New System.Drawing.Point(2, 2)
        Me.LBL_LiquidTemperature.Name = "LBL_LiquidTemperature"
        Me.LBL_LiquidTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LiquidTemperature.Size = New System.Drawing.Size(115, 13)
        Me.LBL_LiquidTemperature.TabIndex = 160
        Me.LBL_LiquidTemperature.Text = "Liquid Tempe&rature:"
        '
        'LBL_LiquidDensity
        '
        Me.LBL_LiquidDensity.BackColor = System.Drawing.Color.Transparent
        Me.LBL_LiquidDensity.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LiquidDensity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LiquidDensity.Location = New System.Drawing.Point(2, 42)
        Me.LBL_LiquidDensity.Name = "LBL_LiquidDensity"
        Me.LBL_LiquidDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LiquidDensity.Size = New System.Drawing.Size(115, 15)
        Me.LBL_LiquidDensity.TabIndex = 159
        Me.LBL_LiquidDensity.Text = "Liquid &Density:"
        '
        'FRM_LiquidSurfaceBasis
        '
        Me.FRM_LiquidSurfaceBasis.Controls.Add(Me.OPT_LiquidSurfaceType_HeightFromBottom)
        Me.FRM_LiquidSurfaceBasis.Controls.Add(Me.OPT_LiquidSurfaceType_Absolute)
        Me.FRM_LiquidSurfaceBasis.Location = New System.Drawing.Point(3, 212)
        Me.FRM_LiquidSurfaceBasis.Name = "FRM_LiquidSurfaceBasis"
        Me.FRM_LiquidSurfaceBasis.Size = New System.Drawing.Size(186, 28)
        Me.FRM_LiquidSurfaceBasis.TabIndex = 170
        '
        'OPT_LiquidSurfaceType_HeightFromBottom
        '
        Me.OPT_LiquidSurfaceType_HeightFromBottom.AutoSize = True
        Me.OPT_LiquidSurfaceType_HeightFromBottom.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LiquidSurfaceType_HeightFromBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Location = New System.Drawing.Point(74, 3)
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Name = "OPT_LiquidSurfaceType_HeightFromBottom"
        Me.OPT_LiquidSurfaceType_HeightFromBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Size = New System.Drawing.Size(115, 17)
        Me.OPT_LiquidSurfaceType_HeightFromBottom.TabIndex = 147
        Me.OPT_LiquidSurfaceType_HeightFromBottom.TabStop = True
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Tag = "1"
        Me.OPT_LiquidSurfaceType_HeightFromBottom.Text = "Height from Bottom"
        Me.OPT_LiquidSurfaceType_HeightFromBottom.UseVisualStyleBackColor = False
        '
        'OPT_LiquidSurfaceType_Absolute
        '
        Me.OPT_LiquidSurfaceType_Absolute.AutoSize = True
        Me.OPT_LiquidSurfaceType_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LiquidSurfaceType_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LiquidSurfaceType_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LiquidSurfaceType_Absolute.Location = New System.Drawing.Point(5, 3)
        Me.OPT_LiquidSurfaceType_Absolute.Name = "OPT_LiquidSurfaceType_Absolute"
        Me.OPT_LiquidSurfaceType_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LiquidSurfaceType_Absolute.Size = New System.Drawing.Size(69, 17)
        Me.OPT_LiquidSurfaceType_Absolute.TabIndex = 148
        Me.OPT_LiquidSurfaceType_Absolute.TabStop = True
        Me.OPT_LiquidSurfaceType_Absolute.Tag = "0"
        Me.OPT_LiquidSurfaceType_Absolute.Text = "Elevation"
        Me.OPT_LiquidSurfaceType_Absolute.UseVisualStyleBackColor = False
        '
        'FRM_TankArea
        '
        Me.FRM_TankArea.Controls.Add(Me.BTN_VariableTankArea)
        Me.FRM_TankArea.Controls.Add(Me.CMB_TankAreaUnits)
        Me.FRM_TankArea.Controls.Add(Me.LBL_CrossSection)
        Me.FRM_TankArea.Controls.Add(Me.TXT_TankArea)
        Me.FRM_TankArea.Controls.Add(Me.OPT_TankArea_Constant)
        Me.FRM_TankArea.Controls.Add(Me.OPT_TankArea_Variable)
        Me.FRM_TankArea.Location = New System.Drawing.Point(2, 92)
        Me.FRM_TankArea.Name = "FRM_TankArea"
        Me.FRM_TankArea.Size = New System.Drawing.Size(154, 69)
        Me.FRM_TankArea.TabIndex = 172
        '
        'BTN_VariableTankArea
        '
        Me.BTN_VariableTankArea.Location = New System.Drawing.Point(2, 44)
        Me.BTN_VariableTankArea.Name = "BTN_VariableTankArea"
        Me.BTN_VariableTankArea.Size = New System.Drawing.Size(148, 22)
        Me.BTN_VariableTankArea.TabIndex = 173
        Me.BTN_VariableTankArea.Text = "Tank Geometry Details..."
        Me.BTN_VariableTankArea.UseVisualStyleBackColor = True
        '
        'CMB_TankAreaUnits
        '
        Me.CMB_TankAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TankAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
#End Region
End Class
