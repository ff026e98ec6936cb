' Handles the tank junction's dialog: it formats the connected-pipe and transient data grids,
' copies every control's value into the junction's tank object, and keeps tab icons in step with
' what the user has entered. Transfer_Tank_Data is the main path: common junction data first, then
' tank fields, optimization and transient data, pipe K factors, the custom-name check and design
' alerts, all written to FormJctObj.JTank. The grid helpers and the loss-type helpers read and
' write the same GRD_PipeData cells by column index. Option Compare Text makes every string
' comparison here case-insensitive, including the Select Case on loss-type names.
Option Compare Text

Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Only the scrollbar choice depends on NRows; more than four rows turns on a vertical
	''' scrollbar. The first two columns are made read-only.
	''' </summary>
	Private Sub SizeGrid(ByVal NRows As Integer)
		Dim I As Integer
		With GRD_PipeData
			For I = 0 To .Cols - 1
				.set_FixedAlignment(I, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
				If I >= .FixedCols Then
					.set_ColAlignment(I, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
				End If
				If I < 2 Then
					.ColumnCollection(I).AllowEditing = False
				End If
			Next I
			' Row 1 with an empty or "0" name in column 0 is treated as having no connected pipe
			' and is hidden. Transfer_Tank_Data uses the same test to skip reading K factors.
			If Len(.get_TextMatrix(1, 0)) = 0 Or .get_TextMatrix(1, 0) = "0" Then
				.set_RowHidden(1, True)
			Else
				.set_RowHidden(1, False)
			End If
			.set_TextMatrix(0, 0, "Pipe")
			.set_TextMatrix(0, 1, "Dir.")
			.set_TextMatrix(0, 2, "K - Flow" & vbCrLf & "into pipe")
			.set_TextMatrix(0, 3, "K - Flow" & vbCrLf & "out of pipe")
			.AutoSizeCols(0, 0, GRD_PipeData.Rows - 1, GRD_PipeData.Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
			.AutoSizeRows(0, 0, GRD_PipeData.Rows - 1, GRD_PipeData.Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
			' Set after auto-sizing so that this width is the one that applies to column 2.
			.set_ColWidth(2, 80)
			If NRows > 4 Then
				.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
			Else
				.ScrollBars = System.Windows.Forms.ScrollBars.None
			End If
		End With
	End Sub
	
	''' <summary>
	''' Sends F2 to the key handler twice, so whatever F2 toggles ends in its starting state while
	''' the handler's refresh work still runs. It is skipped while the form is loading.
	''' </summary>
	Private Sub ToggleHighlightTwice()
		If LoadFlag = False Then
			Call TankForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
			Call TankForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		End If
	End Sub
	
	Private Sub Transfer_Tank_Data()
		' In EXE mode a failed conversion or call is skipped and the remaining fields are still
		' written. In other modes the error is raised.
		If EXE_Mode = True Then
			On Error Resume Next
		End If

		Dim LocalRow As Integer

		Dim NewAFTText As String
		Dim DataSource As datasourceEnum
		Dim AFTText As String
		Dim Tank As CJctTank

		Dim SelectedDesignAlert As AFTListItem

		Call XferCommonJctData(Me)

		Tank = FormJctObj.JTank

		' Every numeric field follows this pattern: an empty box stores 0 with the units "None",
		' and otherwise the value and its unit combo text are stored together.
		If Len(TXT_TankPressure.Text) > 0 Then
			Tank.SurfacePressure = CSingle(TXT_TankPressure.Text, False, False)
			Tank.SurfacePressureUnits = CMB_TankPressureUnits.Text
		Else
			Tank.SurfacePressure = 0.0#
			Tank.SurfacePressureUnits = "None"
		End If

		If Len(TXT_TankTemperature.Text) > 0 Then
			Tank.Temperature = CSingle(TXT_TankTemperature.Text, False, False)
			Tank.TemperatureUnits = CMB_TankTemperatureUnits.Text
		Else
			Tank.Temperature = 0
			Tank.TemperatureUnits = "None"
		End If

		If CHK_BalanceTankEnergy.CheckState = System.Windows.Forms.CheckState.Checked Then
			Tank.BalanceEnergy = True
		Else
			Tank.BalanceEnergy = False
		End If

		If CHK_BalanceTankConcentration.CheckState = System.Windows.Forms.CheckState.Checked Then
			Tank.BalanceConcentration = True
		Else
			Tank.BalanceConcentration = False
		End If

		If Len(CMB_TankFluid.Text) > 0 Then
			Tank.FluidName = CMB_TankFluid.Text
		Else
			Tank.FluidName = "None"
		End If

		If XTSEnabled = True Then

			Tank.TankType = GetOption(FRM_ReservoirModel, -1)
			Tank.LiquidSurfaceType = GetOption(FRM_LiquidSurfaceBasis, -1)
			Tank.UseTankVolumeData = GetOption(FRM_TankArea, -1)
			' Both boxes checked gives 0, level only gives 2 and pressure only gives 1. If neither
			' is checked, only WriteLog runs and the previous KnownParametersInitially value is
			' kept.
			If CHK_KnownInitial_LiquidSurfaceLeval.CheckState = System.Windows.Forms.CheckState.Checked And CHK_KnownInitial_SurfacePressure.CheckState = System.Windows.Forms.CheckState.Checked Then
				Tank.KnownParametersInitially = 0
			ElseIf CHK_KnownInitial_LiquidSurfaceLeval.CheckState = System.Windows.Forms.CheckState.Checked Then
				Tank.KnownParametersInitially = 2
			ElseIf CHK_KnownInitial_SurfacePressure.CheckState = System.Windows.Forms.CheckState.Checked Then
				Tank.KnownParametersInitially = 1
			Else
				Call WriteLog()
			End If

			If Len(TXT_TankBottom.Text) > 0 Then
				Tank.TankElevationBottom = CSingle(TXT_TankBottom.Text, False, False)
				Tank.TankElevationBottomUnits = CMB_TankBottomUnits.Text
			Else
				Tank.TankElevationBottom = 0
				Tank.TankElevationBottomUnits = "None"
			End If

			If Len(TXT_TankHeight.Text) > 0 Then
				Tank.TankHeightUnits = CMB_TankHeightUnits.Text
				Tank.TankHeight = CSingle(TXT_TankHeight.Text, False, False)
			Else
				Tank.TankHeight = 0
				Tank.TankHeightUnits = "None"
			End If

			' A value of 0 means a single constant area. Any other value reads a height-to-volume
			' table from GRD_TankVolume instead.
			If Tank.UseTankVolumeData = 0 Then
				If Len(TXT_TankArea.Text) > 0 Then
					Tank.TankAreaUnits = CMB_TankAreaUnits.Text
					Tank.TankArea = CSingle(TXT_TankArea.Text, False, False)
				Else
					Tank.TankArea = 0
					Tank.TankAreaUnits = "None"
				End If
			Else
				Call Tank.TankVolumeData.TransferDataFromGrid(GRD_TankVolume, 1, 1, 1, 0)
				If Tank.TankVolumeData.NumDataPoints > 0 Then
					Tank.TankAreaUnits = CMB_TankVolumeUnits.Text
					Tank.TankVolumeData.YUnits(1) = Tank.TankAreaUnits
					Tank.TankHeightUnits = CMB_TankHeightUnits.Text
					' The table's X values share the height units, so the largest X becomes the
					' tank height. For example, rows at heights 0, 5 and 12 give TankHeight = 12.
					Tank.TankVolumeData.XUnits = Tank.TankHeightUnits
					'UPGRADE_WARNING: Couldn't resolve default property of object Tank.TankVolumeData.GetMaxXValue(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Tank.TankHeight = Tank.TankVolumeData.GetMaxXValue
					Tank.TankHeightUnits = CMB_TankHeightUnits.Text
				Else
					Tank.TankAreaUnits = "None"
					Tank.TankHeightUnits = "None"
				End If
			End If

			' These are reset before the TankType branch so that a limit left unchecked, or left
			' blank, ends up with units "None".
			Tank.PressureMaxUnits = "None"

			Tank.PressureMinUnits = "None"

			If Tank.TankType = 2 Then
				' A zero or negative entry is stored as 0. Tank types other than 2 always get a
				' constant of 1.
				If CSingle(TXT_Polytropic.Text, False, False) > 0 Then
					Tank.PolytropicConstant = CSingle(TXT_Polytropic.Text, False, False)
				Else
					Tank.PolytropicConstant = 0
				End If
				If CHK_MaxPressure.CheckState = System.Windows.Forms.CheckState.Checked And Len(TXT_MaxPressure.Text) > 0 Then
					Tank.PressureMax = CSingle(TXT_MaxPressure.Text, False, False)
					Tank.PressureMaxUnits = CMB_MaxPressureUnits.Text
				End If
				If CHK_MinPressure.CheckState = System.Windows.Forms.CheckState.Checked And Len(TXT_MinPressure.Text) > 0 Then
					Tank.PressureMin = CSingle(TXT_MinPressure.Text, False, False)
					Tank.PressureMinUnits = CMB_MinPressureUnits.Text
				End If
			Else
				Tank.PolytropicConstant = 1
			End If

		End If

		Call TransferOptimizationData()

		Call TransferTransientData()

		With GRD_PipeData
			.Col = 0
			.Row = 1
			' Pipe rows start at grid row 1, so K_In(n) and K_Out(n) match grid row n. Column 2
			' supplies the inflow K and column 3 the outflow K.
			If Len(.Text) = 0 Or .Text = "0" Then
			Else
				For LocalRow = 1 To .Rows - 1
					Tank.K_In(LocalRow) = CSingle(.get_TextMatrix(LocalRow, 2), False, False)
				Next LocalRow
				For LocalRow = 1 To .Rows - 1
					Tank.K_Out(LocalRow) = CSingle(.get_TextMatrix(LocalRow, 3), False, False)
				Next LocalRow
			End If
		End With

		' When the junction carries a custom name, the tank's current data is compared with
		' OriginalCustomData. Fields outside the custom set are removed unless the form is editing
		' the custom junction itself. If any field remains non-null, the name is set to "None".
		If EmptyString(FormJctObj.CustomName) = False Then
			NewAFTText = Tank.BuildJctTypeData(True)
			AFTText = FormJctObj.JTank.BuildJctTypeScenarioData(3, 2, NewAFTText, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
				AFTText = FormJctObj.JTank.RemoveNonCustomData(AFTText)
			End If
			If AreAllFieldsNull(AFTText, 1) = False Then
				FormJctObj.CustomName = "None"
			End If
		End If

		With FormJctObj
			' Clearing first makes the checked list the complete new set, so an alert the user
			' unchecked is removed from the junction.
			.ClearAllDesignAlerts()
			For Each SelectedDesignAlert In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(SelectedDesignAlert.Value, 2, objtypesEnum.objtypeJct)
			Next 
		End With
	End Sub
	
	Private Sub CheckDesignAlertsOnTab(Optional ByVal ChangingItem As System.Windows.Forms.ItemCheckEventArgs = Nothing)
		' ChangingItem is passed from an ItemCheck handler because at that point CheckedItems
		' still shows the old state. The count can then include the pending change.
		Dim NumChecked As Integer = CheckedCountAfter(LST_DesignAlerts, ChangingItem)
		With TAB_DesignAlerts
			.Text = Trim(TAB_DesignAlerts.Text)
			If NumChecked > 0 Then
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
		Call DisableTabs(TAB_Specs)
		' While the spec window is still opening, only pending messages are processed. No status
		' or tab-icon updates run.
		If FORMWorkspace.OpeningSpecWindow = True Then
			Call System.Windows.Forms.Application.DoEvents()
			Exit Sub
		End If
		' The last tab is the status tab, so its list is rebuilt only when that tab is selected.
		If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
			Call UpdateStatusList()
		End If
		Call CheckTransientOnTab()
		Call CheckOptionalDataOnTab()
		Call CheckDesignAlertsOnTab()
		Call CheckNotesOnTab(cTab_Specs, cTXT_Notes.Text)
	End Sub
	
	Private Sub CheckOptionalDataOnTab()
		With TAB_Optional
			.Text = Trim(TAB_Optional.Text)
			' This is a plain text comparison, so "1.0" or an empty box also shows icon 4. Only
			' the exact text "1" clears it.
			If TXT_DesignFactorJct.Text <> "1" Then
				.ImageIndex = 4
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	
	Private Sub TXT_Density_KeyDown(ByRef KeyCode As Integer, ByRef Shift As Integer)
		' And binds tighter than Or. Every key is refused when VariableProperties is False, but
		' with constant density only Delete (46) and Insert (45) are refused here. Setting KeyCode
		' to 0 through ByRef cancels the key.
		If SystemData.VariableProperties = False Or SystemData.ConstantDensity = True And (KeyCode = 46 Or KeyCode = 45) Then
			Call MsgBox("Cannot change density because the current model is for a constant density." & " Variable density can be selected in the System Properties window.", MsgBoxStyle.Information, AFTAppName)
			KeyCode = 0
		End If
	End Sub
	
	Private Sub TXT_Density_KeyPress(ByRef KeyAscii As Integer)
		' Blocks typed characters under either condition. Setting KeyAscii to 0 through ByRef
		' discards the character.
		If SystemData.VariableProperties = False Or SystemData.ConstantDensity = True Then
			Call MsgBox("Cannot change density because the current model is for a constant density." & " Variable density can be selected in the System Properties window.", MsgBoxStyle.Information, AFTAppName)
			KeyAscii = 0
		End If
	End Sub

	Private Sub UpdateTransGraph(ByRef Index As Integer)

		Dim LocalRow As Integer

		' Index 0 and 1 select the first and second transient grids; any other value does nothing.
		' The stored data set is rebuilt from the grid each time.
		Select Case Index
			Case 0
				With GRD_TransientData_FirstTransient
					Call FormJctObj.JTank.ClearAllTransientData(Index, False)
					For LocalRow = 1 To .Rows - 1
						' A row is used only when both time and value are numeric. Blank or partly
						' filled rows are skipped, so the point count can be lower than the number
						' of grid rows.
						If IsNumeric(.get_TextMatrix(LocalRow, 1)) = True AndAlso IsNumeric(.get_TextMatrix(LocalRow, 2)) = True Then
							Call FormJctObj.JTank.AddTransientData(Index, CSingle(.get_TextMatrix(LocalRow, 1), False, False), CSingle(.get_TextMatrix(LocalRow, 2), False, False))
						End If
					Next LocalRow
				End With
				With FormJctObj.JTank(Index)
					If .NumDataPoints > 0 Then
						' Units are taken from the header cells in row 0. The graph is shown only
						' when at least one point was stored.
						.XUnits = GRD_TransientData_FirstTransient.get_TextMatrix(0, 1) : .YUnits(1) = GRD_TransientData_FirstTransient.get_TextMatrix(0, 2)
						Call DisplayQuickGraphData(Me, FormJctObj.JTank(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
			Case 1
				With GRD_TransientData_SecondTransient
					Call FormJctObj.JTank.ClearAllTransientData(Index, False)
					For LocalRow = 1 To .Rows - 1
						If IsNumeric(.get_TextMatrix(LocalRow, 1)) = True AndAlso IsNumeric(.get_TextMatrix(LocalRow, 2)) = True Then
							Call FormJctObj.JTank.AddTransientData(Index, CSingle(.get_TextMatrix(LocalRow, 1), False, False), CSingle(.get_TextMatrix(LocalRow, 2), False, False))
						End If
					Next LocalRow
				End With
				With FormJctObj.JTank(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_TransientData_SecondTransient.get_TextMatrix(0, 1) : .YUnits(1) = GRD_TransientData_SecondTransient.get_TextMatrix(0, 2)
						Call DisplayQuickGraphData(Me, FormJctObj.JTank(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
		End Select
	End Sub
	
	Private Sub LoadTransientGridHeaders()
		Dim I As Integer

		' Without XTS the transient grids are left unformatted.
		If XTSEnabled = False Then
			Exit Sub
		End If

		Dim LocalRow As Integer

		For I = 0 To 1
			Select Case I
				Case 0
					Call SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
					With GRD_TransientData_FirstTransient
						.Cols = 3
						.set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
						.set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
						' The value column's header depends on the reservoir model, on the
						' transient model for model 0, and on whether the data is absolute (option
						' 0) or a percent of steady state. For model 0 with a transient model
						' other than 1 or 2, the header is left unchanged.
						Select Case GetOption(FRM_ReservoirModel, -1)
							Case 0
								If CMB_TransientModel.AFTListSelectedValue() = 1 Then
									If GetOption(FRM_TransientData, -1) = 0 Then
										.set_TextMatrix(0, 2, "Surface Elev." & vbCrLf & "(" & CMB_LiquidElevationUnits.Text & ")")
									Else
										.set_TextMatrix(0, 2, "% Surface Elev." & vbCrLf & "of Steady State")
									End If
								ElseIf CMB_TransientModel.AFTListSelectedValue() = 2 Then
									If GetOption(FRM_TransientData, -1) = 0 Then
										.set_TextMatrix(0, 2, "Surface Pressure" & vbCrLf & "(" & CMB_SurfacePressureUnits.Text & ")")
									Else
										.set_TextMatrix(0, 2, "% Surface Pressure" & vbCrLf & "of Steady State")
									End If
								End If
							Case 1
								If GetOption(FRM_TransientData, -1) = 0 Then
									.set_TextMatrix(0, 2, "Surface Pressure" & vbCrLf & "(" & CMB_SurfacePressureUnits.Text & ")")
								Else
									.set_TextMatrix(0, 2, "% Surface Pressure" & vbCrLf & "of Steady State")
								End If
							Case 2
								If GetOption(FRM_TransientData, -1) = 0 Then
									.set_TextMatrix(0, 2, "Relief Pressure" & vbCrLf & "(" & CMB_MaxPressureUnits.Text & ")")
								Else
									.set_TextMatrix(0, 2, "% Relief Pressure" & vbCrLf & "of Steady State")
								End If
						End Select
						' Column 0 numbers the data rows 1, 2, 3 and so on after the row count has
						' been set.
						For LocalRow = 1 To .Rows - 1
							.set_TextMatrix(LocalRow, 0, ToSTR(LocalRow))
						Next LocalRow
						.set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
						.set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
					End With
				Case 1
					Call SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
					' This gets the same layout as the first grid, so a header change made in one
					' case has to be repeated in the other.
					With GRD_TransientData_SecondTransient
						.Cols = 3
						.set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
						.set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
						Select Case GetOption(FRM_ReservoirModel, -1)
							Case 0
								If CMB_TransientModel.AFTListSelectedValue() = 1 Then
									If GetOption(FRM_TransientData, -1) = 0 Then
										.set_TextMatrix(0, 2, "Surface Elev." & vbCrLf & "(" & CMB_LiquidElevationUnits.Text & ")")
									Else
										.set_TextMatrix(0, 2, "% Surface Elev." & vbCrLf & "of Steady State")
									End If
								ElseIf CMB_TransientModel.AFTListSelectedValue() = 2 Then
									If GetOption(FRM_TransientData, -1) = 0 Then
										.set_TextMatrix(0, 2, "Surface Pressure" & vbCrLf & "(" & CMB_SurfacePressureUnits.Text & ")")
									Else
										.set_TextMatrix(0, 2, "% Surface Pressure" & vbCrLf & "of Steady State")
									End If
								End If
							Case 1
								If GetOption(FRM_TransientData, -1) = 0 Then
									.set_TextMatrix(0, 2, "Surface Pressure" & vbCrLf & "(" & CMB_SurfacePressureUnits.Text & ")")
								Else
									.set_TextMatrix(0, 2, "% Surface Pressure" & vbCrLf & "of Steady State")
								End If
							Case 2
								If GetOption(FRM_TransientData, -1) = 0 Then
									.set_TextMatrix(0, 2, "Relief Pressure" & vbCrLf & "(" & CMB_MaxPressureUnits.Text & ")")
								Else
									.set_TextMatrix(0, 2, "% Relief Pressure" & vbCrLf & "of Steady State")
								End If
						End Select
						For LocalRow = 1 To .Rows - 1
							.set_TextMatrix(LocalRow, 0, ToSTR(LocalRow))
						Next LocalRow
						.set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
						.set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
					End With
			End Select
		Next I
		Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
		Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)

	End Sub
	
	Private Sub UpdateChempak()
		
	End Sub
	
	Private Sub CheckForPipeDepths()
		
		Dim UnknownFlag As Boolean
		
	End Sub
	
	Private Sub FillGridValuesBasedOnType(ByRef LocalRow As Integer, Optional ByRef NewTypeIndex As Integer = -1)
		
		If EXE_Mode = True Then
			On Error Resume Next
		End If
		
		Dim TextString As Single
		Dim TypeIndex As Integer
		
		With GRD_PipeData
			' Row 0 is the header row, so a zero or negative row is ignored. When NewTypeIndex is
			' given, it is used in place of the type read from the row.
			If LocalRow > 0 Then
				If NewTypeIndex = -1 Then
					TypeIndex = GetLossTypeForRow(LocalRow)
				Else
					TypeIndex = NewTypeIndex
				End If
				Select Case TypeIndex
					' Custom (0) restores the stored K values, Sharp and Round start with 0.5 for
					' inflow, and Reentrant uses 0.78. Every non-custom type gets 1.0 for outflow.
					Case 0
						.set_TextMatrix(LocalRow, 4, CommonStrings.ToSTR(FormJctObj.JTank.K_In(LocalRow)))
					Case 1, 2
						.set_TextMatrix(LocalRow, 4, CDecimalRead("0.5"))
					Case 3
						.set_TextMatrix(LocalRow, 4, CDecimalRead("0.78"))
				End Select
				If TypeIndex = 0 Then
					.set_TextMatrix(LocalRow, 5, CommonStrings.ToSTR(FormJctObj.JTank.K_Out(LocalRow)))
				Else
					.set_TextMatrix(LocalRow, 5, CDecimalRead("1.0"))
				End If
				' For Round, the stored R_D value is placed in column 3. Its RoundLoss result then
				' replaces the 0.5 written above, shown with at most four decimals; for example,
				' 0.123456 is shown as "0.1235".
				If TypeIndex = 2 Then
					.set_TextMatrix(LocalRow, 3, CommonStrings.ToSTR(FormJctObj.JTank.R_D(LocalRow)))
					TextString = CSingle(.get_TextMatrix(LocalRow, 3), False, False)
					.set_TextMatrix(LocalRow, 4, RoundLoss(TextString).ToString("0.####"))
				Else
					.set_TextMatrix(LocalRow, 3, "N/A")
				End If
				If TypeIndex = 2 Then
					.Col = 3
				End If
				' Focus is given only when the grid can take it, leaving column 3 current so the
				' user can edit the value.
				If TypeIndex = 2 And .Enabled = True And .Visible = True Then
					Call .Focus()
				End If
			End If
		End With
		
	End Sub

	Private Function GetLossTypeForRow(ByRef LocalRow As Integer) As Integer

		' Because of Option Compare Text, "sharp" matches as well as "Sharp". Text that matches
		' none of the names leaves the default return value of 0, the same as Custom.
		Select Case GRD_PipeData.get_TextMatrix(LocalRow, 2)
			Case "Sharp"
				GetLossTypeForRow = 1
			Case "Round"
				GetLossTypeForRow = 2
			Case "Reentrant"
				GetLossTypeForRow = 3
			Case "Custom"
				GetLossTypeForRow = 0
		End Select

	End Function

	Private Sub GRD_PipeData_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.ComboCloseUp
	End Sub
End Class
