' Part of the valve specification form that moves data between the form's grids and controls and
' the junction's valve object, FormJctObj.JValve. LoadTransientGridHeaders labels the two
' transient grids to match the selected loss model and data mode. UpdateTransGraph and
' TransferTransientData copy those grids, plus the event settings, into JValve's two transient
' data sets. TransferOpenPctData copies the percent-open table into JValve, and TXT_PctOpen_Leave
' then interpolates loss and xt from it, so the transfer must come before the lookup. Key handlers
' on TXT_Loss block edits when the loss comes from a fixed data source.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class ValveForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm, iSpecWinCurveData, iCommonJunctionTransientform, iSpecWinOptimization
	
	' Loss models of FRM_LossModel, the Tag values of the OPT_Loss buttons: Cv, K factor (with
	' the Darby 3-K constants), Kv and equivalent length.
	Private Const CVLOSSES As Integer = 0
	Private Const KLOSSES As Integer = 1
	Private Const KVLOSSES As Integer = 7
	
	''' <summary>
	''' Names the secondary loss models with the same tag values as the loss constants, so a
	''' GetOption result on FRM_LossModel can be compared with either.
	''' </summary>
	Private Enum specwinSecondaryLossModelEnum
		specwinSecondaryLossModelCv = CVLOSSES
		specwinSecondaryLossModelDarby = KLOSSES
		specwinSecondaryLossModelKv = KVLOSSES
		specwinSecondaryLossModelEquivLength = 10
	End Enum
	
	' Valve data sources of FRM_ValveSource, the Tag values of the OPT_ValveSource buttons.
	Private Enum specwinValveSourceEnum
		specwinValveSourceTable = 0
		specwinValveSourceUser = 1
		specwinValveSourceDarby3K = 2
		specwinValveSourceEquivLength = 3
	End Enum
	
	' ParameterData.PreferredUnits entries used by the grids.
	Private Enum LocParameterEnum
		ParameterTime = TIME_UNITS
	End Enum
	
	''' <summary>
	''' Maps each way of giving flow to its unit parameter constant, the same kind of key used for
	''' ParameterData.PreferredUnits.
	''' </summary>
	Private Enum FlowUnitsEnum
		FLOW_UNITS_TYPE_VELOCITY = VELOCITY_UNITS
		FLOW_UNITS_TYPE_VOLFLOW = VOLFLOWRATE_UNITS
		FLOW_UNITS_TYPE_MASSFLOW = MASSFLOWRATE_UNITS
	End Enum
	
	' ParameterData.ElevationSpecified: ask with the last elevation as default. Raw data
	' overwrite modes of TempRawDataOverwrite: a new file overwrites the set, the old file's
	' data is overwritten or its reference removed.
	Private Enum DialogDefaults
		newFileRawDataSetOverwrite = 1
		asksWithDefaultValue = 2
		oldFileRawDataOverwriteOrRemoveReference = 4
	End Enum
	
	' Cost levels of OptimizeFlag (GlobalMod.optlevelEnum) for the FRM_Sizing options: no cost,
	' cost report only, cost included.
	Private Enum OptimizationEnum
		No_OptimizationFlag = optlevelEnum.optlevelNone
		Optimize_Area_Flag = optlevelEnum.optlevelCostReportOnly
		Optimize_Both_Flag = optlevelEnum.optlevelCostInObjective
	End Enum

	Private Sub LoadTransientGridHeaders()

		Dim i, Index As Integer

		' For a Cv, K or Kv tag, the apply, event and transient data containers are enabled and
		' the headers are built below. Tags 2 and 3 disable those containers and return before any
		' grid is touched. Any other result enables nothing, but the headers are still built and
		' column 2's header keeps whatever text it had.
		Select Case GetOption(FRM_LossModel, -1)

			Case CVLOSSES, _
			KLOSSES, _
			KVLOSSES
				EnableControlsInContainer(Me, FRM_ApplyTransient, True, True, True)
				EnableControlsInContainer(Me, FRM_Event, True, True, False)
				EnableControlsInContainer(Me, FRM_TransientData, True, True, True)

			Case 2, _
			3
				EnableControlsInContainer(Me, FRM_ApplyTransient, False, True, True)
				EnableControlsInContainer(Me, FRM_Event, False, False, True)
				EnableControlsInContainer(Me, FRM_TransientData, False, True, True)
				Exit Sub

		End Select

		' Both grids get identical headers and layout; each index of the loop handles one grid.
		For i = 0 To 1

			Select Case i

				Case 0
					SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
					With GRD_TransientData_FirstTransient
						.Cols = 3
						' Chr(13) & Chr(10) splits each header into two lines in the fixed row.
						.TextMatrix(0, 0) = "Data" & Chr(13) & Chr(10) & "Point"
						.TextMatrix(0, 1) = "Time" & Chr(13) & Chr(10) & "(" & ParameterData.PreferredUnits(LocParameterEnum.ParameterTime) & ")"
						' Option 0 of FRM_TransientData means absolute coefficients. Any other
						' option means percentages of the steady-state coefficient, which matches
						' the "None" or "Percent" Y units that TransferTransientData stores.
						If GetOption(FRM_TransientData, -1) = 0 Then
							Select Case GetOption(FRM_LossModel, -1)

								Case CVLOSSES
									.TextMatrix(0, 2) = "Cv"

								Case KVLOSSES
									.TextMatrix(0, 2) = "Kv"

								Case KLOSSES
									.TextMatrix(0, 2) = "K"

							End Select
						Else
							Select Case GetOption(FRM_LossModel, -1)

								Case CVLOSSES
									.TextMatrix(0, 2) = "% Cv of" & Chr(13) & Chr(10) & "Steady State"

								Case KVLOSSES
									.TextMatrix(0, 2) = "% Kv of" & Chr(13) & Chr(10) & "Steady State"

								Case KLOSSES
									.TextMatrix(0, 2) = "% K of " & Chr(13) & Chr(10) & "Steady State"

							End Select
						End If
						' Numbers the data rows from 1 in column 0, so a grid with 5 rows shows
						' points 1 to 4 under the header.
						For Index = 1 To .Rows - 1
							.TextMatrix(Index, 0) = ToSTR(Index)
						Next
						.FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
						.FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
						.FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
						.ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
						.ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
						.ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
					End With
				Case 1
					SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
					With GRD_TransientData_SecondTransient
						.Cols = 3
						.TextMatrix(0, 0) = "Data" & Chr(13) & Chr(10) & "Point"
						.TextMatrix(0, 1) = "Time" & Chr(13) & Chr(10) & "(" & ParameterData.PreferredUnits(LocParameterEnum.ParameterTime) & ")"
						If GetOption(FRM_TransientData, -1) = 0 Then
							Select Case GetOption(FRM_LossModel, -1)

								Case CVLOSSES
									.TextMatrix(0, 2) = "Cv"

								Case KVLOSSES
									.TextMatrix(0, 2) = "Kv"

								Case KLOSSES
									.TextMatrix(0, 2) = "K"

							End Select
						Else
							Select Case GetOption(FRM_LossModel, -1)

								Case CVLOSSES
									.TextMatrix(0, 2) = "% Cv of" & Chr(13) & Chr(10) & "Steady State"

								Case KVLOSSES
									.TextMatrix(0, 2) = "% Kv of" & Chr(13) & Chr(10) & "Steady State"

								Case KLOSSES
									.TextMatrix(0, 2) = "% K of " & Chr(13) & Chr(10) & "Steady State"

							End Select
						End If
						For Index = 1 To .Rows - 1
							.TextMatrix(Index, 0) = ToSTR(Index)
						Next
						.FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
						.FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
						.FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
						.ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
						.ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
						.ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
					End With
			End Select
		Next i
		SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
		SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)

	End Sub

	''' <summary>
	''' ItemCheck is raised before the list's checked state changes, so an ItemCheck handler can
	''' pass its pending change here for CheckedCountAfter to take into account. Calls without it,
	''' such as the one from the tab change, pass Nothing.
	''' </summary>
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)

		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			If NumChecked > 0 Then
				' Image 3 marks the tab when at least one design alert is checked; -1 removes the
				' image.
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With

	End Sub

	Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
		ChangeJctIcon(IMG_Icon, FormJctObj)
	End Sub

	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
		' The status list is rebuilt only while its tab is showing. Each tab change then refreshes
		' the indicators of the transient, optional and design alert tabs.
		If TAB_Status.IsSelected Then UpdateStatusList()
		CheckTransientOnTab()
		CheckOptionalDataOnTab()
		CheckDesignAlertsOnTab()
	End Sub

	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		With LST_Undefined
			' Clears any selection whenever the list holds items, so picking an entry never leaves
			' it selected.
			If .AFTList.Count > 0 Then .SelectedIndex = -1
		End With
	End Sub

	Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		Dim EditMsg As String

		' Valve source 1 lets every key through. Source 0 always blocks typing. Sources 2 and 3
		' allow typing only when CMB_AltLoss holds the value 11 or 3, respectively.
		Select Case GetOption(FRM_ValveSource, -1)

			Case 0
				EditMsg = "Handbook losses cannot be modified. To enter a"
				EditMsg = EditMsg & " custom loss coefficient select the User Specified option in Valve Data Source."
				MsgBox(EditMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
				KeyAscii = 0

			Case 1


			Case 2
				If CMB_AltLoss.AFTListSelectedValue = 11 Then
				Else
					EditMsg = "3-K valve losses cannot be modified. To enter"
					EditMsg = EditMsg & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(EditMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					KeyAscii = 0
				End If
			Case 3
				If CMB_AltLoss.AFTListSelectedValue = 3 Then
				Else
					EditMsg = "Equivalent Length valve losses cannot be modified. To enter"
					EditMsg = EditMsg & " custom equivalent length value select the User Defined Equivalent Loss type."
					MsgBox(EditMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					KeyAscii = 0
				End If
		End Select

		' A KeyAscii of 0 becomes a null character with Handled set, so the blocked key never
		' reaches the text box.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

	''' <summary>
	''' Delete (46) and Insert (45) raise no KeyPress, so this handler applies the same source rules
	''' to those two keys.
	''' </summary>
	Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim EditMsg As String

		Select Case GetOption(FRM_ValveSource, -1)

			Case 0
				If (KeyCode = 46) Or (KeyCode = 45) Then
					EditMsg = "Handbook losses cannot be modified. To enter a"
					EditMsg = EditMsg & " custom loss coefficient select the User Specified option in Valve Data Source."
					MsgBox(EditMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					KeyCode = 0
				End If

			Case 1


			Case 2
				If (KeyCode = 46) Or (KeyCode = 45) Then
					EditMsg = "3-K valve losses cannot be modified. To enter"
					EditMsg = EditMsg & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(EditMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					KeyCode = 0
				End If
			Case 3
				If (KeyCode = 46) Or (KeyCode = 45) Then
					EditMsg = "Equivalent Length valve losses cannot be modified. To enter"
					EditMsg = EditMsg & " custom equivalent length value select the User Defined Equivalent Loss type."
					MsgBox(EditMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					KeyCode = 0
				End If
		End Select
		' Handled is set only for a blocked Delete or Insert; all other keys pass through
		' unchanged.
		If KeyCode = 0 Then eventArgs.Handled = True

	End Sub

	Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
		' The maximum X for the graph is stored on every text change, and the update button is
		' enabled so the user can redraw with it.
		FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
		BTN_UpdateGraph.Enabled = True
	End Sub

	Private Sub TXT_PctOpen_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_PctOpen.Leave

		Dim XArray(9) As Single
		Dim Msg As String

		' Acts only when a constant Cv or Kv loss is taken from the percent-open table.
		If (OPT_Loss_CvConstant.Checked Or OPT_Loss_KvConstant.Checked) AndAlso OPT_FromOpenPctTable.Checked Then
			' With no stored table points and an empty first cell in the grid, a typed percent
			' can't be looked up. The user is told to enter the profile, and both the percent and
			' loss boxes are cleared.
			If FormJctObj.JValve.OpenPctInfo.NumDataPoints = 0 And EmptyString(GRD_PctOpen.TextMatrix(1, 1)) Then
				If VB.Len(TXT_PctOpen.Text) > 0 Then
					Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					If OPT_Loss_CvConstant.Checked = True Then
						Msg = "You must enter a Cv vs. Percent Open profile on the Optional Tab."
					Else
						Msg = "You must enter a Kv vs. Percent Open profile on the Optional Tab."
					End If
					MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					TXT_PctOpen.Text = ""
					TXT_Loss.Text = ""
				End If
			Else
				' The grid is copied into OpenPctInfo first, so the interpolation reads the table
				' as it currently stands on screen.
				TransferOpenPctData()
				If Not EmptyString(TXT_PctOpen.Text) Then
					' Value column 1 supplies the loss coefficient and value column 3 supplies xt,
					' both taken at the typed percent open.
					TXT_Loss.Text = FormatStandard(FormJctObj.JValve.OpenPctInfo.GetInterpolatedValue(CSingle(TXT_PctOpen.Text, False, False), 1, True, False, 0), True)
					TXT_xt.Text = FormatStandard(FormJctObj.JValve.OpenPctInfo.GetInterpolatedValue(CSingle(TXT_PctOpen.Text, False, False), 3, True, False, 0), True)
					' An xt outside (0, 1] is dropped. For example, 1.2 or 0 leaves the box empty,
					' while 0.7 is kept.
					If (CSingle(TXT_xt.Text, False, False) <= 0) Or (CSingle(TXT_xt.Text, False, False) > 1) Then
						TXT_xt.Text = ""
					End If
				Else
					TXT_Loss.Text = ""
					TXT_xt.Text = ""
				End If
			End If
		End If

	End Sub

	''' <summary>
	''' Scans GRD_PctOpen for the first row whose column 1, after RemoveDecimalZeroes, reads exactly
	''' "100" and whose next column holds a Cv above 0, and returns that Cv. If no row qualifies, or
	''' the grid has no data rows, the result is -1.
	''' </summary>
	Private Function GetMaxCvFromTable() As Single
		Dim DataRow, CvCol As Integer
		Dim Cv As Single
		Dim MaxCv As Single
		MaxCv = -1
		With GRD_PctOpen
			CvCol = 1
			For DataRow = 1 To .Rows - 1
				If RemoveDecimalZeroes(.TextMatrix(DataRow, CvCol), True) = "100" Then
					Cv = CSingle(.TextMatrix(DataRow, CvCol + 1), False, False)
					If Cv > 0 Then
						MaxCv = Cv

						Exit For
					End If
				End If
			Next DataRow
		End With
		GetMaxCvFromTable = MaxCv
	End Function

	Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
		ProcessPipeValve()
	End Sub


	''' <summary>
	''' Rebuilds transient set 0 or 1 from its grid and graphs it; any other index does nothing.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)

		Dim DataRow As Integer
		Select Case Index
			Case 0
				With GRD_TransientData_FirstTransient
					' The stored set is cleared first, so the grid fully replaces it.
					FormJctObj.JValve.ClearAllTransientData(Index, False)
					For DataRow = 1 To .Rows - 1
						' A row is kept only when both time and value are numeric. Blank or
						' partial rows are skipped without error.
						If IsNumeric(.TextMatrix(DataRow, 1)) AndAlso IsNumeric(.TextMatrix(DataRow, 2)) Then
							FormJctObj.JValve.AddTransientData(Index, CSingle(.TextMatrix(DataRow, 1), False, False), CSingle(.TextMatrix(DataRow, 2), False, False))
						End If
					Next
				End With
				With FormJctObj.JValve.TransientData(Index)
					If .NumDataPoints > 0 Then
						' The header text, including its line break, becomes the graph's X and Y
						' unit labels. The graph is shown only when at least one point was kept.
						.XUnits = GRD_TransientData_FirstTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_TransientData_FirstTransient.TextMatrix(0, 2)
						DisplayQuickGraphData(Me, FormJctObj.JValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
			Case 1
				With GRD_TransientData_SecondTransient
					FormJctObj.JValve.ClearAllTransientData(Index, False)
					For DataRow = 1 To .Rows - 1
						If IsNumeric(.TextMatrix(DataRow, 1)) AndAlso IsNumeric(.TextMatrix(DataRow, 2)) Then
							FormJctObj.JValve.AddTransientData(Index, CSingle(.TextMatrix(DataRow, 1), False, False), CSingle(.TextMatrix(DataRow, 2), False, False))
						End If
					Next
				End With
				With FormJctObj.JValve.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_TransientData_SecondTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_TransientData_SecondTransient.TextMatrix(0, 2)
						DisplayQuickGraphData(Me, FormJctObj.JValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
		End Select

	End Sub

	''' <summary>
	''' Replaces JValve's percent-open table with the grid's rows. Column 1 is the percent open, and
	''' columns 2 to 4 are the three values passed to AddOpenPct_Arrow.
	''' </summary>
	Private Sub TransferOpenPctData()

		Dim LastCol As Integer
		Dim XArray(9) As Single
		Dim DataCol, DataRow As Integer

		LastCol = 4
		With GRD_PctOpen
			Call FormJctObj.JValve.ClearAllOpenPctData(False)
			' The second value column takes its units from the flow area units combo.
			FormJctObj.JValve.OpenPctInfo.YUnits(2) = CMB_FlowAreaUnits.Text
			For DataRow = 1 To .Rows - 1
				' Rows with a non-numeric percent in column 1 are skipped entirely.
				If IsNumeric(.TextMatrix(DataRow, 1)) Then
					For DataCol = 2 To LastCol
						' A non-numeric value cell is stored as the value from
						' GetSpecialOutputFlags(3, False), so a row with a percent but some empty
						' cells is still added. All three entries of XArray are rewritten on each
						' row, so nothing carries over from the previous row.
						If IsNumeric(.TextMatrix(DataRow, DataCol)) Then
							XArray(DataCol) = CSingle(.TextMatrix(DataRow, DataCol), False, False)
						Else
							XArray(DataCol) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
						End If
					Next DataCol
					FormJctObj.JValve.AddOpenPct_Arrow(CSingle(.TextMatrix(DataRow, 1), False, False), XArray(2), XArray(3), XArray(4))
				End If
			Next DataRow
		End With

	End Sub

	Private Sub TransferTransientData()
		Dim Index As Integer
		' When XTSEnabled is off, nothing is transferred and the stored transient data stays as it
		' was.
		If Not XTSEnabled Then Exit Sub
		With FormJctObj.JValve
			.GroveFlexflowUsed = False
			For Index = 0 To 1
				Select Case Index
					Case 0
						Call .ClearAllTransientData(Index, False)
						' Each set is cleared and then loaded from its grid, with its repeat flag
						' taken from the matching check box.
						Call .TransientData(Index).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
						.RepeatTransient(Index) = CHK_RepeatTransient_FirstTransient.CheckState
					Case 1
						Call .ClearAllTransientData(Index, False)
						Call .TransientData(Index).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
						.RepeatTransient(Index) = CHK_RepeatTransient_SecondTransient.CheckState
				End Select
			Next Index
			' PctDependentValues follows the FRM_TransientData option (0 means absolute values).
			' AbsoluteTime follows the FRM_Event option.
			.PctDependentValues = GetOption(FRM_TransientData, 0)
			.AbsoluteTime = GetOption(FRM_Event, 0)
			If .PctDependentValues = 0 Then
				.TransientData(0).YUnits(1) = "None"
				.TransientData(1).YUnits(1) = "None"
			Else
				.TransientData(0).YUnits(1) = "Percent"
				.TransientData(1).YUnits(1) = "Percent"
			End If
			If .GroveFlexflowUsed = True Then
				.TransientData(1).XUnits = CMB_GroveFlexFloUnits.Text    'Transient time units
			Else
				.TransientData(1).XUnits = ParameterData.PreferredUnits(LocParameterEnum.ParameterTime)    'Transient time units
			End If
			' AbsoluteTime sets how many events are saved. At 0 no event fields are written, at 1
			' only the first event's, and at 2 or more both. Events that aren't saved keep their
			' earlier values.
			For Index = 0 To 1
				Select Case Index
					Case 0
						If .AbsoluteTime >= 1 Then
							.EventParameter(Index) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
							.EventOperator(Index) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
							' An empty event value is stored as 0 with "None" units, rather than
							' being parsed.
							If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
								.EventValue(Index) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
								.EventValueUnits(Index) = Trim$(CMB_EventValueUnits_FirstEvent.Text)
							Else
								.EventValue(Index) = 0
								.EventValueUnits(Index) = "None"
							End If
							' A location or object combo with nothing selected leaves the stored
							' value unchanged.
							If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then .EventFirstLocation(Index) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
							If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then .EventFirstObject(Index) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
							If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then .EventSecondLocation(Index) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
							If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then .EventSecondObject(Index) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
						End If
					Case 1
						If .AbsoluteTime >= 2 Then
							.EventParameter(Index) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
							.EventOperator(Index) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
							If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
								.EventValue(Index) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
								.EventValueUnits(Index) = Trim$(CMB_EventValueUnits_SecondEvent.Text)
							Else
								.EventValue(Index) = 0
								.EventValueUnits(Index) = "None"
							End If
							If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then .EventFirstLocation(Index) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
							If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then .EventFirstObject(Index) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
							If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then .EventSecondLocation(Index) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
							If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then .EventSecondObject(Index) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
						End If
				End Select
			Next
			' Outside a global edit, a special transient condition is reset to 0 once both
			' transient sets are empty. A global edit leaves the condition as it is.
			Select Case mvarFormUsage
				Case specwinUsageEnum.specwinUsageGlobalEdit
				Case Else
					If .TransientSpecialCondition > 0 Then
						If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
							.TransientSpecialCondition = 0
						End If
					End If
			End Select
		End With

	End Sub

	Private Sub BTN_CVGuide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVGuide.Click
		' Errors are ignored only when EXE_Mode is set.
		If EXE_Mode Then On Error Resume Next
		Dim CVGuide As ValveCVDataForm = New ValveCVDataForm
		CVGuide.ShowDialog(Me)
		' Cancel closes the guide without touching the FD, FL or xt boxes.
		If CVGuide.DialogResult = System.Windows.Forms.DialogResult.Cancel Then CVGuide.Dispose() : Exit Sub
		' All three boxes are cleared first, and each is refilled only from a positive value in
		' the guide. A zero or negative result therefore leaves its box empty.
		TXT_FD.Text = ""
		TXT_xt.Text = ""
		TXT_FL.Text = ""
		If CVGuide.FD > 0 Then TXT_FD.Text = ToSTR(CVGuide.FD)
		If CVGuide.FL > 0 Then TXT_FL.Text = ToSTR(CVGuide.FL)
		If CVGuide.XT > 0 Then TXT_xt.Text = ToSTR(CVGuide.XT)
		CVGuide.Dispose()
	End Sub
End Class
