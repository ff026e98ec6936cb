' Builds chart series for one selected pump or compressor junction by sampling its pressure/head
' curve at evenly spaced flows taken from the form's text boxes and combo boxes. Each flow is
' converted to lbm/s and passed to SOLVMOD2.CompressorDP at the chosen speed; the result is
' converted to the selected y units, and flows past the runout flow are held at the runout point.
' AORPORProc must receive AddPump before the loop, ProcessPoints for each point, and then
' FinalizePoints, for the uncorrected series and, when requested, the corrected one. Every sampled
' point is also appended as text to CurveExplanationString. Option Compare Text makes the "none"
' unit checks ignore case.
Option Compare Text

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "System Curve"

#Region "Draw"

    ''' <summary>
    ''' Each series is added only when its Show argument and the matching PumpCalcList(0) option
    ''' both allow it. If no pump curve exists, an empty list is returned; if neither series would
    ''' be plotted, the early exit returns Nothing. ErrorFlag is not assigned here. PumpSpeed
    ''' selects full speed, minimum speed or the pump's actual speed, and the default None falls
    ''' into the actual-speed case.
    ''' </summary>
    Private Function DrawSinglePumpSystemCurveOnlyPumpComp(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean, Optional ByVal PumpSpeed As Graph.AORPORProcessor.PumpSpeedEnum = Graph.AORPORProcessor.PumpSpeedEnum.None) As List(Of DevExpress.XtraCharts.Series)

        Dim tempseries As New List(Of DevExpress.XtraCharts.Series)

        Dim SeriesArray() As Double

        Dim i As Integer
        Dim PumpFlow, PumpSysHead, PumpSysHeadCorrected As Single
        Dim xUnitCode, yDataPointUnitCode As Integer
        Dim MinFlow, MaxFlow, FlowInterval As Single

        Dim yUnitsText As String
        Dim XUnitsText As String
        Dim Arr() As Single
        Dim ConversionFactor1, ConversionFactor2, Factor As Single
        Dim DataPoints As Integer
        Dim SystemHead As Single
        Dim RunoutFlow As Single
        Dim PumpStationNumber, JunctionIndex As Integer
        Dim ConversionFactor As Single
        Dim FirstPass As Boolean
        Dim GraphedPoints As Integer
        Dim PumpStationBreakFlag As Boolean
        Dim RunoutPoint As Single
        Dim RunoutHead, RunoutHeadCorrected, SystemHeadCorrected As Single
        Dim seriesPump As DevExpress.XtraCharts.Series
        Dim seriesPumpCorrected As DevExpress.XtraCharts.Series
        Dim PumpSpeedSelectedPump As Single
        Dim SystemLineFlow As Single
        Dim ts As String
        Dim ProcessCurve As Boolean
        Dim PumpStationPipingLoss As Double
        Dim PumpStationHead As Single
        Dim PumpStationPipeDensity As Single


        'Inits
        SeriesArray = New Double(GlobalMod.MaxJctIndex) {}
        ReDim Arr(4)

        ' FirstPass is never cleared in this method, so explanation text is written for every
        ' point.
        FirstPass = True
        GraphedPoints = 0

        ProcessCurve = PumpCurveExists()

        ' Indexing (0) needs at least one pump selected in the tree view, and only the first
        ' selected pump is drawn.
        JunctionIndex = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).index
        XUnitsText = cmb_PvSXUnits.Text
        yUnitsText = cmb_PvSYUnits.Text

        xUnitCode = 1
        yDataPointUnitCode = 1

        ' DataPoints holds the number of intervals, one less than the combo's point count, so the
        ' loop below yields the full count of points. For example, 11 points from 0 to 100 give a
        ' FlowInterval of 10.
        DataPoints = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1
        MinFlow = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
        MaxFlow = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)
        FlowInterval = (MaxFlow - MinFlow) / DataPoints


        ' Without the MisaVo features, a zero start flow is moved up by one interval. Because the
        ' loop recomputes the span from the new MinFlow, 11 points over 0–100 become 10, 19, 28 …
        ' 100.
        If MinFlow = 0 And Not EnableMisaVoFeatures Then
            MinFlow = FlowInterval
        End If


        With JctObj(JunctionIndex).JPump

            ' This is the density in the junction's first connected pipe. It links volume and mass
            ' flow in the conversions below and is also passed to CompressorDP.
            PumpStationPipeDensity = CSng(SOLVMOD2.DensityStaticInPipe(JctObj(JunctionIndex).PipeIndex(1), 2, -1.0E+20))


            ' ConversionFactor1 relates the pump's stored flow units to the graph's x units, so
            ' dividing the configured runout flow by it gives runout in graph units. Because
            ' xUnitCode is set to 1 above, the mass branch of each inner Select is taken, and for
            ' a volumetric pump the pipe density bridges the two unit kinds. FlowUnits "none"
            ' gives 0.
            Select Case .FlowUnits
                Case "none"
                    ConversionFactor1 = 0
                Case Else
                    Select Case .FlowType
                        Case 0 ' Volumetric
                            Select Case xUnitCode
                                Case 0 '  Volumetric
                                    ConversionFactor1 = UNITS.Convert_From_CFS(.FlowUnits) * UNITS.Convert_To_CFS((cmb_PvSXUnits.Text))
                                Case 1 ' Mass
                                    ConversionFactor1 = UNITS.Convert_From_CFS(.FlowUnits) * (UNITS.Convert_To_lbm_s((cmb_PvSXUnits.Text)) / PumpStationPipeDensity)
                            End Select
                        Case 1
                            Select Case xUnitCode
                                Case 0
                                    ConversionFactor1 = UNITS.Convert_from_lbm_s(.FlowUnits) * (UNITS.Convert_To_CFS((cmb_PvSXUnits.Text)) * PumpStationPipeDensity)
                                Case 1
                                    ConversionFactor1 = UNITS.Convert_from_lbm_s(.FlowUnits) * UNITS.Convert_To_lbm_s((cmb_PvSXUnits.Text))
                            End Select
                    End Select
            End Select

            If .PressureUnits = "none" Then
                ConversionFactor2 = 0
            Else
                ConversionFactor2 = UNITS.ConvertPressure(1, .PressureUnits, cmb_PvSYUnits.Text, -1)
            End If

        End With


        ' Factor turns a graph x flow into lbm/s, the unit used for CompressorDP and the
        ' piping-loss lookup. It multiplies every sampled flow.
        Select Case xUnitCode
            Case 0
                Factor = UNITS.Convert_To_CFS((cmb_PvSXUnits.Text)) * PumpStationPipeDensity
            Case 1
                Factor = UNITS.Convert_To_lbm_s((cmb_PvSXUnits.Text))
        End Select
        ' ConversionFactor scales a pressure in the default units, which the explanation text
        ' labels psid, into the selected y units. It is applied to both CompressorDP results and
        ' piping losses.
        ConversionFactor = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)

        If ProcessCurve = True Then

            Dim PlotPump As Boolean = False
            Dim PlotCorrected As Boolean = False


            ' Each case sets the speed fraction for the curve, whether the uncorrected curve is
            ' plotted, and the runout flow in graph units scaled by that speed.
            Select Case PumpSpeed
                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                    PumpSpeedSelectedPump = 1
                    JunctionIndex = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).index
                    ' The full-speed curve is plotted only when the pump's local speed is not
                    ' already 1 and the full-speed option is on.
                    If GetPumpSpeedLocal(JunctionIndex, False) <> 1 And PumpCalcList(0).showFull Then
                        PlotPump = True
                    End If
                    RunoutFlow = JctObj(JunctionIndex).JPump.PumpConfig(JctObj(JunctionIndex).JPump.CurrentConfig).RunoutFlow / ConversionFactor1 * PumpSpeedSelectedPump

                Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                    ' A minimum speed is used only when it lies strictly between 0 and 1 and
                    ' ShowMin is on. Otherwise the speed falls back to 1 and nothing is plotted
                    ' for this case. At a minimum speed of 0.6, a full-speed runout of 200 graph
                    ' units becomes 120.
                    If JctObj(JunctionIndex).JPump.MinPumpSpeed > 0 And JctObj(JunctionIndex).JPump.MinPumpSpeed < 1 And PumpCalcList(0).ShowMin Then
                        PumpSpeedSelectedPump = JctObj(JunctionIndex).JPump.MinPumpSpeed
                        PlotPump = True
                    Else
                        PumpSpeedSelectedPump = 1
                    End If
                    RunoutFlow = JctObj(JunctionIndex).JPump.PumpConfig(JctObj(JunctionIndex).JPump.CurrentConfig).RunoutFlow / ConversionFactor1 * PumpSpeedSelectedPump


                ' Only this case can set PlotCorrected, so a corrected series is returned for the
                ' actual-speed curve alone.
                Case Else
                    PumpSpeedSelectedPump = GetPumpSpeedLocal(JunctionIndex, False)
                    If PumpCalcList(0).showCatalog Then
                        PlotPump = True
                    End If
                    If PumpCalcList(0).showCorrected Then
                        PlotCorrected = True
                    End If

                    ' A stored pump Speed other than 1 scales the runout directly; otherwise the
                    ' speed from GetPumpSpeedLocal is used.
                    If JctObj(JunctionIndex).JPump.Speed <> 1 Then
                        RunoutFlow = JctObj(JunctionIndex).JPump.PumpConfig(JctObj(JunctionIndex).JPump.CurrentConfig).RunoutFlow / ConversionFactor1 * JctObj(JunctionIndex).JPump.Speed
                    Else
                        RunoutFlow = JctObj(JunctionIndex).JPump.PumpConfig(JctObj(JunctionIndex).JPump.CurrentConfig).RunoutFlow / ConversionFactor1 * PumpSpeedSelectedPump
                    End If

            End Select


            ' Leaving here skips every AORPORProc call and leaves the function value unset, so the
            ' caller gets Nothing instead of a list.
            If PlotPump = False And PlotCorrected = False Then
                Exit Function
            End If

            PumpStationBreakFlag = False


            PumpStationHead = 0.0


            ' Both series are created even when only one will be returned. The corrected series is
            ' filled only when ShowCorrectedCurves is set.
            seriesPump = FORMGraph.GraphSeriesSwiftNew()
            seriesPumpCorrected = FORMGraph.GraphSeriesSwiftNew()


            ' The processor is registered for this junction and speed before any points reach it:
            ' once for the uncorrected curve and, when requested, once for the corrected one.
            AORPORProc.AddPump(JunctionIndex, PumpSpeed, False, cmb_PvSXUnits.Text)
            If ShowCorrectedCurves Then
                AORPORProc.AddPump(JunctionIndex, PumpSpeed, True, cmb_PvSXUnits.Text)
            End If


            If FirstPass And ProcessCurve Then

                CurveExplanationString &= vbCr
                ts = "PLOTTING PUMP CURVE"
                CurveExplanationString &= vbCr & ts
                CurveExplanationString &= vbCr
            End If

            With FORMGraph
                ' The loop runs from 1 to DataPoints + 1, so both MinFlow and MaxFlow are sampled.
                For i = 1 To DataPoints + 1
                    PumpFlow = ((i - 1) / DataPoints * (MaxFlow - MinFlow) + MinFlow)
                    ' The first sample at or beyond a positive runout is pulled back to exactly
                    ' the runout flow. The flag keeps later samples from being pulled back. With a
                    ' runout of 50 and samples 46, 55, 64, the 55 becomes 50.
                    If PumpFlow >= RunoutFlow And RunoutFlow > 0 And PumpStationBreakFlag = False Then
                        PumpFlow = RunoutFlow
                        PumpStationBreakFlag = True
                    End If

                    ' Flow is passed in lbm/s and speed as a percentage, so 0.85 becomes 85. The
                    ' returned pressure rise is scaled to y units, and negative values are clamped
                    ' to zero below.
                    PumpSysHead = SOLVMOD2.CompressorDP(JunctionIndex, PumpFlow * Factor, True, PumpSpeedSelectedPump * 100, False, False, PumpStationPipeDensity) * ConversionFactor


                    If PumpSysHead < 0 Then
                        PumpSysHead = 0
                    End If


                    If FirstPass Then

                        CurveExplanationString &= vbCr & "Graphed Data Point #" & CStr(i) & " Pump Flow = " & CommonNumbers.FormattedNumber(PumpFlow, PumpFlow, PumpFlow, -1) & " " & XUnitsText & ", Pump Pressure/Head = " & CommonNumbers.FormattedNumber(PumpSysHead, PumpSysHead, PumpSysHead, -1) & " " & yUnitsText


                    End If


                    ' The corrected head subtracts the station piping loss, interpolated at the
                    ' mass flow. It is computed only when the MisaVo features and corrected curves
                    ' are both on; otherwise PumpSysHeadCorrected stays at its default of 0.
                    If EnableMisaVoFeatures And ShowCorrectedCurves Then
                        Try
                            ' A failed lookup is swallowed, which leaves the previous point's loss
                            ' in place (0 before the first successful lookup).
                            PumpStationPipingLoss = PumpStationInfo(PumpStationNumber).PumpStationPipingdP.GetInterpolatedValue(PumpFlow * Factor, 1, True, False, 0)
                        Catch ex As Exception

                        End Try

                        PumpSysHeadCorrected = PumpSysHead - PumpStationPipingLoss * ConversionFactor

                        If FirstPass Then

                            Dim ps1 As String = "  Pump Station Piping Loss = " & CommonNumbers.FormattedNumber(PumpStationPipingLoss, PumpStationPipingLoss, PumpStationPipingLoss, -1) & " psid (" & CommonNumbers.FormattedNumber(PumpStationPipingLoss * ConversionFactor, PumpStationPipingLoss * ConversionFactor, PumpStationPipingLoss * ConversionFactor, -1) & " " & yUnitsText & ")"



                            CurveExplanationString = CurveExplanationString & vbCr & ps1 & " @ " & CommonNumbers.FormattedNumber(PumpFlow * Factor, PumpFlow * Factor, PumpFlow * Factor, -1) & " lbm/s (" & CommonNumbers.FormattedNumber(PumpFlow, PumpFlow, PumpFlow, -1) & " " & XUnitsText & ")"

                            CurveExplanationString &= vbCr & "  Corrected Data Point #" & CStr(i) & " Pump Flow = " & CommonNumbers.FormattedNumber(PumpFlow, PumpFlow, PumpFlow, -1) & " " & XUnitsText & ", Pump Pressure/Head = " & CommonNumbers.FormattedNumber(PumpSysHeadCorrected, PumpSysHeadCorrected, PumpSysHeadCorrected, -1) & " " & yUnitsText

                        End If


                    End If

                    If FirstPass Then

                        CurveExplanationString &= vbCr

                    End If
                    PumpStationHead = CommonNumbers.Maximum(PumpSysHead, PumpStationHead)

                    ' Up to runout, or when no runout is set, the computed point is plotted and
                    ' remembered. Past runout, the remembered runout point is plotted again. With
                    ' a runout of 50, samples at 64, 73 and so on all plot at flow 50 with the
                    ' runout head.
                    If PumpFlow <= RunoutFlow Or RunoutFlow <= 0 Then
                        SystemHead = PumpSysHead
                        SystemLineFlow = PumpFlow
                        RunoutPoint = PumpFlow
                        RunoutHead = PumpSysHead
                        SystemHeadCorrected = PumpSysHeadCorrected
                        RunoutHeadCorrected = PumpSysHeadCorrected
                    Else
                        SystemHead = RunoutHead
                        SystemLineFlow = RunoutPoint

                        SystemHeadCorrected = RunoutHeadCorrected
                    End If


                    ' Each point goes to AORPORProc right after it is added, with the corrected
                    ' flag matching the series.
                    FORMGraph.GraphSeriesAddPoint(seriesPump, SystemLineFlow, SystemHead, True)
                    AORPORProc.ProcessPoints(JunctionIndex, seriesPump, PumpSpeed, False)

                    If ShowCorrectedCurves Then
                        FORMGraph.GraphSeriesAddPoint(seriesPumpCorrected, SystemLineFlow, SystemHeadCorrected, True)

                        AORPORProc.ProcessPoints(JunctionIndex, seriesPumpCorrected, PumpSpeed, True)
                    End If
                Next
            End With

            'Finalize the points
            AORPORProc.FinalizePoints(JunctionIndex, PumpSpeed, False)
            ' FinalizePoints closes what AddPump opened, using the same junction, speed and
            ' corrected flag.
            If ShowCorrectedCurves Then
                AORPORProc.FinalizePoints(JunctionIndex, PumpSpeed, True)
            End If

            ' The legend reads junction number, Uncorrected or Corrected, then Full, Min or A,
            ' then the speed as a percentage. A pump at 0.5 speed gives "…:Uncorrected:A:50%".
            If ShowOriginalCurves And PlotPump Then
                Select Case PumpSpeed
                    Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                        seriesPump.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Uncorrected:" & "Full:" & 1 * 100 & "%"


                    Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                        seriesPump.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Uncorrected:" & "Min:" & JctObj(JunctionIndex).JPump.MinPumpSpeed * 100 & "%"

                    Case Else
                        If PumpSpeedSelectedPump <> 1 Then
                            seriesPump.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Uncorrected:" & "A:" & PumpSpeedSelectedPump * 100 & "%"
                        Else
                            seriesPump.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Uncorrected:" & "A:" & 1 * 100 & "%"
                        End If

                End Select


                tempseries.Add(seriesPump)

            End If
            ' The corrected series is returned only when ShowCorrectedCurves and PlotCorrected are
            ' both set, and only the actual-speed case sets PlotCorrected.
            If ShowCorrectedCurves And PlotCorrected Then
                Select Case PumpSpeed
                    Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                        seriesPumpCorrected.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Corrected:" & "Full:" & 1 * 100 & "%"


                    Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                        seriesPumpCorrected.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Corrected:" & "Min:" & JctObj(JunctionIndex).JPump.MinPumpSpeed * 100 & "%"

                    Case Else
                        If PumpSpeedSelectedPump <> 1 Then
                            seriesPumpCorrected.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Corrected:" & "A:" & PumpSpeedSelectedPump * 100 & "%"
                        Else
                            seriesPumpCorrected.LegendText = JctObj(JunctionIndex).Number.ToString() & ":" & "Corrected:" & "A:" & 1 * 100 & "%"
                        End If

                End Select


                tempseries.Add(seriesPumpCorrected)

            End If

        End If

        ' An empty list means either no pump curve exists or the Show arguments excluded the
        ' plotted series.
        Return tempseries
    End Function

#End Region

#End Region


End Class
