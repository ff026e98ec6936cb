' Reshapes the pump form whenever one of its radio-button options changes: the CheckedChanged
' handlers show, hide, enable, relabel or move the controls tied to the chosen option, and reload
' unit combos through UNITS. The transient-start handlers share PreviousType (0 after the time
' option, 1 single, 2 dual cyclic, 3 dual sequential), so only the event tabs the previous choice
' had not built are rebuilt. The pump-type handlers switch between the pump-curve layout and the
' fixed head, pressure, mass-flow or volumetric-flow layouts, and reposition CHK_CheckValve and
' FRM_Thermal to match. While LoadFlag is set, custom-value checks, default values and focus moves
' are skipped; EXE_Mode makes several handlers jump to their end on a runtime error.
Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form

#Region "OPT_StartTransient All Instances"

    ''' <summary>
    ''' Sets up two events and two transient tabs, doing only the work PreviousType says is missing.
    ''' From 0, both event frames are cleared and their event combos are filled. From 1, only the
    ''' second frame is cleared and filled, because the single option already built the first. From
    ''' 3, neither frame is rebuilt, because dual sequential built both. If PreviousType is already
    ''' 2, the whole rebuild is skipped.
    ''' </summary>
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        If Not PreviousType = 2 Then ' No acton if already on the form.
            If PreviousType = 0 Then ' Previous option was for no transients.
                ' Hiding every control in the frame, then showing only the frame, its event combo
                ' and its label, leaves just the event picker visible until an event is chosen.
                Call CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call JUNCTION.LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If 'PreviousType = 0

            ' Example: coming from single (PreviousType 1), the block above is skipped and only
            ' this one runs, so the first event's current selection is kept.
            If PreviousType <= 1 Then ' Previous was not setting up for two transients.
                Call CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call JUNCTION.LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If 'PreviousType <= 1

            ' Need to make second event visible
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            ' The captions switch to numbered wording when two transients exist; the single option
            ' sets them back to plain Event and Transient.
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
            TAB_PumpModel.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
        ' Set outside the If, so the next option change sees this state even when no rebuild
        ' happened.
        PreviousType = 2
        If HighlightOn Then ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' Works like the dual cyclic handler, but records PreviousType 3. The two dual modes share one
    ''' layout, so moving between 2 and 3 rebuilds no frames and only resets captions, tab
    ''' visibility and the selected tabs.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        If Not PreviousType = 3 Then ' No acton if already on the form.
            If PreviousType = 0 Then ' Previous option was for no transients.
                Call CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call JUNCTION.LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            If PreviousType <= 1 Then
                Call CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call JUNCTION.LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            ' Need to make second event visible
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
            TAB_PumpModel.TabVisible = True
        End If
        PreviousType = 3
        If HighlightOn Then ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' Single transient needs only the first event, so the first frame is rebuilt only when coming
    ''' from 0. The second event tab and second transient tab are hidden but their frames are not
    ''' touched. Because PreviousType becomes 1, a later switch to either dual mode rebuilds the
    ''' second frame from scratch.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        If Not PreviousType = 1 Then ' No acton if already on the form.
            If PreviousType = 0 Then
                Call CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call JUNCTION.LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
        End If
        PreviousType = 1
        If HighlightOn Then ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' The time-based start needs no event, so the whole event tab control is hidden rather than
    ''' single tabs, with no PreviousType check. Setting 0 makes the next event option rebuild the
    ''' first event frame as well.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0
        If HighlightOn Then ToggleHighlightTwice()
    End Sub
#End Region

#Region "OPT Submerged Pressure All Instances "

    Private Sub OPT_SubmergedPressureType_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SubmergedPressureType_Head.CheckedChanged
        ' On Error GoTo is armed only in EXE_Mode. Then any runtime error jumps to the label at
        ' the end and the handler returns. Otherwise the error propagates to the caller.
        If EXE_Mode Then On Error GoTo Error_Renamed
        ' Both submerged options share one units combo: head fills it with length units, and
        ' pressure replaces them with pressure units.
        UNITS.Load_Length_Units(CMB_SubmergedPressureUnits)
        If HighlightOn Then ToggleHighlightTwice()
Error_Renamed:
    End Sub

    Private Sub OPT_SubmergedPressureType_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SubmergedPressureType_Pressure.CheckedChanged
        If EXE_Mode Then On Error GoTo Error_Renamed
        UNITS.Load_Pressure_Units(CMB_SubmergedPressureUnits)
        If HighlightOn Then ToggleHighlightTwice()
Error_Renamed:
    End Sub
#End Region

#Region "OPT Thermal All Instances"

    Private Sub OPT_Thermal_Adiabatic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Thermal_Adiabatic.CheckedChanged

        ' Does its work only for the button being checked. Blanking the polytropic constant means
        ' a value typed under the polytropic option does not carry over into adiabatic mode.
        If Not OPT_Thermal_Adiabatic.Checked Then Exit Sub
        LBL_PolytropicConstant.Enabled = False
        TXT_PolytropicConstant.Text = ""
        TXT_PolytropicConstant.Enabled = False
        CommonControls.EnableTextBox(TXT_PolytropicConstant, False, False, False)
        TXT_PolytropicConstant.Text = ""
        LBL_ThermalComment.Text = "Efficiency data not required and will be ignored. Efficiency is effectively 100%."
        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Disables and blanks the polytropic constant the same way as the adiabatic handler; only the
    ''' note in LBL_ThermalComment differs, saying efficiency data is now used.
    ''' </summary>
    Private Sub OPT_Thermal_FromEfficiencyData_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Thermal_FromEfficiencyData.CheckedChanged

        LBL_PolytropicConstant.Enabled = False
        TXT_PolytropicConstant.Text = ""
        TXT_PolytropicConstant.Enabled = False
        CommonControls.EnableTextBox(TXT_PolytropicConstant, False, False, False)
        TXT_PolytropicConstant.Text = ""

        LBL_ThermalComment.Text = "Efficiency data is required. If efficiency is not entered it is assumed to be 100%."
        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' The only thermal option that enables the polytropic constant input. Focus moves there when
    ''' the box is enabled and visible, so the user can type the constant at once.
    ''' </summary>
    Private Sub OPT_Thermal_Polytropic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Thermal_Polytropic.CheckedChanged

        LBL_PolytropicConstant.Enabled = True
        TXT_PolytropicConstant.Enabled = True

        LBL_ThermalComment.Text = "Efficiency data not required and will be ignored."
        CommonControls.EnableTextBox(TXT_PolytropicConstant, True, False, False)
        With TXT_PolytropicConstant
            If .Enabled And .Visible Then .Focus()
        End With

        ToggleHighlightTwice()

    End Sub

#End Region

#Region "OPT Type All Instances"

    ''' <summary>
    ''' Fixed head rise layout: the curve tab and configuration controls are hidden or disabled, and
    ''' FRM_AssignedFlowPressure is shown with length units. Speed controls are disabled because no
    ''' curve is used.
    ''' </summary>
    Private Sub OPT_Type_HeadRiseFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_HeadRiseFixed.CheckedChanged
        If Not OPT_Type_HeadRiseFixed.Checked Then Exit Sub
        ' ChkCustomVal is skipped while LoadFlag is set, so restoring the type option during
        ' loading does not run it. The same guard appears in every type handler.
        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)
        TAB_Curve.Visible = False
        BTN_PumpConfig.Visible = False
        BTN_PumpConfig.Enabled = False
        LBL_RPM.Enabled = False
        CMB_PumpConfig_RPM.Enabled = False
        LBL_ImpellerDia.Enabled = False
        CMB_PumpConfig_Impeller.Enabled = False
        LBL_ConfigName.Enabled = False
        LBL_ConfigNameHeader.Enabled = False
        FRM_AssignedFlowPressure.Visible = True
        CMB_FlowTypeSlurry.Visible = False
        CMB_FlowPressureUnits.Enabled = True
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, False, False, True)
        LBL_Speed.Enabled = False

        LBL_AssignedFlowPressure.Text = "&Fixed Head Rise:"

        UNITS.Load_Length_Units(CMB_FlowPressureUnits)
        CMB_FlowPressureUnits.Visible = True
        UNITS.Load_Percent_Units(CMB_NominalEfficiencyUnits, False)


        'Derating
        If SSLEnabled And CommonControls.GetOption(FRM_DeratingMethod, -1) >= 1 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If


        With TXT_AssignedFlowPressure
            If .Enabled And .Visible Then .Focus()
        End With
        ' The check valve box is shown only below complexity level 100. In every case it is placed
        ' 6 pixels below the assigned value frame.
        If ComplexityLevel < 100 Then CHK_CheckValve.Visible = True
        CHK_CheckValve.Top = FRM_AssignedFlowPressure.Top + FRM_AssignedFlowPressure.Height + 6
        CommonControls.EnableControlsInContainer(Me, FRM_Stagnation, True, True, True)
        ' Disabling Stagnation and forcing Static means a fixed head rise is always taken as
        ' static; the pressure rise handler leaves Stagnation available.
        OPT_Stagnation_Stagnation.Enabled = False
        OPT_Stagnation_Static.Checked = True
        CHK_ModifyDensity.Visible = False
        FRM_Density.Visible = False
        ' FRM_Thermal is placed 3 pixels under FRM_Type; every type handler, pump curve included,
        ' uses this same position.
        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3
        ' The piping group is hidden for every fixed type. Only pump curve with
        ' EnableMisaVoFeatures shows it.
        FRM_PipingGroup.Visible = False
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Fixed mass flow hides the curve and configuration controls as head rise does, but the
    ''' assigned value gets mass flow units. The slurry flow type combo appears only when
    ''' WORKMOD.SlurryMode is settling.
    ''' </summary>
    Private Sub OPT_Type_MassFlowFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_MassFlowFixed.CheckedChanged
        If Not OPT_Type_MassFlowFixed.Checked Then Exit Sub
        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)
        TAB_Curve.Visible = False
        BTN_PumpConfig.Visible = False
        BTN_PumpConfig.Enabled = False
        LBL_RPM.Enabled = False
        CMB_PumpConfig_RPM.Enabled = False
        LBL_ImpellerDia.Enabled = False
        CMB_PumpConfig_Impeller.Enabled = False
        LBL_ConfigName.Enabled = False
        LBL_ConfigNameHeader.Enabled = False
        FRM_AssignedFlowPressure.Visible = True
        LBL_AssignedFlowPressure.Text = "&Fixed Flowrate:"
        CMB_FlowTypeSlurry.Visible = (WORKMOD.SlurryMode = GlobalMod.slurrymodeEnum.slurrymodeSettling)
        CMB_FlowPressureUnits.Visible = True
        ' The check valve is unchecked for the fixed flow types, and this handler does not set its
        ' visibility or position.
        CHK_CheckValve.Checked = False
        UNITS.Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, False, False, True)
        LBL_Speed.Enabled = False

        If SSLEnabled And CommonControls.GetOption(FRM_DeratingMethod, -1) >= 1 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If

        With TXT_AssignedFlowPressure
            If .Enabled And .Visible Then .Focus()
        End With
        ' The stagnation frame gets False as its first flag here, where the two rise types pass
        ' True.
        CommonControls.EnableControlsInContainer(Me, FRM_Stagnation, False, True, True)

        CHK_ModifyDensity.Visible = False
        FRM_Density.Visible = False

        ' Loading Assigned_Flow_Pressure Combo Units
        UNITS.Load_MassFlowRate_Units(CMB_FlowPressureUnits)
        UNITS.Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3
        FRM_PipingGroup.Visible = False
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Fixed pressure rise matches head rise except for two things: it loads pressure differential
    ''' units, and it keeps the Stagnation option enabled, so either pressure reference can be
    ''' chosen.
    ''' </summary>
    Private Sub OPT_Type_PressureRiseFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_PressureRiseFixed.CheckedChanged
        If Not OPT_Type_PressureRiseFixed.Checked Then Exit Sub
        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)
        TAB_Curve.Visible = False
        BTN_PumpConfig.Visible = False
        BTN_PumpConfig.Enabled = False
        LBL_RPM.Enabled = False
        CMB_PumpConfig_RPM.Enabled = False
        LBL_ImpellerDia.Enabled = False
        CMB_PumpConfig_Impeller.Enabled = False
        LBL_ConfigName.Enabled = False
        LBL_ConfigNameHeader.Enabled = False
        FRM_AssignedFlowPressure.Visible = True
        CMB_FlowTypeSlurry.Visible = False
        CMB_FlowPressureUnits.Enabled = True
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, False, False, True)
        LBL_Speed.Enabled = False
        LBL_AssignedFlowPressure.Text = "&Fixed Pressure Rise:"

        'Loading Assigned_Flow_Pressure Combo Units
        UNITS.Load_PressureDifferential_Units(CMB_FlowPressureUnits)
        CMB_FlowPressureUnits.Visible = True
        UNITS.Load_Percent_Units(CMB_NominalEfficiencyUnits, False)

        If SSLEnabled And CommonControls.GetOption(FRM_DeratingMethod, -1) >= 1 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If


        With TXT_AssignedFlowPressure
            If .Enabled And .Visible Then .Focus()
        End With

        If ComplexityLevel < 100 Then CHK_CheckValve.Visible = True

        CHK_CheckValve.Top = FRM_AssignedFlowPressure.Top + FRM_AssignedFlowPressure.Height + 6

        CommonControls.EnableControlsInContainer(Me, FRM_Stagnation, True, True, True)
        OPT_Stagnation_Stagnation.Enabled = True
        CHK_ModifyDensity.Visible = False
        FRM_Density.Visible = False
        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3

        FRM_PipingGroup.Visible = False
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Pump curve layout: shows the curve tab and configuration controls, and hides the assigned
    ''' value frame. It restores the speed and control options from their current selection, then
    ''' redraws the curve graph.
    ''' </summary>
    Private Sub OPT_Type_PumpCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_PumpCurve.CheckedChanged

        If Not OPT_Type_PumpCurve.Checked Then Exit Sub

        Dim ControlType, Speed As Integer

        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)


        TAB_Curve.Visible = True
        BTN_PumpConfig.Enabled = True
        BTN_PumpConfig.Visible = True
        LBL_RPM.Enabled = True
        CMB_PumpConfig_RPM.Enabled = True
        LBL_ImpellerDia.Enabled = True
        CMB_PumpConfig_Impeller.Enabled = True
        LBL_ConfigName.Enabled = True
        LBL_ConfigNameHeader.Enabled = True
        FRM_AssignedFlowPressure.Visible = False
        ' The indexes are read before the speed frame is re-enabled and cleared. A negative result
        ' becomes 0 (fixed speed) for speed and 1 (volumetric flow) for control type. Example: if
        ' GetOption returns -1 for FRM_Control, ControlType becomes 1, and with variable speed the
        ' volumetric flow option is checked.
        Speed = CommonControls.GetOption(FRM_Speed, -1)
        ControlType = CommonControls.GetOption(FRM_Control, -1)
        If Speed < 0 Then Speed = 0
        If ControlType < 0 Then ControlType = 1
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, True, True, True)
        LBL_Speed.Enabled = True
        ' The speed group is cleared and then set again from Speed. A value other than 0 or 1
        ' matches no Case, so no speed option is set here.
        CommonControls.ClearOptions(FRM_Speed)
        Select Case Speed
            Case 0
                OPT_Speed_Fixed.Checked = True
            Case 1
                OPT_Speed_Variable.Checked = True
        End Select
        ' The control setpoint is blanked every time the curve type is chosen, whatever the speed.
        TXT_ControlSetpoint.Text = ""
        ' Control options are set only for variable speed; with fixed speed, the control group is
        ' left untouched. Indexes 1 to 6 map in order to volumetric flow, mass flow, discharge
        ' head, discharge pressure, suction head and suction pressure; any other value sets
        ' nothing.
        If Speed = 1 Then
            OPT_ControlExceed_Always.Checked = True
            CommonControls.ClearOptions(FRM_Control)
            Select Case ControlType
                Case 1
                    OPT_ControlType_VolumetricFlow.Checked = True
                Case 2
                    OPT_ControlType_MassFlow.Checked = True
                Case 3
                    OPT_ControlType_DischargeHead.Checked = True
                Case 4
                    OPT_ControlType_DischargePressure.Checked = True
                Case 5
                    OPT_ControlType_SuctionHead.Checked = True
                Case 6
                    OPT_ControlType_SuctionPressure.Checked = True
            End Select
        End If

        BTN_PumpConfig.Enabled = True
        UpdatePumpCurveGraph(0)
        With BTN_PumpConfig
            ' Focus and the button flash happen only while LoadFlag is clear, so restoring values
            ' does not move focus to the configuration button.
            If .Visible And .Enabled And Not LoadFlag Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        If ComplexityLevel < 100 Then CHK_CheckValve.Visible = True

        ' Here the check valve sits 8 pixels under the curve tab, instead of under the assigned
        ' value frame as in the fixed layouts.
        CHK_CheckValve.Top = TAB_Curve.Top + TAB_Curve.Height + 8

        ' This second call on FRM_Speed, with its second flag False, comes after the earlier True,
        ' True, True call, so its settings are the ones the frame keeps.
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, True, False, True)
        CommonControls.EnableControlsInContainer(Me, FRM_Stagnation, True, True, True)
        ' SetStagnationEnabled runs after the stagnation frame is enabled as a whole, so the
        ' blanket enable cannot override what it sets.
        SetStagnationEnabled()

        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3

        ' The piping group appears only in pump curve mode and only when EnableMisaVoFeatures is
        ' set.
        If Not EnableMisaVoFeatures Then
            FRM_PipingGroup.Visible = False
        Else
            FRM_PipingGroup.Visible = True
        End If

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Fixed volumetric flow uses the same layout as fixed mass flow, but loads volumetric flow
    ''' units into the assigned value combo.
    ''' </summary>
    Private Sub OPT_Type_VolumetricFlowFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_VolumetricFlowFixed.CheckedChanged
        If Not OPT_Type_VolumetricFlowFixed.Checked Then Exit Sub

        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)
        TAB_Curve.Visible = False
        BTN_PumpConfig.Visible = False
        BTN_PumpConfig.Enabled = False
        LBL_RPM.Enabled = False
        CMB_PumpConfig_RPM.Enabled = False
        LBL_ImpellerDia.Enabled = False
        CMB_PumpConfig_Impeller.Enabled = False
        LBL_ConfigName.Enabled = False
        LBL_ConfigNameHeader.Enabled = False
        FRM_AssignedFlowPressure.Visible = True
        LBL_AssignedFlowPressure.Text = "&Fixed Flowrate:"
        CMB_FlowTypeSlurry.Visible = WORKMOD.SlurryMode = GlobalMod.slurrymodeEnum.slurrymodeSettling
        CMB_FlowPressureUnits.Visible = True
        CHK_CheckValve.Checked = False
        UNITS.Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, False, False, True)
        LBL_Speed.Enabled = False

        If SSLEnabled And CommonControls.GetOption(FRM_DeratingMethod, -1) >= 1 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If

        With TXT_AssignedFlowPressure
            If .Enabled And .Visible Then .Focus()
        End With

        CommonControls.EnableControlsInContainer(Me, FRM_Stagnation, False, True, True)
        CHK_ModifyDensity.Visible = False
        FRM_Density.Visible = False

        'Loading Assigned_Flow_Pressure Combo Units
        UNITS.Load_VolumetricFlowRate_Units(CMB_FlowPressureUnits)

        'Loading CMB_NominalEfficiencyUnits ComboBx
        UNITS.Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3

        FRM_PipingGroup.Visible = False
        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub


#End Region

#Region "OPT_ImpellerRatio_ActualImpeller All Instances"

    ''' <summary>
    ''' Actual impeller mode disables the ratio box and enables the trim box and its units label.
    ''' The trim box is filled with a starting value only when it is empty, the impeller combo is
    ''' visible and LoadFlag is clear.
    ''' </summary>
    Private Sub OPT_ImpellerRatio_ActualImpeller_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ImpellerRatio_ActualImpeller.CheckedChanged
        If EXE_Mode Then On Error GoTo Error_Renamed
        CommonControls.EnableTextBox(TXT_ImpellerRatio, False, True, True)
        CommonControls.EnableTextBox(TXT_ImpellerTrim, True, True, False)
        LBL_ImpellerTrimUnits.Enabled = True

        If Len(TXT_ImpellerTrim.Text) = 0 And CMB_PumpConfig_Impeller.Visible And Not LoadFlag Then
            ' The starting value is the impeller diameter of the pump's current configuration.
            ' Example: if that configuration's ImpellerDia is 250, an empty trim box shows 250,
            ' formatted by ToSTR.
            TXT_ImpellerTrim.Text = ToSTR(FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).ImpellerDia)
        End If

        If Not LoadFlag Then
            With TXT_ImpellerTrim
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        End If
        ToggleHighlightTwice()
Error_Renamed:
    End Sub

    ''' <summary>
    ''' Ratio mode does the reverse of the actual impeller handler: the ratio box is enabled, and
    ''' the trim box and its units label are disabled. An empty ratio is set to 100 percent unless
    ''' LoadFlag is set, so loaded values are never overwritten.
    ''' </summary>
    Private Sub OPT_ImpellerRatio_RatioAsPercent_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ImpellerRatio_RatioAsPercent.CheckedChanged
        If EXE_Mode Then On Error GoTo Error_Renamed
        CommonControls.EnableTextBox(TXT_ImpellerRatio, True, True, False)

        If Len(TXT_ImpellerRatio.Text) = 0 And Not LoadFlag Then
            TXT_ImpellerRatio.Text = "100"
        End If
        CommonControls.EnableTextBox(TXT_ImpellerTrim, False, True, True)
        LBL_ImpellerTrimUnits.Enabled = False
        If Not LoadFlag Then
            With TXT_ImpellerRatio
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        End If
        ToggleHighlightTwice()

Error_Renamed:
    End Sub

#End Region

#Region "OPT_Heat All Instances"

    ''' <summary>
    ''' Percent of ideal and percent of inefficiency both load percent units into the shared combo;
    ''' user specified replaces them with heat rate units, so the combo follows the chosen kind of
    ''' heat input.
    ''' </summary>
    Private Sub OPT_HeatAddedType_PercentOfIdeal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeatAddedType_PercentOfIdeal.CheckedChanged
        If EXE_Mode Then On Error GoTo Error_Renamed

        'Loading 'CMB_ThermalPercentageUnits' Combo
        UNITS.Load_Percent_Units(CMB_ThermalPercentageUnits, True)

        ' Focus moves to the value box only while LoadFlag is clear and only when the box is
        ' visible and enabled.
        If Not LoadFlag Then
            With TXT_ThermalPercentage
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        End If

Error_Renamed:
    End Sub

    Private Sub OPT_HeatAddedType_PercentOfInefficiency_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeatAddedType_PercentOfInefficiency.CheckedChanged
        If EXE_Mode Then On Error GoTo Error_Renamed

        'Loading 'CMB_ThermalPercentageUnits' Combo
        UNITS.Load_Percent_Units(CMB_ThermalPercentageUnits, True)

        If Not LoadFlag Then
            With TXT_ThermalPercentage
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        End If

Error_Renamed:
    End Sub

    Private Sub OPT_HeatAddedType_UserSpecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeatAddedType_UserSpecified.CheckedChanged
        If EXE_Mode Then On Error GoTo Error_Renamed

        ' Heat rate units replace the percent list left by the other two heat options.
        UNITS.Load_HeatRate_Units(CMB_ThermalPercentageUnits)

        If Not LoadFlag Then
            With TXT_ThermalPercentage
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        End If

Error_Renamed:
    End Sub

#End Region

#Region "OPT HeadCorrection"

    ''' <summary>
    ''' Assuming flow at BEP makes the BEP flow choice irrelevant, so both BEP flow options are
    ''' unchecked and the whole FRM_BEPFlow frame is disabled.
    ''' </summary>
    Private Sub OPT_HeadCorrection_AssumeFlowAtBEP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeadCorrection_AssumeFlowAtBEP.CheckedChanged
        If Not OPT_HeadCorrection_AssumeFlowAtBEP.Checked Then Exit Sub
        OPT_BEPFlow_Calculated.Checked = False
        OPT_BEPFlow_UserSpecified.Checked = False
        'Reset values present in the Fields

        CommonControls.EnableControlsInContainer(Me, FRM_BEPFlow, False, False, True)
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Selecting this option runs no code here, so FRM_BEPFlow keeps whatever enabled state it was
    ''' last given.
    ''' </summary>
    Private Sub OPT_HeadCorrection_BaseCorrectionOnBEP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeadCorrection_BaseCorrectionOnBEP.CheckedChanged

    End Sub
#End Region

End Class
