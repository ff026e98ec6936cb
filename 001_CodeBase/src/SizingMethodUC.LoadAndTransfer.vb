' Moves optimization settings both ways between the shared OptimizationData structure and the
' controls of this sizing-method user control. Load_OptimizationData and LoadAdvOptParameters copy
' values into the controls and store each control's DOT or GA parameter index in its Tag.
' Transfer_OptimizationData and the change handlers write the user's choices back into
' OptimizationData. The shared LoadFlag is set while controls are filled from code, so handlers
' that test it skip writing back. The defaults button runs through all of these routines, keeping
' the current settings except the DOT and GA control arrays, which it replaces with defaults.
Partial Public Class SizingMethodUC
    Inherits UserControl

#Region "Load Information from Transfer and back into Optimization Info"
    ''' <summary>
    ''' Resets only the DOT and GA control arrays to defaults and keeps every other optimization and
    ''' cost setting as the user has it. It snapshots the current data, applies defaults into the
    ''' live structure, captures the result, and then restores the snapshot. When EXE_Mode is set, a
    ''' failing statement is skipped and the routine carries on.
    ''' </summary>
    Private Sub BTN_Default_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Default.Click

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        Dim OptData As New OptimizationInfo
        Dim CostData As New CostInfoType
        Dim DefaultData As New OptimizationInfo

        ' Each container is initialized before it receives a CopyMeFrom copy.
        OptData.Initialize()
        CostData.Initialize()
        DefaultData.Initialize()

        ' The transfer runs first so the snapshot taken next holds what the controls show now,
        ' including choices not yet stored.
        Transfer_OptimizationData()

        'Save original data
        OptData.CopyMeFrom(OptimizationData)
        ' Cost settings are copied as well, so anything the defaults step does to them is undone
        ' further down.
        CostData.CopyMeFrom(CostSettings)

        ' LoadFlag stays set while defaults are applied and the controls are refilled, so handlers
        ' that test it do not write control values back over the data.
        LoadFlag = True
        ' Defaults are written into the live OptimizationData, which is why it was copied first.
        LoadOptControlDefaults(OptimizationData, True, False, False)

        'save modified data
        Load_OptimizationData()
        ' Load_OptimizationData ran while OptimizationData held the defaulted values, so the
        ' top-level controls were refilled from those; DefaultData keeps that defaulted copy.
        DefaultData.CopyMeFrom(OptimizationData)
        LoadFlag = False

        'Now restore original data for not modified items
        OptimizationData.CopyMeFrom(OptData)
        ' Every field goes back to the snapshot; only the two control arrays are overwritten
        ' afterwards.
        CostSettings.CopyMeFrom(CostData)
        'reset the modified data items
        For i = 1 To DefaultData.NumDOTCtrlData
            ' The arrays are used from index 1 up to the count. For example, with NumDOTCtrlData
            ' of 20, slots 1 through 20 take their default values and every other field keeps the
            ' user's value.
            OptimizationData.DOTCtrlData(i) = DefaultData.DOTCtrlData(i)
        Next

        ' The GA parameters get the same element-by-element reset as the DOT parameters above.
        For i = 1 To DefaultData.NumGACtrlData
            OptimizationData.GACtrlData(i) = DefaultData.GACtrlData(i)
        Next

        'Set GA values
        'Set DOT values
        LoadAdvOptParameters()

    End Sub
    Private Sub BTN_SaveAsDefaults_Click_DEAD(sender As System.Object, e As System.EventArgs)
    End Sub
    Private Sub BTN_RecallDefault_Click_DEAD(sender As System.Object, e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Sets the module-level LoadGradient flag, which the IPRINT handler reads;
    ''' LoadAdvOptParameters resets that flag and works it out again itself.
    ''' </summary>
    Private Sub Load_OptimizationData()
        'loads the global optimization data into the gui.
        If EXE_Mode Then On Error Resume Next

        'this form is initialized in the resize routine (call initializeformatforresults)
        'control has to be passed byref
        Dim FRM_As_Control As Control = FRM_Optimize
        ' ClearOptions takes its Control argument ByRef, so the frame is passed through a Control
        ' variable and assigned back afterwards.
        ClearOptions(FRM_As_Control)
        FRM_Optimize = FRM_As_Control
        ' Stored level codes map to buttons as 0 none, 2 calculate costs, 4 continuous and 5
        ' discrete; any other code shows do-not-optimize. Transfer_OptimizationData reverses this
        ' by button position.
        Select Case OptimizationData.OptimizeLevel
            Case 0
                OPT_Optimize_DoNotOptimize.Checked = True
            Case 2
                OPT_Optimize_CalculateCosts.Checked = True
            Case 4
                OPT_Optimize_Continuous.Checked = True
            Case 5
                OPT_Optimize_Discrete.Checked = True
            Case Else
                OPT_Optimize_DoNotOptimize.Checked = True
        End Select

        'this form is initialized in the resize routine (call initializeformatforresults)
        FRM_As_Control = FRM_Parameters
        ClearOptions(FRM_As_Control)
        FRM_Parameters = FRM_As_Control
        ' Codes other than 0 and 1 leave both strategy buttons in whatever state ClearOptions left
        ' them.
        Select Case OptimizationData.GeneralStrategy
            Case 0
                OPT_Strategy_GradientBased.Checked = True
            Case 1
                OPT_Strategy_GeneticAlgorithm.Checked = True
        End Select
        ' Only the pure GA method turns off the gradient printing controls below.
        If OptimizationData.Method = OptimizationMethodEnum.GA_Pure Then
            LoadGradient = False
        Else
            LoadGradient = True
        End If

        ' Selects the list row whose stored value equals Method.
        LST_OptimizationMethod.SelectedIndex = LST_OptimizationMethod.AFTListGetIndex(OptimizationData.Method)

        'Load lowest count list: few integers are rounded above the optimum
        FillComboNumbers(CMB_GANumDiscreteAboveOptimum, 1, 6, 1, "", True)

        'other iterations when using branch and bound needed to eventually get to a feasible design
        FillComboNumbers(CMB_DiscretesAroundPenalty, 1, 6, 1, "", True)

        'output every xth iteration 
        FillComboNumbers(CMB_IPRINT, 0, 7, 1, "Level", True)

        With CMB_GradientMethod
            .BindStart()
            Dim i As Integer
            ' Adds two entries with values -1 and 0. LoadAdvOptParameters selects among them by
            ' these values.
            For i = -1 To 0
                .AFTListAdd(GetDerivativeMethodText(i, False), i)
            Next
            .BindEnd()
            ' Each Tag holds the parameter index that the advanced-optimization code uses to find
            ' the matching data slot.
            CMB_GradientMethod.Tag = DOTCtrlEnum.DOTCtrlIGRAD
        End With
        'load debug separator information (0 = comma 2 = tab)
        With CMB_DebugSeparator
            .BindStart()
            ' Entry values are separator enum members; the OPTDEBUG parameter stores the chosen
            ' value plus 1.
            .AFTListAdd("Tab Separated", ParamSeparatorTypeEnum.Tab)
            .AFTListAdd("Comma Separated", ParamSeparatorTypeEnum.Comma)
            .BindEnd()
        End With
        ' For pure GA the printing controls are disabled and IPRINT is not read here; the IPRINT
        ' handler forces it to 0 in that case.
        If Not LoadGradient Then
            CHK_IPRINT.Enabled = False
            CMB_IPRINT.Enabled = False
        Else
            If OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal > 0 Then
                CHK_IPRINT.Checked = True
                ' The combo index equals the print level because the IPRINT handler writes
                ' SelectedIndex back as the value. For example, a stored 3.0 rounds to 3 and
                ' selects index 3.
                CMB_IPRINT.SelectedIndex = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal, True)
                CHK_IPRINT.Enabled = True
                CMB_IPRINT.Enabled = True
            Else
                ' Zero means no printing. CHK_IPRINT's Enabled state is left as it was.
                CHK_IPRINT.Checked = False
                CMB_IPRINT.Enabled = False
            End If
            'save for adv optimization
            CHK_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
            CMB_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
        End If

        If OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal > 0 Then
            CHK_TextDebug.Checked = True
            CMB_DebugSeparator.Enabled = True
            ' Subtracting 1 undoes the plus 1 added when storing. For example, a stored 1 selects
            ' the entry whose value is 0.
            CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(NearInteger(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal, True) - 1)
        Else
            CHK_TextDebug.Checked = False
            CMB_DebugSeparator.Enabled = False
        End If
        'save for adv optimization
        CHK_TextDebug.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
        CMB_DebugSeparator.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG

    End Sub
    Private Sub Transfer_OptimizationData()
        'saves gui info back into the optimization information DataType
        Dim ItemValue As Integer
        'this form is initialized in the resize routine (call initializeformatforresults)
        ItemValue = GetOption(FRM_Optimize, -1)
        ' Button positions 0 to 3 become levels 0, 2, 4 and 5; for example, the discrete button at
        ' position 3 stores 5. Any other returned value leaves OptimizeLevel unchanged.
        Select Case ItemValue
            Case 0
                OptimizationData.OptimizeLevel = 0
            Case 1
                OptimizationData.OptimizeLevel = 2
            Case 2
                OptimizationData.OptimizeLevel = 4
            Case 3
                OptimizationData.OptimizeLevel = 5
        End Select

        ' The strategy button position is stored directly as the strategy code.
        OptimizationData.GeneralStrategy = GetOption(FRM_Parameters, -1)


        ' Method is overwritten only when a row is selected, so an empty selection keeps the
        ' previous method.
        If LST_OptimizationMethod.SelectedIndex >= 0 Then
            OptimizationData.Method = LST_OptimizationMethod.AFTListSelectedValue()
        End If

        Call XferOptCostInfo()

    End Sub
#End Region
    ''' <summary>
    ''' The Optimization group is a C1 Group that expands when clicked so it made sense to
    ''' split the view into two sections.  So, one visible panel has a truncated option group
    ''' with the common optimization parameters.  Then, when an item is selected with the smaller
    ''' Option group the advanced optimization parameters are shows.  But, worse case, the user
    ''' could just enlarge the screen to view all information.
    ''' </summary>
#Region "Advanced Optimization Control"
    ''' <summary>
    ''' LoadFlag covers the whole setup so handlers fired by filling controls from code do not write
    ''' back. The container is hidden during setup and shown at the end.
    ''' </summary>
    Private Sub SizingMethodUC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        LoadFlag = True

        'This is the minimize/maximize button.
        AddHandler FRM_AdvOptControl.Command.Click, AddressOf FRM_AdvOptControlCommand_Click
        'Set these parameters on top GUI

        FRM_ControlContainer.Visible = False

        'load the optimization data ?
        Load_OptimizationData()

        FRM_AdvOptControl.CollapsedImage = My.Resources.chevrondown
        FRM_AdvOptControl.ExpandedImage = My.Resources.chevronup
        ' The panel starts collapsed; ExpandAdvOptPanel returns early while it stays collapsed.
        FRM_AdvOptControl.IsExpanded = False
        FRM_AdvOptControl.HasHeader = True
        FRM_AdvOptControl.BorderColor = Color.Transparent
        FRM_AdvOptControl.BorderStyle = BorderStyle.None
        FRM_AdvOptControl.HeaderBar.VisualStyle = CType(12, C1.Win.C1Command.VisualStyle)
        FRM_AdvOptControl.ExpandedHeight = 588

        FRM_ControlContainer.Visible = True
        LoadFlag = False

    End Sub
    ''' <summary>
    ''' During a load, selection changes made by code neither change Method nor reload the advanced
    ''' parameters.
    ''' </summary>
    Private Sub LST_OptimizationMethod_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LST_OptimizationMethod.SelectedIndexChanged
        'Change Gui Based on items
        If Not LoadFlag Then
            With LST_OptimizationMethod
                If .SelectedIndex >= 0 Then
                    OptimizationData.Method = .AFTListSelectedValue
                End If
            End With
        End If

        If Not LoadFlag Then LoadAdvOptParameters()

    End Sub
    ''' <summary>
    ''' Reloads the advanced parameters and arranges the frames only when the panel is expanded and
    ''' no load is running.
    ''' </summary>
    Private Sub ExpandAdvOptPanel()

        If LoadFlag Then Exit Sub

        If FRM_AdvOptControl.IsExpanded = False Then
            Exit Sub
        End If

        'load advopt parameters; this table must match c1 treelist settings!!
        Call LoadAdvOptParameters()

        'Show gradient items
        If OPT_Strategy_GradientBased.Checked = True Then
            FRM_GradientMethodControl.Visible = True
            FRM_GeneticAlgorithmControl.Visible = False

            ' The remaining controls are stacked directly below whichever strategy frame is
            ' visible. If neither strategy button is checked, visibility and positions are left as
            ' they are.
            FRM_RemainingControls.Top = FRM_GradientMethodControl.Top + FRM_GradientMethodControl.Height
            FRM_RemainingControls.Visible = True

            'Show GA items
        ElseIf OPT_Strategy_GeneticAlgorithm.Checked = True Then
            FRM_GradientMethodControl.Visible = False
            FRM_GeneticAlgorithmControl.Visible = True
            FRM_RemainingControls.Top = FRM_GeneticAlgorithmControl.Top + FRM_GeneticAlgorithmControl.Height
            FRM_RemainingControls.Visible = True
        Else
            'Do Nothing
        End If


    End Sub
    ''' <summary>
    ''' The four load flags are reset to True on every call, and Method then clears the ones whose
    ''' sections should not be loaded. Constraint tolerances are always loaded, and the GA section
    ''' runs only while LoadGA stays True.
    ''' </summary>
    Private Sub LoadAdvOptParameters()
        Dim bool As Boolean

        LoadGA = True
        LoadGradient = True
        LoadGradientDiscrete = True
        LoadContinuousPenalty = True


        ' A method outside every case leaves all four flags True and all Enabled states unchanged.
        ' Methods 1 to 4 skip the GA section.
        Select Case OptimizationData.Method
            Case 1 To 4
                LoadGA = False
                ' Level 4 is the continuous option in the mapping used by Load_OptimizationData.
                ' The integer-vertices method enables the discrete frame, disables the
                ' branch-and-bound inputs and loads the penalty values; other methods do the
                ' reverse and load neither discrete nor penalty values. For other levels
                ' everything is enabled and all value flags stay True.
                If OptimizationData.OptimizeLevel = 4 Then
                    If OptimizationData.Method = OptimizationMethodEnum.DOTByIntegerVertices Then
                        FRM_Discrete.Enabled = True
                        LBL_MaxBranchAndBoundDesignVars.Enabled = False
                        TXT_MaxBranchAndBoundDesignVars.Enabled = False
                        LBL_DiscretesAroundPenalty.Enabled = False
                        CMB_DiscretesAroundPenalty.Enabled = False
                        LoadGradientDiscrete = False
                        LoadContinuousPenalty = True
                    Else
                        LBL_MaxBranchAndBoundDesignVars.Enabled = True
                        TXT_MaxBranchAndBoundDesignVars.Enabled = True
                        LBL_DiscretesAroundPenalty.Enabled = True
                        CMB_DiscretesAroundPenalty.Enabled = True
                        FRM_Discrete.Enabled = False
                        LoadGradientDiscrete = False
                        LoadContinuousPenalty = False
                    End If
                Else
                    LBL_MaxBranchAndBoundDesignVars.Enabled = True
                    TXT_MaxBranchAndBoundDesignVars.Enabled = True
                    LBL_DiscretesAroundPenalty.Enabled = True
                    CMB_DiscretesAroundPenalty.Enabled = True
                    FRM_Discrete.Enabled = True
                End If

            ' Pure GA skips the gradient and penalty sections and disables the count combo; the GA
            ' section still loads.
            Case OptimizationMethodEnum.GA_Pure
                LoadGradient = False
                LoadContinuousPenalty = False
                LBL_GANumDiscreteAboveOptimum.Enabled = False
                CMB_GANumDiscreteAboveOptimum.Enabled = False

            ' Covers every enum value from the first member to the second, inclusive.
            Case OptimizationMethodEnum.GA_Discrete_AND_DOTBB To OptimizationMethodEnum.GA_Discrete_AND_DOTGradient
                LoadGradientDiscrete = False
                LoadContinuousPenalty = False
                LBL_GANumDiscreteAboveOptimum.Enabled = True
                CMB_GANumDiscreteAboveOptimum.Enabled = True

            ' The hybrid continuous method loads penalty values but disables the branch-and-bound
            ' inputs.
            Case OptimizationMethodEnum.GA_Continuous_AND_DOTGradient
                LoadGradientDiscrete = False
                LoadContinuousPenalty = True
                LBL_MaxBranchAndBoundDesignVars.Enabled = False
                TXT_MaxBranchAndBoundDesignVars.Enabled = False
                LBL_DiscretesAroundPenalty.Enabled = False
                CMB_DiscretesAroundPenalty.Enabled = False
                LBL_GANumDiscreteAboveOptimum.Enabled = True
                CMB_GANumDiscreteAboveOptimum.Enabled = True

        End Select


        ' Constraint tolerances are shown for every method.
        TXT_ActiveConstraintTol.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCT).ParamVal
        TXT_ActiveConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCT

        TXT_ViolatedConstraintTol.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCTMIN).ParamVal
        TXT_ViolatedConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCTMIN

        If LoadGradient Then
            ' IGRAD is rounded first. For example, 0.0 selects the entry with value 0, while -1 or
            ' 2 selects the -1 entry.
            Select Case NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIGRAD).ParamVal, True)
                Case 0 'foward finite difference
                    CMB_GradientMethod.SelectedIndex = CMB_GradientMethod.AFTListGetIndex(0)
                Case Else 'user does not want to specify gradient type
                    CMB_GradientMethod.SelectedIndex = CMB_GradientMethod.AFTListGetIndex(-1)

            End Select
            CMB_GradientMethod.Tag = DOTCtrlEnum.DOTCtrlIGRAD
            TXT_RelativeFiniteDifference.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCH).ParamVal
            TXT_RelativeFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCH

            TXT_AbsoluteFiniteDifference.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCHM).ParamVal
            TXT_AbsoluteFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCHM

            TXT_RelativeObjConvergence.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDELOBJ).ParamVal
            TXT_RelativeObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDELOBJ

            TXT_AbsoluteObjConvergence.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDABOBJ).ParamVal
            TXT_AbsoluteObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDABOBJ

            ' Counts are shown as rounded integers; real-valued tolerances and scale factors are
            ' shown as stored.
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
            TXT_MaxBranchAndBoundDesignVars.Text = NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBBPENALTY).ParamVal, True)
            TXT_MaxBranchAndBoundDesignVars.Tag = DOTCtrlEnum.DOTCtrlBBPENALTY


            ' The combo entry is found by matching the text of the rounded value, such as "3".
            bool = Change_ComboBox_ListIndex(CMB_DiscretesAroundPenalty, CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlNDSCRT).ParamVal, True)), False, False, False)
            CMB_DiscretesAroundPenalty.Tag = DOTCtrlEnum.DOTCtrlNDSCRT
        End If

        If LoadContinuousPenalty Then
            TXT_InitialPenaltyMultiplier.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPENALT).ParamVal
            TXT_InitialPenaltyMultiplier.Tag = DOTCtrlEnum.DOTCtrlPENALT

            TXT_PenaltyParameterMultiplier.Text = OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPMULT).ParamVal
            TXT_PenaltyParameterMultiplier.Tag = DOTCtrlEnum.DOTCtrlPMULT
        End If

        ' Methods 1 to 4 stop here.
        If Not LoadGA Then
            Exit Sub
        End If

        'only change this if hybrid and gradient
        If LoadGradient Then
            ' Runs only for the hybrid methods, since pure GA set LoadGradient to False.
            bool = Change_ComboBox_ListIndex(CMB_GANumDiscreteAboveOptimum, CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNDISC).ParamVal, True)), False, False, False)
            CMB_GANumDiscreteAboveOptimum.Tag = GACtrlEnum.GACtrlNDISC
        End If

        ' An automatic multiplier takes precedence over a fixed size. When both values are zero or
        ' below, the third option is checked and neither box is filled.
        If OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal > 0 Then
            OPT_GAPopulation0.Checked = True
            TXT_GAPopulationMultiplier.Text = NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal, True)

        ElseIf (OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOP).ParamVal > 0) Then
            OPT_GAPopulation1.Checked = True
            TXT_GAPopulation.Text = NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOP).ParamVal, True)
        Else
            OPT_GAPopulation2.Checked = True
        End If
        TXT_GAPopulationMultiplier.Tag = GACtrlEnum.GACtrlNPOPAUTO
        TXT_GAPopulation.Tag = GACtrlEnum.GACtrlNPOP

        ' The same precedence applies to generations. With NGCNVG 10 and NGEN 100000, the
        ' consecutive option with 10 is shown. Checking OPT_GAGenerations0 raises its
        ' CheckedChanged handler, which writes NGCNVG and NGEN from the box text.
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

        ' The seed is rounded; the rates and factors are shown as stored.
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

    End Sub
#End Region

#Region "Advanced Optimization Option Changes"
    ''' <summary>
    ''' Stores the print level from the checkbox and combo. It does nothing while LoadFlag is set.
    ''' </summary>
    Private Sub CHK_IPRINT_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_IPRINT.CheckedChanged

        If LoadFlag Then Exit Sub

        CMB_IPRINT.Enabled = CHK_IPRINT.Checked
        ' Index 0 would store 0, the same as unchecked, so checking the box with index 0 moves the
        ' combo to 6, which then becomes the stored level.
        If CHK_IPRINT.Checked And CMB_IPRINT.SelectedIndex = 0 Then CMB_IPRINT.SelectedIndex = 6

        ' Under pure GA, IPRINT is forced to 0 whatever the controls show.
        If Not LoadGradient Then
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = 0
            Exit Sub
        End If
        If CHK_IPRINT.Checked Then
            ' The index is stored as the level, which matches how Load_OptimizationData selects
            ' it.
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = CMB_IPRINT.SelectedIndex
        Else
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = 0
        End If
    End Sub
    Private Sub CHK_TextDebug_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_TextDebug.CheckedChanged

        ' Errors are suppressed unconditionally here, not only in EXE_Mode.
        On Error Resume Next 'someone else might use this sub and statement

        If LoadFlag Then Exit Sub

        CMB_DebugSeparator.Enabled = CHK_TextDebug.Checked
        ' With nothing selected, the first entry added, Tab, is chosen.
        If CHK_TextDebug.Checked And CMB_DebugSeparator.SelectedIndex = -1 Then CMB_DebugSeparator.SelectedIndex = 0

        ' SelectedValue plus 1 is stored so that 0 can keep meaning off; loading subtracts 1. For
        ' example, an entry value of 0 is stored as 1.
        If CHK_TextDebug.Checked Then
            'CMB_Separator contains 0=comma 2=tab separator so text files must have at least 3 entries
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal = CMB_DebugSeparator.SelectedValue + 1
        Else
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal = 0
        End If
    End Sub
    ''' <summary>
    ''' Acts only when a generation option becomes checked, and branches on the sender's name. It
    ''' enables the matching box, then validates the consecutive-generation box and stores the
    ''' counts.
    ''' </summary>
    Private Sub OPT_GAGenerations0_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_GAGenerations0.CheckedChanged

        Dim CHKRLEAVE As Boolean
        Dim TEMPCTRL As RadioButton
        Dim TEMPTEXT As TextBox

        CHKRLEAVE = False

        'blank description; forces it to be in sycn
        LBL_Description.Text = ""
        'only do if value is true

        TEMPCTRL = sender 'as the control directly called
        With TEMPCTRL
            ' Unchecking also raises this event, so the handler returns unless the button is now
            ' checked.
            If Not .Checked Then Exit Sub

            Select Case .Name
                Case OPT_GAGenerations0.Name
                    TXT_GenerationsConsecutive.Enabled = True
                    TXT_Generations.Enabled = False
                    TXT_Generations.Text = ""
                    TEMPTEXT = TXT_GenerationsConsecutive
                    ' An empty consecutive box gets 10.
                    If Len(TEMPTEXT.Text) = 0 Then TEMPTEXT.Text = 10
                    ' Focus moves and the text is selected only for a user action on a usable box,
                    ' so loads from code do not move focus.
                    If Not (LoadFlag) And (TEMPTEXT.Visible = True) And (TEMPTEXT.Enabled = True) Then
                        TEMPTEXT.SelectionStart = 0
                        TEMPTEXT.SelectionLength = Len(TEMPTEXT.Text)
                        TEMPTEXT.Focus()
                    End If
                    TEMPTEXT = Nothing
                Case OPT_GAGenerations1.Name
                    TXT_GenerationsConsecutive.Enabled = False
                    TXT_Generations.Enabled = True
                    TXT_GenerationsConsecutive.Text = ""
                    TEMPTEXT = TXT_Generations
                    ' An empty generation box gets 100.
                    If Len(TEMPTEXT.Text) = 0 Then TEMPTEXT.Text = 100
                    If Not (LoadFlag) And (TEMPTEXT.Visible = True) And (TEMPTEXT.Enabled = True) Then
                        TEMPTEXT.SelectionStart = 0
                        TEMPTEXT.SelectionLength = Len(TEMPTEXT.Text)
                        TEMPTEXT.Focus()
                    End If
                    TEMPTEXT = Nothing


            End Select
            ' Validates the consecutive box against the parameter name found through its Tag;
            ' CHKRLEAVE reports whether the check failed.
            CheckParameterMagnitude(TXT_GenerationsConsecutive, OptimizationData.GACtrlData(TXT_GenerationsConsecutive.Tag).ParamName, 0, 0, 0, 2, CHKRLEAVE, False)
            If CHKRLEAVE = False Then
                ' When the check passes, the box value becomes NGCNVG and NGEN is set to 100000.
                ' LoadAdvOptParameters then finds NGCNVG positive first and shows the consecutive
                ' option again.
                OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGCNVG).ParamVal = CLong(TXT_GenerationsConsecutive.Text, False)
                'don't leave both values set
                OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGEN).ParamVal = "100000"
            Else
                ' When the check fails, focus returns to the box and neither value is stored.
                TXT_GenerationsConsecutive.Focus()
            End If

        End With
    End Sub
#End Region

End Class
