Partial Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddLossPipeForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OPT_GridCollapseAll_Bends = New System.Windows.Forms.RadioButton
        Me.OPT_GridShowAll_Bends = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseToUsed_Bends = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseAll_Valves = New System.Windows.Forms.RadioButton
        Me.OPT_GridShowAll_Valves = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseToUsed_Valves = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseAll_CheckValves = New System.Windows.Forms.RadioButton
        Me.OPT_GridShowAll_CheckValves = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseToUsed_CheckValves = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseAll_Orifices = New System.Windows.Forms.RadioButton
        Me.OPT_GridShowAll_Orifices = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseToUsed_Orifices = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseAll_EntranceExits = New System.Windows.Forms.RadioButton
        Me.OPT_GridShowAll_EntranceExits = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseToUsed_EntranceExits = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseAll_Others = New System.Windows.Forms.RadioButton
        Me.OPT_GridShowAll_Others = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseToUsed_Others = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseToUsed_Flanges = New System.Windows.Forms.RadioButton
        Me.OPT_GridShowAll_Flanges = New System.Windows.Forms.RadioButton
        Me.OPT_GridCollapseAll_Flanges = New System.Windows.Forms.RadioButton
        Me.SHP_Outline = New System.Windows.Forms.Panel
        Me.LBL_Abbreviations_Title = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_D_Po = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_Diam_PctOpen = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_AR_Deg = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_CraneMillerIdelchik = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_AreaRatio_Deg = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_C_I_M = New System.Windows.Forms.Label
        Me.TAB_Losses = New C1.Win.C1Command.C1DockingTab
        Me.TAB_Summary = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.LBL_PlusDynamicLosses = New System.Windows.Forms.Label
        Me.BTN_Editor = New System.Windows.Forms.Button
        Me.BTN_DeleteSummary = New System.Windows.Forms.Button
        Me.BTN_Clear = New System.Windows.Forms.Button
        Me.LST_Summary = New CodeBase.AFTListBox
        Me.FRA_PipeInfo = New System.Windows.Forms.GroupBox
        Me.LBL_Diameter_Feet = New System.Windows.Forms.Label
        Me.LBL_PipeSpec = New System.Windows.Forms.Label
        Me.LBL_PipeName = New System.Windows.Forms.Label
        Me.LBL_PipeNumber = New System.Windows.Forms.Label
        Me.LBL_PipeSpecHeader = New System.Windows.Forms.Label
        Me.LBL_PipeNameHeader = New System.Windows.Forms.Label
        Me.LBL_PipeNumberHeader = New System.Windows.Forms.Label
        Me.LBL_BaseArea = New System.Windows.Forms.Label
        Me.LBL_PipeDiameter = New System.Windows.Forms.Label
        Me.LBL_PipeDiameterHeader = New System.Windows.Forms.Label
        Me.LBL_BaseAreaCaption = New System.Windows.Forms.Label
        Me.TXT_AdditionalLoss = New System.Windows.Forms.TextBox
        Me.LBL_ComponentTitle_Summary = New System.Windows.Forms.Label
        Me.LBL_KTitle_Summary = New System.Windows.Forms.Label
        Me.LBL_QuantityTitle_Summary = New System.Windows.Forms.Label
        Me.LBL_TotalLossFactor = New System.Windows.Forms.Label
        Me.LBL_LossHeader = New System.Windows.Forms.Label
        Me.LBL_TotalHeader = New System.Windows.Forms.Label
        Me.TAB_Bends = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.LBL_LossKd_Bends = New System.Windows.Forms.Label
        Me.LBL_Kd_Bends = New System.Windows.Forms.Label
        Me.LBL_LossKi_Bends = New System.Windows.Forms.Label
        Me.LBL_Ki_Bends = New System.Windows.Forms.Label
        Me.LBL_LossK1_Bends = New System.Windows.Forms.Label
        Me.LBL_K1_Bends = New System.Windows.Forms.Label
        Me.CHK_ShowFavorites_Bend = New System.Windows.Forms.CheckBox
        Me.FRM_Source_Bends = New System.Windows.Forms.GroupBox
        Me.CHK_Bend_Darby3K = New System.Windows.Forms.CheckBox
        Me.CHK_Bend_Crane = New System.Windows.Forms.CheckBox
        Me.CHK_Bend_User = New System.Windows.Forms.CheckBox
        Me.GRD_AddLoss_Bends = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_LossK_Bends = New System.Windows.Forms.Label
        Me.LBL_ItemLoss_Bends = New System.Windows.Forms.Label
        Me.LBL_ItemLossHeader_Bends = New System.Windows.Forms.Label
        Me.LBL_ItemInfo_Bends = New System.Windows.Forms.Label
        Me.IMG_Component_Bends = New System.Windows.Forms.PictureBox
        Me.LBL_TitleTotalK_Bends = New System.Windows.Forms.Label
        Me.LBL_TotalK_Bends = New System.Windows.Forms.Label
        Me.TAB_Valves = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.LBL_ItemLoss_Valves = New System.Windows.Forms.Label
        Me.LBL_LossK_Valves = New System.Windows.Forms.Label
        Me.CHK_ShowFavorites_Valve = New System.Windows.Forms.CheckBox
        Me.FRM_Source_Valves = New System.Windows.Forms.GroupBox
        Me.CHK_Valve_Darby3K = New System.Windows.Forms.CheckBox
        Me.CHK_Valve_User = New System.Windows.Forms.CheckBox
        Me.CMB_ValveTypes = New CodeBase.AFTComboBox
        Me.CHK_Valve_Miller = New System.Windows.Forms.CheckBox
        Me.CHK_Valve_Idelchik = New System.Windows.Forms.CheckBox
        Me.CHK_Valve_Crane = New System.Windows.Forms.CheckBox
        Me.LBL_ValveTypeTitle = New System.Windows.Forms.Label
        Me.GRD_AddLoss_Valves = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_ItemInfo_Valves = New System.Windows.Forms.Label
        Me.LBL_ItemLossHeader_Valves = New System.Windows.Forms.Label
        Me.IMG_Butterfly = New System.Windows.Forms.PictureBox
        Me.IMG_Component_Valves = New System.Windows.Forms.PictureBox
        Me.LBL_TitleTotalK_Valves = New System.Windows.Forms.Label
        Me.LBL_TotalK_Valves = New System.Windows.Forms.Label
        Me.LBL_LossKd_Valves = New System.Windows.Forms.Label
        Me.LBL_Kd_Valves = New System.Windows.Forms.Label
        Me.LBL_LossKi_Valves = New System.Windows.Forms.Label
        Me.LBL_Ki_Valves = New System.Windows.Forms.Label
        Me.LBL_LossK1_Valves = New System.Windows.Forms.Label
        Me.LBL_K1_Valves = New System.Windows.Forms.Label
        Me.TAB_CheckValves = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.LBL_LossKd_CheckValves = New System.Windows.Forms.Label
        Me.LBL_Kd_CheckValves = New System.Windows.Forms.Label
        Me.LBL_LossKi_CheckValves = New System.Windows.Forms.Label
        Me.LBL_Ki_CheckValves = New System.Windows.Forms.Label
        Me.LBL_LossK1_CheckValves = New System.Windows.Forms.Label
        Me.LBL_K1_CheckValves = New System.Windows.Forms.Label
        Me.CHK_ShowFavorites_CheckValve = New System.Windows.Forms.CheckBox
        Me.FRM_Source_CheckValves = New System.Windows.Forms.GroupBox
        Me.CHK_CheckValve_Darby3K = New System.Windows.Forms.CheckBox
        Me.CHK_CheckValve_User = New System.Windows.Forms.CheckBox
        Me.CHK_CheckValve_Crane = New System.Windows.Forms.CheckBox
        Me.CHK_CheckValve_Idelchik = New System.Windows.Forms.CheckBox
        Me.CHK_CheckValve_Miller = New System.Windows.Forms.CheckBox
        Me.GRD_AddLoss_CheckValves = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_ItemInfo_CheckValves = New System.Windows.Forms.Label
        Me.LBL_ItemLossHeader_CheckValves = New System.Windows.Forms.Label
        Me.LBL_ItemLoss_CheckValves = New System.Windows.Forms.Label
        Me.LBL_TitleTotalK_CheckValves = New System.Windows.Forms.Label
        Me.LBL_TotalK_CheckValves = New System.Windows.Forms.Label
        Me.IMG_Component_CheckValves = New System.Windows.Forms.PictureBox
        Me.LBL_LossK_CheckValves = New System.Windows.Forms.Label
        Me.TAB_Orifices = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.CHK_ShowFavorites_Orifice = New System.Windows.Forms.CheckBox
        Me.FRM_Source_Orifices = New System.Windows.Forms.GroupBox
        Me.CHK_Orifice_Crane = New System.Windows.Forms.CheckBox
        Me.CHK_Orifice_Idelchik = New System.Windows.Forms.CheckBox
        Me.CHK_Orifice_Miller = New System.Windows.Forms.CheckBox
        Me.CHK_Orifice_User = New System.Windows.Forms.CheckBox
        Me.GRD_AddLoss_Orifices = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_LossK_Orifices = New System.Windows.Forms.Label
        Me.LBL_ItemInfo_Orifices = New System.Windows.Forms.Label
        Me.LBL_ItemLossHeader_Orifices = New System.Windows.Forms.Label
        Me.LBL_ItemLoss_Orifices = New System.Windows.Forms.Label
        Me.LBL_TotalK_Orifices = New System.Windows.Forms.Label
        Me.LBL_TitleTotalK_Orifices = New System.Windows.Forms.Label
        Me.IMG_Component_Orifices = New System.Windows.Forms.PictureBox
        Me.TAB_AreaChanges = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
        Me.FRA_Available = New System.Windows.Forms.GroupBox
        Me.FRA_AreaChangeTypes = New System.Windows.Forms.GroupBox
        Me.OPT_AreaChangeType_Cont_to_SmallArea = New System.Windows.Forms.RadioButton
        Me.OPT_AreaChangeType_Exp_to_PipeArea = New System.Windows.Forms.RadioButton
        Me.OPT_AreaChangeType_Cont_to_PipeArea = New System.Windows.Forms.RadioButton
        Me.OPT_AreaChangeType_Exp_to_LargerArea = New System.Windows.Forms.RadioButton
        Me.CMB_AreaChangeAreaRatio = New CodeBase.AFTComboBox
        Me.FRA_AreaChangeShape = New System.Windows.Forms.GroupBox
        Me.CMB_AreaChangeAngle = New CodeBase.AFTComboBox
        Me.OPT_Shape_Conical = New System.Windows.Forms.RadioButton
        Me.OPT_Shape_Abrupt = New System.Windows.Forms.RadioButton
        Me.LBL_AreaChangeAngleHeader = New System.Windows.Forms.Label
        Me.BTN_AddLoss = New System.Windows.Forms.Button
        Me.LBL_AreaChangeSource = New System.Windows.Forms.Label
        Me.LBL_AreaRatioHeader = New System.Windows.Forms.Label
        Me.LBL_AvailableK = New System.Windows.Forms.Label
        Me.LBL_LossK_AreaChanges = New System.Windows.Forms.Label
        Me.LST_PipeLosses = New CodeBase.AFTListBox
        Me.BTN_DeleteLoss = New System.Windows.Forms.Button
        Me.TXT_EditQuant = New System.Windows.Forms.TextBox
        Me.IMG_Component_AreaChanges = New System.Windows.Forms.PictureBox
        Me.LBL_EditQuant = New System.Windows.Forms.Label
        Me.LBL_TitleTotalK_AreaChanges = New System.Windows.Forms.Label
        Me.LBL_TotalK_AreaChanges = New System.Windows.Forms.Label
        Me.LBL_ComponentTitle_AreaChanges = New System.Windows.Forms.Label
        Me.LBL_KTitle_AreaChanges = New System.Windows.Forms.Label
        Me.LBL_QuantityTitle_AreaChanges = New System.Windows.Forms.Label
        Me.TAB_EntranceExits = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel
        Me.CHK_ShowFavorites_Entrance = New System.Windows.Forms.CheckBox
        Me.FRM_Source_EntranceExits = New System.Windows.Forms.GroupBox
        Me.CHK_Entrance_User = New System.Windows.Forms.CheckBox
        Me.CHK_Entrance_Crane = New System.Windows.Forms.CheckBox
        Me.GRD_AddLoss_EntranceExits = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_LossK_EntranceExits = New System.Windows.Forms.Label
        Me.LBL_ItemInfo_EntranceExits = New System.Windows.Forms.Label
        Me.LBL_ItemLossHeader_EntranceExits = New System.Windows.Forms.Label
        Me.LBL_ItemLoss_EntranceExits = New System.Windows.Forms.Label
        Me.IMG_Component_EntranceExits = New System.Windows.Forms.PictureBox
        Me.LBL_TotalK_EntranceExits = New System.Windows.Forms.Label
        Me.LBL_TitleTotalK_EntranceExits = New System.Windows.Forms.Label
        Me.TAB_Others = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel
        Me.CHK_ShowFavorites_Other = New System.Windows.Forms.CheckBox
        Me.FRM_Source_Others = New System.Windows.Forms.GroupBox
        Me.CHK_Other_User = New System.Windows.Forms.CheckBox
        Me.CMB_OtherTypes = New CodeBase.AFTComboBox
        Me.CHK_Other_Idelchik = New System.Windows.Forms.CheckBox
        Me.CHK_Other_Miller = New System.Windows.Forms.CheckBox
        Me.LBL_OtherTypeTitle = New System.Windows.Forms.Label
        Me.GRD_AddLoss_Others = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_LossK_Others = New System.Windows.Forms.Label
        Me.LBL_ItemInfo_Others = New System.Windows.Forms.Label
        Me.LBL_ItemLossHeader_Others = New System.Windows.Forms.Label
        Me.LBL_ItemLoss_Others = New System.Windows.Forms.Label
        Me.IMG_Component_Others = New System.Windows.Forms.PictureBox
        Me.LBL_TotalK_Others = New System.Windows.Forms.Label
        Me.LBL_TitleTotalK_Others = New System.Windows.Forms.Label
        Me.TAB_Flanges = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_8 = New System.Windows.Forms.Panel
        Me.CHK_ShowFavorites_Flange = New System.Windows.Forms.CheckBox
        Me.FRM_Source_Flanges = New System.Windows.Forms.GroupBox
        Me.CHK_Flange_Other = New System.Windows.Forms.CheckBox
        Me.CHK_Flange_User = New System.Windows.Forms.CheckBox
        Me.GRD_AddLoss_Flanges = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_TotalK_Flanges = New System.Windows.Forms.Label
        Me.LBL_TitleTotalK_Flanges = New System.Windows.Forms.Label
        Me.IMG_Component_Flanges = New System.Windows.Forms.PictureBox
        Me.LBL_ItemInfo_Flanges = New System.Windows.Forms.Label
        Me.LBL_ItemLossHeader_Flanges = New System.Windows.Forms.Label
        Me.LBL_ItemLoss_Flanges = New System.Windows.Forms.Label
        Me.LBL_LossK_Flanges = New System.Windows.Forms.Label
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.IML_AreaChange = New System.Windows.Forms.ImageList(Me.components)
        Me.BTN_UserDefault = New System.Windows.Forms.Button
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button
        Me.SHP_Outline.SuspendLayout()
        CType(Me.TAB_Losses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Losses.SuspendLayout()
        Me.TAB_Summary.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRA_PipeInfo.SuspendLayout()
        Me.TAB_Bends.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_Source_Bends.SuspendLayout()
        CType(Me.GRD_AddLoss_Bends, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Component_Bends, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Valves.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Source_Valves.SuspendLayout()
        CType(Me.GRD_AddLoss_Valves, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Butterfly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Component_Valves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_CheckValves.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_Source_CheckValves.SuspendLayout()
        CType(Me.GRD_AddLoss_CheckValves, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Component_CheckValves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Orifices.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.FRM_Source_Orifices.SuspendLayout()
        CType(Me.GRD_AddLoss_Orifices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Component_Orifices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_AreaChanges.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        Me.FRA_Available.SuspendLayout()
        Me.FRA_AreaChangeTypes.SuspendLayout()
        Me.FRA_AreaChangeShape.SuspendLayout()
        CType(Me.IMG_Component_AreaChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_EntranceExits.SuspendLayout()
        Me._FRM_TabFolder_6.SuspendLayout()
        Me.FRM_Source_EntranceExits.SuspendLayout()
        CType(Me.GRD_AddLoss_EntranceExits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Component_EntranceExits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Others.SuspendLayout()
        Me._FRM_TabFolder_7.SuspendLayout()
        Me.FRM_Source_Others.SuspendLayout()
        CType(Me.GRD_AddLoss_Others, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Component_Others, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Flanges.SuspendLayout()
        Me._FRM_TabFolder_8.SuspendLayout()
        Me.FRM_Source_Flanges.SuspendLayout()
        CType(Me.GRD_AddLoss_Flanges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Component_Flanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OPT_GridCollapseAll_Bends
        '
        Me.OPT_GridCollapseAll_Bends.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseAll_Bends.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseAll_Bends.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseAll_Bends.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseAll_Bends.Image = CType(resources.GetObject("OPT_GridCollapseAll_Bends.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseAll_Bends.Location = New System.Drawing.Point(232, 371)
        Me.OPT_GridCollapseAll_Bends.Name = "OPT_GridCollapseAll_Bends"
        Me.OPT_GridCollapseAll_Bends.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseAll_Bends.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseAll_Bends.TabIndex = 15
        Me.OPT_GridCollapseAll_Bends.TabStop = True
        Me.OPT_GridCollapseAll_Bends.Tag = "2"
        Me.OPT_GridCollapseAll_Bends.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseAll_Bends, "Collapse All Types")
        Me.OPT_GridCollapseAll_Bends.UseVisualStyleBackColor = False
        '
        'OPT_GridShowAll_Bends
        '
        Me.OPT_GridShowAll_Bends.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridShowAll_Bends.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridShowAll_Bends.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridShowAll_Bends.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridShowAll_Bends.Image = CType(resources.GetObject("OPT_GridShowAll_Bends.Image"), System.Drawing.Image)
        Me.OPT_GridShowAll_Bends.Location = New System.Drawing.Point(188, 371)
        Me.OPT_GridShowAll_Bends.Name = "OPT_GridShowAll_Bends"
        Me.OPT_GridShowAll_Bends.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridShowAll_Bends.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridShowAll_Bends.TabIndex = 13
        Me.OPT_GridShowAll_Bends.TabStop = True
        Me.OPT_GridShowAll_Bends.Tag = "0"
        Me.OPT_GridShowAll_Bends.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridShowAll_Bends, "Show All Parameters")
        Me.OPT_GridShowAll_Bends.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseToUsed_Bends
        '
        Me.OPT_GridCollapseToUsed_Bends.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseToUsed_Bends.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseToUsed_Bends.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseToUsed_Bends.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseToUsed_Bends.Image = CType(resources.GetObject("OPT_GridCollapseToUsed_Bends.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseToUsed_Bends.Location = New System.Drawing.Point(210, 371)
        Me.OPT_GridCollapseToUsed_Bends.Name = "OPT_GridCollapseToUsed_Bends"
        Me.OPT_GridCollapseToUsed_Bends.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseToUsed_Bends.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseToUsed_Bends.TabIndex = 14
        Me.OPT_GridCollapseToUsed_Bends.TabStop = True
        Me.OPT_GridCollapseToUsed_Bends.Tag = "1"
        Me.OPT_GridCollapseToUsed_Bends.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseToUsed_Bends, "Show Parameters Selected by User")
        Me.OPT_GridCollapseToUsed_Bends.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseAll_Valves
        '
        Me.OPT_GridCollapseAll_Valves.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseAll_Valves.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseAll_Valves.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseAll_Valves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseAll_Valves.Image = CType(resources.GetObject("OPT_GridCollapseAll_Valves.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseAll_Valves.Location = New System.Drawing.Point(232, 371)
        Me.OPT_GridCollapseAll_Valves.Name = "OPT_GridCollapseAll_Valves"
        Me.OPT_GridCollapseAll_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseAll_Valves.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseAll_Valves.TabIndex = 25
        Me.OPT_GridCollapseAll_Valves.TabStop = True
        Me.OPT_GridCollapseAll_Valves.Tag = "2"
        Me.OPT_GridCollapseAll_Valves.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseAll_Valves, "Collapse All Types")
        Me.OPT_GridCollapseAll_Valves.UseVisualStyleBackColor = False
        '
        'OPT_GridShowAll_Valves
        '
        Me.OPT_GridShowAll_Valves.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridShowAll_Valves.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridShowAll_Valves.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridShowAll_Valves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridShowAll_Valves.Image = CType(resources.GetObject("OPT_GridShowAll_Valves.Image"), System.Drawing.Image)
        Me.OPT_GridShowAll_Valves.Location = New System.Drawing.Point(188, 371)
        Me.OPT_GridShowAll_Valves.Name = "OPT_GridShowAll_Valves"
        Me.OPT_GridShowAll_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridShowAll_Valves.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridShowAll_Valves.TabIndex = 23
        Me.OPT_GridShowAll_Valves.TabStop = True
        Me.OPT_GridShowAll_Valves.Tag = "0"
        Me.OPT_GridShowAll_Valves.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridShowAll_Valves, "Show All Parameters")
        Me.OPT_GridShowAll_Valves.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseToUsed_Valves
        '
        Me.OPT_GridCollapseToUsed_Valves.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseToUsed_Valves.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseToUsed_Valves.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseToUsed_Valves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseToUsed_Valves.Image = CType(resources.GetObject("OPT_GridCollapseToUsed_Valves.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseToUsed_Valves.Location = New System.Drawing.Point(210, 371)
        Me.OPT_GridCollapseToUsed_Valves.Name = "OPT_GridCollapseToUsed_Valves"
        Me.OPT_GridCollapseToUsed_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseToUsed_Valves.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseToUsed_Valves.TabIndex = 24
        Me.OPT_GridCollapseToUsed_Valves.TabStop = True
        Me.OPT_GridCollapseToUsed_Valves.Tag = "1"
        Me.OPT_GridCollapseToUsed_Valves.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseToUsed_Valves, "Show Parameters Selected by User")
        Me.OPT_GridCollapseToUsed_Valves.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseAll_CheckValves
        '
        Me.OPT_GridCollapseAll_CheckValves.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseAll_CheckValves.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseAll_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseAll_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseAll_CheckValves.Image = CType(resources.GetObject("OPT_GridCollapseAll_CheckValves.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseAll_CheckValves.Location = New System.Drawing.Point(232, 371)
        Me.OPT_GridCollapseAll_CheckValves.Name = "OPT_GridCollapseAll_CheckValves"
        Me.OPT_GridCollapseAll_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseAll_CheckValves.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseAll_CheckValves.TabIndex = 34
        Me.OPT_GridCollapseAll_CheckValves.TabStop = True
        Me.OPT_GridCollapseAll_CheckValves.Tag = "2"
        Me.OPT_GridCollapseAll_CheckValves.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseAll_CheckValves, "Collapse All Types")
        Me.OPT_GridCollapseAll_CheckValves.UseVisualStyleBackColor = False
        '
        'OPT_GridShowAll_CheckValves
        '
        Me.OPT_GridShowAll_CheckValves.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridShowAll_CheckValves.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridShowAll_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridShowAll_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridShowAll_CheckValves.Image = CType(resources.GetObject("OPT_GridShowAll_CheckValves.Image"), System.Drawing.Image)
        Me.OPT_GridShowAll_CheckValves.Location = New System.Drawing.Point(188, 371)
        Me.OPT_GridShowAll_CheckValves.Name = "OPT_GridShowAll_CheckValves"
        Me.OPT_GridShowAll_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridShowAll_CheckValves.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridShowAll_CheckValves.TabIndex = 32
        Me.OPT_GridShowAll_CheckValves.TabStop = True
        Me.OPT_GridShowAll_CheckValves.Tag = "0"
        Me.OPT_GridShowAll_CheckValves.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridShowAll_CheckValves, "Show All Parameters")
        Me.OPT_GridShowAll_CheckValves.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseToUsed_CheckValves
        '
        Me.OPT_GridCollapseToUsed_CheckValves.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseToUsed_CheckValves.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseToUsed_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseToUsed_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseToUsed_CheckValves.Image = CType(resources.GetObject("OPT_GridCollapseToUsed_CheckValves.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseToUsed_CheckValves.Location = New System.Drawing.Point(210, 371)
        Me.OPT_GridCollapseToUsed_CheckValves.Name = "OPT_GridCollapseToUsed_CheckValves"
        Me.OPT_GridCollapseToUsed_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseToUsed_CheckValves.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseToUsed_CheckValves.TabIndex = 33
        Me.OPT_GridCollapseToUsed_CheckValves.TabStop = True
        Me.OPT_GridCollapseToUsed_CheckValves.Tag = "1"
        Me.OPT_GridCollapseToUsed_CheckValves.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseToUsed_CheckValves, "Show Parameters Selected by User")
        Me.OPT_GridCollapseToUsed_CheckValves.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseAll_Orifices
        '
        Me.OPT_GridCollapseAll_Orifices.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseAll_Orifices.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseAll_Orifices.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseAll_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseAll_Orifices.Image = CType(resources.GetObject("OPT_GridCollapseAll_Orifices.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseAll_Orifices.Location = New System.Drawing.Point(232, 371)
        Me.OPT_GridCollapseAll_Orifices.Name = "OPT_GridCollapseAll_Orifices"
        Me.OPT_GridCollapseAll_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseAll_Orifices.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseAll_Orifices.TabIndex = 42
        Me.OPT_GridCollapseAll_Orifices.TabStop = True
        Me.OPT_GridCollapseAll_Orifices.Tag = "2"
        Me.OPT_GridCollapseAll_Orifices.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseAll_Orifices, "Collapse All Types")
        Me.OPT_GridCollapseAll_Orifices.UseVisualStyleBackColor = False
        '
        'OPT_GridShowAll_Orifices
        '
        Me.OPT_GridShowAll_Orifices.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridShowAll_Orifices.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridShowAll_Orifices.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridShowAll_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridShowAll_Orifices.Image = CType(resources.GetObject("OPT_GridShowAll_Orifices.Image"), System.Drawing.Image)
        Me.OPT_GridShowAll_Orifices.Location = New System.Drawing.Point(188, 371)
        Me.OPT_GridShowAll_Orifices.Name = "OPT_GridShowAll_Orifices"
        Me.OPT_GridShowAll_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridShowAll_Orifices.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridShowAll_Orifices.TabIndex = 40
        Me.OPT_GridShowAll_Orifices.TabStop = True
        Me.OPT_GridShowAll_Orifices.Tag = "0"
        Me.OPT_GridShowAll_Orifices.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridShowAll_Orifices, "Show All Parameters")
        Me.OPT_GridShowAll_Orifices.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseToUsed_Orifices
        '
        Me.OPT_GridCollapseToUsed_Orifices.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseToUsed_Orifices.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseToUsed_Orifices.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseToUsed_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseToUsed_Orifices.Image = CType(resources.GetObject("OPT_GridCollapseToUsed_Orifices.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseToUsed_Orifices.Location = New System.Drawing.Point(210, 371)
        Me.OPT_GridCollapseToUsed_Orifices.Name = "OPT_GridCollapseToUsed_Orifices"
        Me.OPT_GridCollapseToUsed_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseToUsed_Orifices.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseToUsed_Orifices.TabIndex = 41
        Me.OPT_GridCollapseToUsed_Orifices.TabStop = True
        Me.OPT_GridCollapseToUsed_Orifices.Tag = "1"
        Me.OPT_GridCollapseToUsed_Orifices.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseToUsed_Orifices, "Show Parameters Selected by User")
        Me.OPT_GridCollapseToUsed_Orifices.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseAll_EntranceExits
        '
        Me.OPT_GridCollapseAll_EntranceExits.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseAll_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseAll_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseAll_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseAll_EntranceExits.Image = CType(resources.GetObject("OPT_GridCollapseAll_EntranceExits.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseAll_EntranceExits.Location = New System.Drawing.Point(232, 371)
        Me.OPT_GridCollapseAll_EntranceExits.Name = "OPT_GridCollapseAll_EntranceExits"
        Me.OPT_GridCollapseAll_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseAll_EntranceExits.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseAll_EntranceExits.TabIndex = 65
        Me.OPT_GridCollapseAll_EntranceExits.TabStop = True
        Me.OPT_GridCollapseAll_EntranceExits.Tag = "2"
        Me.OPT_GridCollapseAll_EntranceExits.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseAll_EntranceExits, "Collapse All Types")
        Me.OPT_GridCollapseAll_EntranceExits.UseVisualStyleBackColor = False
        '
        'OPT_GridShowAll_EntranceExits
        '
        Me.OPT_GridShowAll_EntranceExits.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridShowAll_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridShowAll_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridShowAll_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridShowAll_EntranceExits.Image = CType(resources.GetObject("OPT_GridShowAll_EntranceExits.Image"), System.Drawing.Image)
        Me.OPT_GridShowAll_EntranceExits.Location = New System.Drawing.Point(188, 371)
        Me.OPT_GridShowAll_EntranceExits.Name = "OPT_GridShowAll_EntranceExits"
        Me.OPT_GridShowAll_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridShowAll_EntranceExits.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridShowAll_EntranceExits.TabIndex = 63
        Me.OPT_GridShowAll_EntranceExits.TabStop = True
        Me.OPT_GridShowAll_EntranceExits.Tag = "0"
        Me.OPT_GridShowAll_EntranceExits.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridShowAll_EntranceExits, "Show All Parameters")
        Me.OPT_GridShowAll_EntranceExits.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseToUsed_EntranceExits
        '
        Me.OPT_GridCollapseToUsed_EntranceExits.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseToUsed_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseToUsed_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseToUsed_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseToUsed_EntranceExits.Image = CType(resources.GetObject("OPT_GridCollapseToUsed_EntranceExits.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseToUsed_EntranceExits.Location = New System.Drawing.Point(210, 371)
        Me.OPT_GridCollapseToUsed_EntranceExits.Name = "OPT_GridCollapseToUsed_EntranceExits"
        Me.OPT_GridCollapseToUsed_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseToUsed_EntranceExits.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseToUsed_EntranceExits.TabIndex = 64
        Me.OPT_GridCollapseToUsed_EntranceExits.TabStop = True
        Me.OPT_GridCollapseToUsed_EntranceExits.Tag = "1"
        Me.OPT_GridCollapseToUsed_EntranceExits.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseToUsed_EntranceExits, "Show Parameters Selected by User")
        Me.OPT_GridCollapseToUsed_EntranceExits.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseAll_Others
        '
        Me.OPT_GridCollapseAll_Others.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseAll_Others.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseAll_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseAll_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseAll_Others.Image = CType(resources.GetObject("OPT_GridCollapseAll_Others.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseAll_Others.Location = New System.Drawing.Point(232, 371)
        Me.OPT_GridCollapseAll_Others.Name = "OPT_GridCollapseAll_Others"
        Me.OPT_GridCollapseAll_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseAll_Others.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseAll_Others.TabIndex = 74
        Me.OPT_GridCollapseAll_Others.TabStop = True
        Me.OPT_GridCollapseAll_Others.Tag = "2"
        Me.OPT_GridCollapseAll_Others.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseAll_Others, "Collapse All Types")
        Me.OPT_GridCollapseAll_Others.UseVisualStyleBackColor = False
        '
        'OPT_GridShowAll_Others
        '
        Me.OPT_GridShowAll_Others.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridShowAll_Others.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridShowAll_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridShowAll_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridShowAll_Others.Image = CType(resources.GetObject("OPT_GridShowAll_Others.Image"), System.Drawing.Image)
        Me.OPT_GridShowAll_Others.Location = New System.Drawing.Point(188, 371)
        Me.OPT_GridShowAll_Others.Name = "OPT_GridShowAll_Others"
        Me.OPT_GridShowAll_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridShowAll_Others.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridShowAll_Others.TabIndex = 72
        Me.OPT_GridShowAll_Others.TabStop = True
        Me.OPT_GridShowAll_Others.Tag = "0"
        Me.OPT_GridShowAll_Others.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridShowAll_Others, "Show All Parameters")
        Me.OPT_GridShowAll_Others.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseToUsed_Others
        '
        Me.OPT_GridCollapseToUsed_Others.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseToUsed_Others.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseToUsed_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseToUsed_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseToUsed_Others.Image = CType(resources.GetObject("OPT_GridCollapseToUsed_Others.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseToUsed_Others.Location = New System.Drawing.Point(210, 371)
        Me.OPT_GridCollapseToUsed_Others.Name = "OPT_GridCollapseToUsed_Others"
        Me.OPT_GridCollapseToUsed_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseToUsed_Others.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseToUsed_Others.TabIndex = 73
        Me.OPT_GridCollapseToUsed_Others.TabStop = True
        Me.OPT_GridCollapseToUsed_Others.Tag = "1"
        Me.OPT_GridCollapseToUsed_Others.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseToUsed_Others, "Show Parameters Selected by User")
        Me.OPT_GridCollapseToUsed_Others.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseToUsed_Flanges
        '
        Me.OPT_GridCollapseToUsed_Flanges.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseToUsed_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseToUsed_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseToUsed_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseToUsed_Flanges.Image = CType(resources.GetObject("OPT_GridCollapseToUsed_Flanges.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseToUsed_Flanges.Location = New System.Drawing.Point(210, 371)
        Me.OPT_GridCollapseToUsed_Flanges.Name = "OPT_GridCollapseToUsed_Flanges"
        Me.OPT_GridCollapseToUsed_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseToUsed_Flanges.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseToUsed_Flanges.TabIndex = 79
        Me.OPT_GridCollapseToUsed_Flanges.TabStop = True
        Me.OPT_GridCollapseToUsed_Flanges.Tag = "1"
        Me.OPT_GridCollapseToUsed_Flanges.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseToUsed_Flanges, "Show Parameters Selected by User")
        Me.OPT_GridCollapseToUsed_Flanges.UseVisualStyleBackColor = False
        '
        'OPT_GridShowAll_Flanges
        '
        Me.OPT_GridShowAll_Flanges.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridShowAll_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridShowAll_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridShowAll_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridShowAll_Flanges.Image = CType(resources.GetObject("OPT_GridShowAll_Flanges.Image"), System.Drawing.Image)
        Me.OPT_GridShowAll_Flanges.Location = New System.Drawing.Point(188, 371)
        Me.OPT_GridShowAll_Flanges.Name = "OPT_GridShowAll_Flanges"
        Me.OPT_GridShowAll_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridShowAll_Flanges.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridShowAll_Flanges.TabIndex = 78
        Me.OPT_GridShowAll_Flanges.TabStop = True
        Me.OPT_GridShowAll_Flanges.Tag = "0"
        Me.OPT_GridShowAll_Flanges.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridShowAll_Flanges, "Show All Parameters")
        Me.OPT_GridShowAll_Flanges.UseVisualStyleBackColor = False
        '
        'OPT_GridCollapseAll_Flanges
        '
        Me.OPT_GridCollapseAll_Flanges.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_GridCollapseAll_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_GridCollapseAll_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_GridCollapseAll_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_GridCollapseAll_Flanges.Image = CType(resources.GetObject("OPT_GridCollapseAll_Flanges.Image"), System.Drawing.Image)
        Me.OPT_GridCollapseAll_Flanges.Location = New System.Drawing.Point(232, 371)
        Me.OPT_GridCollapseAll_Flanges.Name = "OPT_GridCollapseAll_Flanges"
        Me.OPT_GridCollapseAll_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_GridCollapseAll_Flanges.Size = New System.Drawing.Size(22, 20)
        Me.OPT_GridCollapseAll_Flanges.TabIndex = 80
        Me.OPT_GridCollapseAll_Flanges.TabStop = True
        Me.OPT_GridCollapseAll_Flanges.Tag = "2"
        Me.OPT_GridCollapseAll_Flanges.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_GridCollapseAll_Flanges, "Collapse All Types")
        Me.OPT_GridCollapseAll_Flanges.UseVisualStyleBackColor = False
        '
        'SHP_Outline
        '
        Me.SHP_Outline.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SHP_Outline.Controls.Add(Me.LBL_Abbreviations_Title)
        Me.SHP_Outline.Controls.Add(Me.LBL_Abbreviations_D_Po)
        Me.SHP_Outline.Controls.Add(Me.LBL_Abbreviations_Diam_PctOpen)
        Me.SHP_Outline.Controls.Add(Me.LBL_Abbreviations_AR_Deg)
        Me.SHP_Outline.Controls.Add(Me.LBL_Abbreviations_CraneMillerIdelchik)
        Me.SHP_Outline.Controls.Add(Me.LBL_Abbreviations_AreaRatio_Deg)
        Me.SHP_Outline.Controls.Add(Me.LBL_Abbreviations_C_I_M)
        Me.SHP_Outline.Location = New System.Drawing.Point(4, 455)
        Me.SHP_Outline.Name = "SHP_Outline"
        Me.SHP_Outline.Size = New System.Drawing.Size(347, 73)
        Me.SHP_Outline.TabIndex = 4
        '
        'LBL_Abbreviations_Title
        '
        Me.LBL_Abbreviations_Title.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_Title.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_Title.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_Title.Location = New System.Drawing.Point(19, 15)
        Me.LBL_Abbreviations_Title.Name = "LBL_Abbreviations_Title"
        Me.LBL_Abbreviations_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_Title.Size = New System.Drawing.Size(123, 14)
        Me.LBL_Abbreviations_Title.TabIndex = 81
        Me.LBL_Abbreviations_Title.Text = "Abbreviations:"
        '
        'LBL_Abbreviations_D_Po
        '
        Me.LBL_Abbreviations_D_Po.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_D_Po.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_D_Po.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_D_Po.Location = New System.Drawing.Point(27, 32)
        Me.LBL_Abbreviations_D_Po.Name = "LBL_Abbreviations_D_Po"
        Me.LBL_Abbreviations_D_Po.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_D_Po.Size = New System.Drawing.Size(36, 26)
        Me.LBL_Abbreviations_D_Po.TabIndex = 82
        Me.LBL_Abbreviations_D_Po.Text = "D=   PO="
        '
        'LBL_Abbreviations_Diam_PctOpen
        '
        Me.LBL_Abbreviations_Diam_PctOpen.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_Diam_PctOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_Diam_PctOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_Diam_PctOpen.Location = New System.Drawing.Point(68, 32)
        Me.LBL_Abbreviations_Diam_PctOpen.Name = "LBL_Abbreviations_Diam_PctOpen"
        Me.LBL_Abbreviations_Diam_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_Diam_PctOpen.Size = New System.Drawing.Size(74, 28)
        Me.LBL_Abbreviations_Diam_PctOpen.TabIndex = 83
        Me.LBL_Abbreviations_Diam_PctOpen.Text = "Diameter  Percent Open"
        '
        'LBL_Abbreviations_AR_Deg
        '
        Me.LBL_Abbreviations_AR_Deg.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_AR_Deg.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_AR_Deg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_AR_Deg.Location = New System.Drawing.Point(155, 33)
        Me.LBL_Abbreviations_AR_Deg.Name = "LBL_Abbreviations_AR_Deg"
        Me.LBL_Abbreviations_AR_Deg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_AR_Deg.Size = New System.Drawing.Size(35, 28)
        Me.LBL_Abbreviations_AR_Deg.TabIndex = 84
        Me.LBL_Abbreviations_AR_Deg.Text = "AR=  deg.="
        '
        'LBL_Abbreviations_CraneMillerIdelchik
        '
        Me.LBL_Abbreviations_CraneMillerIdelchik.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_CraneMillerIdelchik.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_CraneMillerIdelchik.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_CraneMillerIdelchik.Location = New System.Drawing.Point(296, 11)
        Me.LBL_Abbreviations_CraneMillerIdelchik.Name = "LBL_Abbreviations_CraneMillerIdelchik"
        Me.LBL_Abbreviations_CraneMillerIdelchik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_CraneMillerIdelchik.Size = New System.Drawing.Size(47, 55)
        Me.LBL_Abbreviations_CraneMillerIdelchik.TabIndex = 87
        Me.LBL_Abbreviations_CraneMillerIdelchik.Text = "Crane  Idelchik  Miller  Darby"
        '
        'LBL_Abbreviations_AreaRatio_Deg
        '
        Me.LBL_Abbreviations_AreaRatio_Deg.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_AreaRatio_Deg.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_AreaRatio_Deg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_AreaRatio_Deg.Location = New System.Drawing.Point(195, 32)
        Me.LBL_Abbreviations_AreaRatio_Deg.Name = "LBL_Abbreviations_AreaRatio_Deg"
        Me.LBL_Abbreviations_AreaRatio_Deg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_AreaRatio_Deg.Size = New System.Drawing.Size(62, 28)
        Me.LBL_Abbreviations_AreaRatio_Deg.TabIndex = 85
        Me.LBL_Abbreviations_AreaRatio_Deg.Text = "Area Ratio  degrees"
        '
        'LBL_Abbreviations_C_I_M
        '
        Me.LBL_Abbreviations_C_I_M.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_C_I_M.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_C_I_M.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_C_I_M.Location = New System.Drawing.Point(269, 11)
        Me.LBL_Abbreviations_C_I_M.Name = "LBL_Abbreviations_C_I_M"
        Me.LBL_Abbreviations_C_I_M.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_C_I_M.Size = New System.Drawing.Size(41, 57)
        Me.LBL_Abbreviations_C_I_M.TabIndex = 86
        Me.LBL_Abbreviations_C_I_M.Text = "(C)=  (I)=  (M)=  (D)="
        '
        'TAB_Losses
        '
        Me.TAB_Losses.Controls.Add(Me.TAB_Summary)
        Me.TAB_Losses.Controls.Add(Me.TAB_Bends)
        Me.TAB_Losses.Controls.Add(Me.TAB_Valves)
        Me.TAB_Losses.Controls.Add(Me.TAB_CheckValves)
        Me.TAB_Losses.Controls.Add(Me.TAB_Orifices)
        Me.TAB_Losses.Controls.Add(Me.TAB_AreaChanges)
        Me.TAB_Losses.Controls.Add(Me.TAB_EntranceExits)
        Me.TAB_Losses.Controls.Add(Me.TAB_Others)
        Me.TAB_Losses.Controls.Add(Me.TAB_Flanges)
        Me.TAB_Losses.Location = New System.Drawing.Point(8, 7)
        Me.TAB_Losses.Name = "TAB_Losses"
        Me.TAB_Losses.Size = New System.Drawing.Size(706, 442)
        Me.TAB_Losses.TabIndex = 3
        Me.TAB_Losses.TabsSpacing = 0
        Me.TAB_Losses.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Losses.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Losses.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_Summary
        '
        Me.TAB_Summary.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Summary.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_Summary.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Summary.Name = "TAB_Summary"
        Me.TAB_Summary.Size = New System.Drawing.Size(702, 415)
        Me.TAB_Summary.TabIndex = 0
        Me.TAB_Summary.Text = "  &Summary  "
        Call Me.InitializeComponentPart2()
        Call Me.InitializeComponentPart3()
        Call Me.InitializeComponentPart4()
        Call Me.InitializeComponentPart5()
    End Sub
#End Region

End Class
