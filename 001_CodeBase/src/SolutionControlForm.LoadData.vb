' Copies the solution-control settings held in SolutionData into this form's text boxes, option
' buttons and combo boxes, and checks two relaxation entries as the user leaves them. On Load the
' form is hidden while LoadUnits fills the unit combos and the matrix method and retry combos are
' filled. Load_SolutionData then selects entries in those combos by matching stored unit text or
' codes, and ArrangeForm runs before the form is shown. LoadFlag stays True for the whole of that
' sequence. BTN_SetAsDefault writes the window's values to the user defaults through
' TransferSolutionData and Write_INI_SolutionPreferences, then reassigns SolutionData from the
' value held before the transfer.
Option Strict Off
Option Explicit On
Partial Friend Class SolutionControlForm
	Inherits System.Windows.Forms.Form
	
	' Codes of SolutionInfo.PressureType, FlowType, TemperatureEnthalpyType and ConcentrationType
	' (0 absolute, 1 relative, 2 absolute or relative, 3 absolute and relative).
	Private Enum ToleranceEnum
		Absolute = 0
		Relative = 1
		''' <summary>
		''' Load_SolutionData treats Either and Both the same way: it fills both the absolute and
		''' the relative text boxes and differs only in which option button it checks.
		''' </summary>
		Either = 2
		Both = 3
	End Enum
	
	' Codes of SolutionInfo.SolutionMethod (methods 2 to 7 are the ones the model file keeps).
	Private Enum SolutionMethodEnum
		''' <summary>
		''' Load_SolutionData has an explicit empty case for this code, so no method-specific
		''' controls are filled.
		''' </summary>
		Nonapplicable = 0
		''' <summary>
		''' Load_SolutionData rewrites this code to LumpedAdiabatic inside SolutionData itself, so
		''' it never reaches the option buttons.
		''' </summary>
		OldLumpedMethod = 1
		MachMarch = 2
		LengthMarch = 3
		''' <summary>
		''' MachLengthLimits and LengthMachLimits are matched with "Is &gt;= MachLengthLimits" in
		''' Load_SolutionData, so the numeric order of these codes decides which fields are shown.
		''' </summary>
		MachLengthLimits = 4
		LengthMachLimits = 5
		LumpedAdiabatic = 6
		LumpedIsothermal = 7
	End Enum
	
	' Codes of SolutionInfo.RelaxationType.
	Private Enum RelaxationEnum
		Relax_Auto = 0
		Relax_Fixed = 1
	End Enum
	
	' Codes of SolutionInfo.UseAutoRelaxWhenFixed (-1 on, 0 off).
	Private Enum OptionalEnum
		''' <summary>
		''' Only -1 is named; any other stored value, such as 0, leaves CHK_UseAutoRelax unchecked.
		''' </summary>
		OptionalOnEnum = -1
	End Enum
	
	' The normal form style of SetFormStyles.
	Private Const _StandardFormEnum_NORMAL As Integer = 0
	
	''' <summary>
	''' Refreshes the model data window, whose general list shows these settings.
	''' </summary>
	Private Sub FillGeneralList()
		' The flag is set before the refresh call, and it is set without checking whether any
		' setting actually differs.
		WorkspaceChangeFlag = True
		FORMInput.RefreshForm()
	End Sub
	
	''' <summary>
	''' A number strictly between 0 and 0.009999 prompts for confirmation, and No restores 0.01 and
	''' returns focus without any magnitude check. Yes, zero, larger numbers and non-numeric text go
	''' to CheckParameterMagnitude with the bounds 0 and 1.
	''' </summary>
	Private Sub TXT_FlowRelaxation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_FlowRelaxation.Leave

		Dim With_1 As System.Windows.Forms.TextBox = TXT_FlowRelaxation
		Dim Response As Integer
		Dim Focus_OK As Boolean
		
		Dim Message As String
		' Only values strictly between 0 and 0.009999 prompt, e.g. 0.005. Zero and values of 0.01
		' or more go straight to the magnitude check, as does text that is not a number.
		If IsNumeric(With_1.Text) AndAlso (CSingle(With_1.Text) > 0 And CSingle(With_1.Text) < 0.009999) Then
			Message = "The Flow Rate Relaxation of " & With_1.TEXT & " is less than the recommended minimum value of 0.01."
			Message = Message & " Are you sure you want to use " & With_1.TEXT & "?"
			Response = MsgBox(Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
			If Response = MsgBoxResult.No Then
				' The restored 0.01 is at or above 0.009999, so leaving the box again with this
				' value does not prompt a second time.
				With_1.Text = "0.01"
				With_1.SelectionStart = 0 'Select the contents of the box
				With_1.SelectionLength = Len(With_1.Text)
				' The focus is returned only when the box can take it, so the user sees the
				' restored value selected and ready to overtype.
				If With_1.Enabled = True And With_1.Visible = True Then With_1.Focus()
			Else
				CheckParameterMagnitude(TXT_FlowRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.Small, 1, magnitudeValueTypeEnum.Zero, Focus_OK, False)
				' Focus_OK starts False on each run, so CloseFormFlag is cleared only when
				' CheckParameterMagnitude has set Focus_OK.
				If Focus_OK Then Me.CloseFormFlag = False
			End If
		Else
			CheckParameterMagnitude(TXT_FlowRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.Small, 1, magnitudeValueTypeEnum.Zero, Focus_OK, False)
			If Focus_OK Then Me.CloseFormFlag = False
		End If

	End Sub

	''' <summary>
	''' Any number other than exactly 0.5 or 1 prompts, for example 0.75 or 0, and No restores 0.5.
	''' Both values are exact in Single, so typed forms such as "0.50" or "1.0" pass without a
	''' prompt. Non-numeric text skips the prompt and goes to the magnitude check.
	''' </summary>
	Private Sub TXT_PressureRelaxation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_PressureRelaxation.Leave

		Dim With_1 As System.Windows.Forms.TextBox = TXT_PressureRelaxation
		Dim Focus_OK As Boolean, Response As Integer

		Dim Message As String
		If IsNumeric(With_1.Text) AndAlso (CSingle(With_1.Text) <> 0.5 And CSingle(With_1.Text) <> 1) Then
			Message = "The Pressure Relaxation of " & With_1.TEXT & " is not equal to either of the two recommended values of 0.5 or 1."
			Message = Message & " This will likely cause the model to not converge."
			Message = Message & " Are you sure you want to use " & With_1.TEXT & "?"
			Response = MsgBox(Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
			If Response = MsgBoxResult.No Then
				With_1.Text = "0.5"
				With_1.SelectionStart = 0 'Select the contents of the box
				With_1.SelectionLength = Len(With_1.Text)
				If With_1.Enabled = True And With_1.Visible = True Then With_1.Focus()
			Else
				CheckParameterMagnitude(TXT_PressureRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.Small, 1, magnitudeValueTypeEnum.Zero, Focus_OK, False)
				If Focus_OK Then Me.CloseFormFlag = False
			End If
		Else
			CheckParameterMagnitude(TXT_PressureRelaxation, "Relaxation", 0, magnitudeValueTypeEnum.Small, 1, magnitudeValueTypeEnum.Zero, Focus_OK, False)
			If Focus_OK Then Me.CloseFormFlag = False
		End If

	End Sub

	Private Sub BTN_SetAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefault.Click
		' In EXE_Mode a failing step does not stop the handler, so SolutionData is still
		' reassigned and the cursor reset even if the INI write fails.
		If EXE_Mode Then On Error Resume Next

		Dim Response As Integer
		Dim Message As String
		Message = "Setting current window solution control preferences as the default will erase all previous user default settings."
		Message = Message & " Are you sure you want to change the user defaults?"
		Response = MsgBox(Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
		If Response = MsgBoxResult.No Then Exit Sub

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Dim TempSolutionData As COMPDATA.SolutionInfo
		' The current SolutionData is held here because TransferSolutionData overwrites it with
		' the window's values, and it is reassigned after the write. The order hold, transfer,
		' write, restore must stay as it is.
		TempSolutionData = SolutionData 'Load the presently defined solution data into a temporary holding area
		TransferSolutionData() 'Transfer the window data into the parameter file
		' The writer saves SolutionData as it stands right after the transfer, which means the
		' values shown in the window.
		IOFILES.Write_INI_SolutionPreferences()
		SolutionData = TempSolutionData
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		' Focus moves to the OK button only when that button is visible and enabled.
		Dim With_1 As System.Windows.Forms.Button = BTN_OK
		If With_1.Visible = True And With_1.Enabled = True Then With_1.Focus()

	End Sub
	
	Private Sub SolutionControlForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Dividing by &H10000 shifts the modifier bits down. For example, Shift (&H10000) gives 1,
		' Control (&H20000) gives 2 and Alt (&H40000) gives 4.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		' Modifiers must equal Control exactly, so Ctrl+K returns here early while Ctrl+Shift+K
		' does not.
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			Exit Sub
		End If

		If KeyCode = System.Windows.Forms.Keys.F1 Then
			' F1 runs the same handler as clicking the Help button, passing that button as the
			' sender.
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	
	Private Sub SolutionControlForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' The form stays hidden while its controls are filled and is shown again near the end of
		' Load.
		Me.Visible = False
		SetFonts(Me)
		Dim cnt As Integer
		
		'Presets

		If EXE_Mode Then On Error Resume Next
		
		Cancelled = False
		' LoadFlag stays True from here until the last statement of Load.
		LoadFlag = True
		' The unit combos must hold their lists before Load_SolutionData, which selects unit
		' entries by matching stored text.
		LoadUnits()
		
        ' Each item's value is its code, 0 to 2, and code 0 is selected here. Load_SolutionData
        ' later selects SolutionData.MatrixMethod by the same lookup.
        With Me.CMB_MatrixMethod
            .BindStart()
            For cnt = 0 To 2
                .AFTListAdd(GetMatrixMethodText(cnt), cnt)
            Next cnt
            .BindEnd()
            .SelectedIndex = Me.CMB_MatrixMethod.AFTListGetIndex(0)
        End With

        Dim X As Boolean
        ' The retry combo is filled by FillComboNumbersValue with the arguments 0, 10 and 1, and
        ' "3" is selected as a starting choice. Load_SolutionData then selects the stored
        ' MaxLocalIterationRetries.
        CommonControls.FillComboNumbersValue(Me.CMB_LocalIteration, 0, 10, 1, "", True)
        X = Change_ComboBox_ListIndex(CMB_LocalIteration, "3", False, False, False)

        ' The pipe thermal section controls are hidden, and the heat exchanger section controls
        ' move up into their place. The limitation label sits 26 pixels below the heat exchanger
        ' text box.
        LBL_NumPipeThermSections.Visible = False
        TXT_NumPipeThermSections.Visible = False
        LBL_NumHEXThermSections.Top = LBL_NumPipeThermSections.Top
        TXT_NumHEXThermSections.Top = TXT_NumPipeThermSections.Top
        LBL_HEXLimitation.Top = TXT_NumHEXThermSections.Top + 26
		
		Load_SolutionData()
		ArrangeForm()
        ' History keeping can be changed only when the form was opened with CalledFromMenu set.
        If Not CalledFromMenu Then CHK_KeepHistory.Enabled = False
		
		'Select the default tab
		
		SSTab.SelectedTab = SSTab_SolutionMethod
		
		' The same-as-parent button is hidden when ComplexityLevel is 100 or more. Otherwise it is
		' disabled while scenario number 1 is current.
		If ComplexityLevel >= 100 Then
			PIC_ButtonImage.Visible = False 'Cover the button used to set scenario data as same as parent scenario data
			BTN_SameAsParent.Visible = False
		ElseIf ScenarioMgr.CurrentNumber = 1 Then
			PIC_ButtonImage.Visible = False 'Cover the button used to set scenario data as same as parent scenario data
			BTN_SameAsParent.Enabled = False
		End If
		
		Me.Visible = True
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		mTemperatureLimitData.Text = "Temperature and Pressure Limit Data"
		
		LoadFlag = False
		
	End Sub
	
	''' <summary>
	''' For each of the four tolerances the text boxes and options are cleared and then refilled
	''' from the stored code. A code outside 0 to 3 leaves every option unchecked and both boxes
	''' empty.
	''' </summary>
	Private Sub Load_SolutionData()
		
		'Convert numbers into text to be displayed on screen
		
		TXT_Pressure_Tolerance_Absolute.Text = ""
		TXT_Pressure_Tolerance_Relative.Text = ""
		Dim X As Boolean
		' Clearing the frame's options first means only the option matching the stored code ends
		' up checked.
		Call ClearOptions(FRM_Pressure)
		With SolutionData
			Select Case .PressureType
				Case ToleranceEnum.Absolute : OPT_PressureToleranceType_Absolute.Checked = True
				Case ToleranceEnum.Relative : OPT_PressureToleranceType_Relative.Checked = True
				Case ToleranceEnum.Both : OPT_PressureToleranceType_Both.Checked = True
				Case ToleranceEnum.Either : OPT_PressureToleranceType_Either.Checked = True
			End Select
			' Absolute fills the absolute box and selects its unit, and Relative fills only the
			' relative box and leaves the unit combo as it was. For example, a PressureType of 3
			' shows both values and selects the trimmed PressureUnits.
			Select Case .PressureType
				Case ToleranceEnum.Absolute
					TXT_Pressure_Tolerance_Absolute.Text = ToSTR(.AbsPressure)
					X = Change_ComboBox_ListIndex(CMB_Pressure_AbsToleranceUnits, Trim(.PressureUnits), False, False, False)
				Case ToleranceEnum.Relative
					TXT_Pressure_Tolerance_Relative.Text = ToSTR(.RelPressure)
				Case ToleranceEnum.Either, ToleranceEnum.Both
					TXT_Pressure_Tolerance_Absolute.Text = ToSTR(.AbsPressure)
					TXT_Pressure_Tolerance_Relative.Text = ToSTR(.RelPressure)
					X = Change_ComboBox_ListIndex(CMB_Pressure_AbsToleranceUnits, Trim(.PressureUnits), False, False, False)
			End Select
        End With
		
		CHK_UseExhaustivePressureTolerance.Checked = SolutionData.UseExhaustivePressureTolerance
		
		' The enthalpy and global temperature frames are enabled only when heat transfer is
		' modeled. Otherwise they are disabled and their boxes are not refilled. The temperature
		' limit step further down reads this enabled state.
		If IsHeatTransferModeled Then
			EnableControlsInContainer(Me, FRM_EnthalpyTolerance, True, False, True)
			EnableControlsInContainer(Me, FRM_GlobalTemperatureLimits, True, False, True)
			TXT_Enthalpy_Tolerance_Absolute.Text = ""
			TXT_Enthalpy_Tolerance_Relative.Text = ""
			Call ClearOptions(FRM_EnthalpyTolerance)
			With SolutionData
				Select Case .TemperatureEnthalpyType
					Case ToleranceEnum.Absolute : OPT_EnthalpyToleranceType_Absolute.Checked = True
					Case ToleranceEnum.Relative : OPT_EnthalpyToleranceType_Relative.Checked = True
					Case ToleranceEnum.Both : OPT_EnthalpyToleranceType_Both.Checked = True
					Case ToleranceEnum.Either : OPT_EnthalpyToleranceType_Either.Checked = True
				End Select
				Select Case .TemperatureEnthalpyType
					Case ToleranceEnum.Absolute
						TXT_Enthalpy_Tolerance_Absolute.Text = ToSTR(.AbsTemperatureEnthalpy)
						X = Change_ComboBox_ListIndex(CMB_Enthalpy_AbsToleranceUnits, Trim(.TemperatureEnthalpyUnits), False, False, False)
					Case ToleranceEnum.Relative
						TXT_Enthalpy_Tolerance_Relative.Text = ToSTR(.RelTemperatureEnthalpy)
					Case ToleranceEnum.Either, ToleranceEnum.Both
						TXT_Enthalpy_Tolerance_Absolute.Text = ToSTR(.AbsTemperatureEnthalpy)
						TXT_Enthalpy_Tolerance_Relative.Text = ToSTR(.RelTemperatureEnthalpy)
						X = Change_ComboBox_ListIndex(CMB_Enthalpy_AbsToleranceUnits, Trim(.TemperatureEnthalpyUnits), False, False, False)
				End Select
			End With
		Else
			EnableControlsInContainer(Me, FRM_EnthalpyTolerance, False, False, True)
			EnableControlsInContainer(Me, FRM_GlobalTemperatureLimits, False, False, True)
		End If
		
		TXT_Flowrate_Tolerance_Absolute.Text = ""
		TXT_Flowrate_Tolerance_Relative.Text = ""
		Call ClearOptions(FRM_Flowrate)
		With SolutionData
			Select Case .FlowType
				Case ToleranceEnum.Absolute : OPT_FlowToleranceType_Absolute.Checked = True
				Case ToleranceEnum.Relative : OPT_FlowToleranceType_Relative.Checked = True
				Case ToleranceEnum.Both : OPT_FlowToleranceType_Both.Checked = True
				Case ToleranceEnum.Either : OPT_FlowToleranceType_Either.Checked = True
			End Select
			Select Case .FlowType
				Case ToleranceEnum.Absolute
					TXT_Flowrate_Tolerance_Absolute.Text = ToSTR(.AbsFlow)
					X = Change_ComboBox_ListIndex(CMB_Flowrate_AbsToleranceUnits, Trim(.FlowUnits), False, False, False)
				Case ToleranceEnum.Relative
					TXT_Flowrate_Tolerance_Relative.Text = ToSTR(.RelFlow)
				Case ToleranceEnum.Either, ToleranceEnum.Both
					TXT_Flowrate_Tolerance_Absolute.Text = ToSTR(.AbsFlow)
					TXT_Flowrate_Tolerance_Relative.Text = ToSTR(.RelFlow)
					X = Change_ComboBox_ListIndex(CMB_Flowrate_AbsToleranceUnits, Trim(.FlowUnits), False, False, False)
			End Select
		End With
		
		TXT_Concentration_Tolerance_Absolute.Text = ""
		TXT_Concentration_Tolerance_Relative.Text = ""
		Call ClearOptions(FRM_ConcentrationTolerance)
		With SolutionData
			Select Case .ConcentrationType
				Case ToleranceEnum.Absolute : OPT_ConcentrationToleranceType_Absolute.Checked = True
				Case ToleranceEnum.Relative : OPT_ConcentrationToleranceType_Relative.Checked = True
				Case ToleranceEnum.Both : OPT_ConcentrationToleranceType_Both.Checked = True
				Case ToleranceEnum.Either : OPT_ConcentrationToleranceType_Either.Checked = True
			End Select
			' Concentration has no unit combo, so only the numbers are shown.
			Select Case .ConcentrationType
				Case ToleranceEnum.Absolute
					TXT_Concentration_Tolerance_Absolute.Text = ToSTR(.AbsConcentration)
				Case ToleranceEnum.Relative
					TXT_Concentration_Tolerance_Relative.Text = ToSTR(.RelConcentration)
				Case ToleranceEnum.Either, ToleranceEnum.Both
					TXT_Concentration_Tolerance_Absolute.Text = ToSTR(.AbsConcentration)
					TXT_Concentration_Tolerance_Relative.Text = ToSTR(.RelConcentration)
			End Select
		End With

		Select Case SolutionData.RelaxationType
			Case RelaxationEnum.Relax_Auto : OPT_Relax_Automatic.Checked = True
			Case RelaxationEnum.Relax_Fixed : OPT_Relax_Fixed.Checked = True
		End Select
		' The relaxation boxes and the auto-relax check box are filled only for fixed relaxation;
		' automatic relaxation leaves them as they are.
		If SolutionData.RelaxationType = RelaxationEnum.Relax_Fixed Then
			With SolutionData
				TXT_FlowRelaxation.Text = ToSTR(.FlowRelaxation)
				TXT_PressureRelaxation.Text = ToSTR(.PressureRelaxation)
				TXT_ResistanceRelaxation.Text = ToSTR(.ResistanceRelaxation)
				If .UseAutoRelaxWhenFixed = OptionalEnum.OptionalOnEnum Then
					Me.CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Checked
				Else
					Me.CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Unchecked
				End If
			End With
		End If
		
		Call ClearOptions(_FRM_TabFolder_0)
		' The rewrite changes SolutionData itself and not only what is displayed, so code 1 is
		' stored as LumpedAdiabatic from here on.
		If SolutionData.SolutionMethod = SolutionMethodEnum.OldLumpedMethod Then
			SolutionData.SolutionMethod = SolutionMethodEnum.LumpedAdiabatic
		End If
		Select Case SolutionData.SolutionMethod
			Case SolutionMethodEnum.MachMarch : OPT_SolutionMethod_MachMarch.Checked = True
			Case SolutionMethodEnum.LengthMarch : OPT_SolutionMethod_LengthMarch.Checked = True
			Case SolutionMethodEnum.MachLengthLimits : OPT_SolutionMethod_MachLengthLimits.Checked = True
			Case SolutionMethodEnum.LengthMachLimits : OPT_SolutionMethod_LengthMachLimits.Checked = True
			Case SolutionMethodEnum.LumpedAdiabatic : OPT_SolutionMethod_LumpedAdiabatic.Checked = True
			Case SolutionMethodEnum.LumpedIsothermal : OPT_SolutionMethod_LumpedIsothermal.Checked = True
		End Select
		
		' LumpedAdiabatic has no case here, so only its option button is set.
		Select Case SolutionData.SolutionMethod
			Case SolutionMethodEnum.Nonapplicable
			Case SolutionMethodEnum.LumpedIsothermal
				TXT_IsothermalTemperature.Text = ""
				' The isothermal temperature is shown only when its units exist and are found in
				' the combo. Otherwise the box stays empty, so a number is never shown beside the
				' wrong unit.
				If UnitsExist(SolutionData.IsothermalTemperatureUnits) Then
					X = Change_ComboBox_ListIndex(CMB_IsothermalTemperatureUnits, Trim(SolutionData.IsothermalTemperatureUnits), False, False, False)
					If X Then
						TXT_IsothermalTemperature.Text = ToSTR(SolutionData.IsothermalTemperature)
					End If
				End If
                SetCheckBox(CHK_AllowIsothermalPipeOverride, SolutionData.UsePipeIsothermalWhenAvailable)
            Case SolutionMethodEnum.MachMarch, _
            SolutionMethodEnum.LengthMarch, _
            SolutionMethodEnum.MachLengthLimits, _
            SolutionMethodEnum.LengthMachLimits
                ' Only codes 2 to 5 reach this point. The first test matches 2, 4 and 5, and the
                ' second matches 3, 4 and 5. For example, method 4 fills both the Mach increment
                ' and the length segments.
                Select Case SolutionData.SolutionMethod
                    Case SolutionMethodEnum.MachMarch, Is >= SolutionMethodEnum.MachLengthLimits
                        ' A Mach size of zero or less leaves the increment box as it was.
                        If SolutionData.MachSize > 0 Then
                            TXT_MachIncrement.Text = ToSTR(SolutionData.MachSize)
                        End If
                End Select
                Select Case SolutionData.SolutionMethod
                    Case SolutionMethodEnum.LengthMarch, Is >= SolutionMethodEnum.MachLengthLimits
                        TXT_LengthSegments.Text = ToSTR(SolutionData.LengthSegments)
                        ' Stored length units mean absolute increments in those units, and no
                        ' units mean percentage increments.
                        If Not UnitsExist(SolutionData.LengthSegmentUnits) Then
                            OPT_IncrementType_Percentage.Checked = True
                        Else
                            OPT_IncrementType_Absolute.Checked = True
                            X = Change_ComboBox_ListIndex(CMB_LengthUnits, SolutionData.LengthSegmentUnits, False, False, False)
                        End If
                End Select
                SetCheckBox(CHK_UseLumpedMethodFirst, SolutionData.UseLumpedMethodToInitialize)
        End Select

        ' Each check box is the inverse of its flag, so EnergyBalance = False checks
        ' CHK_NoEnergyBalance.
        If Not SolutionData.EnergyBalance Then
            CHK_NoEnergyBalance.CheckState = CheckState.Checked
        Else
            CHK_NoEnergyBalance.CheckState = CheckState.Unchecked
        End If

        If Not SolutionData.FlowBalance Then
            CHK_NoFlowBalance.CheckState = CheckState.Checked
        Else
            CHK_NoFlowBalance.CheckState = CheckState.Unchecked
        End If
		
		If FRM_GlobalTemperatureLimits.Enabled = True Then
			TXT_MaximumTemperatureLimit.Text = ""
			TXT_MinimumTemperatureLimit.Text = ""
			If UnitsExist(SolutionData.MaxMinTemperatureLimitUnits) Then
                X = Change_ComboBox_ListIndex(CMB_TemperatureLimitUnits, Trim(SolutionData.MaxMinTemperatureLimitUnits), False, False, False)
				If X Then
					' A limit of -10000 or lower leaves the box empty. For example, -10000 is
					' hidden while -9999 is shown.
					If SolutionData.MaxTemperatureLimit > -10000 Then
						TXT_MaximumTemperatureLimit.Text = ToSTR(SolutionData.MaxTemperatureLimit)
					End If
					If SolutionData.MinTemperatureLimit > -10000 Then
						TXT_MinimumTemperatureLimit.Text = ToSTR(SolutionData.MinTemperatureLimit)
					End If
				End If
			End If
		End If
		' The same rules as the temperature limits apply here, gated on the pressure frame's
		' enabled state.
		If FRM_GlobalPressureLimits.Enabled = True Then
			TXT_MaximumPressureLimit.Text = ""
			TXT_MinimumPressureLimit.Text = ""
			If UnitsExist(SolutionData.MaxMinPressureLimitUnits) Then
                X = Change_ComboBox_ListIndex(CMB_PressureLimitUnits, Trim(SolutionData.MaxMinPressureLimitUnits), False, False, False)
				If X Then
					If SolutionData.MaxPressureLimit > -10000 Then
						TXT_MaximumPressureLimit.Text = ToSTR(SolutionData.MaxPressureLimit)
					End If
					If SolutionData.MinPressureLimit > -10000 Then
						TXT_MinimumPressureLimit.Text = ToSTR(SolutionData.MinPressureLimit)
					End If
				End If
			End If
		End If
		
		TXT_MaxIterations.Text = ToSTR(SolutionData.MaxIterations)
		TXT_LocalIterations.Text = ToSTR(SolutionData.Max_Local_Iterations)
		X = Change_ComboBox_ListIndex(CMB_LocalIteration, ToSTR(SolutionData.MaxLocalIterationRetries), False, False, False)
		TXT_LocalIterationTolerance.Text = ToSTR(SolutionData.ToleranceOnLocalIteration)
        ' The nonprogress count is shown only when automated sizing is used anywhere.
        If IsAutomatedSizingUsedAny() Then
            TXT_SolverNonprogress.Text = ToSTR(SolutionData.SolverNonProgressIterations)
        End If
		' KeepHistory is cast straight to CheckState, where 0 is Unchecked, 1 is Checked and 2 is
		' Indeterminate.
		Me.CHK_KeepHistory.CheckState = CType(SolutionData.KeepHistory, CheckState)
		
		' This replaces the code 0 default chosen during Load with the stored matrix method.
		Me.CMB_MatrixMethod.SelectedIndex = Me.CMB_MatrixMethod.AFTListGetIndex(SolutionData.MatrixMethod)
        ' A value of zero or less leaves the auto-detect box as it was.
        If SolutionData.MaxIterBetweenFlowChangeLowering > 0 Then
            TXT_AutoDetect.Text = ToSTR(SolutionData.MaxIterBetweenFlowChangeLowering)
        End If
		
		TXT_NumHEXThermSections.Text = ToSTR(SolutionData.NumHEXThermSections)
		Dim Warning As String
		' The heat exchanger limitation text is rebuilt on every call and placed in the label that
		' Load moved under the section count.
		Warning = "Heat exchanger thermal sectioning only works for these heat exchanger models:" & vbCrLf
		Warning = Warning & vbCrLf & "  - Controlled Downstream Temperature"
		Warning = Warning & vbCrLf & "  - Enthalpy Stagnation Rise"
		Warning = Warning & vbCrLf & "  - Specified Heat Rate In Constant"
		Warning = Warning & vbCrLf & "  - Specified Heat Rate In vs. Flow"
		Warning = Warning & vbCrLf & "  - Temperature Stagnation Rise"
		LBL_HEXLimitation.Text = Warning
		
		' The advanced grid is filled last, after all the other controls.
		FillAdvancedGrid()
		
	End Sub

	Private Sub LoadUnits()

		' The pressure and flow tolerance unit combos each receive two loader calls: one using the
		' matching ParameterData type code, and then a pressure-absolute or mass-flow loader.
		LoadInitialPressureUnits(COMPDATA.ParameterData.PressureType, Me.CMB_Pressure_AbsToleranceUnits, True)
		LoadFlowRateUnits(COMPDATA.ParameterData.FlowType, Me.CMB_Flowrate_AbsToleranceUnits)

		Load_PressureAbsolute_Units(Me.CMB_Pressure_AbsToleranceUnits)
		Load_MassFlowRate_Units(Me.CMB_Flowrate_AbsToleranceUnits)
		Load_Enthalpy_Units(Me.CMB_Enthalpy_AbsToleranceUnits)
		' The same temperature unit loader fills both the limit combo and the isothermal combo, so
		' stored temperature units are matched against one list in both places.
		Load_Temperature_Units(Me.CMB_TemperatureLimitUnits)
		Load_Pressure_Units(Me.CMB_PressureLimitUnits)
		Load_Temperature_Units(Me.CMB_IsothermalTemperatureUnits)

    End Sub

End Class
