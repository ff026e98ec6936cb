' Builds the advanced solver-parameter grid and keeps each of its rows consistent while the user
' edits. FillAdvancedGrid lays out header rows and parameter rows, tagging each row through
' RowData with a grdAdvancedEnum value. It then loads each row's state from SolutionMethodData.fo.
' In every parameter row a checked "Use Default" box means the default is used: the Value cell is
' shaded ButtonFace and locked. An unchecked box means the Value cell holds a user setting on a
' Window background. BeforeEdit, AfterEdit and ValidateEdit keep that pairing and rely on the
' RowData tags, so FillAdvancedGrid must run before any editing; the two buttons reset rows to
' built-in or INI-file defaults.
Option Compare Text

Partial Friend Class AS_SolutionMethodUC
	Inherits System.Windows.Forms.UserControl


	''' <summary>
	''' Rebuilds the grid from scratch and then copies the current settings from
	''' SolutionMethodData.fo into it. Every parameter row starts unchecked; the second half checks
	''' a row whenever its stored value counts as the default.
	''' </summary>
	Private Sub FillAdvancedGrid()

		Dim Row As Integer
		Dim lngParameterOptionRow As Integer

		With GRD_AdvancedParams
			.Clear()
			' Clear followed by Rows = 1 leaves only the title row, so each AddItem below appends
			' at .Rows - 1, which the following lines use to address the row just added.
			.Rows = 1
			.Cols = 3
			.FixedRows = 1
			.FixedCols = 1
			.TextMatrix(0, 0) = "Parameter"
			.TextMatrix(0, 1) = "Use" & vbCrLf & "Default"
			.TextMatrix(0, 2) = "Value"
			.RowHeight(0) = 450

			' The two trailing tabs make AddItem fill all three columns, leaving the label in
			' column 0 and the other cells blank. The grdAdvHeader tag is what BeforeEdit checks
			' to block edits on section rows.
			.AddItem("Resistance Parameters ---" & vbTab & vbTab)
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = System.Drawing.Color.LightSteelBlue
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvHeader
			.AddItem("  Check Relaxation" & vbTab & vbTab)
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvCheckResRelax
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1
			.AddItem("  Relative Tolerance" & vbTab & vbTab)
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvResRelTol
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked

			.AddItem("Other Calculation Parameters ---" & vbTab & vbTab)
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = System.Drawing.Color.LightSteelBlue
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvHeader
			.AddItem("  Disable Global Mass Balance" & vbTab & vbTab)
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvDisableMassBal
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1
			.AddItem("  Disable Global Energy Balance" & vbTab & vbTab)
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvDisableEnergyBal
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1
			.AddItem("  Disable Enthalpy Match Logic" & vbTab & vbTab)
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvDisableEnthalpyMatch
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1
			.AddItem("  Use Improved Stag/Static Method" & vbTab & vbTab)
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvUseImprovedStagStatic
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 2, .Rows - 1, 2) = 1
			.AddItem("  Minimum Pressure Allowed" & vbTab & vbTab)
			.RowData(.Rows - 1) = grdAdvancedEnum.grdAdvMinPressure
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked

			' Column widths are sized first; the Value column is then fixed at 80 so it does not
			' depend on the "Yes"/"No" text placed later.
			SizeGridGeneric(GRD_AdvancedParams, 10, 0, False, False)
			.ColWidth(2) = 80
			.FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
			.ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
			.FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
			' Centers the check-box images in column 1 for every row below the title row.
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, 1, 1, .Rows - 1, 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
			.ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
			.FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 0, 0, 0, .Cols - 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
		End With

		' check relaxation
		With SolutionMethodData.fo
		' GridRowForObjIndex supplies the grid row used for each parameter, with indexes 1 to 7
		' following the order of the parameter rows added above.
		lngParameterOptionRow = GridRowForObjIndex(GRD_AdvancedParams, 1, 1)
		Row = lngParameterOptionRow
		' For this row a true setting is shown as the default: the box is checked, the cell is
		' shaded, and the text reads "Yes". A false setting leaves the row unchecked with "No", so
		' the user can see and change it.
		If .CheckRelaxResistance Then
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
			GRD_AdvancedParams.TextMatrix(Row, 2) = "Yes"
		Else
			GRD_AdvancedParams.TextMatrix(Row, 2) = "No"
		End If

		' relative tolerance for resistance calculations
		lngParameterOptionRow = GridRowForObjIndex(GRD_AdvancedParams, 2, 1)
		Row = lngParameterOptionRow
		' A stored tolerance is shown as a user value only when it lies in the range (0, 1] and
		' NearRealNumbers does not judge it near 0.001. For example, 0.01 is displayed, while 0, 2
		' or 0.001 leave the row checked with an empty cell.
		If (.ResistanceTol > 0 And .ResistanceTol <= 1) And Not (NearRealNumbers(.ResistanceTol, 0.001, 0.99999)) Then
			GRD_AdvancedParams.TextMatrix(Row, 2) = .ResistanceTol.ToString
		Else
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
		End If

		' global mass balance
		lngParameterOptionRow = GridRowForObjIndex(GRD_AdvancedParams, 3, 1)
		Row = lngParameterOptionRow

		' The grid row asks whether the balance is disabled, so the flag is inverted. FlowBalance
		' = False shows "Yes" as a user choice, and True shows the default "No" with the row
		' checked.
		If Not .FlowBalance Then
			GRD_AdvancedParams.TextMatrix(Row, 2) = "Yes"
		Else
			' gets reset to the default value.
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
			GRD_AdvancedParams.TextMatrix(Row, 2) = "No"
		End If

		' global energy balance
		lngParameterOptionRow = GridRowForObjIndex(GRD_AdvancedParams, 4, 1)
		Row = lngParameterOptionRow
		' Same inversion as the mass balance row: EnergyBalance = False appears as a user "Yes",
		' and True appears as the checked default "No".
		If Not .EnergyBalance Then
			GRD_AdvancedParams.TextMatrix(Row, 2) = "Yes"
		Else
			GRD_AdvancedParams.TextMatrix(Row, 2) = "No"
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
		End If

		' Disable Enthalpy Match Logic?
		lngParameterOptionRow = GridRowForObjIndex(GRD_AdvancedParams, 5, 1)
		Row = lngParameterOptionRow
		' Here the flag is not inverted: True is a user "Yes", and False is the checked default
		' "No". The stag/static row below follows the same pattern.
		If .DisableEnthalpyMatchLogic Then
			GRD_AdvancedParams.TextMatrix(Row, 2) = "Yes"
		Else
			GRD_AdvancedParams.TextMatrix(Row, 2) = "No"
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
		End If

		' Use Improved Stag/Static Method?
		lngParameterOptionRow = GridRowForObjIndex(GRD_AdvancedParams, 6, 1)
		Row = lngParameterOptionRow
		If .UseImprovedStagStaticMethod Then
			GRD_AdvancedParams.TextMatrix(Row, 2) = "Yes"
		Else
			GRD_AdvancedParams.TextMatrix(Row, 2) = "No"
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
		End If

		' Minimum pressure allowed
		lngParameterOptionRow = GridRowForObjIndex(GRD_AdvancedParams, 7, 1)
		Row = lngParameterOptionRow
		' There is no upper bound here, unlike the tolerance row. Any positive value not judged
		' near 0.0001 by NearRealNumbers is shown, for example 5. Zero, negative values or 0.0001
		' leave the row on its default.
		If .PressureMinAllowed > 0 And Not (NearRealNumbers(.PressureMinAllowed, 0.0001, 0.99999)) Then
			GRD_AdvancedParams.TextMatrix(Row, 2) = .PressureMinAllowed.ToString
		Else
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
			GRD_AdvancedParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
		End If
		End With
	End Sub

	''' <summary>
	''' Runs after the "Use Default" box is toggled and rewrites the Value cell to match the box's
	''' new state. Edits in column 2 pass through without change here.
	''' </summary>
	Private Sub GRD_AdvancedParams_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AdvancedParams.AfterEdit

		With GRD_AdvancedParams
			If e.Col = 1 Then
				' Unchecking hands the row to the user, pre-filled with the default value so the
				' cell is never blank. The numeric rows get the text 0.001 or 0.0001 run through
				' CDecimalRead.
				If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then
					Select Case .RowData(e.Row)
						Case grdAdvancedEnum.grdAdvCheckResRelax
							.TextMatrix(e.Row, 2) = "Yes"
						Case grdAdvancedEnum.grdAdvResRelTol
							.TextMatrix(e.Row, 2) = CDecimalRead("0.001")
						Case grdAdvancedEnum.grdAdvDisableMassBal, grdAdvancedEnum.grdAdvDisableEnergyBal, grdAdvancedEnum.grdAdvDisableEnthalpyMatch, grdAdvancedEnum.grdAdvUseImprovedStagStatic
							.TextMatrix(e.Row, 2) = "No"
						Case grdAdvancedEnum.grdAdvMinPressure
							.TextMatrix(e.Row, 2) = CDecimalRead("0.0001")
						Case Else
							.TextMatrix(e.Row, 2) = ""
					End Select
					' A white background signals that the Value cell is now editable; BeforeEdit
					' enforces this through the check state, not through the color.
					.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, e.Row, 2) = System.Drawing.SystemColors.Window
				Else
					' Rechecking restores what a default row shows: "Yes" or "No" for the toggle
					' rows, and an empty cell for the numeric rows, matching BTN_Defaults_Click.
					Select Case .RowData(e.Row)
						Case grdAdvancedEnum.grdAdvCheckResRelax
							.TextMatrix(e.Row, 2) = "Yes"
						Case grdAdvancedEnum.grdAdvDisableMassBal, grdAdvancedEnum.grdAdvDisableEnergyBal, grdAdvancedEnum.grdAdvDisableEnthalpyMatch, grdAdvancedEnum.grdAdvUseImprovedStagStatic
							.TextMatrix(e.Row, 2) = "No"
						Case Else
							.TextMatrix(e.Row, 2) = ""
					End Select
					.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, e.Row, 2) = System.Drawing.SystemColors.ButtonFace
				End If
			End If
		End With
	End Sub

	''' <summary>
	''' Decides which cells may be edited. It cancels the title row, the label column, section
	''' header rows, and any Value cell whose row is checked. The check-box column of a parameter
	''' row stays editable.
	''' </summary>
	Private Sub GRD_AdvancedParams_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AdvancedParams.BeforeEdit

		If e.Row = 0 Then
			e.Cancel = True
		Else
			With GRD_AdvancedParams
				' ComboList is cleared on every edit so that a drop-down list set for a toggle row
				' does not carry over to a numeric row, which then gets a free-text editor.
				.ComboList = ""
				If e.Col = 0 Then
					e.Cancel = True
				ElseIf .RowData(e.Row) = grdAdvancedEnum.grdAdvHeader Then
					e.Cancel = True
				Else
					If e.Col = 2 Then
						If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
							e.Cancel = True
						Else
							Select Case .RowData(e.Row)
								Case grdAdvancedEnum.grdAdvCheckResRelax, grdAdvancedEnum.grdAdvDisableMassBal, grdAdvancedEnum.grdAdvDisableEnergyBal, grdAdvancedEnum.grdAdvDisableEnthalpyMatch, grdAdvancedEnum.grdAdvUseImprovedStagStatic
									' Restricting the toggle rows to "No|Yes" keeps their text
									' within the two values that AfterEdit and BTN_Defaults_Click
									' write.
									.ComboList = "No|Yes"
								Case Else
							End Select
						End If
					End If
				End If
			End With
		End If
	End Sub

	''' <summary>
	''' Shows a description for the clicked row, chosen by its RowData tag.
	''' </summary>
	Private Sub GRD_AdvancedParams_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GRD_AdvancedParams.Click
		Dim strCode As Object

		' display the appropriate description
		LBL_Description.Text = "Description:"
		' The label is reset to "Description:" before this lookup, so header rows and the title
		' row, which match no case, show the bare label.
		strCode = GRD_AdvancedParams.RowData(GRD_AdvancedParams.Row)
		Select Case strCode
			Case grdAdvancedEnum.grdAdvCheckResRelax
				LBL_Description.Text = "Description: ."
			Case grdAdvancedEnum.grdAdvResRelTol
				LBL_Description.Text = "Description: ."
			Case grdAdvancedEnum.grdAdvDisableMassBal
				LBL_Description.Text = "Description: Disables the mass/flow balance in the system. ONLY to be used for troublesooting the model convergence."
			Case grdAdvancedEnum.grdAdvDisableEnergyBal
				LBL_Description.Text = "Description:Disables the energy balance in the system. ONLY to be used for troublesooting the model convergence."
			Case grdAdvancedEnum.grdAdvDisableEnthalpyMatch
				LBL_Description.Text = "Description: ."
			Case grdAdvancedEnum.grdAdvUseImprovedStagStatic
				LBL_Description.Text = "Description: ."
			Case grdAdvancedEnum.grdAdvMinPressure
				LBL_Description.Text = "Description: ."
			Case Else
		End Select

	End Sub

	''' <summary>
	''' Checks typed entries in the Value column of the two numeric rows. Setting e.Cancel keeps the
	''' editor open with the rejected text, so the user must correct it or clear it.
	''' </summary>
	Private Sub GRD_AdvancedParams_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AdvancedParams.ValidateEdit
		Dim Tolerance As Single
		Dim strMsg As String

		With GRD_AdvancedParams
			If e.Col = 2 Then
				Select Case .RowData(e.Row)
					Case grdAdvancedEnum.grdAdvResRelTol
						' An empty entry is accepted without a message. Text such as "abc" fails
						' Single.TryParse, and "0" or "-1" fails the greater-than-zero check.
						If Not String.IsNullOrEmpty(.EditText) Then
							If Single.TryParse(.EditText, Tolerance) = False Then
								strMsg = "Only real numbers are allowed for the tolerance. Please enter a new tolerance."
								ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.NoHelp, MessageBoxDefaultButton.Button1, Nothing)
								e.Cancel = True
								Exit Sub
							Else
								' Only the lower bound is checked here. FillAdvancedGrid shows a
								' stored tolerance only when it lies in (0, 1].
								If Tolerance <= 0 Then
									strMsg = "The tolerance must be greater than 0. Please enter a new tolerance."
									ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.NoHelp, MessageBoxDefaultButton.Button1, Nothing)
									e.Cancel = True
									Exit Sub
								End If
							End If
						End If

					Case grdAdvancedEnum.grdAdvMinPressure
						If Not String.IsNullOrEmpty(.EditText) Then
							If Single.TryParse(.EditText, Tolerance) = False Then
								strMsg = "Only real numbers are allowed for the minimum pressure. Please enter a new pressure."
								ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.NoHelp, MessageBoxDefaultButton.Button1, Nothing)
								e.Cancel = True
								Exit Sub
							Else
								If Tolerance <= 0 Then
									strMsg = "The minimum pressure must be greater than 0. Please enter a new pressure."
									ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.NoHelp, MessageBoxDefaultButton.Button1, Nothing)
									e.Cancel = True
									Exit Sub
								End If
							End If
						End If
					Case Else
				End Select
			End If
		End With

	End Sub

	''' <summary>
	''' Puts every parameter row back on its built-in default: box checked, cell shaded, and text
	''' "Yes", "No" or empty by row type. It changes only the grid, not SolutionMethodData.fo.
	''' </summary>
	Private Sub BTN_Defaults_Click(sender As Object, e As EventArgs) Handles BTN_AdvDefaults.Click
		Dim Row As Integer

		With GRD_AdvancedParams
			' Starting at row 1 skips the title row. Section header rows match no case and are
			' left as they are.
			For Row = 1 To .Rows - 1
				Select Case .RowData(Row)
					Case grdAdvancedEnum.grdAdvResRelTol, grdAdvancedEnum.grdAdvMinPressure
						' checked default is no value
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
						.TextMatrix(Row, 2) = ""
					Case grdAdvancedEnum.grdAdvCheckResRelax
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
						.TextMatrix(Row, 2) = "Yes"
					Case grdAdvancedEnum.grdAdvDisableMassBal, grdAdvancedEnum.grdAdvDisableEnergyBal, grdAdvancedEnum.grdAdvDisableEnthalpyMatch, grdAdvancedEnum.grdAdvUseImprovedStagStatic
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, 2) = System.Drawing.SystemColors.ButtonFace
						.TextMatrix(Row, 2) = "No"
				End Select
			Next
		End With

	End Sub

	''' <summary>
	''' Loads the user's saved defaults from the INI file into the controls without keeping them in
	''' SolutionMethodData.fo.
	''' </summary>
	Private Sub BTN_AdvUserDefault_Click(sender As Object, e As EventArgs) Handles BTN_AdvUserDefault.Click
		' In EXE_Mode errors are skipped, so a failure in the INI read or the reload still runs
		' the line that resets the cursor.
		If EXE_Mode = True Then On Error Resume Next
		Dim sysInfo As ComponentData.SolutionInfo
		Dim iErr As Integer

		' CheckINIFile reports problems through iErr, and -1 stops the load before anything is
		' changed.
		CheckINIFile(iErr)
		If iErr = -1 Then Exit Sub

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' sysInfo holds what fo had before the INI values are read into it.
		sysInfo = SolutionMethodData.fo ' save the original settings

		' Order matters: the INI values must be in fo while Load_SolutionData refills the
		' controls. Only after that is fo assigned back from sysInfo, so the grid shows the INI
		' defaults.
		Read_INI_AdvancedSolutionParameters(SolutionMethodData.fo)
		Load_SolutionData() ' fills all the controls with their default values
		SolutionMethodData.fo = sysInfo ' put back the original settings
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub


End Class
