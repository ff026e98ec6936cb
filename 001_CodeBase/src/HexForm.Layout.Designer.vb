Partial Class HexForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HexForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(Me.components)
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox
        Me.TXT_Elevation = New System.Windows.Forms.TextBox
        Me.CMB_ElevationUnits = New CodeBase.AFTComboBox
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox
        Me.LBL_ElevationIn = New System.Windows.Forms.Label
        Me.LBL_ElevationOut = New System.Windows.Forms.Label
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label
        Me.CMB_SameAs = New CodeBase.AFTComboBox
        Me.BTN_Jump = New System.Windows.Forms.Button
        Me.CMB_Name = New CodeBase.AFTComboBox
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox
        Me.CMB_CustomList = New CodeBase.AFTComboBox
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab
        Me.TAB_LossModel = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox
        Me.TAB_Curve = New C1.Win.C1Command.C1DockingTab
        Me.TAB_Curve_ParametersAndConstants = New C1.Win.C1Command.C1DockingTabPage
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.IMG_Equation = New System.Windows.Forms.PictureBox
        Me.TAB_Curve_LossMultipliers = New C1.Win.C1Command.C1DockingTabPage
        Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label
        Me.LBL_OptionalColor = New System.Windows.Forms.Label
        Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox
        Me.CMB_MultiplierDiameterUnits = New CodeBase.AFTComboBox
        Me.TXT_Check = New System.Windows.Forms.TextBox
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button
        Me.BTN_GetNominalID = New System.Windows.Forms.Button
        Me.BTN_EditLossGrid = New System.Windows.Forms.Button
        Me.TAB_Curve_Graph = New C1.Win.C1Command.C1DockingTabPage
        Me.BTN_UpdateGraph = New System.Windows.Forms.Button
        Me.GRA_Curve = New C1.Win.C1Chart.C1Chart
        Me.TXT_MaxAxisValue = New System.Windows.Forms.TextBox
        Me.LBL_MaxAxis = New System.Windows.Forms.Label
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox
        Me.CMB_BaseAreaType = New CodeBase.AFTComboBox
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox
        Me.CMB_UserBaseAreaUnits = New CodeBase.AFTComboBox
        Me.FRM_TubeMaterial = New System.Windows.Forms.GroupBox
        Me.LBL_NumPasses = New System.Windows.Forms.Label
        Me.CMB_Material = New CodeBase.AFTComboBox
        Me.CMB_Size = New CodeBase.AFTComboBox
        Me.CMB_Type = New CodeBase.AFTComboBox
        Me.TXT_InnerDiameter = New System.Windows.Forms.TextBox
        Me.CMB_InnerDiameterUnits = New CodeBase.AFTComboBox
        Me.TXT_Length = New System.Windows.Forms.TextBox
        Me.CMB_LengthUnits = New CodeBase.AFTComboBox
        Me.TXT_NumTubes = New System.Windows.Forms.TextBox
        Me.TXT_NumPasses = New System.Windows.Forms.TextBox
        Me.TXT_PctBlocked = New System.Windows.Forms.TextBox
        Me.TXT_ScaleFactor = New System.Windows.Forms.TextBox
        Me.TXT_AddLoss = New System.Windows.Forms.TextBox
        Me.LBL_Size = New System.Windows.Forms.Label
        Me.LBL_Type = New System.Windows.Forms.Label
        Me.LBL_InnerDiameter = New System.Windows.Forms.Label
        Me.LBL_Material = New System.Windows.Forms.Label
        Me.LBL_Length = New System.Windows.Forms.Label
        Me.LBL_NumTubes = New System.Windows.Forms.Label
        Me.LBL_NumBlocked = New System.Windows.Forms.Label
        Me.LBL_ScaleFactor = New System.Windows.Forms.Label
        Me.LBL_ScalePercent = New System.Windows.Forms.Label
        Me.LBL_AddLoss = New System.Windows.Forms.Label
        Me.LBL_PerPass = New System.Windows.Forms.Label
        Me.LBL_Percent = New System.Windows.Forms.Label
        Me.FRM_LossModel = New System.Windows.Forms.GroupBox
        Me.BTN_Constants = New System.Windows.Forms.Button
        Me.OPT_Loss_KConstant = New System.Windows.Forms.RadioButton
        Me.OPT_Loss_ResistanceCurve = New System.Windows.Forms.RadioButton
        Me.OPT_Loss_TubeConfiguration = New System.Windows.Forms.RadioButton
        Me.TXT_Loss = New System.Windows.Forms.TextBox
        Me.LBL_Loss = New System.Windows.Forms.Label
        Me.FRM_Friction = New System.Windows.Forms.GroupBox
        Me.FRM_FrictionDatabase = New System.Windows.Forms.GroupBox
        Me.OPT_FrictionDatabase_Unspecified = New System.Windows.Forms.RadioButton
        Me.CMB_FrictionDatabase = New CodeBase.AFTComboBox
        Me.OPT_FrictionDatabase_Database = New System.Windows.Forms.RadioButton
        Me.CMB_FrictionType = New CodeBase.AFTComboBox
        Me.TXT_Friction = New System.Windows.Forms.TextBox
        Me.CMB_FrictionUnits = New CodeBase.AFTComboBox
        Me.BTN_LoadDefaultFrictionDataSet = New System.Windows.Forms.Button
        Me.TAB_ThermalData = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_HeatTransfer = New System.Windows.Forms.Panel
        Me.CHK_HeatTransferSecondary = New System.Windows.Forms.CheckBox
        Me.TAB_HeatRateCurve = New C1.Win.C1Command.C1DockingTab
        Me.TAB_HeatRateCurve_Graph = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_HeatRateCurve = New C1.Win.C1Chart.C1Chart
        Me.BTN_HeatRateUpdateGraph = New System.Windows.Forms.Button
        Me.TXT_HeatRateMaxAxisValue = New System.Windows.Forms.TextBox
        Me.LBL_HeatRateMaxAxis = New System.Windows.Forms.Label
        Me.TAB_HeatRateCurve_ParametersAndConstants = New C1.Win.C1Command.C1DockingTabPage
        Me.IMG_HeatRateEquation = New System.Windows.Forms.PictureBox
        Me.GRD_HeatRateConstants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.BTN_HeatRateConstants = New System.Windows.Forms.Button
        Me.CMB_HeatTransferSecondary = New CodeBase.AFTComboBox
        Me.TXT_Thermal_FlowRate = New System.Windows.Forms.TextBox
        Me.CMB_ThermalUnits_FlowRate = New CodeBase.AFTComboBox
        Me.TXT_Thermal_SpecificHeat = New System.Windows.Forms.TextBox
        Me.CMB_ThermalUnits_SpecificHeat = New CodeBase.AFTComboBox
        Me.TXT_Thermal_InletTemperature = New System.Windows.Forms.TextBox
        Me.CMB_ThermalUnits_InletTemperature = New CodeBase.AFTComboBox
        Me.TXT_Thermal_ControlledOutletTemperature = New System.Windows.Forms.TextBox
        Me.CMB_ThermalUnits_ControlledOutletTemperature = New CodeBase.AFTComboBox
        Me.CMB_ThermalUnits_OverallHeatTransfer = New CodeBase.AFTComboBox
        Me.TXT_Thermal_OverallHeatTransfer = New System.Windows.Forms.TextBox
        Me.CMB_ThermalUnits_HeatTransferArea = New CodeBase.AFTComboBox
        Me.TXT_Thermal_HeatTransferArea = New System.Windows.Forms.TextBox
        Me.CMB_ThermalUnits_HeatFlowIn = New CodeBase.AFTComboBox
        Me.TXT_Thermal_HeatFlowIn = New System.Windows.Forms.TextBox
        Me.CMB_HeatExchangerType = New CodeBase.AFTComboBox
        Me.LBL_Secondary = New System.Windows.Forms.Label
        Me.LBL_SecondFlowRate = New System.Windows.Forms.Label
        Me.LBL_SecondSpecificHeat = New System.Windows.Forms.Label
        Me.LBL_SecondInletTemp = New System.Windows.Forms.Label
        Me.LBL_SecondArea = New System.Windows.Forms.Label
        Me.LBL_SecondConvCoefficient = New System.Windows.Forms.Label
        Me.LBL_HeatRate = New System.Windows.Forms.Label
        Me.LBL_ControlTemp = New System.Windows.Forms.Label
        Me.LBL_ThermalModel = New System.Windows.Forms.Label
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_Display = New System.Windows.Forms.GroupBox
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
        Me.CMB_InitialPressureUnits = New CodeBase.AFTComboBox
        Me.CMB_InitialTemperatureUnits = New CodeBase.AFTComboBox
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton
        Me.LBL_InitialPressure = New System.Windows.Forms.Label
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label
        Me.FRM_Design = New System.Windows.Forms.GroupBox
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
        Me.TXT_DesignFactorHeatTransfer = New System.Windows.Forms.TextBox
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label
        Me.LBL_DesignFactorHeatTransfer = New System.Windows.Forms.Label
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
        Me.OPT_SpecialCondition_NoHeatTransfer = New System.Windows.Forms.RadioButton
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        Me.FRM_Icon = New System.Windows.Forms.GroupBox
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
        Me.CMB_IconSize = New CodeBase.AFTComboBox
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button
        Me.LBL_IconSize = New System.Windows.Forms.Label
        Me.IMG_Icon = New System.Windows.Forms.PictureBox
        Me.TAB_DesignAlerts = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.BTN_DAInvert = New System.Windows.Forms.Button
        Me.BTN_DAAll = New System.Windows.Forms.Button
        Me.BTN_DANone = New System.Windows.Forms.Button
        Me.BTN_DAManager = New System.Windows.Forms.Button
        Me.LST_DesignAlerts = New CodeBase.AFTCheckedListBox
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.LST_CostsInfo = New CodeBase.AFTListBox
        Me.BTN_SetJctCost = New System.Windows.Forms.Button
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.BTN_ClearText = New System.Windows.Forms.Button
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
        Me.LST_Undefined = New CodeBase.AFTListBox
        Me.LBL_Undefined = New System.Windows.Forms.Label
        Me.vsFlexGrid1 = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.LBL_JctNumber = New System.Windows.Forms.Label
        Me.LBL_SameAs = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_CustomList = New System.Windows.Forms.Label
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_LossModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve.SuspendLayout()
        Me.TAB_Curve_ParametersAndConstants.SuspendLayout()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_LossMultipliers.SuspendLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_Graph.SuspendLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_TubeMaterial.SuspendLayout()
        Me.FRM_LossModel.SuspendLayout()
        Me.FRM_Friction.SuspendLayout()
        Me.FRM_FrictionDatabase.SuspendLayout()
        Me.TAB_ThermalData.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_HeatTransfer.SuspendLayout()
        CType(Me.TAB_HeatRateCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_HeatRateCurve.SuspendLayout()
        Me.TAB_HeatRateCurve_Graph.SuspendLayout()
        CType(Me.GRA_HeatRateCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_HeatRateCurve_ParametersAndConstants.SuspendLayout()
        CType(Me.IMG_HeatRateEquation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_HeatRateConstants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        CType(Me.vsFlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'TIM_ButtonFlash
        '
        Me.TIM_ButtonFlash.Interval = 250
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
        Me.FRM_Elevation.Location = New System.Drawing.Point(353, 50)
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
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(203, 45)
        Me.FRM_Pipes.TabIndex = 141
        Me.FRM_Pipes.TabStop = False
        '
        'LBL_ConnectedPipe_Downstream
        '
        Me.LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(149, 29)
        Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
        Me.LBL_ConnectedPipe_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Downstream.TabIndex = 145
        Me.LBL_ConnectedPipe_Downstream.Text = "2"
        Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 143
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
        Me.LBL_DownstreamPipe.TabIndex = 144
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
        Me.LBL_UpstreamPipe.TabIndex = 142
        Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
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
        Me.BTN_Jump.Location = New System.Drawing.Point(700, 65)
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
        Me.CMB_Name.Location = New System.Drawing.Point(128, 35)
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
        Me.BTN_OK.Location = New System.Drawing.Point(700, 11)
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(700, 38)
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
        Me.BTN_Help.Location = New System.Drawing.Point(700, 92)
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
        Me.TAB_Specs.Controls.Add(Me.TAB_LossModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_ThermalData)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 2
        Me.TAB_Specs.Size = New System.Drawing.Size(775, 318)
        Me.TAB_Specs.TabIndex = 19
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = C1.Win.C1Command.VisualStyle.VS2012Light
        '
        'TAB_LossModel
        '
        Me.TAB_LossModel.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_LossModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_LossModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_LossModel.Name = "TAB_LossModel"
        Me.TAB_LossModel.Size = New System.Drawing.Size(771, 291)
        Me.TAB_LossModel.TabIndex = 0
        Me.TAB_LossModel.Text = "&Loss Model"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_BaseArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.TAB_Curve)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_BaseAreaType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_TubeMaterial)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Friction)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(771, 291)
        Me._FRM_TabFolder_0.TabIndex = 20
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'TXT_BaseArea
        '
        Me.TXT_BaseArea.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_BaseArea.HideSelection = False
        Me.TXT_BaseArea.Location = New System.Drawing.Point(192, 142)
        Me.TXT_BaseArea.MaxLength = 0
        Me.TXT_BaseArea.Multiline = True
        Me.TXT_BaseArea.Name = "TXT_BaseArea"
        Me.TXT_BaseArea.ReadOnly = True
        Me.TXT_BaseArea.Size = New System.Drawing.Size(205, 33)
        Me.TXT_BaseArea.TabIndex = 151
        Me.TXT_BaseArea.Text = "Base Area: Upstream pipe not specified"
        '
        'TAB_Curve
        '
        Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_ParametersAndConstants)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_LossMultipliers)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_Graph)
        Me.TAB_Curve.Location = New System.Drawing.Point(406, 7)
        Me.TAB_Curve.Name = "TAB_Curve"
        Me.TAB_Curve.Size = New System.Drawing.Size(356, 250)
        Me.TAB_Curve.TabIndex = 31
        Me.TAB_Curve.TabsSpacing = 0
        Me.TAB_Curve.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.TAB_Curve.VisualStyle = C1.Win.C1Command.VisualStyle.VS2012Light
        Me.TAB_Curve.VisualStyleBase = C1.Win.C1Command.VisualStyle.VS2012Light
        '
        'TAB_Curve_ParametersAndConstants
        '
        Me.TAB_Curve_ParametersAndConstants.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.GRD_Constants)
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.IMG_Equation)
        Me.TAB_Curve_ParametersAndConstants.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_ParametersAndConstants.Name = "TAB_Curve_ParametersAndConstants"
        Me.TAB_Curve_ParametersAndConstants.Size = New System.Drawing.Size(352, 223)
        Me.TAB_Curve_ParametersAndConstants.TabIndex = 2
        Me.TAB_Curve_ParametersAndConstants.Text = "Parameter&s and Constants"
        '
        'GRD_Constants
        '
        Me.GRD_Constants.Cols = 2
        Me.GRD_Constants.ColumnInfo = "2,1,0,0,0,95,Columns:"
        Me.GRD_Constants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Constants.ExtendLastCol = True
        Me.GRD_Constants.FixedRows = 0
        Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Constants.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Constants.Location = New System.Drawing.Point(14, 46)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.AlwaysFixedOnly
        Me.GRD_Constants.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Constants.Size = New System.Drawing.Size(264, 165)
        Me.GRD_Constants.TabIndex = 66
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(14, 9)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(162, 23)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 67
        Me.IMG_Equation.TabStop = False
        '
        'TAB_Curve_LossMultipliers
        '
        Me.TAB_Curve_LossMultipliers.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.LBL_MultiplierDiameterUnits)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.LBL_OptionalColor)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.GRD_LossMultiplier)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.PIC_ButtonImage)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.CMB_MultiplierDiameterUnits)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.TXT_Check)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_ScaleMultiplier)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_GetNominalID)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_EditLossGrid)
        Me.TAB_Curve_LossMultipliers.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_LossMultipliers.Name = "TAB_Curve_LossMultipliers"
        Me.TAB_Curve_LossMultipliers.Size = New System.Drawing.Size(352, 223)
        Me.TAB_Curve_LossMultipliers.TabIndex = 0
        Me.TAB_Curve_LossMultipliers.Text = "Loss M&ultipliers"
        '
        'LBL_MultiplierDiameterUnits
        '
        Me.LBL_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MultiplierDiameterUnits.Location = New System.Drawing.Point(9, 160)
        Me.LBL_MultiplierDiameterUnits.Name = "LBL_MultiplierDiameterUnits"
        Me.LBL_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MultiplierDiameterUnits.Size = New System.Drawing.Size(79, 15)
        Me.LBL_MultiplierDiameterUnits.TabIndex = 60
        Me.LBL_MultiplierDiameterUnits.Text = "Diameter Units:"
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(238, 156)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OptionalColor.TabIndex = 61
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GRD_LossMultiplier
        '
        Me.GRD_LossMultiplier.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_LossMultiplier.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_LossMultiplier.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_LossMultiplier.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_LossMultiplier.Location = New System.Drawing.Point(11, 8)
        Me.GRD_LossMultiplier.Name = "GRD_LossMultiplier"
        Me.GRD_LossMultiplier.NodeClosedPicture = Nothing
        Me.GRD_LossMultiplier.NodeOpenPicture = Nothing
        Me.GRD_LossMultiplier.OutlineCol = -1
        Me.GRD_LossMultiplier.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_LossMultiplier.Size = New System.Drawing.Size(248, 137)
        Me.GRD_LossMultiplier.TabIndex = 57
        Me.GRD_LossMultiplier.TreeColor = System.Drawing.Color.DarkGray
        '
        'PIC_ButtonImage
        '
        Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(324, 16)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(15, 8)
        Me.PIC_ButtonImage.TabIndex = 147
        Me.PIC_ButtonImage.TabStop = False
        '
        'CMB_MultiplierDiameterUnits
        '
        Me.CMB_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MultiplierDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MultiplierDiameterUnits.Location = New System.Drawing.Point(94, 157)
        Me.CMB_MultiplierDiameterUnits.Name = "CMB_MultiplierDiameterUnits"
        Me.CMB_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MultiplierDiameterUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_MultiplierDiameterUnits.TabIndex = 46
        '
        'TXT_Check
        '
        Me.TXT_Check.AcceptsReturn = True
        Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Check.Location = New System.Drawing.Point(300, 58)
        Me.TXT_Check.MaxLength = 0
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Check.Size = New System.Drawing.Size(49, 20)
        Me.TXT_Check.TabIndex = 59
        Me.TXT_Check.Visible = False
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ScaleMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ScaleMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(146, 191)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(126, 21)
        Me.BTN_ScaleMultiplier.TabIndex = 50
        Me.BTN_ScaleMultiplier.Text = "Calculate Multipliers"
        Me.BTN_ScaleMultiplier.UseVisualStyleBackColor = False
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GetNominalID.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GetNominalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(12, 191)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(129, 21)
        Me.BTN_GetNominalID.TabIndex = 49
        Me.BTN_GetNominalID.Text = "Get Nominal D&iameter..."
        Me.BTN_GetNominalID.UseVisualStyleBackColor = False
        '
        'BTN_EditLossGrid
        '
        Me.BTN_EditLossGrid.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditLossGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditLossGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditLossGrid.Location = New System.Drawing.Point(265, 8)
        Me.BTN_EditLossGrid.Name = "BTN_EditLossGrid"
        Me.BTN_EditLossGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditLossGrid.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditLossGrid.TabIndex = 58
        Me.BTN_EditLossGrid.Text = "Edit Table      "
        Me.BTN_EditLossGrid.UseVisualStyleBackColor = False
        '
        'TAB_Curve_Graph
        '
        Me.TAB_Curve_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_Graph.Controls.Add(Me.BTN_UpdateGraph)
        Me.TAB_Curve_Graph.Controls.Add(Me.GRA_Curve)
        Me.TAB_Curve_Graph.Controls.Add(Me.TXT_MaxAxisValue)
        Me.TAB_Curve_Graph.Controls.Add(Me.LBL_MaxAxis)
        Me.TAB_Curve_Graph.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_Graph.Name = "TAB_Curve_Graph"
        Me.TAB_Curve_Graph.Size = New System.Drawing.Size(352, 223)
        Me.TAB_Curve_Graph.TabIndex = 1
        Me.TAB_Curve_Graph.Text = "&Graph"
        '
        'BTN_UpdateGraph
        '
        Me.BTN_UpdateGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph.Location = New System.Drawing.Point(197, 5)
        Me.BTN_UpdateGraph.Name = "BTN_UpdateGraph"
        Me.BTN_UpdateGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph.Size = New System.Drawing.Size(110, 21)
        Me.BTN_UpdateGraph.TabIndex = 64
        Me.BTN_UpdateGraph.Text = "&Update Graph"
        Me.BTN_UpdateGraph.UseVisualStyleBackColor = False
        '
        'GRA_Curve
        '
        Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRA_Curve.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve.Location = New System.Drawing.Point(6, 32)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.PropBag = resources.GetString("GRA_Curve.PropBag")
        Me.GRA_Curve.Size = New System.Drawing.Size(340, 181)
        Me.GRA_Curve.TabIndex = 65
        '
        'TXT_MaxAxisValue
        '
        Me.TXT_MaxAxisValue.AcceptsReturn = True
        Me.TXT_MaxAxisValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue.Location = New System.Drawing.Point(128, 6)
        Me.TXT_MaxAxisValue.MaxLength = 0
        Me.TXT_MaxAxisValue.Name = "TXT_MaxAxisValue"
        Me.TXT_MaxAxisValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue.Size = New System.Drawing.Size(61, 20)
        Me.TXT_MaxAxisValue.TabIndex = 63
        '
        'LBL_MaxAxis
        '
        Me.LBL_MaxAxis.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxAxis.Location = New System.Drawing.Point(21, 7)
        Me.LBL_MaxAxis.Name = "LBL_MaxAxis"
        Me.LBL_MaxAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxAxis.Size = New System.Drawing.Size(101, 13)
        Me.LBL_MaxAxis.TabIndex = 62
        Me.LBL_MaxAxis.Text = "Max &X-Axis Value:"
        Me.LBL_MaxAxis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FRM_BaseAreaType
        '
        Me.FRM_BaseAreaType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_BaseAreaType)
        Me.FRM_BaseAreaType.Controls.Add(Me.TXT_UserBaseArea)
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_UserBaseAreaUnits)
        Me.FRM_BaseAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BaseAreaType.Location = New System.Drawing.Point(17, 135)
        Me.FRM_BaseAreaType.Name = "FRM_BaseAreaType"
        Me.FRM_BaseAreaType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BaseAreaType.Size = New System.Drawing.Size(169, 69)
        Me.FRM_BaseAreaType.TabIndex = 30
        Me.FRM_BaseAreaType.TabStop = False
        Me.FRM_BaseAreaType.Text = "Basis Area for Loss Model"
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
        Me.CMB_BaseAreaType.TabIndex = 32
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
        Me.TXT_UserBaseArea.TabIndex = 33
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
        Me.CMB_UserBaseAreaUnits.TabIndex = 34
        '
        'FRM_TubeMaterial
        '
        Me.FRM_TubeMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_NumPasses)
        Me.FRM_TubeMaterial.Controls.Add(Me.CMB_Material)
        Me.FRM_TubeMaterial.Controls.Add(Me.CMB_Size)
        Me.FRM_TubeMaterial.Controls.Add(Me.CMB_Type)
        Me.FRM_TubeMaterial.Controls.Add(Me.TXT_InnerDiameter)
        Me.FRM_TubeMaterial.Controls.Add(Me.CMB_InnerDiameterUnits)
        Me.FRM_TubeMaterial.Controls.Add(Me.TXT_Length)
        Me.FRM_TubeMaterial.Controls.Add(Me.CMB_LengthUnits)
        Me.FRM_TubeMaterial.Controls.Add(Me.TXT_NumTubes)
        Me.FRM_TubeMaterial.Controls.Add(Me.TXT_NumPasses)
        Me.FRM_TubeMaterial.Controls.Add(Me.TXT_PctBlocked)
        Me.FRM_TubeMaterial.Controls.Add(Me.TXT_ScaleFactor)
        Me.FRM_TubeMaterial.Controls.Add(Me.TXT_AddLoss)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_Size)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_Type)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_InnerDiameter)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_Material)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_Length)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_NumTubes)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_NumBlocked)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_ScaleFactor)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_ScalePercent)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_AddLoss)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_PerPass)
        Me.FRM_TubeMaterial.Controls.Add(Me.LBL_Percent)
        Me.FRM_TubeMaterial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TubeMaterial.Location = New System.Drawing.Point(248, 47)
        Me.FRM_TubeMaterial.Name = "FRM_TubeMaterial"
        Me.FRM_TubeMaterial.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TubeMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TubeMaterial.Size = New System.Drawing.Size(558, 157)
        Me.FRM_TubeMaterial.TabIndex = 150
        Me.FRM_TubeMaterial.TabStop = False
        Me.FRM_TubeMaterial.Text = "Exchanger Tubes"
        '
        'LBL_NumPasses
        '
        Me.LBL_NumPasses.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumPasses.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumPasses.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumPasses.Location = New System.Drawing.Point(268, 73)
        Me.LBL_NumPasses.Name = "LBL_NumPasses"
        Me.LBL_NumPasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumPasses.Size = New System.Drawing.Size(97, 15)
        Me.LBL_NumPasses.TabIndex = 157
        Me.LBL_NumPasses.Text = "Number of Passes:"
        '
        'CMB_Material
        '
        Me.CMB_Material.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Material.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Material.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Material.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Material.Location = New System.Drawing.Point(76, 21)
        Me.CMB_Material.Name = "CMB_Material"
        Me.CMB_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Material.Size = New System.Drawing.Size(177, 21)
        Me.CMB_Material.Sorted = True
        Me.CMB_Material.TabIndex = 35
        '
        'CMB_Size
        '
        Me.CMB_Size.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Size.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Size.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Size.Enabled = False
        Me.CMB_Size.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Size.Location = New System.Drawing.Point(76, 46)
        Me.CMB_Size.Name = "CMB_Size"
        Me.CMB_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Size.Size = New System.Drawing.Size(177, 21)
        Me.CMB_Size.TabIndex = 37
        '
        'CMB_Type
        '
        Me.CMB_Type.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Type.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Type.Enabled = False
        Me.CMB_Type.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Type.Location = New System.Drawing.Point(76, 71)
        Me.CMB_Type.Name = "CMB_Type"
        Me.CMB_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Type.Size = New System.Drawing.Size(177, 21)
        Me.CMB_Type.TabIndex = 40
        '
        'TXT_InnerDiameter
        '
        Me.TXT_InnerDiameter.AcceptsReturn = True
        Me.TXT_InnerDiameter.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InnerDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InnerDiameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InnerDiameter.Location = New System.Drawing.Point(76, 95)
        Me.TXT_InnerDiameter.MaxLength = 0
        Me.TXT_InnerDiameter.Name = "TXT_InnerDiameter"
        Me.TXT_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InnerDiameter.Size = New System.Drawing.Size(78, 20)
        Me.TXT_InnerDiameter.TabIndex = 41
        '
        'CMB_InnerDiameterUnits
        '
        Me.CMB_InnerDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InnerDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InnerDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InnerDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InnerDiameterUnits.Location = New System.Drawing.Point(158, 95)
        Me.CMB_InnerDiameterUnits.Name = "CMB_InnerDiameterUnits"
        Me.CMB_InnerDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InnerDiameterUnits.Size = New System.Drawing.Size(95, 21)
        Me.CMB_InnerDiameterUnits.TabIndex = 42
        '
        'TXT_Length
        '
        Me.TXT_Length.AcceptsReturn = True
        Me.TXT_Length.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Length.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Length.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Length.Location = New System.Drawing.Point(368, 21)
        Me.TXT_Length.MaxLength = 0
        Me.TXT_Length.Name = "TXT_Length"
        Me.TXT_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Length.Size = New System.Drawing.Size(78, 20)
        Me.TXT_Length.TabIndex = 44
        '
        'CMB_LengthUnits
        '
        Me.CMB_LengthUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LengthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LengthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LengthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LengthUnits.Location = New System.Drawing.Point(450, 21)
        Me.CMB_LengthUnits.Name = "CMB_LengthUnits"
        Me.CMB_LengthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LengthUnits.Size = New System.Drawing.Size(95, 21)
        Me.CMB_LengthUnits.TabIndex = 45
        '
        'TXT_NumTubes
        '
        Me.TXT_NumTubes.AcceptsReturn = True
        Me.TXT_NumTubes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NumTubes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NumTubes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NumTubes.Location = New System.Drawing.Point(368, 46)
        Me.TXT_NumTubes.MaxLength = 0
        Me.TXT_NumTubes.Name = "TXT_NumTubes"
        Me.TXT_NumTubes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NumTubes.Size = New System.Drawing.Size(78, 20)
        Me.TXT_NumTubes.TabIndex = 48
        '
        'TXT_NumPasses
        '
        Me.TXT_NumPasses.AcceptsReturn = True
        Me.TXT_NumPasses.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NumPasses.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NumPasses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NumPasses.Location = New System.Drawing.Point(368, 71)
        Me.TXT_NumPasses.MaxLength = 0
        Me.TXT_NumPasses.Name = "TXT_NumPasses"
        Me.TXT_NumPasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NumPasses.Size = New System.Drawing.Size(78, 20)
        Me.TXT_NumPasses.TabIndex = 52
        '
        'TXT_PctBlocked
        '
        Me.TXT_PctBlocked.AcceptsReturn = True
        Me.TXT_PctBlocked.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PctBlocked.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PctBlocked.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PctBlocked.Location = New System.Drawing.Point(368, 95)
        Me.TXT_PctBlocked.MaxLength = 0
        Me.TXT_PctBlocked.Name = "TXT_PctBlocked"
        Me.TXT_PctBlocked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PctBlocked.Size = New System.Drawing.Size(78, 20)
        Me.TXT_PctBlocked.TabIndex = 55
        '
        'TXT_ScaleFactor
        '
        Me.TXT_ScaleFactor.AcceptsReturn = True
        Me.TXT_ScaleFactor.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ScaleFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ScaleFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ScaleFactor.Location = New System.Drawing.Point(76, 121)
        Me.TXT_ScaleFactor.MaxLength = 0
        Me.TXT_ScaleFactor.Name = "TXT_ScaleFactor"
        Me.TXT_ScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ScaleFactor.Size = New System.Drawing.Size(78, 20)
        Me.TXT_ScaleFactor.TabIndex = 43
        '
        'TXT_AddLoss
        '
        Me.TXT_AddLoss.AcceptsReturn = True
        Me.TXT_AddLoss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AddLoss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_AddLoss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AddLoss.Location = New System.Drawing.Point(368, 121)
        Me.TXT_AddLoss.MaxLength = 0
        Me.TXT_AddLoss.Name = "TXT_AddLoss"
        Me.TXT_AddLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AddLoss.Size = New System.Drawing.Size(78, 20)
        Me.TXT_AddLoss.TabIndex = 56
        '
        'LBL_Size
        '
        Me.LBL_Size.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Size.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Size.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Size.Location = New System.Drawing.Point(16, 50)
        Me.LBL_Size.Name = "LBL_Size"
        Me.LBL_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Size.Size = New System.Drawing.Size(79, 13)
        Me.LBL_Size.TabIndex = 163
        Me.LBL_Size.Text = "Si&ze:"
        '
        'LBL_Type
        '
        Me.LBL_Type.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Type.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Type.Location = New System.Drawing.Point(16, 74)
        Me.LBL_Type.Name = "LBL_Type"
        Me.LBL_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Type.Size = New System.Drawing.Size(79, 13)
        Me.LBL_Type.TabIndex = 162
        Me.LBL_Type.Text = "T&ype:"
        '
        'LBL_InnerDiameter
        '
        Me.LBL_InnerDiameter.BackColor = System.Drawing.Color.Transparent
        Me.LBL_InnerDiameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InnerDiameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InnerDiameter.Location = New System.Drawing.Point(16, 98)
        Me.LBL_InnerDiameter.Name = "LBL_InnerDiameter"
        Me.LBL_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InnerDiameter.Size = New System.Drawing.Size(79, 13)
        Me.LBL_InnerDiameter.TabIndex = 161
        Me.LBL_InnerDiameter.Text = "Inner &Dia.:"
        '
        'LBL_Material
        '
        Me.LBL_Material.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Material.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Material.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Material.Location = New System.Drawing.Point(16, 25)
        Me.LBL_Material.Name = "LBL_Material"
        Me.LBL_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Material.Size = New System.Drawing.Size(79, 13)
        Me.LBL_Material.TabIndex = 160
        Me.LBL_Material.Text = "Mate&rial:"
        '
        'LBL_Length
        '
        Me.LBL_Length.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Length.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Length.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Length.Location = New System.Drawing.Point(268, 25)
        Me.LBL_Length.Name = "LBL_Length"
        Me.LBL_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Length.Size = New System.Drawing.Size(83, 13)
        Me.LBL_Length.TabIndex = 159
        Me.LBL_Length.Text = "Tube Length:"
        '
        'LBL_NumTubes
        '
        Me.LBL_NumTubes.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumTubes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumTubes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumTubes.Location = New System.Drawing.Point(268, 50)
        Me.LBL_NumTubes.Name = "LBL_NumTubes"
        Me.LBL_NumTubes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumTubes.Size = New System.Drawing.Size(83, 13)
        Me.LBL_NumTubes.TabIndex = 158
        Me.LBL_NumTubes.Text = "Total # Tubes:"
        '
        'LBL_NumBlocked
        '
        Me.LBL_NumBlocked.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumBlocked.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumBlocked.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumBlocked.Location = New System.Drawing.Point(268, 98)
        Me.LBL_NumBlocked.Name = "LBL_NumBlocked"
        Me.LBL_NumBlocked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumBlocked.Size = New System.Drawing.Size(89, 14)
        Me.LBL_NumBlocked.TabIndex = 156
        Me.LBL_NumBlocked.Text = "Blocked Tubes:"
        '
        'LBL_ScaleFactor
        '
        Me.LBL_ScaleFactor.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ScaleFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ScaleFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ScaleFactor.Location = New System.Drawing.Point(16, 119)
        Me.LBL_ScaleFactor.Name = "LBL_ScaleFactor"
        Me.LBL_ScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ScaleFactor.Size = New System.Drawing.Size(55, 25)
        Me.LBL_ScaleFactor.TabIndex = 155
        Me.LBL_ScaleFactor.Text = "Scale Factor:"
        '
        'LBL_ScalePercent
        '
        Me.LBL_ScalePercent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ScalePercent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ScalePercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ScalePercent.Location = New System.Drawing.Point(160, 124)
        Me.LBL_ScalePercent.Name = "LBL_ScalePercent"
        Me.LBL_ScalePercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ScalePercent.Size = New System.Drawing.Size(14, 13)
        Me.LBL_ScalePercent.TabIndex = 154
        Me.LBL_ScalePercent.Text = "%"
        '
        'LBL_AddLoss
        '
        Me.LBL_AddLoss.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AddLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AddLoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AddLoss.Location = New System.Drawing.Point(268, 124)
        Me.LBL_AddLoss.Name = "LBL_AddLoss"
        Me.LBL_AddLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AddLoss.Size = New System.Drawing.Size(97, 13)
        Me.LBL_AddLoss.TabIndex = 153
        Me.LBL_AddLoss.Text = "Additional Loss (K):"
        '
        'LBL_PerPass
        '
        Me.LBL_PerPass.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PerPass.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PerPass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PerPass.Location = New System.Drawing.Point(452, 123)
        Me.LBL_PerPass.Name = "LBL_PerPass"
        Me.LBL_PerPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PerPass.Size = New System.Drawing.Size(60, 14)
        Me.LBL_PerPass.TabIndex = 152
        Me.LBL_PerPass.Text = "per pass"
        '
        'LBL_Percent
        '
        Me.LBL_Percent.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Percent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Percent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Percent.Location = New System.Drawing.Point(452, 99)
        Me.LBL_Percent.Name = "LBL_Percent"
        Me.LBL_Percent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Percent.Size = New System.Drawing.Size(60, 18)
        Me.LBL_Percent.TabIndex = 151
        Me.LBL_Percent.Text = "%"
        '
        'FRM_LossModel
        '
        Me.FRM_LossModel.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LossModel.Controls.Add(Me.BTN_Constants)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_ResistanceCurve)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_TubeConfiguration)
        Me.FRM_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LossModel.Location = New System.Drawing.Point(17, 14)
        Me.FRM_LossModel.Name = "FRM_LossModel"
        Me.FRM_LossModel.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LossModel.Size = New System.Drawing.Size(168, 115)
        Me.FRM_LossModel.TabIndex = 21
        Me.FRM_LossModel.TabStop = False
        Me.FRM_LossModel.Text = "Loss Model"
        '
        'BTN_Constants
        '
        Me.BTN_Constants.AutoSize = True
        Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constants.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constants.Enabled = False
        Me.BTN_Constants.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.BTN_Constants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constants.Location = New System.Drawing.Point(34, 84)
        Me.BTN_Constants.Name = "BTN_Constants"
        Me.BTN_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constants.Size = New System.Drawing.Size(108, 23)
        Me.BTN_Constants.TabIndex = 26
        Me.BTN_Constants.Text = "Enter Cur&ve Data..."
        Me.BTN_Constants.UseVisualStyleBackColor = False
        '
        'OPT_Loss_KConstant
        '
        Me.OPT_Loss_KConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KConstant.Location = New System.Drawing.Point(15, 18)
        Me.OPT_Loss_KConstant.Name = "OPT_Loss_KConstant"
        Me.OPT_Loss_KConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_KConstant.Size = New System.Drawing.Size(139, 19)
        Me.OPT_Loss_KConstant.TabIndex = 22
        Me.OPT_Loss_KConstant.TabStop = True
        Me.OPT_Loss_KConstant.Tag = "1"
        Me.OPT_Loss_KConstant.Text = "K &Factor"
        Me.OPT_Loss_KConstant.UseVisualStyleBackColor = False
        '
        'OPT_Loss_ResistanceCurve
        '
        Me.OPT_Loss_ResistanceCurve.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_ResistanceCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_ResistanceCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_ResistanceCurve.Location = New System.Drawing.Point(15, 60)
        Me.OPT_Loss_ResistanceCurve.Name = "OPT_Loss_ResistanceCurve"
        Me.OPT_Loss_ResistanceCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_ResistanceCurve.Size = New System.Drawing.Size(137, 19)
        Me.OPT_Loss_ResistanceCurve.TabIndex = 25
        Me.OPT_Loss_ResistanceCurve.TabStop = True
        Me.OPT_Loss_ResistanceCurve.Tag = "3"
        Me.OPT_Loss_ResistanceCurve.Text = "Resistance Cur&ve"
        Me.OPT_Loss_ResistanceCurve.UseVisualStyleBackColor = False
        '
        'OPT_Loss_TubeConfiguration
        '
        Me.OPT_Loss_TubeConfiguration.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_TubeConfiguration.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_TubeConfiguration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_TubeConfiguration.Location = New System.Drawing.Point(15, 39)
        Me.OPT_Loss_TubeConfiguration.Name = "OPT_Loss_TubeConfiguration"
        Me.OPT_Loss_TubeConfiguration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_TubeConfiguration.Size = New System.Drawing.Size(137, 19)
        Me.OPT_Loss_TubeConfiguration.TabIndex = 23
        Me.OPT_Loss_TubeConfiguration.TabStop = True
        Me.OPT_Loss_TubeConfiguration.Tag = "4"
        Me.OPT_Loss_TubeConfiguration.Text = "Tube Configuration"
        Me.OPT_Loss_TubeConfiguration.UseVisualStyleBackColor = False
        '
        'TXT_Loss
        '
        Me.TXT_Loss.AcceptsReturn = True
        Me.TXT_Loss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss.Location = New System.Drawing.Point(224, 21)
        Me.TXT_Loss.MaxLength = 0
        Me.TXT_Loss.Name = "TXT_Loss"
        Me.TXT_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Loss.TabIndex = 29
        '
        'LBL_Loss
        '
        Me.LBL_Loss.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Loss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss.Location = New System.Drawing.Point(194, 23)
        Me.LBL_Loss.Name = "LBL_Loss"
        Me.LBL_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss.Size = New System.Drawing.Size(24, 18)
        Me.LBL_Loss.TabIndex = 28
        Me.LBL_Loss.Text = "&K:"
        '
        'FRM_Friction
        '
        Me.FRM_Friction.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Friction.Controls.Add(Me.FRM_FrictionDatabase)
        Me.FRM_Friction.Controls.Add(Me.CMB_FrictionType)
        Me.FRM_Friction.Controls.Add(Me.TXT_Friction)
        Me.FRM_Friction.Controls.Add(Me.CMB_FrictionUnits)
        Me.FRM_Friction.Controls.Add(Me.BTN_LoadDefaultFrictionDataSet)
        Me.FRM_Friction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Friction.Location = New System.Drawing.Point(18, 178)
        Me.FRM_Friction.Name = "FRM_Friction"
        Me.FRM_Friction.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Friction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Friction.Size = New System.Drawing.Size(558, 98)
        Me.FRM_Friction.TabIndex = 148
        Me.FRM_Friction.TabStop = False
        Me.FRM_Friction.Text = "Fr&iction Model"
        '
        'FRM_FrictionDatabase
        '
        Me.FRM_FrictionDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_FrictionDatabase.Controls.Add(Me.OPT_FrictionDatabase_Unspecified)
        Me.FRM_FrictionDatabase.Controls.Add(Me.CMB_FrictionDatabase)
        Me.FRM_FrictionDatabase.Controls.Add(Me.OPT_FrictionDatabase_Database)
        Me.FRM_FrictionDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_FrictionDatabase.Location = New System.Drawing.Point(14, 15)
        Me.FRM_FrictionDatabase.Name = "FRM_FrictionDatabase"
        Me.FRM_FrictionDatabase.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_FrictionDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_FrictionDatabase.Size = New System.Drawing.Size(299, 67)
        Me.FRM_FrictionDatabase.TabIndex = 149
        Me.FRM_FrictionDatabase.TabStop = False
        Me.FRM_FrictionDatabase.Text = "Data Set"
        '
        'OPT_FrictionDatabase_Unspecified
        '
        Me.OPT_FrictionDatabase_Unspecified.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FrictionDatabase_Unspecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FrictionDatabase_Unspecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FrictionDatabase_Unspecified.Location = New System.Drawing.Point(14, 17)
        Me.OPT_FrictionDatabase_Unspecified.Name = "OPT_FrictionDatabase_Unspecified"
        Me.OPT_FrictionDatabase_Unspecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FrictionDatabase_Unspecified.Size = New System.Drawing.Size(108, 17)
        Me.OPT_FrictionDatabase_Unspecified.TabIndex = 36
        Me.OPT_FrictionDatabase_Unspecified.TabStop = True
        Me.OPT_FrictionDatabase_Unspecified.Tag = "2"
        Me.OPT_FrictionDatabase_Unspecified.Text = "User Specified"
        Me.OPT_FrictionDatabase_Unspecified.UseVisualStyleBackColor = False
        '
        'CMB_FrictionDatabase
        '
        Me.CMB_FrictionDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FrictionDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FrictionDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FrictionDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FrictionDatabase.Location = New System.Drawing.Point(32, 37)
        Me.CMB_FrictionDatabase.Name = "CMB_FrictionDatabase"
        Me.CMB_FrictionDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FrictionDatabase.Size = New System.Drawing.Size(257, 21)
        Me.CMB_FrictionDatabase.Sorted = True
        Me.CMB_FrictionDatabase.TabIndex = 39
        '
        'OPT_FrictionDatabase_Database
        '
        Me.OPT_FrictionDatabase_Database.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FrictionDatabase_Database.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FrictionDatabase_Database.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FrictionDatabase_Database.Location = New System.Drawing.Point(14, 37)
        Me.OPT_FrictionDatabase_Database.Name = "OPT_FrictionDatabase_Database"
        Me.OPT_FrictionDatabase_Database.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FrictionDatabase_Database.Size = New System.Drawing.Size(20, 19)
        Me.OPT_FrictionDatabase_Database.TabIndex = 38
        Me.OPT_FrictionDatabase_Database.TabStop = True
        Me.OPT_FrictionDatabase_Database.Tag = "1"
        Me.OPT_FrictionDatabase_Database.UseVisualStyleBackColor = False
        '
        'CMB_FrictionType
        '
        Me.CMB_FrictionType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FrictionType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FrictionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FrictionType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FrictionType.Location = New System.Drawing.Point(337, 19)
        Me.CMB_FrictionType.Name = "CMB_FrictionType"
        Me.CMB_FrictionType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FrictionType.Size = New System.Drawing.Size(193, 21)
        Me.CMB_FrictionType.Sorted = True
        Me.CMB_FrictionType.TabIndex = 47
        '
        'TXT_Friction
        '
        Me.TXT_Friction.AcceptsReturn = True
        Me.TXT_Friction.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Friction.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Friction.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Friction.Location = New System.Drawing.Point(337, 42)
        Me.TXT_Friction.MaxLength = 0
        Me.TXT_Friction.Name = "TXT_Friction"
        Me.TXT_Friction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Friction.Size = New System.Drawing.Size(87, 20)
        Me.TXT_Friction.TabIndex = 51
        '
        'CMB_FrictionUnits
        '
        Me.CMB_FrictionUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FrictionUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FrictionUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FrictionUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FrictionUnits.Location = New System.Drawing.Point(428, 42)
        Me.CMB_FrictionUnits.Name = "CMB_FrictionUnits"
        Me.CMB_FrictionUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FrictionUnits.Size = New System.Drawing.Size(102, 21)
        Me.CMB_FrictionUnits.TabIndex = 53
        '
        'BTN_LoadDefaultFrictionDataSet
        '
        Me.BTN_LoadDefaultFrictionDataSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LoadDefaultFrictionDataSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LoadDefaultFrictionDataSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LoadDefaultFrictionDataSet.Location = New System.Drawing.Point(392, 69)
        Me.BTN_LoadDefaultFrictionDataSet.Name = "BTN_LoadDefaultFrictionDataSet"
        Me.BTN_LoadDefaultFrictionDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LoadDefaultFrictionDataSet.Size = New System.Drawing.Size(98, 21)
        Me.BTN_LoadDefaultFrictionDataSet.TabIndex = 54
        Me.BTN_LoadDefaultFrictionDataSet.Text = "Load D&efault"
        Me.BTN_LoadDefaultFrictionDataSet.UseVisualStyleBackColor = False
        '
        'TAB_ThermalData
        '
        Me.TAB_ThermalData.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ThermalData.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_ThermalData.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ThermalData.Name = "TAB_ThermalData"
        Me.TAB_ThermalData.Size = New System.Drawing.Size(771, 291)
        Me.TAB_ThermalData.TabIndex = 1
        Me.TAB_ThermalData.Text = "Thermal &Data"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_HeatTransfer)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(771, 291)
        Me._FRM_TabFolder_1.TabIndex = 67
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'FRM_HeatTransfer
        '
        Me.FRM_HeatTransfer.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_HeatTransfer.Controls.Add(Me.CHK_HeatTransferSecondary)
        Me.FRM_HeatTransfer.Controls.Add(Me.TAB_HeatRateCurve)
        Me.FRM_HeatTransfer.Controls.Add(Me.BTN_HeatRateConstants)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_HeatTransferSecondary)
        Me.FRM_HeatTransfer.Controls.Add(Me.TXT_Thermal_FlowRate)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_ThermalUnits_FlowRate)
        Me.FRM_HeatTransfer.Controls.Add(Me.TXT_Thermal_SpecificHeat)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_ThermalUnits_SpecificHeat)
        Me.FRM_HeatTransfer.Controls.Add(Me.TXT_Thermal_InletTemperature)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_ThermalUnits_InletTemperature)
        Me.FRM_HeatTransfer.Controls.Add(Me.TXT_Thermal_ControlledOutletTemperature)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_ThermalUnits_ControlledOutletTemperature)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_ThermalUnits_OverallHeatTransfer)
        Me.FRM_HeatTransfer.Controls.Add(Me.TXT_Thermal_OverallHeatTransfer)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_ThermalUnits_HeatTransferArea)
        Me.FRM_HeatTransfer.Controls.Add(Me.TXT_Thermal_HeatTransferArea)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_ThermalUnits_HeatFlowIn)
        Me.FRM_HeatTransfer.Controls.Add(Me.TXT_Thermal_HeatFlowIn)
        Me.FRM_HeatTransfer.Controls.Add(Me.CMB_HeatExchangerType)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_Secondary)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_SecondFlowRate)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_SecondSpecificHeat)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_SecondInletTemp)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_SecondArea)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_SecondConvCoefficient)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_HeatRate)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_ControlTemp)
        Me.FRM_HeatTransfer.Controls.Add(Me.LBL_ThermalModel)
        Me.FRM_HeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_HeatTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_HeatTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_HeatTransfer.Location = New System.Drawing.Point(0, 0)
        Me.FRM_HeatTransfer.Name = "FRM_HeatTransfer"
        Me.FRM_HeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_HeatTransfer.Size = New System.Drawing.Size(771, 291)
        Me.FRM_HeatTransfer.TabIndex = 68
        '
        'CHK_HeatTransferSecondary
        '
        Me.CHK_HeatTransferSecondary.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_HeatTransferSecondary.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_HeatTransferSecondary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_HeatTransferSecondary.Location = New System.Drawing.Point(10, 53)
        Me.CHK_HeatTransferSecondary.Name = "CHK_HeatTransferSecondary"
        Me.CHK_HeatTransferSecondary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_HeatTransferSecondary.Size = New System.Drawing.Size(144, 21)
        Me.CHK_HeatTransferSecondary.TabIndex = 71
        Me.CHK_HeatTransferSecondary.Text = "Link to Heat Exchanger:"
        Me.CHK_HeatTransferSecondary.UseVisualStyleBackColor = False
        '
        'TAB_HeatRateCurve
        '
        Me.TAB_HeatRateCurve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_HeatRateCurve.Controls.Add(Me.TAB_HeatRateCurve_Graph)
        Me.TAB_HeatRateCurve.Controls.Add(Me.TAB_HeatRateCurve_ParametersAndConstants)
        Me.TAB_HeatRateCurve.Location = New System.Drawing.Point(408, 49)
        Me.TAB_HeatRateCurve.Name = "TAB_HeatRateCurve"
        Me.TAB_HeatRateCurve.SelectedIndex = 1
        Me.TAB_HeatRateCurve.Size = New System.Drawing.Size(348, 216)
        Me.TAB_HeatRateCurve.TabIndex = 96
        Me.TAB_HeatRateCurve.TabsSpacing = 0
        Me.TAB_HeatRateCurve.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.TAB_HeatRateCurve.VisualStyle = C1.Win.C1Command.VisualStyle.VS2012Light
        Me.TAB_HeatRateCurve.VisualStyleBase = C1.Win.C1Command.VisualStyle.VS2012Light
        '
        'TAB_HeatRateCurve_Graph
        '
        Me.TAB_HeatRateCurve_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_HeatRateCurve_Graph.Controls.Add(Me.GRA_HeatRateCurve)
        Me.TAB_HeatRateCurve_Graph.Controls.Add(Me.BTN_HeatRateUpdateGraph)
        Me.TAB_HeatRateCurve_Graph.Controls.Add(Me.TXT_HeatRateMaxAxisValue)
        Me.TAB_HeatRateCurve_Graph.Controls.Add(Me.LBL_HeatRateMaxAxis)
        Me.TAB_HeatRateCurve_Graph.Location = New System.Drawing.Point(2, 2)
        Me.TAB_HeatRateCurve_Graph.Name = "TAB_HeatRateCurve_Graph"
        Me.TAB_HeatRateCurve_Graph.Size = New System.Drawing.Size(344, 189)
        Me.TAB_HeatRateCurve_Graph.TabIndex = 0
        Me.TAB_HeatRateCurve_Graph.Text = "&Graph"
        '
        'GRA_HeatRateCurve
        '
        Me.GRA_HeatRateCurve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_HeatRateCurve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRA_HeatRateCurve.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_HeatRateCurve.Location = New System.Drawing.Point(7, 33)
        Me.GRA_HeatRateCurve.Name = "GRA_HeatRateCurve"
        Me.GRA_HeatRateCurve.PropBag = resources.GetString("GRA_HeatRateCurve.PropBag")
        Me.GRA_HeatRateCurve.Size = New System.Drawing.Size(334, 153)
        Me.GRA_HeatRateCurve.TabIndex = 100
        '
        'BTN_HeatRateUpdateGraph
        '
        Me.BTN_HeatRateUpdateGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_HeatRateUpdateGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_HeatRateUpdateGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_HeatRateUpdateGraph.Location = New System.Drawing.Point(197, 6)
        Me.BTN_HeatRateUpdateGraph.Name = "BTN_HeatRateUpdateGraph"
        Me.BTN_HeatRateUpdateGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_HeatRateUpdateGraph.Size = New System.Drawing.Size(110, 21)
        Me.BTN_HeatRateUpdateGraph.TabIndex = 99
        Me.BTN_HeatRateUpdateGraph.Text = "&Update Graph"
        Me.BTN_HeatRateUpdateGraph.UseVisualStyleBackColor = False
        '
        'TXT_HeatRateMaxAxisValue
        '
        Me.TXT_HeatRateMaxAxisValue.AcceptsReturn = True
        Me.TXT_HeatRateMaxAxisValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_HeatRateMaxAxisValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_HeatRateMaxAxisValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_HeatRateMaxAxisValue.Location = New System.Drawing.Point(128, 6)
        Me.TXT_HeatRateMaxAxisValue.MaxLength = 0
        Me.TXT_HeatRateMaxAxisValue.Name = "TXT_HeatRateMaxAxisValue"
        Me.TXT_HeatRateMaxAxisValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_HeatRateMaxAxisValue.Size = New System.Drawing.Size(61, 20)
        Me.TXT_HeatRateMaxAxisValue.TabIndex = 98
        '
        'LBL_HeatRateMaxAxis
        '
        Me.LBL_HeatRateMaxAxis.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_HeatRateMaxAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_HeatRateMaxAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_HeatRateMaxAxis.Location = New System.Drawing.Point(21, 7)
        Me.LBL_HeatRateMaxAxis.Name = "LBL_HeatRateMaxAxis"
        Me.LBL_HeatRateMaxAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_HeatRateMaxAxis.Size = New System.Drawing.Size(101, 13)
        Me.LBL_HeatRateMaxAxis.TabIndex = 97
        Me.LBL_HeatRateMaxAxis.Text = "Max &X-Axis Value:"
        Me.LBL_HeatRateMaxAxis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TAB_HeatRateCurve_ParametersAndConstants
        '
        Me.TAB_HeatRateCurve_ParametersAndConstants.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_HeatRateCurve_ParametersAndConstants.Controls.Add(Me.IMG_HeatRateEquation)
        Me.TAB_HeatRateCurve_ParametersAndConstants.Controls.Add(Me.GRD_HeatRateConstants)
        Me.TAB_HeatRateCurve_ParametersAndConstants.Location = New System.Drawing.Point(2, 2)
        Me.TAB_HeatRateCurve_ParametersAndConstants.Name = "TAB_HeatRateCurve_ParametersAndConstants"
        Me.TAB_HeatRateCurve_ParametersAndConstants.Size = New System.Drawing.Size(344, 189)
        Me.TAB_HeatRateCurve_ParametersAndConstants.TabIndex = 1
        Me.TAB_HeatRateCurve_ParametersAndConstants.Text = "Parameter&s and Constants"
        '
        'IMG_HeatRateEquation
        '
        Me.IMG_HeatRateEquation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_HeatRateEquation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_HeatRateEquation.Location = New System.Drawing.Point(14, 6)
        Me.IMG_HeatRateEquation.Name = "IMG_HeatRateEquation"
        Me.IMG_HeatRateEquation.Size = New System.Drawing.Size(162, 23)
        Me.IMG_HeatRateEquation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_HeatRateEquation.TabIndex = 0
        Me.IMG_HeatRateEquation.TabStop = False
        '
        'GRD_HeatRateConstants
        '
        Me.GRD_HeatRateConstants.Cols = 2
        Me.GRD_HeatRateConstants.ColumnInfo = "2,1,0,0,0,95,Columns:"
        Me.GRD_HeatRateConstants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_HeatRateConstants.ExtendLastCol = True
        Me.GRD_HeatRateConstants.FixedRows = 0
        Me.GRD_HeatRateConstants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_HeatRateConstants.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_HeatRateConstants.Location = New System.Drawing.Point(14, 47)
        Me.GRD_HeatRateConstants.Name = "GRD_HeatRateConstants"
        Me.GRD_HeatRateConstants.NodeClosedPicture = Nothing
        Me.GRD_HeatRateConstants.NodeOpenPicture = Nothing
        Me.GRD_HeatRateConstants.OutlineCol = -1
        Me.GRD_HeatRateConstants.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.AlwaysFixedOnly
        Me.GRD_HeatRateConstants.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_HeatRateConstants.Size = New System.Drawing.Size(291, 131)
        Me.GRD_HeatRateConstants.TabIndex = 101
        Me.GRD_HeatRateConstants.TreeColor = System.Drawing.Color.DarkGray
        '
        'BTN_HeatRateConstants
        '
        Me.BTN_HeatRateConstants.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_HeatRateConstants.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_HeatRateConstants.Enabled = False
        Me.BTN_HeatRateConstants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_HeatRateConstants.Location = New System.Drawing.Point(408, 24)
        Me.BTN_HeatRateConstants.Name = "BTN_HeatRateConstants"
        Me.BTN_HeatRateConstants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_HeatRateConstants.Size = New System.Drawing.Size(108, 21)
        Me.BTN_HeatRateConstants.TabIndex = 95
        Me.BTN_HeatRateConstants.Text = "Enter Cur&ve Data..."
        Me.BTN_HeatRateConstants.UseVisualStyleBackColor = False
        '
        'CMB_HeatTransferSecondary
        '
        Me.CMB_HeatTransferSecondary.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_HeatTransferSecondary.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_HeatTransferSecondary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_HeatTransferSecondary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_HeatTransferSecondary.Location = New System.Drawing.Point(154, 54)
        Me.CMB_HeatTransferSecondary.Name = "CMB_HeatTransferSecondary"
        Me.CMB_HeatTransferSecondary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_HeatTransferSecondary.Size = New System.Drawing.Size(236, 21)
        Me.CMB_HeatTransferSecondary.TabIndex = 72
        '
        'TXT_Thermal_FlowRate
        '
        Me.TXT_Thermal_FlowRate.AcceptsReturn = True
        Me.TXT_Thermal_FlowRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Thermal_FlowRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Thermal_FlowRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Thermal_FlowRate.Location = New System.Drawing.Point(196, 195)
        Me.TXT_Thermal_FlowRate.MaxLength = 0
        Me.TXT_Thermal_FlowRate.Name = "TXT_Thermal_FlowRate"
        Me.TXT_Thermal_FlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Thermal_FlowRate.Size = New System.Drawing.Size(74, 20)
        Me.TXT_Thermal_FlowRate.TabIndex = 87
        '
        'CMB_ThermalUnits_FlowRate
        '
        Me.CMB_ThermalUnits_FlowRate.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalUnits_FlowRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalUnits_FlowRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalUnits_FlowRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalUnits_FlowRate.Location = New System.Drawing.Point(274, 195)
        Me.CMB_ThermalUnits_FlowRate.Name = "CMB_ThermalUnits_FlowRate"
        Me.CMB_ThermalUnits_FlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalUnits_FlowRate.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalUnits_FlowRate.TabIndex = 88
        '
        'TXT_Thermal_SpecificHeat
        '
        Me.TXT_Thermal_SpecificHeat.AcceptsReturn = True
        Me.TXT_Thermal_SpecificHeat.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Thermal_SpecificHeat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Thermal_SpecificHeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Thermal_SpecificHeat.Location = New System.Drawing.Point(196, 218)
        Me.TXT_Thermal_SpecificHeat.MaxLength = 0
        Me.TXT_Thermal_SpecificHeat.Name = "TXT_Thermal_SpecificHeat"
        Me.TXT_Thermal_SpecificHeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Thermal_SpecificHeat.Size = New System.Drawing.Size(74, 20)
        Me.TXT_Thermal_SpecificHeat.TabIndex = 90
        '
        'CMB_ThermalUnits_SpecificHeat
        '
        Me.CMB_ThermalUnits_SpecificHeat.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalUnits_SpecificHeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalUnits_SpecificHeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalUnits_SpecificHeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalUnits_SpecificHeat.Location = New System.Drawing.Point(274, 218)
        Me.CMB_ThermalUnits_SpecificHeat.Name = "CMB_ThermalUnits_SpecificHeat"
        Me.CMB_ThermalUnits_SpecificHeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalUnits_SpecificHeat.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalUnits_SpecificHeat.TabIndex = 91
        '
        'TXT_Thermal_InletTemperature
        '
        Me.TXT_Thermal_InletTemperature.AcceptsReturn = True
        Me.TXT_Thermal_InletTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Thermal_InletTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Thermal_InletTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Thermal_InletTemperature.Location = New System.Drawing.Point(196, 241)
        Me.TXT_Thermal_InletTemperature.MaxLength = 0
        Me.TXT_Thermal_InletTemperature.Name = "TXT_Thermal_InletTemperature"
        Me.TXT_Thermal_InletTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Thermal_InletTemperature.Size = New System.Drawing.Size(74, 20)
        Me.TXT_Thermal_InletTemperature.TabIndex = 93
        '
        'CMB_ThermalUnits_InletTemperature
        '
        Me.CMB_ThermalUnits_InletTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalUnits_InletTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalUnits_InletTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalUnits_InletTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalUnits_InletTemperature.Location = New System.Drawing.Point(274, 239)
        Me.CMB_ThermalUnits_InletTemperature.Name = "CMB_ThermalUnits_InletTemperature"
        Me.CMB_ThermalUnits_InletTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalUnits_InletTemperature.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalUnits_InletTemperature.TabIndex = 94
        '
        'TXT_Thermal_ControlledOutletTemperature
        '
        Me.TXT_Thermal_ControlledOutletTemperature.AcceptsReturn = True
        Me.TXT_Thermal_ControlledOutletTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Thermal_ControlledOutletTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Thermal_ControlledOutletTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Thermal_ControlledOutletTemperature.Location = New System.Drawing.Point(196, 106)
        Me.TXT_Thermal_ControlledOutletTemperature.MaxLength = 0
        Me.TXT_Thermal_ControlledOutletTemperature.Name = "TXT_Thermal_ControlledOutletTemperature"
        Me.TXT_Thermal_ControlledOutletTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Thermal_ControlledOutletTemperature.Size = New System.Drawing.Size(74, 20)
        Me.TXT_Thermal_ControlledOutletTemperature.TabIndex = 77
        '
        'CMB_ThermalUnits_ControlledOutletTemperature
        '
        Me.CMB_ThermalUnits_ControlledOutletTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalUnits_ControlledOutletTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalUnits_ControlledOutletTemperature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalUnits_ControlledOutletTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalUnits_ControlledOutletTemperature.Location = New System.Drawing.Point(274, 106)
        Me.CMB_ThermalUnits_ControlledOutletTemperature.Name = "CMB_ThermalUnits_ControlledOutletTemperature"
        Me.CMB_ThermalUnits_ControlledOutletTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalUnits_ControlledOutletTemperature.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalUnits_ControlledOutletTemperature.TabIndex = 78
        '
        'CMB_ThermalUnits_OverallHeatTransfer
        '
        Me.CMB_ThermalUnits_OverallHeatTransfer.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalUnits_OverallHeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalUnits_OverallHeatTransfer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalUnits_OverallHeatTransfer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalUnits_OverallHeatTransfer.Location = New System.Drawing.Point(274, 156)
        Me.CMB_ThermalUnits_OverallHeatTransfer.Name = "CMB_ThermalUnits_OverallHeatTransfer"
        Me.CMB_ThermalUnits_OverallHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalUnits_OverallHeatTransfer.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalUnits_OverallHeatTransfer.TabIndex = 84
        '
        'TXT_Thermal_OverallHeatTransfer
        '
        Me.TXT_Thermal_OverallHeatTransfer.AcceptsReturn = True
        Me.TXT_Thermal_OverallHeatTransfer.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Thermal_OverallHeatTransfer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Thermal_OverallHeatTransfer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Thermal_OverallHeatTransfer.Location = New System.Drawing.Point(196, 156)
        Me.TXT_Thermal_OverallHeatTransfer.MaxLength = 0
        Me.TXT_Thermal_OverallHeatTransfer.Name = "TXT_Thermal_OverallHeatTransfer"
        Me.TXT_Thermal_OverallHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Thermal_OverallHeatTransfer.Size = New System.Drawing.Size(74, 20)
        Me.TXT_Thermal_OverallHeatTransfer.TabIndex = 83
        '
        'CMB_ThermalUnits_HeatTransferArea
        '
        Me.CMB_ThermalUnits_HeatTransferArea.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalUnits_HeatTransferArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalUnits_HeatTransferArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalUnits_HeatTransferArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalUnits_HeatTransferArea.Location = New System.Drawing.Point(274, 131)
        Me.CMB_ThermalUnits_HeatTransferArea.Name = "CMB_ThermalUnits_HeatTransferArea"
        Me.CMB_ThermalUnits_HeatTransferArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalUnits_HeatTransferArea.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalUnits_HeatTransferArea.TabIndex = 81
        '
        'TXT_Thermal_HeatTransferArea
        '
        Me.TXT_Thermal_HeatTransferArea.AcceptsReturn = True
        Me.TXT_Thermal_HeatTransferArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Thermal_HeatTransferArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Thermal_HeatTransferArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Thermal_HeatTransferArea.Location = New System.Drawing.Point(196, 131)
        Me.TXT_Thermal_HeatTransferArea.MaxLength = 0
        Me.TXT_Thermal_HeatTransferArea.Name = "TXT_Thermal_HeatTransferArea"
        Me.TXT_Thermal_HeatTransferArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Thermal_HeatTransferArea.Size = New System.Drawing.Size(74, 20)
        Me.TXT_Thermal_HeatTransferArea.TabIndex = 80
        '
        'CMB_ThermalUnits_HeatFlowIn
        '
        Me.CMB_ThermalUnits_HeatFlowIn.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ThermalUnits_HeatFlowIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ThermalUnits_HeatFlowIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ThermalUnits_HeatFlowIn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ThermalUnits_HeatFlowIn.Location = New System.Drawing.Point(274, 81)
        Me.CMB_ThermalUnits_HeatFlowIn.Name = "CMB_ThermalUnits_HeatFlowIn"
        Me.CMB_ThermalUnits_HeatFlowIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ThermalUnits_HeatFlowIn.Size = New System.Drawing.Size(96, 21)
        Me.CMB_ThermalUnits_HeatFlowIn.TabIndex = 75
        '
        'TXT_Thermal_HeatFlowIn
        '
        Me.TXT_Thermal_HeatFlowIn.AcceptsReturn = True
        Me.TXT_Thermal_HeatFlowIn.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Thermal_HeatFlowIn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Thermal_HeatFlowIn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Thermal_HeatFlowIn.Location = New System.Drawing.Point(196, 81)
        Me.TXT_Thermal_HeatFlowIn.MaxLength = 0
        Me.TXT_Thermal_HeatFlowIn.Name = "TXT_Thermal_HeatFlowIn"
        Me.TXT_Thermal_HeatFlowIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Thermal_HeatFlowIn.Size = New System.Drawing.Size(74, 20)
        Me.TXT_Thermal_HeatFlowIn.TabIndex = 74
        '
        'CMB_HeatExchangerType
        '
        Me.CMB_HeatExchangerType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_HeatExchangerType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_HeatExchangerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_HeatExchangerType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_HeatExchangerType.Location = New System.Drawing.Point(90, 24)
        Me.CMB_HeatExchangerType.Name = "CMB_HeatExchangerType"
        Me.CMB_HeatExchangerType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_HeatExchangerType.Size = New System.Drawing.Size(300, 21)
        Me.CMB_HeatExchangerType.Sorted = True
        Me.CMB_HeatExchangerType.TabIndex = 70
        Me.CMB_HeatExchangerType.Tag = "-1"
        '
        'LBL_Secondary
        '
        Me.LBL_Secondary.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Secondary.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Secondary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Secondary.Location = New System.Drawing.Point(10, 182)
        Me.LBL_Secondary.Name = "LBL_Secondary"
        Me.LBL_Secondary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Secondary.Size = New System.Drawing.Size(171, 14)
        Me.LBL_Secondary.TabIndex = 85
        Me.LBL_Secondary.Text = "Secondary Fluid Data:"
        '
        'LBL_SecondFlowRate
        '
        Me.LBL_SecondFlowRate.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SecondFlowRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SecondFlowRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SecondFlowRate.Location = New System.Drawing.Point(23, 201)
        Me.LBL_SecondFlowRate.Name = "LBL_SecondFlowRate"
        Me.LBL_SecondFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SecondFlowRate.Size = New System.Drawing.Size(97, 14)
        Me.LBL_SecondFlowRate.TabIndex = 86
        Me.LBL_SecondFlowRate.Text = "Flo&w Rate:"
        '
        'LBL_SecondSpecificHeat
        '
        Me.LBL_SecondSpecificHeat.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SecondSpecificHeat.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SecondSpecificHeat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SecondSpecificHeat.Location = New System.Drawing.Point(23, 223)
        Me.LBL_SecondSpecificHeat.Name = "LBL_SecondSpecificHeat"
        Me.LBL_SecondSpecificHeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SecondSpecificHeat.Size = New System.Drawing.Size(97, 14)
        Me.LBL_SecondSpecificHeat.TabIndex = 89
        Me.LBL_SecondSpecificHeat.Text = "Speci&fic Heat:"
        '
        'LBL_SecondInletTemp
        '
        Me.LBL_SecondInletTemp.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SecondInletTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SecondInletTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SecondInletTemp.Location = New System.Drawing.Point(23, 246)
        Me.LBL_SecondInletTemp.Name = "LBL_SecondInletTemp"
        Me.LBL_SecondInletTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SecondInletTemp.Size = New System.Drawing.Size(131, 14)
        Me.LBL_SecondInletTemp.TabIndex = 92
        Me.LBL_SecondInletTemp.Text = "&Inlet Temperature:"
        '
        'LBL_SecondArea
        '
        Me.LBL_SecondArea.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SecondArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SecondArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SecondArea.Location = New System.Drawing.Point(23, 136)
        Me.LBL_SecondArea.Name = "LBL_SecondArea"
        Me.LBL_SecondArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SecondArea.Size = New System.Drawing.Size(131, 14)
        Me.LBL_SecondArea.TabIndex = 79
        Me.LBL_SecondArea.Text = "Heat T&ransfer Area:"
        '
        'LBL_SecondConvCoefficient
        '
        Me.LBL_SecondConvCoefficient.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SecondConvCoefficient.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SecondConvCoefficient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SecondConvCoefficient.Location = New System.Drawing.Point(23, 161)
        Me.LBL_SecondConvCoefficient.Name = "LBL_SecondConvCoefficient"
        Me.LBL_SecondConvCoefficient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SecondConvCoefficient.Size = New System.Drawing.Size(165, 14)
        Me.LBL_SecondConvCoefficient.TabIndex = 82
        Me.LBL_SecondConvCoefficient.Text = "Overall Heat Tra&nsfer Coefficient:"
        '
        'LBL_HeatRate
        '
        Me.LBL_HeatRate.BackColor = System.Drawing.Color.Transparent
        Me.LBL_HeatRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_HeatRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_HeatRate.Location = New System.Drawing.Point(23, 83)
        Me.LBL_HeatRate.Name = "LBL_HeatRate"
        Me.LBL_HeatRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_HeatRate.Size = New System.Drawing.Size(117, 26)
        Me.LBL_HeatRate.TabIndex = 73
        Me.LBL_HeatRate.Text = "Heat Flow Into &System:      (+ = In / - = Out)"
        '
        'LBL_ControlTemp
        '
        Me.LBL_ControlTemp.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ControlTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ControlTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ControlTemp.Location = New System.Drawing.Point(23, 113)
        Me.LBL_ControlTemp.Name = "LBL_ControlTemp"
        Me.LBL_ControlTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ControlTemp.Size = New System.Drawing.Size(157, 14)
        Me.LBL_ControlTemp.TabIndex = 76
        Me.LBL_ControlTemp.Text = "Controll&ed Outlet Temperature:"
        '
        'LBL_ThermalModel
        '
        Me.LBL_ThermalModel.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ThermalModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ThermalModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ThermalModel.Location = New System.Drawing.Point(10, 29)
        Me.LBL_ThermalModel.Name = "LBL_ThermalModel"
        Me.LBL_ThermalModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ThermalModel.Size = New System.Drawing.Size(83, 14)
        Me.LBL_ThermalModel.TabIndex = 69
        Me.LBL_ThermalModel.Text = "Thermal Model:"
        '
        'TAB_Optional
        '
        Me.TAB_Optional.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(771, 291)
        Me.TAB_Optional.TabIndex = 2
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(771, 291)
        Me._FRM_TabFolder_2.TabIndex = 102
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'FRM_Display
        '
        Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
        Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Display.Location = New System.Drawing.Point(239, 11)
        Me.FRM_Display.Name = "FRM_Display"
        Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Display.Size = New System.Drawing.Size(164, 72)
        Me.FRM_Display.TabIndex = 121
        Me.FRM_Display.TabStop = False
        Me.FRM_Display.Text = "Display on Workspace"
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
        Me.CHK_DisplayName.TabIndex = 123
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = False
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
        Me.CHK_DisplayNumber.TabIndex = 122
        Me.CHK_DisplayNumber.Text = "Junction Numb&er"
        Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
        '
        'FRM_InitialPressure
        '
        Me.FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialPressureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialTemperatureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialTemperature)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Head)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Pressure)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialTemperature)
        Me.FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialPressure.Location = New System.Drawing.Point(17, 11)
        Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
        Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialPressure.TabIndex = 103
        Me.FRM_InitialPressure.TabStop = False
        Me.FRM_InitialPressure.Text = "Initial Guesses"
        '
        'TXT_InitialPressure
        '
        Me.TXT_InitialPressure.AcceptsReturn = True
        Me.TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPressure.Location = New System.Drawing.Point(14, 35)
        Me.TXT_InitialPressure.MaxLength = 0
        Me.TXT_InitialPressure.Name = "TXT_InitialPressure"
        Me.TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPressure.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialPressure.TabIndex = 106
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
        Me.CMB_InitialPressureUnits.TabIndex = 107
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
        Me.CMB_InitialTemperatureUnits.TabIndex = 110
        '
        'TXT_InitialTemperature
        '
        Me.TXT_InitialTemperature.AcceptsReturn = True
        Me.TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialTemperature.Location = New System.Drawing.Point(14, 73)
        Me.TXT_InitialTemperature.MaxLength = 0
        Me.TXT_InitialTemperature.Name = "TXT_InitialTemperature"
        Me.TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialTemperature.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialTemperature.TabIndex = 109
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
        Me.OPT_InitialPressure_Head.TabIndex = 104
        Me.OPT_InitialPressure_Head.TabStop = True
        Me.OPT_InitialPressure_Head.Tag = "0"
        Me.OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
        Me.OPT_InitialPressure_Head.UseVisualStyleBackColor = False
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
        Me.OPT_InitialPressure_Pressure.TabIndex = 105
        Me.OPT_InitialPressure_Pressure.TabStop = True
        Me.OPT_InitialPressure_Pressure.Tag = "1"
        Me.OPT_InitialPressure_Pressure.Text = "Pressu&re"
        Me.OPT_InitialPressure_Pressure.UseVisualStyleBackColor = False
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
        Me.LBL_InitialPressure.TabIndex = 165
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
        Me.LBL_InitialTemperature.TabIndex = 108
        Me.LBL_InitialTemperature.Text = "Initial Temperatu&re:"
        '
        'FRM_Design
        '
        Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
        Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorHeatTransfer)
        Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
        Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorHeatTransfer)
        Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Design.Location = New System.Drawing.Point(17, 117)
        Me.FRM_Design.Name = "FRM_Design"
        Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Design.Size = New System.Drawing.Size(204, 64)
        Me.FRM_Design.TabIndex = 111
        Me.FRM_Design.TabStop = False
        Me.FRM_Design.Text = "Design Factor"
        '
        'TXT_DesignFactorJct
        '
        Me.TXT_DesignFactorJct.AcceptsReturn = True
        Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 19)
        Me.TXT_DesignFactorJct.MaxLength = 0
        Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
        Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 20)
        Me.TXT_DesignFactorJct.TabIndex = 113
        Me.TXT_DesignFactorJct.Text = "1"
        '
        'TXT_DesignFactorHeatTransfer
        '
        Me.TXT_DesignFactorHeatTransfer.AcceptsReturn = True
        Me.TXT_DesignFactorHeatTransfer.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DesignFactorHeatTransfer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DesignFactorHeatTransfer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DesignFactorHeatTransfer.Location = New System.Drawing.Point(157, 40)
        Me.TXT_DesignFactorHeatTransfer.MaxLength = 0
        Me.TXT_DesignFactorHeatTransfer.Name = "TXT_DesignFactorHeatTransfer"
        Me.TXT_DesignFactorHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DesignFactorHeatTransfer.Size = New System.Drawing.Size(33, 20)
        Me.TXT_DesignFactorHeatTransfer.TabIndex = 115
        Me.TXT_DesignFactorHeatTransfer.Text = "1"
        '
        'LBL_DesignFactorJct
        '
        Me.LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 21)
        Me.LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
        Me.LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DesignFactorJct.Size = New System.Drawing.Size(137, 17)
        Me.LBL_DesignFactorJct.TabIndex = 112
        Me.LBL_DesignFactorJct.Text = "Junction &Friction Loss:"
        '
        'LBL_DesignFactorHeatTransfer
        '
        Me.LBL_DesignFactorHeatTransfer.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DesignFactorHeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DesignFactorHeatTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DesignFactorHeatTransfer.Location = New System.Drawing.Point(16, 42)
        Me.LBL_DesignFactorHeatTransfer.Name = "LBL_DesignFactorHeatTransfer"
        Me.LBL_DesignFactorHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DesignFactorHeatTransfer.Size = New System.Drawing.Size(121, 17)
        Me.LBL_DesignFactorHeatTransfer.TabIndex = 114
        Me.LBL_DesignFactorHeatTransfer.Text = "Junction Heat Trans&fer:"
        '
        'FRM_SpecialCondition
        '
        Me.FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_NoHeatTransfer)
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_None)
        Me.FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SpecialCondition.Location = New System.Drawing.Point(423, 11)
        Me.FRM_SpecialCondition.Name = "FRM_SpecialCondition"
        Me.FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SpecialCondition.Size = New System.Drawing.Size(181, 72)
        Me.FRM_SpecialCondition.TabIndex = 124
        Me.FRM_SpecialCondition.TabStop = False
        Me.FRM_SpecialCondition.Text = "Special Condition"
        '
        'OPT_SpecialCondition_NoHeatTransfer
        '
        Me.OPT_SpecialCondition_NoHeatTransfer.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_NoHeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_NoHeatTransfer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_NoHeatTransfer.Location = New System.Drawing.Point(16, 42)
        Me.OPT_SpecialCondition_NoHeatTransfer.Name = "OPT_SpecialCondition_NoHeatTransfer"
        Me.OPT_SpecialCondition_NoHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_NoHeatTransfer.Size = New System.Drawing.Size(115, 19)
        Me.OPT_SpecialCondition_NoHeatTransfer.TabIndex = 126
        Me.OPT_SpecialCondition_NoHeatTransfer.TabStop = True
        Me.OPT_SpecialCondition_NoHeatTransfer.Tag = "2"
        Me.OPT_SpecialCondition_NoHeatTransfer.Text = "No Heat Tran&sfer"
        Me.OPT_SpecialCondition_NoHeatTransfer.UseVisualStyleBackColor = False
        '
        'OPT_SpecialCondition_None
        '
        Me.OPT_SpecialCondition_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_None.Checked = True
        Me.OPT_SpecialCondition_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_None.Location = New System.Drawing.Point(16, 21)
        Me.OPT_SpecialCondition_None.Name = "OPT_SpecialCondition_None"
        Me.OPT_SpecialCondition_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_None.Size = New System.Drawing.Size(71, 19)
        Me.OPT_SpecialCondition_None.TabIndex = 125
        Me.OPT_SpecialCondition_None.TabStop = True
        Me.OPT_SpecialCondition_None.Tag = "0"
        Me.OPT_SpecialCondition_None.Text = "&None"
        Me.OPT_SpecialCondition_None.UseVisualStyleBackColor = False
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
        Me.FRM_Icon.Location = New System.Drawing.Point(17, 186)
        Me.FRM_Icon.Name = "FRM_Icon"
        Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
        Me.FRM_Icon.TabIndex = 116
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
        Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 52)
        Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
        Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(185, 17)
        Me.CHK_DefaultIconSize.TabIndex = 118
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
        Me.CMB_IconSize.TabIndex = 120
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
        Me.BTN_ChangeIcon.TabIndex = 117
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
        Me.LBL_IconSize.TabIndex = 119
        Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
        '
        'IMG_Icon
        '
        Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
        Me.IMG_Icon.Name = "IMG_Icon"
        Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
        Me.IMG_Icon.TabIndex = 121
        Me.IMG_Icon.TabStop = False
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
        Me.TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(771, 291)
        Me.TAB_DesignAlerts.TabIndex = 6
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
        Me._FRM_DesignAlerts.Size = New System.Drawing.Size(771, 291)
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
        Me.TAB_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_Sizing.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Sizing.Name = "TAB_Sizing"
        Me.TAB_Sizing.Size = New System.Drawing.Size(771, 291)
        Me.TAB_Sizing.TabIndex = 3
        Me.TAB_Sizing.Text = "Si&zing"
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.LST_CostsInfo)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SetJctCost)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Sizing)
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(771, 291)
        Me._FRM_TabFolder_3.TabIndex = 127
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(304, 30)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(297, 199)
        Me.LST_CostsInfo.TabIndex = 133
        '
        'BTN_SetJctCost
        '
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(304, 235)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 134
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'FRM_Sizing
        '
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(19, 18)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
        Me.FRM_Sizing.TabIndex = 128
        Me.FRM_Sizing.TabStop = False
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
        Me.OPT_IncludeCost_DoNotInclude.TabIndex = 129
        Me.OPT_IncludeCost_DoNotInclude.TabStop = True
        Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
        Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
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
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 130
        Me.OPT_IncludeCost_CostReportOnly.TabStop = True
        Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
        Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
        Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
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
        Me.OPT_IncludeCost_All.TabIndex = 131
        Me.OPT_IncludeCost_All.TabStop = True
        Me.OPT_IncludeCost_All.Tag = "2"
        Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
        Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(304, 14)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 132
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(771, 291)
        Me.TAB_Notes.TabIndex = 4
        Me.TAB_Notes.Text = "No&tes"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_4.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(771, 291)
        Me._FRM_TabFolder_4.TabIndex = 135
        Me._FRM_TabFolder_4.Text = "Frame1"
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(332, 254)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 137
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
        Me.TXT_Notes.Size = New System.Drawing.Size(725, 212)
        Me.TXT_Notes.TabIndex = 136
        '
        'TAB_Status
        '
        Me.TAB_Status.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_Status.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(771, 291)
        Me.TAB_Status.TabIndex = 5
        Me.TAB_Status.Text = "&Status"
        '
        '_FRM_TabFolder_5
        '
        Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_5.Controls.Add(Me.LST_Undefined)
        Me._FRM_TabFolder_5.Controls.Add(Me.LBL_Undefined)
        Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_5.Size = New System.Drawing.Size(771, 291)
        Me._FRM_TabFolder_5.TabIndex = 138
        Me._FRM_TabFolder_5.Text = "Frame1"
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
        Me.LST_Undefined.Size = New System.Drawing.Size(725, 212)
        Me.LST_Undefined.TabIndex = 140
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
        Me.LBL_Undefined.TabIndex = 139
        Me.LBL_Undefined.Text = "Undefined Items:"
        '
        'vsFlexGrid1
        '
        Me.vsFlexGrid1.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.vsFlexGrid1.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.vsFlexGrid1.Location = New System.Drawing.Point(-4986, 48)
        Me.vsFlexGrid1.Name = "vsFlexGrid1"
        Me.vsFlexGrid1.NodeClosedPicture = Nothing
        Me.vsFlexGrid1.NodeOpenPicture = Nothing
        Me.vsFlexGrid1.OutlineCol = -1
        Me.vsFlexGrid1.Size = New System.Drawing.Size(161, 175)
        Me.vsFlexGrid1.TabIndex = 164
        Me.vsFlexGrid1.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(258, 6)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 146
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
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.mAddTime})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(172, 114)
        '
        'mPaste
        '
        Me.mPaste.Image = My.Resources.Resources.renvevia16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(171, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = My.Resources.Resources.renvevia16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(171, 22)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(171, 22)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Image = My.Resources.Resources.renvevia16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(171, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'mAddTime
        '
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(171, 22)
        Me.mAddTime.Text = "Add Time Offset"
        '
        'HexForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(796, 448)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.FRM_Pipes)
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
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(100, 147)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "HexForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Heat Exchanger Properties"
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_LossModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve.ResumeLayout(False)
        Me.TAB_Curve_ParametersAndConstants.ResumeLayout(False)
        Me.TAB_Curve_ParametersAndConstants.PerformLayout()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_LossMultipliers.ResumeLayout(False)
        Me.TAB_Curve_LossMultipliers.PerformLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_Graph.ResumeLayout(False)
        Me.TAB_Curve_Graph.PerformLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_BaseAreaType.ResumeLayout(False)
        Me.FRM_BaseAreaType.PerformLayout()
        Me.FRM_TubeMaterial.ResumeLayout(False)
        Me.FRM_TubeMaterial.PerformLayout()
        Me.FRM_LossModel.ResumeLayout(False)
        Me.FRM_LossModel.PerformLayout()
        Me.FRM_Friction.ResumeLayout(False)
        Me.FRM_Friction.PerformLayout()
        Me.FRM_FrictionDatabase.ResumeLayout(False)
        Me.TAB_ThermalData.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_HeatTransfer.ResumeLayout(False)
        Me.FRM_HeatTransfer.PerformLayout()
        CType(Me.TAB_HeatRateCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_HeatRateCurve.ResumeLayout(False)
        Me.TAB_HeatRateCurve_Graph.ResumeLayout(False)
        Me.TAB_HeatRateCurve_Graph.PerformLayout()
        CType(Me.GRA_HeatRateCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_HeatRateCurve_ParametersAndConstants.ResumeLayout(False)
        Me.TAB_HeatRateCurve_ParametersAndConstants.PerformLayout()
        CType(Me.IMG_HeatRateEquation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_HeatRateConstants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_SpecialCondition.ResumeLayout(False)
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_DesignAlerts.ResumeLayout(False)
        Me._FRM_DesignAlerts.ResumeLayout(False)
        Me.TAB_Sizing.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me.FRM_Sizing.ResumeLayout(False)
        Me.TAB_Notes.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me._FRM_TabFolder_4.PerformLayout()
        Me.TAB_Status.ResumeLayout(False)
        Me._FRM_TabFolder_5.ResumeLayout(False)
        CType(Me.vsFlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditGrid.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
