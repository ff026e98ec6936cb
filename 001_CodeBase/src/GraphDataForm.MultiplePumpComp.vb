' Builds a composite pressure-versus-flow curve for several pumps joined in series or in parallel,
' and returns it as DevExpress chart series. The settings come from this form's combo boxes, text
' boxes and checked pump list. The function first maps each PumpCalcList entry to a junction index
' and collects per-pump density, speed and unit factors, then appends a running explanation to the
' shared CurveExplanationString. At each flow point it evaluates every pump through CompressorDP
' and sums the heads for series or averages them for parallel. When corrected curves are
' requested, it also subtracts pump-station piping losses.
Option Strict On
Option Explicit On

Imports DevExpress.XtraCharts

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Winforms Controls"
#End Region

#Region "Multiple Pump Station Graphing"
    ''' <summary>
    ''' Returns the uncorrected series, the corrected series, or neither, depending on
    ''' ShowOriginalCurves, ShowCorrectedCurves and whether PumpCurveExists reports a curve.
    ''' PumpSpeed only picks the legend text. ErrorFlag is set True only on the exit paths below the
    ''' normal Return.
    ''' </summary>
    Public Function DrawMultiplePumpSystemCurveOnlyPumpComp(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean, Optional ByVal PumpSpeed As Graph.AORPORProcessor.PumpSpeedEnum = Graph.AORPORProcessor.PumpSpeedEnum.None) As List(Of Series)
        '*** main logic:
        '*** repeat for each total flow increment
        '*** accumulate flow thru each pump
        '*** accumulate pressure deltap for each pump
        Dim PressureLoss As Single
        Dim DataSeriesList As New List(Of Series)
        Dim LastPoint As Single
        Dim XIncrement As Single
        Dim PrevPressureLoss As Single

        Dim PtIndex As Integer
        Dim ReturnedListPtr As Integer
        Dim DeltaPe(), PressureData() As Single
        Dim DeltaPn As Single
        Dim FlowData(), FlowTemp(), SrcFlowRateForAllPumps() As Single
        Dim NumberOfCurvesToGraph As Integer
        Dim CalcDensity(), RelativeDensity() As Single
        Dim PumpSpeedAtEachPoint() As Single
        Dim FlowFractionForEachPump() As Single
        Dim PumpStationIndex() As Integer
        Dim CurveIsPumpCurve, CurveIsFromData, CurveIsConstantCurve As Boolean
        Dim DataPoints As Integer
        Dim ExpText As String
        Dim JctPressure(MaxJctIndex) As Double
        Dim ResultsArray(MaxJctIndex, 4) As Single
        Dim TotalFlowNew As Single
        Dim JctFlowRate As Double
        Dim TotalFlow As Single
        Dim TotalPressureLoss As Single
        Dim MaxPressureLoss As Single
        Dim GraphedPressure As Single
        Dim CurveIndex As Integer
        Dim PumpNumber As Double
        Dim FlowDelta As Single
        Dim Err1stCheck As Boolean
        Dim SingularPumpFlow As Single
        Dim PumpStationCorrectedDP As Double
        Dim XDataName As String = ""
        Dim YDataName As String = ""
        Dim XDataNum As Integer
        Dim YDataNum As Integer
        Dim JunctionArray() As Integer
        '*** CAUTION, if you change any of the bahavior of this routine you MUST also modify the GenerateMultiPumpStationFromData routine

        NumberOfCurvesToGraph = PumpCalcList.Count
        ' With no pumps, Exit Function returns the function's default value, Nothing, rather than
        ' an empty list, and ErrorFlag is left unchanged.
        If NumberOfCurvesToGraph = 0 Then
            Exit Function
        End If
        ' The arrays are sized NumberOfCurvesToGraph + 1 so pumps can be indexed 1..N. Element 0
        ' is never filled.
        FlowTemp = New Single(NumberOfCurvesToGraph) {}
        SrcFlowRateForAllPumps = New Single(NumberOfCurvesToGraph) {}
        JunctionArray = New Integer(NumberOfCurvesToGraph) {}
        RelativeDensity = New Single(NumberOfCurvesToGraph) {}
        FlowData = New Single(NumberOfCurvesToGraph) {}
        PressureData = New Single(NumberOfCurvesToGraph) {}
        DeltaPe = New Single(NumberOfCurvesToGraph) {}
        PumpSpeedAtEachPoint = New Single(NumberOfCurvesToGraph) {}
        FlowFractionForEachPump = New Single(NumberOfCurvesToGraph) {}
        PumpStationIndex = New Integer(NumberOfCurvesToGraph) {}
        CalcDensity = New Single(NumberOfCurvesToGraph) {}

        ' The flag is set True here and never changed, so every explanation branch below runs.
        Err1stCheck = True
        ExpText = ""

        'CurveExplanationString = explanation output, appended to this string
        If cmb_PvSGenerationMethod.SelectedIndex = 1 Then
            CurveIsFromData = True
            CurveIsPumpCurve = False
        Else
            CurveIsFromData = False
            CurveIsPumpCurve = True
        End If
        If Err1stCheck Then
            ExpText = "Number of Pumps in Composite Curve = " & NumberOfCurvesToGraph
            CurveExplanationString = CurveExplanationString & vbCr & ExpText
            ExpText = ""
        End If

        ' Combo index 1 selects the parallel layout (CurveIndex 1). Every other index is treated
        ' as series (CurveIndex 0).
        If cmb_PvSCurveType.SelectedIndex = 1 Then 'must be combo box selection index for parallel composite curve
            CurveIndex = 1
            If Err1stCheck = True Then
                ExpText = "Parallel"
            End If
        Else
            CurveIndex = 0
            If Err1stCheck = True Then
                ExpText = "Series"
            End If
        End If

        If Err1stCheck Then
            ExpText = "Pump Relationship: " & ExpText
            CurveExplanationString = CurveExplanationString & vbCr & ExpText
            ExpText = ""
        End If

        Dim JctCounter As Integer = 0
        ' JctCounter is incremented before use, so JunctionArray and PumpStationIndex are filled
        ' from 1 in PumpCalcList order.
        For Each PumpCalc As GraphMultiPump In PumpCalcList
            JctCounter = JctCounter + 1
            JunctionArray(JctCounter) = JctIndexFromTag(PumpCalc.Tag)
            ' PumpStationIndex is filled only under this same condition, which is the condition
            ' that guards its use in the point loop.
            If EnableMisaVoFeatures And ShowCorrectedCurves Then
                PumpStationIndex(JctCounter) = GetPumpStationIndex(JunctionArray(JctCounter))
            End If

            If Err1stCheck Then
                If Len(ExpText) = 0 Then
                    ExpText = "Pumps included in curve:"
                    CurveExplanationString = CurveExplanationString & vbCr & ExpText
                End If
                ExpText = vbTab & JctObj(JunctionArray(JctCounter)).NumberAndName(True, 1, True)
                CurveExplanationString = CurveExplanationString & vbCr & ExpText
            End If
        Next
        If Err1stCheck Then
            ExpText = ""
        End If

        CurveIsConstantCurve = PumpCurveExists()

        XDataName = cmb_PvSXUnits.Text
        YDataName = cmb_PvSYUnits.Text
        XDataNum = 1
        YDataNum = 1
        ' The entered point count minus one is the number of intervals, so the point loop runs
        ' DataPoints + 1 times. For example, 11 points gives 10 intervals.
        DataPoints = CInteger(cmb_PvSDataPoints.Text, False) - 1

        For ReturnedListPtr = 1 To NumberOfCurvesToGraph
            ' Each pump's density is taken from its first connected pipe. Speed is read once per
            ' pump, and flow is split equally, so 4 pumps each get 0.25.
            CalcDensity(ReturnedListPtr) = CSng(DensityStaticInPipe(JctObj(JunctionArray(ReturnedListPtr)).PipeIndex(1), 2, -1.0E+20))
            RelativeDensity(ReturnedListPtr) = CSng(CalcDensity(ReturnedListPtr) * SystemData.Gravity * 0.0069444438888889)
            PumpSpeedAtEachPoint(ReturnedListPtr) = GetPumpSpeedLocal(JunctionArray(ReturnedListPtr), False)
            FlowFractionForEachPump(ReturnedListPtr) = 1.0F / NumberOfCurvesToGraph
        Next 'ReturnedListPtr
        If Err1stCheck Then
            ExpText = "Curves shown as:"
            ExpText = ExpText & vbCr & vbTab & PressureParameterText(YDataNum, 0, 0, False)
            ExpText = ExpText & " in " & YDataName & " vs."
            ExpText = ExpText & vbCr & vbTab & FlowParameterText(XDataNum, 0)
            ExpText = ExpText & " in " & XDataName
            CurveExplanationString = CurveExplanationString & vbCr & ExpText
        End If

        ' In parallel, the entered flow range is the composite total, so it is divided into one
        ' pump's share. For example, 0 to 300 with 3 pumps gives 0 to 100 per pump, which is
        ' multiplied back by 3 when graphed.
        Select Case CurveIndex
            Case 1
                FlowDelta = CSingle(txt_PvSFlowStart.Text, False, False) / NumberOfCurvesToGraph
                LastPoint = CSingle(txt_PvSFlowEnd.Text, False, False) / NumberOfCurvesToGraph
            Case 0
                FlowDelta = CSingle(txt_PvSFlowStart.Text, False, False)
                LastPoint = CSingle(txt_PvSFlowEnd.Text, False, False)
        End Select 'CurveIndex
        XIncrement = (LastPoint - FlowDelta) / DataPoints
        ' A zero start is moved up to one increment unless the MisaVo features are on. For
        ' example, 0 to 100 over 10 intervals starts at 10, and XIncrement keeps its value from
        ' before the change.
        If FlowDelta = 0 And Not EnableMisaVoFeatures Then FlowDelta = XIncrement
        For ReturnedListPtr = 1 To NumberOfCurvesToGraph 'loop #30
            With JctObj(JunctionArray(ReturnedListPtr)).JPump
                ' XDataNum and YDataNum are both fixed at 1 above, so only the Case 1 branches
                ' run. FlowData becomes the factor from graph flow units to lbm/s, and
                ' PressureData becomes the factor into the chosen pressure units.
                Select Case XDataNum
                    Case 0
                        FlowData(ReturnedListPtr) = CSng(Convert_To_CFS(cmb_PvSXUnits.Text) * CalcDensity(ReturnedListPtr))
                    Case 1
                        FlowData(ReturnedListPtr) = CSng(Convert_To_lbm_s(cmb_PvSXUnits.Text))
                End Select
                Select Case YDataNum
                    Case 0
                        PressureData(ReturnedListPtr) = CSng(Convert_From_Feet(cmb_PvSYUnits.Text) / RelativeDensity(ReturnedListPtr))
                        DeltaPe(ReturnedListPtr) = CSng(Convert_From_Feet(cmb_PvSYUnits.Text))

                    Case 1
                        PressureData(ReturnedListPtr) = CSng(ConvertPressure(1.0F, "", cmb_PvSYUnits.Text, -1))
                        DeltaPe(ReturnedListPtr) = CSng(ConvertPressure(1.0F, "", cmb_PvSYUnits.Text, -1) * RelativeDensity(ReturnedListPtr))
                End Select
            End With
        Next 'ReturnedListPtr #30
        If Err1stCheck Then
            ExpText = "Operating point for each pump:"
            JctCounter = 0
            ' JctCounter counts only checked items, so the checked entries must correspond, in
            ' order, to the JunctionArray entries built from PumpCalcList.
            With chklst_PvSMultiplePumps

                For ArrayPtr1 As Integer = 0 To .Items.Count - 1
                    If .GetItemChecked(ArrayPtr1) Then
                        JctCounter = JctCounter + 1
                        If Err1stCheck Then
                            ExpText = ExpText & vbCr
                            ExpText = ExpText & vbTab & JctObj(JunctionArray(JctCounter)).NumberAndName(True, 1, True)
                            Select Case XDataNum
                                Case 0
                                    ' GetJctOutputVars fills JctPressure for all junctions, and
                                    ' the pump's own entry is then read by its junction index. The
                                    ' flow value is shown in the X units and the negated pressure
                                    ' value in the Y units.
                                    GetJctOutputVars(JctPressure, 30, XDataName, 0, True, -1, False, 3)
                                Case 1
                                    GetJctOutputVars(JctPressure, 29, XDataName, 0, True, -1, False, 3)
                            End Select 'XDataNum
                            PumpNumber = JctPressure(JunctionArray(JctCounter))
                            ExpText = ExpText & vbTab & FormattedNumber(PumpNumber, PumpNumber, PumpNumber, -1)
                            ExpText = ExpText & " " & XDataName
                            Select Case YDataNum
                                Case 1
                                    GetJctOutputVars(JctPressure, 6, YDataName, 0, True, -1, False, 3)
                                Case 0
                                    GetJctOutputVars(JctPressure, 11, YDataName, 0, True, -1, False, 3)
                            End Select  'YDataNum
                            PumpNumber = -JctPressure(JunctionArray(JctCounter))
                            ExpText = ExpText & vbTab & FormattedNumber(PumpNumber, PumpNumber, PumpNumber, -1)
                            ExpText = ExpText & " " & YDataName
                            ' The flow fraction is shown as a percentage. For example, 3 pumps
                            ' each show 33.3.
                            PumpNumber = FlowFractionForEachPump(JctCounter) * 100
                            ExpText = ExpText & vbTab & "Percent of total flow = " & FormattedNumber(PumpNumber, PumpNumber, PumpNumber, -1)
                        End If
                    End If
                Next ArrayPtr1
                CurveExplanationString = CurveExplanationString & vbCr & ExpText
            End With
            CurveExplanationString = CurveExplanationString & vbCr
        End If

        If Err1stCheck And CurveIsConstantCurve Then
            CurveExplanationString = CurveExplanationString & vbCr
            ExpText = "PLOTTING PUMP CURVE"
            CurveExplanationString = CurveExplanationString & vbCr & ExpText
            CurveExplanationString = CurveExplanationString & vbCr
        End If

        MaxPressureLoss = 0
        ' When PumpCurveExists is False, no series is built and the list returned below stays
        ' empty.
        If CurveIsConstantCurve Then

            With FORMGraph
                Dim SingularPumpDataSeries As DevExpress.XtraCharts.Series

                ' Both series are created even when only one of them is later added to the
                ' returned list.
                SingularPumpDataSeries = FORMGraph.GraphSeriesSwiftNew()

                Dim SingularPumpDataSeriesCorrected As DevExpress.XtraCharts.Series = FORMGraph.GraphSeriesSwiftNew()

                For PtIndex = 1 To DataPoints + 1 ' loop 60
                    ' Flow is spread evenly from FlowDelta to LastPoint. For example, with
                    ' FlowDelta 10, LastPoint 100 and 10 intervals, point 1 is 10, point 11 is
                    ' 100, and the step is 9.
                    SingularPumpFlow = CSng(CDbl(PtIndex - 1) / DataPoints * (LastPoint - FlowDelta) + FlowDelta)
                    PressureLoss = 0
                    PrevPressureLoss = 0
                    For ReturnedListPtr = 1 To NumberOfCurvesToGraph

                        ' Each pump is evaluated at the same flow, converted to lbm/s, with its
                        ' speed scaled by 100 and its own density. The result is converted into
                        ' the graph's pressure units.
                        DeltaPn = CSng(CompressorDP(JunctionArray(ReturnedListPtr), CDbl(SingularPumpFlow * FlowData(ReturnedListPtr)), True, _
                                PumpSpeedAtEachPoint(ReturnedListPtr) * 100, False, False, CalcDensity(ReturnedListPtr)) * PressureData(ReturnedListPtr))
                        ' A negative result is clamped to 0, so a pump past the end of its curve
                        ' adds nothing instead of pulling the total down.
                        If DeltaPn < 0 Then DeltaPn = 0

                        PressureLoss = PressureLoss + DeltaPn
                        If Err1stCheck Then

                            ' FlowFractionForEachPump times NumberOfCurvesToGraph is 1, so this
                            ' reported flow equals SingularPumpFlow.
                            JctFlowRate = FlowFractionForEachPump(ReturnedListPtr) * NumberOfCurvesToGraph * SingularPumpFlow
                            ExpText = "Pump " & JctObj(JunctionArray(ReturnedListPtr)).NumberAndName(True, 1, True) & ", Flow =" & FormattedNumber(JctFlowRate, JctFlowRate, JctFlowRate, -1) & " " & XDataName
                            ExpText = ExpText & ", Pressure/Head =" & FormattedNumber(DeltaPn, DeltaPn, DeltaPn, -1) & " " & YDataName
                            CurveExplanationString = CurveExplanationString & vbCr & ExpText
                        End If


                        If EnableMisaVoFeatures And ShowCorrectedCurves Then
                            ' The piping loss is interpolated at the pump's flow in lbm/s and
                            ' subtracted after PressureLoss was accumulated. The uncorrected total
                            ' therefore excludes it, and the corrected value is not clamped at
                            ' zero.
                            PumpStationCorrectedDP = PumpStationInfo(PumpStationIndex(ReturnedListPtr)).PumpStationPipingdP.GetInterpolatedValue((FlowFractionForEachPump(ReturnedListPtr) * NumberOfCurvesToGraph * SingularPumpFlow * FlowData(ReturnedListPtr)), 1, True, False, 0)
                            DeltaPn = CSng(DeltaPn - PumpStationCorrectedDP * PressureData(ReturnedListPtr))
                            PrevPressureLoss = PrevPressureLoss + DeltaPn
                            If Err1stCheck Then
                                ExpText = "  Pump Station Piping Loss = " & FormattedNumber(PumpStationCorrectedDP, PumpStationCorrectedDP, PumpStationCorrectedDP, -1) & " psid (" & FormattedNumber(PumpStationCorrectedDP * PressureData(ReturnedListPtr), PumpStationCorrectedDP * PressureData(ReturnedListPtr), PumpStationCorrectedDP * PressureData(ReturnedListPtr), -1) & " " & YDataName & ") @ " & FormattedNumber(JctFlowRate * FlowData(ReturnedListPtr), JctFlowRate * FlowData(ReturnedListPtr), JctFlowRate * FlowData(ReturnedListPtr), -1) & " lbm/s (" & FormattedNumber(JctFlowRate, JctFlowRate, JctFlowRate, -1) & " " & XDataName & ")"
                                CurveExplanationString = CurveExplanationString & vbCr & ExpText
                            End If
                        End If
                    Next 'ReturnedListPtr

                    ' Parallel averages the heads and multiplies flow by the pump count. For
                    ' example, pumps giving 50, 40 and 30 at 100 each plot 40 at 300. Series sums
                    ' them, plotting 120 at 100.
                    Select Case CurveIndex
                        Case 1
                            PressureLoss = PressureLoss / NumberOfCurvesToGraph
                            TotalFlowNew = SingularPumpFlow * NumberOfCurvesToGraph
                            PrevPressureLoss = PrevPressureLoss / NumberOfCurvesToGraph
                            If Err1stCheck Then '*** explanation write
                                TotalFlow = NumberOfCurvesToGraph * SingularPumpFlow
                                TotalPressureLoss = CSng(PressureLoss)
                            End If

                        Case 0
                            PressureLoss = PressureLoss
                            TotalFlowNew = SingularPumpFlow
                            If Err1stCheck Then '*** explanation write
                                TotalFlow = SingularPumpFlow
                                TotalPressureLoss = CSng(PressureLoss)
                            End If

                    End Select
                    If Err1stCheck Then
                        ExpText = "Graphed Data Point #" & PtIndex & " Composite Pump Flow = " & FormattedNumber(TotalFlow, TotalFlow, TotalFlow, -1)
                        ExpText = ExpText & vbCr & "Graphed Data Point #" & PtIndex & " Composite Pump Pressure/Head = " & FormattedNumber(TotalPressureLoss, TotalPressureLoss, TotalPressureLoss, -1)
                        CurveExplanationString = CurveExplanationString & vbCr & ExpText

                        If ShowCorrectedCurves Then
                            ExpText = "  Corrected Data Point #" & PtIndex & " Composite Pump Flow = " & FormattedNumber(TotalFlowNew, TotalFlowNew, TotalFlowNew, -1) & " " & XDataName
                            ExpText = ExpText & ", Pump Pressure/Head = " & FormattedNumber(PrevPressureLoss, PrevPressureLoss, PrevPressureLoss, -1) & " " & YDataName
                            CurveExplanationString = CurveExplanationString & vbCr & ExpText
                        End If
                        CurveExplanationString = CurveExplanationString & vbCr
                    End If


                    ' Both series share the composite flow TotalFlowNew as X. The uncorrected
                    ' series takes PressureLoss, and the corrected series takes PrevPressureLoss.
                    GraphedPressure = PressureLoss

                    FORMGraph.GraphSeriesAddPoint(SingularPumpDataSeries, TotalFlowNew, GraphedPressure, True)
                    ' The running maximum covers uncorrected points only.
                    MaxPressureLoss = CSng(CommonNumbers.Maximum(PressureLoss, MaxPressureLoss))

                    If ShowCorrectedCurves Then
                        FORMGraph.GraphSeriesAddPoint(SingularPumpDataSeriesCorrected, TotalFlowNew, PrevPressureLoss, True)

                    End If

                Next 'PtIndex

                ' The uncorrected series is returned only when corrected curves are not requested.
                ' Requesting both returns just the corrected one.
                If ShowOriginalCurves And (Not ShowCorrectedCurves) Then
                    Select Case PumpSpeed
                        Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                            SingularPumpDataSeries.LegendText = "Composite:Uncorrected:Full:100%"
                        Case Else
                            SingularPumpDataSeries.LegendText = "Composite:Uncorrected:A:?"
                    End Select
                    DataSeriesList.Add(SingularPumpDataSeries)
                End If

                If ShowCorrectedCurves Then
                    Select Case PumpSpeed
                        Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                            SingularPumpDataSeriesCorrected.LegendText = "Composite:Corrected:FULL:100%"
                        Case Else
                            SingularPumpDataSeriesCorrected.LegendText = "Composite:Corrected:A:"
                    End Select
                    DataSeriesList.Add(SingularPumpDataSeriesCorrected)

                End If
            End With 'with multi-pump graph form

        End If

        '*** FINISH REPORT
        ExpText = ""
        Graph.FormGraphCancel.DisplayStatus(ExpText, True)
        ' Without a pump curve, the form's usage type is switched to system-curve graphing.
        If CurveIsConstantCurve = False Then mFormUsageType = formusageEnum.formusageGraphSystemCurve
        Graph.FormGraphCancel.DisplayStatus("", True)
        Return DataSeriesList

' This exit marks the call as failed and returns whatever series were collected before it.
SubExitRoutine:
        Graph.FormGraphCancel.DisplayStatus("", True)
        ErrorFlag = True
        Return DataSeriesList

' Shows the error description in a message box and then continues at SubExitRoutine, so the caller
' receives ErrorFlag = True.
ErrorHandler:
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume SubExitRoutine


    End Function

#End Region

End Class
