' Fills and serves the graph form's transient-output and solutions views. LoadXTSParameters fills
' the XTS parameter tree and its unit choices for the chosen transient object type. CalcNumPlots
' sizes the graph for each form usage, and the GetPipe helpers turn list selections or groups into
' one-based arrays. Show_SelectedSolutions adds one bar series per checked parameter to FORMGraph.
' The profile-grid handlers work as a pair: BeforeEdit builds the combo list text that AfterEdit
' compares against to change each flow path in FORMGraph.GraphGrTransObj, and Option Compare Text
' makes those string comparisons ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.XtraEditors.Repository
Imports C1.Win.C1Chart

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Rebuilds the XTS parameter tree from the parameter IDs in cmb, using the object type
	''' selected in cmb_XTSTypes, then loads unit choices for each parameter row. Nothing happens
	''' when no type is selected.
	''' </summary>
	Public Sub LoadXTSParameters(ByVal cmb As AFTComboBox)

		Dim ErrorFlag As Boolean
		Dim NewCol As Integer
		Dim NewParam As COutputParam

		Dim DictUnit As New Dictionary(Of Integer, String)
		Dim AllUnits As String

		Dim CurrentName As String

		Dim nd As DevExpress.XtraTreeList.Nodes.TreeListNode
		Dim dr As DataRow

		Dim AFTListItem As CodeBase.AFTListItem

		Dim ObjType As COMPDATA.objtypesEnum
		Dim DefaultParam As Integer = -1
		Dim unit As Integer

		Dim existingUnits As String

		Dim u As Integer
		Dim mystr As String
		If cmb_XTSTypes.SelectedIndex = -1 Then Exit Sub

		ObjType = CType(cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value, COMPDATA.objtypesEnum)
		tvw_XTSParameters.ParametersClear()

		' Each item's value indexes the output-parameter table for the object type, which supplies
		' the unit type, while the default parameter is chosen in the same pass.
		For Each AFTListItem In cmb.Items
			Select Case ObjType
				Case COMPDATA.objtypesEnum.objtypePipeTransient
					NewParam = COMPDATA.PipeTransOutputParams(AFTListItem.Value)
					' For pipes, Maximum Pressure outranks Pressure HGL, which outranks Elevation
					' HGL, which outranks Minimum Pressure, and any of the four replaces a default
					' taken from other items; item value 11 is never chosen. E.g. items ordered
					' other, Elevation HGL, Maximum Pressure move the default from the other item
					' to Elevation HGL, then to Maximum Pressure.
					Select Case AFTListItem.Value
						Case Is = OUTPUT.ID_Pressure_HGL_Trans, OUTPUT.ID_Elevation_HGL_Trans, OUTPUT.ID_Maximum_Pressure_Trans, OUTPUT.ID_Minimum_Pressure_Trans
							If AFTListItem.Value = OUTPUT.ID_Maximum_Pressure_Trans Then DefaultParam = AFTListItem.Value
							If AFTListItem.Value = OUTPUT.ID_Pressure_HGL_Trans And DefaultParam <> OUTPUT.ID_Maximum_Pressure_Trans Then DefaultParam = AFTListItem.Value
							If AFTListItem.Value = OUTPUT.ID_Elevation_HGL_Trans And DefaultParam <> OUTPUT.ID_Maximum_Pressure_Trans And DefaultParam <> OUTPUT.ID_Pressure_HGL_Trans Then DefaultParam = AFTListItem.Value
							If AFTListItem.Value = OUTPUT.ID_Minimum_Pressure_Trans And DefaultParam <> OUTPUT.ID_Maximum_Pressure_Trans And DefaultParam <> OUTPUT.ID_Pressure_HGL_Trans And DefaultParam <> OUTPUT.ID_Elevation_HGL_Trans Then DefaultParam = AFTListItem.Value
						Case 11
						Case Else
							If DefaultParam = -1 Then DefaultParam = AFTListItem.Value
					End Select
				Case COMPDATA.objtypesEnum.objtypeJctTransient
					NewParam = COMPDATA.JctTransOutputParams(AFTListItem.Value)
					If DefaultParam = -1 Then DefaultParam = NewParam.ID
				Case COMPDATA.objtypesEnum.objtypePumpTransient
					NewParam = COMPDATA.PumpTransSumOutputParams(AFTListItem.Value)
					' For pumps, item value 6 becomes the default whenever it appears; otherwise
					' the first item seen is kept.
					Select Case AFTListItem.Value
						Case Is = 6
							DefaultParam = AFTListItem.Value
						Case Else
							If DefaultParam = -1 Then DefaultParam = AFTListItem.Value
					End Select

				Case COMPDATA.objtypesEnum.objtypeValveTransient
					NewParam = COMPDATA.ValveTransSumOutputParams(AFTListItem.Value)
					If DefaultParam = -1 Then DefaultParam = NewParam.ID
				Case COMPDATA.objtypesEnum.objtypeHexTransient
					NewParam = COMPDATA.HexTransSumOutputParams(AFTListItem.Value)
					If DefaultParam = -1 Then DefaultParam = NewParam.ID
				Case COMPDATA.objtypesEnum.objtypeTankTransient
					NewParam = COMPDATA.TankTransSumOutputParams(AFTListItem.Value)
					If DefaultParam = -1 Then DefaultParam = NewParam.ID

			End Select
			' The unit type goes into the tree with each parameter so its units can be matched up
			' in the second pass.
			unit = NewParam.UnitType
			CurrentName = AFTListItem.Name
			tvw_XTSParameters.ParametersAdd(CurrentName, AFTListItem.Value, unit)

		Next

		' Every top-level node and its first child start on the default parameter; it stays -1 if
		' cmb had no items.
		For Each nd In tvw_XTSParameters.tvw_Params.Nodes
			nd.SetValue(tvw_XTSParameters.clParameter, DefaultParam)
			If nd.Nodes.Count > 0 Then nd.Nodes(0).SetValue(tvw_XTSParameters.clParameter, DefaultParam)
		Next
		tvw_XTSParameters.RENVEVIADefaultParameter = DefaultParam
		tvw_XTSParameters.UnitsClear()
		' Second pass: rows whose column 1 is above -1 hold a parameter ID, which is looked up
		' again in the type's table to fetch its unit list.
		For Each dr In tvw_XTSParameters.ParametersAndUnits.Tables(0).Rows
			' A failure on one row is caught and ignored so the remaining rows still get their
			' units.
			Try
				If dr(1) > -1 Then
					Select Case ObjType
						Case COMPDATA.objtypesEnum.objtypePipeTransient
							unit = COMPDATA.PipeTransOutputParams(dr(1)).UnitType

						Case COMPDATA.objtypesEnum.objtypeJctTransient
							unit = COMPDATA.JctTransOutputParams(dr(1)).UnitType
						Case COMPDATA.objtypesEnum.objtypePumpTransient
							unit = COMPDATA.PumpTransSumOutputParams(dr(1)).UnitType
						Case COMPDATA.objtypesEnum.objtypeValveTransient
							unit = COMPDATA.ValveTransSumOutputParams(dr(1)).UnitType
						Case COMPDATA.objtypesEnum.objtypeHexTransient
							unit = COMPDATA.HexTransSumOutputParams(dr(1)).UnitType
						Case COMPDATA.objtypesEnum.objtypeTankTransient
							unit = COMPDATA.TankTransSumOutputParams(dr(1)).UnitType
					End Select
					If unit >= 0 Then
						AllUnits = COMPDATA.ParameterData.PreferredUnits(unit)
					Else
						AllUnits = "None"
					End If

					' A unit type of -1 means the parameter has no units: the dictionary is
					' cleared so no unit entries are added for that row; otherwise it is replaced
					' by the unit id to name map for that type.
					Select Case ObjType
						Case COMPDATA.objtypesEnum.objtypePipeTransient
							If COMPDATA.PipeTransOutputParams(dr(1)).UnitType = -1 Then
								DictUnit.Clear()
							Else
								DictUnit = UNITS.LoadUnitsInDictionary(COMPDATA.PipeTransOutputParams(dr(1)).UnitType)
							End If
						Case COMPDATA.objtypesEnum.objtypeJctTransient
							If COMPDATA.JctTransOutputParams(dr(1)).UnitType = -1 Then
								DictUnit.Clear()
							Else
								DictUnit = UNITS.LoadUnitsInDictionary(COMPDATA.JctTransOutputParams(dr(1)).UnitType)
							End If
						Case COMPDATA.objtypesEnum.objtypePumpTransient
							If COMPDATA.PumpTransSumOutputParams(dr(1)).UnitType = -1 Then
								DictUnit.Clear()
							Else
								DictUnit = UNITS.LoadUnitsInDictionary(COMPDATA.PumpTransSumOutputParams(dr(1)).UnitType)
							End If
						Case COMPDATA.objtypesEnum.objtypeValveTransient
							If COMPDATA.ValveTransSumOutputParams(dr(1)).UnitType = -1 Then
								DictUnit.Clear()
							Else
								DictUnit = UNITS.LoadUnitsInDictionary(COMPDATA.ValveTransSumOutputParams(dr(1)).UnitType)
							End If
						Case COMPDATA.objtypesEnum.objtypeHexTransient
							If COMPDATA.HexTransSumOutputParams(dr(1)).UnitType = -1 Then
								DictUnit.Clear()
							Else
								DictUnit = UNITS.LoadUnitsInDictionary(COMPDATA.HexTransSumOutputParams(dr(1)).UnitType)
							End If
						Case COMPDATA.objtypesEnum.objtypeTankTransient
							If COMPDATA.TankTransSumOutputParams(dr(1)).UnitType = -1 Then
								DictUnit.Clear()
							Else
								DictUnit = UNITS.LoadUnitsInDictionary(COMPDATA.TankTransSumOutputParams(dr(1)).UnitType)
							End If
					End Select
					' Each unit is added with its name, its id and the row's unit type.
					For Each u In DictUnit.Keys
						tvw_XTSParameters.UnitsAdd(DictUnit(u), u, unit)
					Next
				End If
			Catch exRow As Exception

			End Try

		Next

		' Maximum, minimum, steady-state and design-alert options are hidden for XTS graphs before
		' CheckUnits runs on the finished tree.
		tvw_XTSParameters.RENVEVIAShowMaximum = False
		tvw_XTSParameters.RENVEVIAShowMinimum = False
		tvw_XTSParameters.RENVEVIAShowSteadyState = False
		tvw_XTSParameters.RENVEVIAShowDesignAlerts = False
		tvw_XTSParameters.CheckUnits()

	End Sub

	''' <summary>
	''' Selects each item in index order; an empty list is left unchanged.
	''' </summary>
	Private Sub SelectAll(ByRef List1 As AFTListBox)
		Dim Index As Integer
		With List1

			For Index = 0 To .Items.Count - 1
				.SetSelected(Index, True)
			Next Index
		End With
	End Sub

	''' <summary>
	''' ErrorFlag is reset first, and only the gradeline case can set it, through
	''' Show_TransientGradelineOnPath, in which case 0 plots are reported. Usages not listed return
	''' the function's default of 0.
	''' </summary>
	Private Function CalcNumPlots(ByRef ErrorFlag As Boolean) As Integer
		' Counts the number of plots for all the selected objects

		ErrorFlag = False

		Select Case mFormUsageType
			Case formusageEnum.formusageTransientWHPipeData
				CalcNumPlots = lst_TransientPipeSections.Items.Count
			Case formusageEnum.formusageTransientWHJctData
				CalcNumPlots = lst_TransientJunctions.Items.Count
			' Profile graphs report 10 plots.
			Case formusageEnum.formusageGraphProfile
				If ErrorFlag Then
					CalcNumPlots = 0
				Else
					CalcNumPlots = 10
				End If
			Case formusageEnum.formusageGraphGradeline
				' The gradeline path is built with ErrorFlag passed by reference, and the plot
				' count is read from GraphGrTransObj only when that succeeds.
				Show_TransientGradelineOnPath(ErrorFlag, True)
				If ErrorFlag Then
					CalcNumPlots = 0
				Else
					CalcNumPlots = FORMGraph.GraphGrTransObj.NumGradelinePlots
				End If
			Case formusageEnum.formusageTransientXTSData
				CalcNumPlots = chklst_XTSObjects.CheckedItems.Count
			Case formusageEnum.formusageTransientWHForceData
				CalcNumPlots = NumberOfSelectedItemsInGrid(GRD_ForcesGraphData, 0)
		End Select

	End Function

	''' <summary>
	''' The result is one-based: SelectedPipeTags is sized NumPipes+1 and slot 0 stays unused. Each
	''' selected item's Value is a PipeObj index and is stored as that pipe's Number. E.g. items 1
	''' and 4 selected out of 6 give an array of length 3 with slots 1 and 2 filled.
	''' </summary>
	Private Sub GetPipeArrayFromList(ByRef List1 As AFTListBox, ByRef SelectedPipeTags() As Integer, ByRef NumPipes As Integer)
		' Copies the array values in the list box to an array
		Dim Index As Integer
		Dim PipeIndex As Integer
		Dim SelectedPipeIndex() As Integer
		Dim TagCount As Integer

		' Store the pipe number of each selected item in the array
		NumPipes = List1.SelectedItems.Count
		ReDim SelectedPipeTags(NumPipes)
		With List1
			TagCount = 0
			For Index = 0 To .Items.Count - 1
				If .GetSelected(Index) Then
					TagCount = TagCount + 1
					PipeIndex = List1.Items(Index).Value
					SelectedPipeTags(TagCount) = PipeObj(PipeIndex).Number
				End If
			Next Index
		End With
	End Sub

	''' <summary>
	''' This overload stores each checked item's Value itself, without going through PipeObj. The
	''' array starts as (0) and grows one slot per checked item, with indeterminate items counted as
	''' unchecked. NumPipes is then recomputed from the length, so two checked items give length 3
	''' and NumPipes 2.
	''' </summary>
	Private Sub GetPipeArrayFromList(ByRef List1 As AFTCheckedListBox, ByRef SelectedPipeTags() As Integer, ByRef NumPipes As Integer)

		Dim Index As Integer
		Dim PipeIndex As Integer
		Dim SelectedPipeIndex() As Integer
		Dim ArraySize As Integer

		' Store the pipe index from the listbox in the array
		ArraySize = 1
		NumPipes = List1.CheckedItems.Count
		ReDim SelectedPipeTags(0)

		For Index = 0 To List1.Items.Count - 1

			If List1.GetItemCheckState(Index) = CheckState.Indeterminate Or List1.GetItemCheckState(Index) = CheckState.Unchecked Then
			Else
				ReDim Preserve SelectedPipeTags(ArraySize)
				SelectedPipeTags(ArraySize) = List1.Items(Index).Value
				ArraySize = ArraySize + 1

			End If
		Next Index

		NumPipes = SelectedPipeTags.Length - 1

	End Sub

	''' <summary>
	''' Copies the group's pipe tags into a one-based array, skipping tags for which
	''' PipeIndexFromTag gives no positive index, then trims the array to the kept count. It is
	''' reset to one slot when none remain. E.g. 3 tags where the second does not resolve give
	''' NumPipes 2 and an array of length 3.
	''' </summary>
	Private Sub GetPipeTagsFromGroup(ByRef group1 As CodeBase.CGroup, ByRef SelectedPipeTags() As Integer, ByRef NumPipes As Integer)

		Dim i As Integer
		NumPipes = 0
		With group1
			If .NumPipes > 0 Then
				ReDim SelectedPipeTags(.NumPipes)
				For i = 1 To .NumPipes
					If PipeIndexFromTag(.PipeTag(i)) > 0 Then
						NumPipes = NumPipes + 1
						SelectedPipeTags(NumPipes) = .PipeTag(i)
					End If
				Next i
				If NumPipes > 0 Then
					ReDim Preserve SelectedPipeTags(NumPipes)
				Else
					ReDim SelectedPipeTags(0)
				End If
			Else
				NumPipes = 0
				ReDim SelectedPipeTags(0)
			End If
		End With

	End Sub

	''' <summary>
	''' Adds one bar series per checked parameter to FORMGraph, with one point per checked pipe or
	''' junction at x equal to its position in the checked list. When no components or no parameters
	''' are checked, it shows a message, sets ErrorFlag and draws nothing.
	''' </summary>
	Private Sub Show_SelectedSolutions(ByRef ErrorFlag As Boolean)

		Dim i As Integer
		Dim j As Integer
		Dim y As Single
		Dim NumPipes As Integer
		Dim AFTListItem As AFTListItem
		Dim NumBars As Integer
		Dim LastLabel As Integer
		Dim AxisLabel As String
		Dim SeriesIndex As Integer
		Dim strTemp As String

		Dim x As Single
		Dim y2 As Single
		Dim MaxX As Single
		Dim MinX As Single

		Dim ParamIndex As Integer
		Dim PipeOrJctIndex As Integer
		Dim PipeOrJctTag As Integer
		Dim ParamIndex1 As Integer
		Dim PipeIndex As Integer
		Dim LineIndex As Integer

		Dim IsPipe As Boolean
		Dim IsJct As Boolean

		Dim ResultsArray() As Double
		Dim ResultsArrayString() As String
		Dim TextOnlyParam As Boolean

		If chklst_SolutionsComponents.CheckedItems.Count = 0 Then
			If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
				strTemp = "At least two pipe must be selected. Cannot produce graph."
			Else
				strTemp = "At least two junctions must be selected. Cannot produce graph."
			End If
			MsgBoxtoErrorMsg(strTemp, MsgBoxStyle.Exclamation, AFTAppName)
			ErrorFlag = True
			Exit Sub
		End If

		If chklst_SolutionsParameters.CheckedItems.Count = 0 Then
			strTemp = "No parameters are specified. Cannot produce graph."
			MsgBoxtoErrorMsg(strTemp, MsgBoxStyle.Exclamation, AFTAppName)
			ErrorFlag = True
			Exit Sub
		End If

		NumPipes = 0
		NumPipes = chklst_SolutionsComponents.CheckedItems.Count
		j = 0
		SeriesIndex = 0
		y = 0
		LastLabel = 0
		' Filter index 0 means pipes and 1 means junctions. The results arrays are sized to the
		' highest pipe or junction index because values are read by object index, not by list
		' position.
		Select Case cmb_SolutionsComponentsFilter.SelectedIndex
			Case 0
				IsPipe = True
				IsJct = False
				ReDim ResultsArray(MaxPipeIndex)
				ReDim ResultsArrayString(MaxPipeIndex)

				AxisLabel = PipeOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName

			Case 1
				IsPipe = False
				IsJct = True
				ReDim ResultsArray(MaxJctIndex)
				ReDim ResultsArrayString(MaxJctIndex)

				AxisLabel = JctOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName
		End Select

		Call SetDefaultLabels()

		'----- indicates that the data has not been assigned to the data points for the graph
		x = 0
		MaxX = 0
		MinX = 1.0E+31

		' Set legend properties
		Call SetDefaultLegend(ErrorFlag)

		With FORMGraph
			For ParamIndex = 0 To chklst_SolutionsParameters.CheckedItems.Count - 1
				' PipeAxisXIndex is cleared for each parameter and refilled in point order, so it
				' ends up mapping each x position to a component tag; every parameter uses the
				' same component list.
				FORMGraph.PipeAxisXIndex.Clear()
				' Get the parameter index of the control from the checklist box
				ParamIndex1 = chklst_SolutionsParameters.CheckedItems(ParamIndex).Value
				' The y-axis unit name comes from the selected units, or is blank if none is
				' selected, and is passed to the numeric output lookups.
				If cmb_SolutionsYUnits.SelectedIndex = -1 Then
					AxisLabel = ""
				Else
					AxisLabel = cmb_SolutionsYUnits.SelectedItem.name
				End If

				' pipe section loop

				If IsPipe Then
					' Text-only parameters are read as strings and converted with
					' CommonNumbers.CSingle when plotted; others arrive as numbers.
					If COMPDATA.PipeOutputParams(ParamIndex1).TextOnlyOutput Then
						LineIndex = 0
						PipeIndex = 0
						GetPipeInputVars(ResultsArrayString, ParamIndex1, LineIndex, PipeIndex, -1)
						TextOnlyParam = True
					Else
						PipeIndex = 0
						SolveMod.GetPipeOutputVars(ResultsArray, ParamIndex1, AxisLabel, PipeIndex, True, True, -1, False, 3)
						TextOnlyParam = False
					End If
				Else
					If COMPDATA.JctOutputParams(ParamIndex1).TextOnlyOutput Then
						PipeIndex = 0
						SolveMod.GetJctInputVars(ResultsArrayString, ParamIndex1, PipeIndex, -1)
						TextOnlyParam = True
					Else
						PipeIndex = 0 ' Array index for string function
						SolveMod.GetJctOutputVars(ResultsArray, ParamIndex1, AxisLabel, PipeIndex, True, -1, False, 3)
						TextOnlyParam = False
					End If
				End If

				LastLabel = LastLabel + 1

				' Add data to series for bar chart
				NumBars = 0
				Dim series As DevExpress.XtraCharts.Series
				series = FORMGraph.GraphSeriesSwiftNew()
				' Named as SetDefaultLegend titled it above: the parameter's name.
				series.LegendText = NumSetTitles(ParamIndex + 1)
				PipeIndex = 0
				For i = 0 To chklst_SolutionsComponents.CheckedItems.Count - 1
					PipeOrJctTag = chklst_SolutionsComponents.CheckedItems(i).value
					If IsPipe Then
						PipeOrJctIndex = PipeIndexFromTag(PipeOrJctTag)
					Else
						PipeOrJctIndex = JctIndexFromTag(PipeOrJctTag)
					End If
					If TextOnlyParam Then
						y = CommonNumbers.CSingle(ResultsArrayString(PipeOrJctIndex), False, False)
					Else
						y = ResultsArray(PipeOrJctIndex)
					End If

					y2 = y

					' Values at or below the special output flag are still plotted, but they are
					' left out of MaxX, MinX and the PipeIndex count.
					If y2 <= GetSpecialOutputFlags(0, True) Then
						FORMGraph.GraphSeriesAddPoint(series, i, y, True)
						FORMGraph.PipeAxisXIndex.Add(PipeOrJctTag)
					Else
						PipeIndex = PipeIndex + 1 ' used in bar label

						If y > MaxX Then MaxX = y
						If y < MinX Then
							MinX = y
						End If

						FORMGraph.GraphSeriesAddPoint(series, i, y, True)
						FORMGraph.PipeAxisXIndex.Add(PipeOrJctTag)
					End If
				Next i
				.GRA_Data.Series.Add(series)

			Next ParamIndex
			' MinX is clamped to 0 unless some counted value was negative, so an all-positive
			' range starts at zero.
			If MinX < 0 Then
			Else
				MinX = 0
			End If

		End With
	End Sub

	''' <summary>
	''' Applies a profile-grid edit to the flow path of the edited row: column 0 sets Selected,
	''' column 2 picks the first pipe and column 3 the common pipe. The pipe number column and the
	''' header row are ignored, and any handled edit marks the form dirty and revalidates.
	''' </summary>
	Private Sub GRD_PipesProfile_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ProfilePipes.AfterEdit
		' Event	 : AfterEdit
		' Trigger : After the contents of a cell are modified.
		' Purpose : Enables the OK button if the changes are valid.
		Dim CurrentGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Dim value As String
		Dim CurrentFlowPath As cFlowPath
		Dim firstFirst As Boolean
		Dim lastLast As Boolean
		Dim firstLast As Boolean
		Dim lastFirst As Boolean

		Dim CurrentPipe As CPipe

		Dim trimTextOn As Boolean
		Dim lineLevel As Integer
		Dim lengthOn As Boolean

		If eventArgs.Col = 1 Or eventArgs.Row = 0 Then Exit Sub 'pipe # column can't be edited or top row editing
		ColOnFocus = 0
		RowOnFocus = 0
		If FORMGraph.GraphGrTransObj.NumProfileFlowPaths < 1 Then Exit Sub ' NOT TRANS OR INPUT ETST
		' Grid row n maps to GraphGrTransObj item n.
		CurrentFlowPath = FORMGraph.GraphGrTransObj(eventArgs.Row)
		Select Case eventArgs.Col
			Case 0
				If GRD_ProfilePipes(eventArgs.Row, eventArgs.Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
					CurrentFlowPath.Selected = True
				Else
					CurrentFlowPath.Selected = False
				End If
			Case 2
				' The chosen first pipe is compared with the last pipe's label, or with its tag
				' when either end pipe has no index, and a match reverses the path so the choice
				' becomes first. Both this label and the one in column 3 pass False, 1, True, the
				' same arguments BeforeEdit uses for the combo list, so the texts can match; the
				' differing local names don't change the values passed.
				If CurrentFlowPath.PipeIndexFirst > 0 And CurrentFlowPath.PipeIndexLast > 0 Then
					CurrentPipe = PipeObj(CurrentFlowPath.PipeIndexLast)
					trimTextOn = False
					lineLevel = 1
					lengthOn = True
					If CurrentPipe.NumberAndName(trimTextOn, lineLevel, lengthOn) = GRD_ProfilePipes(eventArgs.Row, eventArgs.Col) Then CurrentFlowPath.ReverseObjects()
				Else
					If CurrentFlowPath.PipeTagLast = CInt(GRD_ProfilePipes(eventArgs.Row, eventArgs.Col)) Then CurrentFlowPath.ReverseObjects()
				End If
			Case 3
				' If the cell no longer shows the current common pipe's label, the common tag
				' switches to whichever end it was not; e.g. a common tag equal to the first
				' becomes the last.
				If CurrentFlowPath.PipeIndexCommon > 0 Then
					CurrentPipe = PipeObj(CurrentFlowPath.PipeIndexCommon)
					lengthOn = False
					lineLevel = 1
					trimTextOn = True
					If Not CurrentPipe.NumberAndName(lengthOn, lineLevel, trimTextOn) = GRD_ProfilePipes(eventArgs.Row, eventArgs.Col) Then
						If CurrentFlowPath.PipeTagFirst = CurrentFlowPath.PipeTagCommon Then
							CurrentFlowPath.PipeTagCommon = CurrentFlowPath.PipeTagLast
						Else
							CurrentFlowPath.PipeTagCommon = CurrentFlowPath.PipeTagFirst
						End If
					End If
				Else
					' Without a resolved common pipe, the common tag switches between first
					' and last when the cell no longer holds the current common tag.
					If CurrentFlowPath.PipeTagCommon <> CInt(GRD_ProfilePipes(eventArgs.Row, eventArgs.Col)) Then
						If CurrentFlowPath.PipeTagFirst = CurrentFlowPath.PipeTagCommon Then
							CurrentFlowPath.PipeTagCommon = CurrentFlowPath.PipeTagLast
						Else
							CurrentFlowPath.PipeTagCommon = CurrentFlowPath.PipeTagFirst
						End If
					End If
				End If
		End Select
		DirtySet = True
		Call ValidateMe()
	End Sub

	''' <summary>
	''' Prepares in-cell editing for the profile grid. The combo list is cleared first so a list
	''' from an earlier cell does not carry over. Columns 0 and 1, cells that don't exist and forms
	''' without flow paths get no list.
	''' </summary>
	Private Sub GRD_PipesProfile_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ProfilePipes.BeforeEdit
		' Event	 : BeforeEdit
		' Trigger : Before the contents of a cell are modified.
		' Purpose : Enables or disables in-cell editing.

		'Disable editing of column 0
		Dim Pipeindex0, PipeIndex1 As Integer
		Dim CurrentFlowPath As cFlowPath
		Dim temppipeindex1First, temppipeindex1Last As Integer ' On changing the first pipe to the other, the comboList goes into a continuous loop.
		Dim trimTextOn As Boolean
		Dim lineLevel As Integer
		Dim lengthOn As Boolean
		GRD_ProfilePipes.ComboList = ""
		Dim comboListSep As String = "|"

		If eventArgs.Col <= 1 Then
			ColOnFocus = 0
			RowOnFocus = 0
			Exit Sub 'pipe # can't be edited or in nonsensical row
		End If
		With GRD_ProfilePipes
			If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpExists, eventArgs.Row, eventArgs.Col) = 0 Then Exit Sub
		End With
		If FORMGraph.GraphGrTransObj.NumProfileFlowPaths < 1 Then Exit Sub ' NOT TRANS OR INPUT ETST
		CurrentFlowPath = FORMGraph.GraphGrTransObj(eventArgs.Row)

		Select Case eventArgs.Col
			Case Is = 2
				' For paths with more than one pipe, column 2 offers the first and last pipe, with
				' the lower tag listed first. Labels are used when both end pipes have indices and
				' bare tags otherwise, matching the forms AfterEdit compares against.
				If CurrentFlowPath.NumPipes > 1 Then
					If CurrentFlowPath.PipeIndexFirst > 0 And CurrentFlowPath.PipeIndexLast > 0 Then
						If CurrentFlowPath.PipeTagFirst < CurrentFlowPath.PipeTagLast Then
							Me.GRD_ProfilePipes.ComboList = CommonStrings.ToSTR(PipeObj(CurrentFlowPath.PipeIndexFirst).NumberAndName(False, 1, True)) & comboListSep & CommonStrings.ToSTR(PipeObj(CurrentFlowPath.PipeIndexLast).NumberAndName(False, 1, True))
						Else
							Me.GRD_ProfilePipes.ComboList = CommonStrings.ToSTR(PipeObj(CurrentFlowPath.PipeIndexLast).NumberAndName(False, 1, True)) & comboListSep & CommonStrings.ToSTR(PipeObj(CurrentFlowPath.PipeIndexFirst).NumberAndName(False, 1, True))
						End If
					Else
						If CurrentFlowPath.PipeTagFirst < CurrentFlowPath.PipeTagLast Then
							Me.GRD_ProfilePipes.ComboList = CommonStrings.ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagFirst) & comboListSep & CommonStrings.ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagLast)
						Else
							Me.GRD_ProfilePipes.ComboList = CommonStrings.ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagLast) & comboListSep & CommonStrings.ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagFirst)
						End If
					End If
				End If
			' Editing the common-pipe column marks the form dirty as soon as editing starts, and
			' no list is offered.
			Case 3
				DirtySet = True
		End Select

	End Sub
End Class
