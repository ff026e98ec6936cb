' Handles the option buttons and list buttons of the control valve form, turning each selection
' into control enablement, unit lists, tab layout and chart display. Many handlers end with the
' same follow-up calls. Sizing tab changes re-run CheckOptimizationOnTab with the current sizing
' option and the number of checked constraints. Control, override and valve type changes reload
' the transient grid headers and re-apply highlighting through ToggleHighlightTwice when
' HighlightOn is set. The transient start handlers share the PreviousType field, which the time
' option sets to 0, single to 1, dual cyclic to 2 and dual sequential to 3, to decide how much of
' the event tabs to rebuild, while LoadFlag makes several handlers skip user-facing resets during
' form loading.
Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        ' Inverts the constraint check marks, then re-checks the sizing tab, since its state
        ' depends on how many constraints are checked.
        ListSelect(1, LST_Constraints, True)
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        ' Mode 0 clears every check, so the CheckOptimizationOnTab call below sees a checked count
        ' of zero.
        ListSelect(0, LST_Constraints, True)
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    ''' <summary>
    ''' Pushes the open-percent grid into the junction's OpenPctInfo first so the chart matches what
    ''' is on screen, then chooses a single- or dual-series chart under the Cv or Kv label.
    ''' </summary>
    Private Sub BTN_ShowCVOpenPctGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowCVOpenPctGraph.Click
        'Update variables from form to application
        Call TransferOpenPctData()

        'Does the graph have destination rates
        Dim rateFlag As Boolean = False
        Dim i As Integer
        Dim xUnitsHolder As String
        With FormJctObj.JControlValve.OpenPctInfo
            ' rateFlag becomes True at the first point whose second Y column exceeds the
            ' GetSpecialOutputFlags(0, True) value; with three points where only point 2 does, the
            ' loop stops at i = 2, and with NumDataPoints of 0 it never runs and the single-series
            ' chart is used.
            For i = 1 To .NumDataPoints
                If .YValue(i, 2) > GetSpecialOutputFlags(0, True) Then
                    rateFlag = True
                    Exit For
                End If
            Next i
        End With

        'Display chart
        If OPT_Loss_Cv.Checked = True Or OPT_Loss_None.Checked = True Or OPT_Loss_K.Checked = True Then
            'Cv or K
            If rateFlag = True Then
                ' A second column adds a secondary series (argument 2) whose axis is labelled with
                ' the flow area units currently shown in CMB_FlowAreaUnits.
                xUnitsHolder = "Flow Area (" & CMB_FlowAreaUnits.Text & ")"
                Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & ToSTR(FormJctObj.Number), 2, xUnitsHolder, "Cv", "Flow Area", 1, -1, 100000, -1, -1)
            Else
                ' The None and K loss options are plotted under the Cv label too; without a second
                ' column the secondary axis labels are passed empty.
                Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)
            End If

        ElseIf OPT_Loss_KvConstant.Checked = True Then
            'Kv
            If rateFlag = True Then
                xUnitsHolder = "Flow Area (" & CMB_FlowAreaUnits.Text & ")"
                Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & ToSTR(FormJctObj.Number), 2, xUnitsHolder, "Kv", "Flow Area", 1, -1, 100000, -1, -1)
            Else
                Call DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The cost list and junction cost button are usable only when the optimization cost data is
    ''' monetary, even though costs are included.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    ''' <summary>
    ''' Same enabling rule as including all costs: the cost controls depend on a monetary cost data
    ''' type.
    ''' </summary>
    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    ''' <summary>
    ''' Excluding costs disables the cost controls whatever the cost data type.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' Index 0 loads head units into the initial pressure combo; the next handler passes 1 for
        ' pressure units.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub
    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub
    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        ' The linking frame and CV list label are disabled, and custom junctions are reloaded only
        ' outside form loading.
        EnableControlsInContainer(Me, Me.FRM_Linking, False, False, True)
        LBL_CVList.Enabled = False
        LBL_CVList.Enabled = False
        If Not LoadFlag Then LoadCustomJcts()
    End Sub
    Private Sub OPT_Optimize_Optimize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Optimize_Optimize.CheckedChanged
        EnableControlsInContainer(Me, FRM_Linking, True, False, True)
        LBL_CVList.Enabled = True
        LBL_CVList.Enabled = True
        If Not LoadFlag Then LoadCustomJcts()
    End Sub
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        ' Rebuilds only what the previous mode lacked. Coming from time-based (0), both event
        ' frames are reset and their combos reloaded; from single (1), only the second frame; from
        ' dual sequential (3), neither, so entries already in the frames are kept.
        If PreviousType <> 2 Then
            If PreviousType = 0 Then
                'Transient to Dual
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            If PreviousType <= 1 Then 'Single to Dual
                'Make From Valid
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            ' Both dual modes show the second event and second transient tabs, use First/Second
            ' captions and select the first tab of each.
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_ControlTransientData_SecondTransient.TabVisible = True
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_ControlTransientData_FirstTransient.Text = "First Transient"
            TAB_ControlTransientData_SecondTransient.Text = "Second Transient"
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        PreviousType = 2 'dual
        ' Re-applies the highlight after the visibility changes when highlighting is on.
        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        If PreviousType <> 3 Then
            If PreviousType = 0 Then
                'Transient to Dual
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            If PreviousType <= 1 Then 'Single to Dual
                'Make From Valid
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_ControlTransientData_SecondTransient.TabVisible = True
            TAB_ControlTransientData_FirstTransient.Text = "First Transient"
            TAB_ControlTransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        ' Recorded after the branch, so a later single or dual cyclic choice knows both event
        ' frames already exist.
        PreviousType = 3
        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        ' Nothing happens when single is already the recorded mode, including the highlight
        ' refresh; PreviousType changes only inside this branch.
        If PreviousType <> 1 Then
            If PreviousType = 0 Then
                'Transient to Dual
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            'Single
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            ' Single mode hides the second event and transient tabs but leaves the second event
            ' frame's contents for a later return to dual.
            TAB_Event_SecondEvent.TabVisible = False
            TAB_ControlTransientData_SecondTransient.TabVisible = False
            TAB_ControlTransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
            PreviousType = 1
            If HighlightOn <> 0 Then
                Call ToggleHighlightTwice()
            End If
        End If
    End Sub
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        ' Time-based start hides the whole event tab control without clearing the frames; a later
        ' dual choice from PreviousType 0 rebuilds them.
        TAB_Event.Visible = False
        TAB_ControlTransientData_SecondTransient.TabVisible = False
        TAB_ControlTransientData_FirstTransient.Text = "Transient"
        PreviousType = 0
        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If
    End Sub
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        ' The absolute and relative choices, for both the transient and the failure transient,
        ' only change the grid column headers.
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_AbsoluteTransientFailure_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransientFailure_Absolute.CheckedChanged
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_AbsoluteTransientFailure_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransientFailure_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_OverrideType_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_OverrideType_Head.CheckedChanged
        ' In EXE_Mode a failing step is skipped and execution continues with the next statement;
        ' otherwise the error propagates.
        If EXE_Mode Then On Error Resume Next
        ' The current units text is captured before the combo is reloaded so SetListIndexToUnits
        ' can reselect the same unit in the new list.
        Dim unitsText As String = CMB_OverrideUnits.Text
        ' Override functions 1 and 2 use length (head) units; function 3 switches to volumetric
        ' flow units without keeping the previous unit.
        Select Case CMB_OverrideFunction.AFTListSelectedValue
            Case 1, 2
                Load_Length_Units(CMB_OverrideUnits)
                SetListIndexToUnits(CMB_OverrideUnits, unitsText)
                ' Defaults to static when neither stagnation option is checked, so one of the two
                ' is always selected for head or pressure overrides.
                If OPT_OverrideStagnation_Stagnation.Checked = False And OPT_OverrideStagnation_Static.Checked = False Then OPT_OverrideStagnation_Static.Checked = True
            Case 3
                Load_VolumetricFlowRate_Units(CMB_OverrideUnits)
        End Select
        If HighlightOn <> 0 Then Call ToggleHighlightTwice()
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_OverrideType_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_OverrideType_Pressure.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        Dim unitsText As String = CMB_OverrideUnits.Text
        Select Case CMB_OverrideFunction.AFTListSelectedValue
            Case 1, 2
                ' Same pattern as the head option, with pressure units for functions 1 and 2 and
                ' mass flow units for function 3.
                Load_Pressure_Units(CMB_OverrideUnits)
                SetListIndexToUnits(CMB_OverrideUnits, unitsText)
                If OPT_OverrideStagnation_Stagnation.Checked = False And OPT_OverrideStagnation_Static.Checked = False Then OPT_OverrideStagnation_Static.Checked = True
            Case 3
                Load_MassFlowRate_Units(CMB_OverrideUnits)
        End Select
        If HighlightOn <> 0 Then Call ToggleHighlightTwice()
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_ControlType_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_Head.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        ' cvtype comes from the valve type frame; 0, 1 and 3 keep a head setpoint, and any other
        ' value switches to flow units, so cvtype 2 gives volumetric flow units here.
        Dim cvtype As Integer = GetOption(FRM_ValveType, -1)
        Dim unitsText As String = CMB_ControlUnits.Text
        'Change units list to the appropriate list
        If cvtype <= 1 Or cvtype = 3 Then
            Load_Length_Units(CMB_ControlUnits)
            SetListIndexToUnits(CMB_ControlUnits, unitsText)
            If cvtype <= 1 Then
                ' The stagnation default applies only to cvtype 0 or 1; cvtype 3 loads length
                ' units but leaves the stagnation options untouched.
                If OPT_Stagnation_Stagnation.Checked = False And OPT_Stagnation_Static.Checked = False Then OPT_Stagnation_Static.Checked = True
            End If
        Else
            Load_VolumetricFlowRate_Units(CMB_ControlUnits)
        End If
        If HighlightOn = True Then Call ToggleHighlightTwice()
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_ControlType_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ControlType_Pressure.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        Dim cvtype As Integer = GetOption(FRM_ValveType, -1)
        Dim unitsText As String = CMB_ControlUnits.Text
        'Change units list to the appropriate list
        If cvtype <= 1 Or cvtype = 3 Then
            ' With cvtype 3 the setpoint is a pressure difference, so differential units are
            ' loaded in place of absolute pressure units.
            If cvtype = 3 Then
                Load_PressureDifferential_Units(CMB_ControlUnits)
            Else
                Load_Pressure_Units(CMB_ControlUnits)
            End If
            SetListIndexToUnits(CMB_ControlUnits, unitsText)

            If cvtype <= 1 Then
                If OPT_Stagnation_Stagnation.Checked = False And OPT_Stagnation_Static.Checked = False Then OPT_Stagnation_Static.Checked = True
            End If
        Else
            ' Other valve types read this option as mass flow rate, matching the relabelling done
            ' for flow control valves.
            Load_MassFlowRate_Units(CMB_ControlUnits)
        End If
        If HighlightOn = True Then Call ToggleHighlightTwice()
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_Loss_Cv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_Cv.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        ' CheckedChanged also fires for the option being unchecked; exiting then means only the
        ' newly selected loss option calls SetLossModelFields.
        If OPT_Loss_Cv.Checked = False Then Exit Sub
        SetLossModelFields(lossModelEnum.lossModelSpecific)
    End Sub
    Private Sub OPT_Loss_K_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_K.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_K.Checked = False Then Exit Sub
        SetLossModelFields(lossModelEnum.lossModelKConstant)
    End Sub
    Private Sub OPT_Loss_None_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_None.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_None.Checked = False Then Exit Sub
        SetLossModelFields(lossModelEnum.lossModelNone)
    End Sub
    Private Sub OPT_ValveType_FCV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ValveType_FCV.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_ValveType_FCV.Checked = False Then Exit Sub
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        Dim lst As Integer
        ' The loss text and always-control state are saved before the frames are re-enabled and
        ' the control options reset, then written back so the user's values survive the valve type
        ' switch.
        Dim ec As String = Trim(TXT_Loss.Text)
        lst = CHK_AlwaysControl.CheckState
        ' The head and pressure options are relabelled as volumetric and mass flow rate, and mass
        ' flow becomes the selected default.
        OPT_ControlType_Head.Text = "Volumetric Flow &Rate (at inlet)"
        OPT_ControlType_Pressure.Text = "Ma&ss Flow Rate"
        ClearOptions(FRM_Control)
        ' Checking this option raises OPT_ControlType_Pressure_CheckedChanged when its state
        ' changes, which reloads CMB_ControlUnits for the current valve type and refreshes the
        ' grid headers.
        OPT_ControlType_Pressure.Checked = True
        Call ArrangeSetpointFrame()
        LBL_Control.Text = "Flo&w Setpoint:"

        ' Stagnation and outlet failure frames are disabled for this valve type, while action,
        ' loss and open percent frames are enabled.
        EnableControlsInContainer(Me, FRM_Stag, False, False, True)
        EnableControlsInContainer(Me, FRM_Action, True, False, True)
        EnableControlsInContainer(Me, FRM_FailureOutlet, False, False, True)
        EnableControlsInContainer(Me, FRM_Loss, True, False, True)

        TXT_Loss.Text = ec
        EnableControlsInContainer(Me, FRM_OpenPct, True, False, True)
        CHK_AlwaysControl.CheckState = lst
        ' Setting Unchecked and then Checked changes CheckState twice, so handlers tied to this
        ' box run even if it was already checked.
        CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked
        CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Checked
        FRM_FailureInlet.Text = "Action If Insufficient Pressure"
        Call SetUpRateLimitsGrid()
        Call SetRateGridEditColors()
        ' The setpoint is cleared only when the user changes the valve type; during load the
        ' stored setpoint stays.
        If Not LoadFlag Then
            TXT_Control.Text = ""
        End If
        With TXT_Control
            ' Focus and select-all are tried only on an enabled, visible box, and the selection is
            ' skipped when the text is empty.
            If .Enabled = True And .Visible = True Then
                .Focus()
                If Len(.Text) > 0 Then .SelectionStart = 0 : .SelectionLength = Len(.Text)
            End If
        End With
        If HighlightOn <> 0 Then Call ToggleHighlightTwice()
        ' Connected pipe labels, override functions and grid headers are refreshed last, after all
        ' valve type controls are set.
        Call SetConnectedPipeLabels()
        Call LoadOverrideFunctions()
        Call LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_ValveType_PDCV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ValveType_PDCV.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_ValveType_PDCV.Checked = False Then Exit Sub
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        Dim ec As String = Trim(TXT_Loss.Text)
        Dim lst As Integer = CHK_AlwaysControl.CheckState

        ' Pressure-drop valves use differential pressure units, and the earlier unit selection is
        ' not restored.
        Call Load_PressureDifferential_Units(CMB_ControlUnits)
        ArrangeSetpointFrame()
        LBL_Control.Text = "Pre&ssure Drop:"
        ' Checking None runs OPT_Loss_None_CheckedChanged when it changes, applying lossModelNone
        ' before the loss frame is disabled below.
        OPT_Loss_None.Checked = True
        EnableControlsInContainer(Me, FRM_Stag, False, False, True)
        ' For this valve type the stagnation, action and loss frames are disabled; only the open
        ' percent frame stays enabled.
        EnableControlsInContainer(Me, FRM_Action, False, False, True)
        EnableControlsInContainer(Me, FRM_Loss, False, False, True)
        EnableControlsInContainer(Me, FRM_OpenPct, True, False, True)
        CHK_AlwaysControl.CheckState = lst
        Call SetUpRateLimitsGrid()
        Call SetRateGridEditColors()
        ' As for flow control valves, the setpoint is cleared only when the user makes the change.
        If Not LoadFlag Then
            TXT_Control.Text = ""
        End If
        With TXT_Control
            If .Enabled = True And .Visible = True Then
                .Focus()
                If Len(.Text) > 0 Then .SelectionStart = 0 : .SelectionLength = Len(.Text)
            End If
        End With
        If HighlightOn <> 0 Then Call ToggleHighlightTwice()
        Call SetConnectedPipeLabels()
        Call LoadOverrideFunctions()
        Call LoadTransientGridHeaders()
    End Sub

#End Region

End Class
