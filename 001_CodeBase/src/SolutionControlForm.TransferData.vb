' Moves the solution-control form's entries into COMPDATA.SolutionData and keeps the form's
' controls in step with the chosen options. TransferSolutionData reads tolerances, relaxation,
' method-specific inputs, limits, iteration counts and the advanced-parameter grid in a fixed
' order. Along the way it tracks a SolConvProb flag that a zero required value clears, and it
' stores that flag in FORMMDI(0) at the end. ArrangeForm and ShowFromSolutionProgress share the
' CalledFromMenu field: ShowFromSolutionProgress sets it False, and ArrangeForm then locks the
' method buttons that are not selected. The user-default button and the pressure-tolerance option
' handlers load preference values and enable the inputs that the chosen tolerance type needs.
Option Compare Text

Partial Friend Class SolutionControlForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Order matters here. FlowBalance and EnergyBalance are first set from checkboxes and later
	''' replaced by grid rows 3 and 4. FORMMDI(0) is written only at the very end, so it reflects
	''' every check made before it.
	''' </summary>
	Private Sub TransferSolutionData()
		Dim i As Integer
		Dim WorkValue As Single
		Dim SolConvProb As Boolean
		Dim TheGridRow As Integer
		'Lets default these flags to true
		SolConvProb = True
		With COMPDATA.SolutionData
			.AbsPressure = CSingle(TXT_Pressure_Tolerance_Absolute.Text, False, False)
			.RelPressure = CSingle(TXT_Pressure_Tolerance_Relative.Text, False, False)
		End With
		
		' The value from GetOption is used as a type code. In the checks below, type 0 never needs
		' the relative value and type 1 never needs the absolute value, while any other type needs
		' both. For example, type 2 with a relative entry of 0 clears SolConvProb.
		COMPDATA.SolutionData.PressureType = GetOption(FRM_Pressure, -1)
		
		' Units come from the combo for every type that uses the absolute value. Type 1, which
		' skips the absolute check below, stores None.
		If COMPDATA.SolutionData.PressureType <> 1 Then
			COMPDATA.SolutionData.PressureUnits = CMB_Pressure_AbsToleranceUnits.Text
		Else
			COMPDATA.SolutionData.PressureUnits = "None"
		End If
		
		If (COMPDATA.SolutionData.PressureType <> 0) And (COMPDATA.SolutionData.RelPressure = 0) Then
			SolConvProb = False
		End If
		
		If (COMPDATA.SolutionData.PressureType <> 1) And (COMPDATA.SolutionData.AbsPressure = 0) Then
			SolConvProb = False
		End If
		
		COMPDATA.SolutionData.UseExhaustivePressureTolerance = CHK_UseExhaustivePressureTolerance.Checked
		
		With COMPDATA.SolutionData
			.AbsTemperatureEnthalpy = CSingle(TXT_Enthalpy_Tolerance_Absolute.Text, False, False)
			.RelTemperatureEnthalpy = CSingle(TXT_Enthalpy_Tolerance_Relative.Text, False, False)
		End With
		
		COMPDATA.SolutionData.TemperatureEnthalpyType = GetOption(FRM_EnthalpyTolerance, -1)
		
		If COMPDATA.SolutionData.TemperatureEnthalpyType <> 1 Then
			COMPDATA.SolutionData.TemperatureEnthalpyUnits = CMB_Enthalpy_AbsToleranceUnits.Text
		Else
			COMPDATA.SolutionData.TemperatureEnthalpyUnits = "None"
		End If
		
		' The enthalpy tolerances are stored whatever the model. Zero values clear SolConvProb
		' only when IsHeatTransferModeled reports true.
		If IsHeatTransferModeled() Then
			If (COMPDATA.SolutionData.TemperatureEnthalpyType <> 0) And (COMPDATA.SolutionData.RelTemperatureEnthalpy = 0) Then
				SolConvProb = False
			End If
			If (COMPDATA.SolutionData.TemperatureEnthalpyType <> 1) And (COMPDATA.SolutionData.AbsTemperatureEnthalpy = 0) Then
				SolConvProb = False
			End If
		End If
		
		With COMPDATA.SolutionData
			.AbsFlow = CSingle(TXT_Flowrate_Tolerance_Absolute.Text, False, False)
			.RelFlow = CSingle(TXT_Flowrate_Tolerance_Relative.Text, False, False)
		End With
		
		' Flow follows the same type-code rules as pressure.
		COMPDATA.SolutionData.FlowType = GetOption(FRM_Flowrate, -1)
		
		If COMPDATA.SolutionData.FlowType <> 1 Then
			COMPDATA.SolutionData.FlowUnits = CMB_Flowrate_AbsToleranceUnits.Text
		Else
			COMPDATA.SolutionData.FlowUnits = "None"
		End If
		
		If (COMPDATA.SolutionData.FlowType <> 0) And (COMPDATA.SolutionData.RelFlow = 0) Then
			SolConvProb = False
		End If
		
		If (COMPDATA.SolutionData.FlowType <> 1) And (COMPDATA.SolutionData.AbsFlow = 0) Then
			SolConvProb = False
		End If
		
		With COMPDATA.SolutionData
			.AbsConcentration = CSingle(TXT_Concentration_Tolerance_Absolute.Text, False, False)
			.RelConcentration = CSingle(TXT_Concentration_Tolerance_Relative.Text, False, False)
		End With

		COMPDATA.SolutionData.ConcentrationType = GetOption(FRM_ConcentrationTolerance, -1)
		
		' Concentration has no units combo, so any type other than 1 records Percent.
		If COMPDATA.SolutionData.ConcentrationType <> 1 Then
			COMPDATA.SolutionData.ConcentrationUnits = "Percent"
		Else
			COMPDATA.SolutionData.ConcentrationUnits = "None"
		End If
		
		If (COMPDATA.SolutionData.ConcentrationType <> 0) And (COMPDATA.SolutionData.RelConcentration = 0) Then
			SolConvProb = False
		End If
		
		If (COMPDATA.SolutionData.ConcentrationType <> 1) And (COMPDATA.SolutionData.AbsConcentration = 0) Then
			SolConvProb = False
		End If

		
		COMPDATA.SolutionData.RelaxationType = GetOption(FRM_Relax, -1)
		
		' Relaxation factors are read only for relaxation type 1. For any other type, the stored
		' factors and UseAutoRelaxWhenFixed keep their previous values. Any single zero factor
		' clears SolConvProb.
		If COMPDATA.SolutionData.RelaxationType = 1 Then
			With COMPDATA.SolutionData
				.FlowRelaxation = CSingle(TXT_FlowRelaxation.Text, False, False)
				.PressureRelaxation = CSingle(TXT_PressureRelaxation.Text, False, False)
				.ResistanceRelaxation = CSingle(Me.TXT_ResistanceRelaxation.Text, False, False)
			End With
			If COMPDATA.SolutionData.FlowRelaxation = 0 Or COMPDATA.SolutionData.PressureRelaxation = 0 Or COMPDATA.SolutionData.ResistanceRelaxation = 0 Then
				SolConvProb = False
			End If
			' CheckState 1 is Checked, and the flag is stored as -1 or 0 rather than as a Boolean.
			If Me.CHK_UseAutoRelax.CheckState = 1 Then
				COMPDATA.SolutionData.UseAutoRelaxWhenFixed = -1
			Else
				COMPDATA.SolutionData.UseAutoRelaxWhenFixed = 0
			End If
		End If
		
		' GetOption on _FRM_TabFolder_0 supplies the method number tested by the Select Case
		' below.
		COMPDATA.SolutionData.SolutionMethod = GetOption(_FRM_TabFolder_0, -1)
		' Both units are reset to None before the method switch, so only the methods that use them
		' overwrite the value.
		COMPDATA.SolutionData.LengthSegmentUnits = "None"
		COMPDATA.SolutionData.IsothermalTemperatureUnits = "None"
		
		Select Case COMPDATA.SolutionData.SolutionMethod
			Case 6
				COMPDATA.SolutionData.UseLumpedMethodToInitialize = False
				
			Case 7
				' An empty isothermal temperature clears SolConvProb and leaves the stored
				' temperature and the pipe override untouched.
				If Len(TXT_IsothermalTemperature.Text) > 0 Then
                    COMPDATA.SolutionData.IsothermalTemperatureUnits = Trim(CMB_IsothermalTemperatureUnits.Text)
                    COMPDATA.SolutionData.IsothermalTemperature = CSingle(TXT_IsothermalTemperature.Text, False, False)
                    COMPDATA.SolutionData.UsePipeIsothermalWhenAvailable = CommonControls.IsCheckBoxChecked(CHK_AllowIsothermalPipeOverride)
                Else
					SolConvProb = False
				End If
				
				COMPDATA.SolutionData.UseLumpedMethodToInitialize = False
				
			' Methods 4 and 5 pass through both inner branches, so they read both length segments
			' and Mach size. Method 3 reads only length, and method 2 reads only Mach. Method
			' values outside 2 to 7 leave UseLumpedMethodToInitialize as it was.
			Case 2, 3, 4, 5
                Select Case COMPDATA.SolutionData.SolutionMethod
                    Case 3, 4, 5
                        COMPDATA.SolutionData.LengthSegments = CSingle(TXT_LengthSegments.Text, False, False)
                        ' A percentage increment carries no length unit.
                        If OPT_IncrementType_Percentage.Checked Then
                            COMPDATA.SolutionData.LengthSegmentUnits = "None"
                        Else
                            COMPDATA.SolutionData.LengthSegmentUnits = Trim(CMB_LengthUnits.Text)
                        End If
                        If COMPDATA.SolutionData.LengthSegments = 0 Then
                            SolConvProb = False
                        End If
                End Select
                Select Case COMPDATA.SolutionData.SolutionMethod
                    Case 2, 4, 5
                        COMPDATA.SolutionData.MachSize = CSingle(TXT_MachIncrement.Text, False, False)
                        If COMPDATA.SolutionData.MachSize = 0 Then
                            SolConvProb = False
                        End If
                End Select
                'If the only check box is checked, user wants to lump from start
                COMPDATA.SolutionData.UseLumpedMethodToInitialize = CommonControls.IsCheckBoxChecked(CHK_UseLumpedMethodFirst)
		End Select
		
		' These two flags are provisional. Grid rows 3 and 4 below assign FlowBalance and
		' EnergyBalance again on every call.
		If CHK_NoFlowBalance.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			COMPDATA.SolutionData.FlowBalance = True
		Else
			COMPDATA.SolutionData.FlowBalance = False
		End If
		
		If CHK_NoEnergyBalance.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			COMPDATA.SolutionData.EnergyBalance = True
		Else
			COMPDATA.SolutionData.EnergyBalance = False
		End If
		
		' The value -10000 marks a limit as not entered, so a typed value of -10000 cannot be told
		' apart from an empty box. For example, entering only a maximum of 500 gives units from
		' the combo, Max 500 and Min -10000.
		COMPDATA.SolutionData.MaxTemperatureLimit = -10000
		COMPDATA.SolutionData.MinTemperatureLimit = -10000
		
		If Len(TXT_MaximumTemperatureLimit.Text) > 0 Then
            COMPDATA.SolutionData.MaxMinTemperatureLimitUnits = Trim(CMB_TemperatureLimitUnits.Text)
            COMPDATA.SolutionData.MaxTemperatureLimit = CSingle(TXT_MaximumTemperatureLimit.Text, False, False)
		End If
		
		If Len(TXT_MinimumTemperatureLimit.Text) > 0 Then
            COMPDATA.SolutionData.MaxMinTemperatureLimitUnits = Trim(CMB_TemperatureLimitUnits.Text)
            COMPDATA.SolutionData.MinTemperatureLimit = CSingle(TXT_MinimumTemperatureLimit.Text, False, False)
		End If
		
		' Units fall back to None only when neither limit was entered.
		If COMPDATA.SolutionData.MaxTemperatureLimit = -10000 And COMPDATA.SolutionData.MinTemperatureLimit = -10000 Then
			COMPDATA.SolutionData.MaxMinTemperatureLimitUnits = "None"
		End If
		
		' Pressure limits use the same -10000 marker and the same unit rule as the temperature
		' limits.
		COMPDATA.SolutionData.MaxPressureLimit = -10000
		COMPDATA.SolutionData.MinPressureLimit = -10000
		
		If Len(TXT_MaximumPressureLimit.Text) > 0 Then
            COMPDATA.SolutionData.MaxMinPressureLimitUnits = Trim(CMB_PressureLimitUnits.Text)
            COMPDATA.SolutionData.MaxPressureLimit = CSingle(TXT_MaximumPressureLimit.Text, False, False)
		End If
		
		If Len(TXT_MinimumPressureLimit.Text) > 0 Then
            COMPDATA.SolutionData.MaxMinPressureLimitUnits = Trim(CMB_PressureLimitUnits.Text)
            COMPDATA.SolutionData.MinPressureLimit = CSingle(TXT_MinimumPressureLimit.Text, False, False)
		End If
		
		If COMPDATA.SolutionData.MaxPressureLimit = -10000 And COMPDATA.SolutionData.MinPressureLimit = -10000 Then
			COMPDATA.SolutionData.MaxMinPressureLimitUnits = "None"
		End If
		
		' Err is cleared first so that an error left over from earlier cannot force the fallback.
		' If the conversion leaves a positive Err.Number, the maximum becomes Integer.MaxValue.
		Err.Clear()
		COMPDATA.SolutionData.MaxIterations = CInteger(TXT_MaxIterations.Text, False)
		If Err.Number > 0 Then
			COMPDATA.SolutionData.MaxIterations = Integer.MaxValue
		End If
		If COMPDATA.SolutionData.MaxIterations = 0 Then
			SolConvProb = False
		End If
		
		' A zero local iteration count clears SolConvProb. Unlike MaxIterations, no Err check
		' follows this conversion.
		COMPDATA.SolutionData.Max_Local_Iterations = CLong(TXT_LocalIterations.Text, False)
		If COMPDATA.SolutionData.Max_Local_Iterations = 0 Then
			SolConvProb = False
		End If
		
		' A retry count of zero or below falls back to 3.
		COMPDATA.SolutionData.MaxLocalIterationRetries = CInt(CLong(Me.CMB_LocalIteration.Text, False))
		If COMPDATA.SolutionData.MaxLocalIterationRetries <= 0 Then
			COMPDATA.SolutionData.MaxLocalIterationRetries = 3
		End If
		
		COMPDATA.SolutionData.ToleranceOnLocalIteration = CSingle(TXT_LocalIterationTolerance.Text, False, False)
		' The local tolerance is clamped to at least 1, so 0.5 becomes 1.
		If COMPDATA.SolutionData.ToleranceOnLocalIteration < 1 Then
			COMPDATA.SolutionData.ToleranceOnLocalIteration = 1
		End If
		
		' Without automated sizing, the stored non-progress count keeps its previous value.
		If IsAutomatedSizingUsedAny() = True Then
			COMPDATA.SolutionData.SolverNonProgressIterations = CLong(TXT_SolverNonprogress.Text, False)
		End If
		
        COMPDATA.SolutionData.KeepHistory = CHK_KeepHistory.CheckState

        COMPDATA.SolutionData.MatrixMethod = CMB_MatrixMethod.AFTListSelectedValue

        ' An empty auto-detect box stores 0.
        If Len(TXT_AutoDetect.Text) > 0 Then
            COMPDATA.SolutionData.MaxIterBetweenFlowChangeLowering = CInteger(TXT_AutoDetect.Text, False)
        Else
            COMPDATA.SolutionData.MaxIterBetweenFlowChangeLowering = 0
        End If

        COMPDATA.SolutionData.NumHEXThermSections = CInteger(TXT_NumHEXThermSections.Text, False)
        ' A section count of zero or below becomes 10. The result is then copied into the heat
        ' exchanger data of each junction from 1 to MaxJctIndex whose JctType is 15, so those
        ' junctions match the global setting.
        If COMPDATA.SolutionData.NumHEXThermSections <= 0 Then
            COMPDATA.SolutionData.NumHEXThermSections = 10
        End If
        For i = 1 To MaxJctIndex
            With JctObj(i)
                If .JctType = 15 Then
                    .JHeatExch.NumThermalHexSections = COMPDATA.SolutionData.NumHEXThermSections
                End If
            End With
        Next i

		' Each advanced-parameter row is located with GridRowForObjIndex. A checked cell in column
		' 1 takes precedence over the column 2 text. Under Option Compare Text, the Yes test
		' matches any letter case.
		TheGridRow = GridRowForObjIndex(GRD_AdvancedParams, 1, 1)
		If GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TheGridRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
			COMPDATA.SolutionData.CheckRelaxResistance = True
		ElseIf GRD_AdvancedParams.TextMatrix(TheGridRow, 2) = "Yes" Then 
			COMPDATA.SolutionData.CheckRelaxResistance = True
		Else 
			COMPDATA.SolutionData.CheckRelaxResistance = False
		End If
		
		' A checked cell, or a parsed column 2 value of zero or less, gives 0.001. Only a positive
		' entry is kept.
		TheGridRow = GridRowForObjIndex(GRD_AdvancedParams, 2, 1)
		If GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TheGridRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
			COMPDATA.SolutionData.ResistanceTol = 0.001
		Else
			WorkValue = CSingle(GRD_AdvancedParams.TextMatrix(TheGridRow, 2), False, False)
			If WorkValue > 0 Then
				COMPDATA.SolutionData.ResistanceTol = WorkValue
			Else
				COMPDATA.SolutionData.ResistanceTol = 0.001
			End If
		End If
		
		' Here both a checked cell and a non-Yes value mean true, and only an unchecked row
		' reading Yes turns the balance off. This overrides the checkbox result set earlier.
		TheGridRow = GridRowForObjIndex(GRD_AdvancedParams, 3, 1)
		If GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TheGridRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
			COMPDATA.SolutionData.FlowBalance = True
		ElseIf GRD_AdvancedParams.TextMatrix(TheGridRow, 2) = "Yes" Then 
			COMPDATA.SolutionData.FlowBalance = False
		Else 
			COMPDATA.SolutionData.FlowBalance = True
		End If
		
		' Energy balance follows the same rule as row 3.
		TheGridRow = GridRowForObjIndex(GRD_AdvancedParams, 4, 1)
		If GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TheGridRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
			COMPDATA.SolutionData.EnergyBalance = True
		ElseIf GRD_AdvancedParams.TextMatrix(TheGridRow, 2) = "Yes" Then 
			COMPDATA.SolutionData.EnergyBalance = False
		Else 
			COMPDATA.SolutionData.EnergyBalance = True
		End If
		
		' Rows 5 and 6 reverse that pattern: the flag is true only when the cell is unchecked and
		' column 2 reads Yes.
		TheGridRow = GridRowForObjIndex(GRD_AdvancedParams, 5, 1)
		If GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TheGridRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
			COMPDATA.SolutionData.DisableEnthalpyMatchLogic = False
		ElseIf GRD_AdvancedParams.TextMatrix(TheGridRow, 2) = "Yes" Then 
			COMPDATA.SolutionData.DisableEnthalpyMatchLogic = True
		Else 
			COMPDATA.SolutionData.DisableEnthalpyMatchLogic = False
		End If
		
		TheGridRow = GridRowForObjIndex(GRD_AdvancedParams, 6, 1)
		If GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TheGridRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
			COMPDATA.SolutionData.UseImprovedStagStaticMethod = False
		ElseIf GRD_AdvancedParams.TextMatrix(TheGridRow, 2) = "Yes" Then 
			COMPDATA.SolutionData.UseImprovedStagStaticMethod = True
		Else 
			COMPDATA.SolutionData.UseImprovedStagStaticMethod = False
		End If

		' Minimum pressure uses the same fallback scheme as row 2, with 0.0001 as the default.
		TheGridRow = GridRowForObjIndex(GRD_AdvancedParams, 7, 1)
		If GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, TheGridRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
			COMPDATA.SolutionData.PressureMinAllowed = 0.0001
		Else
			WorkValue = CSingle(GRD_AdvancedParams.TextMatrix(TheGridRow, 2), False, False)
			If WorkValue > 0 Then
				COMPDATA.SolutionData.PressureMinAllowed = WorkValue
			Else
				COMPDATA.SolutionData.PressureMinAllowed = 0.0001
			End If
		End If

		' FORMMDI(0) receives the combined result of every zero-value check above.
		If SolConvProb = True Then
			FORMMDI(0) = True
		Else
			FORMMDI(0) = False
		End If
		
	End Sub

    ''' <summary>
    ''' Puts the form in the state used when it is opened from solution progress. CalledFromMenu is
    ''' set False, and ArrangeForm reads that field to disable the unselected method buttons. For
    ''' lumped methods 6 and 7, EnableOptions is called with False and then only the selected lumped
    ''' button is re-enabled; method 7 also locks the isothermal temperature inputs. For any other
    ''' method both lumped buttons are disabled. Both lumped-related checkboxes are disabled in
    ''' every case.
    ''' </summary>
    Public Sub ShowFromSolutionProgress()
        CalledFromMenu = False
        Select Case CommonControls.GetOption(_FRM_TabFolder_0, -1)
            Case 6
                EnableOptions(OPT_SolutionMethod_LumpedAdiabatic, False)
                OPT_SolutionMethod_LumpedAdiabatic.Enabled = True
            Case 7
                EnableOptions(OPT_SolutionMethod_LumpedIsothermal, False)
                OPT_SolutionMethod_LumpedIsothermal.Enabled = True
                LBL_IsothermalTemperature.Enabled = False
                CommonControls.EnableTextBox(TXT_IsothermalTemperature, False, False, False)
                CMB_IsothermalTemperatureUnits.Enabled = False
            Case Else
                OPT_SolutionMethod_LumpedAdiabatic.Enabled = False
                OPT_SolutionMethod_LumpedIsothermal.Enabled = False
        End Select
        CHK_UseLumpedMethodFirst.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False
    End Sub

    Private Sub ArrangeForm()

        ' Errors are suppressed only in EXE_Mode; otherwise they propagate to the caller.
        If EXE_Mode = True Then On Error Resume Next

		SetFormStyles(Me, _StandardFormEnum_NORMAL)
		
		SSTab_SpecialControls.TabVisible = True 
		FRM_HTSectioning.Visible = True
		FRM_HTSectioning.Top = FRM_SlurryParams.Top
		
		SSTab_OptimizationSpecific.TabVisible = False
		FRM_Disable.Visible = False
		
		If COMPDATA.ScenarioMgr.CurrentNumber = 1 Then
			PIC_ButtonImage.Visible = False
			BTN_SameAsParent.Enabled = False
		End If
		
		' Viewer builds hide OK and relabel Cancel as Close. So do read-only scenarios opened
		' without pfaAccessUse access.
		If ViewerVersion = True Then
			BTN_OK.Visible = False
			LBL_ReadOnly.Visible = True
			BTN_Cancel.Text = "Close"
        Else
            If COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 And FORMMDI.pfaAccess <> pfaAccessEnum.pfaAccessUse Then
                BTN_OK.Visible = False
                LBL_ReadOnly.Visible = True
                BTN_Cancel.Text = "Close"
            End If
        End If

		With BTN_AppDefaults
			.Text = Trim(AppName) & " Default"
		End With
		
		' When CalledFromMenu is False, each solution method button that is not checked is
		' disabled, leaving the current method as the only selectable one, and history keeping is
		' locked.
		If CalledFromMenu = False Then
			CHK_KeepHistory.Enabled = False
			
			With OPT_SolutionMethod_MachMarch
				If .Checked = False Then
					.Enabled = False
				End If
			End With
			
			With OPT_SolutionMethod_LengthMarch
				If .Checked = False Then
					.Enabled = False
				End If
			End With
			
			With OPT_SolutionMethod_MachLengthLimits
				If .Checked = False Then
					.Enabled = False
				End If
			End With
			
			With OPT_SolutionMethod_LengthMachLimits
				If .Checked = False Then
					.Enabled = False
				End If
			End With
			
			With OPT_SolutionMethod_LumpedAdiabatic
				If .Checked = False Then
					.Enabled = False
				End If
			End With
			
			With OPT_SolutionMethod_LumpedIsothermal
				If .Checked = False Then
					.Enabled = False
				End If
			End With
			
		End If
	End Sub

	Public Sub ShowFromMenu_DEAD()
		
	End Sub
	
	''' <summary>
	''' If CheckINIFile reports -1, the handler ends before the cursor changes. Load_SolutionData
	''' runs after Read_INI_SolutionPreferences has filled COMPDATA.SolutionData and before
	''' ParentSolution is assigned back, so it works on the preference values. Focus then moves to
	''' OK if OK can take it.
	''' </summary>
	Private Sub BTN_UserDefault_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click
		
		Dim ParentSolution As SolutionInfo
        Dim lError As Integer
		
		If EXE_Mode = True Then On Error Resume Next
		
        CheckINIFile(lError)
		If lError = -1 Then Exit Sub
		
		'UPGRADE_WARNING: Screen property Screen.Cursor has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		'save current values
		ParentSolution = COMPDATA.SolutionData
		
		Read_INI_SolutionPreferences(COMPDATA.SolutionData)
		
		Load_SolutionData()
		
		'restore non-preference solution data
		COMPDATA.SolutionData = ParentSolution
		
		'UPGRADE_WARNING: Screen property Screen.Cursor has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		With BTN_OK
			If .Visible And .Enabled Then
				.Focus()
			End If
		End With
		
	End Sub

	
	''' <summary>
	''' Absolute-only mode disables the relative box and empties it, so TransferSolutionData reads
	''' no leftover relative value. The handler does not test Checked, so it runs when the button is
	''' unchecked as well as when it is checked.
	''' </summary>
	Private Sub OPT_PressureToleranceType_Absolute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_PressureToleranceType_Absolute.CheckedChanged
		
		CMB_Pressure_AbsToleranceUnits.Enabled = True
		TXT_Pressure_Tolerance_Relative.Enabled = False
		LBL_Pressure_Tolerance_Relative.Enabled = False
		TXT_Pressure_Tolerance_Absolute.Enabled = True
		LBL_Pressure_Tolerance_Absolute.Enabled = True
		
		TXT_Pressure_Tolerance_Relative.Text = ""
		
		With TXT_Pressure_Tolerance_Absolute
			If .Enabled And .Visible Then
				.Focus()
			End If
		End With
		
	End Sub

	
	''' <summary>
	''' Both and Either enable the same controls, so the difference between them lies only in which
	''' option is selected. Neither handler clears any text.
	''' </summary>
	Private Sub OPT_PressureToleranceType_Both_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_PressureToleranceType_Both.CheckedChanged
		
		CMB_Pressure_AbsToleranceUnits.Enabled = True
		TXT_Pressure_Tolerance_Relative.Enabled = True
		LBL_Pressure_Tolerance_Relative.Enabled = True
		TXT_Pressure_Tolerance_Absolute.Enabled = True
		LBL_Pressure_Tolerance_Absolute.Enabled = True
		
		With TXT_Pressure_Tolerance_Absolute
			If .Enabled And .Visible Then
				.Focus()
			End If
		End With
		
	End Sub

	
	''' <summary>
	''' The control changes here are identical to those in the Both handler.
	''' </summary>
	Private Sub OPT_PressureToleranceType_Either_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_PressureToleranceType_Either.CheckedChanged
		
		CMB_Pressure_AbsToleranceUnits.Enabled = True
		TXT_Pressure_Tolerance_Relative.Enabled = True
		LBL_Pressure_Tolerance_Relative.Enabled = True
		TXT_Pressure_Tolerance_Absolute.Enabled = True
		LBL_Pressure_Tolerance_Absolute.Enabled = True
		
		With TXT_Pressure_Tolerance_Absolute
			If .Enabled And .Visible Then
				.Focus()
			End If
		End With
		
	End Sub
End Class
