' Lets the user pick new display units for one column of an output table, then rewrites that
' column in those units. The caller sets ObjType, OutputParameter, DisplayOrderIndex and
' ChangeColumn before the form loads, and SummaryGridIndex as well for summary tables. On load,
' Load_Values fills the unit list from the parameter's unit type and selects the unit now shown.
' OK dispatches on ObjType to one Change routine. That routine stores the new unit in the
' COMPDATA.OutputData display order, rebuilds the cells, rewrites the header and calls
' ArrangeFormOutput. The cells are rebuilt either by fetching results again in the new unit or by
' converting the text already in the grid.
Option Strict Off
Option Explicit On
Partial Friend Class UnitChangeForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Read only by the Load handler. There, False makes the form set its ForeColor to the system
	''' window-text colour before Load_Values runs.
	''' </summary>
	Public AFTListBoxesInitialized As Boolean = False 'Used to prevent excess on load events
	
	''' <summary>
	''' Backing store of ObjType. BTN_OK_Click dispatches on it. Load_Values and
	''' BTN_UsePreferred_Click use it to choose the parameter list. It must therefore be set before
	''' the form loads.
	''' </summary>
	Private mvarObjType As Integer
	''' <summary>
	''' Index into the COMPDATA *OutputParams collection of the grid being changed. The chosen entry
	''' supplies the header texts, the description and the UnitType that decides which units are
	''' offered.
	''' </summary>
	Public OutputParameter As Integer
	''' <summary>
	''' Index into the matching COMPDATA.OutputData.DisplayOrder* list. The column's current unit is
	''' read from that entry, the new unit is written back to it, and the parameter ID passed to the
	''' output readers comes from it.
	''' </summary>
	Public DisplayOrderIndex As Integer
	Public LocalTabIndex As Integer
	''' <summary>
	''' Grid column that the junction, pipe, summary, transient and internal routines write. The
	''' optimization and heat transfer routines take the grid's MouseDownCol instead.
	''' </summary>
	Public ChangeColumn As Integer

    ''' <summary>
    ''' Picks the summary table for a summary change. It chooses the parameter list, the display
    ''' order, the output reader and the grid in FORMOutput.GRDLST_Summary.
    ''' </summary>
    Public SummaryGridIndex As OutputForm.summarygridEnum

    ''' <summary>
    ''' Leaves every grid and every stored unit as it was; the caller sees DialogResult.Cancel.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
End Sub
	
	''' <summary>
	''' The change routine runs before DialogResult is set, so the grids are already rewritten when
	''' the caller regains control. OK is reported even when the routine exits early, which happens
	''' for an empty stored unit or, in most routines, an unchanged unit. ObjType values with no
	''' case below close the form without changing anything.
	''' </summary>
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
		Select Case mvarObjType
			Case 2
				Call ChangePipeGrid()
			Case 31
				Call ChangePipeTransientGrid()
			Case 1
				Call ChangeJctGrid()
			Case 32
				Call ChangeJctTransientGrid()
			Case 11
				Call ChangePipeInternalGrid()
			Case 12
				Call ChangePipeOptOutputGrid()
			Case 25
				Call ChangePipeHTOutputGrid()
			Case 20
				Call ChangeSummaryGrid()
		End Select
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Refetches every junction's value of the parameter in the new unit. Each value goes into
	''' ChangeColumn of the all-junction grid (index 0) and into the same column of that junction's
	''' typed grid. The header is then rebuilt in every typed grid. Values come from
	''' GetJctOutputVars at the time step the tables show, or, with Selected Scenarios, from
	''' MSGridRowValues as one value per grid 0 row.
	''' </summary>
	Private Sub ChangeJctGrid()
		Dim mnOutputMin, mnOutputMax As Single
		Dim nLastDisplayCol As Integer
        Dim strUnits As String
		Dim i, nColIndex, nJctType, x As Integer
		Dim sItemString, sNewUnits As String
		Dim nRowData As Integer


		strUnits = COMPDATA.OutputData.DisplayOrderJct(Me.DisplayOrderIndex).OutputDisplayUnits
		' An empty stored unit ends the change before anything is written. So does choosing the
		' unit already shown, in the next check, which also keeps the multi-scenario files closed.
		If EmptyString(strUnits) Then Exit Sub
		sNewUnits = Trim(Me.LST_Units.Text)
		If strUnits = sNewUnits Then Exit Sub
		
		nLastDisplayCol = Me.ChangeColumn
		
		' From here on the display order holds the new unit, and every later step writes the grids
		' to match it.
		COMPDATA.OutputData.DisplayOrderJct(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
		'ID of the parameter to print in the grid
		i = COMPDATA.OutputData.DisplayOrderJct(Me.DisplayOrderIndex).ParamID
		
		' Grid 0 has a single header row, so Rows - 1 is its number of data rows. Despite the
		' name, this counts junction rows; it sizes OutputsToGet and bounds the write loop.
		Dim NumberOfPipes As Integer = FORMOutput.GRDLST_JunctionOutput(0).Rows - 1

		' The time step the tables show (the slider's, after a time simulation; -1 after a steady run).
		Dim AllTimeSteps As Integer = OutputTimeStep

		Dim bOpenedMultiScenFiles As Boolean
		' Multi-scenario output files are opened unless the display is All0_View0 and the analysis
		' is not the XTS transient type. The flag is passed to GetJctOutputVars so it reads from
		' them, and it decides whether CloseMSOutputFiles runs at the end.
		If COMPDATA.OutputData.MultiScenDisplay = MutliScenEnum.All0_View0 And FORMMDI.AnalysisType <> AnalysisTypeEnum.analysisTypeTransientXTS Then
			bOpenedMultiScenFiles = False
		Else
			bOpenedMultiScenFiles = True
			Call OpenMSOutputFiles()
		End If

		' Holds indices 0 to NumberOfPipes; the write loop reads from index 1 upward.
		Dim OutputsToGet(NumberOfPipes) As Double


		' Steady fetches in this form pass -1 in this position, where the transient routines pass
		' 0. AllTimeSteps is the step the tables currently show.
		Call GetJctOutputVars(OutputsToGet, i, sNewUnits, -1, True, AllTimeSteps, bOpenedMultiScenFiles, 3)
		' With Selected Scenarios, the value of each row of grid 0 (its junction in its scenario).
		Dim MSRows As Boolean = (COMPDATA.OutputData.MultiScenDisplay = 1)
		' MSGridRowValues replaces OutputsToGet with one value per grid 0 row. Each time it calls
		' the lambda, the lambda fetches a fresh array with this routine's parameter, units, time
		' step and file flag.
		If MSRows Then OutputsToGet = MSGridRowValues(FORMOutput.GRDLST_JunctionOutput(0), Function()
		                                                                                      Dim V() As Double = Nothing
		                                                                                      Call GetJctOutputVars(V, i, sNewUnits, -1, True, AllTimeSteps, bOpenedMultiScenFiles, 3)
		                                                                                      Return V
		                                                                                  End Function)
		' Finds the largest and smallest absolute values among entries up to NumberOfPipes.
		' FormattedNumber formats every cell of the column against this one range, so all rows
		' share the same number style.
		Call Find_MaxMin_AbsoluteValues_In_Array(OutputsToGet, NumberOfPipes, mnOutputMax, mnOutputMin)


		' Grid 0's Row serves as a write cursor. It is set to the header row here and advanced by
		' one before every write below, so the first row written is row 1. Tabs with a negative
		' Tag have no grid of their own and are skipped. Grid 0 is reset only through a tab
		' tagged 0.
		For x = 0 To FORMOutput.TAB_JunctionOutput.TabPages.Count - 1
			nJctType = CInteger(CStr(FORMOutput.TAB_JunctionOutput.TabPages.Item(x).Tag), False)
			If nJctType >= 0 Then
				' Row 0 is the starting point of grid 0's write cursor. On the typed grids, Row is
				' reassigned for each junction below, so this only parks them on the header.
				FORMOutput.GRDLST_JunctionOutput(nJctType).Row = 0
				FORMOutput.GRDLST_JunctionOutput(nJctType).Col = nLastDisplayCol
			End If
		Next x

		For nRowData = 1 To NumberOfPipes
			' RowData of grid 0 holds the junction index for that row, which picks its value (the results are
			' by index) and the typed grid below.
			nColIndex = FORMOutput.GRDLST_JunctionOutput(0).RowData(nRowData)
			' Without Selected Scenarios, results are indexed by junction, so nColIndex picks the
			' value. With it, MSGridRowValues has already ordered them by grid row. Example: if
			' row 3 holds junction 7, the value is OutputsToGet(7), or OutputsToGet(3) with
			' Selected Scenarios.
			Dim nValue As Integer = If(MSRows, nRowData, nColIndex)
			' Values greater than GetSpecialOutputFlags(0, True) are results and are formatted as
			' numbers. Any value at or below it is a special flag, and GetSpecialOutputText turns
			' it into the status text the tables use.
			If OutputsToGet(nValue) > GetSpecialOutputFlags(0, True) Then
				sItemString = FormattedNumber(OutputsToGet(nValue), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits)
			Else
				sItemString = GetSpecialOutputText(OutputsToGet(nValue))
			End If

			With FORMOutput.GRDLST_JunctionOutput(0)
				.Row = .Row + 1
				.TextMatrix(.Row, nLastDisplayCol) = sItemString
			End With


			' The junction's typed grid gets the same text at the row whose RowData is that
			' junction: after a sort grid 0 lists the junctions in another order.
			' With Selected Scenarios, the row of the junction in the same scenario.
			Dim nOrder As Integer = MSOutputRowOrder(FORMOutput.GRDLST_JunctionOutput(0), nRowData)
			' JctObj(nColIndex).JctType chooses the typed grid for this junction.
			' GridRowForObjIndex searches it from row 1 for the row whose RowData is this
			' junction.
			With FORMOutput.GRDLST_JunctionOutput(JctObj(nColIndex).JctType)
				.Row = GridRowForObjIndex(FORMOutput.GRDLST_JunctionOutput(JctObj(nColIndex).JctType), nColIndex, 1)
				' With Selected Scenarios the same junction has one row per scenario. The search
				' therefore resumes from the next row until that row's MSOutputRowOrder equals
				' grid 0's row order. It stops as soon as a search yields row 0 or lower.
				Do While MSRows AndAlso .Row > 0 AndAlso MSOutputRowOrder(FORMOutput.GRDLST_JunctionOutput(JctObj(nColIndex).JctType), .Row) <> nOrder
					.Row = GridRowForObjIndex(FORMOutput.GRDLST_JunctionOutput(JctObj(nColIndex).JctType), nColIndex, .Row + 1)
				Loop
				.TextMatrix(.Row, nLastDisplayCol) = sItemString
			End With

		Next nRowData

		' The header is rebuilt only after all cells are written, because the width test below
		' autosizes against the column's current contents.
		For x = 0 To FORMOutput.TAB_JunctionOutput.TabPages.Count - 1
			nJctType = CInteger(CStr(FORMOutput.TAB_JunctionOutput.TabPages.Item(x).Tag), False)
			If nJctType >= 0 Then
				Dim nWidth1, nWidth2 As Integer
				With FORMOutput.GRDLST_JunctionOutput(nJctType)
					.Row = 0
					.Col = nLastDisplayCol
					' WrapHeaders 0 writes the one-line header with units. Otherwise the column is
					' autosized twice: once with an empty header, giving the width the data needs,
					' and once with the unit-less name. If the name is wider, HeaderText3Lines is
					' used; if not, the parameter's default text for the units. Example: data 60
					' wide and name 90 wide picks the three-line header.
					If COMPDATA.OutputData.WrapHeaders = 0 Then
						.Text = COMPDATA.JctOutputParams(Me.OutputParameter).HeaderText(sNewUnits)
					Else
						.Text = ""
						.AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be
						nWidth1 = .ColumnCollection(.Col).Width
						.Text = COMPDATA.JctOutputParams(Me.OutputParameter).HeaderNoUnits
						.AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be
						nWidth2 = .ColumnCollection(.Col).Width
						If nWidth2 > nWidth1 Then
							.Text = COMPDATA.JctOutputParams(Me.OutputParameter).HeaderText3Lines(sNewUnits)
						Else
							.Text = COMPDATA.JctOutputParams(Me.OutputParameter)(sNewUnits)
						End If
					End If
					' Autosized again so the final header text, not the test texts, sets the
					' width.
					.AutoSizeCol(nLastDisplayCol)
					' Row and Col of -1 drop the cell used as a write cursor. TopRow and LeftCol
					' of 1 scroll back to the first data cell.
					.Row = -1
					.Col = -1
					.TopRow = 1
					.LeftCol = 1
				End With
			End If
		Next x

		' Closes the files only when this routine opened them above, keeping open and close
		' paired.
		If bOpenedMultiScenFiles = True Then
			Call CloseMSOutputFiles()
		End If

		' Runs only after every grid and header holds its final text, as at the end of each change
		' routine here.
		Call ArrangeFormOutput()

	End Sub
	
	''' <summary>
	''' Same steps as ChangeJctGrid for the single pipe grid. Values are refetched in the new unit
	''' at the shown time step and written into ChangeColumn, then the header is rebuilt. There is
	''' no second grid per type, so each value is written directly at its row number.
	''' </summary>
	Private Sub ChangePipeGrid()
		Dim mnOutputMin, mnOutputMax As Single
		Dim nLastDisplayCol As Integer
        Dim strUnits As String
		Dim i As Integer
		Dim sItemString As String
		Dim sNewUnits As String
		Dim nRowData As Integer
		Dim sTempFormatStr As String


		strUnits = COMPDATA.OutputData.DisplayOrderPipe(Me.DisplayOrderIndex).OutputDisplayUnits
		If EmptyString(strUnits) Then Exit Sub
		sNewUnits = Trim(Me.LST_Units.Text)
		If strUnits = sNewUnits Then Exit Sub
		
		nLastDisplayCol = Me.ChangeColumn
		
		COMPDATA.OutputData.DisplayOrderPipe(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
		'ID of the parameter to print in the grid
		i = COMPDATA.OutputData.DisplayOrderPipe(Me.DisplayOrderIndex).ParamID
		
		' One header row, so this is the number of pipe rows.
		Dim NumberOfPipes As Integer = FORMOutput.GRD_PipeOutput.Rows - 1

		Dim AllTimeSteps As Integer = OutputTimeStep

		Dim bOpenedMultiScenFiles As Boolean
		If COMPDATA.OutputData.MultiScenDisplay = MutliScenEnum.All0_View0 And FORMMDI.AnalysisType <> AnalysisTypeEnum.analysisTypeTransientXTS Then
			bOpenedMultiScenFiles = False
		Else
			bOpenedMultiScenFiles = True
			Call OpenMSOutputFiles()
		End If

		' Holds indices 0 to the row count; with Selected Scenarios, MSGridRowValues replaces it
		' with one value per row.
		Dim OutputsToGet(NumberOfPipes) As Double
		
		' Same call shape as the junction fetch, with one extra False before True; -1 marks a
		' steady fetch at AllTimeSteps.
		Call GetPipeOutputVars(OutputsToGet, i, sNewUnits, -1, False, True, AllTimeSteps, bOpenedMultiScenFiles, 3)
		' With Selected Scenarios, the value of each row (its pipe in its scenario).
		Dim MSRows As Boolean = (COMPDATA.OutputData.MultiScenDisplay = 1)
		If MSRows Then OutputsToGet = MSGridRowValues(FORMOutput.GRD_PipeOutput, Function()
		                                                                           Dim V() As Double = Nothing
		                                                                           Call GetPipeOutputVars(V, i, sNewUnits, -1, False, True, AllTimeSteps, bOpenedMultiScenFiles, 3)
		                                                                           Return V
		                                                                       End Function)
		' One range for the whole column, so every pipe's value is formatted the same way.
		Call Find_MaxMin_AbsoluteValues_In_Array(OutputsToGet, NumberOfPipes, mnOutputMax, mnOutputMin)
		
		With FORMOutput.GRD_PipeOutput
			For nRowData = 1 To NumberOfPipes
				' Without Selected Scenarios, RowData holds the pipe index that picks the value.
				' CInt turns the stored object into an integer index.
				Dim nValue As Integer = If(MSRows, nRowData, CInt(.RowData(nRowData)))
				' Parameter ID 89 is written in scientific notation with Digits significant
				' digits, and the special-flag test is skipped for it. Example: Digits 4 builds
				' "0.000E+00", so 1234 prints as "1.234E+03". Digits must be at least 1, because
				' New String rejects a negative count.
				If i = 89 Then
					sTempFormatStr = "0." & New String("0"c, COMPDATA.OutputData.Digits - 1) & "E+00"
					sItemString = Format(OutputsToGet(nValue), sTempFormatStr)
				Else
					If OutputsToGet(nValue) > GetSpecialOutputFlags(0, True) Then
						sItemString = FormattedNumber(OutputsToGet(nValue), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits)
					Else
						sItemString = GetSpecialOutputText(OutputsToGet(nValue))
					End If
				End If
				' Written by grid row rather than by pipe index, so a sorted grid keeps each value
				' on its own pipe's row.
				.TextMatrix(nRowData, nLastDisplayCol) = sItemString
			Next nRowData
			' Row 0 and ChangeColumn select the header cell that the .Text assignments below
			' write.
			.Row = 0
			.Col = nLastDisplayCol
			If COMPDATA.OutputData.WrapHeaders = 0 Then
				.Text = COMPDATA.PipeOutputParams(Me.OutputParameter).HeaderText(sNewUnits)
			Else
				.Text = ""
				.AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be
				Dim lngWidth1 As Integer = .ColumnCollection.Item(.Col).Width
				.Text = COMPDATA.PipeOutputParams(Me.OutputParameter).HeaderNoUnits
				.AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be
				Dim lngWidth2 As Integer = .ColumnCollection.Item(.Col).Width
				If lngWidth2 > lngWidth1 Then
					.Text = COMPDATA.PipeOutputParams(Me.OutputParameter).HeaderText3Lines(sNewUnits)
				Else
					.Text = COMPDATA.PipeOutputParams(Me.OutputParameter)(sNewUnits)
				End If
			End If
			.AutoSizeCol(nLastDisplayCol)
			.Row = -1 : .Col = -1
			.TopRow = 1 : .LeftCol = 1
		End With

		' Pairs with the OpenMSOutputFiles call above; skipped when the files were not opened.
		If bOpenedMultiScenFiles = True Then
			Call CloseMSOutputFiles()
		End If
		Call ArrangeFormOutput()

	End Sub
	
	
	''' <summary>
	''' Rewrites one column of a component summary table. The Select picks the parameter list and
	''' the display order to update, and sets the range of steps: one step for steady summaries,
	''' every saved step for transient ones. For each step, Fill reads values through the matching
	''' Get*SumOutputVars. Each entry goes to the row whose RowData is its junction, whose scenario
	''' order matches, and, in a transient table, whose time label is that step.
	''' </summary>
	Private Sub ChangeSummaryGrid()
		Dim mnOutputMin, mnOutputMax As Single
		Dim i As Integer
		Dim mvarParamPointer As COutputParam
		Dim nLastDisplayCol As Integer
		Dim strUnits As String
		Dim nIndex1 As Integer
		Dim sItemString As String
		Dim sNewUnits As String
		Dim nColIndex As Integer
		Dim mnRowData As Integer
		
		' Read before any checks; the checks compare it with the unit stored in the display order
		' that the Select picks.
		sNewUnits = Trim(Me.LST_Units.Text)
		
		nLastDisplayCol = Me.ChangeColumn
		
		Dim iFinalIndex1, nPointer() As Integer
		' Gives in iFinalIndex1 the last entry index and in nPointer the junction of each entry
		' from 1 to iFinalIndex1. Both drive the value array and the row search below.
		Call GetMSRowIndexForSummary(Me.SummaryGridIndex, iFinalIndex1, nPointer)
		' With Selected Scenarios, the steady summary's rows: each junction in each scenario shown.
		Dim MSRows As Boolean = (COMPDATA.OutputData.MultiScenDisplay = 1 And Me.SummaryGridIndex Mod 2 = 1)
		' Without Selected Scenarios, RowOrder stays all zeros. The row search then matches only
		' rows whose MSOutputRowOrder is 0.
		Dim RowOrder(iFinalIndex1) As Integer
		' Applies only when MSRows holds, which needs Selected Scenarios and an odd
		' SummaryGridIndex.
		If MSRows Then Call ExpandMSOutputRows(iFinalIndex1, nPointer, RowOrder)

		Dim nSummaryType As Integer

		Dim bOpenedMultiScenFiles As Boolean

		Dim nSteps As Integer

		Dim TimeDelta As Integer

		Dim NumberOfUsedVars As Integer

		' Sized from iFinalIndex1 as it stands here, after any expansion.
		Dim OutputsToGet(iFinalIndex1) As Double
		
		' Same open rule as the junction and pipe routines. Only the steady readers inside Fill
		' receive this flag; the transient readers are always passed False.
		If COMPDATA.OutputData.MultiScenDisplay = MutliScenEnum.All0_View0 And FORMMDI.AnalysisType <> AnalysisTypeEnum.analysisTypeTransientXTS Then
			bOpenedMultiScenFiles = False
		Else
			bOpenedMultiScenFiles = True
			Call OpenMSOutputFiles()
		End If
		
        ' Each case stores the new unit before the empty and unchanged checks below. Those checks
        ' compare against the unit read just before it is overwritten.
        Select Case Me.SummaryGridIndex
            ' For steady summaries, nSteps and TimeDelta both equal OutputTimeStep with Step 1, so
            ' the loop below runs once at the shown step. nSummaryType 0 turns the time-label test
            ' off.
            Case OutputForm.summarygridEnum.summarygridPump
                mvarParamPointer = COMPDATA.PumpSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderPumpSum(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderPumpSum(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderPumpSum(Me.DisplayOrderIndex).ParamID
                nSteps = OutputTimeStep
                TimeDelta = OutputTimeStep
                NumberOfUsedVars = 1
                nSummaryType = 0
            Case OutputForm.summarygridEnum.summarygridValve
                mvarParamPointer = COMPDATA.ValveSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderValveSum(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderValveSum(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderValveSum(Me.DisplayOrderIndex).ParamID
                nSteps = OutputTimeStep
                TimeDelta = OutputTimeStep
                NumberOfUsedVars = 1
                nSummaryType = 0
            Case OutputForm.summarygridEnum.summarygridHex
                mvarParamPointer = COMPDATA.HexSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderHexSum(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderHexSum(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderHexSum(Me.DisplayOrderIndex).ParamID
                nSteps = OutputTimeStep
                TimeDelta = OutputTimeStep
                NumberOfUsedVars = 1
                nSummaryType = 0
            Case OutputForm.summarygridEnum.summarygridTank
                mvarParamPointer = COMPDATA.TankSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderTankSum(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderTankSum(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderTankSum(Me.DisplayOrderIndex).ParamID
                nSteps = OutputTimeStep
                TimeDelta = OutputTimeStep
                NumberOfUsedVars = 1
                nSummaryType = 0
            Case OutputForm.summarygridEnum.summarygridPumpTrans
                ' For transient summaries, the loop walks 0 to TotalTimeSteps by Frequency.
                ' nSummaryType, the count of saved steps, serves only as a nonzero flag that turns
                ' the time-label test on.
                mvarParamPointer = COMPDATA.PumpTransSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderPumpTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderPumpTrans(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderPumpTrans(Me.DisplayOrderIndex).ParamID
                nSteps = 0
                TimeDelta = COMPDATA.TransientControl.TotalTimeSteps
                NumberOfUsedVars = COMPDATA.TransientControl.Frequency
                ' Example: TotalTimeSteps 105 and Frequency 10 give 105 \ 10 + 1 = 11, matching
                ' steps 0, 10, …, 100. Frequency must be positive: integer division by zero
                ' throws, and a For loop with Step 0 never advances.
                nSummaryType = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
            Case OutputForm.summarygridEnum.summarygridValveTrans
                mvarParamPointer = COMPDATA.ValveTransSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderValveTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderValveTrans(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderValveTrans(Me.DisplayOrderIndex).ParamID
                nSteps = 0
                TimeDelta = COMPDATA.TransientControl.TotalTimeSteps
                NumberOfUsedVars = COMPDATA.TransientControl.Frequency
                nSummaryType = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
            Case OutputForm.summarygridEnum.summarygridHexTrans
                mvarParamPointer = COMPDATA.HexTransSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderHexTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderHexTrans(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderHexTrans(Me.DisplayOrderIndex).ParamID
                nSteps = 0
                TimeDelta = COMPDATA.TransientControl.TotalTimeSteps
                NumberOfUsedVars = COMPDATA.TransientControl.Frequency
                nSummaryType = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
            Case OutputForm.summarygridEnum.summarygridTankTrans
                mvarParamPointer = COMPDATA.TankTransSumOutputParams(OutputParameter)
                strUnits = COMPDATA.OutputData.DisplayOrderTankTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderTankTrans(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
                i = COMPDATA.OutputData.DisplayOrderTankTrans(Me.DisplayOrderIndex).ParamID
                nSteps = 0
                TimeDelta = COMPDATA.TransientControl.TotalTimeSteps
                NumberOfUsedVars = COMPDATA.TransientControl.Frequency
                nSummaryType = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
            Case Else
                ' Any other SummaryGridIndex leaves the summary table as it was.
                Exit Sub
        End Select
		
		' The new unit is already stored by the Select at this point; these exits only skip
		' rewriting the cells and header.
		If EmptyString(strUnits) Then Exit Sub
        If strUnits = sNewUnits Then Exit Sub

        ' For the steady summaries nSteps and TimeDelta are equal, so this runs once, at the
        ' time step the tables show. For the transient ones it walks every saved step from 0 to
        ' TotalTimeSteps.
        For mnRowData = nSteps To TimeDelta Step NumberOfUsedVars
            ' The lambda captures the variables, so Fill writes into whichever array OutputsToGet
            ' refers to when it runs, and it uses the current mnRowData as the step. Steady
            ' readers get -1 and the file flag; transient readers get 0 and False. Both pump
            ' readers also get whether viscous pump corrections exist.
            Dim Fill As Action = Sub()
            'ID of the parameter to print in the grid
            Select Case Me.SummaryGridIndex
                    Case OutputForm.summarygridEnum.summarygridPump
                        Dim bViscCorr As Boolean = ViscousPumpCorrectionsExist(0)
                        Call GetPumpSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, -1, bViscCorr, True, mnRowData, bOpenedMultiScenFiles)
                    Case OutputForm.summarygridEnum.summarygridValve
                        Call GetValveSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, -1, True, mnRowData, bOpenedMultiScenFiles)
                    Case OutputForm.summarygridEnum.summarygridHex
                        Call GetHexSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, -1, True, mnRowData, bOpenedMultiScenFiles)
                    Case OutputForm.summarygridEnum.summarygridTank
                        Call GetTankSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, -1, True, mnRowData, bOpenedMultiScenFiles)
                    Case OutputForm.summarygridEnum.summarygridPumpTrans
                        Dim bViscCorr As Boolean = ViscousPumpCorrectionsExist(0)
                        Call GetPumpSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, 0, bViscCorr, True, mnRowData, False)
                    Case OutputForm.summarygridEnum.summarygridValveTrans

                        Call GetValveSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, 0, True, mnRowData, False)
                    Case OutputForm.summarygridEnum.summarygridHexTrans
                        Call GetHexSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, 0, True, mnRowData, False)
                    Case OutputForm.summarygridEnum.summarygridTankTrans
                        Call GetTankSumOutputVars(iFinalIndex1, nPointer, OutputsToGet, i, sNewUnits, 0, True, mnRowData, False)
            End Select
            End Sub
            ' With Selected Scenarios, each row's value from its scenario's results.
            If MSRows Then
                ' Each time MSRowValues calls the lambda, the lambda first gives OutputsToGet a
                ' fresh array of iFinalIndex1 + 1 entries. An array already returned to
                ' MSRowValues is therefore never overwritten. The combined result, picked entry by
                ' entry using RowOrder, becomes OutputsToGet.
                OutputsToGet = MSRowValues(RowOrder, Enumerable.Range(0, iFinalIndex1 + 1).ToArray(), Function()
                                                                                                        ReDim OutputsToGet(iFinalIndex1)
                                                                                                        Fill()
                                                                                                        Return OutputsToGet
                                                                                                    End Function)
            Else
                ' Without Selected Scenarios a single fill of the existing array is enough.
                Fill()
            End If
            ' The range is taken once per step, so in a transient table each step's rows are
            ' formatted against that step's own values.
            Call Find_MaxMin_AbsoluteValues_In_Array(OutputsToGet, iFinalIndex1, mnOutputMax, mnOutputMin)

            With FORMOutput.GRDLST_Summary(Me.SummaryGridIndex)
                ' The row search uses Enumerable.First, which throws InvalidOperationException
                ' when nothing matches. Every entry needs a row whose RowData is its junction,
                ' whose scenario order equals RowOrder, and, in a transient table, whose first
                ' column equals CurrentTimeText for this step.
                For nIndex1 = 1 To iFinalIndex1
                    ' The row whose RowData is this junction and, in a transient summary, whose time
                    ' is this step, as the table writes them: after a sort the rows are in another order.
                    nColIndex = Enumerable.Range(1, .Rows - 1).First(Function(r) Val(CStr(.RowData(r))) = nPointer(nIndex1) AndAlso MSOutputRowOrder(FORMOutput.GRDLST_Summary(Me.SummaryGridIndex), r) = RowOrder(nIndex1) AndAlso (nSummaryType = 0 OrElse .TextMatrix(r, 0) = FORMOutput.CurrentTimeText(mnRowData)))
                    If OutputsToGet(nIndex1) > GetSpecialOutputFlags(0, True) Then
                        sItemString = FormattedNumber(OutputsToGet(nIndex1), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits)
                    Else
                        sItemString = GetSpecialOutputText(OutputsToGet(nIndex1))
                    End If
                    ' Written at the found row rather than at nIndex1, because sorting may have
                    ' reordered the rows.
                    .TextMatrix(nColIndex, nLastDisplayCol) = sItemString
                Next nIndex1
            End With
        Next mnRowData
		
		' The header is rebuilt once after all steps, using the same width test as the other
		' grids.
		With FORMOutput.GRDLST_Summary(Me.SummaryGridIndex)
			.Row = 0
			.Col = nLastDisplayCol
			If COMPDATA.OutputData.WrapHeaders = 0 Then
				.Text = mvarParamPointer.HeaderText(sNewUnits)
			Else
				.Text = ""
				.AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be
				Dim lngWidth1 As Integer = .ColumnCollection.Item(.Col).Width
				.Text = mvarParamPointer.HeaderNoUnits
				.AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be
				Dim lngWidth2 As Integer = .ColumnCollection.Item(.Col).Width
				If lngWidth2 > lngWidth1 Then
					.Text = mvarParamPointer.HeaderText3Lines(sNewUnits)
				Else
					.Text = mvarParamPointer(sNewUnits)
				End If
			End If
			.AutoSizeCol(nLastDisplayCol)
			.Row = -1
			.Col = -1
			.TopRow = 1
			.LeftCol = 1
		End With
		
		If bOpenedMultiScenFiles = True Then
			Call CloseMSOutputFiles()
		End If

		Call ArrangeFormOutput()

	End Sub
	
	Private Sub UnitChangeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Shift moves the modifier bits down to 1, 2 and 4 for Shift, Control and Alt, since
		' Keys.Shift, Keys.Control and Keys.Alt are &H10000, &H20000 and &H40000. Example: Ctrl+K
		' gives KeyData &H2004B and Shift 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
		End If
	End Sub
	
	''' <summary>
	''' Fills the labels and unit list for the column being changed. For each grid kind it reads the
	''' unit now shown from the display order and puts the header text and description in the
	''' labels. When the parameter's UnitType is not -1, it loads that type's units and selects the
	''' one shown. With UnitType -1, no units are loaded.
	''' </summary>
	Private Sub Load_Values()
		Dim sDunit As String
		
		Dim mvarParamPointer As COutputParam
		Dim bOK As Boolean
		
        LST_Units.BindStart()
        LST_Units.BindEnd()
		' Covers more grid kinds than the OK dispatch does, so the form can describe a parameter
		' it has no change routine for.
		Select Case mvarObjType
            Case OutputForm.outputgridEnum.OutputPipeGrid
                sDunit = COMPDATA.OutputData.DisplayOrderPipe(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.PipeOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                ' Units are loaded before the current one is selected, so the selection has
                ' entries to match against.
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputPipeTransGrid
                sDunit = COMPDATA.OutputData.DisplayOrderPipeTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.PipeTransOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputJuncGrid
                sDunit = COMPDATA.OutputData.DisplayOrderJct(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.JctOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputJunctransGrid
                sDunit = COMPDATA.OutputData.DisplayOrderJctTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.JctTransOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputPipeInternalGrid
                sDunit = COMPDATA.OutputData.DisplayOrderPipeInternal(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.PipeInternalParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputPipeOptGrid
                sDunit = COMPDATA.OutputData.DisplayOrderPipeOpt(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.PipeOptOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputPipeHeatTransferGrid
                sDunit = COMPDATA.OutputData.DisplayOrderPipeHT(Me.DisplayOrderIndex).OutputDisplayUnits

                mvarParamPointer = COMPDATA.PipeHTOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputSumGrid
                ' The summary kind chooses the parameter and display order. The labels and list
                ' are filled once after the Select, and an unknown kind exits with the labels
                ' unset.
                Select Case Me.SummaryGridIndex
                    Case OutputForm.summarygridEnum.summarygridPump
                        mvarParamPointer = COMPDATA.PumpSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderPumpSum(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridValve
                        mvarParamPointer = COMPDATA.ValveSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderValveSum(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridHex
                        mvarParamPointer = COMPDATA.HexSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderHexSum(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridTank
                        mvarParamPointer = COMPDATA.TankSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderTankSum(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridPumpTrans
                        mvarParamPointer = COMPDATA.PumpTransSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderPumpTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridValveTrans
                        mvarParamPointer = COMPDATA.ValveTransSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderValveTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridHexTrans
                        mvarParamPointer = COMPDATA.HexTransSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderHexTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case OutputForm.summarygridEnum.summarygridTankTrans
                        mvarParamPointer = COMPDATA.TankTransSumOutputParams(OutputParameter)
                        sDunit = COMPDATA.OutputData.DisplayOrderTankTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                    Case Else
                        Exit Sub
                End Select
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputSlurryGrid
                sDunit = COMPDATA.OutputData.DisplayOrderSlurry(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.SlurryOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
            Case OutputForm.outputgridEnum.OutputSlurryTransGrid
                sDunit = COMPDATA.OutputData.DisplayOrderSlurryTrans(Me.DisplayOrderIndex).OutputDisplayUnits
                mvarParamPointer = COMPDATA.SlurryTransOutputParams(OutputParameter)
                LBL_Grid.Text = mvarParamPointer.HeaderText(sDunit)
                LBL_Description.Text = mvarParamPointer.Description
                If mvarParamPointer.UnitType <> -1 Then
                    Call UNITS.LoadUnitsInList(Me.LST_Units, mvarParamPointer.UnitType)
                    bOK = Change_ListBox_ListIndex(Me.LST_Units, sDunit, False, False, False)
                End If
        End Select
	End Sub
	
	''' <summary>
	''' A double-click acts as OK: it applies the highlighted unit and closes the form.
	''' </summary>
	Private Sub LST_Units_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Units.DoubleClick
        Call BTN_OK_Click(BTN_OK, New System.EventArgs)
	End Sub
	
	''' <summary>
	''' Rewrites one column of the transient pipe table, which has one row per shown pipe per saved
	''' step. It then rewrites the Max and Min columns of the same parameter in the Max/Min table.
	''' For each step from 0 to TotalTimeSteps by Frequency, it fetches all pipes' values in the new
	''' unit. It then finds each shown pipe's row by RowData and time label and writes the formatted
	''' value.
	''' </summary>
	Private Sub ChangePipeTransientGrid()
        Dim mnOutputMin, mnOutputMax As Single
        Dim lastDisplayCol As Integer
        Dim units As String
        Dim paramId As Integer
        Dim sItemString As String
        Dim newUnits As String
        Dim AraysOutputsToGet() As Double
        Dim nObj As Integer
        Dim nPipeIndex() As Integer
        Dim i As Integer
        Dim nPipeCount As Integer
        Dim nTimeStepCount As Integer
        Dim rowIndex As Integer
        Dim t As Integer
        Dim mnRowData As Integer
        Dim sTempFormatStr As String

        units = COMPDATA.OutputData.DisplayOrderPipeTrans(Me.DisplayOrderIndex).OutputDisplayUnits
        ' Same early exits as the steady routines: an empty stored unit or an unchanged one leaves
        ' the tables as they are.
        If EmptyString(units) Then Exit Sub
        newUnits = Trim(Me.LST_Units.Text)
        If units = newUnits Then Exit Sub

        lastDisplayCol = Me.ChangeColumn
        COMPDATA.OutputData.DisplayOrderPipeTrans(Me.DisplayOrderIndex).OutputDisplayUnits = newUnits

        'ID of the parameter to print in the grid
        paramId = COMPDATA.OutputData.DisplayOrderPipeTrans(Me.DisplayOrderIndex).ParamID
        nPipeCount = 0
        ' Collects the pipes with ShowInOutput off, in table order via PipeIndexFromRow, into
        ' nPipeIndex from index 1. ReDim Preserve grows the array by one per hidden pipe, so it
        ' stays unallocated when every pipe is shown.
        For i = 1 To MaxPipeIndex
            nObj = PipeIndexFromRow(i)
            If Not PipeObj(nObj).ShowInOutput Then
                nPipeCount = nPipeCount + 1
                ReDim Preserve nPipeIndex(nPipeCount)
                nPipeIndex(nPipeCount) = nObj
            End If
        Next i
        ' Opened without a condition here, and GetPipeOutputVars is told the files are open.
        Call OpenMSOutputFiles()

        ' The count of saved steps, e.g. 11 for TotalTimeSteps 100 and Frequency 10; Frequency
        ' must be positive for both this and the loop's Step.
        nTimeStepCount = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
        With FORMOutput.GRD_TransientPipeOutput
            For t = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
                ' A fresh array each step, so the hidden pipes' entries are set again after every
                ' fetch.
                ReDim AraysOutputsToGet(MaxPipeIndex)
                Call GetPipeOutputVars(AraysOutputsToGet, paramId, newUnits, 0, False, True, t, True, 3)

                For i = 1 To nPipeCount
                    AraysOutputsToGet(nPipeIndex(i)) = -1.0E+30
                Next i

                ' One range per time step; each step's rows are formatted against that step's
                ' values only.
                Call Find_MaxMin_AbsoluteValues_In_Array(AraysOutputsToGet, MaxPipeIndex, mnOutputMax, mnOutputMin)
                rowIndex = 0
                ' Walks pipes in the same table order as the hidden-pipe scan, counting shown
                ' pipes in rowIndex.
                For i = 1 To MaxPipeIndex
                    nObj = PipeIndexFromRow(i)
                    ' The row search below uses Enumerable.First, which throws if no row matches.
                    ' The label must read the pipe number, a space, and the time text in
                    ' parentheses; for example, pipe 5 at time text T needs "5 (T)".
                    If PipeObj(nObj).ShowInOutput Then
                        rowIndex = rowIndex + 1
                        ' The row whose RowData is this pipe and whose label is this time, as the
                        ' table writes it: after a sort the rows are in another order.
                        mnRowData = Enumerable.Range(1, .Rows - 1).First(Function(r) Val(CStr(.RowData(r))) = nObj AndAlso .TextMatrix(r, 0) = ToSTR(PipeObj(nObj).Number) & " (" & FORMOutput.CurrentTimeText(t, True) & ")")

                        ' Parameter ID 89 gets the same scientific format as in ChangePipeGrid,
                        ' which needs Digits of at least 1.
                        If paramId = 89 Then
                            sTempFormatStr = "0." & New String("0"c, COMPDATA.OutputData.Digits - 1) & "E+00"
                            sItemString = Format(AraysOutputsToGet(nObj), sTempFormatStr)
                        Else
                            If AraysOutputsToGet(nObj) > GetSpecialOutputFlags(0, True) Then
                                sItemString = FormattedNumber(AraysOutputsToGet(nObj), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits)
                            Else
                                ' A pipe whose SolutionStatus is set shows the language's "No
                                ' Solution" text instead of its flag text.
                                If PipeObj(nObj).SolutionStatus Then
                                    sItemString = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                                Else
                                    sItemString = GetSpecialOutputText(AraysOutputsToGet(nObj))
                                End If
                            End If
                        End If
                    End If
                    .TextMatrix(mnRowData, lastDisplayCol) = sItemString
                Next i
            Next t
            ' Header cell of ChangeColumn; it is rebuilt after all steps with the same width test
            ' as the other grids.
            .Row = 0
            .Col = lastDisplayCol

            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeTransOutputParams(Me.OutputParameter).HeaderText(newUnits)
            Else
                .Text = ""
                .AutoSizeCol(lastDisplayCol) 'Autosize Col so we can test to see what the width would be 
                Dim width1 As Integer = .ColumnCollection.Item(.Col).Width
                .Text = COMPDATA.PipeTransOutputParams(Me.OutputParameter).HeaderNoUnits
                .AutoSizeCol(lastDisplayCol) 'Autosize Col so we can test to see what the width would be 
                Dim width2 As Integer = .ColumnCollection.Item(.Col).Width
                If width2 > width1 Then
                    .Text = COMPDATA.PipeTransOutputParams(Me.OutputParameter).HeaderText3Lines(newUnits)
                Else
                    .Text = COMPDATA.PipeTransOutputParams(Me.OutputParameter)(newUnits)
                End If
            End If
            .AutoSizeCol(lastDisplayCol)

            .Row = -1 : .Col = -1
            .TopRow = 1 : .LeftCol = 1
        End With
        ' The Max/Min table's Max and Min columns of the parameter (six columns for each number
        ' parameter before it in the list), each row's pipe from its RowData, as the table finds them.
        With FORMOutput.GRD_TransientPipeMaxMin
            ' Each number parameter takes six columns in the Max/Min table, and its Max column is
            ' 1 past its block start. Example: a parameter at position 2 of MaxMinParams() has Max
            ' in column 13 and Min in column 16. DisplayOrderIndex has to appear in that list.
            lastDisplayCol = 6 * Array.IndexOf(MaxMinParams(), Me.DisplayOrderIndex) + 1
            ' The same pass serves both columns; comparing col with lastDisplayCol tells Max from
            ' Min.
            For Each col As Integer In {lastDisplayCol, lastDisplayCol + 3}
                ' The header reads "Max " or "Min ", the unit-less name, a line break, and the new
                ' units in parentheses.
                .TextMatrix(0, col) = If(col = lastDisplayCol, "Max ", "Min ") & COMPDATA.PipeTransOutputParams(paramId).HeaderNoUnits & vbCrLf & "(" & newUnits & ")"
                For rowIndex = 1 To .Rows - 1
                    ' TransientMaxMin returns the pipe's maximum (last argument True) or minimum
                    ' in newUnits; RowData gives the pipe for each row.
                    Dim x As Double = TransientMaxMin(True, CInt(.RowData(rowIndex)), paramId, newUnits, col = lastDisplayCol)
                    ' Passing the value as its own min and max formats each cell by its own
                    ' magnitude, not by a column-wide range.
                    .TextMatrix(rowIndex, col) = FormattedNumber(x, x, x, COMPDATA.OutputData.Digits)
                Next rowIndex
            Next col
        End With

        ' Pairs with the unconditional OpenMSOutputFiles call above.
        Call CloseMSOutputFiles()
        Call ArrangeFormOutput()
	End Sub
	
	''' <summary>
	''' Same steps as ChangePipeTransientGrid for the transient junction table. Hidden junctions are
	''' collected, each saved step is fetched in the new unit, and the row matching junction and
	''' time label is written. There is no Max/Min table and no scientific-format case.
	''' </summary>
	Private Sub ChangeJctTransientGrid()
		Dim mnOutputMin, mnOutputMax As Single
		Dim i, nColIndex, nObj, nLastDisplayCol As Integer
		Dim nPipeIndex(), nPipeCount As Integer
		Dim strUnits, sItemString, sNewUnits As String
		Dim nTimeStepCount As Integer
		Dim ic, j, ix, ir As Integer
		
		strUnits = COMPDATA.OutputData.DisplayOrderJctTrans(Me.DisplayOrderIndex).OutputDisplayUnits
		If EmptyString(strUnits) Then Exit Sub
        sNewUnits = Trim(Me.LST_Units.Text)
        If strUnits = sNewUnits Then Exit Sub
		
		nLastDisplayCol = Me.ChangeColumn
		
		COMPDATA.OutputData.DisplayOrderJctTrans(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
		'ID of the parameter to print in the grid
		i = COMPDATA.OutputData.DisplayOrderJctTrans(Me.DisplayOrderIndex).ParamID
		
		' Collects the junctions with ShowInOutput off into nPipeIndex, in the same way the pipe
		' routine collects hidden pipes.
		nPipeCount = 0
		For ix = 1 To MaxJctIndex
			nObj = JctIndexFromRow(ix)
			If Not JctObj(nObj).ShowInOutput Then
				nPipeCount = nPipeCount + 1
				ReDim Preserve nPipeIndex(nPipeCount)
				nPipeIndex(nPipeCount) = nObj
			End If
		Next ix
		
		' Opened without a condition; the fetch below is told the files are open.
		Call OpenMSOutputFiles()
		
		nTimeStepCount = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
		
        Dim JunctionOutput() As Double

        With FORMOutput.GRD_JunctionTransient
            For ic = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
                ' A fresh array per step, so the hidden junctions' entries are reset after each
                ' fetch.
                ReDim JunctionOutput(MaxJctIndex)
                Call GetJctOutputVars(JunctionOutput, i, sNewUnits, 0, True, ic, True, 3)

                For j = 1 To nPipeCount
                    JunctionOutput(nPipeIndex(j)) = -1.0E+30
                Next j
                ' Range per time step, as in the pipe transient table.
                Call Find_MaxMin_AbsoluteValues_In_Array(JunctionOutput, MaxJctIndex, mnOutputMax, mnOutputMin)

                ir = 0
                For ix = 1 To MaxJctIndex
                    nObj = JctIndexFromRow(ix)
                    ' The row search below throws if no row has this junction in RowData and the
                    ' label "number (time text)" for step ic.
                    If JctObj(nObj).ShowInOutput Then
                        ir = ir + 1
                        ' The row whose RowData is this junction and whose label is this time, as
                        ' the table writes it: after a sort the rows are in another order.
                        nColIndex = Enumerable.Range(1, .Rows - 1).First(Function(r) Val(CStr(.RowData(r))) = nObj AndAlso .TextMatrix(r, 0) = ToSTR(JctObj(nObj).Number) & " (" & FORMOutput.CurrentTimeText(ic, True) & ")")
                        ' Results above the flag threshold are formatted. Flags show "No Solution"
                        ' when the junction's SolutionStatus is set, and their own flag text
                        ' otherwise.
                        If JunctionOutput(nObj) > GetSpecialOutputFlags(0, True) Then
                            sItemString = FormattedNumber(JunctionOutput(nObj), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits)
                        Else
                            If JctObj(nObj).SolutionStatus Then
                                sItemString = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                            Else
                                sItemString = GetSpecialOutputText(JunctionOutput(nObj))
                            End If
                        End If
                    End If
                    .TextMatrix(nColIndex, nLastDisplayCol) = sItemString
                Next ix
            Next ic
            .Row = 0
            .Col = nLastDisplayCol

            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.JctTransOutputParams(Me.OutputParameter).HeaderText(sNewUnits)
            Else
                .Text = ""
                .AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be 
                Dim nWidth1 As Integer = .ColumnCollection.Item(.Col).Width
                .Text = COMPDATA.JctTransOutputParams(Me.OutputParameter).HeaderNoUnits
                .AutoSizeCol(nLastDisplayCol) 'Autosize Col so we can test to see what the width would be 
                Dim nWidth2 As Integer = .ColumnCollection.Item(.Col).Width
                If nWidth2 > nWidth1 Then
                    .Text = COMPDATA.JctTransOutputParams(Me.OutputParameter).HeaderText3Lines(sNewUnits)
                Else
                    .Text = COMPDATA.JctTransOutputParams(Me.OutputParameter)(sNewUnits)
                End If
            End If
            .AutoSizeCol(nLastDisplayCol)

            .Row = -1 : .Col = -1
            .TopRow = 1 : .LeftCol = 1
        End With

        Call CloseMSOutputFiles()
        Call ArrangeFormOutput()
	End Sub
	
	''' <summary>
	''' Converts the text already in the column instead of fetching results. Each cell is parsed
	''' back into a number, with special texts mapped to their flags. The number is converted from
	''' the old unit to the new one, and the column is reformatted against the new range. Precision
	''' is therefore limited to the digits that were displayed.
	''' </summary>
	Private Sub ChangePipeInternalGrid()
		Dim mnOutputMin, mnOutputMax As Single
		Dim nLastDisplayCol As Integer
		
        Dim strUnits As String
		Dim sItemString As String
		Dim xFactor As Single
		Dim nRowData As Integer
		Dim sNewUnits As String
		
		strUnits = COMPDATA.OutputData.DisplayOrderPipeInternal(Me.DisplayOrderIndex).OutputDisplayUnits
        If EmptyString(strUnits) Then Exit Sub
        sNewUnits = Trim(Me.LST_Units.Text)
        If strUnits = sNewUnits Then Exit Sub
		
		nLastDisplayCol = Me.ChangeColumn
		
		COMPDATA.OutputData.DisplayOrderPipeInternal(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
		' Old-to-new factor for the parameter's unit type, used for every type except pressure and
		' temperature. Example: a factor of 2.5 turns a shown 4.0 into 10.0.
		xFactor = GetConversionFactor(COMPDATA.PipeInternalParams(Me.OutputParameter).UnitType, strUnits, sNewUnits)
		
		Dim OutPrameter As Single

        With FORMOutput.GRD_PipeInternal
            ' One header row, so this is the number of data rows; values are stored by row number.
            Dim NumberOfPipes As Integer = .Rows - 1
            Dim OutputsToGet(NumberOfPipes) As Double

            For nRowData = 1 To NumberOfPipes
                sItemString = .TextMatrix(nRowData, nLastDisplayCol)
                ' Each special text is mapped back to its flag so the same text is written again
                ' after conversion. The texts come from LanguageObj, so they match the current
                ' language.
                Select Case sItemString
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(3, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(4, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(1, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Losses", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(2, False)
                    Case Else
                        ' The unit type decides the conversion: a dedicated converter for pressure
                        ' and temperature types, and the factor for all others.
                        Select Case COMPDATA.PipeInternalParams(Me.OutputParameter).UnitType
                            ' Temperature scales differ by an offset (0 °C is 32 °F) that a single
                            ' factor cannot express, so temperatures use ConvertTemperature and
                            ' pressures use ConvertPressure. StripThousandSep removes grouping
                            ' separators before parsing.
                            Case UnitTypeEnum.unittypePressure, UnitTypeEnum.unittypeVaporPressure, UnitTypeEnum.unittypeHeadPress
                                OutPrameter = CSingle(StripThousandSep(sItemString), False, False)
                                OutputsToGet(nRowData) = ConvertPressure(OutPrameter, strUnits, sNewUnits, -1)
                            Case UnitTypeEnum.unittypeTemp
                                OutPrameter = CSingle(StripThousandSep(sItemString), False, False)
                                OutputsToGet(nRowData) = ConvertTemperature(OutPrameter, strUnits, sNewUnits)
                            Case UnitTypeEnum.unittypeVolFlow
                                ' For volumetric flow with DatabaseSource 2 or 3 and concentration
                                ' balance on, where either unit is a standard or normal flow,
                                ' concentrations are set first. The factor is then taken again
                                ' after that.
                                If (COMPDATA.SystemData.DatabaseSource = 2 Or COMPDATA.SystemData.DatabaseSource = 3) And COMPDATA.SolutionData.ConcentrationBalance AndAlso (IsStdNormFlow(strUnits) Or IsStdNormFlow(sNewUnits)) Then
                                    'When unit change to or from standard or normal, change Chempak fluid density
                                    Dim ChempakCount As Integer = 1
                                    ' ChempakCount is a variable because AFTSetConcentrations
                                    ' takes ObjNumber ByRef.
                                    Call AFTSetConcentrations(GetNumberOfPureChempakFluids(), ChempakCount, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)
                                    xFactor = GetConversionFactor(COMPDATA.PipeInternalParams(Me.OutputParameter).UnitType, strUnits, sNewUnits)
                                End If
                                OutputsToGet(nRowData) = xFactor * CSingle(StripThousandSep(sItemString), False, False)
                            Case Else
                                OutputsToGet(nRowData) = xFactor * CSingle(StripThousandSep(sItemString), False, False)
                        End Select
                End Select
            Next nRowData

            ' The range is taken from the converted values, so the formatting follows the new
            ' magnitudes.
            Call Find_MaxMin_AbsoluteValues_In_Array(OutputsToGet, NumberOfPipes, mnOutputMax, mnOutputMin)
            For nRowData = 1 To NumberOfPipes
                If OutputsToGet(nRowData) > GetSpecialOutputFlags(0, True) Then
                    .TextMatrix(nRowData, nLastDisplayCol) = (FormattedNumber(OutputsToGet(nRowData), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits))
                Else
                    .TextMatrix(nRowData, nLastDisplayCol) = GetSpecialOutputText(OutputsToGet(nRowData))
                End If
            Next nRowData

            ' The header goes to the grid's current Col, with the same width test as the other
            ' grids.
            .Row = 0
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeInternalParams(Me.OutputParameter).HeaderText(sNewUnits)
            Else
                .Text = ""
                .AutoSizeCol(.Col) 'Autosize Col so we can test to see what the width would be 
                Dim nWidth1 As Integer = .ColumnCollection.Item(.Col).Width
                .Text = COMPDATA.PipeInternalParams(Me.OutputParameter).HeaderNoUnits
                .AutoSizeCol(.Col)
                Dim nWidth2 As Integer = .ColumnCollection.Item(.Col).Width
                If nWidth2 > nWidth1 Then
                    .Text = COMPDATA.PipeInternalParams(Me.OutputParameter).HeaderText3Lines(sNewUnits)
                Else
                    .Text = COMPDATA.PipeInternalParams(Me.OutputParameter)(sNewUnits)
                End If
            End If

            .AutoSizeCol(.Col)

            .Row = -1 : .Col = -1
            .TopRow = 1 : .LeftCol = 1
        End With

        Call ArrangeFormOutput()
	End Sub
	
	''' <summary>
	''' Converts the shown text of the optimization table's clicked column the same way
	''' ChangePipeInternalGrid does, but reads and writes through .Row and .Text. It does not stop
	''' when the new unit equals the stored one. Widths come from AutoSizeCols over every column.
	''' </summary>
	Private Sub ChangePipeOptOutputGrid()
		Dim mnOutputMin, mnOutputMax As Single
		Dim xFactor As Single
		Dim strUnits As String
		Dim nRowData As Integer
		Dim OutputsToGet() As Double
		Dim sNewUnits As String
		Dim sItemString As String
		
		' Setting Col first makes every .Text below read and write the clicked column.
		FORMOutput.GRD_PipeOptOutput.Col = FORMOutput.GRD_PipeOptOutput.MouseDownCol
		sNewUnits = Trim(Me.LST_Units.Text)
		strUnits = COMPDATA.OutputData.DisplayOrderPipeOpt(Me.DisplayOrderIndex).OutputDisplayUnits

        ' An empty stored unit leaves the table and the display order unchanged.
        If EmptyString(strUnits) Then Exit Sub

        COMPDATA.OutputData.DisplayOrderPipeOpt(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits

        Dim InParameter As Single

        With FORMOutput.GRD_PipeOptOutput
            Dim NumberOfPipes As Integer = .Rows - 1
            ReDim OutputsToGet(NumberOfPipes)
            ' One factor for the whole column, taken before the loop because the unit pair does
            ' not change inside it.
            xFactor = GetConversionFactor(COMPDATA.PipeOptOutputParams(Me.OutputParameter).UnitType, strUnits, sNewUnits)

            For nRowData = 1 To NumberOfPipes
                .Row = nRowData
                sItemString = .Text
                Select Case sItemString
                    ' The N/A text comes from GetSpecialOutputTextNA here, where the internal
                    ' routine looks it up through LanguageObj.
                    Case GetSpecialOutputTextNA()
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(3, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(4, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(1, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Losses", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(2, False)
                    Case Else
                        Select Case COMPDATA.PipeOptOutputParams(Me.OutputParameter).UnitType
                            ' Pressure and temperature take their own converters, as in
                            ' ChangePipeInternalGrid; the text is parsed without removing grouping
                            ' separators.
                            Case UnitTypeEnum.unittypePressure, UnitTypeEnum.unittypeVaporPressure, UnitTypeEnum.unittypeHeadPress
                                InParameter = CSingle(.Text, False, False)
                                OutputsToGet(nRowData) = ConvertPressure(InParameter, strUnits, sNewUnits, -1)
                            Case UnitTypeEnum.unittypeTemp
                                InParameter = CSingle(.Text, False, False)
                                OutputsToGet(nRowData) = ConvertTemperature(InParameter, strUnits, sNewUnits)
                            Case Else
                                OutputsToGet(nRowData) = xFactor * CSingle(.Text, False, False)
                        End Select
                End Select
            Next nRowData

            Call Find_MaxMin_AbsoluteValues_In_Array(OutputsToGet, NumberOfPipes, mnOutputMax, mnOutputMin)

            For nRowData = 1 To NumberOfPipes
                .Row = nRowData
                If OutputsToGet(nRowData) > GetSpecialOutputFlags(0, True) Then
                    .Text = (FormattedNumber(OutputsToGet(nRowData), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits))
                Else
                    .Text = GetSpecialOutputText(OutputsToGet(nRowData))
                End If
            Next nRowData

            .Row = 0
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeOptOutputParams(Me.OutputParameter).HeaderText(sNewUnits)
            Else
                .Text = ""
                ' AutoSizeCols sizes all columns, and the width test then reads the current
                ' column's width.
                .AutoSizeCols() 'Autosize Col so we can test to see what the width would be 
                Dim nWidth1 As Integer = FORMOutput.GRD_PipeOptOutput.ColumnCollection.Item(.Col).Width
                .Text = COMPDATA.PipeOptOutputParams(Me.OutputParameter).HeaderNoUnits
                .AutoSizeCols()
                Dim nWidth2 As Integer = FORMOutput.GRD_PipeOptOutput.ColumnCollection.Item(.Col).Width
                If nWidth2 > nWidth1 Then
                    .Text = COMPDATA.PipeOptOutputParams(Me.OutputParameter).HeaderText3Lines(sNewUnits)
                Else
                    .Text = COMPDATA.PipeOptOutputParams(Me.OutputParameter)(sNewUnits)
                End If
            End If
            .AutoSizeCols()
            .Row = -1 : .Col = -1
            .TopRow = 1 : .LeftCol = 1

        End With
        Call ArrangeFormOutput()
	End Sub
	
	''' <summary>
	''' Same steps as ChangePipeOptOutputGrid for the heat transfer table: the clicked column's text
	''' is parsed and converted from the old unit to the new one, then reformatted. This happens
	''' whether or not the unit changed.
	''' </summary>
	Private Sub ChangePipeHTOutputGrid()
		Dim mnOutputMin, mnOutputMax As Single
		Dim xFactor As Single
		Dim strUnits As String
		Dim nRowData As Integer
		Dim OutputsToGet() As Double
		Dim sNewUnits As String
		Dim sItemString As String
		
		' Fixes the column that every .Text access below refers to.
		FORMOutput.GRD_PipeHeatTransfer.Col = FORMOutput.GRD_PipeHeatTransfer.MouseDownCol
		
		sNewUnits = Trim(Me.LST_Units.Text)
		
		strUnits = COMPDATA.OutputData.DisplayOrderPipeHT(Me.DisplayOrderIndex).OutputDisplayUnits
        ' An empty stored unit ends the change before the display order is touched.
        If EmptyString(strUnits) Then Exit Sub
		
		COMPDATA.OutputData.DisplayOrderPipeHT(Me.DisplayOrderIndex).OutputDisplayUnits = sNewUnits
		
        Dim InParameter As Single

        With FORMOutput.GRD_PipeHeatTransfer
            Dim NumberOfPipes As Integer = .Rows - 1
            ReDim OutputsToGet(NumberOfPipes)
            ' The factor covers every unit type except the pressure and temperature types, which
            ' use their converters.
            xFactor = GetConversionFactor(COMPDATA.PipeHTOutputParams(Me.OutputParameter).UnitType, strUnits, sNewUnits)

            For nRowData = 1 To NumberOfPipes
                .Row = nRowData
                sItemString = .Text
                Select Case sItemString
                    Case GetSpecialOutputTextNA()
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(3, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(4, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(1, False)
                    Case LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Losses", "", "", "", "")
                        OutputsToGet(nRowData) = GetSpecialOutputFlags(2, False)
                    Case Else
                        Select Case COMPDATA.PipeHTOutputParams(Me.OutputParameter).UnitType
                            Case UnitTypeEnum.unittypePressure, UnitTypeEnum.unittypeVaporPressure, UnitTypeEnum.unittypeHeadPress
                                InParameter = CSingle(.Text, False, False)
                                OutputsToGet(nRowData) = ConvertPressure(InParameter, strUnits, sNewUnits, -1)
                            Case UnitTypeEnum.unittypeTemp
                                InParameter = CSingle(.Text, False, False)
                                OutputsToGet(nRowData) = ConvertTemperature(InParameter, strUnits, sNewUnits)
                            Case Else
                                OutputsToGet(nRowData) = xFactor * CSingle(.Text, False, False)
                        End Select
                End Select
            Next nRowData

            Call Find_MaxMin_AbsoluteValues_In_Array(OutputsToGet, NumberOfPipes, mnOutputMax, mnOutputMin)

            For nRowData = 1 To NumberOfPipes
                .Row = nRowData
                If OutputsToGet(nRowData) > GetSpecialOutputFlags(0, True) Then
                    .Text = (FormattedNumber(OutputsToGet(nRowData), mnOutputMin, mnOutputMax, COMPDATA.OutputData.Digits))
                Else
                    .Text = GetSpecialOutputText(OutputsToGet(nRowData))
                End If
            Next nRowData


            .Row = 0
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .Text = COMPDATA.PipeHTOutputParams(Me.OutputParameter).HeaderText(sNewUnits)
            Else
                .Text = ""
                .AutoSizeCols() 'Autosize Col so we can test to see what the width would be 
                Dim nWidth1 As Integer = FORMOutput.GRD_PipeHeatTransfer.ColumnCollection.Item(.Col).Width
                .Text = COMPDATA.PipeHTOutputParams(Me.OutputParameter).HeaderNoUnits
                .AutoSizeCols()
                Dim nWidth2 As Integer = FORMOutput.GRD_PipeHeatTransfer.ColumnCollection.Item(.Col).Width
                If nWidth2 > nWidth1 Then
                    .Text = COMPDATA.PipeHTOutputParams(Me.OutputParameter).HeaderText3Lines(sNewUnits)
                Else
                    .Text = COMPDATA.PipeHTOutputParams(Me.OutputParameter)(sNewUnits)
                End If
            End If
            .AutoSizeCols()
            .Row = -1 : .Col = -1
            .TopRow = 1 : .LeftCol = 1
        End With

        Call ArrangeFormOutput()
    End Sub
	
	''' <summary>
	''' Fonts and the control box are set up first, then Load_Values fills the labels and list. By
	''' now the caller must have set ObjType, OutputParameter, DisplayOrderIndex and, for summaries,
	''' SummaryGridIndex.
	''' </summary>
	Private Sub UnitChangeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Call SetFonts((Me))
		Call AddOrRemoveControlBox(Me, False)
		
		If Me.AFTListBoxesInitialized = False Then
            Me.ForeColor = System.Drawing.SystemColors.WindowText
        End If
		
		Call Load_Values()
	End Sub
	
	''' <summary>
	''' Stores the grid kind that Load_Values, BTN_OK_Click and BTN_UsePreferred_Click switch on;
	''' set it before the form is shown.
	''' </summary>
	Public Property ObjType() As Integer
		Set(ByVal Value As Integer)
			If EXE_Mode = True Then
                On Error Resume Next
            End If
			mvarObjType = Value
			
		End Set
		Get
			ObjType = mvarObjType
		End Get
	End Property
	
	Private mvarUsesUnits As Boolean
	''' <summary>
	''' Setting False turns the form into a definition view: it hides the unit list, Use Preferred
	''' and OK, renames Cancel to Close, moves it under LBL_Grid and shrinks the height. Setting
	''' True only stores the value and does not bring the controls back.
	''' </summary>
	Public Property UsesUnits() As Boolean
		Get
			UsesUnits = mvarUsesUnits
		End Get
		Set(ByVal Value As Boolean)
			mvarUsesUnits = Value
			If Value = False Then
				Me.LST_Units.Visible = False
				Me.BTN_UsePreferred.Visible = False
				Me.BTN_OK.Visible = False
				
				Me.BTN_Cancel.Text = "Close"
				Me.BTN_Cancel.Top = Me.LBL_Grid.Top + Me.LBL_Grid.Height
				' The client height ends below Close by LBL_Description.Top plus 4. Example: Close
				' at top 120 with height 25 and a description top of 8 gives a height of 157.
				Me.ClientSize = New System.Drawing.Size(ClientSize.Width, Me.BTN_Cancel.Top + Me.BTN_Cancel.Height + Me.LBL_Description.Top + 4)
				
				Me.Text = "Parameter Definition"
			End If
			
		End Set
	End Property
	
	''' <summary>
	''' Selects the project's preferred unit for the parameter's unit type without applying it; OK
	''' still has to be pressed. Only the grid kinds listed pick a parameter, and among summaries
	''' only the four steady kinds do.
	''' </summary>
	Private Sub BTN_UsePreferred_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UsePreferred.Click
        Dim strUnits As String
        'sample code for turning off handler warnings.  This should be commented out if units exist
        'in the parameter data file.
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Dim mvarParamPointer As COutputParam
		
        ' The Select only decides which parameter's UnitType is used; the list itself was loaded
        ' by Load_Values.
        Select Case mvarObjType
            Case OutputForm.outputgridEnum.OutputPipeGrid
                mvarParamPointer = COMPDATA.PipeOutputParams(OutputParameter)
            Case OutputForm.outputgridEnum.OutputJuncGrid
                mvarParamPointer = COMPDATA.JctOutputParams(OutputParameter)
            Case OutputForm.outputgridEnum.OutputPipeOptGrid
                mvarParamPointer = COMPDATA.PipeOptOutputParams(OutputParameter)
            Case OutputForm.outputgridEnum.OutputPipeHeatTransferGrid
                mvarParamPointer = COMPDATA.PipeHTOutputParams(OutputParameter)
            Case OutputForm.outputgridEnum.OutputSumGrid
                Select Case Me.SummaryGridIndex
                    Case OutputForm.summarygridEnum.summarygridPump
                        mvarParamPointer = COMPDATA.PumpSumOutputParams(OutputParameter)
                    Case OutputForm.summarygridEnum.summarygridValve
                        mvarParamPointer = COMPDATA.ValveSumOutputParams(OutputParameter)
                    Case OutputForm.summarygridEnum.summarygridHex
                        mvarParamPointer = COMPDATA.HexSumOutputParams(OutputParameter)
                    Case OutputForm.summarygridEnum.summarygridTank
                        mvarParamPointer = COMPDATA.TankSumOutputParams(OutputParameter)
                    Case Else
                        Exit Sub
                End Select
            Case OutputForm.outputgridEnum.OutputSlurryGrid
                mvarParamPointer = COMPDATA.SlurryOutputParams(OutputParameter)
            Case OutputForm.outputgridEnum.OutputSlurryTransGrid
                mvarParamPointer = COMPDATA.SlurryTransOutputParams(OutputParameter)
        End Select
        If mvarParamPointer.UnitType <> -1 Then
            strUnits = COMPDATA.ParameterData.PreferredUnits(mvarParamPointer.UnitType)
            'Set the combo to show the default preferred units.
            Dim nIndex As Integer = Find_ListBox_ListIndex(Me.LST_Units, strUnits, False, False)
            ' Find_ListBox_ListIndex gives -1 when the preferred unit is not in the list, and the
            ' selection is then left unchanged.
            If nIndex > -1 Then
                'Found
                Me.LST_Units.SelectedIndex = nIndex
            End If
        End If
        mvarParamPointer = Nothing
		
	End Sub
	
	' Loads the fluid concentrations of object ObjNumber (of ObjType) before standard or normal
	' flow units are converted, since their density depends on the mixture. This version's solver
	' keeps one composition for the whole model and stores no concentrations per object, so the
	' project fluid already holds the composition the conversion needs.
	Private Sub AFTSetConcentrations(ByVal NumPureFluids As Integer, ByRef ObjNumber As Integer, ByVal ObjType As COMPDATA.objtypesEnum, ByVal ConcentrationBalance As Boolean)
	End Sub
End Class

' Unit families (GlobalMod's *_UNITS numbers) by the kind of value they hold, as the output
' parameters' UnitType and the preferred-unit slots use them.
Friend Enum UnitTypeEnum
    ''' <summary>
    ''' The text-converting routines send pressure, vapor pressure and head pressure types to
    ''' ConvertPressure and temperature to ConvertTemperature. Volumetric flow triggers the
    ''' concentration step, and every other type is converted with GetConversionFactor.
    ''' </summary>
    unitsLength = LENGTH_UNITS
    unittypePressure = PRESSURE_UNITS
    unittypeVolFlow = VOLFLOWRATE_UNITS
    unittypeHeadPress = PRESSURE_DIFF_UNITS
    unittypeVaporPressure = PRESSURE_ABS_UNITS
    unittypeTemp = TEMPERATURE_UNITS
    unitsSpecialNoDim = RESISTANCE_UNITS
End Enum
