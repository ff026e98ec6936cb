Partial Class AdvOptCtrl
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

	Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
	Public WithEvents TAB_GradientMethodControl As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents FRM_Discrete As System.Windows.Forms.GroupBox
    Public WithEvents FRM_Penalty As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_DiscretesAroundPenalty As AFTComboBox
    Public WithEvents LBL_DiscretesAroundPenalty As System.Windows.Forms.Label
    Public WithEvents TXT_PenaltyParameterMultiplier As System.Windows.Forms.TextBox
    Public WithEvents LBL_PenaltyParameterMultiplier As System.Windows.Forms.Label
    Public WithEvents TXT_InitialPenaltyMultiplier As System.Windows.Forms.TextBox
    Public WithEvents LBL_InitialPenaltyMultiplier As System.Windows.Forms.Label
    Public WithEvents TXT_MaxBranchAndBoundDesignVars As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxBranchAndBoundDesignVars As System.Windows.Forms.Label
    Public WithEvents FRM_Scaling As System.Windows.Forms.GroupBox
    Public WithEvents TXT_ConstraintTolScaleFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_ConstraintTolScaleFactor As System.Windows.Forms.Label
    Public WithEvents TXT_ConstraintScaleFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_ConstraintScaleFactor As System.Windows.Forms.Label
    Public WithEvents TXT_ObjScaledValue As System.Windows.Forms.TextBox
    Public WithEvents LBL_ObjScaledValue As System.Windows.Forms.Label
    Public WithEvents FRM_Iterations As System.Windows.Forms.GroupBox
    Public WithEvents TXT_ConsecutiveSubIterations As System.Windows.Forms.TextBox
    Public WithEvents LBL_ConsecutiveSubIterations As System.Windows.Forms.Label
    Public WithEvents TXT_MaxSubIterations As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxSubIterations As System.Windows.Forms.Label
    Public WithEvents TXT_ConsecutiveIterations As System.Windows.Forms.TextBox
    Public WithEvents LBL_ConsecutiveIterations As System.Windows.Forms.Label
    Public WithEvents TXT_MaxIterations As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxIterations As System.Windows.Forms.Label
    Public WithEvents FRM_HardConvergence As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AbsoluteObjConvergence As System.Windows.Forms.TextBox
    Public WithEvents lbl_AbsoluteObjConvergence As System.Windows.Forms.Label
    Public WithEvents TXT_RelativeObjConvergence As System.Windows.Forms.TextBox
    Public WithEvents lbl_RelativeObjConvergence As System.Windows.Forms.Label
    Public WithEvents FRM_Gradient As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AbsoluteFiniteDifference As System.Windows.Forms.TextBox
    Public WithEvents lbl_AbsoluteFiniteDifference As System.Windows.Forms.Label
    Friend WithEvents CMB_GradientMethod As AFTComboBox
    Public WithEvents TXT_RelativeFiniteDifference As System.Windows.Forms.TextBox
    Public WithEvents lbl_GradientMethod As System.Windows.Forms.Label
    Public WithEvents lbl_RelativeFiniteDifference As System.Windows.Forms.Label
    Public WithEvents TAB_GeneticAlgorithmControl As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents FRM_Generations As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_GAGenerations1 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_GAGenerations0 As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Generations As System.Windows.Forms.TextBox
    Public WithEvents TXT_GenerationsConsecutive As System.Windows.Forms.TextBox
    Public WithEvents FRM_GAControl As System.Windows.Forms.GroupBox
    Public WithEvents TXT_GABonusFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_GABonusFactor As System.Windows.Forms.Label
    Public WithEvents TXT_GAPenaltyFactor As System.Windows.Forms.TextBox
    Public WithEvents LBL_GAPenaltyFactor As System.Windows.Forms.Label
    Public WithEvents TXT_GAMutationRate As System.Windows.Forms.TextBox
#End Region 
End Class
