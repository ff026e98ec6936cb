Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(Me.components)
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox
        Me.TXT_Elevation = New System.Windows.Forms.TextBox
        Me.CMB_ElevationUnits = New AFTComboBox
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox
        Me.LBL_ElevationIn = New System.Windows.Forms.Label
        Me.LBL_ElevationOut = New System.Windows.Forms.Label
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label
        Me.CMB_SameAs = New AFTComboBox
        Me.BTN_Jump = New System.Windows.Forms.Button
        Me.CMB_Name = New AFTComboBox
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox
        Me.CMB_CustomList = New AFTComboBox
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab
        Me.TAB_ValveModel = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.FRM_SwingCheck_Model = New System.Windows.Forms.GroupBox
        Me.BTN_Help_SubmergedWeight = New System.Windows.Forms.Button
        Me.BTN_Help_SwingCheckInertia = New System.Windows.Forms.Button
        Me.FRM_PipeSlope = New System.Windows.Forms.GroupBox
        Me.OPT_ValveOrientation_SpecifyAngle = New System.Windows.Forms.RadioButton
        Me.OPT_ValveOrientation_Vertical = New System.Windows.Forms.RadioButton
        Me.OPT_ValveOrientation_Horizontal = New System.Windows.Forms.RadioButton
        Me.CMB_ValveOrientationAngle = New System.Windows.Forms.ComboBox
        Me.PIC_ValveOrientationAngle = New System.Windows.Forms.PictureBox
        Me.LBL_ValveOrientationAngle = New System.Windows.Forms.Label
        Me.CMB_ValveClosedTorqueUnits = New AFTComboBox
        Me.PIC_CheckValveDiagram = New System.Windows.Forms.PictureBox
        Me.TXT_FullyClosedAngle = New System.Windows.Forms.TextBox
        Me.CMB_SpringConstantUnits = New AFTComboBox
        Me.LBL_FullyClosedAngle = New System.Windows.Forms.Label
        Me.LBL_SpringConstant = New System.Windows.Forms.Label
        Me.TXT_FullyOpenAngle = New System.Windows.Forms.TextBox
        Me.TXT_SpringConstant = New System.Windows.Forms.TextBox
        Me.TXT_ValveClosedTorque = New System.Windows.Forms.TextBox
        Me.LBL_ValveClosedTorque = New System.Windows.Forms.Label
        Me.CMB_DiskInertiaUnits = New AFTComboBox
        Me.CMB_DiskAreaUnits = New AFTComboBox
        Me.LBL_DiskInertia = New System.Windows.Forms.Label
        Me.CMB_LengthToCGUnits = New AFTComboBox
        Me.TXT_DiskInertia = New System.Windows.Forms.TextBox
        Me.CMB_DiskWeightUnits = New AFTComboBox
        Me.TXT_DiskArea = New System.Windows.Forms.TextBox
        Me.LBL_DiskArea = New System.Windows.Forms.Label
        Me.TXT_DiskWeight = New System.Windows.Forms.TextBox
        Me.TXT_LengthToCG = New System.Windows.Forms.TextBox
        Me.LBL_DiskWeight = New System.Windows.Forms.Label
        Me.LBL_LengthToCG = New System.Windows.Forms.Label
        Me.LBL_FullyOpenAngle = New System.Windows.Forms.Label
        Me.CMB_DynPerformance = New AFTComboBox
        Me.LBL_DynamicPerf = New System.Windows.Forms.Label
        Me.FRM_ValveCvData = New System.Windows.Forms.GroupBox
        Me.BTN_ShowCVThetaGraph = New System.Windows.Forms.Button
        Me.PIC_CvThetaButton = New System.Windows.Forms.PictureBox
        Me.BTN_EditCvThetaGrid = New System.Windows.Forms.Button
        Me.GRD_CvVsTheta = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.FRM_CloseVelocity = New System.Windows.Forms.GroupBox
        Me.TXT_CloseVelocity = New System.Windows.Forms.TextBox
        Me.CMB_CloseVelocityUnits = New AFTComboBox
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox
        Me.TXT_FD = New System.Windows.Forms.TextBox
        Me.TXT_FL = New System.Windows.Forms.TextBox
        Me.TXT_xt = New System.Windows.Forms.TextBox
        Me.CMB_IDUnits = New AFTComboBox
        Me.TXT_ID = New System.Windows.Forms.TextBox
        Me.BTN_IDInfo = New System.Windows.Forms.Button
        Me.BTN_FDInfo = New System.Windows.Forms.Button
        Me.BTN_FLInfo = New System.Windows.Forms.Button
        Me.BTN_CVGuide = New System.Windows.Forms.Button
        Me.TXT_Loss = New System.Windows.Forms.TextBox
        Me.FRM_LossModel = New System.Windows.Forms.GroupBox
        Me.OPT_Loss_KvConstant = New System.Windows.Forms.RadioButton
        Me.BTN_CVInfo = New System.Windows.Forms.Button
        Me.BTN_Constants = New System.Windows.Forms.Button
        Me.OPT_Loss_ResistanceCurve = New System.Windows.Forms.RadioButton
        Me.OPT_Loss_KConstant = New System.Windows.Forms.RadioButton
        Me.OPT_Loss_Cv = New System.Windows.Forms.RadioButton
        Me.TAB_Curve = New C1.Win.C1Command.C1DockingTab
        Me.TAB_LossMultipliers = New C1.Win.C1Command.C1DockingTabPage
        Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label
        Me.LBL_OptionalColor = New System.Windows.Forms.Label
        Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.PIC_ButtonImage_EditLossGrid = New System.Windows.Forms.PictureBox
        Me.CMB_MultiplierDiameterUnits = New AFTComboBox
        Me.TXT_Check = New System.Windows.Forms.TextBox
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button
        Me.BTN_GetNominalID = New System.Windows.Forms.Button
        Me.BTN_EditLossGrid = New System.Windows.Forms.Button
        Me.TAB_Curve_Graph = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_Curve = New C1.Win.C1Chart.C1Chart
        Me.LBL_MaxAxisValue = New System.Windows.Forms.Label
        Me.TXT_MaxAxisValue = New System.Windows.Forms.TextBox
        Me.BTN_UpdateGraph = New System.Windows.Forms.Button
        Me.TAB_Parameters = New C1.Win.C1Command.C1DockingTabPage
        Me.IMG_Equation = New System.Windows.Forms.PictureBox
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_FD = New System.Windows.Forms.Label
        Me.LBL_FL = New System.Windows.Forms.Label
        Me.LBL_xt = New System.Windows.Forms.Label
        Me.LBL_ID = New System.Windows.Forms.Label
        Me.LBL_IDOptional = New System.Windows.Forms.Label
        Me.LBL_FDOptional = New System.Windows.Forms.Label
        Me.LBL_FLOptional = New System.Windows.Forms.Label
        Me.LBL_Loss = New System.Windows.Forms.Label
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox
        Me.CMB_BaseAreaType = New AFTComboBox
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox
        Me.CMB_UserBaseAreaUnits = New AFTComboBox
        Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox
        Me.CMB_RestrictedAreaUnits = New AFTComboBox
        Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox
        Me.FRM_DeltaPressure = New System.Windows.Forms.GroupBox
        Me.OPT_DeltaPressureType_Head = New System.Windows.Forms.RadioButton
        Me.OPT_DeltaPressureType_Pressure = New System.Windows.Forms.RadioButton
        Me.CMB_DeltaPressureUnits = New AFTComboBox
        Me.TXT_DeltaPressure = New System.Windows.Forms.TextBox
        Me.LBL_DeltaPressure = New System.Windows.Forms.Label
        Me.FRM_InertiaModel = New System.Windows.Forms.GroupBox
        Me.OPT_Inertia_SwingCheck = New System.Windows.Forms.RadioButton
        Me.BTN_Inertia_Info = New System.Windows.Forms.Button
        Me.OPT_Inertia_Traditional = New System.Windows.Forms.RadioButton
        Me.LBL_WithInertia = New System.Windows.Forms.Label
        Me.LBL_WithoutInertia = New System.Windows.Forms.Label
        Me.PNL_WithoutInertia = New AFTPanel
        Me.PNL_WithInertia = New AFTPanel
        Me.OPT_Inertia_Decelerate = New System.Windows.Forms.RadioButton
        Me.LBL_ThorleyReference = New System.Windows.Forms.Label
        Me.PIC_DynamicPerf = New System.Windows.Forms.PictureBox
        Me.TAB_Transient = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton
        Me.TAB_TransientData = New C1.Win.C1Command.C1DockingTab
        Me.TAB_OpeningTransient = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_TransientTab_OpeningTransient = New System.Windows.Forms.Panel
        Me.BTN_ShowGraph_OpeningTransient = New System.Windows.Forms.Button
        Me.PIC_ButtonImage_OpeningTransient = New System.Windows.Forms.PictureBox
        Me.BTN_EditTransGrid_OpeningTransient = New System.Windows.Forms.Button
        Me.GRD_TransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TAB_ClosingTransient = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_TransientTab_ClosingTransient = New System.Windows.Forms.Panel
        Me.PIC_ButtonImage_ClosingTransient = New System.Windows.Forms.PictureBox
        Me.BTN_ShowGraph_ClosingTransient = New System.Windows.Forms.Button
        Me.BTN_EditTransGrid_ClosingTransient = New System.Windows.Forms.Button
        Me.GRD_TransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
        Me.CHK_AllowReopen = New System.Windows.Forms.CheckBox
        Me.OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        Me.OPT_SpecialCondition_Open = New System.Windows.Forms.RadioButton
        Me.FRM_Display = New System.Windows.Forms.GroupBox
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
        Me.CMB_InitialPressureUnits = New AFTComboBox
        Me.CMB_InitialTemperatureUnits = New AFTComboBox
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label
        Me.LBL_InitialPressure = New System.Windows.Forms.Label
        Me.FRM_Design = New System.Windows.Forms.GroupBox
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label
        Me.FRM_Icon = New System.Windows.Forms.GroupBox
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
        Me.CMB_IconSize = New AFTComboBox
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
        Me.LST_DesignAlerts = New AFTCheckedListBox
        Me.TAB_Sizing = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.LST_Constraints = New AFTCheckedListBox
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
        Me.BTN_SetJctCost = New System.Windows.Forms.Button
        Me.LST_CostsInfo = New AFTListBox
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button
        Me.BTN_SizingSummary = New System.Windows.Forms.Button
        Me.BTN_Constraints = New System.Windows.Forms.Button
        Me.LBL_Constraints = New System.Windows.Forms.Label
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.BTN_ClearText = New System.Windows.Forms.Button
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
        Me.LST_Undefined = New AFTListBox
        Me.LBL_Undefined = New System.Windows.Forms.Label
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
        Me.mCvVsTime = New System.Windows.Forms.ToolStripMenuItem
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_ValveModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_SwingCheck_Model.SuspendLayout()
        Me.FRM_PipeSlope.SuspendLayout()
        CType(Me.PIC_ValveOrientationAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_CheckValveDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ValveCvData.SuspendLayout()
        CType(Me.PIC_CvThetaButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_CvVsTheta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_CloseVelocity.SuspendLayout()
        Me.FRM_LossModel.SuspendLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve.SuspendLayout()
        Me.TAB_LossMultipliers.SuspendLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_ButtonImage_EditLossGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_Graph.SuspendLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Parameters.SuspendLayout()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_RestrictedArea.SuspendLayout()
        Me.FRM_DeltaPressure.SuspendLayout()
        Me.FRM_InertiaModel.SuspendLayout()
        CType(Me.PIC_DynamicPerf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_TransientData.SuspendLayout()
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData.SuspendLayout()
        Me.TAB_OpeningTransient.SuspendLayout()
        Me.FRM_TransientTab_OpeningTransient.SuspendLayout()
        CType(Me.PIC_ButtonImage_OpeningTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_ClosingTransient.SuspendLayout()
        Me.FRM_TransientTab_ClosingTransient.SuspendLayout()
        CType(Me.PIC_ButtonImage_ClosingTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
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
        Me.FRM_Elevation.TabIndex = 16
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
        Me.TXT_Elevation.TabIndex = 18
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
        Me.CMB_ElevationUnits.TabIndex = 19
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
        Me.TXT_ElevationOut.TabIndex = 21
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
        Me.CHK_ElevationSame.TabIndex = 22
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
        Me.LBL_ElevationIn.TabIndex = 17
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
        Me.LBL_ElevationOut.TabIndex = 20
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
        Me.FRM_Pipes.TabIndex = 58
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
        Me.LBL_ConnectedPipe_Downstream.TabIndex = 15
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
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 13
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
        Me.LBL_DownstreamPipe.TabIndex = 14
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
        Me.LBL_UpstreamPipe.TabIndex = 12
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
        Me.BTN_Jump.Location = New System.Drawing.Point(699, 65)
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
        Me.BTN_OK.Location = New System.Drawing.Point(699, 11)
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(699, 38)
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
        Me.BTN_Help.Location = New System.Drawing.Point(699, 92)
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
        Me.TAB_Specs.Controls.Add(Me.TAB_ValveModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.Size = New System.Drawing.Size(772, 493)
        Me.TAB_Specs.TabIndex = 23
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = C1.Win.C1Command.TabStyleEnum.Sloping
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_ValveModel
        '
        Me.TAB_ValveModel.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ValveModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_ValveModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ValveModel.Name = "TAB_ValveModel"
        Me.TAB_ValveModel.Size = New System.Drawing.Size(768, 466)
        Me.TAB_ValveModel.TabIndex = 0
        Me.TAB_ValveModel.Text = "Valve Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_SwingCheck_Model)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_DynPerformance)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_DynamicPerf)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveCvData)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_CloseVelocity)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_BaseArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_IDUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_IDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FLInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_CVGuide)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.TAB_Curve)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_IDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FLOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_BaseAreaType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RestrictedArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_DeltaPressure)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_InertiaModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ThorleyReference)
        Me._FRM_TabFolder_0.Controls.Add(Me.PIC_DynamicPerf)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(768, 466)
        Me._FRM_TabFolder_0.TabIndex = 24
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'FRM_SwingCheck_Model
        '
        Me.FRM_SwingCheck_Model.Controls.Add(Me.BTN_Help_SubmergedWeight)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.BTN_Help_SwingCheckInertia)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.FRM_PipeSlope)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_ValveClosedTorqueUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.PIC_CheckValveDiagram)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_FullyClosedAngle)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_SpringConstantUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_FullyClosedAngle)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_SpringConstant)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_FullyOpenAngle)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_SpringConstant)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_ValveClosedTorque)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_ValveClosedTorque)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_DiskInertiaUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_DiskAreaUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_DiskInertia)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_LengthToCGUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_DiskInertia)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.CMB_DiskWeightUnits)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_DiskArea)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_DiskArea)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_DiskWeight)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.TXT_LengthToCG)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_DiskWeight)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_LengthToCG)
        Me.FRM_SwingCheck_Model.Controls.Add(Me.LBL_FullyOpenAngle)
        Me.FRM_SwingCheck_Model.Location = New System.Drawing.Point(10, 217)
        Me.FRM_SwingCheck_Model.Name = "FRM_SwingCheck_Model"
        Me.FRM_SwingCheck_Model.Size = New System.Drawing.Size(750, 240)
        Me.FRM_SwingCheck_Model.TabIndex = 131
        Me.FRM_SwingCheck_Model.TabStop = False
        Me.FRM_SwingCheck_Model.Text = "Swing Check Valve Model"
        Me.FRM_SwingCheck_Model.Visible = False
        '
        'BTN_Help_SubmergedWeight
        '
        Me.BTN_Help_SubmergedWeight.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_SubmergedWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_SubmergedWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_SubmergedWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_SubmergedWeight.Location = New System.Drawing.Point(249, 97)
        Me.BTN_Help_SubmergedWeight.Name = "BTN_Help_SubmergedWeight"
        Me.BTN_Help_SubmergedWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_SubmergedWeight.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_SubmergedWeight.TabIndex = 135
        Me.BTN_Help_SubmergedWeight.Text = "?"
        Me.BTN_Help_SubmergedWeight.UseVisualStyleBackColor = False
        '
        'BTN_Help_SwingCheckInertia
        '
        Me.BTN_Help_SwingCheckInertia.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_SwingCheckInertia.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_SwingCheckInertia.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_SwingCheckInertia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_SwingCheckInertia.Location = New System.Drawing.Point(249, 20)
        Me.BTN_Help_SwingCheckInertia.Name = "BTN_Help_SwingCheckInertia"
        Me.BTN_Help_SwingCheckInertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_SwingCheckInertia.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_SwingCheckInertia.TabIndex = 134
        Me.BTN_Help_SwingCheckInertia.Text = "?"
        Me.BTN_Help_SwingCheckInertia.UseVisualStyleBackColor = False
        '
        'FRM_PipeSlope
        '
        Me.FRM_PipeSlope.Controls.Add(Me.OPT_ValveOrientation_SpecifyAngle)
        Me.FRM_PipeSlope.Controls.Add(Me.OPT_ValveOrientation_Vertical)
        Me.FRM_PipeSlope.Controls.Add(Me.OPT_ValveOrientation_Horizontal)
        Me.FRM_PipeSlope.Controls.Add(Me.CMB_ValveOrientationAngle)
        Me.FRM_PipeSlope.Controls.Add(Me.PIC_ValveOrientationAngle)
        Me.FRM_PipeSlope.Controls.Add(Me.LBL_ValveOrientationAngle)
        Me.FRM_PipeSlope.Location = New System.Drawing.Point(12, 131)
        Me.FRM_PipeSlope.Name = "FRM_PipeSlope"
        Me.FRM_PipeSlope.Size = New System.Drawing.Size(353, 100)
        Me.FRM_PipeSlope.TabIndex = 133
        Me.FRM_PipeSlope.TabStop = False
        Me.FRM_PipeSlope.Text = "Valve Orientation"
        '
        'OPT_ValveOrientation_SpecifyAngle
        '
        Me.OPT_ValveOrientation_SpecifyAngle.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveOrientation_SpecifyAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveOrientation_SpecifyAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveOrientation_SpecifyAngle.Location = New System.Drawing.Point(11, 66)
        Me.OPT_ValveOrientation_SpecifyAngle.Name = "OPT_ValveOrientation_SpecifyAngle"
        Me.OPT_ValveOrientation_SpecifyAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveOrientation_SpecifyAngle.Size = New System.Drawing.Size(105, 19)
        Me.OPT_ValveOrientation_SpecifyAngle.TabIndex = 103
        Me.OPT_ValveOrientation_SpecifyAngle.TabStop = True
        Me.OPT_ValveOrientation_SpecifyAngle.Tag = "0"
        Me.OPT_ValveOrientation_SpecifyAngle.Text = "Specify Angle"
        Me.OPT_ValveOrientation_SpecifyAngle.UseVisualStyleBackColor = False
        '
        'OPT_ValveOrientation_Vertical
        '
        Me.OPT_ValveOrientation_Vertical.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveOrientation_Vertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveOrientation_Vertical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveOrientation_Vertical.Location = New System.Drawing.Point(11, 42)
        Me.OPT_ValveOrientation_Vertical.Name = "OPT_ValveOrientation_Vertical"
        Me.OPT_ValveOrientation_Vertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveOrientation_Vertical.Size = New System.Drawing.Size(137, 19)
        Me.OPT_ValveOrientation_Vertical.TabIndex = 102
        Me.OPT_ValveOrientation_Vertical.TabStop = True
        Me.OPT_ValveOrientation_Vertical.Tag = "0"
        Me.OPT_ValveOrientation_Vertical.Text = "Vertical (Upward Flow)"
        Me.OPT_ValveOrientation_Vertical.UseVisualStyleBackColor = False
        '
        'OPT_ValveOrientation_Horizontal
        '
        Me.OPT_ValveOrientation_Horizontal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveOrientation_Horizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveOrientation_Horizontal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveOrientation_Horizontal.Location = New System.Drawing.Point(11, 19)
        Me.OPT_ValveOrientation_Horizontal.Name = "OPT_ValveOrientation_Horizontal"
        Me.OPT_ValveOrientation_Horizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveOrientation_Horizontal.Size = New System.Drawing.Size(108, 19)
        Me.OPT_ValveOrientation_Horizontal.TabIndex = 101
        Me.OPT_ValveOrientation_Horizontal.TabStop = True
        Me.OPT_ValveOrientation_Horizontal.Tag = "0"
        Me.OPT_ValveOrientation_Horizontal.Text = "Horizontal"
        Me.OPT_ValveOrientation_Horizontal.UseVisualStyleBackColor = False
        '
        'CMB_ValveOrientationAngle
        '
        Me.CMB_ValveOrientationAngle.FormattingEnabled = True
        Me.CMB_ValveOrientationAngle.Location = New System.Drawing.Point(168, 66)
        Me.CMB_ValveOrientationAngle.Name = "CMB_ValveOrientationAngle"
        Me.CMB_ValveOrientationAngle.Size = New System.Drawing.Size(59, 21)
        Me.CMB_ValveOrientationAngle.TabIndex = 99
        '
        'PIC_ValveOrientationAngle
        '
        Me.PIC_ValveOrientationAngle.Location = New System.Drawing.Point(238, 19)
        Me.PIC_ValveOrientationAngle.Name = "PIC_ValveOrientationAngle"
        Me.PIC_ValveOrientationAngle.Size = New System.Drawing.Size(103, 68)
        Me.PIC_ValveOrientationAngle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_ValveOrientationAngle.TabIndex = 98
        Me.PIC_ValveOrientationAngle.TabStop = False
        '
        'LBL_ValveOrientationAngle
        '
        Me.LBL_ValveOrientationAngle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ValveOrientationAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ValveOrientationAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ValveOrientationAngle.Location = New System.Drawing.Point(124, 69)
        Me.LBL_ValveOrientationAngle.Name = "LBL_ValveOrientationAngle"
        Me.LBL_ValveOrientationAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ValveOrientationAngle.Size = New System.Drawing.Size(46, 21)
        Me.LBL_ValveOrientationAngle.TabIndex = 100
        Me.LBL_ValveOrientationAngle.Text = "a (deg):"
        '
        'CMB_ValveClosedTorqueUnits
        '
        Me.CMB_ValveClosedTorqueUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ValveClosedTorqueUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ValveClosedTorqueUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ValveClosedTorqueUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ValveClosedTorqueUnits.Location = New System.Drawing.Point(491, 45)
        Me.CMB_ValveClosedTorqueUnits.Name = "CMB_ValveClosedTorqueUnits"
        Me.CMB_ValveClosedTorqueUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ValveClosedTorqueUnits.Size = New System.Drawing.Size(71, 21)
        Me.CMB_ValveClosedTorqueUnits.Sorted = True
        Me.CMB_ValveClosedTorqueUnits.TabIndex = 132
        '
        'PIC_CheckValveDiagram
        '
        Me.PIC_CheckValveDiagram.Location = New System.Drawing.Point(545, 84)
        Me.PIC_CheckValveDiagram.Name = "PIC_CheckValveDiagram"
        Me.PIC_CheckValveDiagram.Size = New System.Drawing.Size(186, 136)
        Me.PIC_CheckValveDiagram.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PIC_CheckValveDiagram.TabIndex = 97
        Me.PIC_CheckValveDiagram.TabStop = False
        '
        'TXT_FullyClosedAngle
        '
        Me.TXT_FullyClosedAngle.AcceptsReturn = True
        Me.TXT_FullyClosedAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FullyClosedAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FullyClosedAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FullyClosedAngle.Location = New System.Drawing.Point(424, 96)
        Me.TXT_FullyClosedAngle.MaxLength = 0
        Me.TXT_FullyClosedAngle.Name = "TXT_FullyClosedAngle"
        Me.TXT_FullyClosedAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FullyClosedAngle.Size = New System.Drawing.Size(63, 20)
        Me.TXT_FullyClosedAngle.TabIndex = 95
        '
        'CMB_SpringConstantUnits
        '
        Me.CMB_SpringConstantUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SpringConstantUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SpringConstantUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SpringConstantUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SpringConstantUnits.Location = New System.Drawing.Point(491, 19)
        Me.CMB_SpringConstantUnits.Name = "CMB_SpringConstantUnits"
        Me.CMB_SpringConstantUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SpringConstantUnits.Size = New System.Drawing.Size(71, 21)
        Me.CMB_SpringConstantUnits.Sorted = True
        Me.CMB_SpringConstantUnits.TabIndex = 96
        '
        'LBL_FullyClosedAngle
        '
        Me.LBL_FullyClosedAngle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_FullyClosedAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FullyClosedAngle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FullyClosedAngle.Location = New System.Drawing.Point(288, 99)
        Me.LBL_FullyClosedAngle.Name = "LBL_FullyClosedAngle"
        Me.LBL_FullyClosedAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FullyClosedAngle.Size = New System.Drawing.Size(154, 15)
        Me.LBL_FullyClosedAngle.TabIndex = 94
        Me.LBL_FullyClosedAngle.Text = "A When Fully Closed (deg):"
        '
        'LBL_SpringConstant
        '
        Me.LBL_SpringConstant.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_SpringConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SpringConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SpringConstant.Location = New System.Drawing.Point(289, 23)
        Me.LBL_SpringConstant.Name = "LBL_SpringConstant"
        Me.LBL_SpringConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SpringConstant.Size = New System.Drawing.Size(87, 15)
        Me.LBL_SpringConstant.TabIndex = 88
        Me.LBL_SpringConstant.Text = "Spring Constant:"
        '
        'TXT_FullyOpenAngle
        '
        Me.TXT_FullyOpenAngle.AcceptsReturn = True
        Me.TXT_FullyOpenAngle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FullyOpenAngle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FullyOpenAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FullyOpenAngle.Location = New System.Drawing.Point(424, 71)
        Me.TXT_FullyOpenAngle.MaxLength = 0
        Me.TXT_FullyOpenAngle.Name = "TXT_FullyOpenAngle"
        Me.TXT_FullyOpenAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FullyOpenAngle.Size = New System.Drawing.Size(63, 20)
        Me.TXT_FullyOpenAngle.TabIndex = 93
        '
        'TXT_SpringConstant
        '
        Me.TXT_SpringConstant.AcceptsReturn = True
        Me.TXT_SpringConstant.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SpringConstant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SpringConstant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SpringConstant.Location = New System.Drawing.Point(424, 20)
        Me.TXT_SpringConstant.MaxLength = 0
        Me.TXT_SpringConstant.Name = "TXT_SpringConstant"
        Me.TXT_SpringConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SpringConstant.Size = New System.Drawing.Size(62, 20)
        Me.TXT_SpringConstant.TabIndex = 89
        '
        'TXT_ValveClosedTorque
        '
        Me.TXT_ValveClosedTorque.AcceptsReturn = True
        Me.TXT_ValveClosedTorque.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ValveClosedTorque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ValveClosedTorque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ValveClosedTorque.Location = New System.Drawing.Point(424, 46)
        Me.TXT_ValveClosedTorque.MaxLength = 0
        Me.TXT_ValveClosedTorque.Name = "TXT_ValveClosedTorque"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
