Partial Class SizingMethodUC
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FRM_Parameters = New System.Windows.Forms.GroupBox()
        Me.LST_OptimizationMethod = New CodeBase.AFTListBox()
        Me.OPT_Strategy_GeneticAlgorithm = New System.Windows.Forms.RadioButton()
        Me.OPT_Strategy_GradientBased = New System.Windows.Forms.RadioButton()
        Me.BTN_Default = New System.Windows.Forms.Button()
        Me.LBL_OptimizationMethod = New System.Windows.Forms.Label()
        Me.FRM_Optimize = New System.Windows.Forms.GroupBox()
        Me.OPT_Optimize_DoNotOptimize = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_Discrete = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_CalculateCosts = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_Continuous = New System.Windows.Forms.RadioButton()
        Me.FRM_ControlContainer = New System.Windows.Forms.Panel()
        Me.FRM_AdvOptControl = New CodeBase.RENVEVIAPanelXpand()
        Me.FRM_GeneticAlgorithmControl = New System.Windows.Forms.Panel()
        Me.FRM_Generations = New System.Windows.Forms.GroupBox()
        Me.OPT_GAGenerations1 = New System.Windows.Forms.RadioButton()
        Me.OPT_GAGenerations0 = New System.Windows.Forms.RadioButton()
        Me.TXT_Generations = New System.Windows.Forms.TextBox()
        Me.TXT_GenerationsConsecutive = New System.Windows.Forms.TextBox()
        Me.FRM_GAControl = New System.Windows.Forms.GroupBox()
        Me.TXT_GABonusFactor = New System.Windows.Forms.TextBox()
        Me.LBL_GABonusFactor = New System.Windows.Forms.Label()
        Me.TXT_GAPenaltyFactor = New System.Windows.Forms.TextBox()
        Me.LBL_GAPenaltyFactor = New System.Windows.Forms.Label()
        Me.TXT_GAMutationRate = New System.Windows.Forms.TextBox()
        Me.LBL_GAMutationRate = New System.Windows.Forms.Label()
        Me.TXT_GACrossoverRate = New System.Windows.Forms.TextBox()
        Me.LBL_GACrossoverRate = New System.Windows.Forms.Label()
        Me.TXT_GARandomNumberSeed = New System.Windows.Forms.TextBox()
        Me.LBL_GARandomNumberSeed = New System.Windows.Forms.Label()
        Me.FRM_Population = New System.Windows.Forms.GroupBox()
        Me.OPT_GAPopulation2 = New System.Windows.Forms.RadioButton()
        Me.OPT_GAPopulation1 = New System.Windows.Forms.RadioButton()
        Me.OPT_GAPopulation0 = New System.Windows.Forms.RadioButton()
        Me.TXT_GAPopulation = New System.Windows.Forms.TextBox()
        Me.CMB_GANumDiscreteAboveOptimum = New CodeBase.AFTComboBox()
        Me.TXT_GAPopulationMultiplier = New System.Windows.Forms.TextBox()
        Me.LBL_GANumDiscreteAboveOptimum = New System.Windows.Forms.Label()
        Me.FRM_RemainingControls = New System.Windows.Forms.Panel()
        Me.FRM_Constraints = New System.Windows.Forms.GroupBox()
        Me.TXT_ActiveConstraintTol = New System.Windows.Forms.TextBox()
        Me.LBL_ActiveConstraintTol = New System.Windows.Forms.Label()
        Me.TXT_ViolatedConstraintTol = New System.Windows.Forms.TextBox()
        Me.LBL_ViolatedConstraintTol = New System.Windows.Forms.Label()
        Me.FRM_Print = New System.Windows.Forms.GroupBox()
        Me.CHK_TextDebug = New System.Windows.Forms.CheckBox()
        Me.CHK_IPRINT = New System.Windows.Forms.CheckBox()
        Me.CMB_DebugSeparator = New CodeBase.AFTComboBox()
        Me.CMB_IPRINT = New CodeBase.AFTComboBox()
        Me.LBL_Description = New System.Windows.Forms.Label()
        Me.FRM_GradientMethodControl = New System.Windows.Forms.Panel()
        Me.FRM_Iterations = New System.Windows.Forms.GroupBox()
        Me.TXT_ConsecutiveSubIterations = New System.Windows.Forms.TextBox()
        Me.LBL_ConsecutiveSubIterations = New System.Windows.Forms.Label()
        Me.TXT_MaxSubIterations = New System.Windows.Forms.TextBox()
        Me.LBL_MaxSubIterations = New System.Windows.Forms.Label()
        Me.TXT_ConsecutiveIterations = New System.Windows.Forms.TextBox()
        Me.LBL_ConsecutiveIterations = New System.Windows.Forms.Label()
        Me.TXT_MaxIterations = New System.Windows.Forms.TextBox()
        Me.LBL_MaxIterations = New System.Windows.Forms.Label()
        Me.FRM_Discrete = New System.Windows.Forms.GroupBox()
        Me.FRM_Penalty = New System.Windows.Forms.GroupBox()
        Me.CMB_DiscretesAroundPenalty = New CodeBase.AFTComboBox()
        Me.LBL_DiscretesAroundPenalty = New System.Windows.Forms.Label()
        Me.TXT_PenaltyParameterMultiplier = New System.Windows.Forms.TextBox()
        Me.LBL_PenaltyParameterMultiplier = New System.Windows.Forms.Label()
        Me.TXT_InitialPenaltyMultiplier = New System.Windows.Forms.TextBox()
        Me.LBL_InitialPenaltyMultiplier = New System.Windows.Forms.Label()
        Me.TXT_MaxBranchAndBoundDesignVars = New System.Windows.Forms.TextBox()
        Me.LBL_MaxBranchAndBoundDesignVars = New System.Windows.Forms.Label()
        Me.FRM_Scaling = New System.Windows.Forms.GroupBox()
        Me.TXT_ConstraintTolScaleFactor = New System.Windows.Forms.TextBox()
        Me.LBL_ConstraintTolScaleFactor = New System.Windows.Forms.Label()
        Me.TXT_ConstraintScaleFactor = New System.Windows.Forms.TextBox()
        Me.LBL_ConstraintScaleFactor = New System.Windows.Forms.Label()
        Me.TXT_ObjScaledValue = New System.Windows.Forms.TextBox()
        Me.LBL_ObjScaledValue = New System.Windows.Forms.Label()
        Me.FRM_HardConvergence = New System.Windows.Forms.GroupBox()
        Me.TXT_AbsoluteObjConvergence = New System.Windows.Forms.TextBox()
        Me.lbl_AbsoluteObjConvergence = New System.Windows.Forms.Label()
        Me.TXT_RelativeObjConvergence = New System.Windows.Forms.TextBox()
        Me.lbl_RelativeObjConvergence = New System.Windows.Forms.Label()
        Me.FRM_Gradient = New System.Windows.Forms.GroupBox()
        Me.TXT_AbsoluteFiniteDifference = New System.Windows.Forms.TextBox()
        Me.lbl_AbsoluteFiniteDifference = New System.Windows.Forms.Label()
        Me.CMB_GradientMethod = New CodeBase.AFTComboBox()
        Me.TXT_RelativeFiniteDifference = New System.Windows.Forms.TextBox()
        Me.lbl_GradientMethod = New System.Windows.Forms.Label()
        Me.lbl_RelativeFiniteDifference = New System.Windows.Forms.Label()
        Me.FRM_Parameters.SuspendLayout()
        Me.FRM_Optimize.SuspendLayout()
        Me.FRM_ControlContainer.SuspendLayout()
        Me.FRM_AdvOptControl.SuspendLayout()
        Me.FRM_GeneticAlgorithmControl.SuspendLayout()
        Me.FRM_Generations.SuspendLayout()
        Me.FRM_GAControl.SuspendLayout()
        Me.FRM_Population.SuspendLayout()
        Me.FRM_RemainingControls.SuspendLayout()
        Me.FRM_Constraints.SuspendLayout()
        Me.FRM_Print.SuspendLayout()
        Me.FRM_GradientMethodControl.SuspendLayout()
        Me.FRM_Iterations.SuspendLayout()
        Me.FRM_Discrete.SuspendLayout()
        Me.FRM_Penalty.SuspendLayout()
        Me.FRM_Scaling.SuspendLayout()
        Me.FRM_HardConvergence.SuspendLayout()
        Me.FRM_Gradient.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Parameters
        '
        Me.FRM_Parameters.Controls.Add(Me.LST_OptimizationMethod)
        Me.FRM_Parameters.Controls.Add(Me.OPT_Strategy_GeneticAlgorithm)
        Me.FRM_Parameters.Controls.Add(Me.OPT_Strategy_GradientBased)
        Me.FRM_Parameters.Controls.Add(Me.BTN_Default)
        Me.FRM_Parameters.Controls.Add(Me.LBL_OptimizationMethod)
        Me.FRM_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Parameters.Location = New System.Drawing.Point(3, 113)
        Me.FRM_Parameters.Name = "FRM_Parameters"
        Me.FRM_Parameters.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Parameters.Size = New System.Drawing.Size(291, 211)
        Me.FRM_Parameters.TabIndex = 11
        Me.FRM_Parameters.TabStop = False
        Me.FRM_Parameters.Text = "Methods and Control Parameters"
        '
        'LST_OptimizationMethod
        '
        Me.LST_OptimizationMethod.FormattingEnabled = True
        Me.LST_OptimizationMethod.Location = New System.Drawing.Point(13, 78)
        Me.LST_OptimizationMethod.Name = "LST_OptimizationMethod"
        Me.LST_OptimizationMethod.SelectedIndexLast = 0
        Me.LST_OptimizationMethod.Size = New System.Drawing.Size(250, 82)
        Me.LST_OptimizationMethod.TabIndex = 18
        '
        'OPT_Strategy_GeneticAlgorithm
        '
        Me.OPT_Strategy_GeneticAlgorithm.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Strategy_GeneticAlgorithm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Strategy_GeneticAlgorithm.Location = New System.Drawing.Point(13, 38)
        Me.OPT_Strategy_GeneticAlgorithm.Name = "OPT_Strategy_GeneticAlgorithm"
        Me.OPT_Strategy_GeneticAlgorithm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Strategy_GeneticAlgorithm.Size = New System.Drawing.Size(194, 19)
        Me.OPT_Strategy_GeneticAlgorithm.TabIndex = 11
        Me.OPT_Strategy_GeneticAlgorithm.TabStop = True
        Me.OPT_Strategy_GeneticAlgorithm.Tag = "1"
        Me.OPT_Strategy_GeneticAlgorithm.Text = "Genetic Algorithm Method"
        Me.OPT_Strategy_GeneticAlgorithm.UseVisualStyleBackColor = False
        '
        'OPT_Strategy_GradientBased
        '
        Me.OPT_Strategy_GradientBased.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Strategy_GradientBased.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Strategy_GradientBased.Location = New System.Drawing.Point(13, 19)
        Me.OPT_Strategy_GradientBased.Name = "OPT_Strategy_GradientBased"
        Me.OPT_Strategy_GradientBased.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Strategy_GradientBased.Size = New System.Drawing.Size(194, 19)
        Me.OPT_Strategy_GradientBased.TabIndex = 10
        Me.OPT_Strategy_GradientBased.TabStop = True
        Me.OPT_Strategy_GradientBased.Tag = "0"
        Me.OPT_Strategy_GradientBased.Text = "Gradient Based Method"
        Me.OPT_Strategy_GradientBased.UseVisualStyleBackColor = False
        '
        'BTN_Default
        '
        Me.BTN_Default.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Default.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Default.Location = New System.Drawing.Point(142, 174)
        Me.BTN_Default.Name = "BTN_Default"
        Me.BTN_Default.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Default.Size = New System.Drawing.Size(122, 21)
        Me.BTN_Default.TabIndex = 15
        Me.BTN_Default.Text = "De&fault"
        Me.BTN_Default.UseVisualStyleBackColor = False
        '
        'LBL_OptimizationMethod
        '
        Me.LBL_OptimizationMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptimizationMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_OptimizationMethod.Location = New System.Drawing.Point(10, 60)
        Me.LBL_OptimizationMethod.Name = "LBL_OptimizationMethod"
        Me.LBL_OptimizationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptimizationMethod.Size = New System.Drawing.Size(112, 19)
        Me.LBL_OptimizationMethod.TabIndex = 12
        Me.LBL_OptimizationMethod.Text = "&Search Method:"
        '
        'FRM_Optimize
        '
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_DoNotOptimize)
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_Discrete)
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_CalculateCosts)
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_Continuous)
        Me.FRM_Optimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Optimize.Location = New System.Drawing.Point(3, 3)
        Me.FRM_Optimize.Name = "FRM_Optimize"
        Me.FRM_Optimize.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Optimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Optimize.Size = New System.Drawing.Size(291, 106)
        Me.FRM_Optimize.TabIndex = 10
        Me.FRM_Optimize.TabStop = False
        Me.FRM_Optimize.Text = "Automated Sizing Calculation"
        '
        'OPT_Optimize_DoNotOptimize
        '
        Me.OPT_Optimize_DoNotOptimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_DoNotOptimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_DoNotOptimize.Location = New System.Drawing.Point(13, 19)
        Me.OPT_Optimize_DoNotOptimize.Name = "OPT_Optimize_DoNotOptimize"
        Me.OPT_Optimize_DoNotOptimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_DoNotOptimize.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_DoNotOptimize.TabIndex = 5
        Me.OPT_Optimize_DoNotOptimize.TabStop = True
        Me.OPT_Optimize_DoNotOptimize.Tag = "0"
        Me.OPT_Optimize_DoNotOptimize.Text = "Do &Not Size"
        Me.OPT_Optimize_DoNotOptimize.UseVisualStyleBackColor = False
        '
        'OPT_Optimize_Discrete
        '
        Me.OPT_Optimize_Discrete.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_Discrete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_Discrete.Location = New System.Drawing.Point(13, 79)
        Me.OPT_Optimize_Discrete.Name = "OPT_Optimize_Discrete"
        Me.OPT_Optimize_Discrete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_Discrete.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_Discrete.TabIndex = 8
        Me.OPT_Optimize_Discrete.TabStop = True
        Me.OPT_Optimize_Discrete.Tag = "3"
        Me.OPT_Optimize_Discrete.Text = "Perform &Discrete Sizing"
        Me.OPT_Optimize_Discrete.UseVisualStyleBackColor = False
        '
        'OPT_Optimize_CalculateCosts
        '
        Me.OPT_Optimize_CalculateCosts.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_CalculateCosts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_CalculateCosts.Location = New System.Drawing.Point(13, 39)
        Me.OPT_Optimize_CalculateCosts.Name = "OPT_Optimize_CalculateCosts"
        Me.OPT_Optimize_CalculateCosts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_CalculateCosts.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_CalculateCosts.TabIndex = 6
        Me.OPT_Optimize_CalculateCosts.TabStop = True
        Me.OPT_Optimize_CalculateCosts.Tag = "1"
        Me.OPT_Optimize_CalculateCosts.Text = "C&alculate Costs, Do Not Size"
        Me.OPT_Optimize_CalculateCosts.UseVisualStyleBackColor = False
        '
        'OPT_Optimize_Continuous
        '
        Me.OPT_Optimize_Continuous.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_Continuous.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_Continuous.Location = New System.Drawing.Point(13, 59)
        Me.OPT_Optimize_Continuous.Name = "OPT_Optimize_Continuous"
        Me.OPT_Optimize_Continuous.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_Continuous.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_Continuous.TabIndex = 7
        Me.OPT_Optimize_Continuous.TabStop = True
        Me.OPT_Optimize_Continuous.Tag = "2"
        Me.OPT_Optimize_Continuous.Text = "Perform &Continuous Sizing"
        Me.OPT_Optimize_Continuous.UseVisualStyleBackColor = False
        '
        'FRM_ControlContainer
        '
        Me.FRM_ControlContainer.Controls.Add(Me.FRM_Optimize)
        Me.FRM_ControlContainer.Controls.Add(Me.FRM_AdvOptControl)
        Me.FRM_ControlContainer.Controls.Add(Me.FRM_Parameters)
        Me.FRM_ControlContainer.Location = New System.Drawing.Point(18, 18)
        Me.FRM_ControlContainer.Name = "FRM_ControlContainer"
        Me.FRM_ControlContainer.Size = New System.Drawing.Size(1060, 615)
        Me.FRM_ControlContainer.TabIndex = 97
        '
        'FRM_AdvOptControl
        '
        Me.FRM_AdvOptControl.BorderBottom = False
        Me.FRM_AdvOptControl.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.FRM_AdvOptControl.BorderLeft = False
        Me.FRM_AdvOptControl.BorderRight = False
        Me.FRM_AdvOptControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FRM_AdvOptControl.BorderTop = False
        Me.FRM_AdvOptControl.BorderUnderHeader = False
        Me.FRM_AdvOptControl.Caption = "Advanced Optimization Control"
        Me.FRM_AdvOptControl.CollapsedImage = Nothing
        Me.FRM_AdvOptControl.Controls.Add(Me.FRM_GeneticAlgorithmControl)
        Me.FRM_AdvOptControl.Controls.Add(Me.FRM_RemainingControls)
        Me.FRM_AdvOptControl.Controls.Add(Me.FRM_GradientMethodControl)
        Me.FRM_AdvOptControl.ExpandedHeight = 588
        Me.FRM_AdvOptControl.ExpandedImage = Nothing
        Me.FRM_AdvOptControl.ExpandToFillContainer = False
        Me.FRM_AdvOptControl.HasHeader = False
        Me.FRM_AdvOptControl.HeaderHeight = 25
        Me.FRM_AdvOptControl.HeightMax = 0
        Me.FRM_AdvOptControl.HeightMin = 0
        Me.FRM_AdvOptControl.IsExpanded = True
        Me.FRM_AdvOptControl.Location = New System.Drawing.Point(302, 9)
        Me.FRM_AdvOptControl.Name = "FRM_AdvOptControl"
        Me.FRM_AdvOptControl.Size = New System.Drawing.Size(745, 588)
        Me.FRM_AdvOptControl.TabIndex = 96
        Me.FRM_AdvOptControl.Text = "RENVEVIAPanelXPand"
        '
        'FRM_GeneticAlgorithmControl
        '
        Me.FRM_GeneticAlgorithmControl.Controls.Add(Me.FRM_Generations)
        Me.FRM_GeneticAlgorithmControl.Controls.Add(Me.FRM_GAControl)
        Me.FRM_GeneticAlgorithmControl.Controls.Add(Me.FRM_Population)
        Me.FRM_GeneticAlgorithmControl.Location = New System.Drawing.Point(0, 28)
        Me.FRM_GeneticAlgorithmControl.Name = "FRM_GeneticAlgorithmControl"
        Me.FRM_GeneticAlgorithmControl.Size = New System.Drawing.Size(603, 274)
        Me.FRM_GeneticAlgorithmControl.TabIndex = 92
        '
        'FRM_Generations
        '
        Me.FRM_Generations.Controls.Add(Me.OPT_GAGenerations1)
        Me.FRM_Generations.Controls.Add(Me.OPT_GAGenerations0)
        Me.FRM_Generations.Controls.Add(Me.TXT_Generations)
        Me.FRM_Generations.Controls.Add(Me.TXT_GenerationsConsecutive)
        Me.FRM_Generations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Generations.Location = New System.Drawing.Point(14, 170)
        Me.FRM_Generations.Name = "FRM_Generations"
        Me.FRM_Generations.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Generations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Generations.Size = New System.Drawing.Size(328, 87)
        Me.FRM_Generations.TabIndex = 89
        Me.FRM_Generations.TabStop = False
        Me.FRM_Generations.Text = "Stopping Criteria"
        '
        'OPT_GAGenerations1
        '
        Me.OPT_GAGenerations1.AutoSize = True
        Me.OPT_GAGenerations1.Location = New System.Drawing.Point(31, 49)
        Me.OPT_GAGenerations1.Name = "OPT_GAGenerations1"
        Me.OPT_GAGenerations1.Size = New System.Drawing.Size(162, 17)
        Me.OPT_GAGenerations1.TabIndex = 88
        Me.OPT_GAGenerations1.TabStop = True
        Me.OPT_GAGenerations1.Tag = "1"
        Me.OPT_GAGenerations1.Text = "F&ixed Number of Generations"
        Me.OPT_GAGenerations1.UseVisualStyleBackColor = True
        '
        'OPT_GAGenerations0
        '
        Me.OPT_GAGenerations0.AutoSize = True
        Me.OPT_GAGenerations0.Location = New System.Drawing.Point(31, 25)
        Me.OPT_GAGenerations0.Name = "OPT_GAGenerations0"
        Me.OPT_GAGenerations0.Size = New System.Drawing.Size(204, 17)
        Me.OPT_GAGenerations0.TabIndex = 87
        Me.OPT_GAGenerations0.TabStop = True
        Me.OPT_GAGenerations0.Tag = "0"
        Me.OPT_GAGenerations0.Text = "Con&secutive Unimproved Generations"
        Me.OPT_GAGenerations0.UseVisualStyleBackColor = True
        '
        'TXT_Generations
        '
        Me.TXT_Generations.AcceptsReturn = True
        Me.TXT_Generations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Generations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Generations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Generations.Location = New System.Drawing.Point(240, 48)
        Me.TXT_Generations.MaxLength = 0
        Me.TXT_Generations.Name = "TXT_Generations"
        Me.TXT_Generations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Generations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Generations.TabIndex = 86
        '
        'TXT_GenerationsConsecutive
        '
        Me.TXT_GenerationsConsecutive.AcceptsReturn = True
        Me.TXT_GenerationsConsecutive.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GenerationsConsecutive.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GenerationsConsecutive.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GenerationsConsecutive.Location = New System.Drawing.Point(240, 24)
        Me.TXT_GenerationsConsecutive.MaxLength = 0
        Me.TXT_GenerationsConsecutive.Name = "TXT_GenerationsConsecutive"
        Me.TXT_GenerationsConsecutive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GenerationsConsecutive.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GenerationsConsecutive.TabIndex = 84
        '
        'FRM_GAControl
        '
        Me.FRM_GAControl.Controls.Add(Me.TXT_GABonusFactor)
        Me.FRM_GAControl.Controls.Add(Me.LBL_GABonusFactor)
        Me.FRM_GAControl.Controls.Add(Me.TXT_GAPenaltyFactor)
        Me.FRM_GAControl.Controls.Add(Me.LBL_GAPenaltyFactor)
        Me.FRM_GAControl.Controls.Add(Me.TXT_GAMutationRate)
        Me.FRM_GAControl.Controls.Add(Me.LBL_GAMutationRate)
        Me.FRM_GAControl.Controls.Add(Me.TXT_GACrossoverRate)
        Me.FRM_GAControl.Controls.Add(Me.LBL_GACrossoverRate)
        Me.FRM_GAControl.Controls.Add(Me.TXT_GARandomNumberSeed)
        Me.FRM_GAControl.Controls.Add(Me.LBL_GARandomNumberSeed)
        Me.FRM_GAControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_GAControl.Location = New System.Drawing.Point(350, 9)
        Me.FRM_GAControl.Name = "FRM_GAControl"
        Me.FRM_GAControl.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_GAControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_GAControl.Size = New System.Drawing.Size(238, 153)
        Me.FRM_GAControl.TabIndex = 88
        Me.FRM_GAControl.TabStop = False
        Me.FRM_GAControl.Text = "Control Parameters"
        '
        'TXT_GABonusFactor
        '
        Me.TXT_GABonusFactor.AcceptsReturn = True
        Me.TXT_GABonusFactor.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GABonusFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GABonusFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GABonusFactor.Location = New System.Drawing.Point(148, 120)
        Me.TXT_GABonusFactor.MaxLength = 0
        Me.TXT_GABonusFactor.Name = "TXT_GABonusFactor"
        Me.TXT_GABonusFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GABonusFactor.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GABonusFactor.TabIndex = 96
        '
        'LBL_GABonusFactor
        '
        Me.LBL_GABonusFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GABonusFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GABonusFactor.Location = New System.Drawing.Point(15, 123)
        Me.LBL_GABonusFactor.Name = "LBL_GABonusFactor"
        Me.LBL_GABonusFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GABonusFactor.Size = New System.Drawing.Size(117, 17)
        Me.LBL_GABonusFactor.TabIndex = 97
        Me.LBL_GABonusFactor.Text = "&Bonus Factor:"
        '
        'TXT_GAPenaltyFactor
        '
        Me.TXT_GAPenaltyFactor.AcceptsReturn = True
        Me.TXT_GAPenaltyFactor.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAPenaltyFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAPenaltyFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAPenaltyFactor.Location = New System.Drawing.Point(148, 96)
        Me.TXT_GAPenaltyFactor.MaxLength = 0
        Me.TXT_GAPenaltyFactor.Name = "TXT_GAPenaltyFactor"
        Me.TXT_GAPenaltyFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAPenaltyFactor.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAPenaltyFactor.TabIndex = 94
        '
        'LBL_GAPenaltyFactor
        '
        Me.LBL_GAPenaltyFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GAPenaltyFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GAPenaltyFactor.Location = New System.Drawing.Point(15, 99)
        Me.LBL_GAPenaltyFactor.Name = "LBL_GAPenaltyFactor"
        Me.LBL_GAPenaltyFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GAPenaltyFactor.Size = New System.Drawing.Size(117, 17)
        Me.LBL_GAPenaltyFactor.TabIndex = 95
        Me.LBL_GAPenaltyFactor.Text = "Penalt&y Factor:"
        '
        'TXT_GAMutationRate
        '
        Me.TXT_GAMutationRate.AcceptsReturn = True
        Me.TXT_GAMutationRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAMutationRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAMutationRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAMutationRate.Location = New System.Drawing.Point(148, 72)
        Me.TXT_GAMutationRate.MaxLength = 0
        Me.TXT_GAMutationRate.Name = "TXT_GAMutationRate"
        Me.TXT_GAMutationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAMutationRate.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAMutationRate.TabIndex = 92
        '
        'LBL_GAMutationRate
        '
        Me.LBL_GAMutationRate.AutoSize = True
        Me.LBL_GAMutationRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GAMutationRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GAMutationRate.Location = New System.Drawing.Point(15, 75)
        Me.LBL_GAMutationRate.Name = "LBL_GAMutationRate"
        Me.LBL_GAMutationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GAMutationRate.Size = New System.Drawing.Size(77, 13)
        Me.LBL_GAMutationRate.TabIndex = 93
        Me.LBL_GAMutationRate.Text = "Mutation &Rate:"
        '
        'TXT_GACrossoverRate
        '
        Me.TXT_GACrossoverRate.AcceptsReturn = True
        Me.TXT_GACrossoverRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GACrossoverRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GACrossoverRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GACrossoverRate.Location = New System.Drawing.Point(148, 48)
        Me.TXT_GACrossoverRate.MaxLength = 0
        Me.TXT_GACrossoverRate.Name = "TXT_GACrossoverRate"
        Me.TXT_GACrossoverRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GACrossoverRate.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GACrossoverRate.TabIndex = 90
        '
        'LBL_GACrossoverRate
        '
        Me.LBL_GACrossoverRate.AutoSize = True
        Me.LBL_GACrossoverRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GACrossoverRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GACrossoverRate.Location = New System.Drawing.Point(15, 51)
        Me.LBL_GACrossoverRate.Name = "LBL_GACrossoverRate"
        Me.LBL_GACrossoverRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GACrossoverRate.Size = New System.Drawing.Size(83, 13)
        Me.LBL_GACrossoverRate.TabIndex = 91
        Me.LBL_GACrossoverRate.Text = "&Crossover Rate:"
        '
        'TXT_GARandomNumberSeed
        '
        Me.TXT_GARandomNumberSeed.AcceptsReturn = True
        Me.TXT_GARandomNumberSeed.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GARandomNumberSeed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GARandomNumberSeed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GARandomNumberSeed.Location = New System.Drawing.Point(148, 24)
        Me.TXT_GARandomNumberSeed.MaxLength = 0
        Me.TXT_GARandomNumberSeed.Name = "TXT_GARandomNumberSeed"
        Me.TXT_GARandomNumberSeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GARandomNumberSeed.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GARandomNumberSeed.TabIndex = 88
        '
        'LBL_GARandomNumberSeed
        '
        Me.LBL_GARandomNumberSeed.AutoSize = True
        Me.LBL_GARandomNumberSeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GARandomNumberSeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GARandomNumberSeed.Location = New System.Drawing.Point(15, 27)
        Me.LBL_GARandomNumberSeed.Name = "LBL_GARandomNumberSeed"
        Me.LBL_GARandomNumberSeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GARandomNumberSeed.Size = New System.Drawing.Size(118, 13)
        Me.LBL_GARandomNumberSeed.TabIndex = 89
        Me.LBL_GARandomNumberSeed.Text = "Random &Number Seed:"
        '
        'FRM_Population
        '
        Me.FRM_Population.Controls.Add(Me.OPT_GAPopulation2)
        Me.FRM_Population.Controls.Add(Me.OPT_GAPopulation1)
        Me.FRM_Population.Controls.Add(Me.OPT_GAPopulation0)
        Me.FRM_Population.Controls.Add(Me.TXT_GAPopulation)
        Me.FRM_Population.Controls.Add(Me.CMB_GANumDiscreteAboveOptimum)
        Me.FRM_Population.Controls.Add(Me.TXT_GAPopulationMultiplier)
        Me.FRM_Population.Controls.Add(Me.LBL_GANumDiscreteAboveOptimum)
        Me.FRM_Population.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Population.Location = New System.Drawing.Point(14, 9)
        Me.FRM_Population.Name = "FRM_Population"
        Me.FRM_Population.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Population.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Population.Size = New System.Drawing.Size(328, 153)
        Me.FRM_Population.TabIndex = 87
        Me.FRM_Population.TabStop = False
        Me.FRM_Population.Text = "Population Size"
        '
        'OPT_GAPopulation2
        '
        Me.OPT_GAPopulation2.AutoSize = True
        Me.OPT_GAPopulation2.Location = New System.Drawing.Point(31, 121)
        Me.OPT_GAPopulation2.Name = "OPT_GAPopulation2"
        Me.OPT_GAPopulation2.Size = New System.Drawing.Size(72, 17)
        Me.OPT_GAPopulation2.TabIndex = 85
        Me.OPT_GAPopulation2.TabStop = True
        Me.OPT_GAPopulation2.Tag = "2"
        Me.OPT_GAPopulation2.Text = "&Automatic"
        Me.OPT_GAPopulation2.UseVisualStyleBackColor = True
        '
        'OPT_GAPopulation1
        '
        Me.OPT_GAPopulation1.AutoSize = True
        Me.OPT_GAPopulation1.Location = New System.Drawing.Point(31, 97)
        Me.OPT_GAPopulation1.Name = "OPT_GAPopulation1"
        Me.OPT_GAPopulation1.Size = New System.Drawing.Size(147, 17)
        Me.OPT_GAPopulation1.TabIndex = 84
        Me.OPT_GAPopulation1.TabStop = True
        Me.OPT_GAPopulation1.Tag = "1"
        Me.OPT_GAPopulation1.Text = "User Specified &Population"
        Me.OPT_GAPopulation1.UseVisualStyleBackColor = True
        '
        'OPT_GAPopulation0
        '
        Me.OPT_GAPopulation0.AutoSize = True
        Me.OPT_GAPopulation0.Location = New System.Drawing.Point(31, 73)
        Me.OPT_GAPopulation0.Name = "OPT_GAPopulation0"
        Me.OPT_GAPopulation0.Size = New System.Drawing.Size(138, 17)
        Me.OPT_GAPopulation0.TabIndex = 83
        Me.OPT_GAPopulation0.TabStop = True
        Me.OPT_GAPopulation0.Text = "User Speci&fied Multiplier"
        Me.OPT_GAPopulation0.UseVisualStyleBackColor = True
        '
        'TXT_GAPopulation
        '
        Me.TXT_GAPopulation.AcceptsReturn = True
        Me.TXT_GAPopulation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAPopulation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAPopulation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAPopulation.Location = New System.Drawing.Point(240, 96)
        Me.TXT_GAPopulation.MaxLength = 0
        Me.TXT_GAPopulation.Name = "TXT_GAPopulation"
        Me.TXT_GAPopulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAPopulation.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAPopulation.TabIndex = 82
        '
        'CMB_GANumDiscreteAboveOptimum
        '
        Me.CMB_GANumDiscreteAboveOptimum.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GANumDiscreteAboveOptimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GANumDiscreteAboveOptimum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GANumDiscreteAboveOptimum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GANumDiscreteAboveOptimum.Location = New System.Drawing.Point(240, 24)
        Me.CMB_GANumDiscreteAboveOptimum.Name = "CMB_GANumDiscreteAboveOptimum"
        Me.CMB_GANumDiscreteAboveOptimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GANumDiscreteAboveOptimum.Size = New System.Drawing.Size(67, 21)
        Me.CMB_GANumDiscreteAboveOptimum.TabIndex = 41
        '
        'TXT_GAPopulationMultiplier
        '
        Me.TXT_GAPopulationMultiplier.AcceptsReturn = True
        Me.TXT_GAPopulationMultiplier.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAPopulationMultiplier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAPopulationMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAPopulationMultiplier.Location = New System.Drawing.Point(240, 72)
        Me.TXT_GAPopulationMultiplier.MaxLength = 0
        Me.TXT_GAPopulationMultiplier.Name = "TXT_GAPopulationMultiplier"
        Me.TXT_GAPopulationMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAPopulationMultiplier.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAPopulationMultiplier.TabIndex = 40
        '
        'LBL_GANumDiscreteAboveOptimum
        '
        Me.LBL_GANumDiscreteAboveOptimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GANumDiscreteAboveOptimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GANumDiscreteAboveOptimum.Location = New System.Drawing.Point(15, 24)
        Me.LBL_GANumDiscreteAboveOptimum.Name = "LBL_GANumDiscreteAboveOptimum"
        Me.LBL_GANumDiscreteAboveOptimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GANumDiscreteAboveOptimum.Size = New System.Drawing.Size(178, 40)
        Me.LBL_GANumDiscreteAboveOptimum.TabIndex = 81
        Me.LBL_GANumDiscreteAboveOptimum.Text = "Nu&mber of Discrete Sizes Above Continuous Optimum:"
        '
        'FRM_RemainingControls
        '
        Me.FRM_RemainingControls.Controls.Add(Me.FRM_Constraints)
        Me.FRM_RemainingControls.Controls.Add(Me.FRM_Print)
        Me.FRM_RemainingControls.Controls.Add(Me.LBL_Description)
        Me.FRM_RemainingControls.Location = New System.Drawing.Point(0, 411)
        Me.FRM_RemainingControls.Name = "FRM_RemainingControls"
        Me.FRM_RemainingControls.Size = New System.Drawing.Size(703, 162)
        Me.FRM_RemainingControls.TabIndex = 94
        '
        'FRM_Constraints
        '
        Me.FRM_Constraints.Controls.Add(Me.TXT_ActiveConstraintTol)
        Me.FRM_Constraints.Controls.Add(Me.LBL_ActiveConstraintTol)
        Me.FRM_Constraints.Controls.Add(Me.TXT_ViolatedConstraintTol)
        Me.FRM_Constraints.Controls.Add(Me.LBL_ViolatedConstraintTol)
        Me.FRM_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Constraints.Location = New System.Drawing.Point(14, 9)
        Me.FRM_Constraints.Name = "FRM_Constraints"
        Me.FRM_Constraints.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Constraints.Size = New System.Drawing.Size(255, 87)
        Me.FRM_Constraints.TabIndex = 91
        Me.FRM_Constraints.TabStop = False
        Me.FRM_Constraints.Text = "Constraint Tolerances"
        '
        'TXT_ActiveConstraintTol
        '
        Me.TXT_ActiveConstraintTol.AcceptsReturn = True
        Me.TXT_ActiveConstraintTol.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ActiveConstraintTol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ActiveConstraintTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ActiveConstraintTol.Location = New System.Drawing.Point(166, 48)
        Me.TXT_ActiveConstraintTol.MaxLength = 0
        Me.TXT_ActiveConstraintTol.Name = "TXT_ActiveConstraintTol"
        Me.TXT_ActiveConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ActiveConstraintTol.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ActiveConstraintTol.TabIndex = 86
        '
        'LBL_ActiveConstraintTol
        '
        Me.LBL_ActiveConstraintTol.AutoSize = True
        Me.LBL_ActiveConstraintTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ActiveConstraintTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ActiveConstraintTol.Location = New System.Drawing.Point(14, 51)
        Me.LBL_ActiveConstraintTol.Name = "LBL_ActiveConstraintTol"
        Me.LBL_ActiveConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ActiveConstraintTol.Size = New System.Drawing.Size(141, 13)
        Me.LBL_ActiveConstraintTol.TabIndex = 87
        Me.LBL_ActiveConstraintTol.Text = "Active Constraint To&lerance:"
        '
        'TXT_ViolatedConstraintTol
        '
        Me.TXT_ViolatedConstraintTol.AcceptsReturn = True
        Me.TXT_ViolatedConstraintTol.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ViolatedConstraintTol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ViolatedConstraintTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ViolatedConstraintTol.Location = New System.Drawing.Point(166, 24)
        Me.TXT_ViolatedConstraintTol.MaxLength = 0
        Me.TXT_ViolatedConstraintTol.Name = "TXT_ViolatedConstraintTol"
        Me.TXT_ViolatedConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ViolatedConstraintTol.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ViolatedConstraintTol.TabIndex = 84
        '
        'LBL_ViolatedConstraintTol
        '
        Me.LBL_ViolatedConstraintTol.AutoSize = True
        Me.LBL_ViolatedConstraintTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ViolatedConstraintTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ViolatedConstraintTol.Location = New System.Drawing.Point(14, 27)
        Me.LBL_ViolatedConstraintTol.Name = "LBL_ViolatedConstraintTol"
        Me.LBL_ViolatedConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ViolatedConstraintTol.Size = New System.Drawing.Size(149, 13)
        Me.LBL_ViolatedConstraintTol.TabIndex = 85
        Me.LBL_ViolatedConstraintTol.Text = "&Violated Constraint Tolerance:"
        '
        'FRM_Print
        '
        Me.FRM_Print.Controls.Add(Me.CHK_TextDebug)
        Me.FRM_Print.Controls.Add(Me.CHK_IPRINT)
        Me.FRM_Print.Controls.Add(Me.CMB_DebugSeparator)
        Me.FRM_Print.Controls.Add(Me.CMB_IPRINT)
        Me.FRM_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Print.Location = New System.Drawing.Point(281, 9)
        Me.FRM_Print.Name = "FRM_Print"
        Me.FRM_Print.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Print.Size = New System.Drawing.Size(314, 87)
        Me.FRM_Print.TabIndex = 92
        Me.FRM_Print.TabStop = False
        Me.FRM_Print.Text = "Debug Reports"
        '
        'CHK_TextDebug
        '
        Me.CHK_TextDebug.AutoSize = True
        Me.CHK_TextDebug.Location = New System.Drawing.Point(17, 50)
        Me.CHK_TextDebug.Name = "CHK_TextDebug"
        Me.CHK_TextDebug.Size = New System.Drawing.Size(125, 17)
        Me.CHK_TextDebug.TabIndex = 98
        Me.CHK_TextDebug.Text = "Print Te&xt Debug File"
        Me.CHK_TextDebug.UseVisualStyleBackColor = True
        '
        'CHK_IPRINT
        '
        Me.CHK_IPRINT.AutoSize = True
        Me.CHK_IPRINT.Location = New System.Drawing.Point(17, 26)
        Me.CHK_IPRINT.Name = "CHK_IPRINT"
        Me.CHK_IPRINT.Size = New System.Drawing.Size(147, 17)
        Me.CHK_IPRINT.TabIndex = 97
        Me.CHK_IPRINT.Text = "Print Optimi&zer Debug File"
        Me.CHK_IPRINT.UseVisualStyleBackColor = True
        '
        'CMB_DebugSeparator
        '
        Me.CMB_DebugSeparator.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DebugSeparator.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DebugSeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DebugSeparator.Enabled = False
        Me.CMB_DebugSeparator.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DebugSeparator.Location = New System.Drawing.Point(176, 48)
        Me.CMB_DebugSeparator.Name = "CMB_DebugSeparator"
        Me.CMB_DebugSeparator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DebugSeparator.Size = New System.Drawing.Size(119, 21)
        Me.CMB_DebugSeparator.TabIndex = 96
        '
        'CMB_IPRINT
        '
        Me.CMB_IPRINT.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IPRINT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IPRINT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IPRINT.Enabled = False
        Me.CMB_IPRINT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IPRINT.Location = New System.Drawing.Point(228, 24)
        Me.CMB_IPRINT.Name = "CMB_IPRINT"
        Me.CMB_IPRINT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IPRINT.Size = New System.Drawing.Size(67, 21)
        Me.CMB_IPRINT.TabIndex = 95
        '
        'LBL_Description
        '
        Me.LBL_Description.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Description.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Description.Location = New System.Drawing.Point(18, 106)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Description.Size = New System.Drawing.Size(670, 31)
        Me.LBL_Description.TabIndex = 93
        Me.LBL_Description.Text = "Description:"
        '
        'FRM_GradientMethodControl
        '
        Me.FRM_GradientMethodControl.Controls.Add(Me.FRM_Iterations)
        Me.FRM_GradientMethodControl.Controls.Add(Me.FRM_Discrete)
        Me.FRM_GradientMethodControl.Controls.Add(Me.FRM_Scaling)
        Me.FRM_GradientMethodControl.Controls.Add(Me.FRM_HardConvergence)
        Me.FRM_GradientMethodControl.Controls.Add(Me.FRM_Gradient)
        Me.FRM_GradientMethodControl.Location = New System.Drawing.Point(0, 28)
        Me.FRM_GradientMethodControl.Name = "FRM_GradientMethodControl"
        Me.FRM_GradientMethodControl.Size = New System.Drawing.Size(679, 382)
        Me.FRM_GradientMethodControl.TabIndex = 13
        '
        'FRM_Iterations
        '
        Me.FRM_Iterations.Controls.Add(Me.TXT_ConsecutiveSubIterations)
        Me.FRM_Iterations.Controls.Add(Me.LBL_ConsecutiveSubIterations)
        Me.FRM_Iterations.Controls.Add(Me.TXT_MaxSubIterations)
        Me.FRM_Iterations.Controls.Add(Me.LBL_MaxSubIterations)
        Me.FRM_Iterations.Controls.Add(Me.TXT_ConsecutiveIterations)
        Me.FRM_Iterations.Controls.Add(Me.LBL_ConsecutiveIterations)
        Me.FRM_Iterations.Controls.Add(Me.TXT_MaxIterations)
        Me.FRM_Iterations.Controls.Add(Me.LBL_MaxIterations)
        Me.FRM_Iterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Iterations.Location = New System.Drawing.Point(14, 220)
        Me.FRM_Iterations.Name = "FRM_Iterations"
        Me.FRM_Iterations.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Iterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Iterations.Size = New System.Drawing.Size(290, 147)
        Me.FRM_Iterations.TabIndex = 89
        Me.FRM_Iterations.TabStop = False
        Me.FRM_Iterations.Text = "Optimizer Iterations"
        '
        'TXT_ConsecutiveSubIterations
        '
        Me.TXT_ConsecutiveSubIterations.AcceptsReturn = True
        Me.TXT_ConsecutiveSubIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConsecutiveSubIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConsecutiveSubIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConsecutiveSubIterations.Location = New System.Drawing.Point(214, 96)
        Me.TXT_ConsecutiveSubIterations.MaxLength = 0
        Me.TXT_ConsecutiveSubIterations.Name = "TXT_ConsecutiveSubIterations"
        Me.TXT_ConsecutiveSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConsecutiveSubIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConsecutiveSubIterations.TabIndex = 94
        Me.TXT_ConsecutiveSubIterations.Tag = "4"
        '
        'LBL_ConsecutiveSubIterations
        '
        Me.LBL_ConsecutiveSubIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConsecutiveSubIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConsecutiveSubIterations.Location = New System.Drawing.Point(16, 99)
        Me.LBL_ConsecutiveSubIterations.Name = "LBL_ConsecutiveSubIterations"
        Me.LBL_ConsecutiveSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConsecutiveSubIterations.Size = New System.Drawing.Size(196, 31)
        Me.LBL_ConsecutiveSubIterations.TabIndex = 95
        Me.LBL_ConsecutiveSubIterations.Text = "Consecutive Sub-&Problem Iterations for Convergence:"
        '
        'TXT_MaxSubIterations
        '
        Me.TXT_MaxSubIterations.AcceptsReturn = True
        Me.TXT_MaxSubIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxSubIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxSubIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxSubIterations.Location = New System.Drawing.Point(214, 72)
        Me.TXT_MaxSubIterations.MaxLength = 0
        Me.TXT_MaxSubIterations.Name = "TXT_MaxSubIterations"
        Me.TXT_MaxSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxSubIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_MaxSubIterations.TabIndex = 92
        '
        'LBL_MaxSubIterations
        '
        Me.LBL_MaxSubIterations.AutoSize = True
        Me.LBL_MaxSubIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxSubIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxSubIterations.Location = New System.Drawing.Point(14, 75)
        Me.LBL_MaxSubIterations.Name = "LBL_MaxSubIterations"
        Me.LBL_MaxSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxSubIterations.Size = New System.Drawing.Size(163, 13)
        Me.LBL_MaxSubIterations.TabIndex = 93
        Me.LBL_MaxSubIterations.Text = "Maxim&um Sub-Problem Iterations:"
        '
        'TXT_ConsecutiveIterations
        '
        Me.TXT_ConsecutiveIterations.AcceptsReturn = True
        Me.TXT_ConsecutiveIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConsecutiveIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConsecutiveIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConsecutiveIterations.Location = New System.Drawing.Point(214, 48)
        Me.TXT_ConsecutiveIterations.MaxLength = 0
        Me.TXT_ConsecutiveIterations.Name = "TXT_ConsecutiveIterations"
        Me.TXT_ConsecutiveIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConsecutiveIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConsecutiveIterations.TabIndex = 90
        '
        'LBL_ConsecutiveIterations
        '
        Me.LBL_ConsecutiveIterations.AutoSize = True
        Me.LBL_ConsecutiveIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConsecutiveIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConsecutiveIterations.Location = New System.Drawing.Point(14, 51)
        Me.LBL_ConsecutiveIterations.Name = "LBL_ConsecutiveIterations"
        Me.LBL_ConsecutiveIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConsecutiveIterations.Size = New System.Drawing.Size(197, 13)
        Me.LBL_ConsecutiveIterations.TabIndex = 91
        Me.LBL_ConsecutiveIterations.Text = "&Consecutive Iterations for Convergence:"
        '
        'TXT_MaxIterations
        '
        Me.TXT_MaxIterations.AcceptsReturn = True
        Me.TXT_MaxIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxIterations.Location = New System.Drawing.Point(214, 24)
        Me.TXT_MaxIterations.MaxLength = 0
        Me.TXT_MaxIterations.Name = "TXT_MaxIterations"
        Me.TXT_MaxIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_MaxIterations.TabIndex = 88
        '
        'LBL_MaxIterations
        '
        Me.LBL_MaxIterations.AutoSize = True
        Me.LBL_MaxIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxIterations.Location = New System.Drawing.Point(14, 28)
        Me.LBL_MaxIterations.Name = "LBL_MaxIterations"
        Me.LBL_MaxIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxIterations.Size = New System.Drawing.Size(100, 13)
        Me.LBL_MaxIterations.TabIndex = 89
        Me.LBL_MaxIterations.Text = "&Maximum Iterations:"
        '
        'FRM_Discrete
        '
        Me.FRM_Discrete.Controls.Add(Me.FRM_Penalty)
        Me.FRM_Discrete.Controls.Add(Me.TXT_MaxBranchAndBoundDesignVars)
        Me.FRM_Discrete.Controls.Add(Me.LBL_MaxBranchAndBoundDesignVars)
        Me.FRM_Discrete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Discrete.Location = New System.Drawing.Point(314, 127)
        Me.FRM_Discrete.Name = "FRM_Discrete"
        Me.FRM_Discrete.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Discrete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Discrete.Size = New System.Drawing.Size(352, 240)
        Me.FRM_Discrete.TabIndex = 91
        Me.FRM_Discrete.TabStop = False
        Me.FRM_Discrete.Text = "Discrete Control Parameters"
        '
        'FRM_Penalty
        '
        Me.FRM_Penalty.Controls.Add(Me.CMB_DiscretesAroundPenalty)
        Me.FRM_Penalty.Controls.Add(Me.LBL_DiscretesAroundPenalty)
        Me.FRM_Penalty.Controls.Add(Me.TXT_PenaltyParameterMultiplier)
        Me.FRM_Penalty.Controls.Add(Me.LBL_PenaltyParameterMultiplier)
        Me.FRM_Penalty.Controls.Add(Me.TXT_InitialPenaltyMultiplier)
        Me.FRM_Penalty.Controls.Add(Me.LBL_InitialPenaltyMultiplier)
        Me.FRM_Penalty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Penalty.Location = New System.Drawing.Point(16, 66)
        Me.FRM_Penalty.Name = "FRM_Penalty"
        Me.FRM_Penalty.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Penalty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Penalty.Size = New System.Drawing.Size(321, 115)
        Me.FRM_Penalty.TabIndex = 86
        Me.FRM_Penalty.TabStop = False
        Me.FRM_Penalty.Text = "Modern Penalty Method Parameters"
        '
        'CMB_DiscretesAroundPenalty
        '
        Me.CMB_DiscretesAroundPenalty.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DiscretesAroundPenalty.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DiscretesAroundPenalty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DiscretesAroundPenalty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DiscretesAroundPenalty.Location = New System.Drawing.Point(245, 72)
        Me.CMB_DiscretesAroundPenalty.Name = "CMB_DiscretesAroundPenalty"
        Me.CMB_DiscretesAroundPenalty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DiscretesAroundPenalty.Size = New System.Drawing.Size(67, 21)
        Me.CMB_DiscretesAroundPenalty.TabIndex = 94
        '
        'LBL_DiscretesAroundPenalty
        '
        Me.LBL_DiscretesAroundPenalty.AutoSize = True
        Me.LBL_DiscretesAroundPenalty.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DiscretesAroundPenalty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DiscretesAroundPenalty.Location = New System.Drawing.Point(17, 75)
        Me.LBL_DiscretesAroundPenalty.Name = "LBL_DiscretesAroundPenalty"
        Me.LBL_DiscretesAroundPenalty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DiscretesAroundPenalty.Size = New System.Drawing.Size(224, 13)
        Me.LBL_DiscretesAroundPenalty.TabIndex = 93
        Me.LBL_DiscretesAroundPenalty.Text = "Di&scretes Around Penalty Method Continuous:"
        '
        'TXT_PenaltyParameterMultiplier
        '
        Me.TXT_PenaltyParameterMultiplier.AcceptsReturn = True
        Me.TXT_PenaltyParameterMultiplier.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PenaltyParameterMultiplier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PenaltyParameterMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PenaltyParameterMultiplier.Location = New System.Drawing.Point(245, 48)
        Me.TXT_PenaltyParameterMultiplier.MaxLength = 0
        Me.TXT_PenaltyParameterMultiplier.Name = "TXT_PenaltyParameterMultiplier"
        Me.TXT_PenaltyParameterMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PenaltyParameterMultiplier.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PenaltyParameterMultiplier.TabIndex = 90
        '
        'LBL_PenaltyParameterMultiplier
        '
        Me.LBL_PenaltyParameterMultiplier.AutoSize = True
        Me.LBL_PenaltyParameterMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PenaltyParameterMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PenaltyParameterMultiplier.Location = New System.Drawing.Point(17, 51)
        Me.LBL_PenaltyParameterMultiplier.Name = "LBL_PenaltyParameterMultiplier"
        Me.LBL_PenaltyParameterMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PenaltyParameterMultiplier.Size = New System.Drawing.Size(140, 13)
        Me.LBL_PenaltyParameterMultiplier.TabIndex = 91
        Me.LBL_PenaltyParameterMultiplier.Text = "Penalty Parameter Mult&iplier:"
        '
        'TXT_InitialPenaltyMultiplier
        '
        Me.TXT_InitialPenaltyMultiplier.AcceptsReturn = True
        Me.TXT_InitialPenaltyMultiplier.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPenaltyMultiplier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPenaltyMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPenaltyMultiplier.Location = New System.Drawing.Point(245, 24)
        Me.TXT_InitialPenaltyMultiplier.MaxLength = 0
        Me.TXT_InitialPenaltyMultiplier.Name = "TXT_InitialPenaltyMultiplier"
        Me.TXT_InitialPenaltyMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPenaltyMultiplier.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialPenaltyMultiplier.TabIndex = 88
        '
        'LBL_InitialPenaltyMultiplier
        '
        Me.LBL_InitialPenaltyMultiplier.AutoSize = True
        Me.LBL_InitialPenaltyMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialPenaltyMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialPenaltyMultiplier.Location = New System.Drawing.Point(15, 27)
        Me.LBL_InitialPenaltyMultiplier.Name = "LBL_InitialPenaltyMultiplier"
        Me.LBL_InitialPenaltyMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialPenaltyMultiplier.Size = New System.Drawing.Size(116, 13)
        Me.LBL_InitialPenaltyMultiplier.TabIndex = 89
        Me.LBL_InitialPenaltyMultiplier.Text = "Initial Penalt&y Multiplier:"
        '
        'TXT_MaxBranchAndBoundDesignVars
        '
        Me.TXT_MaxBranchAndBoundDesignVars.AcceptsReturn = True
        Me.TXT_MaxBranchAndBoundDesignVars.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxBranchAndBoundDesignVars.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxBranchAndBoundDesignVars.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxBranchAndBoundDesignVars.Location = New System.Drawing.Point(263, 24)
        Me.TXT_MaxBranchAndBoundDesignVars.MaxLength = 0
        Me.TXT_MaxBranchAndBoundDesignVars.Name = "TXT_MaxBranchAndBoundDesignVars"
        Me.TXT_MaxBranchAndBoundDesignVars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxBranchAndBoundDesignVars.Size = New System.Drawing.Size(67, 20)
        Me.TXT_MaxBranchAndBoundDesignVars.TabIndex = 84
        '
        'LBL_MaxBranchAndBoundDesignVars
        '
        Me.LBL_MaxBranchAndBoundDesignVars.AutoSize = True
        Me.LBL_MaxBranchAndBoundDesignVars.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxBranchAndBoundDesignVars.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxBranchAndBoundDesignVars.Location = New System.Drawing.Point(14, 27)
        Me.LBL_MaxBranchAndBoundDesignVars.Name = "LBL_MaxBranchAndBoundDesignVars"
        Me.LBL_MaxBranchAndBoundDesignVars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxBranchAndBoundDesignVars.Size = New System.Drawing.Size(243, 13)
        Me.LBL_MaxBranchAndBoundDesignVars.TabIndex = 85
        Me.LBL_MaxBranchAndBoundDesignVars.Text = "M&aximum Design Variables for Branch and Bound:"
        '
        'FRM_Scaling
        '
        Me.FRM_Scaling.Controls.Add(Me.TXT_ConstraintTolScaleFactor)
        Me.FRM_Scaling.Controls.Add(Me.LBL_ConstraintTolScaleFactor)
        Me.FRM_Scaling.Controls.Add(Me.TXT_ConstraintScaleFactor)
        Me.FRM_Scaling.Controls.Add(Me.LBL_ConstraintScaleFactor)
        Me.FRM_Scaling.Controls.Add(Me.TXT_ObjScaledValue)
        Me.FRM_Scaling.Controls.Add(Me.LBL_ObjScaledValue)
        Me.FRM_Scaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Scaling.Location = New System.Drawing.Point(314, 9)
        Me.FRM_Scaling.Name = "FRM_Scaling"
        Me.FRM_Scaling.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Scaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Scaling.Size = New System.Drawing.Size(352, 112)
        Me.FRM_Scaling.TabIndex = 90
        Me.FRM_Scaling.TabStop = False
        Me.FRM_Scaling.Text = "Scaling Parameters"
        '
        'TXT_ConstraintTolScaleFactor
        '
        Me.TXT_ConstraintTolScaleFactor.AcceptsReturn = True
        Me.TXT_ConstraintTolScaleFactor.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConstraintTolScaleFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConstraintTolScaleFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConstraintTolScaleFactor.Location = New System.Drawing.Point(263, 72)
        Me.TXT_ConstraintTolScaleFactor.MaxLength = 0
        Me.TXT_ConstraintTolScaleFactor.Name = "TXT_ConstraintTolScaleFactor"
        Me.TXT_ConstraintTolScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConstraintTolScaleFactor.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConstraintTolScaleFactor.TabIndex = 92
        Me.TXT_ConstraintTolScaleFactor.Tag = "16"
        '
        'LBL_ConstraintTolScaleFactor
        '
        Me.LBL_ConstraintTolScaleFactor.AutoSize = True
        Me.LBL_ConstraintTolScaleFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConstraintTolScaleFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConstraintTolScaleFactor.Location = New System.Drawing.Point(15, 75)
        Me.LBL_ConstraintTolScaleFactor.Name = "LBL_ConstraintTolScaleFactor"
        Me.LBL_ConstraintTolScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConstraintTolScaleFactor.Size = New System.Drawing.Size(220, 13)
        Me.LBL_ConstraintTolScaleFactor.TabIndex = 93
        Me.LBL_ConstraintTolScaleFactor.Text = "Additional Constraint Tolerance Scale &Factor:"
        '
        'TXT_ConstraintScaleFactor
        '
        Me.TXT_ConstraintScaleFactor.AcceptsReturn = True
        Me.TXT_ConstraintScaleFactor.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConstraintScaleFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConstraintScaleFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConstraintScaleFactor.Location = New System.Drawing.Point(263, 48)
        Me.TXT_ConstraintScaleFactor.MaxLength = 0
        Me.TXT_ConstraintScaleFactor.Name = "TXT_ConstraintScaleFactor"
        Me.TXT_ConstraintScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConstraintScaleFactor.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConstraintScaleFactor.TabIndex = 90
        '
        'LBL_ConstraintScaleFactor
        '
        Me.LBL_ConstraintScaleFactor.AutoSize = True
        Me.LBL_ConstraintScaleFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConstraintScaleFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConstraintScaleFactor.Location = New System.Drawing.Point(15, 51)
        Me.LBL_ConstraintScaleFactor.Name = "LBL_ConstraintScaleFactor"
        Me.LBL_ConstraintScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConstraintScaleFactor.Size = New System.Drawing.Size(169, 13)
        Me.LBL_ConstraintScaleFactor.TabIndex = 91
        Me.LBL_ConstraintScaleFactor.Text = "Additio&nal Constraint Scale Factor:"
        '
        'TXT_ObjScaledValue
        '
        Me.TXT_ObjScaledValue.AcceptsReturn = True
        Me.TXT_ObjScaledValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ObjScaledValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ObjScaledValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ObjScaledValue.Location = New System.Drawing.Point(263, 24)
        Me.TXT_ObjScaledValue.MaxLength = 0
        Me.TXT_ObjScaledValue.Name = "TXT_ObjScaledValue"
        Me.TXT_ObjScaledValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ObjScaledValue.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ObjScaledValue.TabIndex = 88
        '
        'LBL_ObjScaledValue
        '
        Me.LBL_ObjScaledValue.AutoSize = True
        Me.LBL_ObjScaledValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ObjScaledValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ObjScaledValue.Location = New System.Drawing.Point(15, 27)
        Me.LBL_ObjScaledValue.Name = "LBL_ObjScaledValue"
        Me.LBL_ObjScaledValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ObjScaledValue.Size = New System.Drawing.Size(160, 13)
        Me.LBL_ObjScaledValue.TabIndex = 89
        Me.LBL_ObjScaledValue.Text = "Desi&red Objective Scaled Value:"
        '
        'FRM_HardConvergence
        '
        Me.FRM_HardConvergence.Controls.Add(Me.TXT_AbsoluteObjConvergence)
        Me.FRM_HardConvergence.Controls.Add(Me.lbl_AbsoluteObjConvergence)
        Me.FRM_HardConvergence.Controls.Add(Me.TXT_RelativeObjConvergence)
        Me.FRM_HardConvergence.Controls.Add(Me.lbl_RelativeObjConvergence)
        Me.FRM_HardConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_HardConvergence.Location = New System.Drawing.Point(14, 127)
        Me.FRM_HardConvergence.Name = "FRM_HardConvergence"
        Me.FRM_HardConvergence.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_HardConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_HardConvergence.Size = New System.Drawing.Size(290, 87)
        Me.FRM_HardConvergence.TabIndex = 88
        Me.FRM_HardConvergence.TabStop = False
        Me.FRM_HardConvergence.Text = "Hard Convergence"
        '
        'TXT_AbsoluteObjConvergence
        '
        Me.TXT_AbsoluteObjConvergence.AcceptsReturn = True
        Me.TXT_AbsoluteObjConvergence.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AbsoluteObjConvergence.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_AbsoluteObjConvergence.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AbsoluteObjConvergence.Location = New System.Drawing.Point(214, 48)
        Me.TXT_AbsoluteObjConvergence.MaxLength = 0
        Me.TXT_AbsoluteObjConvergence.Name = "TXT_AbsoluteObjConvergence"
        Me.TXT_AbsoluteObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AbsoluteObjConvergence.Size = New System.Drawing.Size(67, 20)
        Me.TXT_AbsoluteObjConvergence.TabIndex = 86
        '
        'lbl_AbsoluteObjConvergence
        '
        Me.lbl_AbsoluteObjConvergence.AutoSize = True
        Me.lbl_AbsoluteObjConvergence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_AbsoluteObjConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_AbsoluteObjConvergence.Location = New System.Drawing.Point(15, 51)
        Me.lbl_AbsoluteObjConvergence.Name = "lbl_AbsoluteObjConvergence"
        Me.lbl_AbsoluteObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_AbsoluteObjConvergence.Size = New System.Drawing.Size(166, 13)
        Me.lbl_AbsoluteObjConvergence.TabIndex = 87
        Me.lbl_AbsoluteObjConvergence.Text = "Absolute Objective Conver&gence:"
        '
        'TXT_RelativeObjConvergence
        '
        Me.TXT_RelativeObjConvergence.AcceptsReturn = True
        Me.TXT_RelativeObjConvergence.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RelativeObjConvergence.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RelativeObjConvergence.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RelativeObjConvergence.Location = New System.Drawing.Point(214, 24)
        Me.TXT_RelativeObjConvergence.MaxLength = 0
        Me.TXT_RelativeObjConvergence.Name = "TXT_RelativeObjConvergence"
        Me.TXT_RelativeObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RelativeObjConvergence.Size = New System.Drawing.Size(67, 20)
        Me.TXT_RelativeObjConvergence.TabIndex = 84
        '
        'lbl_RelativeObjConvergence
        '
        Me.lbl_RelativeObjConvergence.AutoSize = True
        Me.lbl_RelativeObjConvergence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_RelativeObjConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_RelativeObjConvergence.Location = New System.Drawing.Point(14, 27)
        Me.lbl_RelativeObjConvergence.Name = "lbl_RelativeObjConvergence"
        Me.lbl_RelativeObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_RelativeObjConvergence.Size = New System.Drawing.Size(164, 13)
        Me.lbl_RelativeObjConvergence.TabIndex = 85
        Me.lbl_RelativeObjConvergence.Text = "Relative Objective Convergence:"
        '
        'FRM_Gradient
        '
        Me.FRM_Gradient.Controls.Add(Me.TXT_AbsoluteFiniteDifference)
        Me.FRM_Gradient.Controls.Add(Me.lbl_AbsoluteFiniteDifference)
        Me.FRM_Gradient.Controls.Add(Me.CMB_GradientMethod)
        Me.FRM_Gradient.Controls.Add(Me.TXT_RelativeFiniteDifference)
        Me.FRM_Gradient.Controls.Add(Me.lbl_GradientMethod)
        Me.FRM_Gradient.Controls.Add(Me.lbl_RelativeFiniteDifference)
        Me.FRM_Gradient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Gradient.Location = New System.Drawing.Point(14, 9)
        Me.FRM_Gradient.Name = "FRM_Gradient"
        Me.FRM_Gradient.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Gradient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Gradient.Size = New System.Drawing.Size(290, 112)
        Me.FRM_Gradient.TabIndex = 87
        Me.FRM_Gradient.TabStop = False
        Me.FRM_Gradient.Text = "Gradient Calculation"
        '
        'TXT_AbsoluteFiniteDifference
        '
        Me.TXT_AbsoluteFiniteDifference.AcceptsReturn = True
        Me.TXT_AbsoluteFiniteDifference.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AbsoluteFiniteDifference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_AbsoluteFiniteDifference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AbsoluteFiniteDifference.Location = New System.Drawing.Point(214, 72)
        Me.TXT_AbsoluteFiniteDifference.MaxLength = 0
        Me.TXT_AbsoluteFiniteDifference.Name = "TXT_AbsoluteFiniteDifference"
        Me.TXT_AbsoluteFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AbsoluteFiniteDifference.Size = New System.Drawing.Size(67, 20)
        Me.TXT_AbsoluteFiniteDifference.TabIndex = 82
        '
        'lbl_AbsoluteFiniteDifference
        '
        Me.lbl_AbsoluteFiniteDifference.AutoSize = True
        Me.lbl_AbsoluteFiniteDifference.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_AbsoluteFiniteDifference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_AbsoluteFiniteDifference.Location = New System.Drawing.Point(15, 73)
        Me.lbl_AbsoluteFiniteDifference.Name = "lbl_AbsoluteFiniteDifference"
        Me.lbl_AbsoluteFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_AbsoluteFiniteDifference.Size = New System.Drawing.Size(179, 13)
        Me.lbl_AbsoluteFiniteDifference.TabIndex = 83
        Me.lbl_AbsoluteFiniteDifference.Text = "A&bsolute Finite Difference Step Size:"
        '
        'CMB_GradientMethod
        '
        Me.CMB_GradientMethod.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GradientMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GradientMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GradientMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GradientMethod.Location = New System.Drawing.Point(113, 24)
        Me.CMB_GradientMethod.Name = "CMB_GradientMethod"
        Me.CMB_GradientMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GradientMethod.Size = New System.Drawing.Size(168, 21)
        Me.CMB_GradientMethod.TabIndex = 41
        '
        'TXT_RelativeFiniteDifference
        '
        Me.TXT_RelativeFiniteDifference.AcceptsReturn = True
        Me.TXT_RelativeFiniteDifference.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RelativeFiniteDifference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RelativeFiniteDifference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RelativeFiniteDifference.Location = New System.Drawing.Point(214, 48)
        Me.TXT_RelativeFiniteDifference.MaxLength = 0
        Me.TXT_RelativeFiniteDifference.Name = "TXT_RelativeFiniteDifference"
        Me.TXT_RelativeFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RelativeFiniteDifference.Size = New System.Drawing.Size(67, 20)
        Me.TXT_RelativeFiniteDifference.TabIndex = 40
        '
        'lbl_GradientMethod
        '
        Me.lbl_GradientMethod.AutoSize = True
        Me.lbl_GradientMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_GradientMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_GradientMethod.Location = New System.Drawing.Point(16, 27)
        Me.lbl_GradientMethod.Name = "lbl_GradientMethod"
        Me.lbl_GradientMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_GradientMethod.Size = New System.Drawing.Size(46, 13)
        Me.lbl_GradientMethod.TabIndex = 81
        Me.lbl_GradientMethod.Text = "Me&thod:"
        '
        'lbl_RelativeFiniteDifference
        '
        Me.lbl_RelativeFiniteDifference.AutoSize = True
        Me.lbl_RelativeFiniteDifference.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_RelativeFiniteDifference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_RelativeFiniteDifference.Location = New System.Drawing.Point(16, 51)
        Me.lbl_RelativeFiniteDifference.Name = "lbl_RelativeFiniteDifference"
        Me.lbl_RelativeFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_RelativeFiniteDifference.Size = New System.Drawing.Size(177, 13)
        Me.lbl_RelativeFiniteDifference.TabIndex = 42
        Me.lbl_RelativeFiniteDifference.Text = "Rela&tive Finite Difference Step Size:"
        '
        'SizingMethodUC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FRM_ControlContainer)
        Me.Name = "SizingMethodUC"
        Me.Size = New System.Drawing.Size(1412, 836)
        Me.FRM_Parameters.ResumeLayout(False)
        Me.FRM_Optimize.ResumeLayout(False)
        Me.FRM_ControlContainer.ResumeLayout(False)
        Me.FRM_AdvOptControl.ResumeLayout(False)
        Me.FRM_GeneticAlgorithmControl.ResumeLayout(False)
        Me.FRM_Generations.ResumeLayout(False)
        Me.FRM_Generations.PerformLayout()
        Me.FRM_GAControl.ResumeLayout(False)
        Me.FRM_GAControl.PerformLayout()
        Me.FRM_Population.ResumeLayout(False)
        Me.FRM_Population.PerformLayout()
        Me.FRM_RemainingControls.ResumeLayout(False)
        Me.FRM_Constraints.ResumeLayout(False)
        Me.FRM_Constraints.PerformLayout()
        Me.FRM_Print.ResumeLayout(False)
        Me.FRM_Print.PerformLayout()
        Me.FRM_GradientMethodControl.ResumeLayout(False)
        Me.FRM_Iterations.ResumeLayout(False)
        Me.FRM_Iterations.PerformLayout()
        Me.FRM_Discrete.ResumeLayout(False)
        Me.FRM_Discrete.PerformLayout()
        Me.FRM_Penalty.ResumeLayout(False)
        Me.FRM_Penalty.PerformLayout()
        Me.FRM_Scaling.ResumeLayout(False)
        Me.FRM_Scaling.PerformLayout()
        Me.FRM_HardConvergence.ResumeLayout(False)
        Me.FRM_HardConvergence.PerformLayout()
        Me.FRM_Gradient.ResumeLayout(False)
        Me.FRM_Gradient.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
