Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.tb_Analysis_TransientControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        Me.tb_Analysis_RunModel.Image = Global.CodeBase.My.Resources.Resources.aft16_mm_Play_Green
        Me.tb_Analysis_RunModel.Name = "tb_Analysis_RunModel"
        Me.tb_Analysis_RunModel.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.tb_Analysis_RunModel.Text = "&Run Model..."
        Me.tb_Analysis_RunModel.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black

        Me.tb_View_GSCManager.Image = Global.CodeBase.My.Resources.Resources.aft16_target
        Me.tb_View_GSCManager.Name = "tb_View_GSCManager"
        Me.tb_View_GSCManager.Text = "Goal See&k && Control Manager..."
        Me.tb_View_GSCManager.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black

        Me.tb_Analysis_Section.Image = Global.CodeBase.My.Resources.Resources.Section_pipes
        Me.tb_Analysis_Section.Name = "tb_Analysis_Section"
        Me.tb_Analysis_Section.Text = "Section &Pipes"
        '
        'ts_Analysis
        '
        Me.ts_Analysis.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Analysis_AnalysisTypelink, Me.tb_Analysis_GoalSeekControllink, Me.tb_Analysis_CostControllink, Me.tb_Analysis_Slurrylink, Me.tb_Analysis_SolutionControllink, Me.tb_Analysis_SystemPropertieslink, Me.tb_Analysis_SectionLink, Me.tb_Analysis_CostSettingslink, Me.tb_Configure_GSCManagerLink, Me.tb_Analysis_TransientControllink, Me.tb_Analysis_OptimizationControllink, Me.tb_Analysis_RunModellink})
        Me.ts_Analysis.HideNonRecentLinks = False
        Me.ts_Analysis.Name = "ts_Analysis"
        Me.ts_Analysis.ShowToolTips = True
        Me.ts_Analysis.Text = "&Analysis"
        Me.ts_Analysis.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_AnalysisTypelink
        '
        Me.tb_Analysis_AnalysisTypelink.Command = Me.ts_sm_Analysis_Type
        '
        'ts_sm_Analysis_Type
        '
        Me.ts_sm_Analysis_Type.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Analysis_Steadylink, Me.tb_Analysis_Transientlink})
        Me.ts_sm_Analysis_Type.HideNonRecentLinks = False
        Me.ts_sm_Analysis_Type.Name = "ts_sm_Analysis_Type"
        Me.ts_sm_Analysis_Type.Text = "Time Simul&ation"
        Me.ts_sm_Analysis_Type.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_Steadylink
        '
        Me.tb_Analysis_Steadylink.Command = Me.tb_Analysis_Steady
        '
        'tb_Analysis_Steady
        '
        Me.tb_Analysis_Steady.Name = "tb_Analysis_Steady"
        Me.tb_Analysis_Steady.Text = "&Steady Only"
        Me.tb_Analysis_Steady.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_Transientlink
        '
        Me.tb_Analysis_Transientlink.Command = Me.tb_Analysis_Transient
        '
        'tb_Analysis_Transient
        '
        Me.tb_Analysis_Transient.Name = "tb_Analysis_Transient"
        Me.tb_Analysis_Transient.Text = "&Transient"
        Me.tb_Analysis_Transient.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_GoalSeekControllink
        '
        Me.tb_Analysis_GoalSeekControllink.Command = Me.ts_sm_Analysis_GSC
        Me.tb_Analysis_GoalSeekControllink.SortOrder = 1
        Me.tb_Analysis_GoalSeekControllink.Text = "&Goal Seek && Control"
        '
        'ts_sm_Analysis_GSC
        '
        Me.ts_sm_Analysis_GSC.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Analysis_GSC_Ignorelink, Me.tb_Analysis_GSC_USElink})
        Me.ts_sm_Analysis_GSC.HideNonRecentLinks = False
        Me.ts_sm_Analysis_GSC.Name = "ts_sm_Analysis_GSC"
        Me.ts_sm_Analysis_GSC.Text = "GSC"
        Me.ts_sm_Analysis_GSC.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_GSC_Ignorelink
        '
        Me.tb_Analysis_GSC_Ignorelink.Command = Me.tb_Analysis_GSC_Ignore
        '
        'tb_Analysis_GSC_Ignore
        '
        Me.tb_Analysis_GSC_Ignore.Name = "tb_Analysis_GSC_Ignore"
        Me.tb_Analysis_GSC_Ignore.Text = "&Ignore"
        Me.tb_Analysis_GSC_Ignore.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_GSC_USElink
        '
        Me.tb_Analysis_GSC_USElink.Command = Me.tb_Analysis_GSC_USE
        '
        'tb_Analysis_GSC_USE
        '
        Me.tb_Analysis_GSC_USE.Name = "tb_Analysis_GSC_USE"
        Me.tb_Analysis_GSC_USE.Text = "&Use"
        Me.tb_Analysis_GSC_USE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_CostControllink
        '
        Me.tb_Analysis_CostControllink.Command = Me.ts_sm_Analysis_CostCalc
        Me.tb_Analysis_CostControllink.SortOrder = 2
        '
        'ts_sm_Analysis_CostCalc
        '
        Me.ts_sm_Analysis_CostCalc.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Analysis_Cost_DontCalclink, Me.tb_Analysis_Cost_PumpEnergylink, Me.tb_Analysis_Cost_Calculatelink})
        Me.ts_sm_Analysis_CostCalc.HideNonRecentLinks = False
        Me.ts_sm_Analysis_CostCalc.Name = "ts_sm_Analysis_CostCalc"
        Me.ts_sm_Analysis_CostCalc.Text = "Cost Calculatio&n"
        Me.ts_sm_Analysis_CostCalc.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_Cost_DontCalclink
        '
        Me.tb_Analysis_Cost_DontCalclink.Command = Me.tb_Analysis_Cost_DontCalc
        Me.tb_Analysis_Cost_DontCalc.Checked = True
        '
        'tb_Analysis_Cost_DontCalc
        '
        Me.tb_Analysis_Cost_DontCalc.Name = "tb_Analysis_Cost_DontCalc"
        Me.tb_Analysis_Cost_DontCalc.Text = "&Do Not Calculate"
        '
        'tb_Analysis_Cost_PumpEnergylink
        '
        Me.tb_Analysis_Cost_PumpEnergylink.Command = Me.tb_Analysis_Cost_PumpEnergy
        Me.tb_Analysis_Cost_PumpEnergylink.SortOrder = 1
        '
        'tb_Analysis_Cost_PumpEnergy
        '
        Me.tb_Analysis_Cost_PumpEnergy.Name = "tb_Analysis_Cost_PumpEnergy"
        Me.tb_Analysis_Cost_PumpEnergy.Text = "&Pump Energy Only"
        '
        'tb_Analysis_Cost_Calculatelink
        '
        Me.tb_Analysis_Cost_Calculatelink.Command = Me.tb_Analysis_Cost_Calculate
        Me.tb_Analysis_Cost_Calculatelink.SortOrder = 2
        '
        'tb_Analysis_Cost_Calculate
        '
        Me.tb_Analysis_Cost_Calculate.Name = "tb_Analysis_Cost_Calculate"
        Me.tb_Analysis_Cost_Calculate.Text = "&Calculate"
        '
        'tb_Analysis_Slurrylink
        '
        Me.tb_Analysis_Slurrylink.Command = Me.ts_sm_Analysis_Slurry
        Me.tb_Analysis_Slurrylink.SortOrder = 3
        Me.tb_Analysis_Slurrylink.Text = "Slurry Modeling"
        '
        'ts_sm_Analysis_Slurry
        '
        Me.ts_sm_Analysis_Slurry.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Analysis_Slurry_Settlinglink, Me.tb_Analysis_Slurry_Disablelink})
        Me.ts_sm_Analysis_Slurry.HideNonRecentLinks = False
        Me.ts_sm_Analysis_Slurry.Name = "ts_sm_Analysis_Slurry"
        Me.ts_sm_Analysis_Slurry.Text = "Slurry"
        Me.ts_sm_Analysis_Slurry.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_Slurry_Settlinglink
        '
        Me.tb_Analysis_Slurry_Settlinglink.Command = Me.tb_Analysis_Slurry_Settling
        '
        'tb_Analysis_Slurry_Settling
        '
        Me.tb_Analysis_Slurry_Settling.Name = "tb_Analysis_Slurry_Settling"
        Me.tb_Analysis_Slurry_Settling.Text = "Settling"
        Me.tb_Analysis_Slurry_Settling.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_Slurry_Disablelink
        '
        Me.tb_Analysis_Slurry_Disablelink.Command = Me.tb_Analysis_Slurry_Disable
        Me.tb_Analysis_Slurry_Disablelink.SortOrder = 1
        '
        'tb_Analysis_Slurry_Disable
        '
        Me.tb_Analysis_Slurry_Disable.Name = "tb_Analysis_Slurry_Disable"
        Me.tb_Analysis_Slurry_Disable.Text = "Disable"
        Me.tb_Analysis_Slurry_Disable.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_SolutionControllink
        '
        Me.tb_Analysis_SolutionControllink.Command = Me.tb_Analysis_SolutionControl
        Me.tb_Analysis_SolutionControllink.Delimiter = True
        Me.tb_Analysis_SolutionControllink.SortOrder = 4
        '
        'tb_Analysis_SystemPropertieslink
        '
        Me.tb_Analysis_SystemPropertieslink.Command = Me.tb_Analysis_SystemProperties
        Me.tb_Analysis_SystemPropertieslink.SortOrder = 5
        '
        'tb_Analysis_SectionLink
        '
        Me.tb_Analysis_SectionLink.Command = Me.tb_Analysis_Section
        Me.tb_Analysis_SectionLink.SortOrder = 6
        Me.tb_Analysis_SectionLink.Text = "Section &Pipes..."
        Me.tb_Analysis_SectionLink.ToolTipText = "Section Pipes"
        '
        'tb_Analysis_CostSettingslink
        '
        Me.tb_Analysis_CostSettingslink.Command = Me.tb_Analysis_CostSettings
        Me.tb_Analysis_CostSettingslink.SortOrder = 7
        '
        'tb_Configure_GSCManagerLink
        '
        Me.tb_Configure_GSCManagerLink.Command = Me.tb_View_GSCManager
        Me.tb_Configure_GSCManagerLink.SortOrder = 8
        '
        'tb_Analysis_TransientControllink
        '
        Me.tb_Analysis_TransientControllink.Command = Me.tb_Analysis_TransientControl
        Me.tb_Analysis_TransientControllink.SortOrder = 9
        '
        'tb_Analysis_OptimizationControllink
        '
        Me.tb_Analysis_OptimizationControllink.Command = Me.tb_Analysis_OptimizationControl
        Me.tb_Analysis_OptimizationControllink.SortOrder = 10
        '
        'tb_Analysis_RunModellink
        '
        Me.tb_Analysis_RunModellink.Command = Me.tb_Analysis_RunModel
        Me.tb_Analysis_RunModellink.Delimiter = True
        Me.tb_Analysis_RunModellink.SortOrder = 11
        '
        'tb_Analysis_AnalysisType
        '
        Me.tb_Analysis_AnalysisType.Name = "tb_Analysis_AnalysisType"
        Me.tb_Analysis_AnalysisType.Text = "Time Simul&ation"
        Me.tb_Analysis_AnalysisType.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_GoalSeekControl
        '
        Me.tb_Analysis_GoalSeekControl.Name = "tb_Analysis_GoalSeekControl"
        Me.tb_Analysis_GoalSeekControl.Text = "&Goal Seek && Control"
        Me.tb_Analysis_GoalSeekControl.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Analysis_Slurry
        '
        Me.tb_Analysis_Slurry.Name = "tb_Analysis_Slurry"
        Me.tb_Analysis_Slurry.Text = "Slurry"
        Me.tb_Analysis_Slurry.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_WindowVert2
        '
        Me.TB_WindowVert2.Image = Global.CodeBase.My.Resources.Resources.aft16_Window_Tile_Vertical
        Me.TB_WindowVert2.Name = "TB_WindowVert2"
        Me.TB_WindowVert2.Text = "T&wo Vertical Panes"
        '
        'TB_WindowVert3
        '
        Me.TB_WindowVert3.Image = Global.CodeBase.My.Resources.Resources.ti_tbTabV2
        Me.TB_WindowVert3.Name = "TB_WindowVert3"
        Me.TB_WindowVert3.Text = "T&hree Vertical Tabs"
        '
        'tb_Arrange_SortTables
        '
        Me.tb_Arrange_SortTables.Image = Global.CodeBase.My.Resources.Resources.aft16_Sort_A_to_Z
        Me.tb_Arrange_SortTables.Name = "tb_Arrange_SortTables"
        Me.tb_Arrange_SortTables.Text = "&Sort Table By..."
        Me.tb_Arrange_SortTables.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_RotateIconRight
        '
        Me.tb_Arrange_RotateIconRight.Image = Global.CodeBase.My.Resources.Resources.aft16_RotateIconsRight
        Me.tb_Arrange_RotateIconRight.Name = "tb_Arrange_RotateIconRight"
        Me.tb_Arrange_RotateIconRight.Text = "Rotate Icons &Right"
        Me.tb_Arrange_RotateIconRight.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_RotateIconLeft
        '
        Me.tb_Arrange_RotateIconLeft.Image = Global.CodeBase.My.Resources.Resources.aft16_RotateIconsLeft
        Me.tb_Arrange_RotateIconLeft.Name = "tb_Arrange_RotateIconLeft"
        Me.tb_Arrange_RotateIconLeft.Text = "Rotate Icons &Left"
        Me.tb_Arrange_RotateIconLeft.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_RotateSelectionRight
        '
        Me.tb_Arrange_RotateSelectionRight.Image = Global.CodeBase.My.Resources.Resources.aft16_RotateSelectionRight
        Me.tb_Arrange_RotateSelectionRight.Name = "tb_Arrange_RotateSelectionRight"
        Me.tb_Arrange_RotateSelectionRight.Text = "Rotate Selection Ri&ght"
        Me.tb_Arrange_RotateSelectionRight.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_RotateSelectionLeft
        '
        Me.tb_Arrange_RotateSelectionLeft.Image = Global.CodeBase.My.Resources.Resources.aft16_RotateSelectionLeft
        Me.tb_Arrange_RotateSelectionLeft.Name = "tb_Arrange_RotateSelectionLeft"
        Me.tb_Arrange_RotateSelectionLeft.Text = "Rotate Selection Le&ft"
        Me.tb_Arrange_RotateSelectionLeft.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH_left
        '
        Me.TB_ARRANGE_ALIGN_BOTH_left.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_BOTH_left
        Me.TB_ARRANGE_ALIGN_BOTH_left.Name = "TB_ARRANGE_ALIGN_BOTH_left"
        Me.TB_ARRANGE_ALIGN_BOTH_left.Text = "&Lefts"
        Me.TB_ARRANGE_ALIGN_BOTH_left.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH_Center
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Center.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_BOTH_Center
        Me.TB_ARRANGE_ALIGN_BOTH_Center.Name = "TB_ARRANGE_ALIGN_BOTH_Center"
        Me.TB_ARRANGE_ALIGN_BOTH_Center.Text = "&Centers"
        Me.TB_ARRANGE_ALIGN_BOTH_Center.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH_right
        '
        Me.TB_ARRANGE_ALIGN_BOTH_right.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_BOTH_right
        Me.TB_ARRANGE_ALIGN_BOTH_right.Name = "TB_ARRANGE_ALIGN_BOTH_right"
        Me.TB_ARRANGE_ALIGN_BOTH_right.Text = "&Rights"
        Me.TB_ARRANGE_ALIGN_BOTH_right.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH_Top
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Top.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_BOTH_Top
        Me.TB_ARRANGE_ALIGN_BOTH_Top.Name = "TB_ARRANGE_ALIGN_BOTH_Top"
        Me.TB_ARRANGE_ALIGN_BOTH_Top.Text = "&Tops"
        Me.TB_ARRANGE_ALIGN_BOTH_Top.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH_Middle
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Middle.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_BOTH_Middle
        Me.TB_ARRANGE_ALIGN_BOTH_Middle.Name = "TB_ARRANGE_ALIGN_BOTH_Middle"
        Me.TB_ARRANGE_ALIGN_BOTH_Middle.Text = "&Middles"
        Me.TB_ARRANGE_ALIGN_BOTH_Middle.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH_Bottom
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_BOTH_Bottom
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom.Name = "TB_ARRANGE_ALIGN_BOTH_Bottom"
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom.Text = "&Bottoms"
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Left
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_JUNCTIONS_Left
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Left"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left.Text = "&Lefts"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Center
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_JUNCTIONS_Center
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Center"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center.Text = "&Centers"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Right
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_JUNCTIONS_Right
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Right"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right.Text = "&Rights"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Top
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_JUNCTIONS_Top
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Top"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top.Text = "&Tops"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Middle
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_JUNCTIONS_Middle
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Middle"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.Text = "&Middles"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Bottom
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_JUNCTIONS_Bottom
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Bottom"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.Text = "&Bottoms"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES_Left
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Left.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_PIPES_Left
        Me.TB_ARRANGE_ALIGN_PIPES_Left.Name = "TB_ARRANGE_ALIGN_PIPES_Left"
        Me.TB_ARRANGE_ALIGN_PIPES_Left.Text = "&Lefts"
        Me.TB_ARRANGE_ALIGN_PIPES_Left.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES_Center
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Center.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_PIPES_Center
        Me.TB_ARRANGE_ALIGN_PIPES_Center.Name = "TB_ARRANGE_ALIGN_PIPES_Center"
        Me.TB_ARRANGE_ALIGN_PIPES_Center.Text = "&Centers"
        Me.TB_ARRANGE_ALIGN_PIPES_Center.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES_Right
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Right.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_PIPES_Right
        Me.TB_ARRANGE_ALIGN_PIPES_Right.Name = "TB_ARRANGE_ALIGN_PIPES_Right"
        Me.TB_ARRANGE_ALIGN_PIPES_Right.Text = "&Rights"
        Me.TB_ARRANGE_ALIGN_PIPES_Right.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES_Top
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Top.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_PIPES_Top
        Me.TB_ARRANGE_ALIGN_PIPES_Top.Name = "TB_ARRANGE_ALIGN_PIPES_Top"
        Me.TB_ARRANGE_ALIGN_PIPES_Top.Text = "&Tops"
        Me.TB_ARRANGE_ALIGN_PIPES_Top.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES_Middle
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Middle.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_PIPES_Middle
        Me.TB_ARRANGE_ALIGN_PIPES_Middle.Name = "TB_ARRANGE_ALIGN_PIPES_Middle"
        Me.TB_ARRANGE_ALIGN_PIPES_Middle.Text = "&Middles"
        Me.TB_ARRANGE_ALIGN_PIPES_Middle.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES_Bottom
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_ALIGN_PIPES_Bottom
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom.Name = "TB_ARRANGE_ALIGN_PIPES_Bottom"
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom.Text = "&Bottoms"
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_NUDGE_UP
        '
        Me.TB_ARRANGE_NUDGE_UP.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_NUDGE_UP
        Me.TB_ARRANGE_NUDGE_UP.Name = "TB_ARRANGE_NUDGE_UP"
        Me.TB_ARRANGE_NUDGE_UP.Text = "Nudge &Up"
        Me.TB_ARRANGE_NUDGE_UP.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_NUDGE_DOWN
        '
        Me.TB_ARRANGE_NUDGE_DOWN.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_NUDGE_DOWN
        Me.TB_ARRANGE_NUDGE_DOWN.Name = "TB_ARRANGE_NUDGE_DOWN"
        Me.TB_ARRANGE_NUDGE_DOWN.Text = "Nudge &Down"
        Me.TB_ARRANGE_NUDGE_DOWN.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_NUDGE_LEFT
        '
        Me.TB_ARRANGE_NUDGE_LEFT.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_NUDGE_LEFT
        Me.TB_ARRANGE_NUDGE_LEFT.Name = "TB_ARRANGE_NUDGE_LEFT"
        Me.TB_ARRANGE_NUDGE_LEFT.Text = "Nudge &Left"
        Me.TB_ARRANGE_NUDGE_LEFT.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_NUDGE_RIGHT
        '
        Me.TB_ARRANGE_NUDGE_RIGHT.Image = Global.CodeBase.My.Resources.Resources.ti_TB_ARRANGE_NUDGE_RIGHT
        Me.TB_ARRANGE_NUDGE_RIGHT.Name = "TB_ARRANGE_NUDGE_RIGHT"
        Me.TB_ARRANGE_NUDGE_RIGHT.Text = "Nudge &Right"
        Me.TB_ARRANGE_NUDGE_RIGHT.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_SnaptoGrid
        '
        Me.tb_Arrange_SnaptoGrid.Image = Global.CodeBase.My.Resources.Resources.aft16_Objects_Align_To_Grid
        Me.tb_Arrange_SnaptoGrid.Name = "tb_Arrange_SnaptoGrid"
        Me.tb_Arrange_SnaptoGrid.Text = "Snap &to Grid"
        Me.tb_Arrange_SnaptoGrid.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_Orthogonal
        '
        Me.tb_Arrange_Orthogonal.Image = Global.CodeBase.My.Resources.Resources.ti_tb_Arrange_Orthogonal
        Me.tb_Arrange_Orthogonal.Name = "tb_Arrange_Orthogonal"
        Me.tb_Arrange_Orthogonal.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.tb_Arrange_Orthogonal.Text = "&Orthogonal"
        Me.tb_Arrange_Orthogonal.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_lock
        '
        Me.tb_Arrange_lock.Image = Global.CodeBase.My.Resources.Resources.ti_tb_Arrange_lock
        Me.tb_Arrange_lock.Name = "tb_Arrange_lock"
        Me.tb_Arrange_lock.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.tb_Arrange_lock.Text = "Loc&k Object"
        Me.tb_Arrange_lock.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_ReverseDirection
        '
        Me.tb_Arrange_ReverseDirection.Image = Global.CodeBase.My.Resources.Resources.aft16_reverse
        Me.tb_Arrange_ReverseDirection.Name = "tb_Arrange_ReverseDirection"
        Me.tb_Arrange_ReverseDirection.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.tb_Arrange_ReverseDirection.Text = "Reverse &Direction"
        Me.tb_Arrange_ReverseDirection.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_WindowReset
        '
        Me.TB_WindowReset.Image = Global.CodeBase.My.Resources.Resources.aft16_Window_Generic
        Me.TB_WindowReset.Name = "TB_WindowReset"
        Me.TB_WindowReset.Text = "&Reset Panes"
        '
        'ToggleDockScenarioTab
        '
        Me.ToggleDockScenarioTab.Image = Global.CodeBase.My.Resources.Resources.application_side_tree
        Me.ToggleDockScenarioTab.Name = "ToggleDockScenarioTab"
        Me.ToggleDockScenarioTab.Text = "Dock Scenario Tab Left/Riight"
        '
        'tb_Arrange_ShowGrid
        '
        Me.tb_Arrange_ShowGrid.Image = Global.CodeBase.My.Resources.Resources.aft16_Data_Bar_Grid
        Me.tb_Arrange_ShowGrid.Name = "tb_Arrange_ShowGrid"
        Me.tb_Arrange_ShowGrid.Text = "Show Gr&id"
        Me.tb_Arrange_ShowGrid.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_ScaleFlipWorkspace
        '
        Me.tb_Arrange_ScaleFlipWorkspace.Image = Global.CodeBase.My.Resources.Resources.aft16_flip
        Me.tb_Arrange_ScaleFlipWorkspace.Name = "tb_Arrange_ScaleFlipWorkspace"
        Me.tb_Arrange_ScaleFlipWorkspace.Text = "S&cale/Flip Workspace..."
        Me.tb_Arrange_ScaleFlipWorkspace.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_ResetLabels
        '
        Me.tb_Arrange_ResetLabels.Image = Global.CodeBase.My.Resources.Resources.aft16_Control_Button_Reset
        Me.tb_Arrange_ResetLabels.Name = "tb_Arrange_ResetLabels"
        Me.tb_Arrange_ResetLabels.Text = "Reset La&bel Locations..."
        Me.tb_Arrange_ResetLabels.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_WindowHorz2
        '
        Me.tb_WindowHorz2.Image = Global.CodeBase.My.Resources.Resources.aft16_Window_Tile_Horizontal
        Me.tb_WindowHorz2.Name = "tb_WindowHorz2"
        Me.tb_WindowHorz2.Text = "Two &Horizontal Tabs"
        '
        'tb_windowTile4
        '
        Me.tb_windowTile4.Image = Global.CodeBase.My.Resources.Resources.aft16_Window_Tile4
        Me.tb_windowTile4.Name = "tb_windowTile4"
        Me.tb_windowTile4.Text = "Tile Four Tabs"
        '
        'ts_Arrange
        '
        Me.ts_Arrange.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Arrange_PrimaryWindowslink, Me.tb_Arrange_SortTableslink, Me.tb_Arrange_RotateIconRightlink, Me.tb_Arrange_RotateIconLeftlink, Me.tb_Arrange_RotateSelectionRightlink, Me.tb_Arrange_RotateSelectionLeftlink, Me.tb_Arrange_Alignlink, Me.tb_Arrange_SnaptoGridlink, Me.tb_Arrange_ShowGridlink, Me.tb_Arrange_Orthogonallink, Me.tb_Arrange_OrthogonalizeSelectedlink, Me.tb_Arrange_FlipVertexlink, Me.tb_Arrange_ScaleFlipWorkspacelink, Me.tb_Arrange_SetLocationsToParentlink, Me.tb_Arrange_ResetLabelslink, Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVElink, Me.tb_Arrange_locklink, Me.tb_Arrange_ReverseDirectionlink})
        Me.ts_Arrange.HideNonRecentLinks = False
        Me.ts_Arrange.Name = "ts_Arrange"
        Me.ts_Arrange.ShowToolTips = True
        Me.ts_Arrange.Text = "A&rrange"
        Me.ts_Arrange.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_PrimaryWindowslink
        '
        Me.tb_Arrange_PrimaryWindowslink.Command = Me.ts_sm_Arrange_Primary_Windows
        Me.tb_Arrange_PrimaryWindowslink.OwnerDraw = True
        '
        'ts_sm_Arrange_Primary_Windows
        '
        Me.ts_sm_Arrange_Primary_Windows.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_WindowResetlink, Me.TB_WindowVert2Link, Me.tb_WindowHorz2Link, Me.tb_WindowTile4Link})
        Me.ts_sm_Arrange_Primary_Windows.HideNonRecentLinks = False
        Me.ts_sm_Arrange_Primary_Windows.Name = "ts_sm_Arrange_Primary_Windows"
        Me.ts_sm_Arrange_Primary_Windows.Text = "Primary &Windows"
        Me.ts_sm_Arrange_Primary_Windows.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_WindowResetlink
        '
        Me.TB_WindowResetlink.Command = Me.TB_WindowReset
        '
        'TB_WindowVert2Link
        '
        Me.TB_WindowVert2Link.Command = Me.TB_WindowVert2
        Me.TB_WindowVert2Link.Delimiter = True
        Me.TB_WindowVert2Link.SortOrder = 1
        '
        'tb_WindowHorz2Link
        '
        Me.tb_WindowHorz2Link.Command = Me.tb_WindowHorz2
        Me.tb_WindowHorz2Link.SortOrder = 2
        Me.tb_WindowHorz2Link.Text = "Two &Horizontal Panes"
        '
        'tb_WindowTile4Link
        '
        Me.tb_WindowTile4Link.Command = Me.tb_windowTile4
        Me.tb_WindowTile4Link.SortOrder = 3
        Me.tb_WindowTile4Link.Text = "Tile Four Panes"
        '
        'tb_Arrange_SortTableslink
        '
        Me.tb_Arrange_SortTableslink.Command = Me.tb_Arrange_SortTables
        Me.tb_Arrange_SortTableslink.Delimiter = True
        Me.tb_Arrange_SortTableslink.SortOrder = 1
        '
        'tb_Arrange_RotateIconRightlink
        '
        Me.tb_Arrange_RotateIconRightlink.Command = Me.tb_Arrange_RotateIconRight
        Me.tb_Arrange_RotateIconRightlink.Delimiter = True
        Me.tb_Arrange_RotateIconRightlink.SortOrder = 2
        '
        'tb_Arrange_RotateIconLeftlink
        '
        Me.tb_Arrange_RotateIconLeftlink.Command = Me.tb_Arrange_RotateIconLeft
        Me.tb_Arrange_RotateIconLeftlink.SortOrder = 3
        '
        'tb_Arrange_RotateSelectionRightlink
        '
        Me.tb_Arrange_RotateSelectionRightlink.Command = Me.tb_Arrange_RotateSelectionRight
        Me.tb_Arrange_RotateSelectionRightlink.SortOrder = 4
        '
        'tb_Arrange_RotateSelectionLeftlink
        '
        Me.tb_Arrange_RotateSelectionLeftlink.Command = Me.tb_Arrange_RotateSelectionLeft
        Me.tb_Arrange_RotateSelectionLeftlink.SortOrder = 5
        '
        'tb_Arrange_Alignlink
        '
        Me.tb_Arrange_Alignlink.Command = Me.ts_sm_Arrange_Objects
        Me.tb_Arrange_Alignlink.SortOrder = 6
        '
        'ts_sm_Arrange_Objects
        '
        Me.ts_sm_Arrange_Objects.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_ARRANGE_ALIGN_BOTHlink, Me.TB_ARRANGE_ALIGN_JUNCTIONSlink, Me.TB_ARRANGE_ALIGN_PIPESlink})
        Me.ts_sm_Arrange_Objects.HideNonRecentLinks = False
        Me.ts_sm_Arrange_Objects.Name = "ts_sm_Arrange_Objects"
        Me.ts_sm_Arrange_Objects.Text = "&Align"
        Me.ts_sm_Arrange_Objects.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTHlink
        '
        Me.TB_ARRANGE_ALIGN_BOTHlink.Command = Me.ts_Arrange_Align_Both
        '
        'ts_Arrange_Align_Both
        '
        Me.ts_Arrange_Align_Both.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_ARRANGE_ALIGN_BOTH_leftlink, Me.TB_ARRANGE_ALIGN_BOTH_Centerlink, Me.TB_ARRANGE_ALIGN_BOTH_rightlink, Me.TB_ARRANGE_ALIGN_BOTH_Toplink, Me.TB_ARRANGE_ALIGN_BOTH_Middlelink, Me.TB_ARRANGE_ALIGN_BOTH_Bottomlink})
        Me.ts_Arrange_Align_Both.HideNonRecentLinks = False
        Me.ts_Arrange_Align_Both.Name = "ts_Arrange_Align_Both"
        Me.ts_Arrange_Align_Both.Text = "Pipes &and Junctions"
        Me.ts_Arrange_Align_Both.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH_leftlink
        '
        Me.TB_ARRANGE_ALIGN_BOTH_leftlink.Command = Me.TB_ARRANGE_ALIGN_BOTH_left
        '
        'TB_ARRANGE_ALIGN_BOTH_Centerlink
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Centerlink.Command = Me.TB_ARRANGE_ALIGN_BOTH_Center
        '
        'TB_ARRANGE_ALIGN_BOTH_rightlink
        '
        Me.TB_ARRANGE_ALIGN_BOTH_rightlink.Command = Me.TB_ARRANGE_ALIGN_BOTH_right
        '
        'TB_ARRANGE_ALIGN_BOTH_Toplink
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Toplink.Command = Me.TB_ARRANGE_ALIGN_BOTH_Top
        Me.TB_ARRANGE_ALIGN_BOTH_Toplink.Delimiter = True
        '
        'TB_ARRANGE_ALIGN_BOTH_Middlelink
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Middlelink.Command = Me.TB_ARRANGE_ALIGN_BOTH_Middle
        '
        'TB_ARRANGE_ALIGN_BOTH_Bottomlink
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Bottomlink.Command = Me.TB_ARRANGE_ALIGN_BOTH_Bottom
        '
        'TB_ARRANGE_ALIGN_JUNCTIONSlink
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONSlink.Command = Me.ts_Arrange_Align_Junctions
        '
        'ts_Arrange_Align_Junctions
        '
        Me.ts_Arrange_Align_Junctions.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_ARRANGE_ALIGN_JUNCTIONS_Leftlink, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Centerlink, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Rightlink, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Toplink, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middlelink, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottomlink})
        Me.ts_Arrange_Align_Junctions.HideNonRecentLinks = False
        Me.ts_Arrange_Align_Junctions.Name = "ts_Arrange_Align_Junctions"
        Me.ts_Arrange_Align_Junctions.Text = "&Junctions"
        Me.ts_Arrange_Align_Junctions.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Leftlink
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Leftlink.Command = Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Centerlink
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Centerlink.Command = Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Rightlink
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Rightlink.Command = Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Toplink
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Toplink.Command = Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Toplink.Delimiter = True
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Middlelink
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middlelink.Command = Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Bottomlink
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottomlink.Command = Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom
        '
        'TB_ARRANGE_ALIGN_PIPESlink
        '
        Me.TB_ARRANGE_ALIGN_PIPESlink.Command = Me.ts_Arrange_Align_Pipes
        '
        'ts_Arrange_Align_Pipes
        '
        Me.ts_Arrange_Align_Pipes.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.TB_ARRANGE_ALIGN_PIPES_Leftlink, Me.TB_ARRANGE_ALIGN_PIPES_Centerlink, Me.TB_ARRANGE_ALIGN_PIPES_Rightlink, Me.TB_ARRANGE_ALIGN_PIPES_Toplink, Me.TB_ARRANGE_ALIGN_PIPES_Middlelink, Me.TB_ARRANGE_ALIGN_PIPES_Bottomlink})
        Me.ts_Arrange_Align_Pipes.HideNonRecentLinks = False
        Me.ts_Arrange_Align_Pipes.Name = "ts_Arrange_Align_Pipes"
        Me.ts_Arrange_Align_Pipes.Text = "&Pipes"
        Me.ts_Arrange_Align_Pipes.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES_Leftlink
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Leftlink.Command = Me.TB_ARRANGE_ALIGN_PIPES_Left
        '
        'TB_ARRANGE_ALIGN_PIPES_Centerlink
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Centerlink.Command = Me.TB_ARRANGE_ALIGN_PIPES_Center
        '
        'TB_ARRANGE_ALIGN_PIPES_Rightlink
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Rightlink.Command = Me.TB_ARRANGE_ALIGN_PIPES_Right
        '
        'TB_ARRANGE_ALIGN_PIPES_Toplink
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Toplink.Command = Me.TB_ARRANGE_ALIGN_PIPES_Top
        Me.TB_ARRANGE_ALIGN_PIPES_Toplink.Delimiter = True
        '
        'TB_ARRANGE_ALIGN_PIPES_Middlelink
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Middlelink.Command = Me.TB_ARRANGE_ALIGN_PIPES_Middle
        '
        'TB_ARRANGE_ALIGN_PIPES_Bottomlink
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Bottomlink.Command = Me.TB_ARRANGE_ALIGN_PIPES_Bottom
        '
        'tb_Arrange_SnaptoGridlink
        '
        Me.tb_Arrange_SnaptoGridlink.Command = Me.tb_Arrange_SnaptoGrid
        Me.tb_Arrange_SnaptoGridlink.Delimiter = True
        Me.tb_Arrange_SnaptoGridlink.SortOrder = 7
        '
        'tb_Arrange_ShowGridlink
        '
        Me.tb_Arrange_ShowGridlink.Command = Me.tb_Arrange_ShowGrid
        Me.tb_Arrange_ShowGridlink.SortOrder = 8
        '
        'tb_Arrange_Orthogonallink
        '
        Me.tb_Arrange_Orthogonallink.Command = Me.tb_Arrange_Orthogonal
        Me.tb_Arrange_Orthogonallink.SortOrder = 9
        '
        'tb_Arrange_OrthogonalizeSelectedlink
        '
        Me.tb_Arrange_OrthogonalizeSelectedlink.Command = Me.tb_Arrange_OrthogonalizeSelected
        Me.tb_Arrange_OrthogonalizeSelectedlink.Delimiter = True
        Me.tb_Arrange_OrthogonalizeSelectedlink.SortOrder = 10
        '
        'tb_Arrange_OrthogonalizeSelected
        '
        Me.tb_Arrange_OrthogonalizeSelected.Name = "tb_Arrange_OrthogonalizeSelected"
        Me.tb_Arrange_OrthogonalizeSelected.Text = "Make Selected Pipes and Jcts Orthogonal"
        Me.tb_Arrange_OrthogonalizeSelected.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_FlipVertexlink
        '
        Me.tb_Arrange_FlipVertexlink.Command = Me.tb_Arrange_FlipVertex
        Me.tb_Arrange_FlipVertexlink.SortOrder = 11
        '
        'tb_Arrange_FlipVertex
        '
        Me.tb_Arrange_FlipVertex.Name = "tb_Arrange_FlipVertex"
        Me.tb_Arrange_FlipVertex.Shortcut = System.Windows.Forms.Shortcut.F11
        Me.tb_Arrange_FlipVertex.Text = "Flip &Vertex"
        Me.tb_Arrange_FlipVertex.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_ScaleFlipWorkspacelink
        '
        Me.tb_Arrange_ScaleFlipWorkspacelink.Command = Me.tb_Arrange_ScaleFlipWorkspace
        Me.tb_Arrange_ScaleFlipWorkspacelink.Delimiter = True
        Me.tb_Arrange_ScaleFlipWorkspacelink.SortOrder = 12
        '
        'tb_Arrange_SetLocationsToParentlink
        '
        Me.tb_Arrange_SetLocationsToParentlink.Command = Me.tb_Arrange_SetLocationsToParent
        Me.tb_Arrange_SetLocationsToParentlink.SortOrder = 13
        '
        'tb_Arrange_SetLocationsToParent
        '
        Me.tb_Arrange_SetLocationsToParent.Name = "tb_Arrange_SetLocationsToParent"
        Me.tb_Arrange_SetLocationsToParent.Text = "&Set Pipe and Junction Locations to Parent..."
        Me.tb_Arrange_SetLocationsToParent.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_ResetLabelslink
        '
        Me.tb_Arrange_ResetLabelslink.Command = Me.tb_Arrange_ResetLabels
        Me.tb_Arrange_ResetLabelslink.SortOrder = 14
        '
        'TB_ARRANGE_SEGMENTPIPE_ADDREMOVElink
        '
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVElink.Command = Me.ts_sm_Arrange_Segments
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVElink.Delimiter = True
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVElink.SortOrder = 15
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVElink.Text = "Pipe &Segments"
        '
        'tb_Arrange_locklink
        '
        Me.tb_Arrange_locklink.Command = Me.tb_Arrange_lock
        Me.tb_Arrange_locklink.SortOrder = 16
        '
        'tb_Arrange_ReverseDirectionlink
        '
        Me.tb_Arrange_ReverseDirectionlink.Command = Me.tb_Arrange_ReverseDirection
        Me.tb_Arrange_ReverseDirectionlink.SortOrder = 17
        '
        'TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT
        '
        Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Name = "TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT"
        Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Text = "Save Window &Positions On Exit"
        Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_PrimaryWindows
        '
        Me.tb_Arrange_PrimaryWindows.Name = "tb_Arrange_PrimaryWindows"
        Me.tb_Arrange_PrimaryWindows.Text = "Primary &Windows"
        Me.tb_Arrange_PrimaryWindows.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_Align
        '
        Me.tb_Arrange_Align.Name = "tb_Arrange_Align"
        Me.tb_Arrange_Align.Text = "&Align"
        Me.tb_Arrange_Align.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Arrange_Nudge
        '
        Me.tb_Arrange_Nudge.Name = "tb_Arrange_Nudge"
        Me.tb_Arrange_Nudge.Text = "&Nudge"
        Me.tb_Arrange_Nudge.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_SEGMENTPIPE_ADDREMOVE
        '
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Name = "TB_ARRANGE_SEGMENTPIPE_ADDREMOVE"
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Text = "Pipe S&egments"
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_BOTH
        '
        Me.TB_ARRANGE_ALIGN_BOTH.Name = "TB_ARRANGE_ALIGN_BOTH"
        Me.TB_ARRANGE_ALIGN_BOTH.Text = "Pipes &and Junctions"
        Me.TB_ARRANGE_ALIGN_BOTH.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS.Name = "TB_ARRANGE_ALIGN_JUNCTIONS"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS.Text = "&Junctions"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'TB_ARRANGE_ALIGN_PIPES
        '
        Me.TB_ARRANGE_ALIGN_PIPES.Name = "TB_ARRANGE_ALIGN_PIPES"
        Me.TB_ARRANGE_ALIGN_PIPES.Text = "&Pipes"
        Me.TB_ARRANGE_ALIGN_PIPES.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'ts_sm_User_Guides
        '
        Me.ts_sm_User_Guides.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Help_UserGuides_Standardlink, Me.tb_Help_UserGuides_Moduleslink, Me.tb_Help_UserGuides_SlurryModuleslink})
        Me.ts_sm_User_Guides.HideNonRecentLinks = False
        Me.ts_sm_User_Guides.Name = "ts_sm_User_Guides"
        Me.ts_sm_User_Guides.Text = "&User Guides (PDF Format)"
        Me.ts_sm_User_Guides.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_UserGuides_Standardlink
        '
        Me.tb_Help_UserGuides_Standardlink.Command = Me.tb_Help_UserGuides_Standard
        Me.tb_Help_UserGuides_Standardlink.Text = "&Standard"
        '
        'tb_Help_UserGuides_Standard
        '
        Me.tb_Help_UserGuides_Standard.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Help_UserGuides_Standard_Englishlink, Me.tb_Help_UserGuides_Standard_SIlink})
        Me.tb_Help_UserGuides_Standard.HideNonRecentLinks = False
        Me.tb_Help_UserGuides_Standard.Name = "tb_Help_UserGuides_Standard"
        Me.tb_Help_UserGuides_Standard.Text = "&Standard"
        Me.tb_Help_UserGuides_Standard.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_UserGuides_Standard_Englishlink
        '
        Me.tb_Help_UserGuides_Standard_Englishlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_Standard_Englishlink.Command = Me.tb_Help_UserGuides_Standard_English
        Me.tb_Help_UserGuides_Standard_Englishlink.Text = "&English Units..."
        '
        'tb_Help_UserGuides_Standard_English
        '
        Me.tb_Help_UserGuides_Standard_English.Name = "tb_Help_UserGuides_Standard_English"
        Me.tb_Help_UserGuides_Standard_English.Text = "&English Units..."
        '
        'tb_Help_UserGuides_Standard_SIlink
        '
        Me.tb_Help_UserGuides_Standard_SIlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_Standard_SIlink.Command = Me.tb_Help_UserGuides_Standard_SI
        Me.tb_Help_UserGuides_Standard_SIlink.SortOrder = 1
        Me.tb_Help_UserGuides_Standard_SIlink.Text = "&SI Units..."
        '
        'tb_Help_UserGuides_Standard_SI
        '
        Me.tb_Help_UserGuides_Standard_SI.Name = "tb_Help_UserGuides_Standard_SI"
        Me.tb_Help_UserGuides_Standard_SI.Text = "New Command"
        '
        'tb_Help_UserGuides_Moduleslink
        '
        Me.tb_Help_UserGuides_Moduleslink.Command = Me.tb_Help_UserGuides_Modules
        Me.tb_Help_UserGuides_Moduleslink.SortOrder = 1
        Me.tb_Help_UserGuides_Moduleslink.Text = "&Modules"
        '
        'tb_Help_UserGuides_Modules
        '
        Me.tb_Help_UserGuides_Modules.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Help_UserGuides_Modules_Englishlink, Me.tb_Help_UserGuides_Modules_SIlink})
        Me.tb_Help_UserGuides_Modules.HideNonRecentLinks = False
        Me.tb_Help_UserGuides_Modules.Name = "tb_Help_UserGuides_Modules"
        Me.tb_Help_UserGuides_Modules.Text = "&Modules"
        Me.tb_Help_UserGuides_Modules.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_UserGuides_Modules_Englishlink
        '
        Me.tb_Help_UserGuides_Modules_Englishlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_Modules_Englishlink.Command = Me.tb_Help_UserGuides_Modules_English
        Me.tb_Help_UserGuides_Modules_Englishlink.Text = "&English Units..."
        '
        'tb_Help_UserGuides_Modules_English
        '
        Me.tb_Help_UserGuides_Modules_English.Name = "tb_Help_UserGuides_Modules_English"
        Me.tb_Help_UserGuides_Modules_English.Text = "&English Units..."
        '
        'tb_Help_UserGuides_Modules_SIlink
        '
        Me.tb_Help_UserGuides_Modules_SIlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_Modules_SIlink.Command = Me.tb_Help_UserGuides_Modules_SI
        Me.tb_Help_UserGuides_Modules_SIlink.SortOrder = 1
        Me.tb_Help_UserGuides_Modules_SIlink.Text = "&SI Units..."
        '
        'tb_Help_UserGuides_Modules_SI
        '
        Me.tb_Help_UserGuides_Modules_SI.Name = "tb_Help_UserGuides_Modules_SI"
        Me.tb_Help_UserGuides_Modules_SI.Text = "New Command"
        '
        'tb_Help_UserGuides_SlurryModuleslink
        '
        Me.tb_Help_UserGuides_SlurryModuleslink.Command = Me.tb_Help_UserGuides_SlurryModules
        Me.tb_Help_UserGuides_SlurryModuleslink.SortOrder = 2
        Me.tb_Help_UserGuides_SlurryModuleslink.Text = "S&lurry Modules"
        '
        'tb_Help_UserGuides_SlurryModules
        '
        Me.tb_Help_UserGuides_SlurryModules.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Help_UserGuides_SlurryModules_Englishlink, Me.tb_Help_UserGuides_SlurryModules_SIlink})
        Me.tb_Help_UserGuides_SlurryModules.HideNonRecentLinks = False
        Me.tb_Help_UserGuides_SlurryModules.Name = "tb_Help_UserGuides_SlurryModules"
        Me.tb_Help_UserGuides_SlurryModules.Text = "S&lurry Modules"
        Me.tb_Help_UserGuides_SlurryModules.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_UserGuides_SlurryModules_Englishlink
        '
        Me.tb_Help_UserGuides_SlurryModules_Englishlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_SlurryModules_Englishlink.Command = Me.tb_Help_UserGuides_SlurryModules_English
        Me.tb_Help_UserGuides_SlurryModules_Englishlink.Text = "&English Units..."
        '
        'tb_Help_UserGuides_SlurryModules_English
        '
        Me.tb_Help_UserGuides_SlurryModules_English.Name = "tb_Help_UserGuides_SlurryModules_English"
        Me.tb_Help_UserGuides_SlurryModules_English.Text = "&English Units..."
        '
        'tb_Help_UserGuides_SlurryModules_SIlink
        '
        Me.tb_Help_UserGuides_SlurryModules_SIlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_SlurryModules_SIlink.Command = Me.tb_Help_UserGuides_SlurryModules_SI
        Me.tb_Help_UserGuides_SlurryModules_SIlink.SortOrder = 1
        Me.tb_Help_UserGuides_SlurryModules_SIlink.Text = "&SI Units..."
        '
        'tb_Help_UserGuides_SlurryModules_SI
        '
        Me.tb_Help_UserGuides_SlurryModules_SI.Name = "tb_Help_UserGuides_SlurryModules_SI"
        Me.tb_Help_UserGuides_SlurryModules_SI.Text = "New Command"
        '
        'ts_sm_Examples
        '
        Me.ts_sm_Examples.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Help_Examples_Englishlink, Me.tb_Help_Examples_SIlink})
        Me.ts_sm_Examples.HideNonRecentLinks = False
        Me.ts_sm_Examples.Name = "ts_sm_Examples"
        Me.ts_sm_Examples.ShowToolTips = True
        Me.ts_sm_Examples.Text = "Show E&xamples"
        Me.ts_sm_Examples.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_Examples_Englishlink
        '
        Me.tb_Help_Examples_Englishlink.Command = Me.tb_Help_Examples_English
        '
        'tb_Help_Examples_English
        '
        Me.tb_Help_Examples_English.Name = "tb_Help_Examples_English"
        Me.tb_Help_Examples_English.Text = "&English Units..."
        Me.tb_Help_Examples_English.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_Examples_SIlink
        '
        Me.tb_Help_Examples_SIlink.Command = Me.tb_Help_Examples_SI
        '
        'tb_Help_Examples_SI
        '
        Me.tb_Help_Examples_SI.Name = "tb_Help_Examples_SI"
        Me.tb_Help_Examples_SI.Text = "&Metric Units..."
        Me.tb_Help_Examples_SI.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_UserGuides_Quick_Start
        '
        Me.tb_Help_UserGuides_Quick_Start.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Help_UserGuides_Quick_Start_Englishlink, Me.tb_Help_UserGuides_Quick_Start_SIlink})
        Me.tb_Help_UserGuides_Quick_Start.HideNonRecentLinks = False
        Me.tb_Help_UserGuides_Quick_Start.Name = "tb_Help_UserGuides_Quick_Start"
        Me.tb_Help_UserGuides_Quick_Start.ShowToolTips = True
        Me.tb_Help_UserGuides_Quick_Start.Text = "&Quick Start Guide"
        Me.tb_Help_UserGuides_Quick_Start.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tb_Help_UserGuides_Quick_Start_Englishlink
        '
        Me.tb_Help_UserGuides_Quick_Start_Englishlink.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tb_Help_UserGuides_Quick_Start_Englishlink.Command = Me.tb_Help_UserGuides_Quick_Start_English
        Me.tb_Help_UserGuides_Quick_Start_Englishlink.Text = "&English Units..."
        '
        'tb_Help_UserGuides_Quick_Start_English
        '
        Me.tb_Help_UserGuides_Quick_Start_English.Name = "tb_Help_UserGuides_Quick_Start_English"

    End Sub

End Class
