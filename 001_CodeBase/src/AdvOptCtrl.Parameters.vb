' Moves optimizer control settings between OptimizationData and the advanced-option controls in
' both directions. LoadAdvOptParameters chooses from the current optimization method which
' parameter groups apply (gradient, gradient discrete, continuous penalty, genetic algorithm). It
' disables the controls of the other groups, then fills the controls and stamps each one's Tag
' with its DOTCtrlData or GACtrlData index. TransferAdvOptParameters parses the control text back
' into the same entries, guarded by the same four Load flags. It must therefore run after
' LoadAdvOptParameters has set those flags for the current method. The remaining handlers keep the
' generation-count options consistent and show a parameter description chosen by index.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class AdvOptCtrl
    Inherits System.Windows.Forms.Form

#Region "Form Functions"
    ''' <summary>
    ''' Sets the four Load flags and the enabled state of controls from OptimizationData.Method (and
    ''' the optimize level for gradient methods), then copies stored values into every group whose
    ''' flag is still set.
    ''' </summary>
    Private Sub LoadAdvOptParameters()
        'Form is loaded user changes for that method. Adjust form accordingly

        LoadGA = True : LoadGradient = True
        ' All groups start enabled and each method case clears the ones it does not use. A method
        ' not listed in the Select therefore loads every group.
        LoadGradientDiscrete = True
        LoadContinuousPenalty = True

        'Disable individual tabs if necessary based on current optimization method for both form and advanced option form
        Select Case OptimizationData.Method
            ' For gradient methods, the controls inside _FRM_TabFolder_1 are disabled and LoadGA
            ' is cleared. GA values are then neither shown here nor written back by
            ' TransferAdvOptParameters.
            Case OptMethodEnum.MinimumDeviation, OptMethodEnum.FeasibleDirections, OptMethodEnum.SequentialLinear, OptMethodEnum.SequentialQuadratic 'Gradient methods
                TAB_Specs.SelectedTab = TAB_GradientMethodControl
                Call EnableControlsInContainer(Me, _FRM_TabFolder_1, False, False, True)
                LoadGA = False
                ' At discrete level, SequentialQuadratic keeps the continuous penalty values live
                ' but disables only the two discrete controls. Every other gradient method
                ' disables the whole FRM_Discrete frame and drops both the discrete and the
                ' penalty groups.
                If OptimizationData.OptimizeLevel = OptLevelEnum.optlevelDiscrete Then
                    If OptimizationData.Method = OptMethodEnum.SequentialQuadratic Then
                        'Discrete branch and bound keep gradient discrete disabled but keep continuous penalty enabled
                        LoadGradientDiscrete = False : LoadContinuousPenalty = True
                        LBL_MaxBranchAndBoundDesignVars.Enabled = False
                        Call EnableTextBox(TXT_MaxBranchAndBoundDesignVars, False, False, False)
                        LBL_DiscretesAroundPenalty.Enabled = False
                        CMB_DiscretesAroundPenalty.Enabled = False
                    Else
                        Call EnableControlsInContainer(Me, FRM_Discrete, False, False, True)
                        LoadGradientDiscrete = False : LoadContinuousPenalty = False
                    End If
                End If

            Case OptMethodEnum.GeneticAlgorithm
                TAB_Specs.SelectedTab = TAB_GeneticAlgorithmControl
                Call EnableControlsInContainer(Me, _FRM_TabFolder_0, False, False, True)
                LoadGradient = False : LoadContinuousPenalty = False
                LBL_GANumDiscreteAboveOptimum.Enabled = False
                CMB_GANumDiscreteAboveOptimum.Enabled = False
            ' These discrete methods keep both the gradient and GA groups loaded and lose only the
            ' discrete and penalty groups, so no tab folder is disabled.
            Case OptMethodEnum.ConsecutiveDiscrete, OptMethodEnum.RealDiscrete, OptMethodEnum.StochasticDiscrete 'Gradient Discrete Methods
                TAB_Specs.SelectedTab = TAB_GeneticAlgorithmControl
                Call EnableControlsInContainer(Me, FRM_Discrete, False, False, True)
                LoadGradientDiscrete = False : LoadContinuousPenalty = False
            ' Same treatment as SequentialQuadratic at discrete level: the penalty multipliers
            ' stay editable while the discrete controls are disabled and not transferred.
            Case OptMethodEnum.DiscreteBranchAndBound
                TAB_Specs.SelectedTab = TAB_GeneticAlgorithmControl
                LoadGradientDiscrete = False : LoadContinuousPenalty = True
                LBL_MaxBranchAndBoundDesignVars.Enabled = False
                Call EnableTextBox(TXT_MaxBranchAndBoundDesignVars, False, False, False)
                LBL_DiscretesAroundPenalty.Enabled = False
                CMB_DiscretesAroundPenalty.Enabled = False
        End Select

        Dim i As Integer, Success As Boolean

        ' The two constraint tolerances are loaded for every method. Each Tag holds the
        ' DOTCtrlData index so the control can be tied back to its parameter entry.
        TXT_ActiveConstraintTol.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCT).ParamVal
        TXT_ActiveConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCT
        TXT_ViolatedConstraintTol.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCTMIN).ParamVal
        TXT_ViolatedConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCTMIN

        If LoadGradient Then
            With CMB_GradientMethod
                .BindStart()
                ' Adds exactly two choices, with values -1 and 0, labelled by
                ' GetDerivativeMethodText.
                For i = -1 To 0
                    .AFTListAdd(GetDerivativeMethodText(i, False), i)
                Next i
                .BindEnd()
                If NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIGRAD).ParamVal, True) = 0 Then
                    .SelectedIndex = .AFTListGetIndex(0)
                Else
                    .SelectedIndex = .AFTListGetIndex(-1)
                End If
                CMB_GradientMethod.Tag = DOTCtrlEnum.DOTCtrlIGRAD
            End With

            TXT_RelativeFiniteDifference.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCH).ParamVal
            TXT_RelativeFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCH
            TXT_AbsoluteFiniteDifference.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCHM).ParamVal
            TXT_AbsoluteFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCHM
            TXT_RelativeObjConvergence.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDELOBJ).ParamVal
            TXT_RelativeObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDELOBJ
            TXT_AbsoluteObjConvergence.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDABOBJ).ParamVal
            TXT_AbsoluteObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDABOBJ
            ' Iteration counts are rounded to whole numbers with NearLong before display. The
            ' real-valued settings around them are shown unrounded.
            TXT_MaxIterations.Text = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITMAX).ParamVal, True)
            TXT_MaxIterations.Tag = DOTCtrlEnum.DOTCtrlITMAX
            TXT_ConsecutiveIterations.Text = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMOP).ParamVal, True)
            TXT_ConsecutiveIterations.Tag = DOTCtrlEnum.DOTCtrlITRMOP
            TXT_MaxSubIterations.Text = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlJTMAX).ParamVal, True)
            TXT_MaxSubIterations.Tag = DOTCtrlEnum.DOTCtrlJTMAX
            TXT_ConsecutiveSubIterations.Text = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMST).ParamVal, True)
            TXT_ConsecutiveSubIterations.Tag = DOTCtrlEnum.DOTCtrlITRMST
            TXT_ObjScaledValue.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue).ParamVal
            TXT_ObjScaledValue.Tag = DOTCtrlEnum.DOTCtrlObjScaleValue
            TXT_ConstraintScaleFactor.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintScaleFactor).ParamVal
            TXT_ConstraintScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintScaleFactor
            TXT_ConstraintTolScaleFactor.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor).ParamVal
            TXT_ConstraintTolScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor
        End If

        If LoadGradientDiscrete Then
            ' Fills the combo with the numbers 1 to 6 in steps of 1. The stored NDSCRT value is
            ' then rounded and matched against that list text to pick the item.
            Call FillComboNumbers(CMB_DiscretesAroundPenalty, 1, 6, 1, "", True)
            TXT_MaxBranchAndBoundDesignVars.Text = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBBPENALTY).ParamVal, True)
            TXT_MaxBranchAndBoundDesignVars.Tag = DOTCtrlEnum.DOTCtrlBBPENALTY
            Success = Change_ComboBox_ListIndex(CMB_DiscretesAroundPenalty, CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlNDSCRT).ParamVal, True)), False, False, False)
            CMB_DiscretesAroundPenalty.Tag = DOTCtrlEnum.DOTCtrlNDSCRT
        End If

        If LoadContinuousPenalty Then
            TXT_InitialPenaltyMultiplier.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPENALT).ParamVal
            TXT_InitialPenaltyMultiplier.Tag = DOTCtrlEnum.DOTCtrlPENALT
            TXT_PenaltyParameterMultiplier.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPMULT).ParamVal
            TXT_PenaltyParameterMultiplier.Tag = DOTCtrlEnum.DOTCtrlPMULT
        End If

        ' LoadGA and LoadGradient are both true only for the discrete gradient methods, branch and
        ' bound, and unlisted methods. Only those cases fill the discrete-above-optimum combo.
        If LoadGA Then
            If LoadGradient Then
                Call FillComboNumbers(CMB_GANumDiscreteAboveOptimum, 1, 6, 1, "", True)
                Success = Change_ComboBox_ListIndex(CMB_GANumDiscreteAboveOptimum, CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNDISC).ParamVal, True)), False, False, False)
                CMB_GANumDiscreteAboveOptimum.Tag = GACtrlEnum.GACtrlNDISC
            End If
            ' Population mode precedence: a positive NPOPAUTO wins over NPOP. For example,
            ' NPOPAUTO = 0 and NPOP = 50 checks the second option and shows 50. If both are 0 or
            ' less, the third option is checked and neither box is filled.
            If OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal > 0 Then
                OPT_GAPopulation0.Checked = True
                TXT_GAPopulationMultiplier.Text = NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal, True)
            ElseIf OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOP).ParamVal > 0 Then
                OPT_GAPopulation1.Checked = True
                TXT_GAPopulation.Text = NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOP).ParamVal, True)
            Else
                OPT_GAPopulation2.Checked = True
            End If

            ' Tags are set whichever population option was chosen, so either box can still be
            ' mapped to its entry when the user switches option.
            TXT_GAPopulationMultiplier.Tag = GACtrlEnum.GACtrlNPOPAUTO
            TXT_GAPopulation.Tag = GACtrlEnum.GACtrlNPOP
            ' NGCNVG takes precedence over NGEN. If neither is positive, the
            ' consecutive-generations option is checked with a default of 10. This matches the
            ' default the radio handler supplies for an empty box.
            If OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGCNVG).ParamVal > 0 Then
                OPT_GAGenerations0.Checked = True
                TXT_GenerationsConsecutive.Text = NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGCNVG).ParamVal, True)
            ElseIf OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGEN).ParamVal > 0 Then
                OPT_GAGenerations1.Checked = True
                TXT_Generations.Text = NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGEN).ParamVal, True)
            Else
                OPT_GAGenerations0.Checked = True
                TXT_GenerationsConsecutive.Text = "10"
            End If

            TXT_GenerationsConsecutive.Tag = GACtrlEnum.GACtrlNGCNVG
            TXT_Generations.Tag = GACtrlEnum.GACtrlNGEN
            ' The seed is rounded to an integer. The crossover, mutation, penalty and bonus
            ' factors that follow are shown as stored.
            TXT_GARandomNumberSeed.Text = NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNRSEED).ParamVal, True)
            TXT_GARandomNumberSeed.Tag = GACtrlEnum.GACtrlNRSEED

            TXT_GACrossoverRate.Text = OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPC).ParamVal
            TXT_GACrossoverRate.Tag = GACtrlEnum.GACtrlFPC
            TXT_GAMutationRate.Text = OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPM).ParamVal
            TXT_GAMutationRate.Tag = GACtrlEnum.GACtrlFPM
            TXT_GAPenaltyFactor.Text = OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPENALTY).ParamVal
            TXT_GAPenaltyFactor.Tag = GACtrlEnum.GACtrlFPENALTY
            TXT_GABonusFactor.Text = OptimizationData.GACtrlData(GACtrlEnum.GACtrlFBONUS).ParamVal
            TXT_GABonusFactor.Tag = GACtrlEnum.GACtrlFBONUS
        End If

        ' The print level applies only to gradient methods. Otherwise both controls are disabled,
        ' and the transfer forces IPRINT to 0.
        If LoadGradient = False Then
            CHK_IPRINT.Enabled = False
            CMB_IPRINT.Enabled = False
        Else
            'have option to change IPRINT
            Call FillComboNumbers(CMB_IPRINT, 0, 7, 1, "Level", True)
            ' The combo was filled from 0 to 7, so its index equals the level: a stored 3 selects
            ' index 3. A level of 0 or less leaves the checkbox and combo untouched.
            If OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal > 0 Then
                CHK_IPRINT.Checked = True
                CMB_IPRINT.SelectedIndex = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal, True)
            End If
            CHK_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
            CMB_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
        End If
        ' Index 0 (tab separated) is the default whenever debug output is off.
        With CMB_DebugSeparator
            .BindStart()
            .AFTListAdd("Tab Separated", FileSeparatorEnum.TabSeparated)
            .AFTListAdd("Comma Separated", FileSeparatorEnum.CommaSeparated)
            .BindEnd()
            .SelectedIndex = 0
        End With
        If OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal > 0 Then
            CHK_TextDebug.Checked = True
            CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(NearInteger(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal, True) - 1)
        Else
            CHK_TextDebug.Checked = False
        End If
        CHK_TextDebug.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
        CMB_DebugSeparator.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
    End Sub
#End Region
#Region "Form Events"
    ''' <summary>
    ''' Shared handler for both generation-count options. Only one of the two text boxes is enabled
    ''' and filled at a time, and the other is blanked. TransferAdvOptParameters reads the box that
    ''' matches the checked option.
    ''' </summary>
    Private Sub OPT_GAGenerations0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_GAGenerations1.CheckedChanged, OPT_GAGenerations0.CheckedChanged
        Dim KnowWhichObjectToUse_Renamed As String
        LBL_Description.Text = ""
        Dim eventSender1 As System.Windows.Forms.RadioButton = CType(eventSender, System.Windows.Forms.RadioButton)

        ' Switching options raises CheckedChanged on both buttons. The one becoming unchecked
        ' returns here, so the work runs once.
        If eventSender1.Checked = False Then Exit Sub

        KnowWhichObjectToUse_Renamed = eventSender1.Name

        If KnowWhichObjectToUse_Renamed = OPT_GAGenerations0.Name Then
            Call EnableTextBox(TXT_GenerationsConsecutive, True, False, False)
            Call EnableTextBox(TXT_Generations, False, False, False)
            TXT_Generations.Text = ""
            With TXT_GenerationsConsecutive
                ' An emptied box gets a default of 10 consecutive generations, the same fallback
                ' LoadAdvOptParameters uses.
                If Len(.Text) = 0 Then .Text = CStr(10)
                ' Focus and selection are skipped while LoadFlag is set, so setting Checked during
                ' loading does not move focus.
                If LoadFlag = False Then
                    If .Visible And .Enabled Then
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End If
                End If
            End With
        ElseIf KnowWhichObjectToUse_Renamed = OPT_GAGenerations1.Name Then
            Call EnableTextBox(TXT_GenerationsConsecutive, False, False, False)
            Call EnableTextBox(TXT_Generations, True, False, False)
            TXT_GenerationsConsecutive.Text = ""
            With TXT_Generations
                ' An emptied box gets a default of 100 total generations.
                If Len(.Text) = 0 Then .Text = CStr(100)
                If LoadFlag = False Then
                    If .Visible And .Enabled Then
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                        .Focus()
                    End If
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Builds the description label for a parameter. Tag1 is a DOTCtrlData index when TagType is 0
    ''' and a GACtrlData index when TagType is 1. The text comes from the entry's own ParamIndex and
    ''' ParamType, not from Tag1 directly. A Tag1 of 0 or less, or any other TagType, leaves just
    ''' the "Description: " prefix.
    ''' </summary>
    Private Sub UpdateDescription(ByVal Tag1 As Integer, ByVal TagType As Integer)
        Dim Index As Integer, ParamType As Integer
        Dim Description As String = "Description: "

        If Tag1 <= 0 Then
        ElseIf TagType = 0 Then
            Index = OptimizationData.DOTCtrlData(Tag1).ParamIndex
            ParamType = OptimizationData.DOTCtrlData(Tag1).ParamType
            Description = Description & DOTCtrlDescription(Index, ParamType, False)
        ElseIf TagType = 1 Then
            Index = OptimizationData.GACtrlData(Tag1).ParamIndex
            ParamType = OptimizationData.GACtrlData(Tag1).ParamType
            Description = Description & GACtrlDescription(Index, ParamType)
        End If

        LBL_Description.Text = Description
    End Sub
#End Region
#Region "Form Control Functions"
    ''' <summary>
    ''' Reverses LoadAdvOptParameters. It parses each control's text back into its entry, but only
    ''' for groups whose Load flag is still set, so disabled groups keep their previous stored
    ''' values.
    ''' </summary>
    Private Sub TransferAdvOptParameters()

        ' The tolerances are written unconditionally, matching their unconditional load.
        With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCT)
            .ParamVal = CDouble(TXT_ActiveConstraintTol.Text, False, False)
        End With
        With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCTMIN)
            .ParamVal = CDouble(TXT_ViolatedConstraintTol.Text, False, False)
        End With
        If LoadGradient Then
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCH)
                .ParamVal = CDouble(TXT_RelativeFiniteDifference.Text, False, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCHM)
                .ParamVal = CDouble(TXT_AbsoluteFiniteDifference.Text, False, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDELOBJ)
                .ParamVal = CDouble(TXT_RelativeObjConvergence.Text, False, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDABOBJ)
                .ParamVal = CDouble(TXT_AbsoluteObjConvergence.Text, False, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITMAX)
                .ParamVal = CLong(TXT_MaxIterations.Text, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMOP)
                .ParamVal = CLong(TXT_ConsecutiveIterations.Text, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlJTMAX)
                .ParamVal = CLong(TXT_MaxSubIterations.Text, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMST)
                .ParamVal = CLong(TXT_ConsecutiveSubIterations.Text, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue)
                .ParamVal = CDouble(TXT_ObjScaledValue.Text, False, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintScaleFactor)
                .ParamVal = CDouble(TXT_ConstraintScaleFactor.Text, False, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor)
                .ParamVal = CDouble(TXT_ConstraintTolScaleFactor.Text, False, False)
            End With
            ' Stores the selected item value (-1 or 0) directly as the gradient setting.
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIGRAD).ParamVal = CMB_GradientMethod.SelectedValue
        End If
        If LoadGradientDiscrete Then
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBBPENALTY)
                .ParamVal = CLong(TXT_MaxBranchAndBoundDesignVars.Text, False)
            End With

            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlNDSCRT)
                ' Takes the number from the combo's text rather than its selected value. The list
                ' items are the numbers 1 to 6 as text.
                .ParamVal = CLong(CMB_DiscretesAroundPenalty.Text, False)
            End With
        End If

        If LoadContinuousPenalty Then
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPENALT)
                .ParamVal = CDouble(TXT_InitialPenaltyMultiplier.Text, False, False)
            End With
            With OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPMULT)
                .ParamVal = CDouble(TXT_PenaltyParameterMultiplier.Text, False, False)
            End With
        End If
        If LoadGA Then
            If LoadGradient Then
                With OptimizationData.GACtrlData(GACtrlEnum.GACtrlNDISC)
                    .ParamVal = CLong(CMB_GANumDiscreteAboveOptimum.Text, False)
                End With
            End If
            ' GetOption returns which option in the frame is checked. Option 0 writes only
            ' NPOPAUTO and leaves NPOP as it was, which is harmless because loading gives a
            ' positive NPOPAUTO precedence. Option 1 zeroes NPOPAUTO so NPOP takes effect on the
            ' next load.
            Select Case GetOption(FRM_Population, -1)
                Case 2
                    OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal = 0 'Not used
                    OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOP).ParamVal = 0 'Not used
                Case 0
                    With OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO)
                        .ParamVal = CLong(TXT_GAPopulationMultiplier.Text, False)
                    End With
                Case 1
                    OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal = 0 'Not used
                    With OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOP)
                        .ParamVal = CLong(TXT_GAPopulation.Text, False)
                    End With
            End Select

            ' The consecutive mode also writes a large fixed NGEN. The total mode zeroes NGCNVG so
            ' that, on reload, the NGEN branch is chosen instead of the consecutive one.
            Select Case GetOption(FRM_Generations, -1)
                Case 0
                    With OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGCNVG)
                        .ParamVal = CLong(TXT_GenerationsConsecutive.Text, False)
                    End With
                    OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGEN).ParamVal = "100000" 'Not used
                Case 1
                    OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGCNVG).ParamVal = 0 'Not used
                    With OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGEN)
                        .ParamVal = CLong(TXT_Generations.Text, False)
                    End With
            End Select

            With OptimizationData.GACtrlData(GACtrlEnum.GACtrlNRSEED)
                .ParamVal = CLong(TXT_GARandomNumberSeed.Text, False)
            End With
            With OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPC)
                .ParamVal = CDouble(TXT_GACrossoverRate.Text, False, False)
            End With
            With OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPM)
                .ParamVal = CDouble(TXT_GAMutationRate.Text, False, False)
            End With
            With OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPENALTY)
                .ParamVal = CDouble(TXT_GAPenaltyFactor.Text, False, False)
            End With
            With OptimizationData.GACtrlData(GACtrlEnum.GACtrlFBONUS)
                .ParamVal = CDouble(TXT_GABonusFactor.Text, False, False)
            End With
        End If
        ' IPRINT is 0 when gradient settings are not in use or the checkbox is cleared. Otherwise
        ' the combo index is the level itself, because its list starts at 0.
        If LoadGradient = False Then
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = 0
        Else
            If CHK_IPRINT.Checked Then
                OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = CMB_IPRINT.SelectedIndex
            Else
                OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = 0
            End If
        End If
        ' Encodes the separator as its item value plus one, so that 0 stays reserved for "debug
        ' off". LoadAdvOptParameters subtracts the one back out.
        If CHK_TextDebug.Checked Then
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal = CMB_DebugSeparator.SelectedValue + 1
        Else
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal = 0
        End If
    End Sub
#End Region
End Class
