' Builds chart series from transient output data for one scenario, for pipe stations, junctions or
' a chosen transient object type, and builds profile series at a single time step. Each builder
' reads the scenario's time window from the instruction and works out a point count. It then sets
' a unit multiplier and offset for the parameter and loops over the selected objects. For each
' object it pairs every converted Y sample with its time scaled into the X units and wraps the
' lists in a named RENVEVIASeries. The profile builder opens the transient output file when needed
' before collecting series.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors

Partial Module RENVEVIAGraphFunctions

	''' <summary>
	''' Returns one series per selected pipe station, walking PipeStationsByIndex pipe by pipe and
	''' station by station; the list is empty when no stations are selected.
	''' </summary>
	Public Function BuildAllTransientPipeSeriesForScenario(ByVal Instruction As RENVEVIAGraphInstruction_Standard, _
									  ByVal ParamInfo As RENVEVIAGraphParameterInfo, _
									  ByVal ScenarioIndex As Integer, _
									  ByVal YAxisNum As Integer, _
									  ByVal AddScenarioText As Boolean) As List(Of RENVEVIASeries)

		Dim AllSeries As New List(Of RENVEVIASeries)

		Dim ScenTimeRange As RENVEVIAGraphInstruction_Standard.TimeRangeInfo = _
		Instruction.TimeStepRangeByScenario(ScenarioIndex)
		Dim startTimeStep As Integer = ScenTimeRange.StartTimeSecondsByTimeStep.Key
		Dim stopTimeStep As Integer = ScenTimeRange.StopTimeSecondsByTimeStep.Key
		Dim startTimeSeconds As Single = ScenTimeRange.StartTimeSecondsByTimeStep.Value
		Dim stopTimeSeconds As Single = ScenTimeRange.StopTimeSecondsByTimeStep.Value
		Dim iFreq As Integer = ScenTimeRange.FileDataFrequency
		Dim find_iFreq As Boolean = False
		Dim max_iFreq As Integer = 1

		'Determine time multiplier to keep from output more than max number of points
		Dim NumPoints As Integer = NearLong((stopTimeStep - startTimeStep) / (iFreq) + 1)
		Dim NumPlots As Integer = Instruction.NumPlots()
		' Dividing by max_iFreq, which is still 1 here, makes the first test compare the total
		' across all plots with the limit. For example, 11 points times 4 plots is 44, so it stays
		' at 1 under any limit above 44; a total of 5000 against a limit of 2000 gives Int(2.5) +
		' 1 = 3.
		If ((NumPoints * NumPlots) / max_iFreq > GraphMaxTotalPoints) Then _
			max_iFreq = Int((NumPoints * NumPlots) / max_iFreq / GraphMaxTotalPoints) + 1
		If (max_iFreq < 1) Then max_iFreq = 1
		If (max_iFreq > 1) Then
			find_iFreq = True
		End If

		Dim Param_Offset As Single = 0
		Dim Param_Multiplier As Single = 1
		Dim XMultiplier As Single = Convert_From_seconds(ParamInfo.XUnits) 'XMult
		Dim UnitString As String = ParamInfo.YUnits
		' Updates the multiplier and offset by reference from the parameter id, so every sample
		' becomes Offset + Multiplier * raw value.
		GetTransientPipeParameterConversionFactorAndOffset(ParamInfo.ParameterID, Param_Multiplier, Param_Offset, UnitString)

		For Each pipeIndex As Integer In Instruction.PipeStationsByIndex.Keys
			Dim pipeNum As Integer = PipeObj(pipeIndex).Number

			For Each pipeStation As Integer In Instruction.PipeStationsByIndex(pipeIndex)

				Dim IsOutletPressureStation As Boolean = False
				' A negative station is replaced by the computed section number that the transient
				' file stores for this pipe, looked up through the pipe's tag. The flag is kept so
				' the series name can say Outlet.
				If pipeStation < 0 Then 'Outlet pressure station is returned as a negative number.. convert it to the actual output station now
					IsOutletPressureStation = True
					pipeStation = TransOutFile.PipeNumComputeSec(TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypePipe, pipeNum))
				End If

				' Both arrays hold NumPoints + 1 slots (0..NumPoints); the loop below reads only
				' slots 1..NumPoints.
				Dim Temp(NumPoints) As Single
				Dim tValueY(NumPoints) As Single
				Dim currPipeStationNum As Integer = pipeStation
				Dim XValue As Integer

				If XValue > NumPoints Then CommonFiles.WriteLog()

				Dim ListX As New List(Of Single)
				Dim ListY As New List(Of Single)

				For j As Integer = 1 To NumPoints

					Dim ConvValueOK As Boolean = True
					' Laminar-flow samples at or below the threshold from GetSpecialOutputFlags
					' are stored as NaN rather than converted, so they plot as gaps. The X value
					' is still added, so the X and Y lists stay the same length.
					If ParamInfo.ParameterID = TransientOutputPipeIntegerParameterIds.laminarFlowParam Then
						If Temp(j) > GetSpecialOutputFlags(0, True) Then
							ConvValueOK = True
						Else
							ConvValueOK = False
						End If
					ElseIf ParamInfo.ParameterID = TransientOutputPipeParameterIds.pInParam _
					Or ParamInfo.ParameterID = TransientOutputPipeParameterIds.pOutParam Then

						' When the Y units are not absolute, the pressure is changed from psia
						' using the ambient pressure looked up for this pipe index. The multiplier
						' and offset are still applied afterwards.
						If Not IsPressAbsolute(ParamInfo.YUnits) Then
							Dim PAmb As Single = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, pipeIndex, 1)
							Temp(j) = ConvertPressure(Temp(j), "psia", ParamInfo.YUnits, PAmb)
						End If
					Else
						ConvValueOK = True
					End If

					If ConvValueOK Then
						Dim convVal As Single = Param_Offset + Param_Multiplier * Temp(j)
						ListX.Add(tValueY(j) * XMultiplier)
						ListY.Add(convVal)
					Else
						ListX.Add(tValueY(j) * XMultiplier)
						ListY.Add(Single.NaN)
					End If

				Next

				'Create the RENVEVIASeries object
				Dim seriesName As String = ""
				If AddScenarioText Then seriesName &= ComponentData.ScenarioMgr.Scenario(ScenarioIndex).Name & " - "

				' The name reads like "Scenario - Param - P12 , Sta. 3". Station 0 gets an Inlet
				' suffix and converted outlet stations get an Outlet suffix, using the language
				' strings.
				seriesName &= ParamInfo.ParameterName & " - " & "P" & CStr(pipeNum) & " , Sta. " & CStr(currPipeStationNum)
				If (IsOutletPressureStation) Then
					seriesName &= " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet") & ")"
				ElseIf currPipeStationNum = 0 Then
					seriesName &= " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet") & ")"
				End If
				Dim newSeries As New RENVEVIASeries(seriesName, ListX, ListY, ParamInfo, _
					 Instruction.GraphType, YAxisNum)
				AllSeries.Add(newSeries)
			Next
		Next


		Return AllSeries

	End Function
	''' <summary>
	''' Returns one series per index in JctIndices, using the same point count and the multiplier
	''' and offset set up for junction parameters.
	''' </summary>
	Public Function BuildAllTransientJunctionSeriesForScenario(ByVal Instruction As RENVEVIAGraphInstruction_Standard, _
									  ByVal ParamInfo As RENVEVIAGraphParameterInfo, _
									  ByVal ScenarioIndex As Integer, _
									  ByVal YAxisNum As Integer, _
									  ByVal AddScenarioText As Boolean) As List(Of RENVEVIASeries)

		Dim AllSeries As New List(Of RENVEVIASeries)

		Dim ScenTimeRange As RENVEVIAGraphInstruction_Standard.TimeRangeInfo = _
		Instruction.TimeStepRangeByScenario(ScenarioIndex)
		Dim startTimeStep As Integer = ScenTimeRange.StartTimeSecondsByTimeStep.Key
		Dim stopTimeStep As Integer = ScenTimeRange.StopTimeSecondsByTimeStep.Key
		Dim startTimeSeconds As Single = ScenTimeRange.StartTimeSecondsByTimeStep.Value
		Dim stopTimeSeconds As Single = ScenTimeRange.StopTimeSecondsByTimeStep.Value
		Dim iFreq As Integer = ScenTimeRange.FileDataFrequency
		Dim find_iFreq As Boolean = False
		Dim max_iFreq As Integer = 1

		'Determine time multiplier to keep from output more than max number of points
		Dim NumPoints As Integer = NearLong((stopTimeStep - startTimeStep) / (iFreq) + 1)
		Dim NumPlots As Integer = Instruction.NumPlots()
		If ((NumPoints * NumPlots) / max_iFreq > GraphMaxTotalPoints) Then _
			max_iFreq = Int((NumPoints * NumPlots) / max_iFreq / GraphMaxTotalPoints) + 1
		If (max_iFreq < 1) Then max_iFreq = 1
		If (max_iFreq > 1) Then
			find_iFreq = True
		End If


		Dim Param_Offset As Single = 0
		Dim Param_Multiplier As Single = 1
		Dim XMultiplier As Single = Convert_From_seconds(ParamInfo.XUnits) 'XMult
		Dim UnitString As String = ParamInfo.YUnits
		GetTransientJunctionParameterConversionFactorAndOffset(ParamInfo.ParameterID, Param_Multiplier, Param_Offset, UnitString)


		For Each jctIndex As Integer In Instruction.JctIndices

			Dim JctNum As Integer = JctObj(jctIndex).Number

			Dim Temp(NumPoints) As Single
			Dim tValueY(NumPoints) As Single
			Dim XValue As Integer
			' The junction is located in the transient file by its user number, not its list
			' index.
			Dim jctTransientIndex As Integer = TransOutFile.GetObjIndexFromTag(TransObjTypeEnum.TransObjTypeJct, JctNum, 0)
			' Fills Temp and tValueY from the start time to the stop time, with no unit conversion
			' ("None"). The returned count lands in XValue, and a count larger than the array size
			' is only logged.
			TransOutFile.GetRangeValues(TransObjTypeEnum.TransObjTypeJct, jctTransientIndex, ParamInfo.ParameterID, XValue,
									   Temp, startTimeSeconds, stopTimeSeconds,
									   -1, -1, "None", True, True,
									   tValueY)
			If XValue > NumPoints Then CommonFiles.WriteLog()

			Dim ListX As New List(Of Single)
			Dim ListY As New List(Of Single)

			For j As Integer = 1 To NumPoints
				' Only the three pressure parameters change the raw value here; every other listed
				' id goes straight to the multiplier and offset.
				Select Case ParamInfo.ParameterID
					Case TransientOutputJunctionParameterIds.fluidViscosityParam, _
					  TransientOutputJunctionParameterIds.massFractionEnthalpyParam, _
					  TransientOutputJunctionParameterIds.massFractionSoluteParam, _
					  TransientOutputJunctionParameterIds.ArtificialViscosityParam, _
					  TransientOutputJunctionParameterIds.InterfaceEnergyExchangeParam, _
					  TransientOutputJunctionParameterIds.InterfaceMassExchangerParam, _
					  TransientOutputJunctionParameterIds.NetHeatLoadParam
						'Nothing more to do
					Case TransientOutputJunctionParameterIds.pBubbleParam, _
					  TransientOutputJunctionParameterIds.pXAvgParam, _
					  TransientOutputJunctionParameterIds.pPressureParam
						If Not IsPressAbsolute(ParamInfo.YUnits) Then
							' For gauge units, the ambient pressure comes from the junction's
							' elevation, not its index.
							Dim PAmb As Single = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, , , JctObj(jctIndex).JctElevation(2))
							Temp(j) = ConvertPressure(Temp(j), "psia", ParamInfo.YUnits, PAmb)
						End If
					Case TransientOutputJunctionParameterIds.bubbleVelParam
						'Nothing more to do
					Case TransientOutputJunctionParameterIds.liquidContentParam
						'Nothing more to do
					Case TransientOutputJunctionParameterIds.liquidVelParam
						'Nothing more to do
					Case TransientOutputJunctionParameterIds.vaporVelParam
						'Nothing more to do
					Case TransientOutputJunctionParameterIds.ReportedVelParam
						'Nothing more to do
					Case TransientOutputJunctionParameterIds.MicroVelParam
						'Nothing more to do
				End Select

				Dim convVal As Single = Param_Offset + Param_Multiplier * Temp(j)
				ListX.Add(tValueY(j) * XMultiplier)
				ListY.Add(convVal)
			Next

			'Create the RENVEVIASeries object
			Dim seriesName As String = ""
			If AddScenarioText Then seriesName &= ComponentData.ScenarioMgr.Scenario(ScenarioIndex).Name & " - "
			seriesName &= ParamInfo.ParameterName & " - " & JctObj(jctIndex).NumberAndName
			Dim newSeries As New RENVEVIASeries(seriesName, ListX, ListY, ParamInfo, _
				 Instruction.GraphType, YAxisNum)
			AllSeries.Add(newSeries)
		Next

		Return AllSeries

	End Function
	''' <summary>
	''' Handles any one transient object type chosen by TransientXTSObjType. The code resolves the
	''' type's output-parameter table entry, which decides the unit handling and whether objects
	''' come from the pipe keys or the junction indices.
	''' </summary>
	Public Function BuildAllTransientXTSSeriesForScenario(ByVal Instruction As RENVEVIAGraphInstruction_Standard, _
									  ByVal ParamInfo As RENVEVIAGraphParameterInfo, _
									  ByVal ScenarioIndex As Integer, _
									  ByVal YAxisNum As Integer, _
									  ByVal AddScenarioText As Boolean) As List(Of RENVEVIASeries)

		Dim AllSeries As New List(Of RENVEVIASeries)

		Dim ScenTimeRange As RENVEVIAGraphInstruction_Standard.TimeRangeInfo = _
		Instruction.TimeStepRangeByScenario(ScenarioIndex)
		Dim startTimeStep As Integer = ScenTimeRange.StartTimeSecondsByTimeStep.Key
		Dim stopTimeStep As Integer = ScenTimeRange.StopTimeSecondsByTimeStep.Key
		Dim startTimeSeconds As Single = ScenTimeRange.StartTimeSecondsByTimeStep.Value
		Dim stopTimeSeconds As Single = ScenTimeRange.StopTimeSecondsByTimeStep.Value
		Dim iFreq As Integer = ScenTimeRange.FileDataFrequency
		Dim find_iFreq As Boolean = False
		Dim max_iFreq As Integer = 1

		Dim NumPoints As Integer = NearLong((stopTimeStep - startTimeStep) / (iFreq) + 1)
		If (max_iFreq < 1) Then max_iFreq = 1
		If (max_iFreq > 1) Then
			find_iFreq = True
		End If

		Dim ObjType As TransObjTypeEnum
		Dim OutputParam As COutputParam
		Dim IsPipeParam As Boolean = False

		' Pipes are the only type that sets IsPipeParam. All other types iterate JctIndices and
		' read numbers and names from JctObj.
		Select Case Instruction.TransientXTSObjType
			Case objtypesEnum.objtypePipeTransient
				ObjType = TransObjTypeEnum.TransObjTypePipe
				OutputParam = PipeTransOutputParams(ParamInfo.ParameterID)
				IsPipeParam = True
			Case objtypesEnum.objtypeJctTransient
				ObjType = TransObjTypeEnum.TransObjTypeJct
				OutputParam = JctTransOutputParams(ParamInfo.ParameterID)
			Case objtypesEnum.objtypePumpTransient
				ObjType = TransObjTypeEnum.TransObjTypePump
				OutputParam = PumpTransSumOutputParams(ParamInfo.ParameterID)
			Case objtypesEnum.objtypeValveTransient
				ObjType = TransObjTypeEnum.TransObjTypeValve
				OutputParam = ValveTransSumOutputParams(ParamInfo.ParameterID)
			Case objtypesEnum.objtypeHexTransient
				ObjType = TransObjTypeEnum.TransObjTypeHex
				OutputParam = HexTransSumOutputParams(ParamInfo.ParameterID)
			Case objtypesEnum.objtypeTankTransient
				ObjType = TransObjTypeEnum.TransObjTypeTank
				OutputParam = TankTransSumOutputParams(ParamInfo.ParameterID)
		End Select

		Dim Param_Offset As Single = 0
		Dim Param_Multiplier As Single = 1
		Dim XMultiplier As Single = Convert_From_seconds(ParamInfo.XUnits) 'XMult
		Dim YUnitString As String = ParamInfo.YUnits

		Select Case OutputParam.UnitType
			' A negative unit type with UsesUnits set ends the call with an empty list; without
			' UsesUnits, values are plotted raw.
			Case Is < 0
				If OutputParam.UsesUnits Then
					Return AllSeries
				Else
					Param_Multiplier = 1
					Param_Offset = 0
				End If
			' Unit type 6 gets pressure conversion. For absolute units, the factor is psia
			' converted to the Y units, taken from the value of 1 psia. For gauge units the factor
			' stays 1, because the file read below converts the values itself.
			Case 6
				If IsPressAbsolute(ParamInfo.YUnits) Then
					Param_Multiplier = ConvertPressure(1, "psia", ParamInfo.YUnits, -1)
				Else
					Param_Multiplier = 1
				End If
			Case 7
				GetTemperatureConversionConstants(ParamInfo.YUnits, Param_Multiplier, Param_Offset)
			Case Else
				' Any other unit type scales from its family's base unit to the requested Y units,
				' with no offset.
				Param_Multiplier = GetConversionFactor(OutputParam.UnitType, UnitFamily(OutputParam.UnitType).BaseUnit, ParamInfo.YUnits)
				Param_Offset = 0
		End Select

		For Each objIndex As Integer In If(IsPipeParam, Instruction.PipeStationsByIndex.Keys, Instruction.JctIndices)
			Dim ObjectNumOrStation As Integer = If(IsPipeParam, PipeObj(objIndex).Number, JctObj(objIndex).Number)
			Dim objTransientIndex As Integer = TransOutFile.GetObjIndexFromTag(ObjType, ObjectNumOrStation, 0)
			Dim tValueY(NumPoints) As Single
			Dim Temp(NumPoints) As Single
			Dim NumValues As Integer

			' This branch asks GetRangeValues to return values already in the requested gauge
			' units (the False flag). The other branch reads raw values with "None" units, which
			' the multiplier then converts.
			If (OutputParam.UnitType = 6) AndAlso Not IsPressAbsolute(ParamInfo.YUnits) Then
				TransOutFile.GetRangeValues(ObjType, objTransientIndex, ParamInfo.ParameterID, NumValues,
										   Temp, startTimeSeconds, stopTimeSeconds,
										   -1, -1, ParamInfo.YUnits, False, True,
										   tValueY)
			Else
				TransOutFile.GetRangeValues(ObjType, objTransientIndex, ParamInfo.ParameterID, NumValues,
										   Temp, startTimeSeconds, stopTimeSeconds,
										   -1, -1, "None", True, True,
										   tValueY)
			End If

			If NumValues > NumPoints Then CommonFiles.WriteLog()

			Dim ListX As New List(Of Single)
			Dim ListY As New List(Of Single)

			For j As Integer = 1 To NumPoints
				Dim convVal As Single
				' Samples at or below the special-output threshold become NaN for every parameter
				' of this type.
				If Temp(j) > GetSpecialOutputFlags(0, True) Then
					convVal = Param_Offset + Param_Multiplier * Temp(j)
				Else
					convVal = Single.NaN
				End If
				ListX.Add(tValueY(j) * XMultiplier)
				ListY.Add(convVal)
			Next

			'Create the RENVEVIASeries object
			Dim seriesName As String = ""
			If AddScenarioText Then seriesName &= ComponentData.ScenarioMgr.Scenario(ScenarioIndex).Name & " - "
			seriesName &= ParamInfo.ParameterName
			' For a junction, the name is appended in parentheses only when GetJctTypeFromName
			' returns NO_TYPE for it. For a pipe, the name is appended only when it differs from
			' "Pipe".
			seriesName &= If(Not IsPipeParam, " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Junction") & " " & ObjectNumOrStation & If(GetJctTypeFromName(JctObj(objIndex).Name) = JunctionTypeEnum.NO_TYPE, " " & AddParen(JctObj(objIndex).Name), ""),
							 " - " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe") & " " & ObjectNumOrStation & If(PipeObj(objIndex).Name <> "Pipe", " " & AddParen(PipeObj(objIndex).Name), ""))
			Dim newSeries As New RENVEVIASeries(seriesName, ListX, ListY, ParamInfo, _
				 Instruction.GraphType, YAxisNum)
			AllSeries.Add(newSeries)
		Next


		Return AllSeries

	End Function

	''' <summary>
	''' Returns the profile series for one time step, covering the main parameter and each linked
	''' parameter across every flow-path group.
	''' </summary>
	Friend Function BuildProfileSeriesForScenarioAtTimeStep(ByVal RENVEVIAGraph As RENVEVIAAnimatedGraphData, ByVal ScenarioIndex As Integer, ByVal TimeStep As Integer, OpenFile As Boolean) As List(Of RENVEVIASeries)

		'Get the file open
		If OpenFile OrElse Not (TransOutFile.FileIsOpen) Then
			CloseMSOutputFiles()
			TransOutFile.OpenFile(False, ScenarioIndex, False)
		End If


		Dim Instruction As RENVEVIAGraphInstruction_Standard = RENVEVIAGraph.GraphInstruction
		Dim ParamInfo As RENVEVIAGraphParameterInfo = RENVEVIAGraph.ParameterInfo

		' This only makes sure an entry exists for the time step. The list built here is returned
		' to the caller and is not stored in SeriesByTimestep.
		If Not RENVEVIAGraph.SeriesByTimestep.ContainsKey(TimeStep) Then
			RENVEVIAGraph.SeriesByTimestep.Add(TimeStep, New List(Of RENVEVIASeries))
		Else
			'don't clear the list here.. clear it if values change in the actual scenario list
		End If

		Dim seriesList As New List(Of RENVEVIASeries)

		'Get the main parameter series first
		For Each tAirBranchKey As String In Instruction.ProfilePlotFlowPathByGroupName.Keys
			' The main parameter always uses Y axis 1. Scenario names are added to series names
			' only when the instruction spans more than one scenario.
			seriesList.AddRange(BuildAllProfileSeriesForScenario(Instruction, ParamInfo, ScenarioIndex, 1, (Instruction.TimeStepRangeByScenario.Keys.Count > 1), tAirBranchKey, TimeStep))
		Next

		'Get linked parameters through the RENVEVIAGraphParameterInfo
		For Each ChildParamInfo As RENVEVIAGraphParameterInfo In ParamInfo.LinkedParameters

			For Each tAirBranchKey As String In Instruction.ProfilePlotFlowPathByGroupName.Keys
				'determine the yaxis index
				Dim yAxisInd As Integer
				' Linked parameters share axis 1 when CombineAxes allows it and otherwise go on
				' axis 2.
				If CombineAxes(Instruction, ParamInfo) Then
					yAxisInd = 1
				Else
					yAxisInd = 2
				End If

				seriesList.AddRange(BuildAllProfileSeriesForScenario(Instruction, ChildParamInfo, ScenarioIndex, yAxisInd, (Instruction.TimeStepRangeByScenario.Keys.Count > 1), tAirBranchKey, TimeStep))
			Next

		Next

		' The file is closed only when OpenFile was requested. A file opened here because none was
		' open stays open for later calls.
		If OpenFile Then
			TransOutFile.CloseFile(False)
		End If

		Return seriesList

	End Function


End Module
