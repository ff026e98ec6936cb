' A user control that shows the solver settings held in SolutionMethodData.fo and fills them into
' its controls when it loads. The Load handler first fills the unit combos (LoadUnits), the matrix
' method list, the local iteration list and the method combo, and stacks several controls by
' position. Only then does it call Load_SolutionData, which selects stored entries by text or
' value in those lists and so needs them filled first, and finally ArrangeForm. The pressure,
' enthalpy, flow and concentration groups share one tolerance code: 0 absolute, 1 relative, 2
' either, 3 both. LoadFlag is True from before LoadUnits until the last step of the Load handler.
Partial Friend Class AS_SolutionMethodUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' True only while the Load handler is filling controls from code; it is set before LoadUnits
    ''' and cleared as the handler's final step.
    ''' </summary>
    Private LoadFlag As Boolean

    ''' <summary>
    ''' Source of every value shown; Load_SolutionData reads its fo member and must find it assigned
    ''' before the Load event fires. It also writes to it: a SolutionMethod of 1 is changed to 6 in
    ''' place.
    ''' </summary>
    Friend SolutionMethodData As AnalysisSetup.SolutionControlData

    Public WithEvents CHK_UseLumpedMethodFirst As System.Windows.Forms.CheckBox
    Public WithEvents CHK_AllowIsothermalPipeOverride As System.Windows.Forms.CheckBox
    Public WithEvents TXT_IsothermalTemperature As System.Windows.Forms.TextBox
    Public WithEvents CMB_IsothermalTemperatureUnits As AFTUnitComboBox
    Public WithEvents CMB_LengthUnits As AFTUnitComboBox
    Public WithEvents OPT_IncrementType_Length As System.Windows.Forms.RadioButton
    Public WithEvents OPT_IncrementType_NumSegment As System.Windows.Forms.RadioButton
    Public WithEvents TXT_LengthSegments As System.Windows.Forms.TextBox
    Public WithEvents TXT_MachIncrement As System.Windows.Forms.TextBox
    Public WithEvents LBL_MachIncrement As System.Windows.Forms.Label
    Public WithEvents LBL_IsothermalTemperature As System.Windows.Forms.Label
    Public WithEvents LBL_SolutionExplanation As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents OPT_EnthalpyToleranceType_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents OPT_EnthalpyToleranceType_Relative As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Enthalpy_Tolerance_Relative As System.Windows.Forms.TextBox
    Public WithEvents CMB_Enthalpy_AbsToleranceUnits As AFTUnitComboBox
    Public WithEvents OPT_EnthalpyToleranceType_Either As System.Windows.Forms.RadioButton
    Public WithEvents OPT_EnthalpyToleranceType_Both As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Enthalpy_Tolerance_Absolute As System.Windows.Forms.TextBox
    Public WithEvents FRM_EnthalpyTolerance As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Concentration_Tolerance_Absolute As System.Windows.Forms.TextBox
    Public WithEvents OPT_ConcentrationToleranceType_Both As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ConcentrationToleranceType_Either As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Concentration_Tolerance_Relative As System.Windows.Forms.TextBox
    Public WithEvents OPT_ConcentrationToleranceType_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ConcentrationToleranceType_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ConcentrationTolerance As System.Windows.Forms.GroupBox
    Public WithEvents TXT_Flowrate_Tolerance_Absolute As System.Windows.Forms.TextBox
    Public WithEvents OPT_FlowToleranceType_Both As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FlowToleranceType_Either As System.Windows.Forms.RadioButton
    Public WithEvents CMB_Flowrate_AbsToleranceUnits As AFTUnitComboBox
    Public WithEvents TXT_Flowrate_Tolerance_Relative As System.Windows.Forms.TextBox
    Public WithEvents OPT_FlowToleranceType_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_FlowToleranceType_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Flowrate As System.Windows.Forms.GroupBox
    Public WithEvents CHK_UseExhaustivePressureTolerance As System.Windows.Forms.CheckBox
    Public WithEvents CMB_Pressure_AbsToleranceUnits As AFTUnitComboBox
    Public WithEvents TXT_Pressure_Tolerance_Relative As System.Windows.Forms.TextBox
    Public WithEvents OPT_PressureToleranceType_Relative As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PressureToleranceType_Absolute As System.Windows.Forms.RadioButton
    Public WithEvents TXT_Pressure_Tolerance_Absolute As System.Windows.Forms.TextBox
    Public WithEvents OPT_PressureToleranceType_Either As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PressureToleranceType_Both As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Pressure As System.Windows.Forms.GroupBox
    Public WithEvents TXT_AutoDetect As System.Windows.Forms.TextBox
    Public WithEvents TXT_MaxIterations As System.Windows.Forms.TextBox
    Public WithEvents TXT_LocalIterations As System.Windows.Forms.TextBox
    Public WithEvents TXT_MaximumPressureLimit As System.Windows.Forms.TextBox
    Public WithEvents TXT_MinimumPressureLimit As System.Windows.Forms.TextBox
    Public WithEvents CMB_PressureLimitUnits As AFTUnitComboBox
    Public WithEvents FRM_GlobalPressureLimits As System.Windows.Forms.GroupBox
    Public WithEvents TXT_LocalIterationTolerance As System.Windows.Forms.TextBox
    Public WithEvents CMB_LocalIteration As AFTComboBox
    Public WithEvents CMB_MatrixMethod As AFTComboBox
    Public WithEvents CHK_KeepHistory As System.Windows.Forms.CheckBox
    Public WithEvents TXT_ResistanceRelaxation As System.Windows.Forms.TextBox
    Public WithEvents CHK_UseAutoRelax As System.Windows.Forms.CheckBox
    Public WithEvents TXT_FlowRelaxation As System.Windows.Forms.TextBox
    Public WithEvents TXT_PressureRelaxation As System.Windows.Forms.TextBox
    Public WithEvents OPT_Relax_Automatic As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Relax_Fixed As System.Windows.Forms.RadioButton
    Public WithEvents CMB_TemperatureLimitUnits As AFTUnitComboBox
    Public WithEvents TXT_MinimumTemperatureLimit As System.Windows.Forms.TextBox
    Public WithEvents TXT_MaximumTemperatureLimit As System.Windows.Forms.TextBox
    Public WithEvents FRM_GlobalTemperatureLimits As System.Windows.Forms.GroupBox
    Public WithEvents CHK_NoEnergyBalance As System.Windows.Forms.CheckBox
    Public WithEvents CHK_NoFlowBalance As System.Windows.Forms.CheckBox
    Public WithEvents TXT_SolverNonprogress As System.Windows.Forms.TextBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents mTemperatureLimitData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TXT_NumHEXThermSections As System.Windows.Forms.TextBox
    Friend WithEvents LBL_NumHEXThermSections As System.Windows.Forms.Label
    Friend WithEvents TXT_NumPipeThermSections As System.Windows.Forms.TextBox
    Friend WithEvents LBL_NumPipeThermSections As System.Windows.Forms.Label
    Friend WithEvents LBL_HEXLimitation As System.Windows.Forms.Label
    Public WithEvents BTN_AdvDefaults As System.Windows.Forms.Button
    Friend WithEvents BTN_SameAsParent As AFTButtonSplit
    Public WithEvents TXT_NumSegments As System.Windows.Forms.TextBox
    Public WithEvents OPT_Recommended As System.Windows.Forms.RadioButton
    Public WithEvents OPT_UserSpecified As System.Windows.Forms.RadioButton
    Public WithEvents CMB_MethodType As AFTComboBox

    Private Sub SolutionControlForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Integer division by &H10000 drops the key code bits and keeps the modifier bits, e.g.
        ' Ctrl+K gives KeyData &H2004B and a result of 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' Modifiers must equal Control exactly, so Ctrl+Shift+K does not take this branch.
        If eventArgs.Modifiers = (System.Windows.Forms.Keys.Control) And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 goes through the help button's own click handler, so both paths run the same
            ' code.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
    End Sub

    Private Sub SolutionControlForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Hidden while controls are filled and moved, then shown again near the end of this
        ' handler.
        Me.Visible = False
        Call CommonControls.SetFonts(Me)

#If Not Debugging Then
        ' In builds without the Debugging constant and when running in EXE_Mode, errors from here
        ' on skip to the next statement, so one failing step does not stop the rest of the
        ' loading.
        If EXE_Mode Then
            On Error Resume Next
        End If
#End If

        Cancelled = False

        ' Raised before any combo is filled or selected, so it covers every change made by the
        ' steps below.
        LoadFlag = True
        ' Must run before Load_SolutionData, which selects stored unit text in these combos and
        ' only gets a match if the lists are already filled.
        LoadUnits()

        Dim IsLoaded As Boolean

        ' Three entries with values 0 to 2; value 0 is the default selection until
        ' Load_SolutionData selects the stored .MatrixMethod by value.
        With CMB_MatrixMethod
            .BindStart()
            For i As Integer = 0 To 2
                .AFTListAdd(GetMatrixMethodText(i), i)
            Next
            .BindEnd()
            .SelectedIndex = .AFTListGetIndex(0)
        End With
        ' Fills the local iteration retry list from 0 to 10 in steps of 1.
        CommonControls.FillComboNumbersValue(CMB_LocalIteration, 0, 10, 1, "", True)
        ' A default of 3 that Load_SolutionData later replaces with the stored
        ' MaxLocalIterationRetries.
        IsLoaded = CommonControls.Change_ComboBox_ListIndex(CMB_LocalIteration, "3", False, False, False)

        ' The pipe thermal section row is hidden and the heat exchanger row is moved up into its
        ' slot, with the limitation label placed 26 pixels below the heat exchanger text box.
        LBL_NumPipeThermSections.Visible = False
        TXT_NumPipeThermSections.Visible = False
        LBL_NumHEXThermSections.Top = LBL_NumPipeThermSections.Top
        TXT_NumHEXThermSections.Top = TXT_NumPipeThermSections.Top
        LBL_HEXLimitation.Top = TXT_NumHEXThermSections.Top + 26

        ' Fills the method combo before Load_SolutionData sets its SelectedIndex from
        ' IndexFromSolutionMethod.
        Call LoadMethodCombo()
        ' Controls below are stacked from the Mach increment label; e.g. label Top 100 and Height
        ' 20 put this check box at 130 and the isothermal label at 135.
        CHK_UseLumpedMethodFirst.Top = LBL_MachIncrement.Top + LBL_MachIncrement.Height + 10

        LBL_IsothermalTemperature.Top = LBL_MachIncrement.Top + LBL_MachIncrement.Height + 15
        ' The text box and units combo sit 5 pixels and the check box 2 pixels above the
        ' isothermal label to line up with its text.
        TXT_IsothermalTemperature.Top = LBL_IsothermalTemperature.Top - 5
        CMB_IsothermalTemperatureUnits.Top = LBL_IsothermalTemperature.Top - 5
        CHK_AllowIsothermalPipeOverride.Top = LBL_IsothermalTemperature.Top - 2

        ' Each control is placed 10 pixels below the previous one, so moving an earlier control
        ' moves all of these.
        LBL_SolutionExplanation.Top = CHK_UseLumpedMethodFirst.Top + CHK_UseLumpedMethodFirst.Height + 10

        BTN_SameAsParent.Top = LBL_SolutionExplanation.Top + LBL_SolutionExplanation.Height + 10

        ' Runs once, after all lists are filled and positioned, to copy the stored settings into
        ' the controls.
        Call Load_SolutionData()

        ' Runs after the data load, so it sees the controls already holding the stored values.
        Call ArrangeForm()
        ' Keep history can only be changed when this control was opened from the menu.
        If CalledFromMenu = False Then
            CHK_KeepHistory.Enabled = False
        End If
        ' The same-as-parent button is shown only at complexity level 100 or above, and is
        ' disabled for scenario number 1.
        If ComplexityLevel >= 100 Then
            If ScenarioMgr.CurrentNumber = 1 Then
                BTN_SameAsParent.Enabled = False
            End If
        Else
            BTN_SameAsParent.Visible = False
        End If

        ' Removes that token from the application name, trims the rest and adds " &Defaults"; the
        ' ampersand makes D the button's access key.
        BTN_AdvDefaults.Text = AFTAppName.Replace("RENVEVIA", "").Trim & " &Defaults"

        Me.Visible = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Set the temperature limit menu item text
        mTemperatureLimitData.Text = "Temperature and Pressure Limit Data"
        ' Cleared last so that every programmatic change above happens while the flag is True.
        LoadFlag = False

    End Sub
    ''' <summary>
    ''' Sub to load data based on the stored solver methodology data
    ''' </summary>
    ''' <remarks>
    ''' Called only ONCE when Solution Data Control form is loaded
    ''' </remarks>
    Private Sub Load_SolutionData()
        ' Receives whether each Change_ComboBox_ListIndex call found the requested entry; only the
        ' isothermal and limit blocks act on it.
        Dim IsLoaded As Boolean
        With SolutionMethodData.fo
            'Initialize the pressure tolerances
            TXT_Pressure_Tolerance_Absolute.Text = ""
            ' Both tolerance boxes are blanked first so a box not used by the stored type stays
            ' empty.
            TXT_Pressure_Tolerance_Relative.Text = ""

            ' Unchecks the group's radio buttons; a type other than 0 to 3 then leaves none
            ' selected.
            ClearOptions(FRM_Pressure)
            Select Case .PressureType
                Case 0
                    OPT_PressureToleranceType_Absolute.Checked = True
                Case 1
                    OPT_PressureToleranceType_Relative.Checked = True
                Case 3
                    OPT_PressureToleranceType_Both.Checked = True
                Case 2
                    OPT_PressureToleranceType_Either.Checked = True
            End Select

            ' Fills only the boxes the type uses, e.g. type 1 fills the relative box alone and
            ' leaves the absolute box blank and the units combo unchanged; units are selected only
            ' for types 0, 2 and 3.
            Select Case .PressureType
                Case 0
                    TXT_Pressure_Tolerance_Absolute.Text = ToSTR(.AbsPressure)
                    IsLoaded = Change_ComboBox_ListIndex(CMB_Pressure_AbsToleranceUnits, .PressureUnits.Trim, False, False, False)
                Case 1
                    TXT_Pressure_Tolerance_Relative.Text = ToSTR(.RelPressure)
                Case 2, 3
                    TXT_Pressure_Tolerance_Absolute.Text = ToSTR(.AbsPressure)
                    TXT_Pressure_Tolerance_Relative.Text = ToSTR(.RelPressure)
                    IsLoaded = Change_ComboBox_ListIndex(CMB_Pressure_AbsToleranceUnits, .PressureUnits.Trim, False, False, False)
            End Select
            CHK_UseExhaustivePressureTolerance.Checked = .UseExhaustivePressureTolerance

            ' Enables or disables both the enthalpy and temperature limit frames; the temperature
            ' limit block further down checks that frame's Enabled state, so this step must come
            ' first.
            If IsHeatTransferModeled() Then
                CommonControls.EnableControlsInContainer(Nothing, FRM_EnthalpyTolerance, True, False, True)
                CommonControls.EnableControlsInContainer(Nothing, FRM_GlobalTemperatureLimits, True, False, True)
                'enthalpy
                TXT_Enthalpy_Tolerance_Absolute.Text = ""
                TXT_Enthalpy_Tolerance_Relative.Text = ""
                ClearOptions(FRM_EnthalpyTolerance)

                Select Case .TemperatureEnthalpyType
                    Case 0
                        OPT_EnthalpyToleranceType_Absolute.Checked = True
                    Case 1
                        OPT_EnthalpyToleranceType_Relative.Checked = True
                    Case 3
                        OPT_EnthalpyToleranceType_Both.Checked = True
                    Case 2
                        OPT_EnthalpyToleranceType_Either.Checked = True
                End Select

                Select Case .TemperatureEnthalpyType
                    Case 0
                        TXT_Enthalpy_Tolerance_Absolute.Text = ToSTR(.AbsTemperatureEnthalpy)
                        IsLoaded = Change_ComboBox_ListIndex(CMB_Enthalpy_AbsToleranceUnits, .TemperatureEnthalpyUnits.Trim, False, False, False)
                    Case 1
                        TXT_Enthalpy_Tolerance_Relative.Text = ToSTR(.RelTemperatureEnthalpy)
                    Case 2, 3
                        TXT_Enthalpy_Tolerance_Absolute.Text = ToSTR(.AbsTemperatureEnthalpy)
                        TXT_Enthalpy_Tolerance_Relative.Text = ToSTR(.RelTemperatureEnthalpy)
                        IsLoaded = Change_ComboBox_ListIndex(CMB_Enthalpy_AbsToleranceUnits, .TemperatureEnthalpyUnits.Trim, False, False, False)
                End Select
            Else
                ' Without heat transfer the enthalpy boxes keep whatever text they already had and
                ' the frames are disabled.
                CommonControls.EnableControlsInContainer(Nothing, FRM_EnthalpyTolerance, False, False, True)
                CommonControls.EnableControlsInContainer(Nothing, FRM_GlobalTemperatureLimits, False, False, True)
            End If

            'Initialize the flowrate tolerances
            TXT_Flowrate_Tolerance_Absolute.Text = ""
            TXT_Flowrate_Tolerance_Relative.Text = ""

            ClearOptions(FRM_Flowrate)
            ' Same 0 to 3 coding as pressure; units are selected only when an absolute flow value
            ' is used.
            Select Case .FlowType
                Case 0
                    OPT_FlowToleranceType_Absolute.Checked = True
                Case 1
                    OPT_FlowToleranceType_Relative.Checked = True
                Case 3
                    OPT_FlowToleranceType_Both.Checked = True
                Case 2
                    OPT_FlowToleranceType_Either.Checked = True
            End Select

            Select Case .FlowType
                Case 0
                    TXT_Flowrate_Tolerance_Absolute.Text = ToSTR(.AbsFlow)
                    IsLoaded = Change_ComboBox_ListIndex(CMB_Flowrate_AbsToleranceUnits, .FlowUnits.Trim, False, False, False)
                Case 1
                    TXT_Flowrate_Tolerance_Relative.Text = ToSTR(.RelFlow)
                Case 2, 3
                    TXT_Flowrate_Tolerance_Absolute.Text = ToSTR(.AbsFlow)
                    TXT_Flowrate_Tolerance_Relative.Text = ToSTR(.RelFlow)
                    IsLoaded = Change_ComboBox_ListIndex(CMB_Flowrate_AbsToleranceUnits, .FlowUnits.Trim, False, False, False)
            End Select
            TXT_Concentration_Tolerance_Absolute.Text = ""
            TXT_Concentration_Tolerance_Relative.Text = ""

            ClearOptions(FRM_ConcentrationTolerance)
            Select Case .ConcentrationType
                Case 0
                    OPT_ConcentrationToleranceType_Absolute.Checked = True
                Case 1
                    OPT_ConcentrationToleranceType_Relative.Checked = True
                Case 3
                    OPT_ConcentrationToleranceType_Both.Checked = True
                Case 2
                    OPT_ConcentrationToleranceType_Either.Checked = True
            End Select

            ' Concentration has no units combo, so only the text boxes are filled.
            Select Case .ConcentrationType
                Case 0
                    TXT_Concentration_Tolerance_Absolute.Text = ToSTR(.AbsConcentration)
                Case 1
                    TXT_Concentration_Tolerance_Relative.Text = ToSTR(.RelConcentration)
                Case 2, 3
                    TXT_Concentration_Tolerance_Absolute.Text = ToSTR(.AbsConcentration)
                    TXT_Concentration_Tolerance_Relative.Text = ToSTR(.RelConcentration)
            End Select

            ' 0 selects automatic relaxation and 1 fixed; other values leave both options as they
            ' were.
            Select Case .RelaxationType
                Case 0
                    OPT_Relax_Automatic.Checked = True
                Case 1
                    OPT_Relax_Fixed.Checked = True
            End Select

            ' The three relaxation factors are loaded only for fixed relaxation; the auto-relax
            ' flag is compared with -1, the integer form of True, and any other value unchecks it.
            If .RelaxationType = 1 Then
                TXT_FlowRelaxation.Text = ToSTR(.FlowRelaxation)
                TXT_PressureRelaxation.Text = ToSTR(.PressureRelaxation)
                TXT_ResistanceRelaxation.Text = ToSTR(.ResistanceRelaxation)
                If .UseAutoRelaxWhenFixed = -1 Then
                    CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End If

            'Clear the solution radio button array
            ClearOptions(_FRM_TabFolder_0)
            ' Method 1 is rewritten to 6 in the stored data itself, before IndexFromSolutionMethod
            ' reads it, so the change remains in SolutionMethodData after loading.
            If .SolutionMethod = 1 Then .SolutionMethod = 6
            If .UseRecommendedMethod Then
                OPT_Recommended.Checked = True
            Else
                OPT_UserSpecified.Checked = True
            End If
            CMB_MethodType.SelectedIndex = IndexFromSolutionMethod()
            SetIncremType(.IncremType)
            ' Method 0 and any method not listed here, such as 6, load none of the method-specific
            ' fields.
            Select Case .SolutionMethod
                Case 0
                Case 7
                    'set the isothermal type, temp
                    TXT_IsothermalTemperature.Text = ""
                    ' The temperature is shown only when its units exist and the combo accepted
                    ' them, so a value never appears without units.
                    If UnitsExist(.IsothermalTemperatureUnits) Then
                        IsLoaded = Change_ComboBox_ListIndex(CMB_IsothermalTemperatureUnits, .IsothermalTemperatureUnits.Trim, False, False, False)
                        If IsLoaded = True Then
                            TXT_IsothermalTemperature.Text = ToSTR(.IsothermalTemperature)
                        End If
                    End If
                    SetCheckBox(CHK_AllowIsothermalPipeOverride, .UsePipeIsothermalWhenAvailable)
                Case 2 To 5
                    ' Mach increment applies to methods 2, 4 and 5, and length segments to 3, 4
                    ' and 5; method 4 fills both. Values of zero or below leave the box blank.
                    If .SolutionMethod = 2 OrElse .SolutionMethod >= 4 Then
                        If .MachSize > 0 Then
                            TXT_MachIncrement.Text = ToSTR(.MachSize)
                        End If
                    End If
                    If .SolutionMethod = 3 OrElse .SolutionMethod >= 4 Then
                        If .LengthSegments > 0 Then
                            TXT_LengthSegments.Text = ToSTR(.LengthSegments)
                        End If
                        ' The same positive segment value goes into both the length and the
                        ' number-of-segments boxes.
                        If .LengthSegments > 0 Then TXT_NumSegments.Text = ToSTR(.LengthSegments)
                        ' Stored segment units decide the increment type: none means a segment
                        ' count, otherwise a length in those units.
                        If UnitsExist(.LengthSegmentUnits) = False Then
                            OPT_IncrementType_NumSegment.Checked = True
                        Else
                            OPT_IncrementType_Length.Checked = True
                            IsLoaded = Change_ComboBox_ListIndex(CMB_LengthUnits, .LengthSegmentUnits, False, False, False)
                        End If

                    End If
                    SetCheckBox(CHK_UseLumpedMethodFirst, .UseLumpedMethodToInitialize)
            End Select

            ' The check boxes are inverted: checked means the balance is off, e.g. EnergyBalance
            ' False checks the no-energy-balance box.
            If .EnergyBalance = False Then
                CHK_NoEnergyBalance.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_NoEnergyBalance.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            If .FlowBalance = False Then
                CHK_NoFlowBalance.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_NoFlowBalance.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            ' Depends on the Enabled state set by the heat transfer check above. Limits at or
            ' below -10000 are left blank, as are both limits if their units are missing or not
            ' found in the combo.
            If FRM_GlobalTemperatureLimits.Enabled = True Then
                TXT_MaximumTemperatureLimit.Text = ""
                TXT_MinimumTemperatureLimit.Text = ""
                If UnitsExist(.MaxMinTemperatureLimitUnits) Then
                    IsLoaded = Change_ComboBox_ListIndex(CMB_TemperatureLimitUnits, .MaxMinTemperatureLimitUnits.Trim, False, False, False)
                    If IsLoaded = True Then
                        If .MaxTemperatureLimit > -10000.0# Then TXT_MaximumTemperatureLimit.Text = ToSTR(.MaxTemperatureLimit)
                        If .MinTemperatureLimit > -10000.0# Then TXT_MinimumTemperatureLimit.Text = ToSTR(.MinTemperatureLimit)
                    End If
                End If
            End If
            ' Same rules as the temperature limits, gated by the pressure limit frame's Enabled
            ' state.
            If FRM_GlobalPressureLimits.Enabled = True Then
                TXT_MaximumPressureLimit.Text = ""
                TXT_MinimumPressureLimit.Text = ""
                If UnitsExist(.MaxMinPressureLimitUnits) Then
                    IsLoaded = Change_ComboBox_ListIndex(CMB_PressureLimitUnits, .MaxMinPressureLimitUnits.Trim, False, False, False)
                    If IsLoaded = True Then
                        If .MaxPressureLimit > -10000.0# Then TXT_MaximumPressureLimit.Text = ToSTR(.MaxPressureLimit)
                        If .MinPressureLimit > -10000.0# Then TXT_MinimumPressureLimit.Text = ToSTR(.MinPressureLimit)
                    End If
                End If
            End If
            TXT_MaxIterations.Text = ToSTR(.MaxIterations)
            TXT_LocalIterations.Text = ToSTR(.Max_Local_Iterations)
            ' Selects the retry count by its text, replacing the default of 3 set during Load.
            IsLoaded = Change_ComboBox_ListIndex(CMB_LocalIteration, ToSTR(.MaxLocalIterationRetries), False, False, False)
            TXT_LocalIterationTolerance.Text = ToSTR(.ToleranceOnLocalIteration)
            ' The nonprogress count is loaded only when some component uses automated sizing;
            ' otherwise the box keeps its existing text.
            If IsAutomatedSizingUsedAny() = True Then
                'available only for automated sizing components
                TXT_SolverNonprogress.Text = ToSTR(.SolverNonProgressIterations)
            End If
            ' The stored value is assigned straight to CheckState, so 0 is unchecked, 1 checked
            ' and 2 indeterminate.
            CHK_KeepHistory.CheckState = .KeepHistory
            ' Selects by stored value rather than by list position, replacing the default of value
            ' 0 set during Load.
            CMB_MatrixMethod.SelectedIndex = CMB_MatrixMethod.AFTListGetIndex(.MatrixMethod)
            ' Only a positive count is shown; zero or less leaves the box as it was.
            If .MaxIterBetweenFlowChangeLowering > 0 Then TXT_AutoDetect.Text = ToSTR(.MaxIterBetweenFlowChangeLowering)

            'set heat exchanger thermal section data
            TXT_NumHEXThermSections.Text = ToSTR(.NumHEXThermSections)

            ' Fixed help text that lists the heat exchanger models thermal sectioning supports,
            ' shown in the label placed below the section count.
            Dim tempString As String = "Heat exchanger thermal sectioning only works for these heat exchanger models:" & vbCrLf
            tempString += vbCrLf & "  - Controlled Downstream Temperature"
            tempString += vbCrLf & "  - Enthalpy Stagnation Rise"
            tempString += vbCrLf & "  - Specified Heat Rate In Constant"
            tempString += vbCrLf & "  - Specified Heat Rate In vs. Flow"
            tempString += vbCrLf & "  - Temperature Stagnation Rise"
            LBL_HEXLimitation.Text = tempString

            ' Called last, after all other fields in the With block are loaded.
            Call FillAdvancedGrid()
        End With

    End Sub
    ''' <summary>
    ''' Fills every unit combo the data load selects from; Load must call this before
    ''' Load_SolutionData.
    ''' </summary>
    Private Sub LoadUnits()

        ' Parentheses around the combo pass the reference by value, so even a ByRef parameter
        ' cannot replace the control field itself. The pressure tolerance combo is filled by two
        ' calls in a row.
        LoadInitialPressureUnits(ComponentData.ParameterData.PressureType, (CMB_Pressure_AbsToleranceUnits), True)
        LoadFlowRateUnits(ComponentData.ParameterData.FlowType, (CMB_Flowrate_AbsToleranceUnits))
        Load_PressureAbsolute_Units(CMB_Pressure_AbsToleranceUnits)
        Load_MassFlowRate_Units(CMB_Flowrate_AbsToleranceUnits)
        Load_Enthalpy_Units(CMB_Enthalpy_AbsToleranceUnits)
        Load_Temperature_Units(CMB_TemperatureLimitUnits)
        Load_Pressure_Units(CMB_PressureLimitUnits)
        ' The isothermal units combo gets the same temperature list as the temperature limit
        ' combo.
        Load_Temperature_Units(CMB_IsothermalTemperatureUnits)
    End Sub

End Class
