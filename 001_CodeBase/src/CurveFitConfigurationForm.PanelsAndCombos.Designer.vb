Partial Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		'
		'LBL_SolidDensity
		'
		Me.LBL_SolidDensity.Location = New System.Drawing.Point(10, 67)
		Me.LBL_SolidDensity.Name = "LBL_SolidDensity"
		Me.LBL_SolidDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SolidDensity.Size = New System.Drawing.Size(79, 14)
		Me.LBL_SolidDensity.TabIndex = 144
		Me.LBL_SolidDensity.Text = "Density:"
		'
		'LBL_SolidSpecifiHeat
		'
		Me.LBL_SolidSpecifiHeat.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_SolidSpecifiHeat.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SolidSpecifiHeat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SolidSpecifiHeat.Location = New System.Drawing.Point(180, 67)
		Me.LBL_SolidSpecifiHeat.Name = "LBL_SolidSpecifiHeat"
		Me.LBL_SolidSpecifiHeat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SolidSpecifiHeat.Size = New System.Drawing.Size(157, 14)
		Me.LBL_SolidSpecifiHeat.TabIndex = 143
		Me.LBL_SolidSpecifiHeat.Text = "Specific Heat (optional):"
		'
		'LBL_SolidConductivity
		'
		Me.LBL_SolidConductivity.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_SolidConductivity.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SolidConductivity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SolidConductivity.Location = New System.Drawing.Point(361, 67)
		Me.LBL_SolidConductivity.Name = "LBL_SolidConductivity"
		Me.LBL_SolidConductivity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SolidConductivity.Size = New System.Drawing.Size(176, 14)
		Me.LBL_SolidConductivity.TabIndex = 142
		Me.LBL_SolidConductivity.Text = "Thermal Conductivity (optional):"
		'
		'LBL_SolidName
		'
		Me.LBL_SolidName.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_SolidName.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SolidName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SolidName.Location = New System.Drawing.Point(12, 24)
		Me.LBL_SolidName.Name = "LBL_SolidName"
		Me.LBL_SolidName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SolidName.Size = New System.Drawing.Size(70, 13)
		Me.LBL_SolidName.TabIndex = 141
		Me.LBL_SolidName.Text = "Solids Name:"
		'
		'LBL_SolidTempUnits
		'
		Me.LBL_SolidTempUnits.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_SolidTempUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SolidTempUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SolidTempUnits.Location = New System.Drawing.Point(281, 24)
		Me.LBL_SolidTempUnits.Name = "LBL_SolidTempUnits"
		Me.LBL_SolidTempUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SolidTempUnits.Size = New System.Drawing.Size(107, 13)
		Me.LBL_SolidTempUnits.TabIndex = 140
		Me.LBL_SolidTempUnits.Text = "Temperature Units:"
		'
		'LBL_PropNote
		'
		Me.LBL_PropNote.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PropNote.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PropNote.ForeColor = System.Drawing.Color.FromARGB(0, 0, 192)
		Me.LBL_PropNote.Location = New System.Drawing.Point(12, 70)
		Me.LBL_PropNote.Name = "LBL_PropNote"
		Me.LBL_PropNote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PropNote.Size = New System.Drawing.Size(332, 35)
		Me.LBL_PropNote.TabIndex = 145
		Me.LBL_PropNote.Text = "Note: If some properties are constant and others vary with temperature, then ent" & _
		"er the same value for the constant property for all temperatures."
		Me.LBL_PropNote.Visible = False
		'
		'LBL_Name
		'
		Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Name.Location = New System.Drawing.Point(10, 13)
		Me.LBL_Name.Name = "LBL_Name"
		Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Name.Size = New System.Drawing.Size(110, 14)
		Me.LBL_Name.TabIndex = 49
		Me.LBL_Name.Text = "Fluid &Name:"
		'
		'LBL_ConfigurationStatus
		'
		Me.LBL_ConfigurationStatus.BackColor = System.Drawing.Color.FromARGB(192, 192, 192)
		Me.LBL_ConfigurationStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_ConfigurationStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConfigurationStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConfigurationStatus.Location = New System.Drawing.Point(3, 366)
		Me.LBL_ConfigurationStatus.Name = "LBL_ConfigurationStatus"
		Me.LBL_ConfigurationStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConfigurationStatus.Size = New System.Drawing.Size(164, 89)
		Me.LBL_ConfigurationStatus.TabIndex = 47
		Me.LBL_ConfigurationStatus.Text = "No configuration selected"
		'
		'LBL_PumpConfigurations
		'
		Me.LBL_PumpConfigurations.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PumpConfigurations.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PumpConfigurations.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PumpConfigurations.Location = New System.Drawing.Point(3, 9)
		Me.LBL_PumpConfigurations.Name = "LBL_PumpConfigurations"
		Me.LBL_PumpConfigurations.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PumpConfigurations.Size = New System.Drawing.Size(153, 16)
		Me.LBL_PumpConfigurations.TabIndex = 35
		Me.LBL_PumpConfigurations.Text = "Pump Configurations Defined"
		'
		'PNL_PumpConfigs
		'
		Me.PNL_PumpConfigs.Controls.Add(Me.LBL_PumpConfigurations)
		Me.PNL_PumpConfigs.Controls.Add(Me.BTN_Accept)
		Me.PNL_PumpConfigs.Controls.Add(Me.LBL_ConfigurationStatus)
		Me.PNL_PumpConfigs.Controls.Add(FRM_Optional)
		Me.PNL_PumpConfigs.Controls.Add(Me.BTN_Delete)
		Me.PNL_PumpConfigs.Controls.Add(Me.BTN_Create)
		Me.PNL_PumpConfigs.Controls.Add(Me.TVW_PumpConfigs)
		Me.PNL_PumpConfigs.Dock = System.Windows.Forms.DockStyle.Right
		Me.PNL_PumpConfigs.Location = New System.Drawing.Point(794, 0)
		Me.PNL_PumpConfigs.Name = "PNL_PumpConfigs"
		Me.PNL_PumpConfigs.Size = New System.Drawing.Size(185, 701)
		Me.PNL_PumpConfigs.TabIndex = 131
		'
		'PNL_FluidProps
		'
		Me.PNL_FluidProps.Controls.Add(Me.TXT_Name)
		Me.PNL_FluidProps.Controls.Add(Me.LBL_Name)
		Me.PNL_FluidProps.Controls.Add(FRM_Independent)
		Me.PNL_FluidProps.Dock = System.Windows.Forms.DockStyle.Top
		Me.PNL_FluidProps.Location = New System.Drawing.Point(0, 171)
		Me.PNL_FluidProps.Name = "PNL_FluidProps"
		Me.PNL_FluidProps.Size = New System.Drawing.Size(794, 135)
		Me.PNL_FluidProps.TabIndex = 132
		'
		'PNL_SolidProps
		'
		Me.PNL_SolidProps.Controls.Add(FRM_SolidConstants)
		Me.PNL_SolidProps.Dock = System.Windows.Forms.DockStyle.Top
		Me.PNL_SolidProps.Location = New System.Drawing.Point(0, 51)
		Me.PNL_SolidProps.Name = "PNL_SolidProps"
		Me.PNL_SolidProps.Size = New System.Drawing.Size(794, 120)
		Me.PNL_SolidProps.TabIndex = 133
		'
		'PNL_PumpConfigType
		'
		Me.PNL_PumpConfigType.Controls.Add(FRM_ConfigurationMethod)
		Me.PNL_PumpConfigType.Dock = System.Windows.Forms.DockStyle.Top
		Me.PNL_PumpConfigType.Location = New System.Drawing.Point(0, 0)
		Me.PNL_PumpConfigType.Name = "PNL_PumpConfigType"
		Me.PNL_PumpConfigType.Size = New System.Drawing.Size(794, 51)
		Me.PNL_PumpConfigType.TabIndex = 134
		'
		'PNL_CurveData
		'
		Me.PNL_CurveData.Controls.Add(Me.TAB_Data)
		Me.PNL_CurveData.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PNL_CurveData.Location = New System.Drawing.Point(0, 306)
		Me.PNL_CurveData.Name = "PNL_CurveData"
		Me.PNL_CurveData.Size = New System.Drawing.Size(794, 395)
		Me.PNL_CurveData.TabIndex = 135
		'
		'PNL_OKCancelHelp
		'
		Me.PNL_OKCancelHelp.Controls.Add(Me.BTN_OK)
		Me.PNL_OKCancelHelp.Controls.Add(Me.BTN_Cancel)
		Me.PNL_OKCancelHelp.Controls.Add(Me.BTN_Help)
		Me.PNL_OKCancelHelp.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.PNL_OKCancelHelp.Location = New System.Drawing.Point(0, 701)
		Me.PNL_OKCancelHelp.Name = "PNL_OKCancelHelp"
		Me.PNL_OKCancelHelp.Size = New System.Drawing.Size(979, 37)
		Me.PNL_OKCancelHelp.TabIndex = 136
		'
		'mEditGrid
		'
		Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy})
		Me.mEditGrid.Name = "ContextMenuStrip1"
		Me.mEditGrid.Size = New System.Drawing.Size(172, 92)
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
		Me.ToolStripMenuItem1.Text = "&Paste"
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		Me.ToolStripMenuItem2.Size = New System.Drawing.Size(164, 22)
		Me.ToolStripMenuItem2.Text = "Clear All Data"
		'
		'ToolStripMenuItem3
		'
		Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
		Me.ToolStripMenuItem3.Size = New System.Drawing.Size(164, 22)
		Me.ToolStripMenuItem3.Text = "Import From File..."
		'
		'ToolStripMenuItem4
		'
		Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
		Me.ToolStripMenuItem4.Size = New System.Drawing.Size(164, 22)
		Me.ToolStripMenuItem4.Text = "C&opy to Clipboard"
		'
		'CMB_UserRefDensityUnits
		'
		Me.CMB_UserRefDensityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_UserRefDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_UserRefDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_UserRefDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_UserRefDensityUnits.Location = New System.Drawing.Point(181, 43)
		Me.CMB_UserRefDensityUnits.Name = "CMB_UserRefDensityUnits"
		Me.CMB_UserRefDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_UserRefDensityUnits.Size = New System.Drawing.Size(74, 21)
		Me.CMB_UserRefDensityUnits.Sorted = True
		Me.CMB_UserRefDensityUnits.TabIndex = 132
		'
		'LST_CurveFitComponents
		'
		Me.LST_CurveFitComponents.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CurveFitComponents.CheckOnClick = True
		Me.LST_CurveFitComponents.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CurveFitComponents.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CurveFitComponents.Location = New System.Drawing.Point(8, 68)
		Me.LST_CurveFitComponents.Name = "LST_CurveFitComponents"
		Me.LST_CurveFitComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CurveFitComponents.SelectedIndexLast = 0
		Me.LST_CurveFitComponents.Size = New System.Drawing.Size(158, 49)
		Me.LST_CurveFitComponents.TabIndex = 14
		'
		'CMB_CurveOrder
		'
		Me.CMB_CurveOrder.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_CurveOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_CurveOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_CurveOrder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_CurveOrder.Location = New System.Drawing.Point(7, 159)
		Me.CMB_CurveOrder.Name = "CMB_CurveOrder"
		Me.CMB_CurveOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_CurveOrder.Size = New System.Drawing.Size(80, 21)
		Me.CMB_CurveOrder.Sorted = True
		Me.CMB_CurveOrder.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
		Me.CMB_CurveOrder.TabIndex = 19
		'
		'LST_CurveFitType
		'
		Me.LST_CurveFitType.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CurveFitType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CurveFitType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CurveFitType.Location = New System.Drawing.Point(8, 31)
		Me.LST_CurveFitType.Name = "LST_CurveFitType"
		Me.LST_CurveFitType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CurveFitType.SelectedIndexLast = 0
		Me.LST_CurveFitType.Size = New System.Drawing.Size(158, 30)
		Me.LST_CurveFitType.TabIndex = 13
		'
		'CMB_HIStandard
		'
		Me.CMB_HIStandard.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_HIStandard.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_HIStandard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_HIStandard.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_HIStandard.Location = New System.Drawing.Point(30, 80)
		Me.CMB_HIStandard.Name = "CMB_HIStandard"
		Me.CMB_HIStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_HIStandard.Size = New System.Drawing.Size(157, 21)
		Me.CMB_HIStandard.Sorted = True
		Me.CMB_HIStandard.TabIndex = 136
		'
		'CMB_D50_Units
		'
		Me.CMB_D50_Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_D50_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_D50_Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_D50_Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_D50_Units.Location = New System.Drawing.Point(206, 26)
		Me.CMB_D50_Units.Name = "CMB_D50_Units"
		Me.CMB_D50_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_D50_Units.Size = New System.Drawing.Size(105, 21)
		Me.CMB_D50_Units.TabIndex = 159
		'
		'CMB_PressEnthUnits
		'
		Me.CMB_PressEnthUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_PressEnthUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_PressEnthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_PressEnthUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_PressEnthUnits.Location = New System.Drawing.Point(91, 285)
		Me.CMB_PressEnthUnits.Name = "CMB_PressEnthUnits"
		Me.CMB_PressEnthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_PressEnthUnits.Size = New System.Drawing.Size(90, 21)
		Me.CMB_PressEnthUnits.TabIndex = 118
		'
		'CMB_RefEnthalpyUnits
		'
		Me.CMB_RefEnthalpyUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_RefEnthalpyUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_RefEnthalpyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RefEnthalpyUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_RefEnthalpyUnits.Location = New System.Drawing.Point(109, 74)
		Me.CMB_RefEnthalpyUnits.Name = "CMB_RefEnthalpyUnits"
		Me.CMB_RefEnthalpyUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_RefEnthalpyUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_RefEnthalpyUnits.TabIndex = 115
		'
		'CMB_MaterialDensityUnits
		'
		Me.CMB_MaterialDensityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_MaterialDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_MaterialDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_MaterialDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_MaterialDensityUnits.Location = New System.Drawing.Point(97, 19)
		Me.CMB_MaterialDensityUnits.Name = "CMB_MaterialDensityUnits"
		Me.CMB_MaterialDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_MaterialDensityUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_MaterialDensityUnits.TabIndex = 111
		'
		'CMB_PressDensityUnits
		'
		Me.CMB_PressDensityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_PressDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_PressDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_PressDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_PressDensityUnits.Location = New System.Drawing.Point(91, 125)
		Me.CMB_PressDensityUnits.Name = "CMB_PressDensityUnits"
		Me.CMB_PressDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_PressDensityUnits.Size = New System.Drawing.Size(90, 21)
		Me.CMB_PressDensityUnits.TabIndex = 105
		'
		'CMB_FluidPropertyIndependentVariable
		'
		Me.CMB_FluidPropertyIndependentVariable.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FluidPropertyIndependentVariable.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FluidPropertyIndependentVariable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FluidPropertyIndependentVariable.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FluidPropertyIndependentVariable.Location = New System.Drawing.Point(13, 16)
		Me.CMB_FluidPropertyIndependentVariable.Name = "CMB_FluidPropertyIndependentVariable"
		Me.CMB_FluidPropertyIndependentVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FluidPropertyIndependentVariable.Size = New System.Drawing.Size(304, 21)
		Me.CMB_FluidPropertyIndependentVariable.TabIndex = 58
		'
		'CMB_SolidBulkModUnits
		'
		Me.CMB_SolidBulkModUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SolidBulkModUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SolidBulkModUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SolidBulkModUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SolidBulkModUnits.Location = New System.Drawing.Point(634, 82)
		Me.CMB_SolidBulkModUnits.Name = "CMB_SolidBulkModUnits"
		Me.CMB_SolidBulkModUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SolidBulkModUnits.Size = New System.Drawing.Size(118, 21)
		Me.CMB_SolidBulkModUnits.Sorted = True
		Me.CMB_SolidBulkModUnits.TabIndex = 146
		'
		'CMB_SolidDensityUnits
		'
		Me.CMB_SolidDensityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SolidDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SolidDensityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SolidDensityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SolidDensityUnits.Location = New System.Drawing.Point(82, 82)
		Me.CMB_SolidDensityUnits.Name = "CMB_SolidDensityUnits"
		Me.CMB_SolidDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SolidDensityUnits.Size = New System.Drawing.Size(90, 21)
		Me.CMB_SolidDensityUnits.Sorted = True
		Me.CMB_SolidDensityUnits.TabIndex = 137
		'
		'CMB_SolidSpecificHeatUnits
		'
		Me.CMB_SolidSpecificHeatUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SolidSpecificHeatUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SolidSpecificHeatUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SolidSpecificHeatUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SolidSpecificHeatUnits.Location = New System.Drawing.Point(252, 82)
		Me.CMB_SolidSpecificHeatUnits.Name = "CMB_SolidSpecificHeatUnits"
		Me.CMB_SolidSpecificHeatUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SolidSpecificHeatUnits.Size = New System.Drawing.Size(102, 21)
		Me.CMB_SolidSpecificHeatUnits.Sorted = True
		Me.CMB_SolidSpecificHeatUnits.TabIndex = 135
		'
		'CMB_SolidConductivityUnits
		'
		Me.CMB_SolidConductivityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SolidConductivityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SolidConductivityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SolidConductivityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SolidConductivityUnits.Location = New System.Drawing.Point(434, 82)
		Me.CMB_SolidConductivityUnits.Name = "CMB_SolidConductivityUnits"
		Me.CMB_SolidConductivityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SolidConductivityUnits.Size = New System.Drawing.Size(118, 21)
		Me.CMB_SolidConductivityUnits.Sorted = True
		Me.CMB_SolidConductivityUnits.TabIndex = 133
		'
		'CMB_SolidTemperatureUnits
		'
		Me.CMB_SolidTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SolidTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SolidTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SolidTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SolidTemperatureUnits.Location = New System.Drawing.Point(388, 20)
		Me.CMB_SolidTemperatureUnits.Name = "CMB_SolidTemperatureUnits"
		Me.CMB_SolidTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SolidTemperatureUnits.Size = New System.Drawing.Size(110, 21)
		Me.CMB_SolidTemperatureUnits.Sorted = True
		Me.CMB_SolidTemperatureUnits.TabIndex = 131
		'
		'CMB_ImpellerDia
		'
		Me.CMB_ImpellerDia.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ImpellerDia.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ImpellerDia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ImpellerDia.Location = New System.Drawing.Point(63, 40)
		Me.CMB_ImpellerDia.Name = "CMB_ImpellerDia"
		Me.CMB_ImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ImpellerDia.Size = New System.Drawing.Size(92, 21)
		Me.CMB_ImpellerDia.TabIndex = 43
		'
		'CMB_RPM
		'
		Me.CMB_RPM.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_RPM.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_RPM.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_RPM.Location = New System.Drawing.Point(52, 15)
		Me.CMB_RPM.Name = "CMB_RPM"
		Me.CMB_RPM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_RPM.Size = New System.Drawing.Size(103, 21)
		Me.CMB_RPM.TabIndex = 41
		'
		'CMB_ImpellerDiaUnits
		'
		Me.CMB_ImpellerDiaUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ImpellerDiaUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ImpellerDiaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ImpellerDiaUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ImpellerDiaUnits.Location = New System.Drawing.Point(63, 63)
		Me.CMB_ImpellerDiaUnits.Name = "CMB_ImpellerDiaUnits"
		Me.CMB_ImpellerDiaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ImpellerDiaUnits.Size = New System.Drawing.Size(92, 21)
		Me.CMB_ImpellerDiaUnits.TabIndex = 44
		'
		'CurveFitConfigurationForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(979, 738)
		Me.ControlBox = False
		Me.Controls.Add(Me.PNL_CurveData)
		Me.Controls.Add(Me.PNL_FluidProps)
		Me.Controls.Add(Me.PNL_SolidProps)
		Me.Controls.Add(Me.PNL_PumpConfigType)
		Me.Controls.Add(Me.PNL_PumpConfigs)
		Me.Controls.Add(Me.PNL_OKCancelHelp)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "CurveFitConfigurationForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Pump Configuration"
		Me.FRM_Independent.ResumeLayout(False)
		Me.FRM_Independent.PerformLayout()
		Me.FRM_ConfigurationMethod.ResumeLayout(False)
		CType(Me.TAB_Data, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Data.ResumeLayout(False)
		Me.TAB_PumpData.ResumeLayout(False)
		Me._FRM_TabFolder_0.ResumeLayout(False)
		CType(Me.GRD_Data, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_Equation.ResumeLayout(False)
		Me.PNL_Equation.PerformLayout()
		CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_RefDensity.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.PNL_RawDataTop.ResumeLayout(False)
		Me.PNL_RawDataTop.PerformLayout()
		Me.PNL_CurveFit.ResumeLayout(False)
		CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_CurveFitTo.ResumeLayout(False)
		Me.TAB_ConfigData.ResumeLayout(False)
		Me._FRM_TabFolder_1.ResumeLayout(False)
		Me.FRM_POR.ResumeLayout(False)
		Me.FRM_POR.PerformLayout()
		Me.FRM_ParticleSize.ResumeLayout(False)
		Me.FRM_ParticleSize.PerformLayout()
		Me.FRM_AOR.ResumeLayout(False)
		Me.FRM_AOR.PerformLayout()
		Me.FRM_MeshData.ResumeLayout(False)
		Me.FRM_MeshData.PerformLayout()
		CType(Me.GRD_MeshData, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_MExponent.ResumeLayout(False)
		Me.FRM_MExponent.PerformLayout()
		Me.FRM_TermVelParam.ResumeLayout(False)
		Me.FRM_TermVelParam.PerformLayout()
		Me.FRM_BEP.ResumeLayout(False)
		Me.FRM_BEP.PerformLayout()
		Me.FRM_Runout.ResumeLayout(False)
		Me.FRM_Runout.PerformLayout()
		Me.FRM_NPSH.ResumeLayout(False)
		Me.FRM_NPSH.PerformLayout()
		Me.TAB_EnthalpyData.ResumeLayout(False)
		Me._FRM_TabFolder_2.ResumeLayout(False)
		Me.FRM_Enthalpy.ResumeLayout(False)
		Me.FRM_Enthalpy.PerformLayout()
		CType(Me.PIC_EditEnthalpyPressures, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_PressEnthalpy, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_PipeDensity.ResumeLayout(False)
		Me.FRM_PipeDensity.PerformLayout()
		Me.FRM_DensityPressures.ResumeLayout(False)
		CType(Me.PIC_EditDensityPressures, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_PressDensity, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_PoissonRatio.ResumeLayout(False)
		Me.FRM_PoissonRatio.PerformLayout()
		Me.FRM_Constants.ResumeLayout(False)
		CType(Me.GRD_FluidConstants, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Graph_0.ResumeLayout(False)
		CType(Me.GRA_Curve_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_Graph_0_Controls.ResumeLayout(False)
		Me.PNL_Graph_0_Controls.PerformLayout()
		Me.TAB_Graph_1.ResumeLayout(False)
		CType(Me.GRA_Curve_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_Graph_1_Controls.ResumeLayout(False)
		Me.PNL_Graph_1_Controls.PerformLayout()
		Me.TAB_Graph_2.ResumeLayout(False)
		CType(Me.GRA_Curve_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_Graph_2_Controls.ResumeLayout(False)
		Me.PNL_Graph_2_Controls.PerformLayout()
		Me.TAB_Graph_3.ResumeLayout(False)
		CType(Me.GRA_Curve_3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_Graph_3_Controls.ResumeLayout(False)
		Me.PNL_Graph_3_Controls.PerformLayout()
		Me.TAB_Graph_4.ResumeLayout(False)
		CType(Me.GRA_Curve_4, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_Graph_4_Controls.ResumeLayout(False)
		Me.PNL_Graph_4_Controls.PerformLayout()
		Me.TAB_Graph_5.ResumeLayout(False)
		CType(Me.GRA_Curve_5, System.ComponentModel.ISupportInitialize).EndInit()
		Me.PNL_Graph_5_Controls.ResumeLayout(False)
		Me.PNL_Graph_5_Controls.PerformLayout()
		Me.FRM_Optional.ResumeLayout(False)
		Me.FRM_Optional.PerformLayout()
		Me.FRM_SolidConstants.ResumeLayout(False)
		Me.FRM_SolidConstants.PerformLayout()
		Me.PNL_PumpConfigs.ResumeLayout(False)
		Me.PNL_FluidProps.ResumeLayout(False)
		Me.PNL_FluidProps.PerformLayout()
		Me.PNL_SolidProps.ResumeLayout(False)
		Me.PNL_PumpConfigType.ResumeLayout(False)
		Me.PNL_CurveData.ResumeLayout(False)
		Me.PNL_OKCancelHelp.ResumeLayout(False)
		Me.mEditGrid.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
