Option Strict Off
Option Explicit On

Imports System.Text

Partial Module RENVEVIAGraphFunctions



#Region "Pump vs System Code"

  'Composite pump curve
  Private Function GetCompositeCurveRawData(PumpWorkingDataByTag As Dictionary(Of Integer, PvS_PumpWorkingData), ByRef Instruction As RENVEVIAGraphInstruction_PumpvSystem, ByRef ErrFlag As Boolean, GetCorrectedCurve As Boolean) As CRawDataSet

    Dim CompositeExplanation As StringBuilder = Instruction.CurveExplanation
    Dim RawData As New CRawDataSet

    ' Use one Y group for the composite curve plus one per pump. This must match the group numbers
    ' used when filling the data.
    RawData.ResetNumYGroups(PumpWorkingDataByTag.Count + 1)
    Dim CorrectedRawData As New CRawDataSet
    If GetCorrectedCurve Then
      CorrectedRawData.ResetNumYGroups(PumpWorkingDataByTag.Count + 1)
    End If

    'Create working data.
    If PumpWorkingDataByTag.Count <= 1 Then
      ' A composite needs at least two pumps. Otherwise the empty, group-sized data set is
      ' returned.
      WriteLog()
      Return RawData
    End If

    ' Upper bound 200 gives 201 points, indices 0 to 200, one per DP step.
    Dim SumFlowArray(200) As Single
    Dim SumHeadArray(200) As Single
    Dim IndividualFlowByTag As New Dictionary(Of Integer, Single())
    Dim IndividualHeadFractionByTag As New Dictionary(Of Integer, Single())
    Dim ShutoffPressureByTag As New Dictionary(Of Integer, Single)

    For Each Tag In PumpWorkingDataByTag.Keys
      ' Each pump gets its own array so entries are never shared between pumps.
      Dim FlowArray(200) As Single
      IndividualFlowByTag.Add(Tag, FlowArray)
      Dim HeadFractionArray(200) As Single
      IndividualHeadFractionByTag.Add(Tag, HeadFractionArray)
      ShutoffPressureByTag.Add(Tag, 0)
    Next

    'Compute shutoff pressures for each pump and determine max ShuotffPressure
    CompositeExplanation.AppendLine().AppendLine()
    CompositeExplanation.AppendLine("*** Creating " + If(GetCorrectedCurve, "Corrected ", "") + "Composite " + PumpTypeText + " Curve ***")
    CompositeExplanation.AppendLine().Append("Shutoff Pressure/Head")
    Dim MaxShutoffPressure As Single = 0
    For Each Tag In PumpWorkingDataByTag.Keys
      Dim PumpWorkingData As PvS_PumpWorkingData = PumpWorkingDataByTag.Item(Tag)
      'NOTE: All CompressorDP values are for delta head.
      Dim ShutoffPressure As Single = SOLVMOD2.CompressorDP(PumpWorkingData.PumpIndex, 0, True, PumpWorkingData.Speed * 100)
      ShutoffPressureByTag.Item(Tag) = ShutoffPressure
      Dim PumpString As String = vbTab + JctObj(PumpWorkingData.PumpIndex).NumberAndName(True) + "  " +
        FormattedNumber(ShutoffPressure, ShutoffPressure, ShutoffPressure) + " psid (" +
        FormattedNumber(ShutoffPressure * PumpWorkingData.FactorDPFromPSID, ShutoffPressure * PumpWorkingData.FactorDPFromPSID, ShutoffPressure * PumpWorkingData.FactorDPFromPSID) + ")"
      CompositeExplanation.Append(vbCrLf + PumpString)
      ' The highest shutoff sets the top of the DP sweep, so every pump's curve lies within it.
      MaxShutoffPressure = Maximum(MaxShutoffPressure, ShutoffPressure)
    Next

    'Determine flow, head fraction and sum flow to get system flow and average head for each delta head.
    Dim PumpsPlusZero As Integer = 1
    CompositeExplanation.AppendLine().AppendLine().Append("dP(psid), [mdot, split" + If(GetCorrectedCurve, ", dPmod]", "]") + "CompFlow (graph units), CompHead (graph units)")
    ' The sweep runs from shutoff downward so each solve at ii can start from the flow already
    ' found at ii+1.
    For ii = 200 To 0 Step -1
      ' Example: with MaxShutoffPressure = 50 psid, ii = 200 gives 50, ii = 100 gives 25 and ii =
      ' 0 gives 0.
      Dim DP As Single = (ii / 200) * MaxShutoffPressure
      For Each Tag In PumpWorkingDataByTag.Keys
        Dim PumpWorkingData As PvS_PumpWorkingData = PumpWorkingDataByTag.Item(Tag)
        'If DPe > ShutoffPressure then at stonewall; flow = 0 and headfraction undefined; set list value to -1 for later identificaiton.
        If NearRealNumbers(ShutoffPressureByTag(Tag), DP, 0.99999) Then
          IndividualFlowByTag(Tag)(ii) = 0
        ElseIf DP >= ShutoffPressureByTag(Tag) Then
          ' -1 marks a pump whose shutoff is below this DP. The > 0 test on the flow sum skips it,
          ' it is counted in PumpsPlusZero, and it gets head fraction -1.
          IndividualFlowByTag(Tag)(ii) = -1
        Else
          If ii = 200 Then
            IndividualFlowByTag(Tag)(ii) = FindPumpFlowForGivenDP(PumpWorkingData.PumpIndex, PumpWorkingData.Speed, DP, ErrFlag)
          Else
            If GetCorrectedCurve Then
              IndividualFlowByTag(Tag)(ii) = FindPumpFlowForGivenDP(PumpWorkingData.PumpIndex, PumpWorkingData.Speed, DP, ErrFlag, IndividualFlowByTag(Tag)(ii + 1), GetCorrectedCurve, Instruction.GetPumpStationData(Tag).PumpStationPipingdP)
            Else
              IndividualFlowByTag(Tag)(ii) = FindPumpFlowForGivenDP(PumpWorkingData.PumpIndex, PumpWorkingData.Speed, DP, ErrFlag, IndividualFlowByTag(Tag)(ii + 1))
            End If
          End If
        End If
        'Compute sum head and sum flow
        SumHeadArray(ii) += (DP * PumpWorkingData.FactorDPFromPSID)
        ' The flow is divided by FactorFlowToMDot to return from mass flow to graph units before
        ' summing. Zero and -1 entries add nothing.
        If IndividualFlowByTag(Tag)(ii) > 0 Then SumFlowArray(ii) += IndividualFlowByTag(Tag)(ii) / PumpWorkingData.FactorFlowToMDot
      Next
      'Compute aveage head
      SumHeadArray(ii) /= PumpWorkingDataByTag.Count
      'Find total number of pumps that have stonewalled.
      If PumpsPlusZero > 0 Then
        ' PumpsPlusZero starts at 1 so the first pass always counts. DP only falls as ii falls, so
        ' once no pump is stonewalled none can become stonewalled again, and the recount stops
        ' after the count reaches 0.
        PumpsPlusZero = 0
        For Each Tag In PumpWorkingDataByTag.Keys
          If IndividualFlowByTag(Tag)(ii) < 0 Then PumpsPlusZero += 1
        Next
      End If
      'Once a pump stonewalls, head fraction is zero thereafter, which would cause a divide by zero. Avoid it:
      Dim HeadFractionString As String = ""
      Dim First As Boolean = True
      For Each Tag In PumpWorkingDataByTag.Keys
        Dim PumpWorkingData As PvS_PumpWorkingData = PumpWorkingDataByTag.Item(Tag)
        If IndividualFlowByTag(Tag)(ii) < 0 Then
          IndividualHeadFractionByTag(Tag)(ii) = -1
        ElseIf SumFlowArray(ii) = 0 Then
          ' With no flow, the head is split evenly among pumps that are not stonewalled. Example:
          ' 3 pumps with 1 stonewalled gives 0.5 each.
          IndividualHeadFractionByTag(Tag)(ii) = 1 / (PumpWorkingDataByTag.Count - PumpsPlusZero)
        ElseIf PumpWorkingDataByTag.Count - PumpsPlusZero = 1 Then
          'If only one pump the head fraction is 1. Without this, the head fraction will be lower because of the decimal error, and the head fraction on the graph
          'title can go for less than one pump if the pump curve is high.
          IndividualHeadFractionByTag(Tag)(ii) = 1
        Else
          ' This is the pump's share of composite flow. Example: flows of 30 and 70 give 0.3 and
          ' 0.7.
          IndividualHeadFractionByTag(Tag)(ii) = (IndividualFlowByTag(Tag)(ii) / PumpWorkingData.FactorFlowToMDot) / SumFlowArray(ii)
        End If
        HeadFractionString += If(First, "", ",    ") + IndividualFlowByTag(Tag)(ii).ToString + ", " + IndividualHeadFractionByTag(Tag)(ii).ToString
        If GetCorrectedCurve Then HeadFractionString += ", " + Instruction.GetPumpStationData(Tag).PumpStationPipingdP.GetInterpolatedValue(IndividualFlowByTag(Tag)(ii)).ToString
        First = False
      Next
      HeadFractionString += ",    " + SumFlowArray(ii).ToString + ", " + SumHeadArray(ii).ToString
      CompositeExplanation.Append(vbCrLf + HeadFractionString)
    Next
    RawData.ClearAllXYData()
    ' Group 1 is the composite curve (summed flow vs average head). Groups 2 to N+1 hold each
    ' pump's head fraction at the same composite flow, in dictionary key order.
    For ii = 200 To 0 Step -1
      RawData.AddXYData(SumFlowArray(ii), SumHeadArray(ii), 1, 0)
      Dim jj As Integer = 1
      For Each Tag In PumpWorkingDataByTag.Keys
        RawData.AddXYData(SumFlowArray(ii), IndividualHeadFractionByTag(Tag)(ii), jj + 1, -1, 0)
        jj += 1
      Next
    Next

    Return RawData

  End Function

  Private Function CheckPumpCurvesIdentical(Instruction As RENVEVIAGraphInstruction_PumpvSystem) As Boolean

    If EnableBrownGarnerelFeatures Then Return False

    ' With no pumps the curves are not identical; a single pump counts as identical.
    Select Case Instruction.PumpCurveSetByTag.Count
      Case 0
        Return False
      Case 1
        Return True
    End Select

    'If any pumps are not performance curve, return false.
    CheckPumpCurvesIdentical = True
    For Each SPTag In Instruction.PumpCurveSetByTag.Keys
      Dim JunctionIndex As Integer = JctIndexFromTag(SPTag)
      If JctObj(JunctionIndex).JPump.PumpType <> PumpTypeEnum.PumpTypeCurve Or JctObj(JunctionIndex).JPump.CurrentConfig = 0 Then Return False
    Next

    'Get average flow
    Dim SumFlow As Double = 0
    ' Head data are compared at the average discharge-pipe flow across all pumps.
    For Each SPTag In Instruction.PumpCurveSetByTag.Keys
      Dim JunctionIndex As Integer = JctIndexFromTag(SPTag)
      ' PipeIndex(1) may be negative; only its magnitude indexes PipeObj.
      Dim PipeIndexPumpDischarge As Integer = Math.Abs(JctObj(JunctionIndex).PipeIndex(1))
      SumFlow += PipeObj(PipeIndexPumpDischarge).OutputFlowPipe
    Next
    Dim AvgFlow As Double = SumFlow / Instruction.PumpCurveSetByTag.Count

    'Compare pump definitions of head vs flow. If any not identical, return false.
    CheckPumpCurvesIdentical = True
    For Each SPTag1 In Instruction.PumpCurveSetByTag.Keys
      Dim JuncIndex1 As Integer = JctIndexFromTag(SPTag1)
      For Each SPTag2 In Instruction.PumpCurveSetByTag.Keys
        ' Skipping self-comparison means every other pair is checked in both directions. Any
        ' mismatch makes the result False.
        If SPTag1 = SPTag2 Then Continue For
        Dim JuncIndex2 As Integer = JctIndexFromTag(SPTag2)
        If Not PumpConfigurationHeadDataAreSame(JuncIndex1, JuncIndex2, AvgFlow) Then CheckPumpCurvesIdentical = False
      Next
    Next

  End Function

  Private Function FindPumpFlowForGivenDP(ByRef JctIndex As Integer, ByRef Speed As Single, ByRef DPTarget As Single, ByRef ErrFlag As Boolean, Optional ByRef FlowGuess As Single = 0, Optional ByRef ShowCorrectedCurves As Boolean = False, Optional ByRef PumpStationPipingdP As CRawDataSet = Nothing) As Single
    Dim INCREMENT As Single = 0.1
    Const SOLUTION_TOLERANCE As Single = 0.001
    Dim Deviation As Single = 1000
    Const MAXLOOPS As Integer = 5000
    ErrFlag = False
    ' FlowGuess is ByRef, so replacing a zero or negative guess with 0.01 also overwrites the
    ' caller's variable, including the array element passed in. The floor keeps the ±1% slope
    ' window wide enough; at flow 0 the window is empty and the slope would be NaN.
    If FlowGuess <= 0 Then FlowGuess = 0.01
    Dim FlowNext As Double = FlowGuess
    Dim LoopCount As Integer = 0
    Do Until (Deviation < SOLUTION_TOLERANCE Or LoopCount > MAXLOOPS)
      Incr(LoopCount)
      Dim FlowNow As Single = FlowNext
      Dim NewtonCount As Integer = 0
      Dim Mtrx As Double
      Dim DP, DP1Hi, DP1Lo, DP2Hi, DP2Lo As Double
      Do
        NewtonCount += 1
        DP = SOLVMOD2.CompressorDP(JctIndex, FlowNext, True, Speed * 100) - DPTarget
        ' This is a central-difference slope over ±1% of flow. Example: flow 10 evaluates at 10.1
        ' and 9.9, a width of 0.2.
        DP1Hi = FlowNext * 1.01
        DP1Lo = FlowNext * 0.99
        DP2Hi = SOLVMOD2.CompressorDP(JctIndex, DP1Hi, True, Speed * 100)
        DP2Lo = SOLVMOD2.CompressorDP(JctIndex, DP1Lo, True, Speed * 100)
        Mtrx = (DP2Hi - DP2Lo) / (DP1Hi - DP1Lo)
        ' A NaN slope, from a zero-width window, is treated as flat so the retry below runs.
        If Double.IsNaN(Mtrx) Then Mtrx = 0
        If NearRealNumbers(Mtrx, 0) Then
          'This is an alternate version of a shutoff condtion. The primary shutoff condition is flow = 0, however this is a perf curve
          'pump in which, if the head from the pump goes to zero then head to system is 0 and flow is min. In this case the target DP
          'almost equals the shutoff DP. When this occurs, there is no user alert that the head passed to the system is zero. In the 
          'real world if the pump stops pumping, gradually reduce the gradient slope by increments until a slope is achieved.
          DP1Hi = FlowNext * 1.1
          ' The flat-slope retry widens the window to ±10%.
          DP1Lo = FlowNext * 0.9
          DP2Hi = SOLVMOD2.CompressorDP(JctIndex, DP1Hi, True, Speed * 100)
          DP2Lo = SOLVMOD2.CompressorDP(JctIndex, DP1Lo, True, Speed * 100)
          Mtrx = (DP2Hi - DP2Lo) / (DP1Hi - DP1Lo)
          ' If still flat at the minimum guess, the slope is taken about the solved flow of the
          ' junction's PipeIndex(2) pipe instead.
          If NearRealNumbers(Mtrx, 0) And NearRealNumbers(FlowGuess, 0.01) Then
            'In this case one cannot solve. If the slope still exists at a virtually zero flow then it means that the curve as defined
            'in the pump database has a portion of it flat which cannot be solved for. An alternate approach used in the graphing function
            'is to compute the system curve gradient which cannot be in compressible fluid be zero.
            FlowNext = PipeObj(JctObj(JctIndex).PipeIndex(2)).OutputFlowPipe
            DP1Hi = FlowNext * 1.1
            DP1Lo = FlowNext * 0.9
            DP2Hi = SOLVMOD2.CompressorDP(JctIndex, DP1Hi, False, , Speed)
            DP2Lo = SOLVMOD2.CompressorDP(JctIndex, DP1Lo, False, , Speed)
            Mtrx = (DP2Hi - DP2Lo) / (DP1Hi - DP1Lo)
          End If

          If NearRealNumbers(Mtrx, 0) And Not ErrFlag Then
            ' The message and ErrFlag do not stop the iteration; the loop carries on with whatever
            ' slope was found. The message shows once a call, as ErrFlag is then set.
            ShowMessage("Error calculating composite " + PumpTypeText + " curve for " + JctObj(JctIndex).NumberAndName(True) + ". The " + PumpTypeText + " head curve has a region that is flat which cannot be solved with this graphing method." +
                      " If you change the " + PumpTypeText + " data slghtly to make it sloped it may resolve this error.")
            ErrFlag = True
          End If
        End If
        ' A non-negative slope is not the falling part of the curve, so the flow is doubled and
        ' the slope retested, up to about 100 times.
        If Mtrx >= 0 Then
          FlowNow = FlowNext
          FlowNext = FlowNext * 2
        End If
      Loop Until Mtrx < 0 Or NewtonCount > 100
      ' Newton step toward the flow where CompressorDP equals DPTarget.
      FlowNext = FlowNext - DP / Mtrx
      ' The step is damped to INCREMENT of the full Newton step. Example: FlowNow 10 with a Newton
      ' result of 20 gives 11 at 0.1.
      FlowNext = FlowNow + INCREMENT * (FlowNext - FlowNow)
      If FlowNext < 0 Then
        ' A negative flow restarts at 0.1, and the damping drops to 1% for the rest of this call.
        FlowNext = 0.1
        INCREMENT = 0.01
      End If
      If Double.IsNaN(FlowNext) Then FlowNext = 0.01
      If FlowNext <> 0 Then
        ' Convergence is measured as the relative change in flow. SOLUTION_TOLERANCE 0.001 means
        ' 0.1%.
        Deviation = Math.Abs((FlowNext - FlowNow) / FlowNext)
      Else
        Deviation = Math.Abs((FlowNext - FlowNow))
      End If
    Loop
    ' More than MAXLOOPS outer iterations without convergence sets ErrFlag.
    If LoopCount > MAXLOOPS Then
      WriteLog()
      FindPumpFlowForGivenDP = FlowGuess
      ErrFlag = True
    End If

    Return FlowNext

  End Function

  Public Function BuildPvSSeries_Interstage_AllCurves(Instruction As RENVEVIAGraphInstruction_PumpvSystem) As List(Of RENVEVIASeries)

    Dim PvSSeriesList As New List(Of RENVEVIASeries)
    ' Expected layout is item 0 bleed head, item 1 discharge with bleed closed, item 2 discharge
    ' with bleed open, item 3 the two operating points (bleed, then discharge).
    Dim PumpBleedCurves As List(Of List(Of PointF)) = GetBleedPumpCurves(Instruction)

    Dim BleedHeadPoints As List(Of PointF) = PumpBleedCurves.Item(0)
    Dim DischargeHeadPointsBleedClosed As List(Of PointF) = PumpBleedCurves.Item(1)
    Dim DischargeHeadPointsBleedOpen As List(Of PointF) = PumpBleedCurves.Item(2)
    Dim BleedOperatingPoint As PointF = PumpBleedCurves.Item(3).Item(0)
    Dim DischargeOperatingPoint As PointF = PumpBleedCurves.Item(3).Item(1)

    Dim BleedHeadSeries As New RENVEVIASeries
    Dim DischargeHeadSeriesBleedOpen As New RENVEVIASeries
    Dim DischargeHeadSeriesBleedClosed As New RENVEVIASeries
    Dim BleedOperatingPointSeries As New RENVEVIASeries
    Dim DischargeOperatingPointSeries As New RENVEVIASeries

    For Each Point In BleedHeadPoints
      BleedHeadSeries.XData.Add(Point.X)
      BleedHeadSeries.YData.Add(Point.Y)
    Next
    BleedHeadSeries.Name = "Bleed Head"

    For Each Point In DischargeHeadPointsBleedClosed
      DischargeHeadSeriesBleedClosed.XData.Add(Point.X)
      DischargeHeadSeriesBleedClosed.YData.Add(Point.Y)
    Next
    DischargeHeadSeriesBleedClosed.Name = "Discharge Head [Bleed Closed]"

    For Each Point In DischargeHeadPointsBleedOpen
      DischargeHeadSeriesBleedOpen.XData.Add(Point.X)
      DischargeHeadSeriesBleedOpen.YData.Add(Point.Y)
    Next
    DischargeHeadSeriesBleedOpen.Name = "Discharge Head [Bleed Open]"

    BleedOperatingPointSeries.XData.Add(BleedOperatingPoint.X)
    BleedOperatingPointSeries.YData.Add(BleedOperatingPoint.Y)
    BleedOperatingPointSeries.Name = "Bleed Operation"

    DischargeOperatingPointSeries.XData.Add(DischargeOperatingPoint.X)
    DischargeOperatingPointSeries.YData.Add(DischargeOperatingPoint.Y)
    DischargeOperatingPointSeries.Name = "Discharge Operation"

    ' Series indices 3 and 4 must match where the two operating-point series sit in PvSSeriesList.
    ' Reordering the Add calls below would point these records at the wrong series.
    FORMGraph.MSPRecords.Add(New GraphForm.SeriesAndPointIndex(3, 0, BleedOperatingPoint.Y))
    FORMGraph.MSPRecords.Add(New GraphForm.SeriesAndPointIndex(4, 0, DischargeOperatingPoint.Y))

    PvSSeriesList.Add(BleedHeadSeries)
    ' The list order is bleed, bleed-open discharge, bleed-closed discharge. The last two are
    ' swapped compared with the order returned by GetBleedPumpCurves.
    PvSSeriesList.Add(DischargeHeadSeriesBleedOpen)
    PvSSeriesList.Add(DischargeHeadSeriesBleedClosed)
    PvSSeriesList.Add(BleedOperatingPointSeries)
    PvSSeriesList.Add(DischargeOperatingPointSeries)

    Return PvSSeriesList

  End Function

  ''' <summary>
  ''' No series are built here; the caller always receives an empty list.
  ''' </summary>
  Public Function BuildPvSSeries_Slurry_AllCurves(Instruction As RENVEVIAGraphInstruction_PumpvSystem) As List(Of RENVEVIASeries)
    Dim PvSSeriesList As New List(Of RENVEVIASeries)
    Return PvSSeriesList
  End Function

  ''' <summary>A pump's ControlType: OFF (0) means the pump controls nothing.</summary>
  Private Enum ControlTypeEnum
    OFF = 0
  End Enum

  Private Function GetPumpSpeedLocal(ByRef JctIndex As Integer, Optional ByRef ForceActualSpeed As Boolean = False) As Single

    ' Use the actual speed when forced or when the pump is controlling. A performance-curve pump
    ' with control off uses its own Speed; every other pump uses 1.
    If ForceActualSpeed Or JctObj(JctIndex).JPump.IsPumpControlling Then
      Return GetPumpSpeed(JctIndex)
    ElseIf JctObj(JctIndex).JPump.PumpType = PumpTypeEnum.PumpTypeCurve And JctObj(JctIndex).JPump.ControlType = ControlTypeEnum.OFF Then
      Return JctObj(JctIndex).JPump.Speed
    Else
      Return 1
    End If

  End Function

  Private Sub GetPumpConversionFactors(Instruction As RENVEVIAGraphInstruction_PumpvSystem, ByRef PumpWorkingData As PvS_PumpWorkingData, Rho As Single)

    With PumpWorkingData

      'Set mass flow conversion factor
      Select Case Instruction.FlowType
        Case FlowTypeEnum.TYPE_VOLFLOW
          ' Volumetric graph flow is converted to cubic feet per second and multiplied by local
          ' density, so graph flow × factor is a mass flow. Any other flow type leaves the factor
          ' unchanged.
          .FactorFlowToMDot = Convert_To_CFS(Instruction.FlowUnits) * .RhoLocal
        Case FlowTypeEnum.TYPE_MASSFLOW
          .FactorFlowToMDot = Convert_To_lbm_s(Instruction.FlowUnits)
      End Select

      'Set pressure (or head) conversion facor
      Select Case Instruction.PressureType
        Case PressureTypeEnum.TYPE_HGL
          ' Combine the feet-to-graph-units conversion with division by HToP, so a psid value
          ' times this factor gives head in graph units.
          .FactorDPFromPSID = Convert_From_Feet(Instruction.PressureUnits) / .HToP
          .FactorDPFromFeet = Convert_From_Feet(Instruction.PressureUnits)
        Case PressureTypeEnum.TYPE_PRESSURE
          .FactorDPFromPSID = ConvertPressure(1, "", Instruction.PressureUnits)
          ' For pressure units, the per-foot factor is the psid factor times HToP.
          .FactorDPFromFeet = ConvertPressure(1, "", Instruction.PressureUnits) * .HToP
      End Select

    End With

  End Sub

  Private Sub GetTransientPipeParameterConversionFactorAndOffset(ByVal ParameterID As Integer, ByRef Factor As Single, ByRef Offset As Single, ByVal Units As String)

    ' Only the temperature cases set Offset. Every other case, and any ID not listed, leaves the
    ' caller's Offset as it was; an unlisted ID also leaves Factor unchanged.
    Select Case ParameterID
      Case TransPipeSelVarIDEnum.HGLUp, TransPipeSelVarIDEnum.HGLDwn         'Pressure
        ' Absolute pressure units are converted from psia. Any other unit keeps factor 1, so the
        ' stored value passes through unchanged.
        If IsPressAbsolute(Units) Then
          Factor = ConvertPressure(1, "psia", Units)
        Else
          Factor = 1
        End If
      Case TransPipeSelVarIDEnum.TempUp, TransPipeSelVarIDEnum.TempDwn, TransPipeSelVarIDEnum.TempAbsAvg, _
          TransPipeSelVarIDEnum.BoundInsideTemp, TransPipeSelVarIDEnum.Teta, TransPipeSelVarIDEnum.InnerRadiusTempProfile        'Temperature
        GetTemperatureConversionConstants(Units, Factor, Offset)
      Case TransPipeSelVarIDEnum.HeatCap        'Heat capacity
        Factor = Convert_From_DeltaRankine(Units)
      Case TransPipeSelVarIDEnum.ElevUp, TransPipeSelVarIDEnum.ElevDwn, TransPipeSelVarIDEnum.HL, TransPipeSelVarIDEnum.FricLossPipe, TransPipeSelVarIDEnum.CurElev        'Length
        Factor = Convert_From_Feet(Units)
      Case TransPipeSelVarIDEnum.MassFlowUp, TransPipeSelVarIDEnum.MassFlowDwn, TransPipeSelVarIDEnum.MassFlow          'Mass Flow
        Factor = Convert_from_lbm_s(Units)
      Case TransPipeSelVarIDEnum.MassUp, TransPipeSelVarIDEnum.MassDwn, TransPipeSelVarIDEnum.Mass, TransPipeSelVarIDEnum.LiquidMass, TransPipeSelVarIDEnum.VaporMass          'Mass
        Factor = Convert_From_lbm(Units)
      Case TransPipeSelVarIDEnum.FlowUp, TransPipeSelVarIDEnum.FlowDwn, TransPipeSelVarIDEnum.FlowPipe          'Volume Flow
        Factor = Convert_From_CFS(Units)
      Case TransPipeSelVarIDEnum.VolUp, TransPipeSelVarIDEnum.VolDwn, TransPipeSelVarIDEnum.Volume          'Volume
        Factor = Convert_From_Feet_Cubed(Units)
      Case TransPipeSelVarIDEnum.PresSteamDensityUp, TransPipeSelVarIDEnum.PresSteamDensityDwn          'Vapor Densiity
        Factor = Convert_From_lbm_ft3(Units)
      Case TransPipeSelVarIDEnum.IntUP, TransPipeSelVarIDEnum.IntDwn          'Specific Internal Energy
        Factor = Convert_From_Btu_p_lbm(Units)
      Case TransPipeSelVarIDEnum.FlowVeloUp, TransPipeSelVarIDEnum.FlowVeloDwn, TransPipeSelVarIDEnum.PresWaveVeloSteamUp, TransPipeSelVarIDEnum.BoundSurroundVel    'Velocity
        Factor = Convert_From_FPS(Units)
      Case TransPipeSelVarIDEnum.PipeVolume          'Pipe Volume
        Factor = Convert_From_Feet_Cubed(Units)
      Case TransPipeSelVarIDEnum.LiquidCp          'Specific Heat
        Factor = Convert_From_Btu_p_lbm_R(Units)
      Case TransPipeSelVarIDEnum.FTP, TransPipeSelVarIDEnum.BoundaryCondFraction    'Decimal
        Factor = Convert_From_decimal(Units)
      Case TransPipeSelVarIDEnum.LeftRight          'Start (LEft I.E. = 0) or End (Right I.D. =1) of pipe
        Factor = 1
      Case TransPipeSelVarIDEnum.Injector          'No Conversion for this integer
        Factor = 1
      Case TransPipeSelVarIDEnum.SlopePipeDwn          'Slope
        Factor = Convert_From_FtPerFt(Units)
      Case TransPipeSelVarIDEnum.VolFlow          'No Conversion; Flag Value
        Factor = 1
      Case TransPipeSelVarIDEnum.PLossCoef          'Pipe L/D
        Factor = Convert_From_lbm_p_sec_ft(Units)
    End Select
  End Sub

  Private Sub GetTransientJunctionParameterConversionFactorAndOffset(ByVal ParameterID As Integer, ByRef Factor As Single, ByRef Offset As Single, ByVal Units As String)

    Select Case ParameterID
      Case TransJuncSelVarIDEnum.EfficPump          'No Conversion (decimal number)
        Factor = Convert_From_decimal(Units)
      Case TransJuncSelVarIDEnum.ControlSignal, TransJuncSelVarIDEnum.ASD_pump, TransJuncSelVarIDEnum.MOV, _
          TransJuncSelVarIDEnum.PumpFlowOut, TransJuncSelVarIDEnum.CheckValve, TransJuncSelVarIDEnum.BranchVlvXFlow, TransJuncSelVarIDEnum.Pressure_Reduction_Valve, TransJuncSelVarIDEnum.Flow_Control_Valve          'Mass Flow
        Factor = Convert_from_lbm_s(Units)
      Case TransJuncSelVarIDEnum.Surge_tank_mass, TransJuncSelVarIDEnum.ATmv2_mass, TransJuncSelVarIDEnum.ATbig_mass, TransJuncSelVarIDEnum.ATsmall_mass, TransJuncSelVarIDEnum.FlowIntoAT, _
          TransJuncSelVarIDEnum.Vacuum_Liq_vol, TransJuncSelVarIDEnum.VacuumLiquidMoveable, TransJuncSelVarIDEnum.VacuumLiquidDischarge          'Mass
        Factor = Convert_From_lbm(Units)
      Case TransJuncSelVarIDEnum.ASD_Red_Lin, TransJuncSelVarIDEnum.FlowOut_Surge_Tank, TransJuncSelVarIDEnum.FlowOutAT, _
          TransJuncSelVarIDEnum.PumpFlowIn, TransJuncSelVarIDEnum.MOV_Red_Lin, TransJuncSelVarIDEnum.FCV_Red_Lin, TransJuncSelVarIDEnum.PRV_Red_Lin, TransJuncSelVarIDEnum.FlowOutRisHole          'Volume Flow
        Factor = Convert_From_CFS(Units)
      Case TransJuncSelVarIDEnum.SurgeTankVol, TransJuncSelVarIDEnum.ATsmall_vol, TransJuncSelVarIDEnum.ATbig_vol, TransJuncSelVarIDEnum.ATmv2_vol, _
          TransJuncSelVarIDEnum.VacuumLiquidVol, TransJuncSelVarIDEnum.VacuumLiquidMoveableVol, TransJuncSelVarIDEnum.VacuumLiquidDischargeVol, TransJuncSelVarIDEnum.VacuumAirVaporVol, TransJuncSelVarIDEnum.VacuumAirVaporMoveableVol, _
          TransJuncSelVarIDEnum.FlowInRisHole, TransJuncSelVarIDEnum.RisHoleVol          'Volume
        Factor = Convert_From_Feet_Cubed(Units)
      Case TransJuncSelVarIDEnum.Surge_Tank_hgt, TransJuncSelVarIDEnum.Vacuum_Liq_ht, _
          TransJuncSelVarIDEnum.ATbig_hgt, TransJuncSelVarIDEnum.ATsmall_hgt, TransJuncSelVarIDEnum.Floor_height, _
          TransJuncSelVarIDEnum.ATmv2_hgt, TransJuncSelVarIDEnum.X_value, TransJuncSelVarIDEnum.Dist_above_nozzle, _
          TransJuncSelVarIDEnum.RisHoleBottomElev     'Elevation from Transient Extraztion
        Factor = Convert_From_Feet(Units)
      Case TransJuncSelVarIDEnum.deltaKistheHGL,
        TransJuncSelVarIDEnum.WaterDepthKorMCorrect,
        TransJuncSelVarIDEnum.WaterDepthKorMUpdate,
        TransJuncSelVarIDEnum.HGLout,
        TransJuncSelVarIDEnum.HGLinput
        'No conversion (decimal number)
        Factor = 1
      Case TransJuncSelVarIDEnum.AT_Cv, TransJuncSelVarIDEnum.ATbig_Cv, TransJuncSelVarIDEnum.ATsmall_Cv          'No conversion (decimal number)
        Factor = 1
      Case TransJuncSelVarIDEnum.ZetaTotal, TransJuncSelVarIDEnum.Performance_Zeta, TransJuncSelVarIDEnum.Model_TOR
        Factor = 1
      Case TransJuncSelVarIDEnum.CDTotalForTank, TransJuncSelVarIDEnum.CDTotalForFilter, TransJuncSelVarIDEnum.DamperOpenPercent, TransJuncSelVarIDEnum.HVD_PercentOpen          'Loss Coefficient and percentage (unitless)
        Factor = Convert_From_decimal(Units)
      Case TransJuncSelVarIDEnum.IntOut          'Pressure
        If IsPressAbsolute(Units) Then
          Factor = ConvertPressure(1, "psia", Units)
        Else
          Factor = 1
        End If
      Case TransJuncSelVarIDEnum.ASD_VelSpeed, TransJuncSelVarIDEnum.PumpVelSpeed          'Unitless (Decimal Number)
        Factor = Convert_From_decimal(Units)
      Case TransJuncSelVarIDEnum.ATmv2_vacuum_press, TransJuncSelVarIDEnum.ATmv2_liquid_press, TransJuncSelVarIDEnum.ATmv2_use_vapor_pressure, TransJuncSelVarIDEnum.ATmv2_vaporpress          'Pressure
        If IsPressAbsolute(Units) Then
          Factor = ConvertPressure(1, "psia", Units)
        Else
          Factor = 1
        End If
      Case TransJuncSelVarIDEnum.ATmv2_hf, TransJuncSelVarIDEnum.ATmv2_hi          'Elevation
        Factor = Convert_From_Feet(Units)
      Case TransJuncSelVarIDEnum.FlowFromRisHole, TransJuncSelVarIDEnum.deltaMRisHole          'Mass Flow
        Factor = Convert_from_lbm_s(Units)
      Case TransJuncSelVarIDEnum.FlowIntoSUrgeTank, TransJuncSelVarIDEnum.PumpFlowOut_LiquidPumpStation          'Volume Flow
        Factor = Convert_From_CFS(Units)
      Case TransJuncSelVarIDEnum.VelocityIn, TransJuncSelVarIDEnum.VelocityOut          'Velocity
        Factor = Convert_From_FPS(Units)
      Case TransJuncSelVarIDEnum.ATmv2_vacuum_head, TransJuncSelVarIDEnum.ATmv2_liquid_head, TransJuncSelVarIDEnum.ATmv2_vapor_head, TransJuncSelVarIDEnum.ProjSurgeAbove, TransJuncSelVarIDEnum.ProjSurgeBelow          'Pressure (same as IntOut)
        If IsPressAbsolute(Units) Then
          Factor = ConvertPressure(1, "psia", Units)
        Else
          Factor = 1
        End If
      Case TransJuncSelVarIDEnum.RisHoleFThead, TransJuncSelVarIDEnum.ATmv2_change_press, TransJuncSelVarIDEnum.ATmv2_vent_press_change, TransJuncSelVarIDEnum.ATmv2_adjusted_press 'Pressure Head
        Factor = Convert_From_Feet(Units)
      Case TransJuncSelVarIDEnum.PumpVelPower          'Rotational Power Future display in ft-lbf/sec in U.S. Customays ary View
        ' Power goes in two steps: ft-lbf/s to Btu/s, then Btu/s to the requested units.
        Factor = Convert_To_Btu_p_s("ft-lbf/s") * Convert_From_Btu_p_s(Units)
      Case TransJuncSelVarIDEnum.PumpVelTorque, TransJuncSelVarIDEnum.ASD_Torque          'Torque
        Factor = Convert_From_lbf_ft(Units)
      Case TransJuncSelVarIDEnum.Temp_In, TransJuncSelVarIDEnum.Temp_Out, TransJuncSelVarIDEnum.Temperature          'Temperature
        Call GetTemperatureConversionConstants(Units, Factor, Offset)
      Case TransJuncSelVarIDEnum.Pres_Vap_Density, TransJuncSelVarIDEnum.VacuumLiquidDensity, TransJuncSelVarIDEnum.VacuumLiquidMoveableDensity     'Vapor/Liquid Density
        Factor = Convert_From_lbm_ft3(Units)
      Case TransJuncSelVarIDEnum.Enthalpy          'Enthalpy
        Factor = ConvertValue(TransObjTypeEnum.TransObjTypeJct, 1, Units, "BTU")
      Case TransJuncSelVarIDEnum.INTInput          'Specific Energy
        Factor = Convert_From_Btu_p_lbm(Units)
    End Select
  End Sub

  ''' <summary>
  ''' The curves of an interstage bleed pump, in the order BuildPvSSeries_Interstage_AllCurves reads
  ''' them: bleed head, discharge head with the bleed closed, discharge head with the bleed open,
  ''' then the bleed and discharge operating points. This program's pumps have no interstage bleed,
  ''' so the curves come back empty and the operating points undefined (NaN): no data to draw.
  ''' </summary>
  Private Function GetBleedPumpCurves(Instruction As RENVEVIAGraphInstruction_PumpvSystem) As List(Of List(Of PointF))

    Dim BleedCurves As New List(Of List(Of PointF))
    BleedCurves.Add(New List(Of PointF))
    BleedCurves.Add(New List(Of PointF))
    BleedCurves.Add(New List(Of PointF))

    Dim OperatingPoints As New List(Of PointF)
    OperatingPoints.Add(New PointF(Single.NaN, Single.NaN))
    OperatingPoints.Add(New PointF(Single.NaN, Single.NaN))
    BleedCurves.Add(OperatingPoints)

    Return BleedCurves

  End Function

#End Region



End Module
