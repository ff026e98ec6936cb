<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingObjectiveUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FRM_EnergyCost = New System.Windows.Forms.GroupBox()
        Me.OPT_EnergyCostSource_ThisInformation = New System.Windows.Forms.RadioButton()
        Me.OPT_EnergyCostSource_CostDatabases = New System.Windows.Forms.RadioButton()
        Me.CMB_EnergyMonetaryUnit = New AFTComboBox()
        Me.CMB_EnergyCostPerUnits = New AFTComboBox()
        Me.TXT_EnergyCost = New System.Windows.Forms.TextBox()
        Me.LBL_EnergyExplanation = New System.Windows.Forms.Label()
        Me.LBL_EnergyPer = New System.Windows.Forms.Label()
        Me.LBL_EnergyCost = New System.Windows.Forms.Label()
        Me.FRM_SystemLife = New System.Windows.Forms.GroupBox()
        Me.CMB_RatePerPeriod = New AFTComboBox()
        Me.TXT_InflationRate = New System.Windows.Forms.TextBox()
        Me.TXT_InterestRate = New System.Windows.Forms.TextBox()
        Me.CMB_SystemLifeUnits = New AFTComboBox()
        Me.TXT_Life = New System.Windows.Forms.TextBox()
        Me.LBL_Percent_Inflation = New System.Windows.Forms.Label()
        Me.LBL_Percent_Interest = New System.Windows.Forms.Label()
        Me.LBL_RatePer = New System.Windows.Forms.Label()
        Me.LBL_InflationRate = New System.Windows.Forms.Label()
        Me.LBL_InterestRate = New System.Windows.Forms.Label()
        Me.LBL_Life = New System.Windows.Forms.Label()
        Me.TXT_MaxInitialCost = New System.Windows.Forms.TextBox()
        Me.LBL_MaxInitialCost = New System.Windows.Forms.Label()
        Me.FRM_Objective = New System.Windows.Forms.GroupBox()
        Me.OPT_Obj_Monetary = New System.Windows.Forms.RadioButton()
        Me.CMB_MinOrMax = New AFTComboBox()
        Me.OPT_Obj_PipeAndFluidWeight = New System.Windows.Forms.RadioButton()
        Me.OPT_Obj_PipeWeight = New System.Windows.Forms.RadioButton()
        Me.OPT_Obj_SurfaceArea = New System.Windows.Forms.RadioButton()
        Me.OPT_Obj_FlowVolume = New System.Windows.Forms.RadioButton()
        Me.FRM_CostSettings = New System.Windows.Forms.GroupBox()
        Me.BTN_CostSettingsInfo = New System.Windows.Forms.Button()
        Me.FRM_MaxInitialCost = New System.Windows.Forms.GroupBox()
        Me.CMB_MaxInitialCostUnits = New AFTComboBox()
        Me.CHK_EnergyCost = New System.Windows.Forms.CheckBox()
        Me.CHK_MaintenanceCost = New System.Windows.Forms.CheckBox()
        Me.CHK_InstallationCost = New System.Windows.Forms.CheckBox()
        Me.CHK_MaterialCost = New System.Windows.Forms.CheckBox()
        Me.LBL_RecurringCosts = New System.Windows.Forms.Label()
        Me.LBL_InitialCosts = New System.Windows.Forms.Label()
        Me.OPT_CostType_RecurringWithLimit = New System.Windows.Forms.RadioButton()
        Me.OPT_CostType_Recurring = New System.Windows.Forms.RadioButton()
        Me.OPT_CostType_InitialEnergy = New System.Windows.Forms.RadioButton()
        Me.OPT_CostType_Initial = New System.Windows.Forms.RadioButton()
        Me.CHK_AlwaysWarn = New System.Windows.Forms.CheckBox()
        Me.FRM_EnergyCost.SuspendLayout()
        Me.FRM_SystemLife.SuspendLayout()
        Me.FRM_Objective.SuspendLayout()
        Me.FRM_CostSettings.SuspendLayout()
        Me.FRM_MaxInitialCost.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_EnergyCost
        '
        Me.FRM_EnergyCost.Controls.Add(Me.OPT_EnergyCostSource_ThisInformation)
        Me.FRM_EnergyCost.Controls.Add(Me.OPT_EnergyCostSource_CostDatabases)
        Me.FRM_EnergyCost.Controls.Add(Me.CMB_EnergyMonetaryUnit)
        Me.FRM_EnergyCost.Controls.Add(Me.CMB_EnergyCostPerUnits)
        Me.FRM_EnergyCost.Controls.Add(Me.TXT_EnergyCost)
        Me.FRM_EnergyCost.Controls.Add(Me.LBL_EnergyExplanation)
        Me.FRM_EnergyCost.Controls.Add(Me.LBL_EnergyPer)
        Me.FRM_EnergyCost.Controls.Add(Me.LBL_EnergyCost)
        Me.FRM_EnergyCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EnergyCost.Location = New System.Drawing.Point(15, 176)
        Me.FRM_EnergyCost.Name = "FRM_EnergyCost"
        Me.FRM_EnergyCost.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_EnergyCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EnergyCost.Size = New System.Drawing.Size(303, 160)
        Me.FRM_EnergyCost.TabIndex = 34
        Me.FRM_EnergyCost.TabStop = False
        Me.FRM_EnergyCost.Text = "Energy Cost"
        '
        'OPT_EnergyCostSource_ThisInformation
        '
        Me.OPT_EnergyCostSource_ThisInformation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnergyCostSource_ThisInformation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnergyCostSource_ThisInformation.Location = New System.Drawing.Point(16, 37)
        Me.OPT_EnergyCostSource_ThisInformation.Name = "OPT_EnergyCostSource_ThisInformation"
        Me.OPT_EnergyCostSource_ThisInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnergyCostSource_ThisInformation.Size = New System.Drawing.Size(231, 21)
        Me.OPT_EnergyCostSource_ThisInformation.TabIndex = 19
        Me.OPT_EnergyCostSource_ThisInformation.TabStop = True
        Me.OPT_EnergyCostSource_ThisInformation.Tag = "1"
        Me.OPT_EnergyCostSource_ThisInformation.Text = "Use This Energy Cost Information"
        Me.OPT_EnergyCostSource_ThisInformation.UseVisualStyleBackColor = False
        '
        'OPT_EnergyCostSource_CostDatabases
        '
        Me.OPT_EnergyCostSource_CostDatabases.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnergyCostSource_CostDatabases.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnergyCostSource_CostDatabases.Location = New System.Drawing.Point(16, 19)
        Me.OPT_EnergyCostSource_CostDatabases.Name = "OPT_EnergyCostSource_CostDatabases"
        Me.OPT_EnergyCostSource_CostDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnergyCostSource_CostDatabases.Size = New System.Drawing.Size(231, 21)
        Me.OPT_EnergyCostSource_CostDatabases.TabIndex = 18
        Me.OPT_EnergyCostSource_CostDatabases.TabStop = True
        Me.OPT_EnergyCostSource_CostDatabases.Tag = "0"
        Me.OPT_EnergyCostSource_CostDatabases.Text = "Use Energy Cost Databases"
        Me.OPT_EnergyCostSource_CostDatabases.UseVisualStyleBackColor = False
        '
        'CMB_EnergyMonetaryUnit
        '
        Me.CMB_EnergyMonetaryUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EnergyMonetaryUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EnergyMonetaryUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EnergyMonetaryUnit.Location = New System.Drawing.Point(124, 59)
        Me.CMB_EnergyMonetaryUnit.Name = "CMB_EnergyMonetaryUnit"
        Me.CMB_EnergyMonetaryUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EnergyMonetaryUnit.Size = New System.Drawing.Size(153, 21)
        Me.CMB_EnergyMonetaryUnit.TabIndex = 22
        '
        'CMB_EnergyCostPerUnits
        '
        Me.CMB_EnergyCostPerUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EnergyCostPerUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EnergyCostPerUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EnergyCostPerUnits.Location = New System.Drawing.Point(64, 84)
        Me.CMB_EnergyCostPerUnits.Name = "CMB_EnergyCostPerUnits"
        Me.CMB_EnergyCostPerUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EnergyCostPerUnits.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EnergyCostPerUnits.TabIndex = 25
        '
        'TXT_EnergyCost
        '
        Me.TXT_EnergyCost.AcceptsReturn = True
        Me.TXT_EnergyCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EnergyCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EnergyCost.Location = New System.Drawing.Point(64, 59)
        Me.TXT_EnergyCost.MaxLength = 0
        Me.TXT_EnergyCost.Name = "TXT_EnergyCost"
        Me.TXT_EnergyCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EnergyCost.Size = New System.Drawing.Size(54, 20)
        Me.TXT_EnergyCost.TabIndex = 21
        '
        'LBL_EnergyExplanation
        '
        Me.LBL_EnergyExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnergyExplanation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_EnergyExplanation.Location = New System.Drawing.Point(10, 113)
        Me.LBL_EnergyExplanation.Name = "LBL_EnergyExplanation"
        Me.LBL_EnergyExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnergyExplanation.Size = New System.Drawing.Size(270, 40)
        Me.LBL_EnergyExplanation.TabIndex = 26
        Me.LBL_EnergyExplanation.Text = "Info here"
        '
        'LBL_EnergyPer
        '
        Me.LBL_EnergyPer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnergyPer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EnergyPer.Location = New System.Drawing.Point(34, 88)
        Me.LBL_EnergyPer.Name = "LBL_EnergyPer"
        Me.LBL_EnergyPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnergyPer.Size = New System.Drawing.Size(38, 13)
        Me.LBL_EnergyPer.TabIndex = 23
        Me.LBL_EnergyPer.Text = "&Per:"
        '
        'LBL_EnergyCost
        '
        Me.LBL_EnergyCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnergyCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EnergyCost.Location = New System.Drawing.Point(29, 63)
        Me.LBL_EnergyCost.Name = "LBL_EnergyCost"
        Me.LBL_EnergyCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnergyCost.Size = New System.Drawing.Size(31, 13)
        Me.LBL_EnergyCost.TabIndex = 20
        Me.LBL_EnergyCost.Text = "Cost:"
        '
        'FRM_SystemLife
        '
        Me.FRM_SystemLife.Controls.Add(Me.CMB_RatePerPeriod)
        Me.FRM_SystemLife.Controls.Add(Me.TXT_InflationRate)
        Me.FRM_SystemLife.Controls.Add(Me.TXT_InterestRate)
        Me.FRM_SystemLife.Controls.Add(Me.CMB_SystemLifeUnits)
        Me.FRM_SystemLife.Controls.Add(Me.TXT_Life)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_Percent_Inflation)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_Percent_Interest)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_RatePer)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_InflationRate)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_InterestRate)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_Life)
        Me.FRM_SystemLife.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SystemLife.Location = New System.Drawing.Point(334, 238)
        Me.FRM_SystemLife.Name = "FRM_SystemLife"
        Me.FRM_SystemLife.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SystemLife.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SystemLife.Size = New System.Drawing.Size(303, 98)
        Me.FRM_SystemLife.TabIndex = 36
        Me.FRM_SystemLife.TabStop = False
        Me.FRM_SystemLife.Text = "Automated Sizing Period"
        '
        'CMB_RatePerPeriod
        '
        Me.CMB_RatePerPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RatePerPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RatePerPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RatePerPeriod.Location = New System.Drawing.Point(207, 56)
        Me.CMB_RatePerPeriod.Name = "CMB_RatePerPeriod"
        Me.CMB_RatePerPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RatePerPeriod.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RatePerPeriod.TabIndex = 44
        '
        'TXT_InflationRate
        '
        Me.TXT_InflationRate.AcceptsReturn = True
        Me.TXT_InflationRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InflationRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InflationRate.Location = New System.Drawing.Point(105, 67)
        Me.TXT_InflationRate.MaxLength = 0
        Me.TXT_InflationRate.Name = "TXT_InflationRate"
        Me.TXT_InflationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InflationRate.Size = New System.Drawing.Size(60, 20)
        Me.TXT_InflationRate.TabIndex = 40
        '
        'TXT_InterestRate
        '
        Me.TXT_InterestRate.AcceptsReturn = True
        Me.TXT_InterestRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InterestRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InterestRate.Location = New System.Drawing.Point(105, 44)
        Me.TXT_InterestRate.MaxLength = 0
        Me.TXT_InterestRate.Name = "TXT_InterestRate"
        Me.TXT_InterestRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InterestRate.Size = New System.Drawing.Size(60, 20)
        Me.TXT_InterestRate.TabIndex = 38
        '
        'CMB_SystemLifeUnits
        '
        Me.CMB_SystemLifeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SystemLifeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SystemLifeUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SystemLifeUnits.Location = New System.Drawing.Point(170, 21)
        Me.CMB_SystemLifeUnits.Name = "CMB_SystemLifeUnits"
        Me.CMB_SystemLifeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SystemLifeUnits.Size = New System.Drawing.Size(101, 21)
        Me.CMB_SystemLifeUnits.TabIndex = 36
        '
        'TXT_Life
        '
        Me.TXT_Life.AcceptsReturn = True
        Me.TXT_Life.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Life.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Life.Location = New System.Drawing.Point(105, 21)
        Me.TXT_Life.MaxLength = 0
        Me.TXT_Life.Name = "TXT_Life"
        Me.TXT_Life.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Life.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Life.TabIndex = 35
        '
        'LBL_Percent_Inflation
        '
        Me.LBL_Percent_Inflation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Percent_Inflation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Percent_Inflation.Location = New System.Drawing.Point(168, 70)
        Me.LBL_Percent_Inflation.Name = "LBL_Percent_Inflation"
        Me.LBL_Percent_Inflation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Percent_Inflation.Size = New System.Drawing.Size(14, 13)
        Me.LBL_Percent_Inflation.TabIndex = 51
        Me.LBL_Percent_Inflation.Text = "%"
        '
        'LBL_Percent_Interest
        '
        Me.LBL_Percent_Interest.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Percent_Interest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Percent_Interest.Location = New System.Drawing.Point(168, 48)
        Me.LBL_Percent_Interest.Name = "LBL_Percent_Interest"
        Me.LBL_Percent_Interest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Percent_Interest.Size = New System.Drawing.Size(14, 13)
        Me.LBL_Percent_Interest.TabIndex = 50
        Me.LBL_Percent_Interest.Text = "%"
        '
        'LBL_RatePer
        '
        Me.LBL_RatePer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RatePer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RatePer.Location = New System.Drawing.Point(180, 58)
        Me.LBL_RatePer.Name = "LBL_RatePer"
        Me.LBL_RatePer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RatePer.Size = New System.Drawing.Size(23, 13)
        Me.LBL_RatePer.TabIndex = 43
        Me.LBL_RatePer.Text = "Per"
        '
        'LBL_InflationRate
        '
        Me.LBL_InflationRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InflationRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InflationRate.Location = New System.Drawing.Point(12, 72)
        Me.LBL_InflationRate.Name = "LBL_InflationRate"
        Me.LBL_InflationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InflationRate.Size = New System.Drawing.Size(79, 19)
        Me.LBL_InflationRate.TabIndex = 39
        Me.LBL_InflationRate.Text = "Inflation &Rate:"
        '
        'LBL_InterestRate
        '
        Me.LBL_InterestRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InterestRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InterestRate.Location = New System.Drawing.Point(12, 48)
        Me.LBL_InterestRate.Name = "LBL_InterestRate"
        Me.LBL_InterestRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InterestRate.Size = New System.Drawing.Size(79, 19)
        Me.LBL_InterestRate.TabIndex = 37
        Me.LBL_InterestRate.Text = "Interest &Rate:"
        '
        'LBL_Life
        '
        Me.LBL_Life.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Life.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Life.Location = New System.Drawing.Point(12, 25)
        Me.LBL_Life.Name = "LBL_Life"
        Me.LBL_Life.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Life.Size = New System.Drawing.Size(79, 19)
        Me.LBL_Life.TabIndex = 34
        Me.LBL_Life.Text = "System &Life:"
        '
        'TXT_MaxInitialCost
        '
        Me.TXT_MaxInitialCost.AcceptsReturn = True
        Me.TXT_MaxInitialCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxInitialCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxInitialCost.Location = New System.Drawing.Point(107, 19)
        Me.TXT_MaxInitialCost.MaxLength = 0
        Me.TXT_MaxInitialCost.Name = "TXT_MaxInitialCost"
        Me.TXT_MaxInitialCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxInitialCost.Size = New System.Drawing.Size(60, 20)
        Me.TXT_MaxInitialCost.TabIndex = 42
        '
        'LBL_MaxInitialCost
        '
        Me.LBL_MaxInitialCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxInitialCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxInitialCost.Location = New System.Drawing.Point(14, 21)
        Me.LBL_MaxInitialCost.Name = "LBL_MaxInitialCost"
        Me.LBL_MaxInitialCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxInitialCost.Size = New System.Drawing.Size(86, 19)
        Me.LBL_MaxInitialCost.TabIndex = 41
        Me.LBL_MaxInitialCost.Text = "Max Initial Cost:"
        '
        'FRM_Objective
        '
        Me.FRM_Objective.Controls.Add(Me.OPT_Obj_Monetary)
        Me.FRM_Objective.Controls.Add(Me.CMB_MinOrMax)
        Me.FRM_Objective.Controls.Add(Me.OPT_Obj_PipeAndFluidWeight)
        Me.FRM_Objective.Controls.Add(Me.OPT_Obj_PipeWeight)
        Me.FRM_Objective.Controls.Add(Me.OPT_Obj_SurfaceArea)
        Me.FRM_Objective.Controls.Add(Me.OPT_Obj_FlowVolume)
        Me.FRM_Objective.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Objective.Location = New System.Drawing.Point(14, 10)
        Me.FRM_Objective.Name = "FRM_Objective"
        Me.FRM_Objective.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Objective.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Objective.Size = New System.Drawing.Size(303, 160)
        Me.FRM_Objective.TabIndex = 35
        Me.FRM_Objective.TabStop = False
        Me.FRM_Objective.Text = "O&bjective"
        '
        'OPT_Obj_Monetary
        '
        Me.OPT_Obj_Monetary.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Obj_Monetary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Obj_Monetary.Location = New System.Drawing.Point(15, 96)
        Me.OPT_Obj_Monetary.Name = "OPT_Obj_Monetary"
        Me.OPT_Obj_Monetary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Obj_Monetary.Size = New System.Drawing.Size(156, 19)
        Me.OPT_Obj_Monetary.TabIndex = 36
        Me.OPT_Obj_Monetary.Tag = "0"
        Me.OPT_Obj_Monetary.Text = "Monetary Cost"
        Me.OPT_Obj_Monetary.UseVisualStyleBackColor = False
        '
        'CMB_MinOrMax
        '
        Me.CMB_MinOrMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MinOrMax.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MinOrMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MinOrMax.Location = New System.Drawing.Point(15, 121)
        Me.CMB_MinOrMax.Name = "CMB_MinOrMax"
        Me.CMB_MinOrMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MinOrMax.Size = New System.Drawing.Size(108, 21)
        Me.CMB_MinOrMax.TabIndex = 35
        '
        'OPT_Obj_PipeAndFluidWeight
        '
        Me.OPT_Obj_PipeAndFluidWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Obj_PipeAndFluidWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Obj_PipeAndFluidWeight.Location = New System.Drawing.Point(15, 39)
        Me.OPT_Obj_PipeAndFluidWeight.Name = "OPT_Obj_PipeAndFluidWeight"
        Me.OPT_Obj_PipeAndFluidWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Obj_PipeAndFluidWeight.Size = New System.Drawing.Size(156, 19)
        Me.OPT_Obj_PipeAndFluidWeight.TabIndex = 34
        Me.OPT_Obj_PipeAndFluidWeight.Tag = "0"
        Me.OPT_Obj_PipeAndFluidWeight.Text = "Pipe and Fluid Weight"
        Me.OPT_Obj_PipeAndFluidWeight.UseVisualStyleBackColor = False
        '
        'OPT_Obj_PipeWeight
        '
        Me.OPT_Obj_PipeWeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Obj_PipeWeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Obj_PipeWeight.Location = New System.Drawing.Point(15, 20)
        Me.OPT_Obj_PipeWeight.Name = "OPT_Obj_PipeWeight"
        Me.OPT_Obj_PipeWeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Obj_PipeWeight.Size = New System.Drawing.Size(156, 19)
        Me.OPT_Obj_PipeWeight.TabIndex = 33
        Me.OPT_Obj_PipeWeight.Tag = "0"
        Me.OPT_Obj_PipeWeight.Text = "Pipe Weight"
        Me.OPT_Obj_PipeWeight.UseVisualStyleBackColor = False
        '
        'OPT_Obj_SurfaceArea
        '
        Me.OPT_Obj_SurfaceArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Obj_SurfaceArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Obj_SurfaceArea.Location = New System.Drawing.Point(15, 77)
        Me.OPT_Obj_SurfaceArea.Name = "OPT_Obj_SurfaceArea"
        Me.OPT_Obj_SurfaceArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Obj_SurfaceArea.Size = New System.Drawing.Size(156, 19)
        Me.OPT_Obj_SurfaceArea.TabIndex = 32
        Me.OPT_Obj_SurfaceArea.Tag = "0"
        Me.OPT_Obj_SurfaceArea.Text = "Pipe Inner Surface Area"
        Me.OPT_Obj_SurfaceArea.UseVisualStyleBackColor = False
        '
        'OPT_Obj_FlowVolume
        '
        Me.OPT_Obj_FlowVolume.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Obj_FlowVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Obj_FlowVolume.Location = New System.Drawing.Point(15, 58)
        Me.OPT_Obj_FlowVolume.Name = "OPT_Obj_FlowVolume"
        Me.OPT_Obj_FlowVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Obj_FlowVolume.Size = New System.Drawing.Size(156, 19)
        Me.OPT_Obj_FlowVolume.TabIndex = 31
        Me.OPT_Obj_FlowVolume.Tag = "0"
        Me.OPT_Obj_FlowVolume.Text = "Flow Volume"
        Me.OPT_Obj_FlowVolume.UseVisualStyleBackColor = False
        '
        'FRM_CostSettings
        '
        Me.FRM_CostSettings.Controls.Add(Me.CHK_AlwaysWarn)
        Me.FRM_CostSettings.Controls.Add(Me.BTN_CostSettingsInfo)
        Me.FRM_CostSettings.Controls.Add(Me.FRM_MaxInitialCost)
        Me.FRM_CostSettings.Controls.Add(Me.CHK_EnergyCost)
        Me.FRM_CostSettings.Controls.Add(Me.CHK_MaintenanceCost)
        Me.FRM_CostSettings.Controls.Add(Me.FRM_EnergyCost)
        Me.FRM_CostSettings.Controls.Add(Me.CHK_InstallationCost)
        Me.FRM_CostSettings.Controls.Add(Me.FRM_SystemLife)
        Me.FRM_CostSettings.Controls.Add(Me.CHK_MaterialCost)
        Me.FRM_CostSettings.Controls.Add(Me.LBL_RecurringCosts)
        Me.FRM_CostSettings.Controls.Add(Me.LBL_InitialCosts)
        Me.FRM_CostSettings.Controls.Add(Me.OPT_CostType_RecurringWithLimit)
        Me.FRM_CostSettings.Controls.Add(Me.OPT_CostType_Recurring)
        Me.FRM_CostSettings.Controls.Add(Me.OPT_CostType_InitialEnergy)
        Me.FRM_CostSettings.Controls.Add(Me.OPT_CostType_Initial)
        Me.FRM_CostSettings.Location = New System.Drawing.Point(14, 183)
        Me.FRM_CostSettings.Name = "FRM_CostSettings"
        Me.FRM_CostSettings.Size = New System.Drawing.Size(653, 373)
        Me.FRM_CostSettings.TabIndex = 37
        Me.FRM_CostSettings.TabStop = False
        Me.FRM_CostSettings.Text = "Cost Settings"
        '
        'BTN_CostSettingsInfo
        '
        Me.BTN_CostSettingsInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CostSettingsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CostSettingsInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_CostSettingsInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CostSettingsInfo.Location = New System.Drawing.Point(242, 53)
        Me.BTN_CostSettingsInfo.Name = "BTN_CostSettingsInfo"
        Me.BTN_CostSettingsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CostSettingsInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_CostSettingsInfo.TabIndex = 192
        Me.BTN_CostSettingsInfo.Text = "?"
        Me.BTN_CostSettingsInfo.UseVisualStyleBackColor = False
        '
        'FRM_MaxInitialCost
        '
        Me.FRM_MaxInitialCost.Controls.Add(Me.CMB_MaxInitialCostUnits)
        Me.FRM_MaxInitialCost.Controls.Add(Me.TXT_MaxInitialCost)
        Me.FRM_MaxInitialCost.Controls.Add(Me.LBL_MaxInitialCost)
        Me.FRM_MaxInitialCost.Location = New System.Drawing.Point(332, 176)
        Me.FRM_MaxInitialCost.Name = "FRM_MaxInitialCost"
        Me.FRM_MaxInitialCost.Size = New System.Drawing.Size(304, 49)
        Me.FRM_MaxInitialCost.TabIndex = 45
        Me.FRM_MaxInitialCost.TabStop = False
        Me.FRM_MaxInitialCost.Text = "Initial Cost Limit"
        '
        'CMB_MaxInitialCostUnits
        '
        Me.CMB_MaxInitialCostUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MaxInitialCostUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MaxInitialCostUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MaxInitialCostUnits.Location = New System.Drawing.Point(172, 18)
        Me.CMB_MaxInitialCostUnits.Name = "CMB_MaxInitialCostUnits"
        Me.CMB_MaxInitialCostUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MaxInitialCostUnits.Size = New System.Drawing.Size(101, 21)
        Me.CMB_MaxInitialCostUnits.TabIndex = 52
        '
        'CHK_EnergyCost
        '
        Me.CHK_EnergyCost.AutoSize = True
        Me.CHK_EnergyCost.Location = New System.Drawing.Point(167, 146)
        Me.CHK_EnergyCost.Name = "CHK_EnergyCost"
        Me.CHK_EnergyCost.Size = New System.Drawing.Size(110, 17)
        Me.CHK_EnergyCost.TabIndex = 44
        Me.CHK_EnergyCost.Text = "Operation/Energy"
        Me.CHK_EnergyCost.UseVisualStyleBackColor = True
        '
        'CHK_MaintenanceCost
        '
        Me.CHK_MaintenanceCost.AutoSize = True
        Me.CHK_MaintenanceCost.Location = New System.Drawing.Point(167, 128)
        Me.CHK_MaintenanceCost.Name = "CHK_MaintenanceCost"
        Me.CHK_MaintenanceCost.Size = New System.Drawing.Size(88, 17)
        Me.CHK_MaintenanceCost.TabIndex = 43
        Me.CHK_MaintenanceCost.Text = "Maintenance"
        Me.CHK_MaintenanceCost.UseVisualStyleBackColor = True
        '
        'CHK_InstallationCost
        '
        Me.CHK_InstallationCost.AutoSize = True
        Me.CHK_InstallationCost.Location = New System.Drawing.Point(20, 146)
        Me.CHK_InstallationCost.Name = "CHK_InstallationCost"
        Me.CHK_InstallationCost.Size = New System.Drawing.Size(76, 17)
        Me.CHK_InstallationCost.TabIndex = 42
        Me.CHK_InstallationCost.Text = "Installation"
        Me.CHK_InstallationCost.UseVisualStyleBackColor = True
        '
        'CHK_MaterialCost
        '
        Me.CHK_MaterialCost.AutoSize = True
        Me.CHK_MaterialCost.Location = New System.Drawing.Point(20, 128)
        Me.CHK_MaterialCost.Name = "CHK_MaterialCost"
        Me.CHK_MaterialCost.Size = New System.Drawing.Size(63, 17)
        Me.CHK_MaterialCost.TabIndex = 41
        Me.CHK_MaterialCost.Text = "Material"
        Me.CHK_MaterialCost.UseVisualStyleBackColor = True
        '
        'LBL_RecurringCosts
        '
        Me.LBL_RecurringCosts.AutoSize = True
        Me.LBL_RecurringCosts.Location = New System.Drawing.Point(159, 109)
        Me.LBL_RecurringCosts.Name = "LBL_RecurringCosts"
        Me.LBL_RecurringCosts.Size = New System.Drawing.Size(172, 13)
        Me.LBL_RecurringCosts.TabIndex = 40
        Me.LBL_RecurringCosts.Text = "Recurring Cost Settings (Info Only):"
        '
        'LBL_InitialCosts
        '
        Me.LBL_InitialCosts.AutoSize = True
        Me.LBL_InitialCosts.Location = New System.Drawing.Point(12, 109)
        Me.LBL_InitialCosts.Name = "LBL_InitialCosts"
        Me.LBL_InitialCosts.Size = New System.Drawing.Size(99, 13)
        Me.LBL_InitialCosts.TabIndex = 39
        Me.LBL_InitialCosts.Text = "Initial Cost Settings:"
        '
        'OPT_CostType_RecurringWithLimit
        '
        Me.OPT_CostType_RecurringWithLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CostType_RecurringWithLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CostType_RecurringWithLimit.Location = New System.Drawing.Point(15, 79)
        Me.OPT_CostType_RecurringWithLimit.Name = "OPT_CostType_RecurringWithLimit"
        Me.OPT_CostType_RecurringWithLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CostType_RecurringWithLimit.Size = New System.Drawing.Size(241, 19)
        Me.OPT_CostType_RecurringWithLimit.TabIndex = 38
        Me.OPT_CostType_RecurringWithLimit.Tag = "0"
        Me.OPT_CostType_RecurringWithLimit.Text = "Recurring Cost with Initial Cost Limit"
        Me.OPT_CostType_RecurringWithLimit.UseVisualStyleBackColor = False
        '
        'OPT_CostType_Recurring
        '
        Me.OPT_CostType_Recurring.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CostType_Recurring.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CostType_Recurring.Location = New System.Drawing.Point(15, 60)
        Me.OPT_CostType_Recurring.Name = "OPT_CostType_Recurring"
        Me.OPT_CostType_Recurring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CostType_Recurring.Size = New System.Drawing.Size(241, 19)
        Me.OPT_CostType_Recurring.TabIndex = 37
        Me.OPT_CostType_Recurring.Tag = "0"
        Me.OPT_CostType_Recurring.Text = "Recurring Cost (Life Cycle)"
        Me.OPT_CostType_Recurring.UseVisualStyleBackColor = False
        '
        'OPT_CostType_InitialEnergy
        '
        Me.OPT_CostType_InitialEnergy.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CostType_InitialEnergy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CostType_InitialEnergy.Location = New System.Drawing.Point(15, 41)
        Me.OPT_CostType_InitialEnergy.Name = "OPT_CostType_InitialEnergy"
        Me.OPT_CostType_InitialEnergy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CostType_InitialEnergy.Size = New System.Drawing.Size(241, 19)
        Me.OPT_CostType_InitialEnergy.TabIndex = 36
        Me.OPT_CostType_InitialEnergy.Tag = "0"
        Me.OPT_CostType_InitialEnergy.Text = "Initial Cost, Show Energy Cost (Info only)"
        Me.OPT_CostType_InitialEnergy.UseVisualStyleBackColor = False
        '
        'OPT_CostType_Initial
        '
        Me.OPT_CostType_Initial.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CostType_Initial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CostType_Initial.Location = New System.Drawing.Point(15, 22)
        Me.OPT_CostType_Initial.Name = "OPT_CostType_Initial"
        Me.OPT_CostType_Initial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CostType_Initial.Size = New System.Drawing.Size(78, 19)
        Me.OPT_CostType_Initial.TabIndex = 35
        Me.OPT_CostType_Initial.Tag = "0"
        Me.OPT_CostType_Initial.Text = "Initial Cost"
        Me.OPT_CostType_Initial.UseVisualStyleBackColor = False
        '
        'CHK_AlwaysWarn
        '
        Me.CHK_AlwaysWarn.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_AlwaysWarn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_AlwaysWarn.Location = New System.Drawing.Point(15, 344)
        Me.CHK_AlwaysWarn.Name = "CHK_AlwaysWarn"
        Me.CHK_AlwaysWarn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_AlwaysWarn.Size = New System.Drawing.Size(289, 19)
        Me.CHK_AlwaysWarn.TabIndex = 193
        Me.CHK_AlwaysWarn.Text = "Al&ways Warn for Incomplete Pipe Subcomponent Costs"
        Me.CHK_AlwaysWarn.UseVisualStyleBackColor = False
        '
        'SizingObjectiveUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.FRM_CostSettings)
        Me.Controls.Add(Me.FRM_Objective)
        Me.Name = "SizingObjectiveUC"
        Me.Size = New System.Drawing.Size(955, 605)
        Me.FRM_EnergyCost.ResumeLayout(False)
        Me.FRM_EnergyCost.PerformLayout()
        Me.FRM_SystemLife.ResumeLayout(False)
        Me.FRM_SystemLife.PerformLayout()
        Me.FRM_Objective.ResumeLayout(False)
        Me.FRM_CostSettings.ResumeLayout(False)
        Me.FRM_CostSettings.PerformLayout()
        Me.FRM_MaxInitialCost.ResumeLayout(False)
        Me.FRM_MaxInitialCost.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents FRM_EnergyCost As System.Windows.Forms.GroupBox
    Public WithEvents OPT_EnergyCostSource_ThisInformation As System.Windows.Forms.RadioButton
    Public WithEvents OPT_EnergyCostSource_CostDatabases As System.Windows.Forms.RadioButton
    Friend WithEvents CMB_EnergyMonetaryUnit As AFTComboBox
    Friend WithEvents CMB_EnergyCostPerUnits As AFTComboBox
    Public WithEvents TXT_EnergyCost As System.Windows.Forms.TextBox
    Public WithEvents LBL_EnergyExplanation As System.Windows.Forms.Label
    Public WithEvents LBL_EnergyPer As System.Windows.Forms.Label
    Public WithEvents LBL_EnergyCost As System.Windows.Forms.Label
    Public WithEvents FRM_SystemLife As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_MaxInitialCostUnits As AFTComboBox
    Public WithEvents TXT_MaxInitialCost As System.Windows.Forms.TextBox
    Friend WithEvents CMB_RatePerPeriod As AFTComboBox
    Public WithEvents TXT_InflationRate As System.Windows.Forms.TextBox
    Public WithEvents TXT_InterestRate As System.Windows.Forms.TextBox
    Friend WithEvents CMB_SystemLifeUnits As AFTComboBox
    Public WithEvents TXT_Life As System.Windows.Forms.TextBox
    Public WithEvents LBL_Percent_Inflation As System.Windows.Forms.Label
    Public WithEvents LBL_Percent_Interest As System.Windows.Forms.Label
    Public WithEvents LBL_MaxInitialCost As System.Windows.Forms.Label
    Public WithEvents LBL_RatePer As System.Windows.Forms.Label
    Public WithEvents LBL_InflationRate As System.Windows.Forms.Label
    Public WithEvents LBL_InterestRate As System.Windows.Forms.Label
    Public WithEvents LBL_Life As System.Windows.Forms.Label
    Public WithEvents FRM_Objective As System.Windows.Forms.GroupBox
    Public WithEvents OPT_Obj_Monetary As System.Windows.Forms.RadioButton
    Friend WithEvents CMB_MinOrMax As AFTComboBox
    Public WithEvents OPT_Obj_PipeAndFluidWeight As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Obj_PipeWeight As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Obj_SurfaceArea As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Obj_FlowVolume As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_CostSettings As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_EnergyCost As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_MaintenanceCost As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_InstallationCost As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_MaterialCost As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_RecurringCosts As System.Windows.Forms.Label
    Friend WithEvents LBL_InitialCosts As System.Windows.Forms.Label
    Public WithEvents OPT_CostType_RecurringWithLimit As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CostType_Recurring As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CostType_InitialEnergy As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CostType_Initial As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_MaxInitialCost As System.Windows.Forms.GroupBox
    Public WithEvents BTN_CostSettingsInfo As System.Windows.Forms.Button
    Public WithEvents CHK_AlwaysWarn As System.Windows.Forms.CheckBox

End Class
