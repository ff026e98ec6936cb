Option Strict Off
Option Explicit On
Imports C1.Win.C1Command
Imports VB = Microsoft.VisualBasic

Partial Public Class AdvOptCtrl
    Inherits System.Windows.Forms.Form
    Private Function DataOK() As Boolean
        Dim ErrorFound As Boolean
        ErrorFound = False
        DataOK = True
84040:  With Me
84080:      If LoadGA Then
84100:          CheckParameterMagnitude(.TXT_GAPopulation, OptimizationData.GACtrlData(.TXT_GAPopulation.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84120:          CheckParameterMagnitude(.TXT_Generations, OptimizationData.GACtrlData(.TXT_Generations.Tag).ParamName, 0, magnitudeValueTypeEnum.Exclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84140:          CheckParameterMagnitude(.TXT_GARandomNumberSeed, OptimizationData.GACtrlData(.TXT_GARandomNumberSeed.Tag).ParamName, 0, magnitudeValueTypeEnum.Exclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84160:          CheckParameterMagnitude(.TXT_GACrossoverRate, OptimizationData.GACtrlData(.TXT_GACrossoverRate.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84180:          CheckParameterMagnitude(.TXT_GAMutationRate, OptimizationData.GACtrlData(.TXT_GAMutationRate.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84200:          CheckParameterMagnitude(.TXT_GAPenaltyFactor, OptimizationData.GACtrlData(.TXT_GAPenaltyFactor.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84220:          CheckParameterMagnitude(.TXT_GABonusFactor, OptimizationData.GACtrlData(.TXT_GABonusFactor.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84240:          CheckParameterMagnitude(.TXT_GenerationsConsecutive, OptimizationData.GACtrlData(.TXT_GenerationsConsecutive.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84260:          CheckParameterMagnitude(.TXT_GAPopulationMultiplier, OptimizationData.GACtrlData(.TXT_GAPopulationMultiplier.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84280:      End If
84300:      If ErrorFound Then
84320:          DataOK = False
84340:      ElseIf LoadGradient Then
84360:          CheckParameterMagnitude(.TXT_MaxIterations, OptimizationData.DOTCtrlData(.TXT_MaxIterations.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84380:          CheckParameterMagnitude(.TXT_ConsecutiveIterations, OptimizationData.DOTCtrlData(.TXT_ConsecutiveIterations.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84400:          CheckParameterMagnitude(.TXT_MaxSubIterations, OptimizationData.DOTCtrlData(.TXT_MaxSubIterations.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84420:          CheckParameterMagnitude(.TXT_ConsecutiveSubIterations, OptimizationData.DOTCtrlData(.TXT_ConsecutiveSubIterations.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84440:          CheckParameterMagnitude(.TXT_AbsoluteObjConvergence, OptimizationData.DOTCtrlData(.TXT_AbsoluteObjConvergence.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84460:          CheckParameterMagnitude(.TXT_RelativeObjConvergence, OptimizationData.DOTCtrlData(.TXT_RelativeObjConvergence.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84480:          CheckParameterMagnitude(.TXT_RelativeFiniteDifference, OptimizationData.DOTCtrlData(.TXT_RelativeFiniteDifference.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84500:          CheckParameterMagnitude(.TXT_AbsoluteFiniteDifference, OptimizationData.DOTCtrlData(.TXT_AbsoluteFiniteDifference.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84520:          CheckParameterMagnitude(.TXT_ConstraintScaleFactor, OptimizationData.DOTCtrlData(.TXT_ConstraintScaleFactor.Tag).ParamName, 0, magnitudeValueTypeEnum.Exclusive, 1, magnitudeValueTypeEnum.Inclusive, ErrorFound, False)
84540:          CheckParameterMagnitude(.TXT_ConstraintTolScaleFactor, OptimizationData.DOTCtrlData(.TXT_ConstraintTolScaleFactor.Tag).ParamName, 0, magnitudeValueTypeEnum.Exclusive, 1, magnitudeValueTypeEnum.Inclusive, ErrorFound, False)
84600:      End If
84620:      If ErrorFound Then
84640:          DataOK = False
84660:      ElseIf LoadGradientDiscrete Then
84680:          CheckParameterMagnitude(.TXT_MaxBranchAndBoundDesignVars, OptimizationData.DOTCtrlData(.TXT_MaxBranchAndBoundDesignVars.Tag).ParamName, 0, magnitudeValueTypeEnum.Exclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84740:      End If
84760:      If ErrorFound Then
84780:          DataOK = False
84800:      ElseIf LoadContinuousPenalty Then
84820:          CheckParameterMagnitude(.TXT_InitialPenaltyMultiplier, OptimizationData.DOTCtrlData(.TXT_InitialPenaltyMultiplier.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84840:          CheckParameterMagnitude(.TXT_PenaltyParameterMultiplier, OptimizationData.DOTCtrlData(.TXT_PenaltyParameterMultiplier.Tag).ParamName, 0, magnitudeValueTypeEnum.Inclusive, 0, magnitudeValueTypeEnum.NoLimit, ErrorFound, False)
84900:      End If
84920:      If ErrorFound Then DataOK = False
84940:  End With
85000: End Function


    Private Sub AdvOptCtrl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
85140:      Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F1
85180:          Call btn_Help_Click(Nothing, Nothing)
85220:      End Select
85240: End Sub
    Private Sub btn_Defaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Defaults.Click
        '
        'DESCR:
        '     'Get back original Control values
        '  then overwrite them with defauklt values from GlobalData
        '-----------------------------------------------------------------------------
85300: Dim SaveInfo As OptimizationInfo

85360: SaveInfo = New OptimizationInfo
85380: SaveInfo = OptimizationData
85400: LoadOptControlDefaults(OptimizationData, True, False, False)
85420: LoadAdvOptParameters()
85440: OptimizationData = SaveInfo
85460: End Sub

    Private Sub CHK_IPRINT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_IPRINT.CheckedChanged
85540:  CMB_IPRINT.Enabled = CHK_IPRINT.Checked
85560:  If CHK_IPRINT.Checked And CMB_IPRINT.SelectedIndex = 0 Then
85580:   CMB_IPRINT.SelectedIndex = 6
85600:  End If
85620: End Sub


    Private Sub CHK_TextDebug_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_TextDebug.CheckedChanged
85700:  On Error Resume Next

85720:  CMB_DebugSeparator.Enabled = CHK_TextDebug.Checked
85740:  If CHK_TextDebug.Checked And CMB_DebugSeparator.SelectedIndex = -1 Then
85760:      CMB_DebugSeparator.SelectedIndex = 0
85780:  End If
85800: End Sub

    Private Sub AdvOptCtrl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
85860:  Cursor = Cursors.WaitCursor
85880:  LoadFlag = True
85900:  LoadAdvOptParameters()
85920:  TAB_Specs_SelectedIndexChanged(Nothing, Nothing)
85940:  LoadFlag = False
85960:  Cursor = Cursors.Default
85980: End Sub


    Private Sub TAB_Specs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TAB_Specs.SelectedIndexChanged

        If TAB_Specs.SelectedTab Is TAB_GradientMethodControl Then
16400:  _FRM_TabFolder_1.Enabled = False
16420:  _FRM_TabFolder_0.Enabled = True
        Else
        _FRM_TabFolder_0.Enabled = False
        _FRM_TabFolder_1.Enabled = True
        End If

    End Sub

    Private Sub btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Help.Click
86260:  Call Get_Help(2512)
86280: End Sub
    Private Sub BTN_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        '
        'DESCR:
        '   Checks for valid data and then transfers them to the OptimizationData structure
        '-----------------------------------------------------------------------------
86340:  If DataOK = False Then Exit Sub
        '
        ' Transfer to module control structure
        '
86360:  TransferAdvOptParameters()
86380:  Me.DialogResult = System.Windows.Forms.DialogResult.OK
86400:  Me.Close()
86420: End Sub

    Private Sub btn_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Cancel.Click
86480:  Cancelled = True
86500:  Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
86520:  Me.Close()
86540: End Sub

    Private Sub CHK_IPRINT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_DiscretesAroundPenalty.Enter, TXT_PenaltyParameterMultiplier.Enter, TXT_InitialPenaltyMultiplier.Enter, _
                               TXT_MaxBranchAndBoundDesignVars.Enter, TXT_ConstraintScaleFactor.Enter, TXT_ConstraintTolScaleFactor.Enter, TXT_ObjScaledValue.Enter, TXT_MaxSubIterations.Enter, TXT_ConsecutiveSubIterations.Enter, TXT_ConsecutiveIterations.Enter, TXT_MaxIterations.Enter, _
                               TXT_AbsoluteObjConvergence.Enter, TXT_RelativeObjConvergence.Enter, TXT_AbsoluteFiniteDifference.Enter, TXT_RelativeFiniteDifference.Enter, TXT_Generations.Enter, TXT_GenerationsConsecutive.Enter, _
                               TXT_GABonusFactor.Enter, TXT_GAPenaltyFactor.Enter, TXT_GAMutationRate.Enter, TXT_GACrossoverRate.Enter, TXT_GARandomNumberSeed.Enter, TXT_GAPopulation.Enter, CMB_GANumDiscreteAboveOptimum.Enter, _
                               TXT_GAPopulationMultiplier.Enter, TXT_ActiveConstraintTol.Enter, TXT_ViolatedConstraintTol.Enter, CMB_DebugSeparator.Enter, CHK_TextDebug.Enter, CHK_IPRINT.Enter
86900:  Dim ctl As System.Windows.Forms.Control

86920:  ctl = sender
        Select Case ctl.Name
            Case CHK_IPRINT.Name, CHK_TextDebug.Name, CMB_DebugSeparator.Name, CMB_DiscretesAroundPenalty.Name, TXT_AbsoluteFiniteDifference.Name, _
                 TXT_AbsoluteObjConvergence.Name, TXT_ActiveConstraintTol.Name, TXT_ConsecutiveIterations.Name, TXT_ConsecutiveSubIterations.Name, _
                 TXT_ConstraintScaleFactor.Name, TXT_ConstraintTolScaleFactor.Name, TXT_InitialPenaltyMultiplier.Name, TXT_MaxBranchAndBoundDesignVars.Name, _
                 TXT_MaxIterations.Name, TXT_MaxSubIterations.Name, TXT_ObjScaledValue.Name, TXT_PenaltyParameterMultiplier.Name, _
                 TXT_RelativeFiniteDifference.Name, TXT_RelativeObjConvergence.Name, TXT_ViolatedConstraintTol.Name
                Call UpdateDescription(CommonNumbers.CInteger(ctl.Tag, False), 0)
            Case CMB_GANumDiscreteAboveOptimum.Name, TXT_GABonusFactor.Name, TXT_GACrossoverRate.Name, TXT_GAMutationRate.Name, _
                 TXT_GAPenaltyFactor.Name, TXT_GAPopulation.Name, TXT_GAPopulationMultiplier.Name, TXT_GARandomNumberSeed.Name, _
                 TXT_Generations.Name, TXT_GenerationsConsecutive.Name
                Call UpdateDescription(CommonNumbers.CInteger(ctl.Tag, False), 1)
        End Select
86940: End Sub

    Private Sub CHK_IPRINT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
                                  CMB_DiscretesAroundPenalty.Leave, TXT_PenaltyParameterMultiplier.Leave, TXT_InitialPenaltyMultiplier.Leave, TXT_MaxBranchAndBoundDesignVars.Leave, _
                                  TXT_ConstraintScaleFactor.Leave, TXT_ConstraintTolScaleFactor.Leave, TXT_ObjScaledValue.Leave, TXT_MaxSubIterations.Leave, TXT_ConsecutiveSubIterations.Leave, TXT_ConsecutiveIterations.Leave, TXT_MaxIterations.Leave, _
                                  TXT_AbsoluteObjConvergence.Leave, TXT_RelativeObjConvergence.Leave, TXT_AbsoluteFiniteDifference.Leave, TXT_RelativeFiniteDifference.Leave, _
                                  TXT_Generations.Leave, TXT_GenerationsConsecutive.Leave, TXT_GABonusFactor.Leave, TXT_GAPenaltyFactor.Leave, TXT_GAMutationRate.Leave, _
                                  TXT_GACrossoverRate.Leave, TXT_GARandomNumberSeed.Leave, TXT_GAPopulation.Leave, CMB_GANumDiscreteAboveOptimum.Leave, TXT_GAPopulationMultiplier.Leave, _
                                  TXT_ActiveConstraintTol.Leave, TXT_ViolatedConstraintTol.Leave, CMB_DebugSeparator.Leave, CHK_TextDebug.Leave, CHK_IPRINT.Leave
87440: LBL_Description.Text = "Description:"
87460: End Sub

    Private Sub OPT_GAPopulation_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_GAPopulation0.CheckedChanged, OPT_GAPopulation1.CheckedChanged, OPT_GAPopulation2.CheckedChanged
        'DESCR:
        '   Control Genetic Algorithm Controls on Form
        '-----------------------------------------------------------------------------
88240:  Dim OPT As System.Windows.Forms.RadioButton

88260:  LBL_Description.Text = ""

88280:  OPT = eventSender
88300:  If OPT.Checked = False Then Exit Sub
        '
88320:  Select Case OPT.Name
            Case OPT_GAPopulation0.Name
                '
                ' reset default population size
                '
88340:          Call EnableTextBox(TXT_GAPopulationMultiplier, True, False, False)
88360:          Call EnableTextBox(TXT_GAPopulation, False, False, False)
88380:          TXT_GAPopulation.Text = ""
                '
88400:          With TXT_GAPopulationMultiplier
88420:              If Len(.Text) = 0 Then .Text = CStr(3)
88440:              If LoadFlag = False Then
88460:                  If .Visible And .Enabled Then
88480:                      .SelectionStart = 0
88500:                      .SelectionLength = Len(.Text)
88520:                      .Focus()
88540:                  End If
88560:              End If
88580:          End With
            Case OPT_GAPopulation1.Name
88582:          Call EnableTextBox(TXT_GAPopulationMultiplier, False, False, False)
88584:          Call EnableTextBox(TXT_GAPopulation, True, False, False)
88586:          TXT_GAPopulationMultiplier.Text = ""
                '
88588:          With TXT_GAPopulation
88590:              If Len(.Text) = 0 Then .Text = CStr(100)
88592:              If LoadFlag = False Then
88594:                  If .Visible And .Enabled Then
88596:                      .SelectionStart = 0
88598:                      .SelectionLength = Len(.Text)
88600:                      .Focus()
88602:                  End If
88604:              End If
88606:          End With
            Case Else
88608:          Call EnableTextBox(TXT_GAPopulationMultiplier, False, False, False)
88610:          Call EnableTextBox(TXT_GAPopulation, False, False, False)
88612:          TXT_GAPopulationMultiplier.Text = ""
88614:          TXT_GAPopulation.Text = ""
88620:  End Select

88640: End Sub

End Class
