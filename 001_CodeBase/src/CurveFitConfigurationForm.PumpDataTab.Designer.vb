Partial Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurveFitConfigurationForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_Select_None = New System.Windows.Forms.Button
        Me.BTN_Select_All = New System.Windows.Forms.Button
        Me.BTN_Select_Invert = New System.Windows.Forms.Button
        Me.BTN_EnthalpyInfo = New System.Windows.Forms.Button
        Me.BTN_DensityInfo = New System.Windows.Forms.Button
        Me.BTN_FluidConstantsInfo = New System.Windows.Forms.Button
        Me.BTN_RefDesnityInfo = New System.Windows.Forms.Button
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(Me.components)
        Me.FRM_Independent = New System.Windows.Forms.GroupBox
        Me.LBL_MinTempUnits = New System.Windows.Forms.Label
        Me.LBL_MaxTempUnits = New System.Windows.Forms.Label
        Me.TXT_MaxTemp = New System.Windows.Forms.TextBox
        Me.TXT_MinTemp = New System.Windows.Forms.TextBox
        Me.LBL_MaxTemp = New System.Windows.Forms.Label
        Me.LBL_MinTemp = New System.Windows.Forms.Label
        Me.BTN_Accept = New System.Windows.Forms.Button
        Me.FRM_ConfigurationMethod = New System.Windows.Forms.GroupBox
        Me.OPT_ConfigurationMethod_Multiple = New System.Windows.Forms.RadioButton
        Me.OPT_ConfigurationMethod_Simple = New System.Windows.Forms.RadioButton
        Me.TAB_Data = New C1.Win.C1Command.C1DockingTab
        Me.TAB_PumpData = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.GRD_Data = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.PNL_Equation = New System.Windows.Forms.Panel
        Me.IMG_Equation = New System.Windows.Forms.PictureBox
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox
        Me.BTN_EditGrid = New System.Windows.Forms.Button
        Me.PNL_RefDensity = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LBL_RefDensityAllConfigs = New System.Windows.Forms.Label
        Me.OPT_NoDensityCorrection = New System.Windows.Forms.RadioButton
        Me.OPT_UserSpecified = New System.Windows.Forms.RadioButton
        Me.TXT_UserRefDensity = New System.Windows.Forms.TextBox
        Me.OPT_WaterSTP = New System.Windows.Forms.RadioButton
        Me.PNL_RawDataTop = New System.Windows.Forms.Panel
        Me.BTN_CreateQuadratic = New System.Windows.Forms.Button
        Me.BTN_GraphXYData = New System.Windows.Forms.Button
        Me.LBL_RawData = New System.Windows.Forms.Label
        Me.LBL_OptionalColor = New System.Windows.Forms.Label
        Me.PNL_CurveFit = New System.Windows.Forms.Panel
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.FRM_CurveFitTo = New System.Windows.Forms.GroupBox
        Me.BTN_PerformCurveFit = New System.Windows.Forms.Button
        Me.LBL_CurveOrder = New System.Windows.Forms.Label
        Me.LBL_CurveFitType = New System.Windows.Forms.Label
        Me.TAB_ConfigData = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_POR = New System.Windows.Forms.GroupBox
        Me.OPT_PORNone = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.TXT_PORHigh = New System.Windows.Forms.TextBox
        Me.OPT_PORUserSpec = New System.Windows.Forms.RadioButton
        Me.TXT_PORLow = New System.Windows.Forms.TextBox
        Me.OPT_PORHIStandard = New System.Windows.Forms.RadioButton
        Me.LBL_PORHighBEPQ = New System.Windows.Forms.Label
        Me.LBL_PORHighEnd = New System.Windows.Forms.Label
        Me.LBL_PORLowBEPQ = New System.Windows.Forms.Label
        Me.LBL_PORLowEnd = New System.Windows.Forms.Label
        Me.FRM_ParticleSize = New System.Windows.Forms.GroupBox
        Me.FRM_AOR = New System.Windows.Forms.GroupBox
        Me.LBL_AORFlowUnits = New System.Windows.Forms.Label
        Me.TXT_AORHighFlowMinSpeed = New System.Windows.Forms.TextBox
        Me.TXT_AORHighFlowFullSpeed = New System.Windows.Forms.TextBox
        Me.OPT_AORUserSpec = New System.Windows.Forms.RadioButton
        Me.OPT_AORNone = New System.Windows.Forms.RadioButton
        Me.TXT_AORLowFlowMinSpeed = New System.Windows.Forms.TextBox
        Me.TXT_AORLowFlowFullSpeed = New System.Windows.Forms.TextBox
        Me.LBL_AORLowFlow = New System.Windows.Forms.Label
        Me.LBL_AORMinSpeed = New System.Windows.Forms.Label
        Me.LBL_AORFullSpeed = New System.Windows.Forms.Label
        Me.LBL_AORHighFlow = New System.Windows.Forms.Label
        Me.TXT_D50 = New System.Windows.Forms.TextBox
        Me.TXT_D85 = New System.Windows.Forms.TextBox
        Me.CHK_UseMeshData = New System.Windows.Forms.CheckBox
        Me.FRM_MeshData = New System.Windows.Forms.GroupBox
        Me.TXT_CheckPct = New System.Windows.Forms.TextBox
        Me.GRD_MeshData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_D50 = New System.Windows.Forms.Label
        Me.LBL_D85 = New System.Windows.Forms.Label
        Me.FRM_MExponent = New System.Windows.Forms.GroupBox
        Me.TXT_MValue = New System.Windows.Forms.TextBox
        Me.BTN_SlurryCalcM = New System.Windows.Forms.Button
        Me.OPT_MCalc_User = New System.Windows.Forms.RadioButton
        Me.OPT_MCalc_Calculated = New System.Windows.Forms.RadioButton
        Me.FRM_TermVelParam = New System.Windows.Forms.GroupBox
        Me.TXT_SolidTermVelParam = New System.Windows.Forms.TextBox
        Me.OPT_TermVelParam_VtVts = New System.Windows.Forms.RadioButton
        Me.OPT_TermVelParam_ShapeFactorK = New System.Windows.Forms.RadioButton
        Me.FRM_BEP = New System.Windows.Forms.GroupBox
        Me.OPT_BEP_UserSpecified = New System.Windows.Forms.RadioButton
        Me.OPT_BEP_Calculate = New System.Windows.Forms.RadioButton
        Me.TXT_BEP = New System.Windows.Forms.TextBox
        Me.LBL_BEPUnits = New System.Windows.Forms.Label
        Me.FRM_Runout = New System.Windows.Forms.GroupBox
        Me.TXT_RunoutFlowRate = New System.Windows.Forms.TextBox
        Me.LBL_RunOutUnits = New System.Windows.Forms.Label
        Me.FRM_NPSH = New System.Windows.Forms.GroupBox
        Me.TXT_NPSHVarSpeed = New System.Windows.Forms.TextBox
        Me.LBL_NPSH = New System.Windows.Forms.Label
        Me.LBL_Affinity = New System.Windows.Forms.Label
        Me.TAB_EnthalpyData = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_Enthalpy = New System.Windows.Forms.GroupBox
        Me.TXT_RefEnthalpy = New System.Windows.Forms.TextBox
        Me.TXT_RefTemp = New System.Windows.Forms.TextBox
        Me.PIC_EditEnthalpyPressures = New System.Windows.Forms.PictureBox
        Me.BTN_EditEnthalpyPressures = New System.Windows.Forms.Button
        Me.GRD_PressEnthalpy = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_RefEnthUnits = New System.Windows.Forms.Label
        Me.LBL_RefEnthalpy = New System.Windows.Forms.Label
        Me.LBL_RefTemp = New System.Windows.Forms.Label
        Me.LBL_EnthPress = New System.Windows.Forms.Label
        Me.LBL_PressEnthUnits = New System.Windows.Forms.Label
        Me.LBL_RefTempUnits = New System.Windows.Forms.Label
        Me.FRM_PipeDensity = New System.Windows.Forms.GroupBox
        Me.TXT_MaterialDensity = New System.Windows.Forms.TextBox
        Me.BTN_DensityConversion = New System.Windows.Forms.Button
        Me.FRM_DensityPressures = New System.Windows.Forms.GroupBox
        Me.PIC_EditDensityPressures = New System.Windows.Forms.PictureBox
        Me.BTN_EditDensityPressures = New System.Windows.Forms.Button
        Me.GRD_PressDensity = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_PressDensityUnits = New System.Windows.Forms.Label
        Me.FRM_PoissonRatio = New System.Windows.Forms.GroupBox
        Me.TXT_PoissonRatio = New System.Windows.Forms.TextBox
        Me.FRM_Constants = New System.Windows.Forms.GroupBox
        Me.GRD_FluidConstants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TAB_Graph_0 = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_Curve_0 = New C1.Win.C1Chart.C1Chart
        Me.PNL_Graph_0_Controls = New System.Windows.Forms.Panel
        Me.BTN_CustomGraph_0 = New System.Windows.Forms.Button
        Me.BTN_PrintGraph_0 = New System.Windows.Forms.Button
        Me.BTN_UpdateGraph_0 = New System.Windows.Forms.Button
        Me.TXT_MaxX_0 = New System.Windows.Forms.TextBox
        Me.LBL_MaxX_0 = New System.Windows.Forms.Label
        Me.TAB_Graph_1 = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_Curve_1 = New C1.Win.C1Chart.C1Chart
        Me.PNL_Graph_1_Controls = New System.Windows.Forms.Panel
        Me.BTN_CustomGraph_1 = New System.Windows.Forms.Button
        Me.BTN_PrintGraph_1 = New System.Windows.Forms.Button
        Me.BTN_UpdateGraph_1 = New System.Windows.Forms.Button
        Me.TXT_MaxX_1 = New System.Windows.Forms.TextBox
        Me.LBL_MaxX_1 = New System.Windows.Forms.Label
        Me.TAB_Graph_2 = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_Curve_2 = New C1.Win.C1Chart.C1Chart
        Me.PNL_Graph_2_Controls = New System.Windows.Forms.Panel
        Me.BTN_CustomGraph_2 = New System.Windows.Forms.Button
        Me.BTN_PrintGraph_2 = New System.Windows.Forms.Button
        Me.BTN_UpdateGraph_2 = New System.Windows.Forms.Button
        Me.TXT_MaxX_2 = New System.Windows.Forms.TextBox
        Me.LBL_MaxX_2 = New System.Windows.Forms.Label
        Me.TAB_Graph_3 = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_Curve_3 = New C1.Win.C1Chart.C1Chart
        Me.PNL_Graph_3_Controls = New System.Windows.Forms.Panel
        Me.BTN_CustomGraph_3 = New System.Windows.Forms.Button
        Me.BTN_PrintGraph_3 = New System.Windows.Forms.Button
        Me.BTN_UpdateGraph_3 = New System.Windows.Forms.Button
        Me.TXT_MaxX_3 = New System.Windows.Forms.TextBox
        Me.LBL_MaxX_3 = New System.Windows.Forms.Label
        Me.TAB_Graph_4 = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_Curve_4 = New C1.Win.C1Chart.C1Chart
        Me.PNL_Graph_4_Controls = New System.Windows.Forms.Panel
        Me.BTN_CustomGraph_4 = New System.Windows.Forms.Button
        Me.BTN_PrintGraph_4 = New System.Windows.Forms.Button
        Me.BTN_UpdateGraph_4 = New System.Windows.Forms.Button
        Me.TXT_MaxX_4 = New System.Windows.Forms.TextBox
        Me.LBL_MaxX_4 = New System.Windows.Forms.Label
        Me.TAB_Graph_5 = New C1.Win.C1Command.C1DockingTabPage
        Me.GRA_Curve_5 = New C1.Win.C1Chart.C1Chart
        Me.PNL_Graph_5_Controls = New System.Windows.Forms.Panel
        Me.BTN_CustomGraph_5 = New System.Windows.Forms.Button
        Me.BTN_PrintGraph_5 = New System.Windows.Forms.Button
        Me.BTN_UpdateGraph_5 = New System.Windows.Forms.Button
        Me.TXT_MaxX_5 = New System.Windows.Forms.TextBox
        Me.LBL_MaxX_5 = New System.Windows.Forms.Label
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_Create = New System.Windows.Forms.Button
        Me.BTN_Delete = New System.Windows.Forms.Button
        Me.TVW_PumpConfigs = New System.Windows.Forms.TreeView
        Me.FRM_Optional = New System.Windows.Forms.GroupBox
        Me.TXT_ConfigName = New System.Windows.Forms.TextBox
        Me.LBL_ConfigName = New System.Windows.Forms.Label
        Me.LBL_RPM = New System.Windows.Forms.Label
        Me.LBL_ImpellerDia = New System.Windows.Forms.Label
        Me.TXT_Name = New System.Windows.Forms.TextBox
        Me.FRM_SolidConstants = New System.Windows.Forms.GroupBox
        Me.TXT_SolidBulkMod = New System.Windows.Forms.TextBox
        Me.LBL_SolidBulkMod = New System.Windows.Forms.Label
        Me.CHK_ConstantSolidProps = New System.Windows.Forms.CheckBox
        Me.TXT_SolidDensity = New System.Windows.Forms.TextBox
        Me.TXT_SolidSpecificHeat = New System.Windows.Forms.TextBox
        Me.TXT_SolidConductivity = New System.Windows.Forms.TextBox
        Me.TXT_SolidName = New System.Windows.Forms.TextBox
        Me.LBL_SolidDensity = New System.Windows.Forms.Label
        Me.LBL_SolidSpecifiHeat = New System.Windows.Forms.Label
        Me.LBL_SolidConductivity = New System.Windows.Forms.Label
        Me.LBL_SolidName = New System.Windows.Forms.Label
        Me.LBL_SolidTempUnits = New System.Windows.Forms.Label
        Me.LBL_PropNote = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_ConfigurationStatus = New System.Windows.Forms.Label
        Me.LBL_PumpConfigurations = New System.Windows.Forms.Label
        Me.PNL_PumpConfigs = New System.Windows.Forms.Panel
        Me.PNL_FluidProps = New System.Windows.Forms.Panel
        Me.PNL_SolidProps = New System.Windows.Forms.Panel
        Me.PNL_PumpConfigType = New System.Windows.Forms.Panel
        Me.PNL_CurveData = New System.Windows.Forms.Panel
        Me.PNL_OKCancelHelp = New System.Windows.Forms.Panel
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.CMB_UserRefDensityUnits = New CodeBase.AFTComboBox
        Me.LST_CurveFitComponents = New CodeBase.AFTCheckedListBox
        Me.CMB_CurveOrder = New CodeBase.AFTComboBox
        Me.LST_CurveFitType = New CodeBase.AFTListBox
        Me.CMB_HIStandard = New CodeBase.AFTComboBox
        Me.CMB_D50_Units = New CodeBase.AFTComboBox
        Me.CMB_PressEnthUnits = New CodeBase.AFTComboBox
        Me.CMB_RefEnthalpyUnits = New CodeBase.AFTComboBox
        Me.CMB_MaterialDensityUnits = New CodeBase.AFTComboBox
        Me.CMB_PressDensityUnits = New CodeBase.AFTComboBox
        Me.CMB_FluidPropertyIndependentVariable = New CodeBase.AFTComboBox
        Me.CMB_SolidBulkModUnits = New CodeBase.AFTComboBox
        Me.CMB_SolidDensityUnits = New CodeBase.AFTComboBox
        Me.CMB_SolidSpecificHeatUnits = New CodeBase.AFTComboBox
        Me.CMB_SolidConductivityUnits = New CodeBase.AFTComboBox
        Me.CMB_SolidTemperatureUnits = New CodeBase.AFTComboBox
        Me.CMB_ImpellerDia = New CodeBase.AFTComboBox
        Me.CMB_RPM = New CodeBase.AFTComboBox
        Me.CMB_ImpellerDiaUnits = New CodeBase.AFTComboBox
        Me.FRM_Independent.SuspendLayout()
        Me.FRM_ConfigurationMethod.SuspendLayout()
        CType(Me.TAB_Data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Data.SuspendLayout()
        Me.TAB_PumpData.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.GRD_Data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Equation.SuspendLayout()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_RefDensity.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PNL_RawDataTop.SuspendLayout()
        Me.PNL_CurveFit.SuspendLayout()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_CurveFitTo.SuspendLayout()
        Me.TAB_ConfigData.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_POR.SuspendLayout()
        Me.FRM_ParticleSize.SuspendLayout()
        Me.FRM_AOR.SuspendLayout()
        Me.FRM_MeshData.SuspendLayout()
        CType(Me.GRD_MeshData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_MExponent.SuspendLayout()
        Me.FRM_TermVelParam.SuspendLayout()
        Me.FRM_BEP.SuspendLayout()
        Me.FRM_Runout.SuspendLayout()
        Me.FRM_NPSH.SuspendLayout()
        Me.TAB_EnthalpyData.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Enthalpy.SuspendLayout()
        CType(Me.PIC_EditEnthalpyPressures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PressEnthalpy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_PipeDensity.SuspendLayout()
        Me.FRM_DensityPressures.SuspendLayout()
        CType(Me.PIC_EditDensityPressures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_PressDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_PoissonRatio.SuspendLayout()
        Me.FRM_Constants.SuspendLayout()
        CType(Me.GRD_FluidConstants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Graph_0.SuspendLayout()
        CType(Me.GRA_Curve_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Graph_0_Controls.SuspendLayout()
        Me.TAB_Graph_1.SuspendLayout()
        CType(Me.GRA_Curve_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Graph_1_Controls.SuspendLayout()
        Me.TAB_Graph_2.SuspendLayout()
        CType(Me.GRA_Curve_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Graph_2_Controls.SuspendLayout()
        Me.TAB_Graph_3.SuspendLayout()
        CType(Me.GRA_Curve_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Graph_3_Controls.SuspendLayout()
        Me.TAB_Graph_4.SuspendLayout()
        CType(Me.GRA_Curve_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Graph_4_Controls.SuspendLayout()
        Me.TAB_Graph_5.SuspendLayout()
        CType(Me.GRA_Curve_5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Graph_5_Controls.SuspendLayout()
        Me.FRM_Optional.SuspendLayout()
        Me.FRM_SolidConstants.SuspendLayout()
        Me.PNL_PumpConfigs.SuspendLayout()
        Me.PNL_FluidProps.SuspendLayout()
        Me.PNL_SolidProps.SuspendLayout()
        Me.PNL_PumpConfigType.SuspendLayout()
        Me.PNL_CurveData.SuspendLayout()
        Me.PNL_OKCancelHelp.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(58, 122)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(47, 21)
        Me.BTN_Select_None.TabIndex = 16
        Me.BTN_Select_None.Text = "None"
        Me.ToolTip1.SetToolTip(Me.BTN_Select_None, "Fit to Screen")
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(10, 122)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(47, 21)
        Me.BTN_Select_All.TabIndex = 15
        Me.BTN_Select_All.Text = "All"
        Me.ToolTip1.SetToolTip(Me.BTN_Select_All, "Zoom to 100%")
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(106, 122)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(47, 21)
        Me.BTN_Select_Invert.TabIndex = 17
        Me.BTN_Select_Invert.Text = "Invert"
        Me.ToolTip1.SetToolTip(Me.BTN_Select_Invert, "Fit to Screen")
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_EnthalpyInfo
        '
        Me.BTN_EnthalpyInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EnthalpyInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EnthalpyInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EnthalpyInfo.Location = New System.Drawing.Point(215, 284)
        Me.BTN_EnthalpyInfo.Name = "BTN_EnthalpyInfo"
        Me.BTN_EnthalpyInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EnthalpyInfo.Size = New System.Drawing.Size(33, 21)
        Me.BTN_EnthalpyInfo.TabIndex = 117
        Me.BTN_EnthalpyInfo.Text = "?..."
        Me.ToolTip1.SetToolTip(Me.BTN_EnthalpyInfo, "Information on Required and Optional Enthalpy Data")
        Me.BTN_EnthalpyInfo.UseVisualStyleBackColor = False
        '
        'BTN_DensityInfo
        '
        Me.BTN_DensityInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DensityInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DensityInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DensityInfo.Location = New System.Drawing.Point(271, 124)
        Me.BTN_DensityInfo.Name = "BTN_DensityInfo"
        Me.BTN_DensityInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DensityInfo.Size = New System.Drawing.Size(33, 21)
        Me.BTN_DensityInfo.TabIndex = 106
        Me.BTN_DensityInfo.Text = "?..."
        Me.ToolTip1.SetToolTip(Me.BTN_DensityInfo, "Information on Required and Optional Fluid Constants Data")
        Me.BTN_DensityInfo.UseVisualStyleBackColor = False
        '
        'BTN_FluidConstantsInfo
        '
        Me.BTN_FluidConstantsInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FluidConstantsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FluidConstantsInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FluidConstantsInfo.Location = New System.Drawing.Point(271, 134)
        Me.BTN_FluidConstantsInfo.Name = "BTN_FluidConstantsInfo"
        Me.BTN_FluidConstantsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FluidConstantsInfo.Size = New System.Drawing.Size(33, 21)
        Me.BTN_FluidConstantsInfo.TabIndex = 100
        Me.BTN_FluidConstantsInfo.Text = "?..."
        Me.ToolTip1.SetToolTip(Me.BTN_FluidConstantsInfo, "Information on Required and Optional Fluid Constants Data")
        Me.BTN_FluidConstantsInfo.UseVisualStyleBackColor = False
        '
        'BTN_RefDesnityInfo
        '
        Me.BTN_RefDesnityInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RefDesnityInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RefDesnityInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_RefDesnityInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RefDesnityInfo.Location = New System.Drawing.Point(104, 2)
        Me.BTN_RefDesnityInfo.Name = "BTN_RefDesnityInfo"
        Me.BTN_RefDesnityInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RefDesnityInfo.Size = New System.Drawing.Size(21, 21)
        Me.BTN_RefDesnityInfo.TabIndex = 133
        Me.BTN_RefDesnityInfo.Text = "?"
        Me.ToolTip1.SetToolTip(Me.BTN_RefDesnityInfo, "Help on Always Control (Never Fail)")
        Me.BTN_RefDesnityInfo.UseVisualStyleBackColor = False
        '
        'mPaste
        '
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(171, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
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
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(171, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'TIM_ButtonFlash
        '
        Me.TIM_ButtonFlash.Interval = 250
        '
        'FRM_Independent
        '
        Me.FRM_Independent.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Independent.Controls.Add(Me.LBL_MinTempUnits)
        Me.FRM_Independent.Controls.Add(Me.LBL_MaxTempUnits)
        Me.FRM_Independent.Controls.Add(Me.CMB_FluidPropertyIndependentVariable)
        Me.FRM_Independent.Controls.Add(Me.TXT_MaxTemp)
        Me.FRM_Independent.Controls.Add(Me.TXT_MinTemp)
        Me.FRM_Independent.Controls.Add(Me.LBL_MaxTemp)
        Me.FRM_Independent.Controls.Add(Me.LBL_MinTemp)
        Me.FRM_Independent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Independent.Location = New System.Drawing.Point(10, 37)
        Me.FRM_Independent.Name = "FRM_Independent"
        Me.FRM_Independent.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Independent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Independent.Size = New System.Drawing.Size(324, 88)
        Me.FRM_Independent.TabIndex = 54
        Me.FRM_Independent.TabStop = False
        Me.FRM_Independent.Text = "&Independent Variable"
        '
        'LBL_MinTempUnits
        '
        Me.LBL_MinTempUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_MinTempUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MinTempUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_MinTempUnits.Location = New System.Drawing.Point(222, 67)
        Me.LBL_MinTempUnits.Name = "LBL_MinTempUnits"
        Me.LBL_MinTempUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MinTempUnits.Size = New System.Drawing.Size(60, 14)
        Me.LBL_MinTempUnits.TabIndex = 124
        Me.LBL_MinTempUnits.Text = "deg. F"
        '
        'LBL_MaxTempUnits
        '
        Me.LBL_MaxTempUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_MaxTempUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxTempUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_MaxTempUnits.Location = New System.Drawing.Point(222, 45)
        Me.LBL_MaxTempUnits.Name = "LBL_MaxTempUnits"
        Me.LBL_MaxTempUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxTempUnits.Size = New System.Drawing.Size(60, 14)
        Me.LBL_MaxTempUnits.TabIndex = 123
        Me.LBL_MaxTempUnits.Text = "deg. F"
        '
        'TXT_MaxTemp
        '
        Me.TXT_MaxTemp.AcceptsReturn = True
        Me.TXT_MaxTemp.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxTemp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxTemp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxTemp.Location = New System.Drawing.Point(151, 39)
        Me.TXT_MaxTemp.MaxLength = 0
        Me.TXT_MaxTemp.Name = "TXT_MaxTemp"
        Me.TXT_MaxTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxTemp.Size = New System.Drawing.Size(63, 20)
        Me.TXT_MaxTemp.TabIndex = 56
        '
        'TXT_MinTemp
        '
        Me.TXT_MinTemp.AcceptsReturn = True
        Me.TXT_MinTemp.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MinTemp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MinTemp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MinTemp.Location = New System.Drawing.Point(151, 62)
        Me.TXT_MinTemp.MaxLength = 0
        Me.TXT_MinTemp.Name = "TXT_MinTemp"
        Me.TXT_MinTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MinTemp.Size = New System.Drawing.Size(63, 20)
        Me.TXT_MinTemp.TabIndex = 57
        '
        'LBL_MaxTemp
        '
        Me.LBL_MaxTemp.BackColor = System.Drawing.Color.Transparent
        Me.LBL_MaxTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxTemp.Location = New System.Drawing.Point(13, 45)
        Me.LBL_MaxTemp.Name = "LBL_MaxTemp"
        Me.LBL_MaxTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxTemp.Size = New System.Drawing.Size(140, 16)
        Me.LBL_MaxTemp.TabIndex = 60
        Me.LBL_MaxTemp.Text = "Ma&ximum Allowable:"
        '
        'LBL_MinTemp
        '
        Me.LBL_MinTemp.BackColor = System.Drawing.Color.Transparent
        Me.LBL_MinTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MinTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MinTemp.Location = New System.Drawing.Point(13, 67)
        Me.LBL_MinTemp.Name = "LBL_MinTemp"
        Me.LBL_MinTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MinTemp.Size = New System.Drawing.Size(140, 16)
        Me.LBL_MinTemp.TabIndex = 59
        Me.LBL_MinTemp.Text = "&Minimum Allowable:"
        '
        'BTN_Accept
        '
        Me.BTN_Accept.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Accept.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Accept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Accept.Location = New System.Drawing.Point(12, 427)
        Me.BTN_Accept.Name = "BTN_Accept"
        Me.BTN_Accept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Accept.Size = New System.Drawing.Size(147, 21)
        Me.BTN_Accept.TabIndex = 48
        Me.BTN_Accept.Text = "&Update Configuration Now"
        Me.BTN_Accept.UseVisualStyleBackColor = False
        '
        'FRM_ConfigurationMethod
        '
        Me.FRM_ConfigurationMethod.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ConfigurationMethod.Controls.Add(Me.OPT_ConfigurationMethod_Multiple)
        Me.FRM_ConfigurationMethod.Controls.Add(Me.OPT_ConfigurationMethod_Simple)
        Me.FRM_ConfigurationMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ConfigurationMethod.Location = New System.Drawing.Point(3, 3)
        Me.FRM_ConfigurationMethod.Name = "FRM_ConfigurationMethod"
        Me.FRM_ConfigurationMethod.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ConfigurationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ConfigurationMethod.Size = New System.Drawing.Size(233, 39)
        Me.FRM_ConfigurationMethod.TabIndex = 3
        Me.FRM_ConfigurationMethod.TabStop = False
        Me.FRM_ConfigurationMethod.Text = "Configuration Method"
        '
        'OPT_ConfigurationMethod_Multiple
        '
        Me.OPT_ConfigurationMethod_Multiple.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ConfigurationMethod_Multiple.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ConfigurationMethod_Multiple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ConfigurationMethod_Multiple.Location = New System.Drawing.Point(79, 17)
        Me.OPT_ConfigurationMethod_Multiple.Name = "OPT_ConfigurationMethod_Multiple"
        Me.OPT_ConfigurationMethod_Multiple.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ConfigurationMethod_Multiple.Size = New System.Drawing.Size(129, 19)
        Me.OPT_ConfigurationMethod_Multiple.TabIndex = 5
        Me.OPT_ConfigurationMethod_Multiple.TabStop = True
        Me.OPT_ConfigurationMethod_Multiple.Text = "Multiple Configur&ations"
        Me.OPT_ConfigurationMethod_Multiple.UseVisualStyleBackColor = False
        '
        'OPT_ConfigurationMethod_Simple
        '
        Me.OPT_ConfigurationMethod_Simple.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ConfigurationMethod_Simple.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ConfigurationMethod_Simple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ConfigurationMethod_Simple.Location = New System.Drawing.Point(15, 17)
        Me.OPT_ConfigurationMethod_Simple.Name = "OPT_ConfigurationMethod_Simple"
        Me.OPT_ConfigurationMethod_Simple.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ConfigurationMethod_Simple.Size = New System.Drawing.Size(61, 19)
        Me.OPT_ConfigurationMethod_Simple.TabIndex = 4
        Me.OPT_ConfigurationMethod_Simple.TabStop = True
        Me.OPT_ConfigurationMethod_Simple.Text = "&Simple"
        Me.OPT_ConfigurationMethod_Simple.UseVisualStyleBackColor = False
        '
        'TAB_Data
        '
        Me.TAB_Data.Controls.Add(Me.TAB_PumpData)
        Me.TAB_Data.Controls.Add(Me.TAB_ConfigData)
        Me.TAB_Data.Controls.Add(Me.TAB_EnthalpyData)
        Me.TAB_Data.Controls.Add(Me.TAB_Graph_0)
        Me.TAB_Data.Controls.Add(Me.TAB_Graph_1)
        Me.TAB_Data.Controls.Add(Me.TAB_Graph_2)
        Me.TAB_Data.Controls.Add(Me.TAB_Graph_3)
        Me.TAB_Data.Controls.Add(Me.TAB_Graph_4)
        Me.TAB_Data.Controls.Add(Me.TAB_Graph_5)
        Me.TAB_Data.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_Data.Location = New System.Drawing.Point(0, 0)
        Me.TAB_Data.Name = "TAB_Data"
        Me.TAB_Data.SelectedIndex = 8
        Me.TAB_Data.Size = New System.Drawing.Size(794, 395)
        Me.TAB_Data.TabIndex = 7
        Me.TAB_Data.TabsSpacing = 0
        Me.TAB_Data.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Data.VisualStyle = CType(12, C1.Win.C1Command.VisualStyle)
        Me.TAB_Data.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_PumpData
        '
        Me.TAB_PumpData.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_PumpData.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_PumpData.Location = New System.Drawing.Point(2, 25)
        Me.TAB_PumpData.Name = "TAB_PumpData"
        Me.TAB_PumpData.Size = New System.Drawing.Size(790, 368)
        Me.TAB_PumpData.TabIndex = 0
        Me.TAB_PumpData.Text = "Pump &Data"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.GRD_Data)
        Me._FRM_TabFolder_0.Controls.Add(Me.PNL_Equation)
        Me._FRM_TabFolder_0.Controls.Add(Me.PNL_RefDensity)
        Me._FRM_TabFolder_0.Controls.Add(Me.PNL_RawDataTop)
        Me._FRM_TabFolder_0.Controls.Add(Me.PNL_CurveFit)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Padding = New System.Windows.Forms.Padding(10)
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(790, 368)
        Me._FRM_TabFolder_0.TabIndex = 6
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'GRD_Data
        '
        Me.GRD_Data.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_Data.ColumnInfo = resources.GetString("GRD_Data.ColumnInfo")
        Me.GRD_Data.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_Data.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Data.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.GRD_Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_Data.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Data.Location = New System.Drawing.Point(10, 55)
        Me.GRD_Data.Name = "GRD_Data"
        Me.GRD_Data.NodeClosedPicture = Nothing
        Me.GRD_Data.NodeOpenPicture = Nothing
        Me.GRD_Data.OutlineCol = -1
        Me.GRD_Data.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_Data.Size = New System.Drawing.Size(597, 163)
        Me.GRD_Data.StyleInfo = resources.GetString("GRD_Data.StyleInfo")
        Me.GRD_Data.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        Me.GRD_Data.TabIndex = 10
        Me.GRD_Data.TreeColor = System.Drawing.Color.DarkGray
        '
        'PNL_Equation
        '
        Me.PNL_Equation.Controls.Add(Me.IMG_Equation)
        Me.PNL_Equation.Controls.Add(Me.PIC_ButtonImage)
        Me.PNL_Equation.Controls.Add(Me.BTN_EditGrid)
        Me.PNL_Equation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Equation.Location = New System.Drawing.Point(10, 218)
        Me.PNL_Equation.Name = "PNL_Equation"
        Me.PNL_Equation.Size = New System.Drawing.Size(597, 45)
        Me.PNL_Equation.TabIndex = 56
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(123, 11)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(258, 23)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 54
        Me.IMG_Equation.TabStop = False
        '
        'PIC_ButtonImage
        '
        Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(80, 18)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(13, 10)
        Me.PIC_ButtonImage.TabIndex = 52
        Me.PIC_ButtonImage.TabStop = False
        '
        'BTN_EditGrid
        '
        Me.BTN_EditGrid.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditGrid.Location = New System.Drawing.Point(5, 11)
        Me.BTN_EditGrid.Name = "BTN_EditGrid"
        Me.BTN_EditGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditGrid.Size = New System.Drawing.Size(100, 21)
        Me.BTN_EditGrid.TabIndex = 22
        Me.BTN_EditGrid.Text = " Edit Table      "
        Me.BTN_EditGrid.UseVisualStyleBackColor = False
        '
        'PNL_RefDensity
        '
        Me.PNL_RefDensity.Controls.Add(Me.BTN_RefDesnityInfo)
        Me.PNL_RefDensity.Controls.Add(Me.GroupBox1)
        Me.PNL_RefDensity.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_RefDensity.Location = New System.Drawing.Point(10, 263)
        Me.PNL_RefDensity.Name = "PNL_RefDensity"
        Me.PNL_RefDensity.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.PNL_RefDensity.Size = New System.Drawing.Size(597, 95)
        Me.PNL_RefDensity.TabIndex = 59
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LBL_RefDensityAllConfigs)
        Me.GroupBox1.Controls.Add(Me.OPT_NoDensityCorrection)
        Me.GroupBox1.Controls.Add(Me.CMB_UserRefDensityUnits)
        Me.GroupBox1.Controls.Add(Me.OPT_UserSpecified)
        Me.GroupBox1.Controls.Add(Me.TXT_UserRefDensity)
        Me.GroupBox1.Controls.Add(Me.OPT_WaterSTP)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(597, 89)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reference Density"
        '
        'LBL_RefDensityAllConfigs
        '
        Me.LBL_RefDensityAllConfigs.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_RefDensityAllConfigs.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RefDensityAllConfigs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_RefDensityAllConfigs.Location = New System.Drawing.Point(273, 19)
        Me.LBL_RefDensityAllConfigs.Name = "LBL_RefDensityAllConfigs"
        Me.LBL_RefDensityAllConfigs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RefDensityAllConfigs.Size = New System.Drawing.Size(129, 45)
        Me.LBL_RefDensityAllConfigs.TabIndex = 147
        Me.LBL_RefDensityAllConfigs.Text = "Note: This will be applied for ALL configurations"
        Me.LBL_RefDensityAllConfigs.Visible = False
        '
        'OPT_NoDensityCorrection
        '
        Me.OPT_NoDensityCorrection.AutoSize = True
        Me.OPT_NoDensityCorrection.Location = New System.Drawing.Point(14, 21)
        Me.OPT_NoDensityCorrection.Name = "OPT_NoDensityCorrection"
        Me.OPT_NoDensityCorrection.Size = New System.Drawing.Size(90, 17)
        Me.OPT_NoDensityCorrection.TabIndex = 1
        Me.OPT_NoDensityCorrection.TabStop = True
        Me.OPT_NoDensityCorrection.Text = "No Correction"
        Me.OPT_NoDensityCorrection.UseVisualStyleBackColor = True
        '
        'OPT_UserSpecified
        '
        Me.OPT_UserSpecified.AutoSize = True
        Me.OPT_UserSpecified.Location = New System.Drawing.Point(14, 44)
        Me.OPT_UserSpecified.Name = "OPT_UserSpecified"
        Me.OPT_UserSpecified.Size = New System.Drawing.Size(94, 17)
        Me.OPT_UserSpecified.TabIndex = 2
        Me.OPT_UserSpecified.TabStop = True
        Me.OPT_UserSpecified.Text = "User Specified"
        Me.OPT_UserSpecified.UseVisualStyleBackColor = True
        '
        'TXT_UserRefDensity
        '
        Me.TXT_UserRefDensity.Location = New System.Drawing.Point(114, 43)
        Me.TXT_UserRefDensity.Name = "TXT_UserRefDensity"
        Me.TXT_UserRefDensity.Size = New System.Drawing.Size(61, 20)
        Me.TXT_UserRefDensity.TabIndex = 3
        '
        'OPT_WaterSTP
        '
        Me.OPT_WaterSTP.AutoSize = True
        Me.OPT_WaterSTP.Location = New System.Drawing.Point(110, 21)
        Me.OPT_WaterSTP.Name = "OPT_WaterSTP"
        Me.OPT_WaterSTP.Size = New System.Drawing.Size(89, 17)
        Me.OPT_WaterSTP.TabIndex = 0
        Me.OPT_WaterSTP.TabStop = True
        Me.OPT_WaterSTP.Text = "Water @STP"
        Me.OPT_WaterSTP.UseVisualStyleBackColor = True
        '
        'PNL_RawDataTop
        '
        Me.PNL_RawDataTop.Controls.Add(Me.BTN_CreateQuadratic)
        Me.PNL_RawDataTop.Controls.Add(Me.BTN_GraphXYData)
        Me.PNL_RawDataTop.Controls.Add(Me.LBL_RawData)
        Me.PNL_RawDataTop.Controls.Add(Me.LBL_OptionalColor)
        Me.PNL_RawDataTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_RawDataTop.Location = New System.Drawing.Point(10, 10)
        Me.PNL_RawDataTop.Name = "PNL_RawDataTop"
        Me.PNL_RawDataTop.Size = New System.Drawing.Size(597, 45)
        Me.PNL_RawDataTop.TabIndex = 57
        '
        'BTN_CreateQuadratic
        '
        Me.BTN_CreateQuadratic.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CreateQuadratic.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CreateQuadratic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CreateQuadratic.Location = New System.Drawing.Point(106, 13)
        Me.BTN_CreateQuadratic.Name = "BTN_CreateQuadratic"
        Me.BTN_CreateQuadratic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CreateQuadratic.Size = New System.Drawing.Size(95, 21)
        Me.BTN_CreateQuadratic.TabIndex = 53
        Me.BTN_CreateQuadratic.Text = "Fill As Quadratic"
        Me.BTN_CreateQuadratic.UseVisualStyleBackColor = False
        Me.BTN_CreateQuadratic.Visible = False
        '
        'BTN_GraphXYData
        '
        Me.BTN_GraphXYData.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GraphXYData.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GraphXYData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GraphXYData.Location = New System.Drawing.Point(201, 13)
        Me.BTN_GraphXYData.Name = "BTN_GraphXYData"
        Me.BTN_GraphXYData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GraphXYData.Size = New System.Drawing.Size(89, 21)
        Me.BTN_GraphXYData.TabIndex = 9
        Me.BTN_GraphXYData.Text = "Graph Data"
        Me.BTN_GraphXYData.UseVisualStyleBackColor = False
        Me.BTN_GraphXYData.Visible = False
        '
        'LBL_RawData
        '
        Me.LBL_RawData.AutoSize = True
        Me.LBL_RawData.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_RawData.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RawData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RawData.Location = New System.Drawing.Point(-1, 21)
        Me.LBL_RawData.Name = "LBL_RawData"
        Me.LBL_RawData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RawData.Size = New System.Drawing.Size(58, 13)
        Me.LBL_RawData.TabIndex = 51
        Me.LBL_RawData.Text = "Raw Data:"
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(227, 19)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OptionalColor.TabIndex = 8
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PNL_CurveFit
        '
        Me.PNL_CurveFit.Controls.Add(Me.GRD_Constants)
        Me.PNL_CurveFit.Controls.Add(Me.FRM_CurveFitTo)
        Me.PNL_CurveFit.Dock = System.Windows.Forms.DockStyle.Right
        Me.PNL_CurveFit.Location = New System.Drawing.Point(607, 10)
        Me.PNL_CurveFit.Name = "PNL_CurveFit"
        Me.PNL_CurveFit.Size = New System.Drawing.Size(173, 348)
        Me.PNL_CurveFit.TabIndex = 55
        '
        'GRD_Constants
        '
        Me.GRD_Constants.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_Constants.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Constants.Location = New System.Drawing.Point(0, 238)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.Size = New System.Drawing.Size(173, 110)
        Me.GRD_Constants.TabIndex = 21
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_CurveFitTo
        '
        Me.FRM_CurveFitTo.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CurveFitTo.Controls.Add(Me.BTN_Select_None)
        Me.FRM_CurveFitTo.Controls.Add(Me.BTN_Select_All)
        Me.FRM_CurveFitTo.Controls.Add(Me.BTN_Select_Invert)
        Me.FRM_CurveFitTo.Controls.Add(Me.LST_CurveFitComponents)
        Me.FRM_CurveFitTo.Controls.Add(Me.CMB_CurveOrder)
        Me.FRM_CurveFitTo.Controls.Add(Me.LST_CurveFitType)
        Me.FRM_CurveFitTo.Controls.Add(Me.BTN_PerformCurveFit)
        Me.FRM_CurveFitTo.Controls.Add(Me.LBL_CurveOrder)
        Me.FRM_CurveFitTo.Controls.Add(Me.LBL_CurveFitType)
        Me.FRM_CurveFitTo.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_CurveFitTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_CurveFitTo.Location = New System.Drawing.Point(0, 0)
        Me.FRM_CurveFitTo.Name = "FRM_CurveFitTo"
        Me.FRM_CurveFitTo.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_CurveFitTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_CurveFitTo.Size = New System.Drawing.Size(173, 238)
        Me.FRM_CurveFitTo.TabIndex = 11
        Me.FRM_CurveFitTo.TabStop = False
        Me.FRM_CurveFitTo.Text = "Cu&rve Fitting"
        '
        'BTN_PerformCurveFit
        '
        Me.BTN_PerformCurveFit.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_PerformCurveFit.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_PerformCurveFit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_PerformCurveFit.Image = CType(resources.GetObject("BTN_PerformCurveFit.Image"), System.Drawing.Image)
        Me.BTN_PerformCurveFit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_PerformCurveFit.Location = New System.Drawing.Point(7, 186)
        Me.BTN_PerformCurveFit.Name = "BTN_PerformCurveFit"
        Me.BTN_PerformCurveFit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_PerformCurveFit.Size = New System.Drawing.Size(161, 44)
        Me.BTN_PerformCurveFit.TabIndex = 20
        Me.BTN_PerformCurveFit.Text = "          Generate Curve &Fit Now"
        Me.BTN_PerformCurveFit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BTN_PerformCurveFit.UseVisualStyleBackColor = False
        '
        'LBL_CurveOrder
        '
        Me.LBL_CurveOrder.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CurveOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CurveOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
