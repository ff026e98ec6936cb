' Drives the specification tabs of the graph data form. It edits the flow-path rows of the
' gradeline grid, prepares each tab's unit and option combos when that tab is shown, and builds
' the pump lists for pump-versus-system curves. A gradeline edit passes through BeforeEdit, which
' offers the path's two end pipes as choices, then AfterEdit, which writes the pick back to the
' cFlowPath whose index equals the grid row. ShowGraphTypes uses one integer as the form usage
' type and as the tab page index. SetupPumpData gathers pumps sorted by number and then fills in
' their flows, and UpdatePumpListBox merges that PumpData into the list controls by key.
Option Compare Text

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports EXT
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid.Classic
Imports EGIS


Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

    Private Sub GRD_GradelinePipes_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GradelinePipes.AfterEdit
		
		Try
			' The focus markers are reset before the early exit below, so no cell stays marked
			' once an edit ends.
			ColOnFocus = 0
			RowOnFocus = 0
			
			' Row 0 is the header and column 1 has no edit handling. Exit Sub leaves before
			' ValidateMe and DirtySet at the end, so these edits neither revalidate nor mark the
			' form dirty.
			If eventArgs.Col = 1 Or eventArgs.Row = 0 Then Exit Sub
			
			' Grid rows map one-to-one onto GradelineFlowPaths, so row n edits flow path n.
			Dim fp As cFlowPath = FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row)
			
			Select Case eventArgs.Col
				
				Case 0
					' Column 0 is a checkbox, and its checked state becomes the path's Selected
					' flag.
					If (GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) = CellCheckedSettings.flexChecked) Then
						fp.Selected = True
					Else
						fp.Selected = False
					End If
					
				' The path is reversed only when the chosen value equals its current last pipe;
				' picking the current first pipe changes nothing. Labels from PipeObj are compared
				' when both end indexes are known, otherwise raw tags are compared.
				Case 2
					If fp.PipeIndexFirst > 0 And fp.PipeIndexLast > 0 Then
						'pipe index is available
						With PipeObj(fp.PipeIndexLast)
							If (.NumberAndName(False, 1, True) = GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col)) Then
								fp.ReverseObjects()
							End If
						End With
					Else
						' CInt throws on non-numeric text; the Catch below absorbs it and the path
						' stays as it was.
						If (fp.PipeTagLast = CInt(GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col))) Then
							fp.ReverseObjects()
						End If
						
					End If
					
				Case 3
					' When the shown value differs from the current common pipe, the common tag
					' moves to whichever end it is not on. Example: first 5, last 9, common 5;
					' picking 9 makes the common tag 9.
					If fp.PipeIndexCommon > 0 Then
						'pipe index is available
						With PipeObj(fp.PipeIndexCommon)
							If (.NumberAndName(False, 1, True) <> GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col)) Then
								If fp.PipeTagFirst = fp.PipeTagCommon Then
									fp.PipeTagCommon = fp.PipeTagLast
								Else
									fp.PipeTagCommon = fp.PipeTagFirst
								End If
							End If
						End With
					Else
						If (fp.PipeTagCommon <> CInt(GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col))) Then
							If fp.PipeTagFirst = fp.PipeTagCommon Then
								fp.PipeTagCommon = fp.PipeTagLast
							Else
								fp.PipeTagCommon = fp.PipeTagFirst
							End If
						End If
						
					End If

			End Select
			
			fp = Nothing
			
		Catch ex As Exception
			
		End Try
		' This runs after the Catch as well, so a partly applied edit is still validated and
		' marked dirty.
		ValidateMe()
		DirtySet = True
	End Sub
	
	
    Private Sub GRD_GradelinePipes_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GradelinePipes.BeforeEdit
		
		Try
			' Clearing ComboList first lets the cell fall back to a plain editor unless a two-item
			' list is built below; C1FlexGrid splits ComboList items at "|".
			GRD_GradelinePipes.ComboList = ""
			Dim TAB As String = "|"
			
			
			' Columns 0 and 1 never get a choice list.
			If eventArgs.Col <= 1 Then
				ColOnFocus = 0
				RowOnFocus = 0
				Exit Sub
			End If
			
			' A cell whose Data is 0 keeps the empty list and, leaving early, does not set
			' DirtySet.
			If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) = 0 Then Exit Sub
			
			Dim fp As cFlowPath = FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row)
			
			' Only paths with more than one pipe offer a choice. Items are ordered by ascending
			' tag whatever the path's direction: first tag 12 and last tag 4 give "4|12".
			If fp.NumPipes > 1 Then
				If fp.PipeIndexFirst > 0 And fp.PipeIndexLast > 0 Then
					'pipe index is available
					
					If fp.PipeTagFirst < fp.PipeTagLast Then
						GRD_GradelinePipes.ComboList = PipeObj(fp.PipeIndexFirst).NumberAndName(False, 1, True) & TAB & PipeObj(fp.PipeIndexLast).NumberAndName(False, 1, True)
					Else
						GRD_GradelinePipes.ComboList = PipeObj(fp.PipeIndexLast).NumberAndName(False, 1, True) & TAB & PipeObj(fp.PipeIndexFirst).NumberAndName(False, 1, True)
					End If
					
				Else
					If fp.PipeTagFirst < fp.PipeTagLast Then
						GRD_GradelinePipes.ComboList = ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagFirst) & TAB & ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagLast)
					Else
						GRD_GradelinePipes.ComboList = ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagLast) & TAB & ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagFirst)
					End If
					
				End If
			End If
			
			fp = Nothing
			
			' The form is marked dirty as the editor opens, before any value has changed.
			DirtySet = True
			
			
		Catch ex As Exception
			
		End Try
	End Sub
	
	Public Sub ShowGraphTypes(ByRef GraphType As Integer)
		mFormUsageType = GraphType
		
		Dim strTempX As String
		Dim strTempY As String
		
		' The current unit text of the target tab is kept so that reloaded unit lists can reselect
		' it. A GraphType outside 0 to 9 leaves both strings Nothing.
		Select Case GraphType
			Case 0
				strTempX = cmb_PvSXUnits.Text
				strTempY = cmb_PvSYUnits.Text
				
			Case 1
				strTempX = cmb_SystemXUnits.Text
				strTempY = cmb_SystemYUnits.Text
				
			Case 2
				strTempX = cmb_TransientPipeXUnits.Text
				strTempY = cmb_TransientPipeYUnits.Text
				
			Case 3
				strTempX = cmb_TransientJunctionsXUnits.Text
				strTempY = cmb_TransientJunctionsYUnits.Text
				
			Case 4
				strTempX = cmb_ProfileXUnits.Text
				strTempY = cmb_ProfileYUnits.Text
				
			Case 5
				strTempX = cmb_GradelineXUnits.Text
				strTempY = cmb_GradelineYUnits.Text
				
			Case 6
				
				strTempX = cmb_SolutionsXUnits.Text
				strTempY = cmb_SolutionsYUnits.Text
				
			Case 7
				strTempX = cmb_XTSXUnits.Text
				strTempY = cmb_XTSYUnits.Text
				
				
			Case 8
				strTempX = cmb_SlurryXUnits.Text
				strTempY = cmb_SlurryYUnits.Text
				
			Case 9
				strTempX = cmb_XUnits_Forces.Text
				strTempY = cmb_YUnits_Forces.Text
				
		End Select
		
		
		Select Case mFormUsageType
			Case formusageEnum.formusagePumpSystemCurve
				
				' Each item is added only when it is missing, so repeated visits through tab
				' changes never duplicate entries.
				If Not cmb_PvSGenerationMethod.Items.Contains("Enhanced (Proportional Flow and Additive Head)") Then _
				cmb_PvSGenerationMethod.Items.Add("Enhanced (Proportional Flow and Additive Head)")
				If Not cmb_PvSGenerationMethod.Items.Contains("Traditional (Equal Flow Split Through Pumps)") Then _
				cmb_PvSGenerationMethod.Items.Add("Traditional (Equal Flow Split Through Pumps)")
				
				If Not cmb_PVSFlowType.Items.Contains("Volumetric") Then _
				cmb_PVSFlowType.Items.Add("Volumetric")
				If Not cmb_PVSFlowType.Items.Contains("Mass") Then _
				cmb_PVSFlowType.Items.Add("Mass")
				
				If Not cmb_PvSPressureType.Items.Contains("Head") Then _
				cmb_PvSPressureType.Items.Add("Head")
				If Not cmb_PvSPressureType.Items.Contains("Pressure") Then _
				cmb_PvSPressureType.Items.Add("Pressure")
				
				If Not cmb_PvSCurveType.Items.Contains("Single") Then _
				cmb_PvSCurveType.Items.Add("Single")
				
				LoadDataPoints(cmb_PvSDataPoints)
				
				' Composite curve types appear only when NumPumpsWithFlow, which SetupPumpData
				' counts, is above 1.
				If NumPumpsWithFlow > 1 Then
					If Not cmb_PvSCurveType.Items.Contains("Parallel (Composite)") Then _
					cmb_PvSCurveType.Items.Add("Parallel (Composite)")
					If Not cmb_PvSCurveType.Items.Contains("Series (Composite)") Then _
					cmb_PvSCurveType.Items.Add("Series (Composite)")
				End If
				
				' PVSInit makes these defaults apply only on the first display, so later visits
				' keep the user's picks. Index 1 selects the second item added to each combo:
				' Traditional, Mass and Pressure.
				If Not PVSInit Then
					Dim emptystring As String = ""
					If GetAppNumber(emptystring) = appNumbers.appNumberArrow Then
						cmb_PvSGenerationMethod.SelectedIndex = 1
						cmb_PVSFlowType.SelectedIndex = 1
						cmb_PvSPressureType.SelectedIndex = 1
						cmb_PvSCurveType.SelectedIndex = 0
					Else
						cmb_PvSGenerationMethod.SelectedIndex = 0
						cmb_PVSFlowType.SelectedIndex = 0
						cmb_PvSPressureType.SelectedIndex = 0
						cmb_PvSCurveType.SelectedIndex = 0
					End If
					
					PVSInit = True
				End If
				
				
			Case formusageEnum.formusageGraphSystemCurve
				
				If Not cmb_SystemFlowType.Items.Contains("Volumetric") Then _
				cmb_SystemFlowType.Items.Add("Volumetric")
				If Not cmb_SystemFlowType.Items.Contains("Mass") Then _
				cmb_SystemFlowType.Items.Add("Mass")
				
				If Not cmb_SystemPressureType.Items.Contains("Head") Then _
				cmb_SystemPressureType.Items.Add("Head")
				If Not cmb_SystemPressureType.Items.Contains("Pressure") Then _
				cmb_SystemPressureType.Items.Add("Pressure")
				
				If Not cmb_SystemSearchMethod.Items.Contains("Interpolation (recommended)") Then _
				cmb_SystemSearchMethod.Items.Add("Interpolation (recommended)")
				If Not cmb_SystemSearchMethod.Items.Contains("Incremental") Then _
				cmb_SystemSearchMethod.Items.Add("Incremental")
				
				LoadDataPoints(cmb_SystemDataPoints)
				
				' Unlike the pump-versus-system tab, these defaults are reapplied on every visit.
				' On the appNumberArrow branch the flow and pressure type combos are fixed to Mass
				' and Pressure, hidden, and replaced by labels.
				Dim emptystring As String = ""
				If GetAppNumber(emptystring) = appNumbers.appNumberArrow Then
					cmb_SystemFlowType.SelectedIndex = 1
					cmb_SystemPressureType.SelectedIndex = 1
					cmb_SystemSearchMethod.SelectedIndex = 0
					cmb_SystemFlowType.Visible = False
					lbl_SystemFlowType.Visible = True
					lbl_SystemFlowType.Text = "Mass Flow Rate Units:"
					cmb_SystemPressureType.Visible = False
					lbl_SystemPressureType.Visible = True
					lbl_SystemPressureType.Text = "Pressure Loss Units:"
					cmb_SystemXUnits.Dock = DockStyle.Fill
					cmb_SystemYUnits.Dock = DockStyle.Fill
				Else
					cmb_SystemFlowType.SelectedIndex = 0
					cmb_SystemPressureType.SelectedIndex = 0
					cmb_SystemSearchMethod.SelectedIndex = 0
				End If
				
				
			Case formusageEnum.formusageTransientWHPipeData
				Load_Time_Units(cmb_TransientPipeXUnits)
				' The time units are reloaded on each visit, and the previous unit is reselected
				' only when UnitsExist accepts it.
				If UnitsExist(strTempX) Then _
				Change_ComboBox_ListIndex(cmb_TransientPipeXUnits, strTempX, False, False, False)
				
				
			Case formusageEnum.formusageTransientWHJctData
				Load_Time_Units(cmb_TransientJunctionsXUnits)
				If UnitsExist(strTempX) Then _
				Change_ComboBox_ListIndex(cmb_TransientJunctionsXUnits, strTempX, False, False, False)
				
				
			Case formusageEnum.formusageGraphProfile
				SetupProfileGrid()
				' Profile units load once, while the combo is empty. The two parameter handlers
				' are then called directly so the Y and Y2 parameter combos get the same updates a
				' user selection would trigger.
				If cmb_ProfileXUnits.Items.Count = 0 Then
					Load_Length_Units(cmb_ProfileXUnits)
					If UnitsExist(strTempX) Then _
					Change_ComboBox_ListIndex(cmb_ProfileXUnits, strTempX, False, False, False)
					
					lbl_ProfileXUnits.Text = "Length Units:"
					cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParameters, Nothing)
					cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParametersY2, Nothing)
				End If
				
				
			Case formusageEnum.formusageGraphGradeline
				SetupGradelineGrid(False)
				' Gradeline unit lists load only when empty, but the saved X and Y units are
				' reselected on every visit.
				If cmb_GradelineXUnits.Items.Count = 0 Then _
				Load_Length_Units(cmb_GradelineXUnits)
				If cmb_GradelineYUnits.Items.Count = 0 Then _
				Load_Length_Units(cmb_GradelineYUnits)
				
				If UnitsExist(strTempX) Then _
				Change_ComboBox_ListIndex(cmb_GradelineXUnits, strTempX, False, False, False)
				If UnitsExist(strTempY) Then _
				Change_ComboBox_ListIndex(cmb_GradelineYUnits, strTempY, False, False, False)
				
				lbl_GradelineXUnits.Text = "Length Units"
				lbl_GradelineYUnits.Text = "Gradeline Units:"
				
			Case formusageEnum.formusageGraphSolutions
				cmb_SolutionsComponentsFilter.SelectedIndex = 0
				cmb_SolutionsParameter.SelectedIndex = 0
				
				
			Case formusageEnum.formusageTransientXTSData
				Load_Time_Units(cmb_XTSXUnits)
				If UnitsExist(strTempX) Then _
				Change_ComboBox_ListIndex(cmb_XTSXUnits, strTempX, False, False, False)
				
				
			Case formusageEnum.formusageGraphSlurrySystemCurve
				
				
				
			Case formusageEnum.formusageTransientWHForceData
				Load_Time_Units(cmb_XUnits_Forces)
				If UnitsExist(strTempX) Then _
				Change_ComboBox_ListIndex(cmb_XUnits_Forces, strTempX, False, False, False)
				lbl_ForcesXUnits.Text = "Time Units:"
				
				Load_Force_Units(cmb_YUnits_Forces)
				If UnitsExist(strTempY) Then _
				Change_ComboBox_ListIndex(cmb_YUnits_Forces, strTempY, False, False, False)
				
				Load_Force_Units(Me.cmb_YUnits_ForcesY2)
				' A "none" item with value -1 is put at the top of the Y2 force units, and
				' selecting value -1 leaves the second axis off on each visit.
				cmb_YUnits_ForcesY2.AFTList.Insert(0, New AFTListItem("none", -1))
				cmb_YUnits_ForcesY2.AFTListSetSelectedItem(-1, True)
				
				With GRD_ForcesGraphData
					' Row 0 is the header, so the first data cell is selected only when at least
					' one data row exists.
					If .Rows > 1 Then
                        .Select(1, 1)
					End If
				End With
				
		End Select
		
		' Setting the page after setup keeps the visible tab in step with mFormUsageType; when
		' called from the tab-change handler, this is already the selected page.
		tab_Specs.SelectedTabPageIndex = GraphType
		ValidateMe()
		
    End Sub
	
	''' <summary>
	''' Fills an empty "Data Points Per Curve" list with the counts a curve can be drawn with, up
	''' to the full 31 points the guidance recommends, which is selected. A list already filled
	''' keeps the user's choice.
	''' </summary>
	Private Sub LoadDataPoints(ByVal Combo As AFTComboBox)
		If Combo.Items.Count > 0 Then Exit Sub
		Combo.BindStart()
		' Each item's value equals its count, so selecting by value 31 picks the last item.
		For i As Integer = 2 To 31
			Combo.AFTListAdd(CStr(i), i)
		Next
		Combo.BindEnd()
		Combo.AFTListSetSelectedItem(31, True)
	End Sub
	
	Private Sub Show_TransientForceData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean)
	End Sub
	
	Private Sub Show_PFAData(ByRef ErrorFlag As Boolean)
	End Sub
	
	
	Private Sub Show_TransientPipeData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean)
	End Sub
	
	Public Function FindTextBeforeTabRemoveP(ByVal s As String) As Integer
		' Every "P" and "J" is stripped, and then the text before the first tab is parsed.
		' Example: "P12" + tab + "Main" gives 12.
		s = s.Replace("P", "").Replace("J", "")
		' In EXE_Mode a failed CInt is skipped and the function returns its default of 0;
		' otherwise the conversion error propagates.
		If EXE_Mode Then On Error Resume Next
		Dim i As Integer = InStr(s, vbTab)
		If i > 0 Then
			FindTextBeforeTabRemoveP = CInt(Trim(Mid(s, 1, i - 1)))
		Else
			FindTextBeforeTabRemoveP = CInt(Trim(s))
		End If
		
	End Function
	
	Private Sub Show_TransientJunctionData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean)
	End Sub
	
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tab_Specs.SelectedPageChanged
		'Allow user to specify new tab being selected
		' NO unloading occurs
		If Not FormGraphGuide Is Nothing Then FormGraphGuide.HideTooltips()
		
		lbl_Error.Visible = False
		
		ValidateMe()
		' The newly selected page index also becomes the form usage type inside ShowGraphTypes.
		ShowGraphTypes((tab_Specs.SelectedTabPageIndex))
		
		DirtySet = True
		
		' While the form is loading, the resize step is skipped.
		If LoadFlag = True Then Exit Sub
		
		ResizeMe()
		
	End Sub
	
	Private Function GetGraphColor(ByRef Index As Integer) As Integer
		Dim idx As Integer
		' Index 1 to 15 maps onto idx 0 to 14, and Index 0 wraps to 14. Example: Index 16 gives
		' (16 - 1 + 15) Mod 15 = 0, which returns 9. VB Mod keeps the sign, so Index -15 gives -1
		' and falls to Case Else.
		idx = (Index - 1 + 15) Mod 15
		
		Select Case idx
			Case 0
				GetGraphColor = 9
			Case 1
				GetGraphColor = 12
			Case 2
				GetGraphColor = 10
			Case 3
				GetGraphColor = 14
			Case 4
				GetGraphColor = 0
			Case 5
				GetGraphColor = 7
			Case 6
				GetGraphColor = 13
			Case 7
				GetGraphColor = 6
				
			Case 8
				GetGraphColor = 5
				
			Case 9
				GetGraphColor = 4
			Case 10
				GetGraphColor = 1
			Case 11
				GetGraphColor = 2
			Case 12
				GetGraphColor = 8
				
			Case 13
				GetGraphColor = 15
			Case 14
				GetGraphColor = 11
			Case 15
				GetGraphColor = 3
			Case Else
				GetGraphColor = 0
				
		End Select
		
	End Function
	
	Public Sub FormatForceSetGraphAlignment()
		Dim Index As Integer
		
		
		' All ten columns are set right-bottom first, and columns 2 and 1 then override that.
		' AutoSize runs after alignment so widths match the final formatting.
		For Index = 0 To 9
			SetGridColAlignment(GRD_ForcesGraphData, TextAlignEnum.RightBottom, Index, 1, TextAlignEnum.CenterTop)
		Next 
		SetGridColAlignment(GRD_ForcesGraphData, TextAlignEnum.LeftCenter, 2, 1, TextAlignEnum.CenterTop)
		SetGridColAlignment(GRD_ForcesGraphData, TextAlignEnum.LeftBottom, 1, 1, TextAlignEnum.CenterTop)
		
		For Index = 0 To 9
			GRD_ForcesGraphData.AutoSize(Index)
		Next
	End Sub
	
	Private Sub SetupPumpData()
		
		
		' PumpData is sized for every pump counted by NumberOfComponentTypes(17). Entries above
		' NumPumpsWithFlow keep a Nothing Number, which UpdatePumpListBox skips.
		ReDim PumpData(NumberOfComponentTypes(17))
		
		Dim tempJctIndex As Integer
		Dim i As Integer
		Dim tJct As CJctCommon
		Dim tagarray() As Integer
		ReDim tagarray(NumberOfComponentTypes(17))
		NumPumpsWithFlow = 0
		For i = 1 To NumberOfComponentTypes(17)
			tJct = JctPump(i)
			' A pump counts as flowing when JctClosedBy is empty. Its number goes into the 1-based
			' tagarray, which is then trimmed and sorted so PumpData(1..n) follows pump number
			' order.
			If Len(tJct.JctClosedBy) = 0 Then
				'pump is freely flowing
				NumPumpsWithFlow = NumPumpsWithFlow + 1
				tagarray(NumPumpsWithFlow) = tJct.Number
			End If
			tJct = Nothing
		Next 
		ReDim Preserve tagarray(NumPumpsWithFlow)
		Sort_Integer_Array(tagarray, NumPumpsWithFlow)
		
		For i = 1 To NumPumpsWithFlow
			' Junctions are looked up again by tag, because sorting broke the link to the JctPump
			' index order.
			tempJctIndex = JctIndexFromTag(tagarray(i))
			tJct = JctObj(tempJctIndex)
			PumpData(i).Number = ToSTR(tagarray(i))
			PumpData(i).JctName = tJct.Name
			tJct = Nothing
		Next 
		For i = 1 To NumPumpsWithFlow
			tempJctIndex = JctIndexFromTag(tagarray(i))
			PumpData(i).GroupSelected = JctObj(tempJctIndex).JPump.PipingGroup
		Next 
		
		' This must follow the loops above, because flows are found from each PumpData(i).Number.
		UpdatePumpFlowData()
	End Sub
	
	Private Sub UpdatePumpFlowData()
	
		Dim TempFlow As Single
		Dim tempJctIndex As Integer
		Dim units As String
		Dim i As Integer
		Dim JctPump As CJctPump
		Dim setValue As Single
		Dim TempArray(MaxJctIndex) As Double
		
		For i = 1 To NumPumpsWithFlow
			
			tempJctIndex = JctIndexFromTag(PumpData(i).Number)
			JctPump = JctObj(tempJctIndex).JPump
			
			' Flow units follow the pump graph's X unit combo when it has a selection, otherwise
			' entry 5 of the preferred units.
			If cmb_PvSXUnits.SelectedIndex >= 0 Then
				units = cmb_PvSXUnits.Text
			Else
				units = ParameterData.PreferredUnits(5)
			End If
			
			' TempArray is indexed by junction index, and only this pump's entry is read from it.
			GetJctOutputVars(TempArray, 29, units, tempJctIndex, True, -1, False, 3)
			TempFlow = TempArray(tempJctIndex)
			
			If EnableMisaVoFeatures Then
				PumpData(i).Flow = FormattedNumber(TempFlow, TempFlow, TempFlow, 4)
			Else
				PumpData(i).Flow = FormattedNumber(TempFlow, TempFlow, TempFlow, 6)
			End If
			PumpData(i).FlowUnits = units
			PumpData(i).ListString = PumpData(i).Number & "  " & PumpData(i).JctName & "  (" & PumpData(i).Flow & " " & PumpData(i).FlowUnits & ")"
			
			Dim isVarSpd As Boolean
			' A pump counts as variable speed only when it has a nonzero current configuration
			' whose runout flow units UnitsExist accepts.
			If JctPump.CurrentConfig = 0 Then
				isVarSpd = False
			Else
				isVarSpd = UnitsExist(JctPump.PumpConfig(CInt(JctPump.CurrentConfig)).RunoutFlowUnits)
			End If
			
			If isVarSpd = False Then
				' For a fixed pump the curve ends 20% past the current flow: 100 gives 120. The
				' formatted flow string is parsed back to a number first.
				PumpData(i).FlowEndOfCurve = CSng(CSingle(PumpData(i).Flow, False, False) * 1.2)
			Else
				' For a variable-speed pump, the runout flow is scaled by speed and impeller
				' ratio: 200 × 0.9 × 0.95 = 171.
				setValue = GetPumpSpeedLocal(tempJctIndex, True)
				PumpData(i).FlowEndOfCurve = JctPump.PumpConfig(CInt(JctPump.CurrentConfig)).RunoutFlow * setValue * JctPump.ImpellerRatio
				If JctPump.PumpConfig(CInt(JctPump.CurrentConfig)).RunoutFlowUnits <> units Then
					' The runout flow is in the curve's own units and is turned into the graph's mass
					' flow units: 2.16 lbm/hr gives 0.0006 lbm/sec. A volume flow goes through the
					' density in the pump's first pipe.
					If JctPump.PumpConfig(CInt(JctPump.CurrentConfig)).RunoutFlowType = FlowTypeEnum.TYPE_VOLFLOW Then
						PumpData(i).FlowEndOfCurve = PumpData(i).FlowEndOfCurve * Convert_To_CFS(JctPump.PumpConfig(CInt(JctPump.CurrentConfig)).RunoutFlowUnits) * DensityStaticInPipe(JctObj(tempJctIndex).PipeIndex(1), 2, -1.0E+20) * Convert_from_lbm_s(units)
					Else
						PumpData(i).FlowEndOfCurve = PumpData(i).FlowEndOfCurve * Convert_To_lbm_s(JctPump.PumpConfig(CInt(JctPump.CurrentConfig)).RunoutFlowUnits) * Convert_from_lbm_s(units)
					End If
				End If
			End If
			JctPump = Nothing
		Next 
		
	End Sub
	
	Private Sub UpdatePumpListBox()
		
		If PumpData Is Nothing Then Exit Sub
		
		Dim i As Integer
		Dim NewList As New System.Collections.Generic.SortedDictionary(Of Integer, String)
		
		' PumpData is used from index 1. The SortedDictionary keys the list by the numeric pump
		' number, so lists come out in number order.
		For i = 1 To PumpData.Length - 1
			If PumpData(i).Number Is Nothing Then
				Continue For
			End If
			NewList.Add(PumpData(i).Number, PumpData(i).ListString)
		Next
		
		Dim savedIndex As Integer = lst_PvSSinglePumps.SelectedIndex
		If lst_PvSSinglePumps.AFTList.Count = 0 Then
			lst_PvSSinglePumps.BindStart()
			lst_PvSSinglePumps.BindEnd()
		End If
		UpdateAFTListBox(lst_PvSSinglePumps, NewList)
		
        If chklst_PvSMultiplePumps.AFTList.Count = 0 Then
			chklst_PvSMultiplePumps.BindStart()
			chklst_PvSMultiplePumps.BindEnd()
		End If
        ' The flag mutes ItemCheck handling while the checked list is rebuilt, and the handler is
        ' then run once to apply the final state.
        suppressPvSMultiplePumpsCheck = True
		UpdateRENVEVIACheckedListBox(chklst_PvSMultiplePumps, NewList)
        suppressPvSMultiplePumpsCheck = False
        chklst_PvSMultiplePumps_ItemCheck(Nothing, Nothing)
		
		If EnableMisaVoFeatures Then
			' The pump tree allows several selections only for curve types after the first
			' ("Single").
			If cmb_PvSCurveType.SelectedIndex > 0 Then
				tvw_PVSMultiPump.SelectMultiple = True
			Else
				tvw_PVSMultiPump.SelectMultiple = False
			End If
			tvw_PVSMultiPump.AddPumps(NewList)
			tvw_PVSMultiPump.ResizeTree()
			
		End If
		
	End Sub
	
	Public Sub UpdateAFTListBox(ByVal lst As AFTListBox, ByVal newlist As System.Collections.Generic.SortedDictionary(Of Integer, String))
		
		
		Dim i As Integer
		' The selected value, not its position, is saved, so the same pump stays selected after
		' items are added or removed.
		Dim oldselected As Integer = lst.AFTListSelectedValue()
		
		Dim deletetaglist As New List(Of Integer)
		Dim TagList As New List(Of Integer)
		Dim index As Integer
		
		' Keys already listed get their text updated and new keys are appended, so existing items
		' keep their places.
		For Each key As Integer In newlist.Keys
			index = lst.AFTListGetIndex(key)
			If index > -1 Then
				lst.AFTListChangeNameText(index, (newlist(key)))
			Else
				lst.AFTListAdd(newlist(key), key)
			End If
		Next
		
		' Stale values are only collected here and deleted afterwards, so Items is not changed
		' while this loop reads it.
		For i = 0 To lst.Items.Count - 1
			If newlist.ContainsKey(lst.Items(i).value) Then
				Continue For
			End If
			deletetaglist.Add(lst.Items(i).value)
		Next 
		' The reused variable now holds item values, and each stale item is deleted by its value.
		For Each index In deletetaglist
			lst.AFTDeleteItem(index)
		Next
        lst.BindEnd()
        lst.AFTListSetSelectedItem(oldselected, True)
	End Sub
	
    
	
End Class
