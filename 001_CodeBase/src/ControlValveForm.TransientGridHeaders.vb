' Handles several control valve form events and builds the column headers of four transient data
' grids. The cost button copies the form's junction into slot 0 of JctObj, lets CostApplyMgrForm
' work on that slot in a modal dialog, and copies it back only when the dialog returns OK. The
' failure-default checkbox and the override-function combo enable, relabel and preset option
' buttons according to the selected valve type and override function. The override-function,
' control-units and override-units handlers all end by calling LoadTransientGridHeaders. That
' method reads the current option and combo state, so the headers match those controls as they
' stand at the moment of the call.
Imports C1.Win.C1FlexGrid.Classic

Partial Class ControlValveForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Works through slot 0 of JctObj because CostApplyMgrForm is set up with 0 for the junction
	''' object type. When CurrentJctIndex is 0 or less, slot 0 is not rebuilt and the dialog sees it
	''' as it already stands.
	''' </summary>
	Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

		Dim ApplyResult As System.Windows.Forms.DialogResult

		Dim CostsForm As CostApplyMgrForm

		If CurrentJctIndex > 0 Then
			' Clearing the old reference and creating a new CJctCommon gives the cost dialog a
			' fresh object that is filled only from FormJctObj.
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			' The type is set on the new object before CopyMeFrom, so the copy lands in an object
			' of the same junction type as FormJctObj.
			JctObj(0).InitializeJctType(FormJctObj.JctType) ' a bit of overkill so it's ok 
			JctObj(0).CopyMeFrom(FormJctObj, 9)
		End If

		CostsForm = New CostApplyMgrForm
		CostsForm.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
		' ShowDialog blocks until the cost form closes, and passing Me makes this form its owner.
		ApplyResult = CostsForm.ShowDialog(Me)

		' Only OK copies slot 0 back, with the same argument 9 used for the outbound copy, and
		' redraws the cost list from the updated FormJctObj. Any other result leaves FormJctObj
		' and LST_CostsInfo unchanged.
		If ApplyResult = System.Windows.Forms.DialogResult.OK Then
			FormJctObj.CopyMeFrom(JctObj(0), 9)
			JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If
		' A form shown with ShowDialog is not disposed when it closes, so it is disposed here on
		' both the OK and non-OK paths.
		CostsForm.Dispose()

	End Sub

	''' <summary>
	''' Rebuilds the failure option buttons from two inputs: the checkbox state and the valve type
	''' option read from FRM_ValveType. The container calls run first, so the per-button Enabled
	''' settings below override whatever they set.
	''' </summary>
	Private Sub CHK_DefaultFailure_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultFailure.CheckStateChanged
		EnableControlsInContainer(Me, FRM_FailureInlet, True, False, True)
		' For valve type 2 the outlet frame gets False instead of True, and neither branch below
		' touches the outlet buttons for that type.
		If GetOption(FRM_ValveType, -1) = 2 Then
			EnableControlsInContainer(Me, FRM_FailureOutlet, False, False, True)
		Else
			EnableControlsInContainer(Me, FRM_FailureOutlet, True, False, True)
		End If

		' Unchecked leaves the user free to choose: both inlet and outlet buttons are enabled for
		' types 0 and 1, and only the inlet pair is enabled for type 2. No button is checked here,
		' so the previous choice stays.
		If CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Select Case GetOption(FRM_ValveType, -1)
				Case 0
					OPT_FailureInlet_OpenFully.Enabled = True
					OPT_FailureInlet_Close.Enabled = True
					OPT_FailureOutlet_OpenFully.Enabled = True
					OPT_FailureOutlet_Close.Enabled = True
				Case 1
					OPT_FailureInlet_OpenFully.Enabled = True
					OPT_FailureInlet_Close.Enabled = True
					OPT_FailureOutlet_OpenFully.Enabled = True
					OPT_FailureOutlet_Close.Enabled = True
				Case 2
					OPT_FailureInlet_OpenFully.Enabled = True
					OPT_FailureInlet_Close.Enabled = True
			End Select

		Else
			' Checked forces a fixed failure action and disables the opposite button. Example:
			' type 0 gives inlet Open Fully and outlet Close, type 1 gives the reverse, and type 2
			' sets only the inlet to Open Fully. Any other option result falls through with only
			' the container calls applied.
			Select Case GetOption(FRM_ValveType, -1)
				Case 0
					OPT_FailureInlet_OpenFully.Enabled = True
					OPT_FailureInlet_Close.Enabled = False
					OPT_FailureInlet_OpenFully.Checked = True
					OPT_FailureOutlet_OpenFully.Enabled = False
					OPT_FailureOutlet_Close.Enabled = True
					OPT_FailureOutlet_Close.Checked = True
				Case 1
					OPT_FailureInlet_OpenFully.Enabled = False
					OPT_FailureInlet_Close.Enabled = True
					OPT_FailureInlet_Close.Checked = True
					OPT_FailureOutlet_OpenFully.Enabled = True
					OPT_FailureOutlet_Close.Enabled = False
					OPT_FailureOutlet_OpenFully.Checked = True
				Case 2
					OPT_FailureInlet_OpenFully.Enabled = True
					OPT_FailureInlet_Close.Enabled = False
					OPT_FailureInlet_OpenFully.Checked = True
			End Select
		End If


	End Sub

	Private Sub CMB_ControlUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ControlUnits.SelectedIndexChanged
		' A negative index means no item is selected, so the headers are rebuilt only when there
		' is real unit text to show.
		If (CMB_ControlUnits.SelectedIndex >= 0) Then
			LoadTransientGridHeaders()
		End If
	End Sub

	Private Sub CMB_OverrideFunction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_OverrideFunction.SelectedIndexChanged
        ' In EXE_Mode, any runtime error in the rest of this handler is skipped and execution
        ' continues with the next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim OverrideFunction As Integer
        ' The branches test the value that AFTListSelectedValue returns, not the list position, so
        ' reordering the combo items does not change which case runs.
        OverrideFunction = CMB_OverrideFunction.AFTListSelectedValue()
        Select Case OverrideFunction
            ' Functions 1 and 2 use the two option buttons as a head-versus-pressure choice and
            ' enable the stagnation frame. Function 3 reuses the same two buttons for volumetric
            ' versus mass flow, so the buttons' meaning depends on this value.
            Case 1, 2
                OPT_OverrideType_Head.Enabled = True
                OPT_OverrideType_Pressure.Enabled = True
                LBL_OverrideSetting.Enabled = True
                TXT_OverrideValue.Enabled = True
                CMB_OverrideUnits.Enabled = True
                OPT_OverrideType_Head.Text = "Hea&d (HGL)"
                OPT_OverrideType_Pressure.Text = "P&ressure"
                LBL_OverrideSetting.Text = "Pressure &Setpoint:"

                ' The frame's options are cleared first so that exactly the button matching
                ' ParameterData.PressureType ends up checked. A PressureType other than 0 or 1
                ' leaves both buttons unchecked.
                ClearOptions(FRM_Override)
                Select Case ParameterData.PressureType
                    Case 0
                        OPT_OverrideType_Head.Checked = True
                    Case 1
                        OPT_OverrideType_Pressure.Checked = True
                End Select
                EnableControlsInContainer(Me, FRM_OverrideStagnation, True, False, True)

                CHK_OverrideAtSteady.Enabled = True
            ' Flow mode relabels the Head button as volumetric flow and the Pressure button as
            ' mass flow. FlowType then picks the default, and the stagnation frame is passed
            ' False.
            Case 3
                OPT_OverrideType_Head.Enabled = True
                OPT_OverrideType_Pressure.Enabled = True
                LBL_OverrideSetting.Enabled = True
                TXT_OverrideValue.Enabled = True
                CMB_OverrideUnits.Enabled = True
                OPT_OverrideType_Head.Text = "Volumetric Flow &Rate"
                OPT_OverrideType_Pressure.Text = "Ma&ss Flow Rate"
                LBL_OverrideSetting.Text = "Flo&w Setpoint:"

                ClearOptions(FRM_Override)
                ' As with pressure, a FlowType outside 0 and 1 leaves both options cleared.
                Select Case ParameterData.FlowType
                    Case 0
                        OPT_OverrideType_Head.Checked = True
                    Case 1
                        OPT_OverrideType_Pressure.Checked = True
                End Select
                EnableControlsInContainer(Me, FRM_OverrideStagnation, False, False, True)

                CHK_OverrideAtSteady.Enabled = True
            ' With no recognised override function, every setting control is disabled.
            Case Else
                OPT_OverrideType_Head.Enabled = False
                OPT_OverrideType_Pressure.Enabled = False
                LBL_OverrideSetting.Enabled = False
                EnableControlsInContainer(Me, FRM_OverrideStagnation, False, False, True)
                TXT_OverrideValue.Enabled = False
                CMB_OverrideUnits.Enabled = False
                ' The at-steady box is unchecked before it is disabled, so a greyed-out box is not
                ' left checked.
                CHK_OverrideAtSteady.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_OverrideAtSteady.Enabled = False
        End Select
		If HighlightOn Then 'Done to flash Highlight when user changes Control Valve Type or Loss Coefficient display type when it is already turned on.
			ToggleHighlightTwice()
		End If
		' Runs last because the override column header reads the override function and the
		' FRM_Override choice that were just set above.
		LoadTransientGridHeaders()

	End Sub

	Private Sub CMB_OverrideUnits_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_OverrideUnits.TextChanged
		' TextChanged also fires while the combo holds no selected item, so the headers are
		' rebuilt only when a list entry is selected.
		If CMB_OverrideUnits.SelectedIndex >= 0 Then
			LoadTransientGridHeaders()
		End If
	End Sub


    ''' <summary>
    ''' Writes header text, row numbers and alignment into the two control transient grids and the
    ''' two failure transient grids, then sizes all four. It reads FRM_ControlTransientData,
    ''' FRM_FailureTransientData, FRM_ValveType, FRM_Loss, FRM_Override, the override function and
    ''' the two unit combos, so it must be called again after any of them change.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()


        Dim I As Integer
        Dim K As Integer

        ' K selects one grid per pass: 0 and 1 are the control transient grids, and 2 and 3 are
        ' the closing and opening failure grids.
        For K = 0 To 3
            Select Case K

                Case 0
                    ' The row limit is set before the column count and header text of each grid
                    ' are written.
                    SetGridMaxRows(GRD_ControlTransientData_FirstTransient, 1)
                    With GRD_ControlTransientData_FirstTransient
                        ' In this branch K is 0, so the first grid gets a fourth override column
                        ' whenever UseControlValveOverrides is set.
                        If K = 0 And UseControlValveOverrides Then
                            .Cols = 4
                        Else
                            .Cols = 3
                        End If
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        ' The time header takes its unit text from ParameterData.PreferredUnits
                        ' rather than from a combo on this form.
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"


                        ' Option 0 shows absolute control values with the unit from
                        ' CMB_ControlUnits. Any other option shows the values as a percentage of
                        ' steady state, with no unit.
                        If GetOption(FRM_ControlTransientData, -1) = 0 Then ' Control Value 
                            ' Valve types 0 and 1 share a pressure header, type 2 uses mass flow
                            ' and type 3 uses DP. Example: type 3 with control unit text "bar"
                            ' gives "DP" over "(bar)". Any other result writes nothing to column
                            ' 2.
                            Select Case GetOption(FRM_ValveType, -1)
                                Case 0, 1
                                    .TextMatrix(0, 2) = "Ctrl Press. " & vbCrLf & "(" & Me.CMB_ControlUnits.Text & ")"
                                Case 2
                                    .TextMatrix(0, 2) = "Mass Flow " & vbCrLf & "(" & Me.CMB_ControlUnits.Text & ")"
                                Case 3
                                    .TextMatrix(0, 2) = "DP " & vbCrLf & "(" & Me.CMB_ControlUnits.Text & ")"
                            End Select

                            ' The override header is written only when the fourth column exists,
                            ' because index 3 is out of range on a three-column grid.
                            If UseControlValveOverrides And .Cols = 4 Then
                                Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure, cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure
                                        ' FRM_Override option 0 is the Head button, which the
                                        ' override-function handler relabels as volumetric flow
                                        ' for the flow function. The same index therefore means
                                        ' head here and volumetric flow in the next case.
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "Ovrd Head " & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        Else
                                            .TextMatrix(0, 3) = "Ovrd Press. " & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        End If
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "Ovrd Vol. Flow" & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        Else
                                            .TextMatrix(0, 3) = "Ovrd Mass Flow" & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        End If
                                    ' With no override function, the column is kept but labelled
                                    ' as unused rather than removed.
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                        .TextMatrix(0, 3) = "Override" & vbCrLf & "Not Used"
                                End Select
                            End If
                        Else
                            ' Same valve type mapping as above, but the header is worded as a
                            ' percentage of steady state, so the unit combo is not read.
                            Select Case GetOption(FRM_ValveType, -1)
                                Case 0, 1
                                    .TextMatrix(0, 2) = "% Ctrl Press. " & vbCrLf & "of Steady State"
                                Case 2
                                    .TextMatrix(0, 2) = "% Mass Flow " & vbCrLf & "of Steady State"
                                Case 3
                                    .TextMatrix(0, 2) = "% DP " & vbCrLf & "of Steady State"
                            End Select

                            If UseControlValveOverrides And .Cols = 4 Then
                                Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure, cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "% Ovrd Head " & vbCrLf & "of Steady State"
                                        Else
                                            .TextMatrix(0, 3) = "% Ovrd Press. " & vbCrLf & "of Steady State"
                                        End If
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "% Ovrd Vol. Flow" & vbCrLf & "of Steady State"
                                        Else
                                            .TextMatrix(0, 3) = "% Ovrd Mass Flow" & vbCrLf & "of Steady State"
                                        End If
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                        .TextMatrix(0, 3) = "Override" & vbCrLf & "Not Used"
                                End Select
                            End If
                        End If

                        ' Column 0 of each data row holds its 1-based point number. If the grid
                        ' has only the header row, the loop does not run.
                        For I = 1 To .Rows - 1
                            .TextMatrix(I, 0) = ToSTR(I)
                        Next I


                        ' Header cells are centred at the bottom so the two-line captions line up.
                        ' In the data rows, the point number is centred and the numeric columns
                        ' are right-aligned.
                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        ' Alignment for column 3 is set only when that column exists.
                        If .Cols = 4 Then
                            .FixedAlignment(3) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(3) = AlignmentSettings.flexAlignRightBottom
                        End If
                    End With
                Case 1
                    ' The second control grid is built the same way as the first, with the same
                    ' header rules for column 2.
                    SetGridMaxRows(GRD_ControlTransientData_SecondTransient, 1)
                    With GRD_ControlTransientData_SecondTransient
                        If K = 0 And UseControlValveOverrides Then
                            .Cols = 4
                        Else
                            .Cols = 3
                        End If

                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"

                        If GetOption(FRM_ControlTransientData, -1) = 0 Then ' Control Value 
                            Select Case GetOption(FRM_ValveType, -1)
                                Case 0, 1
                                    .TextMatrix(0, 2) = "Ctrl Press. " & vbCrLf & "(" & Me.CMB_ControlUnits.Text & ")"
                                Case 2
                                    .TextMatrix(0, 2) = "Mass Flow " & vbCrLf & "(" & Me.CMB_ControlUnits.Text & ")"
                                Case 3
                                    .TextMatrix(0, 2) = "DP " & vbCrLf & "(" & Me.CMB_ControlUnits.Text & ")"
                            End Select

                            If UseControlValveOverrides And .Cols = 4 Then
                                Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure, cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "Ovrd Head " & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        Else
                                            .TextMatrix(0, 3) = "Ovrd Press. " & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        End If
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "Ovrd Vol. Flow" & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        Else
                                            .TextMatrix(0, 3) = "Ovrd Mass Flow" & vbCrLf & "(" & Me.CMB_OverrideUnits.Text & ")"
                                        End If
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                        .TextMatrix(0, 3) = "Override" & vbCrLf & "Not Used"
                                End Select
                            End If
                        Else
                            Select Case GetOption(FRM_ValveType, -1)
                                Case 0, 1
                                    .TextMatrix(0, 2) = "% Ctrl Press. " & vbCrLf & "of Steady State"
                                Case 2
                                    .TextMatrix(0, 2) = "% Mass Flow " & vbCrLf & "of Steady State"
                                Case 3
                                    .TextMatrix(0, 2) = "% DP " & vbCrLf & "of Steady State"
                            End Select

                            If UseControlValveOverrides And .Cols = 4 Then
                                Select Case CMB_OverrideFunction.AFTListSelectedValue()
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure, cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "% Ovrd Head " & vbCrLf & "of Steady State"
                                        Else
                                            .TextMatrix(0, 3) = "% Ovrd Press. " & vbCrLf & "of Steady State"
                                        End If
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                                        If GetOption(FRM_Override, -1) = 0 Then
                                            .TextMatrix(0, 3) = "% Ovrd Vol. Flow" & vbCrLf & "of Steady State"
                                        Else
                                            .TextMatrix(0, 3) = "% Ovrd Mass Flow" & vbCrLf & "of Steady State"
                                        End If
                                    Case cvoverrideFunctionEnum.cvoverrideFunctionNone
                                        .TextMatrix(0, 3) = "Override" & vbCrLf & "Not Used"
                                End Select
                            End If
                        End If

                        For I = 1 To .Rows - 1
                            .TextMatrix(I, 0) = ToSTR(I)
                        Next I

                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        If .Cols = 4 Then
                            .FixedAlignment(3) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(3) = AlignmentSettings.flexAlignRightBottom
                        End If


                    End With
                Case 2
                    ' The closing failure grid labels column 2 with the loss coefficient type
                    ' instead of a control variable.
                    SetGridMaxRows(GRD_FailureTransientData_ClosingTransient, 1)
                    With GRD_FailureTransientData_ClosingTransient
                        If K = 0 And UseControlValveOverrides Then
                            .Cols = 4
                        Else
                            .Cols = 3
                        End If

                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"

                        ' Option 0 shows the absolute coefficient. Any other option shows it as a
                        ' percentage of its steady-state value.
                        If GetOption(FRM_FailureTransientData, -1) = 0 Then
                            ' FRM_Loss options -1 and 0 both give Cv, 7 gives Kv and 1 gives K.
                            ' Any other option leaves column 2 unwritten.
                            Select Case GetOption(FRM_Loss, -1)
                                Case -1 ' combo box
                                    .TextMatrix(0, 2) = "Cv"
                                Case 0
                                    .TextMatrix(0, 2) = "Cv"
                                Case 7
                                    .TextMatrix(0, 2) = "Kv"
                                Case 1
                                    .TextMatrix(0, 2) = "K"

                            End Select
                        Else 'RelativeFailurePositionOption
                            ' Same coefficient mapping as the absolute branch, worded as a
                            ' percentage of steady state.
                            Select Case GetOption(FRM_Loss, -1)
                                Case -1
                                    .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                                Case 0
                                    .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                                Case 7
                                    .TextMatrix(0, 2) = "% Kv of " & vbCrLf & "Steady State"
                                Case 1
                                    .TextMatrix(0, 2) = "% K of " & vbCrLf & "Steady State"
                            End Select
                        End If


                        ' Point numbers are written the same way as in the control grids.
                        For I = 1 To .Rows - 1
                            .TextMatrix(I, 0) = ToSTR(I)
                        Next I


                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        If .Cols = 4 Then
                            .FixedAlignment(3) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(3) = AlignmentSettings.flexAlignRightBottom
                        End If


                    End With
                Case 3
                    ' The opening failure grid repeats the closing grid's layout, so both failure
                    ' grids always carry matching headers.
                    SetGridMaxRows(GRD_FailureTransientData_OpeningTransient, 1)
                    With GRD_FailureTransientData_OpeningTransient
                        If K = 0 And UseControlValveOverrides Then
                            .Cols = 4
                        Else
                            .Cols = 3
                        End If

                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"

                        If GetOption(FRM_FailureTransientData, -1) = 0 Then
                            ' Follows the same FRM_Loss mapping as the closing grid, so the two
                            ' failure grids show the same coefficient name.
                            Select Case GetOption(FRM_Loss, -1)
                                Case -1 ' combo box
                                    .TextMatrix(0, 2) = "Cv"
                                Case 0
                                    .TextMatrix(0, 2) = "Cv"
                                Case 7
                                    .TextMatrix(0, 2) = "Kv"
                                Case 1
                                    .TextMatrix(0, 2) = "K"

                            End Select
                        Else 'RelativeFailurePositionOption
                            Select Case GetOption(FRM_Loss, -1)
                                Case -1
                                    .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                                Case 0
                                    .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                                Case 7
                                    .TextMatrix(0, 2) = "% Kv of " & vbCrLf & "Steady State"
                                Case 1
                                    .TextMatrix(0, 2) = "% K of " & vbCrLf & "Steady State"
                            End Select
                        End If


                        For I = 1 To .Rows - 1
                            .TextMatrix(I, 0) = ToSTR(I)
                        Next I


                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        If .Cols = 4 Then
                            .FixedAlignment(3) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(3) = AlignmentSettings.flexAlignRightBottom
                        End If


                    End With
            End Select
        Next K

        ' Sizing runs after the loop, once all four grids have their final header text and column
        ' counts.
        SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_FirstTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_SecondTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_ClosingTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_OpeningTransient, 10, 0)
    End Sub

End Class
