' Builds a composite system curve for a group of selected pumps. It runs the hydraulic solver at a
' sweep of fixed flows and charts the head rise the pumps must supply at each flow. The function
' snapshots each selected pump and each listed control valve, then turns the pumps into fixed-flow
' junctions. It steps the flow between the form's start and end values, sums (series) or averages
' (parallel) the pump head rises from each solve, and adds every point to a DevExpress chart
' series. Both the normal exit and the error exit copy the snapshots back and solve again, so the
' model's results match its own settings afterwards. Each step is also described in text appended
' to CurveExplanationString, and progress is shown on the graph's cancel form.
#Region " Option Statements "
Option Strict On
Option Explicit On
#End Region

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

	'= * GLOBAL VARIABLES   *
	'= ***********************************************************************

	'System Curves

	'=========================================================================
	'  COMPOSITE PUMP SYSTEM CURVE VARIABLES
	'
	'=========================================================================


	'=========================================================================
	'  COMPOSITE PUMP SYSTEM CURVE CODE
	'=========================================================================

	Public Function DrawMultiplePumpSystemCurveOnlySystem(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean) As System.Collections.Generic.List(Of DevExpress.XtraCharts.Series)

		Dim JctIndex As Integer
		Dim PointIndex As Integer
		Dim XUnit, YUnit As Integer
		Dim ReportUnits As String
		Dim HeadUnits As String
		Dim PointOnCurveTotalFlow() As Single
		' Dt and Dp only carry numbers into the explanation text: first the operating point of
		' each pump, later the flow and head of each graphed point.
		Dim Dt, Dp As Double
		Dim Dw As Single
		Dim PointOnCurveAvgPumpFlow() As Single
		Dim PointOnCurveAvgPumpHead() As Single
		Dim PointOnCurveAvgPumpDP() As Single
		Dim PtOnCurvePumpSpeed() As Single
		Dim SystemGrade As Single
		' FlowStep holds the per-pump start flow, SystemGrade the per-pump end flow, and Dw the
		' flow between two successive points.
		Dim FlowStep As Single
		Dim DataPointIndex As Integer
		Dim ThisPointFlow As Single
		Dim TypeOfRelationship As Integer
		Dim GraphedPointX As Single
		Dim GraphedPointY As Single
		Dim CorrectedPointY As Single
		Dim AvgPumpCorrection, AvgPumpCorrectionFlow As Single
		Dim SystemCurveTotalPumpsSystemHead As Single
		Dim PointOnCurveHeadLoss() As Single
		Dim PumpStationPercentOfTotalFlow() As Single
		Dim MaxPumpStationCurveFlow As Single
		' BurnedIt becomes True only in the parallel branch, when a pump has a positive
		' CompressorBaseDensity; it gates the CompressorDP recompute inside the point loop.
		Dim BurnedIt As Boolean
		Dim PumpCurveDefined As Boolean
		Dim ValveControlled As Boolean
		'=========================================================================
		Dim LegString As String
		Dim FirstTimeThrough As Boolean
		Dim PumpStationIndex As Integer
		Dim PumpIndex As Integer
		Dim PumpListIndex As Integer
		'=========================================================================
		Dim kij As Integer
		Dim LoadSystemIteration As Integer
		Dim LoadSystemDataPoints As Integer
		Dim BypassState() As Boolean
		Dim UseFixedPumpAreas As Boolean
		Dim PointOnCurveAllPumpsFlow() As Single
		Dim PumpAreasData() As Single
		Dim JctOutputValue() As Double
		Dim TempSingle As Single
		Dim GradeSystemCurve() As Single
		Dim FactorSystemCurve() As Single
		Dim PumpStationIndexArray() As Integer
		Dim ShowCorrectionArray() As Boolean
		Dim PumpChartIndex() As Integer
		' Five solver constants per junction, indexed by model junction index, saved before the
		' fixed-flow runs and copied back only in the CompressorDP recompute.
		Dim JctConstantPumpStationSpecified(,) As Single
		Dim TempPumpObj() As CJctCommon
		Dim PumpConfigObj() As CPumpConfiguration
		Dim JctObjValve() As CJctCommon
		Dim NumberOfLastPoint As Integer
		Dim errMsg As String
		Dim RunTitle As String
		Dim SeriesList As New System.Collections.Generic.List(Of DevExpress.XtraCharts.Series)

		' JctOutputValue receives one output value per model junction, so each pump's value is
		' read with its junction index from PumpChartIndex.
		ReDim JctOutputValue(MaxJctIndex)
		ReDim JctConstantPumpStationSpecified(MaxJctIndex, 4)
		'num pumps on current page
		NumberOfLastPoint = PumpCalcList.Count
		'TempPumpObj holds temporary copies of the selected pumps so that the
		'     model pumps can be restored when the curve is done.
		ReDim TempPumpObj(NumberOfLastPoint)
		' Every per-pump array is sized N+1 and used from index 1 to N, following PumpCalcList
		' order; element 0 is never filled.
		ReDim PumpConfigObj(NumberOfLastPoint)
		ReDim PointOnCurveAvgPumpFlow(NumberOfLastPoint)
		ReDim PointOnCurveAllPumpsFlow(NumberOfLastPoint)
		ReDim PumpChartIndex(NumberOfLastPoint)
		ReDim GradeSystemCurve(NumberOfLastPoint)
		ReDim PointOnCurveTotalFlow(NumberOfLastPoint)
		ReDim PointOnCurveAvgPumpDP(NumberOfLastPoint)
		ReDim PointOnCurveAvgPumpHead(NumberOfLastPoint)
		ReDim PtOnCurvePumpSpeed(NumberOfLastPoint)
		ReDim PointOnCurveHeadLoss(NumberOfLastPoint)
		ReDim PumpStationPercentOfTotalFlow(NumberOfLastPoint)
		ReDim PumpStationIndexArray(NumberOfLastPoint)
		ReDim PumpAreasData(NumberOfLastPoint)
		ReDim BypassState(NumberOfLastPoint)
		ReDim ShowCorrectionArray(NumberOfLastPoint)
		ReDim FactorSystemCurve(NumberOfLastPoint)
		'=========================================================================
		'   * START OF MAIN ROUTINE *
		'   Initialize settings
		'=========================================================================
		FirstTimeThrough = True
		LegString = ""
		If cmb_PvSGenerationMethod.SelectedIndex = 1 Then
			UseFixedPumpAreas = True 'Not currently used, but could be changed with the correct GUI elements
			ValveControlled = False
		Else
			UseFixedPumpAreas = False 'Not currently used, but could be changed with the correct GUI elements
			ValveControlled = True
		End If
		'=========================================================================
		If FirstTimeThrough Then
			' FirstTimeThrough is set only once, to True, so every explanation block in this
			' function runs and the text grows on each call.
			LegString = "Number of Pumps in Composite Curve = " & NumberOfLastPoint
			CurveExplanationString = CurveExplanationString & vbCr & LegString
			LegString = ""
		End If

		' With no valves listed, JctObjValve stays Nothing; every later loop over it runs zero
		' times, so it is never read.
		If chklst_PvSControlValves.AFTList.Count > 0 Then
			ReDim JctObjValve(chklst_PvSControlValves.AFTList.Count)
		End If

		' Curve type index 1 means parallel (TypeOfRelationship 1) and any other index means
		' series (0). This value decides how the flow range is split, which pumps get a fixed
		' flow, and whether the head rises are averaged.
		If cmb_PvSCurveType.SelectedIndex = 1 Then
			TypeOfRelationship = 1
			If FirstTimeThrough Then
				LegString = "Parallel"
			End If
		Else
			TypeOfRelationship = 0
			If FirstTimeThrough Then
				LegString = "Series"
			End If
		End If
		If FirstTimeThrough Then
			LegString = "Pump Relationship: " & LegString
			CurveExplanationString = CurveExplanationString & vbCr & LegString
			LegString = ""
		End If
		'=========================================================================
		ShowOriginalCurves = True
		ShowCorrectedCurves = False
		'=========================================================================

		If EnableMisaVoFeatures Then
			' A single pump, or the composite item, asking for corrected display switches the
			' whole run to corrected curves, so the two flags are always opposite.
			For Each pumpclass As GraphMultiPump In PumpCalcList
				If pumpclass.showCorrected Then
					ShowOriginalCurves = False
					ShowCorrectedCurves = True
				End If
			Next
			If CompositeItem.showCorrected Then
				ShowOriginalCurves = False
				ShowCorrectedCurves = True
			End If
		End If

		'=========================================================================
		' creates temporary array with just selected pumps
		'=========================================================================
		PumpListIndex = 0
		For Each pumpclass As GraphMultiPump In PumpCalcList
			PumpListIndex += 1
			' PumpChartIndex maps list position to model junction index; from here on each
			' per-pump array is addressed by list position.
			PumpChartIndex(PumpListIndex) = WORKMOD.JctIndexFromTag(pumpclass.Tag)
			'Current pump station index, the flag that says whether the specific pump is shown corrected is within the pump class
			If EnableMisaVoFeatures And ShowCorrectedCurves Then
				PumpStationIndexArray(PumpListIndex) = GetPumpStationIndex(PumpChartIndex(PumpListIndex))
				ShowCorrectionArray(PumpListIndex) = pumpclass.showCorrection
			End If
			' PumpData is read by list position, so its order must match PumpCalcList; the
			' end-of-curve flow later sets how many points the corrected curves need.
			PumpAreasData(PumpListIndex) = PumpData(PumpListIndex).FlowEndOfCurve
			BypassState(PumpListIndex) = False
			If FirstTimeThrough Then
				If Len(LegString) = 0 Then
					LegString = "Pumps included in curve:"
					CurveExplanationString = CurveExplanationString & vbCr & LegString
				End If
				LegString = vbTab & JctObj(PumpChartIndex(PumpListIndex)).NumberAndName(True, 1, True)
				CurveExplanationString = CurveExplanationString & vbCr & LegString
			End If
		Next pumpclass
		If FirstTimeThrough Then
			LegString = ""
		End If
		'  END OF CREATES ARRAY OF PUMPS SELECTED
		'=========================================================================
		PumpCurveDefined = PumpCurveExists()
		'=========================================================================
		' Set up an array of pump objects
		'=========================================================================
		For PumpIndex = 1 To NumberOfLastPoint
			' Each temporary object gets a full copy of its model pump, and the end of the
			' function copies it back the same way; this snapshot is the only record of the pump's
			' settings before they are altered below.
			TempPumpObj(PumpIndex) = New CJctCommon
			TempPumpObj(PumpIndex).InitializeJctType(17)
			With TempPumpObj(PumpIndex)
				.ThisIsATempObj = True
				.CopyMeFrom(JctObj(PumpChartIndex(PumpIndex)), 5)
				PumpConfigObj(PumpIndex) = New CPumpConfiguration
				' Keeps a reference to the copied pump's current configuration; it is released
				' together with the snapshot on both exits.
				PumpConfigObj(PumpIndex) = .JPump.PumpConfig(.JPump.CurrentConfig)
			End With
		Next PumpIndex
		'Do it for the valves too
		For PumpIndex = 1 To chklst_PvSControlValves.AFTList.Count
			With chklst_PvSControlValves
				JctIndex = WORKMOD.JctIndexFromTag(chklst_PvSControlValves.AFTList(PumpIndex - 1).Value)
				JctObjValve(PumpIndex) = New CJctCommon
				JctObjValve(PumpIndex).InitializeJctType(9)
				JctObjValve(PumpIndex).ThisIsATempObj = True
				JctObjValve(PumpIndex).CopyMeFrom(JctObj(JctIndex), 5)
			End With
		Next PumpIndex
		' From here on the pumps and valves are changed, so any error is shown and the error exit
		' puts them back from the snapshots.
		On Error GoTo L10
		ReportUnits = cmb_PvSXUnits.Text
		HeadUnits = cmb_PvSYUnits.Text
		XUnit = 1
		YUnit = 1
		' The entered point count minus one gives the number of flow intervals. For example, "5"
		' gives DataPointIndex 4, which means 4 intervals and 5 plotted points.
		DataPointIndex = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1
		LoadSystemDataPoints = DataPointIndex
		For PumpIndex = 1 To NumberOfLastPoint
			' Density at the pump's first connected pipe. GradeSystemCurve multiplies it by the
			' model gravity and the fixed constant, and both values act as per-pump factors for
			' the unit conversions below.
			FactorSystemCurve(PumpIndex) = CSng(SOLVMOD2.DensityStaticInPipe(JctObj(PumpChartIndex(PumpIndex)).PipeIndex(1), 2, -1.0E+20))
			GradeSystemCurve(PumpIndex) = CSng(FactorSystemCurve(PumpIndex) * COMPDATA.SystemData.Gravity * 0.0069444438888889)
			' This speed is later passed to CompressorDP multiplied by 100.
			PtOnCurvePumpSpeed(PumpIndex) = GetPumpSpeedLocal(PumpChartIndex(PumpIndex), False)
			' One equal share, 1/N, as the composite pump curve takes it. The point count for the
			' corrected curves divides by it times N.
			PumpStationPercentOfTotalFlow(PumpIndex) = 1.0F / NumberOfLastPoint
		Next PumpIndex
		If FirstTimeThrough Then
			LegString = "Curves shown as:"
			LegString = LegString & vbCr & vbTab & _
				   JUNCTION.PressureParameterText(YUnit, 0, 0, False) & " in " & HeadUnits & " vs."
			LegString = LegString & vbCr & vbTab & _
				   JUNCTION.FlowParameterText(XUnit, 0) & " in " & ReportUnits
			CurveExplanationString = CurveExplanationString & vbCr & LegString
		End If
		'=========================================================================
		' Generate the Data Points
		'=========================================================================
		'get the intermediate flow points
		Select Case TypeOfRelationship
			Case 1
				' In parallel, the start and end flows are divided by N so each point's flow is
				' one pump's share. For example, a start of 100, an end of 500 and 2 pumps give 50
				' and 250 per pump. In series, every pump carries the full flow.
				FlowStep = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False) / NumberOfLastPoint
				SystemGrade = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False) / NumberOfLastPoint
			Case 0
				FlowStep = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
				SystemGrade = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)
		End Select
		' Dw comes from the range before any zero-start change. With the parallel example above
		' and 5 points, Dw = (250 - 50) / 4 = 50, giving point flows of 50, 100, 150, 200 and 250.
		Dw = (SystemGrade - FlowStep) / DataPointIndex
		' A zero start would ask the solver for zero flow. For example, with series, an end of 400
		' and 5 points, Dw is 100. Without the corrected features the start becomes 100 and the
		' points are 100 to 500. With them the start becomes 0.04 and the points are 0.04 to
		' 400.04.
		If FlowStep = 0 Then
			Select Case EnableMisaVoFeatures
				Case False
					FlowStep = Dw
				Case Else
					FlowStep = CSng(SystemGrade * 0.0001)
			End Select
		End If
		' XUnit and YUnit are both set to 1 above, so only the Case 1 branches run here. They
		' store per-unit flow and pressure conversion factors, which are read only by the
		' CompressorDP recompute.
		For PumpIndex = 1 To NumberOfLastPoint
			With TempPumpObj(PumpIndex).JPump
				'============================================================================
				'
				'   NOTE:  The system total total (NOT averages) are stored for graphing,
				'   and the pump parameters which are graphed are averages
				'============================================================================
				Select Case XUnit
					Case 0
						PointOnCurveTotalFlow(PumpIndex) = UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * FactorSystemCurve(PumpIndex)
					Case 1
						PointOnCurveTotalFlow(PumpIndex) = UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
				End Select
				Select Case YUnit
					Case 0 'Head
						PointOnCurveAvgPumpDP(PumpIndex) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text) / GradeSystemCurve(PumpIndex)
						PointOnCurveAvgPumpHead(PumpIndex) = UNITS.Convert_From_Feet(cmb_PvSYUnits.Text)
					Case 1 'Pressure
						PointOnCurveAvgPumpDP(PumpIndex) = UNITS.ConvertPressure(1.0F, "", cmb_PvSYUnits.Text, -1.0F)
						PointOnCurveAvgPumpHead(PumpIndex) = UNITS.ConvertPressure(1.0F, "", cmb_PvSYUnits.Text, -1.0F) * GradeSystemCurve(PumpIndex)
				End Select
			End With
		Next PumpIndex
		If FirstTimeThrough Then
			' These lines are built from the model's last solution, before any pump is altered, so
			' they report each pump's existing operating point.
			LegString = "Operating point for each pump:"
			PumpListIndex = 0
			For Each pumpclass As GraphMultiPump In PumpCalcList
				PumpListIndex += 1
				LegString &= vbCr
				LegString = LegString & vbTab & JctObj(PumpChartIndex(PumpListIndex)).NumberAndName(True, 1, True)
				'=========================================================================
				Select Case XUnit
					Case 0
						' GetJctOutputVars fills the whole array by junction index; the current
						' pump's value is then picked through PumpChartIndex.
						SolveMod.GetJctOutputVars(JctOutputValue, 30, ReportUnits, 0, True, -1, False, 3)
					Case 1
						SolveMod.GetJctOutputVars(JctOutputValue, 29, ReportUnits, 0, True, -1, False, 3)
				End Select
				Dt = JctOutputValue(PumpChartIndex(PumpListIndex))
				LegString = LegString & vbTab & CommonNumbers.FormattedNumber(Dt, Dt, Dt, -1) & " " & ReportUnits
				'=========================================================================
				Select Case YUnit
					Case 1
						SolveMod.GetJctOutputVars(JctOutputValue, 6, HeadUnits, 0, True, -1, False, 3)
					Case 0
						SolveMod.GetJctOutputVars(JctOutputValue, 11, HeadUnits, 0, True, -1, False, 3)
				End Select
				' The solver value is negated so that it reads as the pump's head rise, the same
				' sign used when summing points below.
				Dp = -JctOutputValue(PumpChartIndex(PumpListIndex))
				LegString = LegString & vbTab & CommonNumbers.FormattedNumber(Dp, Dp, Dp, -1) & " " & HeadUnits
				'=========================================================================
				Dt = PumpStationPercentOfTotalFlow(PumpListIndex) * 100
				LegString = LegString & vbTab & "Percent of total flow = " & CommonNumbers.FormattedNumber(Dt, Dt, Dt, -1)
				'=========================================================================
				CurveExplanationString = CurveExplanationString & vbCr & LegString
			Next pumpclass
			CurveExplanationString &= vbCr
		End If

		'GIVE PUMPS FLOW RELATIONSHIP AND GENERATE SYSTEM CURVE
		'=========================================================================
		BurnedIt = False
		If TypeOfRelationship = 1 Then
			'   * Parallel *
			'=========================================================================
			'   The arrays are set up length of number of pumps plus 1
			'=========================================================================

			For PumpIndex = 1 To NumberOfLastPoint
				'=========================================================================
				For kij = 0 To 4
					' Saves the pump's five solver constants before the fixed-flow solves run, so
					' the recompute can put them back when it evaluates the pump curve.
					JctConstantPumpStationSpecified(PumpChartIndex(PumpIndex), kij) = SolveMod.JctConstant(PumpChartIndex(PumpIndex), kij)
				Next kij
				With JctObj(PumpChartIndex(PumpIndex)).JPump
					If .CompressorBaseDensity > 0 Then
						BurnedIt = True
					End If
					' PumpType 2 together with a DesignFlowHead is what the point loop relies on;
					' the explanation text calls these Fixed Flows. Each parallel pump gets its
					' own flow at every point.
					.PumpType = 2
					.DesignFlowHeadUnits = ReportUnits
				End With
				'=========================================================================
				'  automatically generates fixed flow rate so need to set flow constant.
				'=========================================================================
			Next PumpIndex
		Else
			'   * Series *
			'=========================================================================
			'  Category 1 - pumps
			'=========================================================================
			'  Only do initialization once
			PumpIndex = 1
			' In series, all pumps pass the same flow, so only the first pump gets PumpType 2 and
			' a design flow at each point. The others get SpecialCondition 2, but their head rises
			' are still read and summed.
			With JctObj(PumpChartIndex(PumpIndex)).JPump
				.PumpType = 2
				.DesignFlowHeadUnits = ReportUnits
			End With
			'=========================================================================
			'  Category 2 - non-pumps
			'=========================================================================
			For PumpIndex = 2 To NumberOfLastPoint
				With JctObj(PumpChartIndex(PumpIndex))
					.SpecialCondition = 2
				End With
			Next PumpIndex
		End If
		If FirstTimeThrough Then
			'==========================================================================
			CurveExplanationString = CurveExplanationString & vbCr
			LegString = "PLOTTING SYSTEM CURVE"
			CurveExplanationString = CurveExplanationString & vbCr & LegString
			CurveExplanationString = CurveExplanationString & vbCr

			LegString = "Note that all pumps below are set to Fixed Flows at the flow rates reported below."
			CurveExplanationString = CurveExplanationString & vbCr & LegString


			LegString = "The resulting Head Rise across each pump at the Fixed Flow is also reported below."
			CurveExplanationString = CurveExplanationString & vbCr & LegString

			LegString = "The Head Rise across each pump equals the system curve Head Loss at that flowrate through that pump."
			CurveExplanationString = CurveExplanationString & vbCr & LegString

			LegString = "The Head Loss values are averaged together to obtain the system curve "
			CurveExplanationString = CurveExplanationString & vbCr & LegString

			CurveExplanationString = CurveExplanationString & vbCr
		End If

		'=========================================================================
		'  Control valves
		'=========================================================================
		For PumpIndex = 1 To chklst_PvSControlValves.AFTList.Count
			With chklst_PvSControlValves
				JctIndex = WORKMOD.JctIndexFromTag(chklst_PvSControlValves.AFTList(PumpIndex - 1).Value)
				' The explanation text describes a checked valve as full open and not controlling,
				' and an unchecked one as controlling and never failing. The originals come back
				' from the valve snapshots at the end.
				If .GetItemChecked(PumpIndex - 1) Then
					With JctObj(JctIndex)
						.JControlValve.ClosedType = 0
						.SpecialCondition = 2
					End With
					If FirstTimeThrough Then
						LegString = "Control valve " & JctObj(JctIndex).NumberAndName(True, 1, True)
						LegString = LegString & " treated as not controlling and in Full Open state."
						CurveExplanationString = CurveExplanationString & vbCr & LegString
					End If
				Else
					JctObj(JctIndex).JControlValve.ClosedType = 2
					If FirstTimeThrough Then
						LegString = "Control valve " & JctObj(JctIndex).NumberAndName(True, 1, True)
						LegString = LegString & " treated as controlling and in Never Fail state (will add pressure if necessary)."
						CurveExplanationString = CurveExplanationString & vbCr & LegString
					End If
				End If
			End With
		Next PumpIndex
		'=========================================================================
		LoadSystemDataPoints = DataPointIndex
		MaxPumpStationCurveFlow = 0
		'=========================================================================
		' Determine how many Data points needed for the PumpStation composite system curve
		'    the loadsystemdatapoints is the number of flowpoints generated for the composite
		'    curve as well as the original curves
		'=========================================================================
		If EnableMisaVoFeatures And ShowCorrectedCurves Then
			For PumpIndex = 1 To NumberOfLastPoint
				If PumpAreasData(PumpIndex) > 0 Then
					' Extends the sweep so it reaches each pump's end-of-curve flow times its
					' parallel count. For example, an end flow of 600, 1 parallel pump, a start of
					' 50 and a step of 50 give CInt((600 - 50) / 50 + 1) = 12 intervals, so 13
					' solves.
					LoadSystemIteration = CInt((PumpAreasData(PumpIndex) * JctObj(PumpChartIndex(PumpIndex)).JPump.NumberParallelPumps / (PumpStationPercentOfTotalFlow(PumpIndex) * NumberOfLastPoint) - FlowStep) / Dw + 1)
					If LoadSystemIteration > LoadSystemDataPoints Then
						LoadSystemDataPoints = LoadSystemIteration
					End If
					If MaxPumpStationCurveFlow < PumpAreasData(PumpIndex) Then
						MaxPumpStationCurveFlow = PumpAreasData(PumpIndex)
					End If
				End If
			Next PumpIndex
		End If
		'=========================================================================
		'InitializeCompositeSeries
		'
		errMsg = "Please wait. Generating compressor/fan curve vs. system curve. "

		Graph.FormGraphCancel.DisplayStatus(errMsg, True)
		'=========================================================================

		Dim CompositeSeries As DevExpress.XtraCharts.Series = FORMGraph.GraphSeriesSwiftNew()
		Dim CompositeSeriesCorrected As DevExpress.XtraCharts.Series = FORMGraph.GraphSeriesSwiftNew()
		Dim PumpCompositeSeriesCorrect As New System.Collections.Generic.List(Of DevExpress.XtraCharts.Series)
		For PumpStationIndex = 1 To NumberOfLastPoint
			PumpCompositeSeriesCorrect.Add(FORMGraph.GraphSeriesSwiftNew())
		Next PumpStationIndex
		'=========================================================================
		'  GENERATE INTERMEDIATE TOTAL SYSTEM CURVE POINTS
		'=========================================================================
		If EnableMisaVoFeatures And ShowCorrectedCurves Then
			' Each station's flow-point arrays are sized to cover every solved point, and its
			' piping data set starts from a single point at the origin.
			For Each thispump As PumpStationClass In PumpStationInfo
				With thispump
					.NumFlowPoints = LoadSystemDataPoints + 1
					ReDim .FlowPoint(LoadSystemDataPoints + 1)
					ReDim .PipingdH(LoadSystemDataPoints + 1)
					ReDim .dEGL(LoadSystemDataPoints + 1)
					ReDim .PumpdH(LoadSystemDataPoints + 1)
					ReDim .SystemdH(LoadSystemDataPoints + 1)
					.PumpStationPipingdP = New CRawDataSet
					.PumpStationPipingdP.AddXYData(0, 0, 1, 0, False)
				End With
			Next
		End If

		For PointIndex = 1 To LoadSystemDataPoints + 1

			' PointIndex runs from 1, so the first point sits at FlowStep and each later point
			' adds one Dw.
			ThisPointFlow = (PointIndex - 1) * Dw + FlowStep
			Select Case TypeOfRelationship
				Case 1
					For PumpIndex = 1 To NumberOfLastPoint
						' In parallel, each pump's share is divided again by its own parallel-pump
						' count. For example, a point flow of 100 with 2 parallel pumps sets a
						' design flow of 50.
						JctObj(PumpChartIndex(PumpIndex)).JPump.DesignFlowHead = ThisPointFlow / JctObj(PumpChartIndex(PumpIndex)).JPump.NumberParallelPumps
					Next PumpIndex
				Case 0
					PumpIndex = 1
					JctObj(PumpChartIndex(PumpIndex)).JPump.DesignFlowHead = ThisPointFlow
			End Select
			'=========================================================================
			'  calculate Point on CURVE
			'=========================================================================
			RunTitle = " Compressor/Fan vs. System Curve, Plot Point # = " & CommonStrings.ToSTR(PointIndex) & ", Flow = " & CommonStrings.ToSTR(ThisPointFlow) & " " & cmb_PvSXUnits.Text
			Graph.FormGraphCancel.DisplayStatus(errMsg & " Point " & CommonStrings.ToSTR(PointIndex) & " of " & CommonStrings.ToSTR(LoadSystemDataPoints + 1) & ", Flow = " & CommonStrings.ToSTR(ThisPointFlow) & " " & cmb_PvSXUnits.Text & " .", True)
			' Lets the status text repaint before each solve, which can take a while.
			System.Windows.Forms.Application.DoEvents()
			SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, RunTitle)

			' A failed solve leaves the point loop for the restore path. No series has been added
			' to SeriesList yet, so the caller gets an empty list with ErrorFlag True.
			If ErrorFlag Then GoTo L1
			'=========================================================================
			If Not ErrorFlag Then
				SystemCurveTotalPumpsSystemHead = 0
				TempSingle = 0

				' The output array holds every junction's value after one solve. Refilling it for
				' each pump gives the same values, and each pump's negated value is added to the
				' total.
				For PumpIndex = 1 To NumberOfLastPoint
					Select Case YUnit
						Case 1
							SolveMod.GetJctOutputVars(JctOutputValue, 6, HeadUnits, 0, True, -1, False, 3)
						Case 0
							SolveMod.GetJctOutputVars(JctOutputValue, 11, HeadUnits, 0, True, -1, False, 3)
					End Select
					SystemCurveTotalPumpsSystemHead = CSng(SystemCurveTotalPumpsSystemHead - JctOutputValue(PumpChartIndex(PumpIndex)))
				Next PumpIndex


				With FORMGraph
					Select Case TypeOfRelationship
						'=========================================================================
						' Average out the data points to be presented on the graph
						'=========================================================================
						Case 1
							' Parallel: the total head is averaged and the per-pump flow is scaled
							' back to the total. For example, 3 pumps with head rises of 30, 32
							' and 34 at 50 each plot (150, 32).
							GraphedPointY = SystemCurveTotalPumpsSystemHead / NumberOfLastPoint
							GraphedPointX = ThisPointFlow * NumberOfLastPoint
							If FirstTimeThrough Then
								Dt = ThisPointFlow * NumberOfLastPoint
								Dp = SystemCurveTotalPumpsSystemHead / NumberOfLastPoint
							End If
						Case 0
							GraphedPointY = SystemCurveTotalPumpsSystemHead
							GraphedPointX = ThisPointFlow
							If FirstTimeThrough Then
								Dt = ThisPointFlow
								Dp = SystemCurveTotalPumpsSystemHead
							End If
					End Select
					' N.B. Composite System curves will have multiple points, so the add point just adds
					' another point to the current composite series.

					If PointIndex <= DataPointIndex + 1 Then
						FORMGraph.GraphSeriesAddPoint(CompositeSeries, GraphedPointX, GraphedPointY, True)

						If ShowCorrectedCurves Then
							FORMGraph.GraphSeriesAddPoint(CompositeSeriesCorrected, GraphedPointX, CorrectedPointY, True)
						End If
						If FirstTimeThrough Then
							LegString = "Graphed Data Point #" & PointIndex & " Composite System Flow = " & CommonNumbers.FormattedNumber(Dt, Dt, Dt, -1)
							LegString = LegString & vbCr & "Graphed Data Point #" & PointIndex & " Composite System Pressure/Head = " _
									   & CommonNumbers.FormattedNumber(Dp, Dp, Dp, -1) & " " & HeadUnits
							CurveExplanationString = CurveExplanationString & vbCr & LegString
							If ShowCorrectedCurves Then
								LegString = "  Corrected Data Point #" & PointIndex & " Composite System Pressure/Head = " & CommonNumbers.FormattedNumber(CorrectedPointY, CorrectedPointY, CorrectedPointY, -1) & " " & HeadUnits
								CurveExplanationString = CurveExplanationString & vbCr & LegString
								LegString = "  (Avg pump correction Pressure/Head = " & CommonNumbers.FormattedNumber(AvgPumpCorrection, AvgPumpCorrection, AvgPumpCorrection, -1) & " " & HeadUnits
								LegString = LegString & " at flow = " & CommonNumbers.FormattedNumber(AvgPumpCorrectionFlow, AvgPumpCorrectionFlow, AvgPumpCorrectionFlow, -1) & " " & ReportUnits & ")"
								CurveExplanationString = CurveExplanationString & vbCr & LegString
							End If
							CurveExplanationString &= vbCr
						End If
						'=========================================================================
					End If
					' This branch runs only when a pump curve exists and the parallel branch found
					' a positive compressor base density. Each pump is switched out of fixed-flow
					' mode and its saved constants are restored, so CompressorDP can be evaluated
					' for it.
					If PumpCurveDefined And BurnedIt Then
						SystemCurveTotalPumpsSystemHead = 0
						For PumpIndex = 1 To NumberOfLastPoint
							JctObj(PumpChartIndex(PumpIndex)).JPump.PumpType = 0
							For kij = 0 To 4
								SolveMod.JctConstant(PumpChartIndex(PumpIndex), kij) = JctConstantPumpStationSpecified(PumpChartIndex(PumpIndex), kij)
							Next kij
							' CompressorDP is evaluated at the point flow times the flow factor
							' and at the speed times 100, then scaled by the pressure factor; a
							' negative result counts as zero loss.
							PointOnCurveHeadLoss(PumpIndex) = CSng(SOLVMOD2.CompressorDP(PumpChartIndex(PumpIndex), ThisPointFlow * PointOnCurveTotalFlow(PumpIndex), True, PtOnCurvePumpSpeed(PumpIndex) * 100, False, False, FactorSystemCurve(PumpIndex)) * PointOnCurveAvgPumpDP(PumpIndex))
							If PointOnCurveHeadLoss(PumpIndex) < 0 Then
								PointOnCurveHeadLoss(PumpIndex) = 0
							End If
							SystemCurveTotalPumpsSystemHead += PointOnCurveHeadLoss(PumpIndex)
							' Returns the pump to fixed-flow mode so the next point's solve uses a
							' fixed flow again.
							JctObj(PumpChartIndex(PumpIndex)).JPump.PumpType = 2
						Next PumpIndex
						Select Case TypeOfRelationship
							Case 1
								SystemCurveTotalPumpsSystemHead /= NumberOfLastPoint
							Case 0
								SystemCurveTotalPumpsSystemHead = SystemCurveTotalPumpsSystemHead
						End Select
						GraphedPointY = SystemCurveTotalPumpsSystemHead
					End If

				End With
			End If
		Next PointIndex
		'=========================================================================

		If ShowOriginalCurves And Not ShowCorrectedCurves Then
			CompositeSeries.LegendText = "System"
			SeriesList.Add(CompositeSeries)
		End If
		If ShowCorrectedCurves Then
			CompositeSeriesCorrected.LegendText = "System:Corrected"
			SeriesList.Add(CompositeSeriesCorrected)
			'=========================================================================
			For PumpIndex = 1 To NumberOfLastPoint
				' A pump's correction series is returned only when that pump's showCorrection flag
				' is set.
				If ShowCorrectionArray(PumpIndex) Then
					PumpCompositeSeriesCorrect(PumpIndex - 1).LegendText = JctObj(PumpChartIndex(PumpIndex)).Number.ToString() & ":PumpCorrection"
					SeriesList.Add(PumpCompositeSeriesCorrect(PumpIndex - 1))
				End If
			Next PumpIndex
		End If
		'=========================================================================
		errMsg = ""
		Graph.FormGraphCancel.DisplayStatus(errMsg, True)

		' Normal exit: the snapshots are copied back over the model pumps and valves, and both
		' sets of temporaries are released, before the status reset and the final solve.
		For PumpIndex = 1 To NumberOfLastPoint
			JctObj(PumpChartIndex(PumpIndex)).CopyMeFrom(TempPumpObj(PumpIndex), 5)
			'=======================================================================
			TempPumpObj(PumpIndex) = Nothing
			PumpConfigObj(PumpIndex) = Nothing
		Next PumpIndex

		'=========================================================================
		With chklst_PvSControlValves
			For PumpIndex = 0 To .AFTList.Count - 1
				JctIndex = WORKMOD.JctIndexFromTag(chklst_PvSControlValves.AFTList(PumpIndex).Value)
				' JctObjValve is one-based while the list is zero-based, hence the PumpIndex + 1
				' here.
				JctObj(JctIndex).CopyMeFrom(JctObjValve(PumpIndex + 1), 5)
				'=======================================================================
				JctObjValve(PumpIndex + 1) = Nothing
			Next PumpIndex
		End With
		'=========================================================================
		'systemcurve resets all the pump statuses so have to run solver to get correct pump status
		SolveMod.SetModelStatus(True, False, True)
		SolveMod.DetermineLegStatus(False)
		RunTitle = ""
		SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, RunTitle)
		' After the status reset and a fresh solve, output is unarchived and sorted by tag, so
		' later reads of results see this solve.
		COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
		SolveMod.SortOutputByTag()
		' Without a pump curve, the form switches to the plain system-curve usage type.
		If Not PumpCurveDefined Then
			mFormUsageType = formusageEnum.formusageGraphSystemCurve
		End If
		Graph.FormGraphCancel.DisplayStatus("", True)
		Return SeriesList

		'=========================================================================
		'  ERROR RESPONSES
		'=========================================================================
L1:
		' An error in the restore itself is not trapped again, so it cannot loop back here.
		On Error GoTo 0
		Graph.FormGraphCancel.DisplayStatus("", True)
		' The error path copies back the same pump and valve snapshots as the normal exit. It then
		' calls SetupBasicInternalJctArrays in place of the status and leg setup before solving
		' again.
		For PumpIndex = 1 To NumberOfLastPoint
			JctObj(PumpChartIndex(PumpIndex)).CopyMeFrom(TempPumpObj(PumpIndex), 5)
			TempPumpObj(PumpIndex) = Nothing
			PumpConfigObj(PumpIndex) = Nothing
		Next PumpIndex
		With chklst_PvSControlValves
			For PumpIndex = 0 To .AFTList.Count - 1
				JctIndex = WORKMOD.JctIndexFromTag(chklst_PvSControlValves.AFTList(PumpIndex).Value)
				JctObj(JctIndex).CopyMeFrom(JctObjValve(PumpIndex + 1), 5)
				JctObjValve(PumpIndex + 1) = Nothing
			Next PumpIndex
		End With
		'===================
		SolveMod.SetupBasicInternalJctArrays()
		RunTitle = ""
		SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, RunTitle)
		COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
		SolveMod.SortOutputByTag()
		' The restoring solve overwrites ErrorFlag, so it is set back to True and the caller still
		' sees the failure.
		ErrorFlag = True
		Return SeriesList
L10:
		' Any runtime error raised after the pumps and valves start changing lands here. The
		' message is shown, and Resume L1 clears the error before the restore runs.
		ErrorFlag = True
		MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
		Resume L1

	End Function
End Class
