Partial Class BranchForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BranchForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMB_SameAs = New AFTComboBox
        Me.BTN_Jump = New System.Windows.Forms.Button
        Me.CMB_Name = New AFTComboBox
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox
        Me.CMB_CustomList = New AFTComboBox
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox
        Me.CMB_ElevationUnits = New AFTComboBox
        Me.TXT_Elevation = New System.Windows.Forms.TextBox
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab
        Me.TAB_LossCoefficients = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.CMB_ElevDeltaUnits = New AFTComboBox
        Me.BTN_MakePipesSame = New System.Windows.Forms.Button
        Me.GRD_PipeData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TAB_Transient = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton
        Me.TAB_TransientData = New C1.Win.C1Command.C1DockingTab
        Me.TAB_TransientData_FirstTransient = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel
        Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox
        Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button
        Me.PIC_TransientButtonImage_FirstTransient = New System.Windows.Forms.PictureBox
        Me.BTN_EditTransGrid_FirstTransient = New System.Windows.Forms.Button
        Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TAB_TransientData_SecondTransient = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel
        Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.PIC_TransientButtonImage_SecondTransient = New System.Windows.Forms.PictureBox
        Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button
        Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox
        Me.BTN_EditTransGrid_SecondTransient = New System.Windows.Forms.Button
        Me.FRM_Event = New System.Windows.Forms.GroupBox
        Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton
        Me.TAB_Event = New C1.Win.C1Command.C1DockingTab
        Me.TAB_Event_FirstEvent = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel
        Me.CMB_EventOperator_FirstEvent = New AFTComboBox
        Me.CMB_EventSecondObject_FirstEvent = New AFTComboBox
        Me.CMB_EventSecondLocation_FirstEvent = New AFTComboBox
        Me.CMB_EventFirstObject_FirstEvent = New AFTComboBox
        Me.CMB_EventFirstLocation_FirstEvent = New AFTComboBox
        Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox
        Me.CMB_EventValueUnits_FirstEvent = New AFTComboBox
        Me.CMB_EventParameter_FirstEvent = New AFTComboBox
        Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label
        Me.TAB_Event_SecondEvent = New C1.Win.C1Command.C1DockingTabPage
        Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel
        Me.CMB_EventParameter_SecondEvent = New AFTComboBox
        Me.CMB_EventValueUnits_SecondEvent = New AFTComboBox
        Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox
        Me.CMB_EventFirstLocation_SecondEvent = New AFTComboBox
        Me.CMB_EventFirstObject_SecondEvent = New AFTComboBox
        Me.CMB_EventSecondLocation_SecondEvent = New AFTComboBox
        Me.CMB_EventSecondObject_SecondEvent = New AFTComboBox
        Me.CMB_EventOperator_SecondEvent = New AFTComboBox
        Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton
        Me.TAB_Optional = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.CHK_ImposedFlow = New System.Windows.Forms.CheckBox
        Me.FRM_Icon = New System.Windows.Forms.GroupBox
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button
        Me.CMB_IconSize = New AFTComboBox
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
        Me.IMG_Icon = New System.Windows.Forms.PictureBox
        Me.LBL_IconSize = New System.Windows.Forms.Label
        Me.FRM_Display = New System.Windows.Forms.GroupBox
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
        Me.FRM_Design = New System.Windows.Forms.GroupBox
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
        Me.CMB_InitialTemperatureUnits = New AFTComboBox
        Me.CMB_InitialPressureUnits = New AFTComboBox
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton
        Me.LBL_InitialPressure = New System.Windows.Forms.Label
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        Me.OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton
        Me.FRM_Flow = New System.Windows.Forms.GroupBox
        Me.OPT_Flow_Volumetric = New System.Windows.Forms.RadioButton
        Me.OPT_Flow_Mass = New System.Windows.Forms.RadioButton
        Me.CMB_FlowUnits = New AFTComboBox
        Me.TXT_Flow = New System.Windows.Forms.TextBox
        Me.TXT_BoundaryTemperature = New System.Windows.Forms.TextBox
        Me.CMB_BoundaryTemperatureUnits = New AFTComboBox
        Me.CMB_Fluid = New AFTComboBox
        Me.OPT_Temperature_Enthalpy = New System.Windows.Forms.RadioButton
        Me.OPT_Temperature_Temperature = New System.Windows.Forms.RadioButton
        Me.LBL_Fluid = New System.Windows.Forms.Label
        Me.LBL_Flow = New System.Windows.Forms.Label
        Me.LBL_BoundaryTemperature = New System.Windows.Forms.Label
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
        Me.LST_CostsInfo = New AFTListBox
        Me.BTN_SetJctCost = New System.Windows.Forms.Button
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label
        Me.TAB_Notes = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.BTN_ClearText = New System.Windows.Forms.Button
        Me.TAB_Status = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
        Me.LST_Undefined = New AFTListBox
        Me.LBL_Undefined = New System.Windows.Forms.Label
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.LBL_JctNumber = New System.Windows.Forms.Label
        Me.LBL_SameAs = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_CustomList = New System.Windows.Forms.Label
        Me.LBL_NeededPipes = New System.Windows.Forms.Label
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
        Me.FRM_Elevation.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_LossCoefficients.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.GRD_PipeData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_TransientData.SuspendLayout()
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData.SuspendLayout()
        Me.TAB_TransientData_FirstTransient.SuspendLayout()
        Me.FRM_TransientTab_FirstTransient.SuspendLayout()
        CType(Me.PIC_TransientButtonImage_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData_SecondTransient.SuspendLayout()
        Me.FRM_TransientTab_SecondTransient.SuspendLayout()
        CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_TransientButtonImage_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Event.SuspendLayout()
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Event.SuspendLayout()
        Me.TAB_Event_FirstEvent.SuspendLayout()
        Me.FRM_EventTab_FirstEvent.SuspendLayout()
        Me.TAB_Event_SecondEvent.SuspendLayout()
        Me.FRM_EventTab_SecondEvent.SuspendLayout()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_Flow.SuspendLayout()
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
        'CMB_SameAs
        '
        Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SameAs.Location = New System.Drawing.Point(128, 82)
        Me.CMB_SameAs.Name = "CMB_SameAs"
        Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SameAs.Size = New System.Drawing.Size(211, 21)
        Me.CMB_SameAs.TabIndex = 11
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Location = New System.Drawing.Point(567, 65)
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
        Me.CMB_Name.Size = New System.Drawing.Size(211, 21)
        Me.CMB_Name.Sorted = True
        Me.CMB_Name.TabIndex = 7
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(567, 11)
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(567, 38)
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
        Me.BTN_Help.Location = New System.Drawing.Point(567, 92)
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
        Me.CMB_CustomList.Size = New System.Drawing.Size(211, 21)
        Me.CMB_CustomList.Sorted = True
        Me.CMB_CustomList.TabIndex = 9
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(347, 58)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(185, 47)
        Me.FRM_Elevation.TabIndex = 13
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
        Me.CMB_ElevationUnits.TabIndex = 15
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
        Me.TXT_Elevation.TabIndex = 14
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_LossCoefficients)
        Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 122)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 2
        Me.TAB_Specs.Size = New System.Drawing.Size(644, 354)
        Me.TAB_Specs.TabIndex = 16
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.TAB_Specs.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Specs.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TAB_LossCoefficients
        '
        Me.TAB_LossCoefficients.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_LossCoefficients.CaptionText = "&Loss Coefficients"
        Me.TAB_LossCoefficients.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_LossCoefficients.Location = New System.Drawing.Point(2, 25)
        Me.TAB_LossCoefficients.Name = "TAB_LossCoefficients"
        Me.TAB_LossCoefficients.Size = New System.Drawing.Size(640, 327)
        Me.TAB_LossCoefficients.TabIndex = 0
        Me.TAB_LossCoefficients.Text = "&Loss Coefficients"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_ElevDeltaUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_MakePipesSame)
        Me._FRM_TabFolder_0.Controls.Add(Me.GRD_PipeData)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(640, 327)
        Me._FRM_TabFolder_0.TabIndex = 17
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'CMB_ElevDeltaUnits
        '
        Me.CMB_ElevDeltaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ElevDeltaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ElevDeltaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ElevDeltaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ElevDeltaUnits.Location = New System.Drawing.Point(185, 125)
        Me.CMB_ElevDeltaUnits.Name = "CMB_ElevDeltaUnits"
        Me.CMB_ElevDeltaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ElevDeltaUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_ElevDeltaUnits.TabIndex = 20
        '
        'BTN_MakePipesSame
        '
        Me.BTN_MakePipesSame.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MakePipesSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MakePipesSame.Enabled = False
        Me.BTN_MakePipesSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_MakePipesSame.Location = New System.Drawing.Point(10, 124)
        Me.BTN_MakePipesSame.Name = "BTN_MakePipesSame"
        Me.BTN_MakePipesSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MakePipesSame.Size = New System.Drawing.Size(169, 21)
        Me.BTN_MakePipesSame.TabIndex = 19
        Me.BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
        Me.BTN_MakePipesSame.UseVisualStyleBackColor = False
        '
        'GRD_PipeData
        '
        Me.GRD_PipeData.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_PipeData.Cols = 5
        Me.GRD_PipeData.ColumnInfo = "5,1,0,0,0,110,Columns:"
        Me.GRD_PipeData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PipeData.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExSortShow
        Me.GRD_PipeData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_PipeData.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeData.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_PipeData.Location = New System.Drawing.Point(10, 9)
        Me.GRD_PipeData.Name = "GRD_PipeData"
        Me.GRD_PipeData.NodeClosedPicture = Nothing
        Me.GRD_PipeData.NodeOpenPicture = Nothing
        Me.GRD_PipeData.OutlineCol = -1
        Me.GRD_PipeData.Rows = 2
        Me.GRD_PipeData.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_PipeData.Size = New System.Drawing.Size(619, 109)
        Me.GRD_PipeData.TabIndex = 18
        Me.GRD_PipeData.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_Transient
        '
        Me.TAB_Transient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Transient.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_Transient.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Transient.Name = "TAB_Transient"
        Me.TAB_Transient.Size = New System.Drawing.Size(640, 327)
        Me.TAB_Transient.TabIndex = 1
        Me.TAB_Transient.Text = "&Transient"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TransientData)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Event)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_ApplyTransient)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(640, 327)
        Me._FRM_TabFolder_1.TabIndex = 21
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'FRM_TransientData
        '
        Me.FRM_TransientData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Relative)
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Absolute)
        Me.FRM_TransientData.Controls.Add(Me.TAB_TransientData)
        Me.FRM_TransientData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientData.Location = New System.Drawing.Point(351, 16)
        Me.FRM_TransientData.Name = "FRM_TransientData"
        Me.FRM_TransientData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientData.Size = New System.Drawing.Size(278, 302)
        Me.FRM_TransientData.TabIndex = 30
        Me.FRM_TransientData.TabStop = False
        Me.FRM_TransientData.Text = "Transient Data"
        '
        'OPT_AbsoluteTransient_Relative
        '
        Me.OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
        Me.OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
        Me.OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
        Me.OPT_AbsoluteTransient_Relative.TabIndex = 32
        Me.OPT_AbsoluteTransient_Relative.TabStop = True
        Me.OPT_AbsoluteTransient_Relative.Tag = "1"
        Me.OPT_AbsoluteTransient_Relative.Text = "Relative To Steady-State Val&ue"
        Me.OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
        '
        'OPT_AbsoluteTransient_Absolute
        '
        Me.OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
        Me.OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
        Me.OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(145, 19)
        Me.OPT_AbsoluteTransient_Absolute.TabIndex = 31
        Me.OPT_AbsoluteTransient_Absolute.TabStop = True
        Me.OPT_AbsoluteTransient_Absolute.Tag = "0"
        Me.OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
        Me.OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
        '
        'TAB_TransientData
        '
        Me.TAB_TransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_FirstTransient)
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_SecondTransient)
        Me.TAB_TransientData.Location = New System.Drawing.Point(15, 59)
        Me.TAB_TransientData.Name = "TAB_TransientData"
        Me.TAB_TransientData.Size = New System.Drawing.Size(250, 233)
        Me.TAB_TransientData.TabIndex = 120
        Me.TAB_TransientData.TabsSpacing = 0
        Me.TAB_TransientData.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.TAB_TransientData.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
        Me.TAB_TransientData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TAB_TransientData_FirstTransient
        '
        Me.TAB_TransientData_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_FirstTransient.Controls.Add(Me.FRM_TransientTab_FirstTransient)
        Me.TAB_TransientData_FirstTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_FirstTransient.Name = "TAB_TransientData_FirstTransient"
        Me.TAB_TransientData_FirstTransient.Size = New System.Drawing.Size(246, 206)
        Me.TAB_TransientData_FirstTransient.TabIndex = 0
        Me.TAB_TransientData_FirstTransient.Text = "&First Transient"
        '
        'FRM_TransientTab_FirstTransient
        '
        Me.FRM_TransientTab_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.CHK_RepeatTransient_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_ShowGraph_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.PIC_TransientButtonImage_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_EditTransGrid_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.GRD_TransientData_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_FirstTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_FirstTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_FirstTransient.Name = "FRM_TransientTab_FirstTransient"
        Me.FRM_TransientTab_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_FirstTransient.Size = New System.Drawing.Size(246, 206)
        Me.FRM_TransientTab_FirstTransient.TabIndex = 47
        Me.FRM_TransientTab_FirstTransient.Text = "Frame1"
        '
        'CHK_RepeatTransient_FirstTransient
        '
        Me.CHK_RepeatTransient_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_FirstTransient.Checked = True
        Me.CHK_RepeatTransient_FirstTransient.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_RepeatTransient_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_FirstTransient.Location = New System.Drawing.Point(5, 181)
        Me.CHK_RepeatTransient_FirstTransient.Name = "CHK_RepeatTransient_FirstTransient"
        Me.CHK_RepeatTransient_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_FirstTransient.Size = New System.Drawing.Size(110, 23)
        Me.CHK_RepeatTransient_FirstTransient.TabIndex = 51
        Me.CHK_RepeatTransient_FirstTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_FirstTransient.UseVisualStyleBackColor = False
        '
        'BTN_ShowGraph_FirstTransient
        '
        Me.BTN_ShowGraph_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_FirstTransient.Location = New System.Drawing.Point(94, 157)
        Me.BTN_ShowGraph_FirstTransient.Name = "BTN_ShowGraph_FirstTransient"
        Me.BTN_ShowGraph_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_FirstTransient.Size = New System.Drawing.Size(93, 21)
        Me.BTN_ShowGraph_FirstTransient.TabIndex = 50
        Me.BTN_ShowGraph_FirstTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_FirstTransient.UseVisualStyleBackColor = False
        '
        'PIC_TransientButtonImage_FirstTransient
        '
        Me.PIC_TransientButtonImage_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TransientButtonImage_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TransientButtonImage_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TransientButtonImage_FirstTransient.Image = CType(resources.GetObject("PIC_TransientButtonImage_FirstTransient.Image"), System.Drawing.Image)
        Me.PIC_TransientButtonImage_FirstTransient.Location = New System.Drawing.Point(65, 164)
        Me.PIC_TransientButtonImage_FirstTransient.Name = "PIC_TransientButtonImage_FirstTransient"
        Me.PIC_TransientButtonImage_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TransientButtonImage_FirstTransient.Size = New System.Drawing.Size(13, 9)
        Me.PIC_TransientButtonImage_FirstTransient.TabIndex = 122
        Me.PIC_TransientButtonImage_FirstTransient.TabStop = False
        '
        'BTN_EditTransGrid_FirstTransient
        '
        Me.BTN_EditTransGrid_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_FirstTransient.Location = New System.Drawing.Point(5, 157)
        Me.BTN_EditTransGrid_FirstTransient.Name = "BTN_EditTransGrid_FirstTransient"
        Me.BTN_EditTransGrid_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_FirstTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_FirstTransient.TabIndex = 49
        Me.BTN_EditTransGrid_FirstTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_FirstTransient.UseVisualStyleBackColor = False
        '
        'GRD_TransientData_FirstTransient
        '
        Me.GRD_TransientData_FirstTransient.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_TransientData_FirstTransient.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GRD_TransientData_FirstTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_FirstTransient.ExtendLastCol = True
        Me.GRD_TransientData_FirstTransient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_TransientData_FirstTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_FirstTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.GRD_TransientData_FirstTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_FirstTransient.Name = "GRD_TransientData_FirstTransient"
        Me.GRD_TransientData_FirstTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_FirstTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_FirstTransient.OutlineCol = -1
        Me.GRD_TransientData_FirstTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_FirstTransient.Size = New System.Drawing.Size(236, 149)
        Me.GRD_TransientData_FirstTransient.TabIndex = 48
        Me.GRD_TransientData_FirstTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_TransientData_SecondTransient
        '
        Me.TAB_TransientData_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_SecondTransient.Controls.Add(Me.FRM_TransientTab_SecondTransient)
        Me.TAB_TransientData_SecondTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_SecondTransient.Name = "TAB_TransientData_SecondTransient"
        Me.TAB_TransientData_SecondTransient.Size = New System.Drawing.Size(246, 206)
        Me.TAB_TransientData_SecondTransient.TabIndex = 1
        Me.TAB_TransientData_SecondTransient.Text = "S&econd Transient"
        '
        'FRM_TransientTab_SecondTransient
        '
        Me.FRM_TransientTab_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.GRD_TransientData_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.PIC_TransientButtonImage_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_ShowGraph_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.CHK_RepeatTransient_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_EditTransGrid_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_SecondTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_SecondTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_SecondTransient.Name = "FRM_TransientTab_SecondTransient"
        Me.FRM_TransientTab_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_SecondTransient.Size = New System.Drawing.Size(246, 206)
        Me.FRM_TransientTab_SecondTransient.TabIndex = 66
        Me.FRM_TransientTab_SecondTransient.Text = "Frame1"
        '
        'GRD_TransientData_SecondTransient
        '
        Me.GRD_TransientData_SecondTransient.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.GRD_TransientData_SecondTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_SecondTransient.ExtendLastCol = True
        Me.GRD_TransientData_SecondTransient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_TransientData_SecondTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_SecondTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_SecondTransient.Name = "GRD_TransientData_SecondTransient"
        Me.GRD_TransientData_SecondTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_SecondTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_SecondTransient.OutlineCol = -1
        Me.GRD_TransientData_SecondTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_SecondTransient.Size = New System.Drawing.Size(236, 149)
        Me.GRD_TransientData_SecondTransient.TabIndex = 67
        Me.GRD_TransientData_SecondTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'PIC_TransientButtonImage_SecondTransient
        '
        Me.PIC_TransientButtonImage_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_TransientButtonImage_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_TransientButtonImage_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_TransientButtonImage_SecondTransient.Image = CType(resources.GetObject("PIC_TransientButtonImage_SecondTransient.Image"), System.Drawing.Image)
        Me.PIC_TransientButtonImage_SecondTransient.Location = New System.Drawing.Point(65, 164)
        Me.PIC_TransientButtonImage_SecondTransient.Name = "PIC_TransientButtonImage_SecondTransient"
        Me.PIC_TransientButtonImage_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_TransientButtonImage_SecondTransient.Size = New System.Drawing.Size(13, 9)
        Me.PIC_TransientButtonImage_SecondTransient.TabIndex = 121
        Me.PIC_TransientButtonImage_SecondTransient.TabStop = False
        '
        'BTN_ShowGraph_SecondTransient
        '
        Me.BTN_ShowGraph_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_SecondTransient.Location = New System.Drawing.Point(94, 157)
        Me.BTN_ShowGraph_SecondTransient.Name = "BTN_ShowGraph_SecondTransient"
        Me.BTN_ShowGraph_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_SecondTransient.Size = New System.Drawing.Size(93, 21)
        Me.BTN_ShowGraph_SecondTransient.TabIndex = 69
        Me.BTN_ShowGraph_SecondTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_SecondTransient.UseVisualStyleBackColor = False
        '
        'CHK_RepeatTransient_SecondTransient
        '
        Me.CHK_RepeatTransient_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_SecondTransient.Checked = True
        Me.CHK_RepeatTransient_SecondTransient.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_RepeatTransient_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_SecondTransient.Location = New System.Drawing.Point(5, 181)
        Me.CHK_RepeatTransient_SecondTransient.Name = "CHK_RepeatTransient_SecondTransient"
        Me.CHK_RepeatTransient_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_SecondTransient.Size = New System.Drawing.Size(114, 23)
        Me.CHK_RepeatTransient_SecondTransient.TabIndex = 70
        Me.CHK_RepeatTransient_SecondTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_SecondTransient.UseVisualStyleBackColor = False
        '
        'BTN_EditTransGrid_SecondTransient
        '
        Me.BTN_EditTransGrid_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_SecondTransient.Location = New System.Drawing.Point(5, 157)
        Me.BTN_EditTransGrid_SecondTransient.Name = "BTN_EditTransGrid_SecondTransient"
        Me.BTN_EditTransGrid_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_SecondTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_SecondTransient.TabIndex = 68
        Me.BTN_EditTransGrid_SecondTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_SecondTransient.UseVisualStyleBackColor = False
        '
        'FRM_Event
        '
        Me.FRM_Event.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualSequential)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Single)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Time)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualCyclic)
        Me.FRM_Event.Controls.Add(Me.TAB_Event)
        Me.FRM_Event.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Event.Location = New System.Drawing.Point(11, 83)
        Me.FRM_Event.Name = "FRM_Event"
        Me.FRM_Event.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Event.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Event.Size = New System.Drawing.Size(330, 235)
        Me.FRM_Event.TabIndex = 25
        Me.FRM_Event.TabStop = False
        Me.FRM_Event.Text = "Initiation of Transient"
        '
        'OPT_StartTransient_DualSequential
        '
        Me.OPT_StartTransient_DualSequential.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_DualSequential.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_DualSequential.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_DualSequential.Location = New System.Drawing.Point(118, 36)
        Me.OPT_StartTransient_DualSequential.Name = "OPT_StartTransient_DualSequential"
        Me.OPT_StartTransient_DualSequential.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_DualSequential.Size = New System.Drawing.Size(137, 19)
        Me.OPT_StartTransient_DualSequential.TabIndex = 29
        Me.OPT_StartTransient_DualSequential.TabStop = True
        Me.OPT_StartTransient_DualSequential.Tag = "3"
        Me.OPT_StartTransient_DualSequential.Text = "Dual Event Se&quential"
        Me.OPT_StartTransient_DualSequential.UseVisualStyleBackColor = False
        '
        'OPT_StartTransient_Single
        '
        Me.OPT_StartTransient_Single.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_Single.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_Single.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_Single.Location = New System.Drawing.Point(22, 36)
        Me.OPT_StartTransient_Single.Name = "OPT_StartTransient_Single"
        Me.OPT_StartTransient_Single.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_Single.Size = New System.Drawing.Size(90, 19)
        Me.OPT_StartTransient_Single.TabIndex = 27
        Me.OPT_StartTransient_Single.TabStop = True
        Me.OPT_StartTransient_Single.Tag = "1"
        Me.OPT_StartTransient_Single.Text = "&Single Event"
        Me.OPT_StartTransient_Single.UseVisualStyleBackColor = False
        '
        'OPT_StartTransient_Time
        '
        Me.OPT_StartTransient_Time.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_Time.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_Time.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_Time.Location = New System.Drawing.Point(22, 18)
        Me.OPT_StartTransient_Time.Name = "OPT_StartTransient_Time"
        Me.OPT_StartTransient_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_Time.Size = New System.Drawing.Size(49, 19)
        Me.OPT_StartTransient_Time.TabIndex = 26
        Me.OPT_StartTransient_Time.TabStop = True
        Me.OPT_StartTransient_Time.Tag = "0"
        Me.OPT_StartTransient_Time.Text = "T&ime"
        Me.OPT_StartTransient_Time.UseVisualStyleBackColor = False
        '
        'OPT_StartTransient_DualCyclic
        '
        Me.OPT_StartTransient_DualCyclic.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_DualCyclic.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_DualCyclic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_DualCyclic.Location = New System.Drawing.Point(118, 18)
        Me.OPT_StartTransient_DualCyclic.Name = "OPT_StartTransient_DualCyclic"
        Me.OPT_StartTransient_DualCyclic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_DualCyclic.Size = New System.Drawing.Size(153, 19)
        Me.OPT_StartTransient_DualCyclic.TabIndex = 28
        Me.OPT_StartTransient_DualCyclic.TabStop = True
        Me.OPT_StartTransient_DualCyclic.Tag = "2"
        Me.OPT_StartTransient_DualCyclic.Text = "Dual Event C&yclic"
        Me.OPT_StartTransient_DualCyclic.UseVisualStyleBackColor = False
        '
        'TAB_Event
        '
        Me.TAB_Event.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Event.Controls.Add(Me.TAB_Event_FirstEvent)
        Me.TAB_Event.Controls.Add(Me.TAB_Event_SecondEvent)
        Me.TAB_Event.Location = New System.Drawing.Point(16, 60)
        Me.TAB_Event.Name = "TAB_Event"
        Me.TAB_Event.Size = New System.Drawing.Size(298, 165)
        Me.TAB_Event.TabIndex = 119
        Me.TAB_Event.TabsSpacing = 0
        Me.TAB_Event.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.TAB_Event.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
        Me.TAB_Event.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TAB_Event_FirstEvent
        '
        Me.TAB_Event_FirstEvent.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Event_FirstEvent.Controls.Add(Me.FRM_EventTab_FirstEvent)
        Me.TAB_Event_FirstEvent.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Event_FirstEvent.Name = "TAB_Event_FirstEvent"
        Me.TAB_Event_FirstEvent.Size = New System.Drawing.Size(294, 138)
        Me.TAB_Event_FirstEvent.TabIndex = 0
        Me.TAB_Event_FirstEvent.Text = "&First Event"
        '
        'FRM_EventTab_FirstEvent
        '
        Me.FRM_EventTab_FirstEvent.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventOperator_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondLocation_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstLocation_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.TXT_EventValue_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventValueUnits_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventParameter_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_Operator_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventSecondObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventFirstObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventValue_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventParameter_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_EventTab_FirstEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_EventTab_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EventTab_FirstEvent.Location = New System.Drawing.Point(0, 0)
        Me.FRM_EventTab_FirstEvent.Name = "FRM_EventTab_FirstEvent"
        Me.FRM_EventTab_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EventTab_FirstEvent.Size = New System.Drawing.Size(294, 138)
        Me.FRM_EventTab_FirstEvent.TabIndex = 33
        '
        'CMB_EventOperator_FirstEvent
        '
        Me.CMB_EventOperator_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventOperator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventOperator_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventOperator_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventOperator_FirstEvent.Location = New System.Drawing.Point(86, 37)
        Me.CMB_EventOperator_FirstEvent.Name = "CMB_EventOperator_FirstEvent"
        Me.CMB_EventOperator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventOperator_FirstEvent.Size = New System.Drawing.Size(166, 21)
        Me.CMB_EventOperator_FirstEvent.TabIndex = 37
        '
        'CMB_EventSecondObject_FirstEvent
        '
        Me.CMB_EventSecondObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(86, 111)
        Me.CMB_EventSecondObject_FirstEvent.Name = "CMB_EventSecondObject_FirstEvent"
        Me.CMB_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventSecondObject_FirstEvent.TabIndex = 45
        '
        'CMB_EventSecondLocation_FirstEvent
        '
        Me.CMB_EventSecondLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondLocation_FirstEvent.Location = New System.Drawing.Point(204, 111)
        Me.CMB_EventSecondLocation_FirstEvent.Name = "CMB_EventSecondLocation_FirstEvent"
        Me.CMB_EventSecondLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventSecondLocation_FirstEvent.TabIndex = 46
        '
        'CMB_EventFirstObject_FirstEvent
        '
        Me.CMB_EventFirstObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(86, 86)
        Me.CMB_EventFirstObject_FirstEvent.Name = "CMB_EventFirstObject_FirstEvent"
        Me.CMB_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventFirstObject_FirstEvent.TabIndex = 42
        '
        'CMB_EventFirstLocation_FirstEvent
        '
        Me.CMB_EventFirstLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventFirstLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstLocation_FirstEvent.Location = New System.Drawing.Point(204, 86)
        Me.CMB_EventFirstLocation_FirstEvent.Name = "CMB_EventFirstLocation_FirstEvent"
        Me.CMB_EventFirstLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventFirstLocation_FirstEvent.TabIndex = 43
        '
        'TXT_EventValue_FirstEvent
        '
        Me.TXT_EventValue_FirstEvent.AcceptsReturn = True
        Me.TXT_EventValue_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EventValue_FirstEvent.Location = New System.Drawing.Point(86, 61)
        Me.TXT_EventValue_FirstEvent.MaxLength = 0
        Me.TXT_EventValue_FirstEvent.Name = "TXT_EventValue_FirstEvent"
        Me.TXT_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EventValue_FirstEvent.Size = New System.Drawing.Size(51, 20)
        Me.TXT_EventValue_FirstEvent.TabIndex = 39
        '
        'CMB_EventValueUnits_FirstEvent
        '
        Me.CMB_EventValueUnits_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventValueUnits_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventValueUnits_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventValueUnits_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventValueUnits_FirstEvent.Location = New System.Drawing.Point(140, 61)
        Me.CMB_EventValueUnits_FirstEvent.Name = "CMB_EventValueUnits_FirstEvent"
        Me.CMB_EventValueUnits_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventValueUnits_FirstEvent.Size = New System.Drawing.Size(112, 21)
        Me.CMB_EventValueUnits_FirstEvent.Sorted = True
        Me.CMB_EventValueUnits_FirstEvent.TabIndex = 40
        '
        'CMB_EventParameter_FirstEvent
        '
        Me.CMB_EventParameter_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventParameter_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventParameter_FirstEvent.Location = New System.Drawing.Point(86, 13)
        Me.CMB_EventParameter_FirstEvent.Name = "CMB_EventParameter_FirstEvent"
        Me.CMB_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventParameter_FirstEvent.Size = New System.Drawing.Size(201, 21)
        Me.CMB_EventParameter_FirstEvent.Sorted = True
        Me.CMB_EventParameter_FirstEvent.TabIndex = 35
        '
        'LBL_Operator_FirstEvent
        '
        Me.LBL_Operator_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Operator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Operator_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Operator_FirstEvent.Location = New System.Drawing.Point(9, 41)
        Me.LBL_Operator_FirstEvent.Name = "LBL_Operator_FirstEvent"
        Me.LBL_Operator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Operator_FirstEvent.Size = New System.Drawing.Size(59, 14)
        Me.LBL_Operator_FirstEvent.TabIndex = 36
        Me.LBL_Operator_FirstEvent.Text = "Condition:"
        '
        'LBL_EventSecondObject_FirstEvent
        '
        Me.LBL_EventSecondObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(9, 115)
        Me.LBL_EventSecondObject_FirstEvent.Name = "LBL_EventSecondObject_FirstEvent"
        Me.LBL_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(77, 14)
        Me.LBL_EventSecondObject_FirstEvent.TabIndex = 44
        Me.LBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
        '
        'LBL_EventFirstObject_FirstEvent
        '
        Me.LBL_EventFirstObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(9, 90)
        Me.LBL_EventFirstObject_FirstEvent.Name = "LBL_EventFirstObject_FirstEvent"
        Me.LBL_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(79, 14)
        Me.LBL_EventFirstObject_FirstEvent.TabIndex = 41
        Me.LBL_EventFirstObject_FirstEvent.Text = "Junction:"
        '
        'LBL_EventValue_FirstEvent
        '
        Me.LBL_EventValue_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventValue_FirstEvent.Location = New System.Drawing.Point(9, 65)
        Me.LBL_EventValue_FirstEvent.Name = "LBL_EventValue_FirstEvent"
        Me.LBL_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventValue_FirstEvent.Size = New System.Drawing.Size(65, 14)
        Me.LBL_EventValue_FirstEvent.TabIndex = 38
        Me.LBL_EventValue_FirstEvent.Text = "Value:"
        '
        'LBL_EventParameter_FirstEvent
        '
        Me.LBL_EventParameter_FirstEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventParameter_FirstEvent.Location = New System.Drawing.Point(9, 17)
        Me.LBL_EventParameter_FirstEvent.Name = "LBL_EventParameter_FirstEvent"
        Me.LBL_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventParameter_FirstEvent.Size = New System.Drawing.Size(89, 14)
        Me.LBL_EventParameter_FirstEvent.TabIndex = 34
        Me.LBL_EventParameter_FirstEvent.Text = "Event Type:"
        '
        'TAB_Event_SecondEvent
        '
        Me.TAB_Event_SecondEvent.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Event_SecondEvent.Controls.Add(Me.FRM_EventTab_SecondEvent)
        Me.TAB_Event_SecondEvent.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Event_SecondEvent.Name = "TAB_Event_SecondEvent"
        Me.TAB_Event_SecondEvent.Size = New System.Drawing.Size(294, 138)
        Me.TAB_Event_SecondEvent.TabIndex = 1
        Me.TAB_Event_SecondEvent.Text = "S&econd Event"
        '
        'FRM_EventTab_SecondEvent
        '
        Me.FRM_EventTab_SecondEvent.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventParameter_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventValueUnits_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.TXT_EventValue_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstLocation_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondLocation_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventOperator_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventParameter_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventValue_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventFirstObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventSecondObject_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_Operator_SecondEvent)
        Me.FRM_EventTab_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_EventTab_SecondEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_EventTab_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EventTab_SecondEvent.Location = New System.Drawing.Point(0, 0)
        Me.FRM_EventTab_SecondEvent.Name = "FRM_EventTab_SecondEvent"
        Me.FRM_EventTab_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EventTab_SecondEvent.Size = New System.Drawing.Size(294, 138)
        Me.FRM_EventTab_SecondEvent.TabIndex = 52
        '
        'CMB_EventParameter_SecondEvent
        '
        Me.CMB_EventParameter_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventParameter_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventParameter_SecondEvent.Location = New System.Drawing.Point(86, 13)
        Me.CMB_EventParameter_SecondEvent.Name = "CMB_EventParameter_SecondEvent"
        Me.CMB_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventParameter_SecondEvent.Size = New System.Drawing.Size(201, 21)
        Me.CMB_EventParameter_SecondEvent.Sorted = True
        Me.CMB_EventParameter_SecondEvent.TabIndex = 54
        '
        'CMB_EventValueUnits_SecondEvent
        '
        Me.CMB_EventValueUnits_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventValueUnits_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventValueUnits_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventValueUnits_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventValueUnits_SecondEvent.Location = New System.Drawing.Point(140, 61)
        Me.CMB_EventValueUnits_SecondEvent.Name = "CMB_EventValueUnits_SecondEvent"
        Me.CMB_EventValueUnits_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventValueUnits_SecondEvent.Size = New System.Drawing.Size(112, 21)
        Me.CMB_EventValueUnits_SecondEvent.Sorted = True
        Me.CMB_EventValueUnits_SecondEvent.TabIndex = 59
        '
        'TXT_EventValue_SecondEvent
        '
        Me.TXT_EventValue_SecondEvent.AcceptsReturn = True
        Me.TXT_EventValue_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EventValue_SecondEvent.Location = New System.Drawing.Point(86, 61)
        Me.TXT_EventValue_SecondEvent.MaxLength = 0
        Me.TXT_EventValue_SecondEvent.Name = "TXT_EventValue_SecondEvent"
        Me.TXT_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EventValue_SecondEvent.Size = New System.Drawing.Size(51, 20)
        Me.TXT_EventValue_SecondEvent.TabIndex = 58
        '
        'CMB_EventFirstLocation_SecondEvent
        '
        Me.CMB_EventFirstLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventFirstLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstLocation_SecondEvent.Location = New System.Drawing.Point(204, 86)
        Me.CMB_EventFirstLocation_SecondEvent.Name = "CMB_EventFirstLocation_SecondEvent"
        Me.CMB_EventFirstLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventFirstLocation_SecondEvent.TabIndex = 62
        '
        'CMB_EventFirstObject_SecondEvent
        '
        Me.CMB_EventFirstObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(86, 86)
        Me.CMB_EventFirstObject_SecondEvent.Name = "CMB_EventFirstObject_SecondEvent"
        Me.CMB_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventFirstObject_SecondEvent.TabIndex = 61
        '
        'CMB_EventSecondLocation_SecondEvent
        '
        Me.CMB_EventSecondLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondLocation_SecondEvent.Location = New System.Drawing.Point(204, 111)
        Me.CMB_EventSecondLocation_SecondEvent.Name = "CMB_EventSecondLocation_SecondEvent"
        Me.CMB_EventSecondLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventSecondLocation_SecondEvent.TabIndex = 65
        '
        'CMB_EventSecondObject_SecondEvent
        '
        Me.CMB_EventSecondObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(86, 111)
        Me.CMB_EventSecondObject_SecondEvent.Name = "CMB_EventSecondObject_SecondEvent"
        Me.CMB_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventSecondObject_SecondEvent.TabIndex = 64
        '
        'CMB_EventOperator_SecondEvent
        '
        Me.CMB_EventOperator_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventOperator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventOperator_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventOperator_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventOperator_SecondEvent.Location = New System.Drawing.Point(86, 37)
        Me.CMB_EventOperator_SecondEvent.Name = "CMB_EventOperator_SecondEvent"
        Me.CMB_EventOperator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventOperator_SecondEvent.Size = New System.Drawing.Size(166, 21)
        Me.CMB_EventOperator_SecondEvent.TabIndex = 56
        '
        'LBL_EventParameter_SecondEvent
        '
        Me.LBL_EventParameter_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventParameter_SecondEvent.Location = New System.Drawing.Point(9, 17)
        Me.LBL_EventParameter_SecondEvent.Name = "LBL_EventParameter_SecondEvent"
        Me.LBL_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventParameter_SecondEvent.Size = New System.Drawing.Size(89, 14)
        Me.LBL_EventParameter_SecondEvent.TabIndex = 53
        Me.LBL_EventParameter_SecondEvent.Text = "Event Type:"
        '
        'LBL_EventValue_SecondEvent
        '
        Me.LBL_EventValue_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventValue_SecondEvent.Location = New System.Drawing.Point(9, 65)
        Me.LBL_EventValue_SecondEvent.Name = "LBL_EventValue_SecondEvent"
        Me.LBL_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventValue_SecondEvent.Size = New System.Drawing.Size(65, 14)
        Me.LBL_EventValue_SecondEvent.TabIndex = 57
        Me.LBL_EventValue_SecondEvent.Text = "Value:"
        '
        'LBL_EventFirstObject_SecondEvent
        '
        Me.LBL_EventFirstObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(9, 90)
        Me.LBL_EventFirstObject_SecondEvent.Name = "LBL_EventFirstObject_SecondEvent"
        Me.LBL_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(80, 14)
        Me.LBL_EventFirstObject_SecondEvent.TabIndex = 60
        Me.LBL_EventFirstObject_SecondEvent.Text = "Junction:"
        '
        'LBL_EventSecondObject_SecondEvent
        '
        Me.LBL_EventSecondObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(9, 115)
        Me.LBL_EventSecondObject_SecondEvent.Name = "LBL_EventSecondObject_SecondEvent"
        Me.LBL_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(77, 14)
        Me.LBL_EventSecondObject_SecondEvent.TabIndex = 63
        Me.LBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
        '
        'LBL_Operator_SecondEvent
        '
        Me.LBL_Operator_SecondEvent.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Operator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Operator_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Operator_SecondEvent.Location = New System.Drawing.Point(9, 41)
        Me.LBL_Operator_SecondEvent.Name = "LBL_Operator_SecondEvent"
        Me.LBL_Operator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Operator_SecondEvent.Size = New System.Drawing.Size(59, 14)
        Me.LBL_Operator_SecondEvent.TabIndex = 55
        Me.LBL_Operator_SecondEvent.Text = "Condition:"
        '
        'FRM_ApplyTransient
        '
        Me.FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_Ignore)
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_None)
        Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ApplyTransient.Location = New System.Drawing.Point(11, 16)
        Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
        Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ApplyTransient.Size = New System.Drawing.Size(330, 63)
        Me.FRM_ApplyTransient.TabIndex = 22
        Me.FRM_ApplyTransient.TabStop = False
        Me.FRM_ApplyTransient.Text = "Transient Special Condition"
        '
        'OPT_ApplyTransient_Ignore
        '
        Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 36)
        Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
        Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
        Me.OPT_ApplyTransient_Ignore.TabIndex = 24
        Me.OPT_ApplyTransient_Ignore.TabStop = True
        Me.OPT_ApplyTransient_Ignore.Tag = "1"
        Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
        Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
        '
        'OPT_ApplyTransient_None
        '
        Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 17)
        Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
        Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
        Me.OPT_ApplyTransient_None.TabIndex = 23
        Me.OPT_ApplyTransient_None.TabStop = True
        Me.OPT_ApplyTransient_None.Tag = "0"
        Me.OPT_ApplyTransient_None.Text = "&None"
        Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
        '
        'TAB_Optional
        '
        Me.TAB_Optional.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(640, 327)
        Me.TAB_Optional.TabIndex = 2
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.CHK_ImposedFlow)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Flow)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(640, 327)
        Me._FRM_TabFolder_2.TabIndex = 117
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'CHK_ImposedFlow
        '
        Me.CHK_ImposedFlow.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ImposedFlow.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ImposedFlow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ImposedFlow.Location = New System.Drawing.Point(248, 87)
        Me.CHK_ImposedFlow.Name = "CHK_ImposedFlow"
        Me.CHK_ImposedFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ImposedFlow.Size = New System.Drawing.Size(134, 20)
        Me.CHK_ImposedFlow.TabIndex = 93
        Me.CHK_ImposedFlow.Text = "Flow Source or Sink"
        Me.CHK_ImposedFlow.UseVisualStyleBackColor = False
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
        Me.FRM_Icon.Location = New System.Drawing.Point(17, 167)
        Me.FRM_Icon.Name = "FRM_Icon"
        Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Icon.Size = New System.Drawing.Size(204, 105)
        Me.FRM_Icon.TabIndex = 82
        Me.FRM_Icon.TabStop = False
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
        Me.BTN_ChangeIcon.TabIndex = 83
        Me.BTN_ChangeIcon.Text = "Change &Icon..."
        Me.BTN_ChangeIcon.UseVisualStyleBackColor = False
        '
        'CMB_IconSize
        '
        Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IconSize.Enabled = False
        Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IconSize.Location = New System.Drawing.Point(123, 74)
        Me.CMB_IconSize.Name = "CMB_IconSize"
        Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
        Me.CMB_IconSize.TabIndex = 86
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
        Me.CHK_DefaultIconSize.TabIndex = 84
        Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
        Me.CHK_DefaultIconSize.UseVisualStyleBackColor = False
        '
        'IMG_Icon
        '
        Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
        Me.IMG_Icon.Name = "IMG_Icon"
        Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
        Me.IMG_Icon.TabIndex = 87
        Me.IMG_Icon.TabStop = False
        '
        'LBL_IconSize
        '
        Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IconSize.Enabled = False
        Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IconSize.Location = New System.Drawing.Point(33, 77)
        Me.LBL_IconSize.Name = "LBL_IconSize"
        Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
        Me.LBL_IconSize.TabIndex = 85
        Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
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
        Me.FRM_Display.Size = New System.Drawing.Size(149, 72)
        Me.FRM_Display.TabIndex = 87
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
        Me.CHK_DisplayName.TabIndex = 89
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
        Me.CHK_DisplayNumber.TabIndex = 88
        Me.CHK_DisplayNumber.Text = "Junction Numb&er"
        Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
        '
        'FRM_Design
        '
        Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
        Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
        Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Design.Location = New System.Drawing.Point(17, 117)
        Me.FRM_Design.Name = "FRM_Design"
        Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
        Me.FRM_Design.TabIndex = 79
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
        Me.TXT_DesignFactorJct.TabIndex = 81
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
        Me.LBL_DesignFactorJct.TabIndex = 80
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
        Me.FRM_InitialPressure.Location = New System.Drawing.Point(17, 11)
        Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
        Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialPressure.TabIndex = 71
        Me.FRM_InitialPressure.TabStop = False
        Me.FRM_InitialPressure.Text = "Initial Guesses"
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
        Me.TXT_InitialTemperature.TabIndex = 77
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
        Me.CMB_InitialTemperatureUnits.TabIndex = 78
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
        Me.CMB_InitialPressureUnits.TabIndex = 75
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
        Me.TXT_InitialPressure.TabIndex = 74
        '
        'OPT_InitialPressure_Pressure
        '
        Me.OPT_InitialPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Pressure.Location = New System.Drawing.Point(107, 17)
        Me.OPT_InitialPressure_Pressure.Name = "OPT_InitialPressure_Pressure"
        Me.OPT_InitialPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Pressure.Size = New System.Drawing.Size(73, 17)
        Me.OPT_InitialPressure_Pressure.TabIndex = 73
        Me.OPT_InitialPressure_Pressure.TabStop = True
        Me.OPT_InitialPressure_Pressure.Tag = "1"
        Me.OPT_InitialPressure_Pressure.Text = "Pressu&re"
        Me.OPT_InitialPressure_Pressure.UseVisualStyleBackColor = False
        '
        'OPT_InitialPressure_Head
        '
        Me.OPT_InitialPressure_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Head.Location = New System.Drawing.Point(16, 17)
        Me.OPT_InitialPressure_Head.Name = "OPT_InitialPressure_Head"
        Me.OPT_InitialPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Head.Size = New System.Drawing.Size(82, 17)
        Me.OPT_InitialPressure_Head.TabIndex = 72
        Me.OPT_InitialPressure_Head.TabStop = True
        Me.OPT_InitialPressure_Head.Tag = "0"
        Me.OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
        Me.OPT_InitialPressure_Head.UseVisualStyleBackColor = False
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
        Me.LBL_InitialPressure.TabIndex = 127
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
        Me.LBL_InitialTemperature.TabIndex = 76
        Me.LBL_InitialTemperature.Text = "Initial Temperatu&re:"
        '
        'FRM_SpecialCondition
        '
        Me.FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_None)
        Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_Closed)
        Me.FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SpecialCondition.Location = New System.Drawing.Point(406, 11)
        Me.FRM_SpecialCondition.Name = "FRM_SpecialCondition"
        Me.FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SpecialCondition.Size = New System.Drawing.Size(181, 72)
        Me.FRM_SpecialCondition.TabIndex = 90
        Me.FRM_SpecialCondition.TabStop = False
        Me.FRM_SpecialCondition.Text = "Special Condition"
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
        Me.OPT_SpecialCondition_None.TabIndex = 91
        Me.OPT_SpecialCondition_None.TabStop = True
        Me.OPT_SpecialCondition_None.Tag = "0"
        Me.OPT_SpecialCondition_None.Text = "&None"
        Me.OPT_SpecialCondition_None.UseVisualStyleBackColor = False
        '
        'OPT_SpecialCondition_Closed
        '
        Me.OPT_SpecialCondition_Closed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SpecialCondition_Closed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SpecialCondition_Closed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SpecialCondition_Closed.Location = New System.Drawing.Point(16, 42)
        Me.OPT_SpecialCondition_Closed.Name = "OPT_SpecialCondition_Closed"
        Me.OPT_SpecialCondition_Closed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SpecialCondition_Closed.Size = New System.Drawing.Size(79, 19)
        Me.OPT_SpecialCondition_Closed.TabIndex = 92
        Me.OPT_SpecialCondition_Closed.TabStop = True
        Me.OPT_SpecialCondition_Closed.Tag = "1"
        Me.OPT_SpecialCondition_Closed.Text = "Clo&sed"
        Me.OPT_SpecialCondition_Closed.UseVisualStyleBackColor = False
        '
        'FRM_Flow
        '
        Me.FRM_Flow.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Flow.Controls.Add(Me.OPT_Flow_Volumetric)
        Me.FRM_Flow.Controls.Add(Me.OPT_Flow_Mass)
        Me.FRM_Flow.Controls.Add(Me.CMB_FlowUnits)
        Me.FRM_Flow.Controls.Add(Me.TXT_Flow)
        Me.FRM_Flow.Controls.Add(Me.TXT_BoundaryTemperature)
        Me.FRM_Flow.Controls.Add(Me.CMB_BoundaryTemperatureUnits)
        Me.FRM_Flow.Controls.Add(Me.CMB_Fluid)
        Me.FRM_Flow.Controls.Add(Me.OPT_Temperature_Enthalpy)
        Me.FRM_Flow.Controls.Add(Me.OPT_Temperature_Temperature)
        Me.FRM_Flow.Controls.Add(Me.LBL_Fluid)
        Me.FRM_Flow.Controls.Add(Me.LBL_Flow)
        Me.FRM_Flow.Controls.Add(Me.LBL_BoundaryTemperature)
        Me.FRM_Flow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Flow.Location = New System.Drawing.Point(239, 90)
        Me.FRM_Flow.Name = "FRM_Flow"
        Me.FRM_Flow.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Flow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Flow.Size = New System.Drawing.Size(348, 141)
        Me.FRM_Flow.TabIndex = 118
        Me.FRM_Flow.TabStop = False
        '
        'OPT_Flow_Volumetric
        '
        Me.OPT_Flow_Volumetric.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Flow_Volumetric.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Flow_Volumetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Flow_Volumetric.Location = New System.Drawing.Point(14, 19)
        Me.OPT_Flow_Volumetric.Name = "OPT_Flow_Volumetric"
        Me.OPT_Flow_Volumetric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Flow_Volumetric.Size = New System.Drawing.Size(133, 17)
        Me.OPT_Flow_Volumetric.TabIndex = 94
        Me.OPT_Flow_Volumetric.TabStop = True
        Me.OPT_Flow_Volumetric.Tag = "0"
        Me.OPT_Flow_Volumetric.Text = "Volumetric Flow Rate"
        Me.OPT_Flow_Volumetric.UseVisualStyleBackColor = False
        '
        'OPT_Flow_Mass
        '
        Me.OPT_Flow_Mass.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Flow_Mass.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Flow_Mass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Flow_Mass.Location = New System.Drawing.Point(161, 19)
        Me.OPT_Flow_Mass.Name = "OPT_Flow_Mass"
        Me.OPT_Flow_Mass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Flow_Mass.Size = New System.Drawing.Size(131, 17)
        Me.OPT_Flow_Mass.TabIndex = 95
        Me.OPT_Flow_Mass.TabStop = True
        Me.OPT_Flow_Mass.Tag = "1"
        Me.OPT_Flow_Mass.Text = "Mass Flow Rate"
        Me.OPT_Flow_Mass.UseVisualStyleBackColor = False
        '
        'CMB_FlowUnits
        '
        Me.CMB_FlowUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FlowUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FlowUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FlowUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FlowUnits.Location = New System.Drawing.Point(90, 56)
        Me.CMB_FlowUnits.Name = "CMB_FlowUnits"
        Me.CMB_FlowUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FlowUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_FlowUnits.TabIndex = 98
        '
        'TXT_Flow
        '
        Me.TXT_Flow.AcceptsReturn = True
        Me.TXT_Flow.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Flow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Flow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Flow.Location = New System.Drawing.Point(14, 56)
        Me.TXT_Flow.MaxLength = 0
        Me.TXT_Flow.Name = "TXT_Flow"
        Me.TXT_Flow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Flow.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Flow.TabIndex = 97
        '
        'TXT_BoundaryTemperature
        '
        Me.TXT_BoundaryTemperature.AcceptsReturn = True
        Me.TXT_BoundaryTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_BoundaryTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_BoundaryTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_BoundaryTemperature.Location = New System.Drawing.Point(14, 101)
        Me.TXT_BoundaryTemperature.MaxLength = 0
        Me.TXT_BoundaryTemperature.Name = "TXT_BoundaryTemperature"
        Me.TXT_BoundaryTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_BoundaryTemperature.Size = New System.Drawing.Size(67, 20)
        Me.TXT_BoundaryTemperature.TabIndex = 100
        '
        'CMB_BoundaryTemperatureUnits
        '
        Me.CMB_BoundaryTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_BoundaryTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_BoundaryTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BoundaryTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_BoundaryTemperatureUnits.Location = New System.Drawing.Point(90, 101)
        Me.CMB_BoundaryTemperatureUnits.Name = "CMB_BoundaryTemperatureUnits"
        Me.CMB_BoundaryTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_BoundaryTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_BoundaryTemperatureUnits.TabIndex = 101
        '
        'CMB_Fluid
        '
        Me.CMB_Fluid.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Fluid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Fluid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Fluid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Fluid.Location = New System.Drawing.Point(54, 64)
        Me.CMB_Fluid.Name = "CMB_Fluid"
        Me.CMB_Fluid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Fluid.Size = New System.Drawing.Size(280, 21)
        Me.CMB_Fluid.TabIndex = 124
        '
        'OPT_Temperature_Enthalpy
        '
        Me.OPT_Temperature_Enthalpy.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Temperature_Enthalpy.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Temperature_Enthalpy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Temperature_Enthalpy.Location = New System.Drawing.Point(16, 110)
        Me.OPT_Temperature_Enthalpy.Name = "OPT_Temperature_Enthalpy"
        Me.OPT_Temperature_Enthalpy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Temperature_Enthalpy.Size = New System.Drawing.Size(86, 19)
        Me.OPT_Temperature_Enthalpy.TabIndex = 125
        Me.OPT_Temperature_Enthalpy.TabStop = True
        Me.OPT_Temperature_Enthalpy.Tag = "1"
        Me.OPT_Temperature_Enthalpy.Text = "Enthalp&y"
        Me.OPT_Temperature_Enthalpy.UseVisualStyleBackColor = False
        '
        'OPT_Temperature_Temperature
        '
        Me.OPT_Temperature_Temperature.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Temperature_Temperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Temperature_Temperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Temperature_Temperature.Location = New System.Drawing.Point(16, 91)
        Me.OPT_Temperature_Temperature.Name = "OPT_Temperature_Temperature"
        Me.OPT_Temperature_Temperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Temperature_Temperature.Size = New System.Drawing.Size(94, 19)
        Me.OPT_Temperature_Temperature.TabIndex = 126
        Me.OPT_Temperature_Temperature.TabStop = True
        Me.OPT_Temperature_Temperature.Tag = "0"
        Me.OPT_Temperature_Temperature.Text = "Te&mperature"
        Me.OPT_Temperature_Temperature.UseVisualStyleBackColor = False
        '
        'LBL_Fluid
        '
        Me.LBL_Fluid.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Fluid.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Fluid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Fluid.Location = New System.Drawing.Point(16, 67)
        Me.LBL_Fluid.Name = "LBL_Fluid"
        Me.LBL_Fluid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Fluid.Size = New System.Drawing.Size(53, 14)
        Me.LBL_Fluid.TabIndex = 123
        Me.LBL_Fluid.Text = "Flui&d:"
        '
        'LBL_Flow
        '
        Me.LBL_Flow.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Flow.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Flow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Flow.Location = New System.Drawing.Point(14, 38)
        Me.LBL_Flow.Name = "LBL_Flow"
        Me.LBL_Flow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Flow.Size = New System.Drawing.Size(222, 14)
        Me.LBL_Flow.TabIndex = 96
        Me.LBL_Flow.Text = "Source/Sin&k Flow Rate (+ = In / - = Out):"
        '
        'LBL_BoundaryTemperature
        '
        Me.LBL_BoundaryTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_BoundaryTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_BoundaryTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_BoundaryTemperature.Location = New System.Drawing.Point(14, 85)
        Me.LBL_BoundaryTemperature.Name = "LBL_BoundaryTemperature"
        Me.LBL_BoundaryTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_BoundaryTemperature.Size = New System.Drawing.Size(167, 14)
        Me.LBL_BoundaryTemperature.TabIndex = 99
        Me.LBL_BoundaryTemperature.Text = "Source/Sin&k Temperature:"
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
        Me.TAB_DesignAlerts.Location = New System.Drawing.Point(2, 25)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(640, 327)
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
        Me._FRM_DesignAlerts.Size = New System.Drawing.Size(640, 327)
        Me._FRM_DesignAlerts.TabIndex = 88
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
        Me.TAB_Sizing.Size = New System.Drawing.Size(640, 327)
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
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(640, 327)
        Me._FRM_TabFolder_3.TabIndex = 116
        Me._FRM_TabFolder_3.Text = "Frame1"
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
        Me.LST_CostsInfo.Size = New System.Drawing.Size(317, 186)
        Me.LST_CostsInfo.TabIndex = 107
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
        Me.BTN_SetJctCost.TabIndex = 108
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'FRM_Sizing
        '
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(16, 12)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
        Me.FRM_Sizing.TabIndex = 102
        Me.FRM_Sizing.TabStop = False
        Me.FRM_Sizing.Text = "Sizing and Cost"
        '
        'OPT_IncludeCost_All
        '
        Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
        Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
        Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(246, 19)
        Me.OPT_IncludeCost_All.TabIndex = 105
        Me.OPT_IncludeCost_All.TabStop = True
        Me.OPT_IncludeCost_All.Tag = "2"
        Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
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
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 104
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
        Me.OPT_IncludeCost_DoNotInclude.TabIndex = 103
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
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(304, 12)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 106
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(640, 327)
        Me.TAB_Notes.TabIndex = 4
        Me.TAB_Notes.Text = "Not&es"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(640, 327)
        Me._FRM_TabFolder_4.TabIndex = 115
        Me._FRM_TabFolder_4.Text = "Frame1"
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
        Me.TXT_Notes.Size = New System.Drawing.Size(597, 251)
        Me.TXT_Notes.TabIndex = 109
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(249, 292)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 110
        Me.BTN_ClearText.Text = "Clear Te&xt"
        Me.BTN_ClearText.UseVisualStyleBackColor = False
        '
        'TAB_Status
        '
        Me.TAB_Status.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_Status.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(640, 327)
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
        Me._FRM_TabFolder_5.Size = New System.Drawing.Size(640, 327)
        Me._FRM_TabFolder_5.TabIndex = 113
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
        Me.LST_Undefined.Size = New System.Drawing.Size(597, 238)
        Me.LST_Undefined.TabIndex = 111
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
        Me.LBL_Undefined.TabIndex = 114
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
        Me.LBL_ReadOnly.TabIndex = 112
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
        'LBL_NeededPipes
        '
        Me.LBL_NeededPipes.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NeededPipes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_NeededPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NeededPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NeededPipes.Location = New System.Drawing.Point(345, 6)
        Me.LBL_NeededPipes.Name = "LBL_NeededPipes"
        Me.LBL_NeededPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NeededPipes.Size = New System.Drawing.Size(187, 29)
        Me.LBL_NeededPipes.TabIndex = 12
        Me.LBL_NeededPipes.Text = "At least two connecting pipes are needed."
        Me.LBL_NeededPipes.Visible = False
        '
        'mEditGrid
        '
        Me.mEditGrid.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.mAddTime})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(176, 134)
        '
        'mPaste
        '
        Me.mPaste.Image = My.Resources.Resources.aft16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(175, 26)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(175, 26)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(175, 26)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Image = My.Resources.Resources.aft16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(175, 26)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'mAddTime
        '
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(175, 26)
        Me.mAddTime.Text = "Add Time Offset"
        '
        'BranchForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(662, 481)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Controls.Add(Me.LBL_NeededPipes)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(26, 146)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BranchForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Branch Properties"
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_LossCoefficients.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        CType(Me.GRD_PipeData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Transient.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_TransientData.ResumeLayout(False)
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_TransientData.ResumeLayout(False)
        Me.TAB_TransientData_FirstTransient.ResumeLayout(False)
        Me.FRM_TransientTab_FirstTransient.ResumeLayout(False)
        CType(Me.PIC_TransientButtonImage_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_TransientData_SecondTransient.ResumeLayout(False)
        Me.FRM_TransientTab_SecondTransient.ResumeLayout(False)
        CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_TransientButtonImage_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Event.ResumeLayout(False)
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Event.ResumeLayout(False)
        Me.TAB_Event_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.PerformLayout()
        Me.TAB_Event_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.PerformLayout()
        Me.FRM_ApplyTransient.ResumeLayout(False)
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.FRM_SpecialCondition.ResumeLayout(False)
        Me.FRM_Flow.ResumeLayout(False)
        Me.FRM_Flow.PerformLayout()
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
        Me.mEditGrid.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
