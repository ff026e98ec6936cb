' Event handlers for the form's option buttons keep its input controls consistent with the choice
' the user makes. For tolerances, relaxation, length increment and solution method, each handler
' enables or disables the related text boxes, labels and unit lists, clears fields that no longer
' apply, fills blank fields with starting values and moves focus to the field to edit next. The
' solution-method handlers also call the increment-type handlers directly, so the length label
' matches both the increment type and the method index that GetOption returns. The context-menu
' handler resets one group of settings, or all of them, to the parent scenario and reloads the
' form. Option Compare Text makes the `=` string tests on menu item names case-insensitive.
Option Compare Text

Partial Class SolutionControlForm
    Inherits System.Windows.Forms.Form

#Region "Local Variables"
#End Region

#Region "Private Sub/Function Definitions"
#Region "Tolerances"
    ''' <summary>
    ''' Nothing here reads Checked, so this body runs whenever the button's CheckedChanged is
    ''' raised, whether the button is being checked or unchecked.
    ''' </summary>
    Private Sub OPT_PressureToleranceType_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_PressureToleranceType_Relative.CheckedChanged

        ' Relative mode takes no absolute value, so the units list and the absolute box are
        ' disabled.
        CMB_Pressure_AbsToleranceUnits.Enabled = False
        TXT_Pressure_Tolerance_Relative.Enabled = True
        LBL_Pressure_Tolerance_Relative.Enabled = True
        TXT_Pressure_Tolerance_Absolute.Enabled = False
        LBL_Pressure_Tolerance_Absolute.Enabled = False
        ' The absolute text is cleared so that a stale absolute value is not kept alongside a
        ' relative-only setting.
        TXT_Pressure_Tolerance_Absolute.Text = ""

        ' Focus is attempted only when the box is both enabled and visible. VB `And` does not
        ' short-circuit, so both properties are read every time.
        With TXT_Pressure_Tolerance_Relative
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Absolute flow mode is the mirror of relative mode: the units list and the absolute box are
    ''' enabled, and the relative box is disabled and emptied.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FlowToleranceType_Absolute.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = False
        LBL_Flowrate_Tolerance_Relative.Enabled = False
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Text = ""

        With TXT_Flowrate_Tolerance_Absolute
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' This method is wired to the Either button and has the same body as the handler wired to
    ''' Both. Both modes enable every flow tolerance control and clear neither box.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Both_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FlowToleranceType_Either.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True

        ' With both boxes live, focus goes to the absolute box first.
        With TXT_Flowrate_Tolerance_Absolute
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' The body matches the handler above, so choosing Both or Either leaves the flow controls in
    ''' the same state.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Either_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FlowToleranceType_Both.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True

        With TXT_Flowrate_Tolerance_Absolute
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Relative flow mode disables the units list and the absolute box and clears the absolute
    ''' text. This follows the same pattern as the pressure handler.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FlowToleranceType_Relative.CheckedChanged

        CMB_Flowrate_AbsToleranceUnits.Enabled = False
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = False
        LBL_Flowrate_Tolerance_Absolute.Enabled = False
        TXT_Flowrate_Tolerance_Absolute.Text = ""

        With TXT_Flowrate_Tolerance_Relative
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Enthalpy handlers repeat the flow pattern. Absolute mode enables the units list and the
    ''' absolute box, and disables and clears the relative box.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_EnthalpyToleranceType_Absolute.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = False
        LBL_Enthalpy_Tolerance_Relative.Enabled = False
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Text = ""

        With TXT_Enthalpy_Tolerance_Absolute
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Both and Either modes for enthalpy enable every control and keep any existing text in both
    ''' boxes.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Both_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_EnthalpyToleranceType_Both.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True

        With TXT_Enthalpy_Tolerance_Absolute
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' This body is identical to the Both handler above, so the two enthalpy modes differ only in
    ''' which button is checked.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Either_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_EnthalpyToleranceType_Either.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True

        With TXT_Enthalpy_Tolerance_Absolute
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Relative enthalpy mode disables the units list and the absolute box, clears its text and
    ''' focuses the relative box.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_EnthalpyToleranceType_Relative.CheckedChanged

        CMB_Enthalpy_AbsToleranceUnits.Enabled = False
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = False
        LBL_Enthalpy_Tolerance_Absolute.Enabled = False
        TXT_Enthalpy_Tolerance_Absolute.Text = ""

        With TXT_Enthalpy_Tolerance_Relative
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Concentration has no absolute-units list, so these handlers switch only the two text boxes
    ''' and their labels.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ConcentrationToleranceType_Absolute.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = False
        LBL_Concentration_Tolerance_Relative.Enabled = False
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True
        ' The relative text is cleared so that only an absolute concentration value remains.
        TXT_Concentration_Tolerance_Relative.Text = ""

        ' This check reads Visible before Enabled, the opposite order to the other handlers. Both
        ' are always evaluated, so the result is the same.
        If TXT_Concentration_Tolerance_Absolute.Visible = True And TXT_Concentration_Tolerance_Absolute.Enabled = True Then
            TXT_Concentration_Tolerance_Absolute.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Both mode leaves both concentration boxes enabled and keeps their text.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Both_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ConcentrationToleranceType_Both.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True

        If TXT_Concentration_Tolerance_Absolute.Visible = True And TXT_Concentration_Tolerance_Absolute.Enabled = True Then
            TXT_Concentration_Tolerance_Absolute.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Either mode produces the same control state as Both. Only the checked button tells the two
    ''' apart.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Either_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ConcentrationToleranceType_Either.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True

        If TXT_Concentration_Tolerance_Absolute.Visible = True And TXT_Concentration_Tolerance_Absolute.Enabled = True Then
            TXT_Concentration_Tolerance_Absolute.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Relative concentration mode disables and clears the absolute box and then focuses the
    ''' relative box.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ConcentrationToleranceType_Relative.CheckedChanged

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = False
        LBL_Concentration_Tolerance_Absolute.Enabled = False
        TXT_Concentration_Tolerance_Absolute.Text = ""

        If TXT_Concentration_Tolerance_Relative.Visible = True And TXT_Concentration_Tolerance_Relative.Enabled = True Then
            TXT_Concentration_Tolerance_Relative.Focus()
        End If

    End Sub
#End Region

#Region "Maximum Iterations"
    ''' <summary>
    ''' The solution-method handlers call this directly as well as it being raised by the button.
    ''' The label it writes depends on the method index at the time of the call.
    ''' </summary>
    Private Sub OPT_IncrementType_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncrementType_Absolute.CheckedChanged

        Dim SolutionMethodIndex As Integer

        ' GetOption is read on every call rather than cached, so the label follows whichever
        ' method the option group holds now.
        SolutionMethodIndex = GetOption(_FRM_TabFolder_0, -1)

        CMB_LengthUnits.Enabled = True
        ' The units list is refilled each time absolute mode is chosen, so it always holds a list
        ' of length units when it becomes usable.
        UNITS.Load_Length_Units(CMB_LengthUnits)

        ' For index 3 or 5 the label names a fixed step size; for any other index it names a
        ' maximum. For example, index 2 gives "Max. L&ength Step Size:". The ampersand makes E the
        ' access key in both texts.
        If SolutionMethodIndex = 3 Or SolutionMethodIndex = 5 Then
            LBL_LengthSegments.Text = "L&ength Step Size:"
        Else
            LBL_LengthSegments.Text = "Max. L&ength Step Size:"
        End If

    End Sub

    ''' <summary>
    ''' Percentage mode mirrors absolute mode. It uses the same method-index test but labels the
    ''' field as a count of segments per pipe.
    ''' </summary>
    Private Sub OPT_IncrementType_Percentage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncrementType_Percentage.CheckedChanged

        Dim SolutionMethodIndex As Integer

        SolutionMethodIndex = GetOption(_FRM_TabFolder_0, -1)

        ' BindStart and BindEnd are called back to back on the units list before it is disabled,
        ' because a percentage needs no length unit.
        CMB_LengthUnits.BindStart()
        CMB_LengthUnits.BindEnd()
        CMB_LengthUnits.Enabled = False

        ' As in absolute mode, index 3 or 5 drops the "Min." prefix. The access key stays on E, so
        ' the Alt shortcut does not change when the increment type changes.
        If SolutionMethodIndex = 3 Or SolutionMethodIndex = 5 Then
            LBL_LengthSegments.Text = "S&egments Per Pipe:"
        Else
            LBL_LengthSegments.Text = "Min. S&egments Per Pipe:"
        End If

    End Sub
#End Region

#Region "Relaxation"
    ''' <summary>
    ''' Unlike the tolerance handlers, this one acts only when its button becomes checked. The
    ''' unchecking event for the same button does nothing.
    ''' </summary>
    Private Sub OPT_Relax_Automatic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Relax_Automatic.CheckedChanged

        ' Automatic relaxation clears and disables all three factor boxes, so no manual factor
        ' survives the switch.
        If OPT_Relax_Automatic.Checked = True Then
            TXT_FlowRelaxation.Text = ""
            TXT_FlowRelaxation.Enabled = False
            LBL_FlowRelaxation.Enabled = False

            TXT_PressureRelaxation.Text = ""
            TXT_PressureRelaxation.Enabled = False
            LBL_PressureRelaxation.Enabled = False

            TXT_ResistanceRelaxation.Text = ""
            TXT_ResistanceRelaxation.Enabled = False
            LBL_ResistanceRelaxation.Enabled = False

            ' The auto-relax check box is forced to Unchecked and locked, so automatic mode always
            ' leaves it cleared.
            CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Unchecked
            CHK_UseAutoRelax.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Choosing fixed relaxation turns the three factor boxes back on and writes a starting value
    ''' into each one.
    ''' </summary>
    Private Sub OPT_Relax_Fixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Relax_Fixed.CheckedChanged

        If OPT_Relax_Fixed.Checked = True Then
            TXT_FlowRelaxation.Enabled = True
            LBL_FlowRelaxation.Enabled = True

            ' Focus moves to the flow factor box before its text is set. The text assignment that
            ' follows does not depend on focus.
            With TXT_FlowRelaxation
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            ' The starting values are 0.1 for flow, 0.5 for pressure and 1 for resistance. ToSTR
            ' formats them, and they overwrite whatever the boxes held, even when fixed mode is
            ' chosen again.
            TXT_FlowRelaxation.Text = ToSTR(0.1)

            TXT_PressureRelaxation.Enabled = True
            LBL_PressureRelaxation.Enabled = True
            TXT_PressureRelaxation.Text = ToSTR(0.5)

            TXT_ResistanceRelaxation.Enabled = True
            LBL_ResistanceRelaxation.Enabled = True
            TXT_ResistanceRelaxation.Text = ToSTR(1)

            ' The auto-relax check box is enabled and set to Checked, which reverses what the
            ' automatic handler does.
            CHK_UseAutoRelax.Enabled = True
            CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Checked
        End If

    End Sub
#End Region

#Region "Solution Method"
    ''' <summary>
    ''' This method and its siblings each start by setting the container's controls as a group
    ''' through EnableControlsInContainer. They then override individual controls, so the order of
    ''' these steps matters: the later lines take precedence.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LengthMachLimits_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LengthMachLimits.CheckedChanged

        ' The non-lumped methods pass True as the third argument and the two lumped methods pass
        ' False. The other two arguments are the same in every method handler.
        EnableControlsInContainer(Me, FRM_Control, True, False, True)
        LBL_IsothermalTemperature.Enabled = False
        ' Only Lumped Isothermal uses the isothermal temperature, so every other method disables
        ' its box, units and override check box and clears the temperature text.
        EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""
        CMB_IsothermalTemperatureUnits.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False

        ' The lumped-first check box is enabled only when CalledFromMenu is True. Otherwise it
        ' keeps whatever state the container call gave it.
        If CalledFromMenu = True Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If

        LBL_SolutionExplanation.Text = "The Length March Method " & _
                "solves the governing equations by marching down each pipe in increments " & _
                "of constant length. This method offers the best accuracy for cases " & _
                "where Mach Number changes are small. It also is the least sensitive to " & _
                "initial conditions."

        ' The second paragraph is appended after a blank line. It describes the switch to Mach
        ' March when the length step would exceed the Mach increment limit.
        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text & _
                ControlChars.NewLine & ControlChars.NewLine & _
                "When the length of the step results in the Maximum Mach Number Increment " & _
                "being exceeded, the solution method changes to the Mach March method to " & _
                "ensure that excessive Mach Numbers changes to do not occur across the " & _
                "computing section."


        OPT_IncrementType_Percentage.Enabled = True
        OPT_IncrementType_Absolute.Enabled = True

        'If neither an absolute or percentage increment was specified by the user, set the percentage option
        'as the default.
        If OPT_IncrementType_Percentage.Checked = False And OPT_IncrementType_Absolute.Checked = False Then
            ' Setting Checked here raises the Percentage button's own CheckedChanged. The direct
            ' call below can then run the percentage handler a second time, which is harmless
            ' because it sets the same state.
            OPT_IncrementType_Percentage.Checked = True
        End If

        ' The matching increment handler is called directly, so the length label is rewritten for
        ' this method's index even when the increment type has not changed.
        If OPT_IncrementType_Percentage.Checked = True Then
            CMB_LengthUnits.Enabled = False
            OPT_IncrementType_Percentage_CheckedChanged(OPT_IncrementType_Percentage, New System.EventArgs())
        Else
            CMB_LengthUnits.Enabled = True
            OPT_IncrementType_Absolute_CheckedChanged(OPT_IncrementType_Absolute, New System.EventArgs())
        End If

        LBL_LengthSegments.Enabled = True
        TXT_LengthSegments.Enabled = True

        LBL_MachIncrement.Enabled = True
        TXT_MachIncrement.Enabled = True
        LBL_MachIncrement.Text = "Max. Mach &Number Increment:"

        ' Starting values are written only into empty boxes: ".01" for the Mach increment and "2"
        ' for the length field. Values the user has entered are kept.
        If Len(TXT_MachIncrement.Text) = 0 Then
            TXT_MachIncrement.Text = ".01"
        End If
        If Len(TXT_LengthSegments.Text) = 0 Then
            TXT_LengthSegments.Text = "2"
        End If

        ' Length-limited methods put focus on the length field.
        If TXT_LengthSegments.Enabled = True And TXT_LengthSegments.Visible = True Then
            TXT_LengthSegments.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Length March follows the same steps as the length-with-Mach-limit method but has no Mach
    ''' limit. Its explanation has one paragraph, and the Mach increment controls are disabled.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LengthMarch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LengthMarch.CheckedChanged

        EnableControlsInContainer(Me, FRM_Control, True, False, True)
        LBL_IsothermalTemperature.Enabled = False
        EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""
        CMB_IsothermalTemperatureUnits.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False
        If CalledFromMenu = True Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If

        LBL_SolutionExplanation.Text = "The Length March Method " & _
                "solves the governing equations by marching down each pipe in increments " & _
                "of constant length. This method offers the best accuracy for cases " & _
                "where Mach Number changes are small. It also is the least sensitive to " & _
                "initial conditions."

        OPT_IncrementType_Percentage.Enabled = True
        OPT_IncrementType_Absolute.Enabled = True

        'If neither an absolute or percentage increment was specified by the user, set the percentage option
        'as the default.
        If OPT_IncrementType_Percentage.Checked = False And OPT_IncrementType_Absolute.Checked = False Then
            OPT_IncrementType_Percentage.Checked = True
        End If

        If OPT_IncrementType_Percentage.Checked = True Then
            CMB_LengthUnits.Enabled = False
            OPT_IncrementType_Percentage_CheckedChanged(OPT_IncrementType_Percentage, New System.EventArgs())
        Else
            CMB_LengthUnits.Enabled = True
            OPT_IncrementType_Absolute_CheckedChanged(OPT_IncrementType_Absolute, New System.EventArgs())
        End If

        LBL_LengthSegments.Enabled = True
        TXT_LengthSegments.Enabled = True

        ' The Mach increment is disabled but its text is not cleared, so the value returns if a
        ' Mach-based method is chosen later.
        LBL_MachIncrement.Enabled = False
        TXT_MachIncrement.Enabled = False

        If Len(TXT_LengthSegments.Text) = 0 Then
            TXT_LengthSegments.Text = "2"
        End If

        If TXT_LengthSegments.Enabled = True And TXT_LengthSegments.Visible = True Then
            TXT_LengthSegments.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The lumped methods pass False for the container call's third argument. They do not enable
    ''' the length or Mach increment controls.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LumpedAdiabatic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LumpedAdiabatic.CheckedChanged

        EnableControlsInContainer(Me, FRM_Control, False, False, True)
        LBL_IsothermalTemperature.Enabled = False
        EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""
        CMB_IsothermalTemperatureUnits.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False

        ' Lumped methods force lumped-first off and disable it, whatever CalledFromMenu holds.
        CHK_UseLumpedMethodFirst.Enabled = False
        CHK_UseLumpedMethodFirst.CheckState = System.Windows.Forms.CheckState.Unchecked

        LBL_SolutionExplanation.Text = "The Lumped Adiabatic Method " & _
                "ignores all heat transfer input on pipes and junction elevation changes. " & _
                "For most applications junction elevation effects are negligible."
        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text & _
               " It offers greatly reduced solution times and improved convergence."

    End Sub

    ''' <summary>
    ''' This is the only method handler that enables the isothermal temperature box, its units and
    ''' the pipe-override check box.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LumpedIsothermal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LumpedIsothermal.CheckedChanged

        EnableControlsInContainer(Me, FRM_Control, False, False, True)
        LBL_IsothermalTemperature.Enabled = True
        ' The temperature text is not cleared here, so a temperature that was entered or loaded
        ' earlier is kept.
        EnableTextBox(TXT_IsothermalTemperature, True, False, False)
        CMB_IsothermalTemperatureUnits.Enabled = True
        CHK_AllowIsothermalPipeOverride.Enabled = True

        CHK_UseLumpedMethodFirst.Enabled = False
        CHK_UseLumpedMethodFirst.CheckState = System.Windows.Forms.CheckState.Unchecked

        LBL_SolutionExplanation.Text = "The Lumped Isothermal Method " & _
                "sets all pipes to the specified termperature and ignores " & _
                "junction elevation changes. For most applications junction elevation " & _
                "effects are negligible."
        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text & _
              " It offers greatly reduced solution times and improved convergence."

        ' While LoadFlag is True the temperature box is not focused, so focus stays where it is.
        If LoadFlag = False Then
            With TXT_IsothermalTemperature
                If .Visible = True And .Enabled = True Then
                    .Focus()
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' The Mach-based method with a length limit enables both the Mach increment and the length
    ''' controls. It uses the same empty-field starting values as the length-based variant.
    ''' </summary>
    Private Sub OPT_SolutionMethod_MachLengthLimits_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_MachLengthLimits.CheckedChanged

        EnableControlsInContainer(Me, FRM_Control, True, False, True)
        LBL_IsothermalTemperature.Enabled = False
        EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""
        CMB_IsothermalTemperatureUnits.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False

        If CalledFromMenu = True Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If

        LBL_SolutionExplanation.Text = "The Mach Number March Method " &
               "solves the governing equations by marching down each pipe" &
               " in increments of Mach number. This method offers more " &
               "accurate answers especially when Mach" &
               " Numbers are high" & " (>0.5) and when sonic choking occurs."

        ' The appended paragraph describes the reverse switch, to Length March when a length step
        ' would exceed the maximum length.
        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text &
              ControlChars.NewLine & ControlChars.NewLine &
            "When the length required to reach " &
             "the specified Mach Number exceeds the Maximum Length Step criteria for a particular pipe, the solution method " &
             "changes to the Length March method to ensure that length steps are not too large across the computing section."

        OPT_IncrementType_Percentage.Enabled = True
        OPT_IncrementType_Absolute.Enabled = True

        'If neither an absolute or percentage increment was specified by the user, set the percentage option
        'as the default.
        If OPT_IncrementType_Percentage.Checked = False And OPT_IncrementType_Absolute.Checked = False Then
            OPT_IncrementType_Percentage.Checked = True
        End If

        If OPT_IncrementType_Percentage.Checked = True Then
            CMB_LengthUnits.Enabled = False
            OPT_IncrementType_Percentage_CheckedChanged(OPT_IncrementType_Percentage, New System.EventArgs())
        Else
            CMB_LengthUnits.Enabled = True
            OPT_IncrementType_Absolute_CheckedChanged(OPT_IncrementType_Absolute, New System.EventArgs())
        End If

        LBL_LengthSegments.Enabled = True
        TXT_LengthSegments.Enabled = True

        LBL_MachIncrement.Enabled = True
        TXT_MachIncrement.Enabled = True
        ' The label drops the "Max." prefix here because the Mach increment is the fixed step for
        ' this method.
        LBL_MachIncrement.Text = "Mach &Number Increment:"

        If Len(TXT_MachIncrement.Text) = 0 Then
            TXT_MachIncrement.Text = ".01"
        End If
        If Len(TXT_LengthSegments.Text) = 0 Then
            TXT_LengthSegments.Text = "2"
        End If

        ' Focus goes to the Mach increment rather than the length field, because that is this
        ' method's primary step.
        If TXT_MachIncrement.Enabled = True And TXT_MachIncrement.Visible = True Then
            TXT_MachIncrement.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Mach March uses only the Mach increment. Every length-increment control is disabled, and the
    ''' increment handlers are not called.
    ''' </summary>
    Private Sub OPT_SolutionMethod_MachMarch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_MachMarch.CheckedChanged

        EnableControlsInContainer(Me, FRM_Control, True, False, True)
        LBL_IsothermalTemperature.Enabled = False
        EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""
        CMB_IsothermalTemperatureUnits.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False
        If CalledFromMenu = True Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If

        LBL_SolutionExplanation.Text = "The Mach Number March Method " & _
               "solves the governing equations by marching down each pipe" & _
               " in increments of Mach number. This method offers more " & _
               "accurate answers especially when Mach" & _
               " Numbers are high" & " (>0.5) and when sonic choking occurs."

        ' The length controls are disabled without their text being cleared or the increment-type
        ' buttons being reset, so the earlier choices return with a length-based method.
        OPT_IncrementType_Percentage.Enabled = False
        OPT_IncrementType_Absolute.Enabled = False
        CMB_LengthUnits.Enabled = False
        LBL_LengthSegments.Enabled = False
        TXT_LengthSegments.Enabled = False

        LBL_MachIncrement.Enabled = True
        TXT_MachIncrement.Enabled = True
        LBL_MachIncrement.Text = "Mach &Number Increment:"

        ' Only the Mach increment receives a starting value here, because the length field is
        ' unused.
        If Len(TXT_MachIncrement.Text) = 0 Then
            TXT_MachIncrement.Text = ".01"
        End If

        If TXT_MachIncrement.Enabled = True And TXT_MachIncrement.Visible = True Then
            TXT_MachIncrement.Focus()
        End If

    End Sub
#End Region

#Region "Menu"
    ''' <summary>
    ''' Context-menu handler that resets one group of solution settings on the current scenario to
    ''' its parent's values and then redisplays the form.
    ''' </summary>
    Private Sub cmData_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
        Handles cmData.ItemClicked

        Dim text As String
        Dim oSolutionData As SolutionInfo

        ' The wait cursor covers the reset and the reload. It is set back to Default only after
        ' Load_SolutionData returns.
        Me.Cursor = Cursors.WaitCursor

        ' The current SolutionData is held aside here and assigned back after the reload, so the
        ' SolutionData variable ends this handler holding what it held before.
        oSolutionData = SolutionData

        text = e.ClickedItem.Name

        ' The clicked item's Name selects the group number passed to SetSettingsSameAsParent: 1
        ' for tolerance, 2 for relaxation, 3 for maximum iterations, 4 for temperature limits, 5
        ' for solution method, 6 for other, 7 for advanced and 0 for all. The comparisons are
        ' case-insensitive under Option Compare Text.
        If text = mToleranceData.Name Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(1)
        ElseIf text = mRelaxationData.Name Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(2)
        ElseIf text = mMaximumIterationData.Name Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(3)
        ElseIf text = mTemperatureLimitData.Name Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(4)
        ElseIf text = mSolutionMethodData.Name Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(5)
        ElseIf text = mOtherData.Name Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(6)
        ElseIf text = mAdvancedData.Name Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(7)
        ElseIf text = mAllData.Name Then
            ' An item whose name matches none of these calls nothing on the scenario. The form is
            ' still reloaded.
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(0)
        End If

        ' The reload runs after the reset, so the controls show the scenario's settings as they
        ' now stand.
        Load_SolutionData()

        SolutionData = oSolutionData

        Me.Cursor = Cursors.Default

        ' Focus returns to the OK button once the reload is done, but only when that button can
        ' take focus.
        With BTN_OK
            If .Visible = True And .Enabled = True Then
                .Focus()
            End If
        End With

    End Sub
#End Region
#End Region

End Class
