' Holds the data objects that describe a graph request and its results inside the
' RENVEVIAGraphFunctions module. A request is one of two instruction types derived from
' RENVEVIAGraphInstruction, which carries only GraphType: a standard profile or transient request,
' or a pump-versus-system request. The pump-versus-system request keys its per-pump settings by
' pump tag and converts tags to junction indices through JctIndexFromTag before it reads or copies
' the global JctObj entries. RENVEVIAGraphData bundles titles, a list of RENVEVIASeries and an
' instruction. Several pump members change behaviour on the EnableMisaVoFeatures flag. Option
' Strict Off is what lets TimeRangeInfo accept its times as strings.
Option Strict Off
Option Explicit On

Partial Module RENVEVIAGraphFunctions

	''' <summary>
	''' Per-pump working values grouped in one object: the pump's index and junction object, its
	''' configuration and station info, unit conversion factors, speed, pressure-change and
	''' efficiency values with their Last copies, and flags for end of curve and for curve needs.
	''' Only fields are declared here.
	''' </summary>
	Private Class PvS_PumpWorkingData

		Friend PumpIndex As Integer
		Friend PumpObj As CJctCommon
		Friend PumpConfig As CPumpConfiguration
		Friend FactorFlow, FactorDp As Single
		Friend HToP As Single
		Friend FactorFlowToMDot As Single
		Friend FactorDPFromPSID As Single
		Friend FactorDPFromFeet As Single
		Friend Speed As Single
		Friend DP As Single
		Friend FlowSplitFactor As Single
		Friend PumpStationInfo As GlobalDeclarations.PumpStationClass
		Friend EndOfCurve As Single
		Friend PumpAtEndOfCurve As Boolean
		Friend ShowCorrection As Boolean
		Friend PumpRunningAtThisFlow As Boolean, RhoLocal As Single
		Friend DoesPumpNeedCurve As Boolean
		Friend FlowToUse As Single
		Friend Efficiency As Single
		Friend LastEff As Single
		Friend LastFlow As Single
		Friend DoesPumpNeedCatalogCurve As Boolean = False
		Friend DoesPumpNeedCorrectedCurve As Boolean = False
		Friend DPMod As Single
		Friend LastDP As Single

	End Class

	''' <summary>
	''' Plain holder of slurry values and one flag; with no initializers, every Single starts at 0
	''' and the flag at False.
	''' </summary>
	Friend Class SlurryInfo
		Friend SlurryVsm As Single
		Friend SlurryMdot As Single
		Friend SlurryV As Single
		Friend SlurryQ As Single
		Friend SlurryID As Single
		Friend SlurryRho As Single
		Friend SlurryPumpsExistAllHaveCurves As Boolean
		Friend SlurrySs As Single
		Friend SlurryCvd As Single
	End Class

	''' <summary>
	''' GraphType is the only shared member; ProfilePipeString reads it to decide whether to build
	''' any text.
	''' </summary>
	Friend Class RENVEVIAGraphInstruction
		Friend GraphType As GlobalDeclarations.GraphTypeEnum
	End Class

	Friend Class RENVEVIAGraphInstruction_Standard
		Inherits RENVEVIAGraphInstruction

		''' <summary>
		''' Keyed by pipe index, each list holding that pipe's station indices; NumPlots counts
		''' every entry across these lists.
		''' </summary>
		Friend PipeStationsByIndex As New Dictionary(Of Integer, List(Of Integer))
		Friend JctIndices As New List(Of Integer)
		''' <summary>
		''' Keyed by scenario number, each value giving that scenario's start and stop time steps.
		''' </summary>
		Friend TimeStepRangeByScenario As New Dictionary(Of Integer, TimeRangeInfo)
		Friend Parameters As New List(Of RENVEVIAGraphParameterInfo)
		Friend ForceSetInfo As RENVEVIAGraphForceInfo
		Friend ProfilePlotFlowPathByGroupName As New Dictionary(Of String, FlowPathSimple)
		Friend TransientXTSObjType As objtypesEnum
		''' <summary>
		''' Starts as None, so a request is not animated unless this is set.
		''' </summary>
		Friend AnimateMode As AnimationMode = AnimationMode.None
		Friend AnimationUnits As String

		''' <summary>
		''' This method is an approximation that is not guaranteed to cover all plotting scenarios. It is, however, adequate for identifying
		''' too many plots
		''' </summary>
		Public Function NumPlots() As Integer

			' Gives one plot per listed pipe station plus one per junction, e.g. pipes with 3 and
			' 2 stations plus 4 junctions give 9.
			NumPlots = 0
			For Each tag In PipeStationsByIndex.Keys
				NumPlots += PipeStationsByIndex(tag).Count
			Next
			NumPlots += JctIndices.Count
		End Function

		Friend Function ProfilePipeString() As String
			' Text is built only for Profile graphs and only when GetAppNumber returns neither of
			' the two excluded app numbers; all other cases return an empty string.
			If GraphType = GraphTypeEnum.Profile And Not GetAppNumber() = appNumbers.appNumberFathom And Not GetAppNumber() = appNumbers.appNumberArrow Then
				' In the profile branch the result always begins with a comma and space, so with
				' no groups it is just ", ", and one group holding pipes 4 and 7 gives ", Pipe 4,
				' 7".
				ProfilePipeString = ", "
				Dim GroupNum As Integer = 0
				For Each GroupName As String In ProfilePlotFlowPathByGroupName.Keys
					' Groups after the first are separated by another ", ".
					If GroupNum > 0 Then
						ProfilePipeString &= ", "
					End If
					Dim PipeNum As Integer = ProfilePlotFlowPathByGroupName(GroupName).PipeIndices.Count
					' Fewer than three pipes are listed one by one in flow-path order, with the
					' localized word for Pipe only before the first; a group with no pipes adds
					' nothing.
					If PipeNum < 3 Then
						Dim PipeCount As Integer = 0
						For Each Pindex In ProfilePlotFlowPathByGroupName(GroupName).PipeIndices
							ProfilePipeString &= If(PipeCount <> 0, ", " & PipeObj(Pindex).Number, LanguageObj.GetLangString(GlobalDeclarations.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & PipeObj(Pindex).Number)
							PipeCount += 1
						Next
					Else
						' sort
						Dim tmpPipeNo As New SortedList(Of Integer, Integer)
						For Each Pindex In ProfilePlotFlowPathByGroupName(GroupName).PipeIndices
							tmpPipeNo.Add(PipeObj(Pindex).Number, PipeObj(Pindex).Number)
						Next
						ProfilePipeString = ProfilePipeString & LanguageObj.GetLangString(GlobalDeclarations.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & tmpPipeNo.Keys(0) & " - " & tmpPipeNo.Keys(tmpPipeNo.Count - 1)
					End If
					GroupNum += 1
				Next
			Else
				Return ""
			End If

		End Function

		Friend Class TimeRangeInfo

			'Time in seconds...having it the other way generates errors that can mostly be avoided by reading the time straight from the record
			Friend StartTimeSecondsByTimeStep, StopTimeSecondsByTimeStep As New KeyValuePair(Of Integer, Single)(0, 0)

			Friend FileDataFrequency As Integer = 0

			''' <summary>
			''' Empty constructor
			''' </summary>
			Sub New()
			End Sub

			''' <summary>
			''' Constructor for TimeRangeInfo
			''' </summary>
			''' <param name="StartTimeStep">Start time step</param>
			''' <param name="StartTimeSeconds">Start time in seconds</param>
			''' <param name="StopTimeStep">Stop time step</param>
			''' <param name="StopTimeSeconds">Stop time in seconds</param>
			''' <param name="FileDataFrequencyIn">XTS file data frequency</param>
			Sub New(ByVal StartTimeStep As Integer, ByVal StartTimeSeconds As String, ByVal StopTimeStep As Integer, ByVal StopTimeSeconds As String, ByVal FileDataFrequencyIn As Integer)
				' With Option Strict Off the string times convert to Single implicitly, using the
				' current culture; a string that does not parse as a number throws
				' InvalidCastException here.
				StartTimeSecondsByTimeStep = New KeyValuePair(Of Integer, Single)(StartTimeStep, StartTimeSeconds)
				StopTimeSecondsByTimeStep = New KeyValuePair(Of Integer, Single)(StopTimeStep, StopTimeSeconds)
				FileDataFrequency = FileDataFrequencyIn
			End Sub

		End Class

		''' <summary>
		''' A flow path reduced to the pipe and junction indices it contains; ProfilePipeString
		''' reads only PipeIndices.
		''' </summary>
		Friend Class FlowPathSimple
			Friend PipeIndices As New List(Of Integer)
			Friend JctIndices As New List(Of Integer)
		End Class

		Friend Enum AnimationMode
			None
			Solver
			Output
		End Enum


	End Class

	''' <summary>
	''' A parameter to plot. A ParameterID or unit family of -1 and empty names and units are the
	''' starting values until the six-argument constructor or the caller sets them.
	''' </summary>
	Friend Class RENVEVIAGraphParameterInfo
		Friend ParameterName As String = ""
		Friend ParameterID As Integer = -1
		Friend XUnits As String = ""
		Friend XUnitFamily As Integer = -1

		Friend YUnits As String = ""
		Friend YUnitFamily As Integer = -1
		Friend FormatIndex As Integer
		Friend ShowDesignAlerts As Boolean = False
		''' <summary>
		''' Max and min display start on, while design alerts and steady state start off.
		''' </summary>
		Friend ShowMax As Boolean = True
		Friend ShowMin As Boolean = True
		Friend ShowSteadyState As Boolean = False
		''' <summary>
		''' Further parameters attached to this one; each entry is itself a full
		''' RENVEVIAGraphParameterInfo, with its own LinkedParameters.
		''' </summary>
		Friend LinkedParameters As New List(Of RENVEVIAGraphParameterInfo)

		Sub New()

		End Sub
		''' <summary>
		''' Constructor for a standard RENVEVIA Arrow variable to graph
		''' </summary>
		Sub New(ByVal ParameterNameIn As String, ByVal ParameterIDIn As Integer, ByVal XUnitsIn As String, ByVal XUnitFamilyIn As Integer, ByVal YUnitsIn As String, ByVal YUnitFamilyIn As Integer)
			ParameterName = ParameterNameIn
			ParameterID = ParameterIDIn
			XUnits = XUnitsIn
			XUnitFamily = XUnitFamilyIn
			YUnits = YUnitsIn
			YUnitFamily = YUnitFamilyIn
		End Sub

		''' <summary>
		''' Overwrites all four display flags together; names, units, FormatIndex and
		''' LinkedParameters are left as they are.
		''' </summary>
		Friend Sub UpdateParameterSettings(ByVal NewShowDesignAlerts As Boolean, ByVal NewShowMax As Boolean, ByVal NewShowMin As Boolean, ByVal NewShowSteadyState As Boolean)
			ShowDesignAlerts = NewShowDesignAlerts
			ShowMax = NewShowMax
			ShowMin = NewShowMin
			ShowSteadyState = NewShowSteadyState
		End Sub

	End Class

	''' <summary>
	''' The constructor sets only the three unit strings; ForceSetIDs starts empty, and momentum and
	''' friction are both included until the caller changes them.
	''' </summary>
	Friend Class RENVEVIAGraphForceInfo
		Friend ForceSetIDs As New List(Of Integer)
		Friend XUnits As String
		Friend YUnits As String
		Friend Y2Units As String
		Friend IncludeMomentum As Boolean = True
		Friend IncludeFriction As Boolean = True

		Sub New(ByVal XUnitsIn As String, ByVal YUnitsIn As String, ByVal Y2UnitsIn As String)
			XUnits = XUnitsIn
			YUnits = YUnitsIn
			Y2Units = Y2UnitsIn
		End Sub

	End Class


	''' <summary>
	''' Pump-versus-system request: per-pump curve choices keyed by pump tag, flow and pressure
	''' settings, control-valve handling per tag, and slurry inputs, plus helpers that look up pump
	''' data and make temporary junction copies.
	''' </summary>
	Friend Class RENVEVIAGraphInstruction_PumpvSystem
		Inherits RENVEVIAGraphInstruction

		Friend Enum PumpSystemCurveTypeEnum
			SinglePump
			Parallel
			Series
			InterstageBleed
		End Enum

		Friend Enum PumpSystemCurveGenerationEnum
			Enhanced
			Traditional
		End Enum

		Friend Enum PlotType
			CurveAsDefined
			CurveAt100
			CurveAtMin
			AOR
			POR
			Corrected
			Correction
		End Enum

		''' <summary>
		''' Which curves and overlays to draw for one pump; GetCurvesToPlotByLoop turns these flags
		''' into ordered groups.
		''' </summary>
		Friend Class PumpSystemCurveSeriesSet
			Friend ShowCurve As Boolean = True
			Friend Show100Curve As Boolean = False
			Friend ShowMinCurve As Boolean = False
			Friend ShowAOR As Boolean = False
			Friend ShowPOR As Boolean = False
			Friend ShowCatalog As Boolean
			Friend ShowCorrected As Boolean
			Friend ShowCorrection As Boolean
			''' <summary>
			''' Returns groups keyed 0, 1, 2... in the order they are added, and each group's first
			''' entry is its base curve, followed by the overlays drawn with it. For example, with
			''' EnableMisaVoFeatures set, Show100Curve and ShowCatalog on, ShowAOR on and pump speed
			''' 1, the result is {0: [CurveAt100, AOR], 1: [CurveAsDefined, AOR]}.
			''' </summary>
			Friend Function GetCurvesToPlotByLoop(PumpIndex As Integer) As Dictionary(Of Integer, List(Of PlotType))
				Dim SortedCurveList As New Dictionary(Of Integer, List(Of PlotType))
				If EnableMisaVoFeatures Then
					If Show100Curve Then
						SortedCurveList.Add(SortedCurveList.Count, New List(Of PlotType))
						SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.CurveAt100)
						If ShowAOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.AOR)
						If ShowPOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.POR)
					End If
					If ShowCatalog Then
						SortedCurveList.Add(SortedCurveList.Count, New List(Of PlotType))
						SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.CurveAsDefined)
						' AOR and POR overlays go on the catalog curve only when the pump's Speed
						' equals 1. JctObj is indexed directly with PumpIndex, so callers pass a
						' junction index, not a tag.
						If JctObj(PumpIndex).JPump.Speed = 1 Then
							If ShowAOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.AOR)
							If ShowPOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.POR)
						End If
						If ShowCorrected Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.Corrected)
						If ShowCorrection Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.Correction)
					End If
					If ShowMinCurve Then
						SortedCurveList.Add(SortedCurveList.Count, New List(Of PlotType))
						SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.CurveAtMin)
						If ShowAOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.AOR)
						If ShowPOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.POR)
					End If
				Else
					' Without EnableMisaVoFeatures, ShowCurve controls the defined curve instead
					' of ShowCatalog, AOR and POR follow it regardless of speed, and corrected and
					' correction curves are never added.
					If Show100Curve Then
						SortedCurveList.Add(SortedCurveList.Count, New List(Of PlotType))
						SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.CurveAt100)
						If ShowAOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.AOR)
						If ShowPOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.POR)
					End If
					If ShowCurve Then
						SortedCurveList.Add(SortedCurveList.Count, New List(Of PlotType))
						SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.CurveAsDefined)
						If ShowAOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.AOR)
						If ShowPOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.POR)
					End If
					If ShowMinCurve Then
						SortedCurveList.Add(SortedCurveList.Count, New List(Of PlotType))
						SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.CurveAtMin)
						If ShowAOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.AOR)
						If ShowPOR Then SortedCurveList(SortedCurveList.Count - 1).Add(RENVEVIAGraphInstruction_PumpvSystem.PlotType.POR)
					End If
				End If
				Return SortedCurveList
			End Function
		End Class

		Friend PumpSysCurveType As PumpSystemCurveTypeEnum
		''' <summary>
		''' Keyed by pump tag. It may also hold an entry under 99999999 until
		''' GetCompositeCurveSetAndDetach removes it, and loops over these keys see that entry too
		''' until then.
		''' </summary>
		Friend PumpCurveSetByTag As New Dictionary(Of Integer, PumpSystemCurveSeriesSet)
		Friend FlowType As FlowTypeEnum
		Friend FlowUnits As String

		Friend PressureType As PressureTypeEnum
		Friend PressureUnits As String
		''' <summary>
		''' Only the keys are read here, by CreateControlValveRestorationPoints; each key gets a
		''' copy whatever its Boolean value.
		''' </summary>
		Friend IgnoreControlValveByTag As New Dictionary(Of Integer, Boolean)
		Friend FlowRange As Tuple(Of Boolean, Single, Single)
		Friend CurveGenerationType As PumpSystemCurveGenerationEnum

		Friend ShowEfficiencyCurves As Boolean 'needed here to support optimization run
		Friend NumberOfPointsPerCurve As Integer
		Friend ShowIndividualPumpCurves As Boolean
		Friend ShowCompositeCurveCombinations As Boolean 'needed here to support optimization run
		Friend PumpData() As GraphDataForm.JctInfo
		Friend PumpStationInfo As List(Of PumpStationClass)

		Friend CurveExplanation As New System.Text.StringBuilder
		Friend AORPORProc As New Graph.AORPORProcessor

		Friend SlurryInfo As SlurryInfo
		Friend SlurryFlowPath As RENVEVIAGraphInstruction_Standard.FlowPathSimple
		Friend SlurryFlowParamName As String
		Friend SlurryPressureParamName As String
		Friend SlurryShowWaterCurve As Boolean
		Friend SlurryShowPumpCurve As Boolean

		Friend Function GetPumpData(PumpTag As Integer) As GraphDataForm.JctInfo
			' Linear search by pump Number; returns Nothing when no entry matches, and the first
			' match wins.
			GetPumpData = Nothing
			For Each jctdata In PumpData
				If jctdata.Number = PumpTag Then
					GetPumpData = jctdata
					Exit For
				End If
			Next
		End Function

		Friend Function GetPumpStationData(PumpTag As Integer) As PumpStationClass
			' Returns Nothing when station info is absent or EnableMisaVoFeatures is off.
			' Otherwise the tag becomes a junction index, which is matched against each station's
			' PumpJctIndex, and the first match is returned.
			If PumpStationInfo Is Nothing Then
				Return Nothing
			End If
			If EnableMisaVoFeatures Then
				Dim PumpIndex As Integer = JctIndexFromTag(PumpTag)
				For Each PSI In PumpStationInfo
					If PSI.PumpJctIndex = PumpIndex Then
						Return PSI
					End If
				Next
			End If
			Return Nothing
		End Function

		Friend Function GetFirstCurveSetPumpTag() As Integer
			' Returns the first key in the dictionary's enumeration order, or -1 when there are no
			' curve sets.
			For Each tag In Me.PumpCurveSetByTag.Keys
				Return tag
			Next
			Return -1
		End Function

		Friend Function CreateControlValveRestorationPoints() As Dictionary(Of Integer, CJctCommon)
			' Makes one temporary control-valve copy of each listed junction, keyed by tag, for
			' the caller to restore from later.
			CreateControlValveRestorationPoints = New Dictionary(Of Integer, CJctCommon)
			For Each PumpTag In Me.IgnoreControlValveByTag.Keys
				Dim Pindex As Integer = JctIndexFromTag(PumpTag)
				CreateControlValveRestorationPoints.Add(PumpTag, New CJctCommon)
				CreateControlValveRestorationPoints(PumpTag).InitializeJctType(objtypesEnum.control_valve)
				CreateControlValveRestorationPoints(PumpTag).ThisIsATempObj = True
				CreateControlValveRestorationPoints(PumpTag).CopyMeFrom(JctObj(Pindex), objtypesEnum.control_valve)
			Next
		End Function

		'used in graphing curve set tool
		Friend Function CreatePumpRestorationPoint(PumpIndex As Integer) As CJctCommon

			' Unlike the plural version, this takes a junction index directly rather than a pump
			' tag.
			CreatePumpRestorationPoint = New CJctCommon
			CreatePumpRestorationPoint.InitializeJctType(objtypesEnum.pump)
			CreatePumpRestorationPoint.ThisIsATempObj = True
			CreatePumpRestorationPoint.CopyMeFrom(JctObj(PumpIndex), objtypesEnum.control_valve)

		End Function

		Friend Function CreatePumpRestorationPoints() As Dictionary(Of Integer, CJctCommon)
			CreatePumpRestorationPoints = New Dictionary(Of Integer, CJctCommon)
			For Each PumpTag In Me.PumpCurveSetByTag.Keys
				Dim Pindex As Integer = JctIndexFromTag(PumpTag)
				' Tags that JctIndexFromTag maps to a negative index are skipped, so the result
				' can have fewer entries than PumpCurveSetByTag.
				If Pindex < 0 Then Continue For
				Dim NewPump As New CJctCommon
				NewPump.InitializeJctType(objtypesEnum.pump)
				NewPump.ThisIsATempObj = True
				NewPump.CopyMeFrom(JctObj(Pindex), objtypesEnum.control_valve)
				CreatePumpRestorationPoints.Add(PumpTag, NewPump)
			Next
		End Function

		Friend Function GetCompositeCurveSetAndDetach() As PumpSystemCurveSeriesSet
			' Returns the set stored under key 99999999 and removes it, so later loops over
			' PumpCurveSetByTag see only the other tags; returns Nothing and changes nothing when
			' that key is absent.
			If Not PumpCurveSetByTag.ContainsKey(99999999) Then Return Nothing
			GetCompositeCurveSetAndDetach = PumpCurveSetByTag(99999999)
			PumpCurveSetByTag.Remove(99999999)
		End Function

		Friend Function AreAnyIndividualPumpsShown(CheckCorrections As Boolean) As Boolean
			' With EnableMisaVoFeatures, any set showing a corrected curve (CheckCorrections) or a
			' catalog curve gives True. Without it, ShowIndividualPumpCurves decides, and
			' corrections are never reported. Falling through leaves the function's default of
			' False.
			If EnableMisaVoFeatures Then
				For Each PumpTag In Me.PumpCurveSetByTag.Keys
					If CheckCorrections Then
						If PumpCurveSetByTag(PumpTag).ShowCorrected Then
							Return True
						End If
					Else
						If PumpCurveSetByTag(PumpTag).ShowCatalog Then
							Return True
						End If
					End If
				Next
			Else
				If ShowIndividualPumpCurves Then
					If CheckCorrections Then
						Return False
					Else
						Return True
					End If
				End If
			End If
		End Function

		Friend Function AreAnyFullSpeedPumpsShown() As Boolean
			' Without EnableMisaVoFeatures full-speed curves are never reported; with it, any set
			' with Show100Curve gives True, and otherwise the default False is returned.
			If EnableMisaVoFeatures Then
				For Each PumpTag In Me.PumpCurveSetByTag.Keys
					If Me.PumpCurveSetByTag(PumpTag).Show100Curve Then
						Return True
					End If
				Next
			Else
				Return False
			End If
		End Function

		Friend Function AreAnyMinSpeedPumpsShown() As Boolean
			' Same pattern as AreAnyFullSpeedPumpsShown, checking ShowMinCurve instead.
			If EnableMisaVoFeatures Then
				For Each PumpTag In Me.PumpCurveSetByTag.Keys
					If Me.PumpCurveSetByTag(PumpTag).ShowMinCurve Then
						Return True
					End If
				Next
			Else
				Return False
			End If
		End Function

	End Class

	''' <summary>
	''' One plotted line: paired X and Y values with the parameter they show and the axis to draw
	''' on, which defaults to 1.
	''' </summary>
	Friend Class RENVEVIASeries
		Friend Name As String
		Friend XData, YData As List(Of Single)
		Friend ParameterInfo As RENVEVIAGraphParameterInfo
		Friend DisplayAxis As Integer
		Friend IsDesignAlertSeries As Boolean
		'This variable May be obsolete...if for some reason LoadS need to be plotted but not GradS
		Friend PlotSeries As Boolean = True
		Sub New()
			Name = ""
			XData = New List(Of Single)
			YData = New List(Of Single)
			ParameterInfo = New RENVEVIAGraphParameterInfo
			IsDesignAlertSeries = False
			DisplayAxis = 1
		End Sub

		''' <summary>
		''' The X and Y values are copied into new lists, so later changes to the caller's lists do
		''' not reach the series, while ParameterInfoIn is kept as the same object.
		''' </summary>
		Sub New(ByVal NameIn As String, ByVal XDataIn As List(Of Single), ByVal YDataIn As List(Of Single), ByVal ParameterInfoIn As RENVEVIAGraphParameterInfo, GraphTypeIn As GraphTypeEnum, Optional ByVal DisplayAxisIn As Integer = 1)
			Name = NameIn
			XData = New List(Of Single)
			XData.AddRange(XDataIn)
			YData = New List(Of Single)
			YData.AddRange(YDataIn)
			ParameterInfo = ParameterInfoIn
			IsDesignAlertSeries = False
			DisplayAxis = DisplayAxisIn
		End Sub

		Friend Function MaxOrMinXOrY(ByVal MaxMinFlag As MaxMinEnum, ByVal isX As Boolean, Optional ForceYTo0 As Boolean = True) As Single
			' Starts from the opposite extreme, so an empty list returns Single.MinValue for a
			' max, and for a min either Single.MaxValue or, under the forcing below, 0.
			MaxOrMinXOrY = If(MaxMinFlag = GlobalDeclarations.MaxMinEnum.MaxFlag, Single.MinValue, Single.MaxValue)
			For Each item In If(isX, XData, YData)
				If MaxMinFlag = GlobalDeclarations.MaxMinEnum.MaxFlag Then
					If item > MaxOrMinXOrY Then MaxOrMinXOrY = item
				Else
					If item < MaxOrMinXOrY Then MaxOrMinXOrY = item
				End If
			Next
			'if there are no negatives, then always force the Min to be 0
			If MaxMinFlag = GlobalDeclarations.MaxMinEnum.MinFlag And ForceYTo0 And MaxOrMinXOrY > 0 Then
				MaxOrMinXOrY = 0
			End If
		End Function
	End Class

	Partial Friend Class RENVEVIAGraphData

		''' <summary>
		''' Graph output: titles, series and the instruction that produced them, with a flag and
		''' count for skipped items. The constructor fills only the titles and lists, leaving
		''' JunctionLabelInfo and GraphInstruction as Nothing and FormatIndex at 0.
		''' </summary>
		Friend Title As String
		Friend XTitle As String
		Friend YTitles As List(Of String)
		Friend FormatIndex As Integer
		Friend Series As List(Of RENVEVIASeries)
		Friend JunctionLabelInfo As Hashtable
		Friend GraphInstruction As RENVEVIAGraphInstruction
		Friend AnySkipped As Boolean = False
		Friend MaxNumSkipped As Integer = 1

		Sub New()
			Title = ""
			XTitle = ""
			YTitles = New List(Of String)
			Series = New List(Of RENVEVIASeries)
		End Sub

	End Class


End Module
