Partial Module RENVEVIAGraphFunctions

    Public Function BuildPvSSeries_SinglePump_SystemCurve(ByVal Instruction As RENVEVIAGraphInstruction_PumpvSystem, ByVal PumpTag As Integer) As List(Of RENVEVIASeries)

        Dim boolCancel As Boolean
        Dim PumpSpeed As Single
        Dim FlowMax As Single
        Dim IncrQtys As Single
        Dim SystemSeries As RENVEVIAGraphFunctions.RENVEVIASeries
        Dim PumpSeries As RENVEVIAGraphFunctions.RENVEVIASeries
        Dim PumpCorrectionSeries As RENVEVIAGraphFunctions.RENVEVIASeries
        Dim ExitLoss As Single
        Dim CurveSeries As RENVEVIAGraphFunctions.RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveSeriesSet
        Dim BestFitClosestEOC As Single
        Dim PumpSystemPressure As Double

        Dim AllSeries As New List(Of RENVEVIAGraphFunctions.RENVEVIASeries)

        Dim PipeIndex As Integer = JctIndexFromTag(PumpTag)                             'NOTE FOR ALL JUNCTION PROPERTY OR OUTPUT VARIABLES, TAG CAN BE USED AS SUBSTITUTE FOR COLUMN
        Dim QuantityPts As Integer = Instruction.NumberOfPointsPerCurve
        ' Both restoration points are taken before anything is changed. They are copied back after
        ' the Try, which runs whether the loop finishes, is cancelled or throws.
        Dim JctRestore As CJctCommon = Instruction.CreatePumpRestorationPoint(PipeIndex)
        Dim CVrestore As Dictionary(Of Integer, CJctCommon) = Instruction.CreateControlValveRestorationPoints()

        'Flags for plot series
        Dim BrownGarnerelPumpCorrectionFlag As Boolean = False
        Dim BrownGarnerelPumpEOCFlag As Boolean = False

        Try
            CurveSeries = Instruction.PumpCurveSetByTag(PumpTag)

            Instruction.CurveExplanation.Append(vbCr & PumpTypeText & " curve for " & PumpTypeText & ":" & JctObj(PipeIndex).NumberAndName(True, 1, True))
            Instruction.CurveExplanation.Append(vbCr & "Curves shown as:" & vbCr & vbTab & PressureParameterText(Instruction.PressureType, 0, 0, False) & " in " & Instruction.PressureUnits & " vs." &
                                vbCr & vbTab & FlowParameterText(Instruction.FlowType, 0) & " in " & Instruction.FlowUnits)

            'Get pump data at the selected Pump Tag
            Dim PipeData As GraphDataForm.JctInfo = Instruction.GetPumpData(PumpTag)
            'Get the Pump station data in case this is a pump station.
            Dim pumpstationdata As GlobalDeclarations.PumpStationClass = Instruction.GetPumpStationData(PumpTag)

            ' Read before PumpType is overwritten further down, so this test sees the model's own
            ' curve type and must stay above that change.
            Dim DataIsSpecificDiameter As Boolean = (JctObj(PipeIndex).JPump.PumpType <= 0)         'Is the data in the file a universal curve?
            ' Read while the junction still has its original settings; it also sets the speed
            ' suffix in the correction series name.
            PumpSpeed = GetPumpSpeedLocal(PipeIndex, False)                                     'If so, use this pump speed to convert
            Dim PipeDensity As Single = DensityStaticInPipe(JctObj(PipeIndex).PipeIndex(1), 2, -1.0E+20)

            ExitLoss = Instruction.FlowRange.Item2
            FlowMax = Instruction.FlowRange.Item3
            ' The step uses the low flow as given, before any zero is replaced below. E.g. range 0
            ' to 100 with 11 points gives steps of 10. A zero start then becomes 0.01 or 10, which
            ' shifts every point up by that amount. At least two points per curve are needed.
            IncrQtys = (FlowMax - ExitLoss) / (QuantityPts - 1)                         'Low flowrate plot is fix. Only the high flowrate point is changed by the fraction increment
            If ExitLoss = 0 Then
                'exit loss is zero because we are using the min lower PumpQ
                If EnableBrownGarnerelFeatures Then
                    ' Uses a small fraction of the top flow so the curve starts close to zero
                    ' without solving at exactly zero flow.
                    ExitLoss = FlowMax * 0.0001
                Else
                    ExitLoss = IncrQtys
                End If
            End If

            'If the Brown and Garnerel Plot is turned on, we may need to plot the EOC on the system curve if appropriate so set flag and get the plot
            '------------------------------------------------------------------------------------------------------------------------------------------------
            Dim BrownGarnerelPumpEOCPointAdded As Boolean = False
            Dim BrownGarnerelPumpCorrection As Boolean = False
            If EnableBrownGarnerelFeatures Then
                BrownGarnerelPumpCorrectionFlag = CurveSeries.ShowCorrected
                BrownGarnerelPumpEOCFlag = CurveSeries.ShowCorrection
                ' Station correction data is collected when either the corrected curve or the
                ' correction curve is shown.
                BrownGarnerelPumpCorrection = BrownGarnerelPumpCorrectionFlag Or BrownGarnerelPumpEOCFlag
                BestFitClosestEOC = PipeData.FlowEndOfCurve
            End If

            'Create the system curve flow rate
            '-----------------------------------------------------------------------------------------------------------------------------
            Dim ConvertFlowToLb_Sec As Single
            Select Case Instruction.FlowType
                Case FlowTypeEnum.TYPE_VOLFLOW
                    ' Volumetric flow is turned into mass flow using the density in the pump's
                    ' first pipe. Mass flow needs only a unit factor.
                    ConvertFlowToLb_Sec = Convert_To_CFS(Instruction.FlowUnits) * PipeDensity
                Case FlowTypeEnum.TYPE_MASSFLOW
                    ConvertFlowToLb_Sec = Convert_To_lbm_s(Instruction.FlowUnits)
            End Select

            'Get the pressure parameter and convert to feet (use 1 ft since we do not need absolute and the plots are psig)
            Dim ConvertPressureToFt As Single = Units_Mod.ConvertPressure(1.0, "", Instruction.PressureUnits, -1)

            'Local variables for the system curve point
            Dim FlowRate As Double
            Dim Pressure As Double
            Dim EstimatedPumpPressure As Single

            'Get the existing current flow and pressure values
            Dim NodeData(MaxJctIndex) As Double
            Select Case Instruction.FlowType
                Case FlowTypeEnum.TYPE_VOLFLOW
                    GetJctOutputVars(NodeData, 30, Instruction.FlowUnits, 0, True, -1, False, 3, True)
                Case FlowTypeEnum.TYPE_MASSFLOW
                    GetJctOutputVars(NodeData, 29, Instruction.FlowUnits, 0, True, -1, False, 3, True)
            End Select
            ' This is the unmodified operating point, read before the pump is switched to fixed
            ' flow.
            FlowRate = NodeData(PipeIndex)                                              'This shows the operating point

            Select Case Instruction.PressureType
                Case PressureTypeEnum.TYPE_HGL
                    GetJctOutputVars(NodeData, 11, Instruction.PressureUnits, 0, True, -1, False, 3, True)
                Case PressureTypeEnum.TYPE_PRESSURE
                    GetJctOutputVars(NodeData, 6, Instruction.PressureUnits, 0, True, -1, False, 3, True)
            End Select
            ' Negated so it is shown as a rise across the pump. Each solved point below uses the
            ' same negation.
            Pressure = -NodeData(PipeIndex)                                             'This shows the operating point

            'Display the operating point
            Instruction.CurveExplanation.Append(vbCr & PumpTypeText & " operating point:" & vbTab & FormattedNumber(FlowRate, FlowRate, FlowRate, -1) & " " & Instruction.FlowUnits) 'NOTE THE (-) END
            Instruction.CurveExplanation.Append(vbTab & FormattedNumber(Pressure, Pressure, Pressure, -1) & " " & Instruction.PressureUnits & vbCr)  'NOTE THE (-) END

            'Create a pump jct constant to  find the operating point of the Pump. This variables are the Least Squares constants (the "5" constants).
            Dim LeastSquaresConstant_Pump_lps(4) As Single
            ' Saved before the pump type changes, so the compressor branch can put the reference
            ' constants back before calling CompressorDP.
            For I = 0 To 4
                LeastSquaresConstant_Pump_lps(I) = JctConstant(PipeIndex, I)
            Next I

            With JctObj(PipeIndex).JPump
                ' With this type the pump holds DesignFlowHead in the plot flow units as a fixed
                ' flow, as the explanation text states. The restoration point undoes it
                ' afterwards.
                .PumpType = 2
                .DesignFlowHeadUnits = Instruction.FlowUnits
            End With

            'Find the system curve (at the system ML)
            '-------------------------------------------------------------------------------------------------------------------------------------
            Instruction.CurveExplanation.AppendLine()
            Instruction.CurveExplanation.AppendLine(vbCr & "PLOTTING SYSTEM CURVE")
            Instruction.CurveExplanation.Append(vbCr & "Note that the " & PumpTypeText & " is set to Fixed Flow at the flow rate reported below.")
            Instruction.CurveExplanation.Append(vbCr & "The resulting Head Rise across the " & PumpTypeText & " at the Fixed Flow is also reported below.")
            Instruction.CurveExplanation.AppendLine(vbCr & "The Head Rise across the " & PumpTypeText & " equals the system curve Head Loss at that flowrate.")

            'Set the control valve states for the system curve
            For Each CVTag As Integer In Instruction.IgnoreControlValveByTag.Keys
                Dim CVIndex As Integer = JctIndexFromTag(CVTag)
                Dim ControlValveAlwaysControls As Boolean = Instruction.IgnoreControlValveByTag.Item(CVTag)
                ' True keeps the valve fully open and not controlling. False lets it control
                ' without failing, so it can add pressure.
                If ControlValveAlwaysControls Then
                    With JctObj(CVIndex)
                        .JControlValve.ClosedType = 0
                        .SpecialCondition = 2
                    End With
                    Instruction.CurveExplanation.Append(vbCr & "Control valve " & JctObj(CVIndex).NumberAndName(True, 1, True) & " treated as not controlling and in Full Open state.")
                Else
                    With JctObj(CVIndex)
                        .JControlValve.ClosedType = 2
                        .SpecialCondition = 0
                    End With
                    Instruction.CurveExplanation.Append(vbCr & "Control valve " & JctObj(CVIndex).NumberAndName(True, 1, True) & " treated as controlling and in Never Fail state (will add pressure if necessary).")
                End If
            Next

            'Find the flow range differences
            Dim NewQty As Integer = QuantityPts - 1
            ' The requested range ends at point QuantityPts, or at QuantityPts - 1 when a zero start
            ' was moved up by a whole step above.
            Dim LastRangePoint As Integer = If(Instruction.FlowRange.Item2 = 0 And Not EnableBrownGarnerelFeatures, QuantityPts - 1, QuantityPts)

            'Adjust for the EOC (if there is one)
            If EnableBrownGarnerelFeatures And BrownGarnerelPumpCorrection Then
                ' Extends the sweep past the requested range to reach the end-of-curve flow for
                ' all parallel pumps. E.g. EOC 60 with 2 pumps, start 10 and step 10 gives (120 -
                ' 10) / 10 + 1 = 12 points. That exceeds 10, so 12 is used.
                Dim QuantityPtsNeeded As Integer = CInt(((BestFitClosestEOC * JctObj(PipeIndex).JPump.NumberParallelPumps - ExitLoss) / IncrQtys) + 1)
                If QuantityPtsNeeded > NewQty Then NewQty = QuantityPtsNeeded
            End If

            'Adjust the pump station data if there is a pump station
            If EnableBrownGarnerelFeatures And BrownGarnerelPumpCorrection Then
                For Each ps As GlobalDeclarations.PumpStationClass In Instruction.PumpStationInfo
                    With ps
                        ' Arrays are indexed by FlowPoint from 1 to NewQty + 1, so index 0 stays
                        ' unused.
                        .NumFlowPoints = NewQty + 1
                        ReDim .FlowPoint(NewQty + 1)
                        ReDim .PipingdH(NewQty + 1)
                        ReDim .dEGL(NewQty + 1)
                        ReDim .PumpdH(NewQty + 1)
                        ReDim .SystemdH(NewQty + 1)
                        .PumpStationPipingdP = New CRawDataSet
                        ' Seeds a (0, 0) point so interpolation at the end-of-curve flow has a
                        ' low-flow anchor.
                        .PumpStationPipingdP.AddXYData(0, 0, 1, 0, False)
                    End With
                Next
            End If

            'Find the system curve (at the system ML)
            '-------------------------------------------------------------------------------------------------------------------------------------
            Dim PumpSystemCurveStatus As String = "Please wait. Generating " & PumpTypeText & " curve vs. system curve. " & vbCr
            Graph.FormGraphCancel.DisplayStatus(PumpSystemCurveStatus, True)
            SystemSeries = New RENVEVIAGraphFunctions.RENVEVIASeries                                                          'Seems like we run out of memory if we just use clear
            If EnableBrownGarnerelFeatures Then
                If BrownGarnerelPumpCorrectionFlag Then
                    PumpCorrectionSeries = New RENVEVIAGraphFunctions.RENVEVIASeries                                               'Seems like we run out of memory if we just use clear
                End If
                If BrownGarnerelPumpEOCFlag Then
                    PumpSeries = New RENVEVIAGraphFunctions.RENVEVIASeries
                End If
            End If

            Dim FlowQty As Single
            For FlowPoint As Integer = 1 To NewQty + 1
                'Increment the flowrate
                FlowQty = (FlowPoint - 1) * IncrQtys + ExitLoss

                'Force the model to calc (this needs to be turned off later)
                JctObj(PipeIndex).JPump.DesignFlowHead = FlowQty / JctObj(PipeIndex).JPump.NumberParallelPumps    'Add a new (higher) design flowrate for calculations
                Dim FlowStatus As String = " " & PumpTypeText & " vs. System Curve, Plot Point # = " & ToSTR(FlowPoint) & ", Flow = " & ToSTR(FlowQty) & " " & Instruction.FlowUnits
                Graph.FormGraphCancel.DisplayStatus(PumpSystemCurveStatus & " Point " & ToSTR(FlowPoint) & " of " & ToSTR(NewQty + 1) & ", Flow = " & ToSTR(FlowQty) & " " & Instruction.FlowUnits, True)
                ' Lets the status form process the cancel button between solves.
                Application.DoEvents()

                'Check for cancelation (button on status dialog)
                If Graph.FormGraphCancel.DisplayStatusCancel Then
                    boolCancel = True
                    ' The Catch below swallows this. The Finally still builds series from the
                    ' points gathered so far, and the model is then restored.
                    Throw New Exception("Graph cancelled.")
                End If

                'Run the solver
                RunSolver(runsolverEnum.runsolverGraph, boolCancel, FlowStatus)

                'Exit if the solver cancelled (happens if execution is cancelled)
                If boolCancel Then Exit For

                If Not boolCancel Then

                    'Get the new operating point for the flow and the pressure
                    ReDim NodeData(MaxJctIndex)
                    Dim SystemPressure As Single
                    Select Case Instruction.PressureType
                        Case PressureTypeEnum.TYPE_HGL
                            GetJctOutputVars(NodeData, 11, Instruction.PressureUnits, PipeIndex, True, -1, False, 3, True)
                        Case PressureTypeEnum.TYPE_PRESSURE
                            GetJctOutputVars(NodeData, 6, Instruction.PressureUnits, PipeIndex, True, -1, False, 3, True)
                    End Select
                    SystemPressure = -NodeData(PipeIndex)
                    FlowRate = JctObj(PipeIndex).JPump.DesignFlowHead * JctObj(PipeIndex).JPump.NumberParallelPumps                     'This shows the operating point
                    Pressure = SystemPressure

                    'Display the operating point on SYSTEM curve
                    Instruction.CurveExplanation.Append(vbCr & "Graphed Data Point #" & FlowPoint & ": Flow = " & FormattedNumber(FlowRate, FlowRate, FlowRate, -1) & " " & Instruction.FlowUnits)     'NOTE CHANGE OF SIGN ON DISPLAY
                    Instruction.CurveExplanation.Append(", Pressure/Head = " & FormattedNumber(Pressure, Pressure, Pressure, -1) & " " & Instruction.PressureUnits)    'NOTE CHANGE OF SIGN ON DISPLAY

                    'Populate the pump station data if there is a pump station
                    'Do drop in pressure to account for elevation change
                    If EnableBrownGarnerelFeatures And BrownGarnerelPumpCorrection Then
                        GetJctOutputVars(NodeData, 11, "", 0, False, -1, False, 3, True)

                        'Adding elevation correction to the pump station pump data
                        With pumpstationdata
                            .FlowPoint(FlowPoint) = JctObj(PipeIndex).JPump.DesignFlowHead * JctObj(PipeIndex).JPump.NumberParallelPumps
                            .SystemdH(FlowPoint) = -NodeData(PipeIndex)

                            'Get the pump station pump model curve elevation difference
                            Dim FromElevation As Double
                            ' The inlet reading uses output 9 when the inlet is the pump itself
                            ' and output 10 otherwise. The outlet always uses 9.
                            If .InletJctIndex = PipeIndex Then
                                GetJctOutputVars(NodeData, 9, "", .InletJctIndex, False, -1, False, 3, True)
                            Else
                                GetJctOutputVars(NodeData, 10, "", .InletJctIndex, False, -1, False, 3, True)
                            End If
                            FromElevation = NodeData(.InletJctIndex)
                            GetJctOutputVars(NodeData, 9, "", .OutletJctIndex, False, -1, False, 3, True)

                            'Add the drop from the inlet to the outlet to the drop from the outlet to the pump
                            .dEGL(FlowPoint) = NodeData(.OutletJctIndex) - FromElevation
                            ' Piping loss is the head rise minus the inlet to outlet difference.
                            ' E.g. 150 - 30 = 120.
                            .PipingdH(FlowPoint) = .SystemdH(FlowPoint) - .dEGL(FlowPoint)

                            'Handle case where the inlet and outlet is the pump
                            If .InletJctIndex = .OutletJctIndex And .InletJctIndex = PipeIndex Then
                                .dEGL(FlowPoint) = .SystemdH(FlowPoint)
                                .PipingdH(FlowPoint) = 0
                            End If

                            'For the pump station, save the corrected system pressure
                            PumpSystemPressure = .dEGL(FlowPoint) * ConvertPressureToFt
                            ' X is stored in mass flow, so any lookup into this set must convert
                            ' its flow with the same factor, as the end-of-curve lookup does.
                            .PumpStationPipingdP.AddXYData(.FlowPoint(FlowPoint) * ConvertFlowToLb_Sec, .PipingdH(FlowPoint), 1, 0, False)

                            'Check for and save data in the Brown garnerel mode (EOC)
                            If .FlowPoint(FlowPoint) <= IncrQtys * (QuantityPts - 1) + 0.01 And .FlowPoint(FlowPoint) <= BestFitClosestEOC Then
                                If BrownGarnerelPumpEOCFlag Then
                                    PumpSeries.XData.Add(.FlowPoint(FlowPoint))
                                    PumpSeries.YData.Add(.PipingdH(FlowPoint) * ConvertPressureToFt)
                                End If
                                If FlowQty = BestFitClosestEOC Then
                                    BrownGarnerelPumpEOCPointAdded = True 'To advoid adding end of curve point again
                                End If
                            Else
                                'For best fit curves if the EOC is greater than Qmax, then add the last point
                                If Not BrownGarnerelPumpEOCPointAdded Then
                                    Pressure = .PumpStationPipingdP.GetInterpolatedValue(BestFitClosestEOC * ConvertFlowToLb_Sec, 1, True, False, 0) * ConvertPressureToFt
                                    If BrownGarnerelPumpEOCFlag Then
                                        PumpSeries.XData.Add(BestFitClosestEOC)
                                        PumpSeries.YData.Add(Pressure)
                                    End If
                                    BrownGarnerelPumpEOCPointAdded = True
                                End If
                            End If
                            Instruction.CurveExplanation.Append(vbCr & "  " & PumpTypeText & " piping dH = " & FormattedNumber(.PipingdH(FlowPoint), .PipingdH(FlowPoint), .PipingdH(FlowPoint), -1) & " feet")
                            Instruction.CurveExplanation.Append(", System piping dH = " & FormattedNumber(.dEGL(FlowPoint), .dEGL(FlowPoint), .dEGL(FlowPoint), -1) & " feet")
                            If BrownGarnerelPumpCorrection Then
                                Instruction.CurveExplanation.Append(vbCr & "  Corrected Data Point #" & FlowPoint & " System Pressure/Head = " & FormattedNumber(PumpSystemPressure, PumpSystemPressure, PumpSystemPressure, -1) & " " & Instruction.PressureUnits)
                                Instruction.CurveExplanation.Append(vbCr & "  (" & PumpTypeText & " correction Pressure/Head = " & FormattedNumber(.PipingdH(FlowPoint), .PipingdH(FlowPoint), .PipingdH(FlowPoint), -1) & " " & Instruction.PressureUnits & " at flow = " & FormattedNumber(.FlowPoint(FlowPoint), .FlowPoint(FlowPoint), .FlowPoint(FlowPoint), -1) & " " & Instruction.FlowUnits & ")")
                            End If
                        End With
                    End If

                    'Save the system curve points within the requested flow range
                    Instruction.CurveExplanation.AppendLine()

                    'Add the compressor pressure rise to the system curve in order to do a graph to point comparison
                    'This code is also in solvemod sub solverloop. If we do not add to the system curve then accurate results for the graph to point are not obtained
                    If DataIsSpecificDiameter And JctObj(PipeIndex).JPump.CompressorBaseDensity > 0 Then
                        ' The clamp affects only this evaluation, because FlowQty is recomputed at
                        ' the top of the next pass. The flag allows it once.
                        If FlowQty >= BestFitClosestEOC And BestFitClosestEOC > 0 And Not BrownGarnerelPumpEOCPointAdded Then
                            FlowQty = BestFitClosestEOC
                            BrownGarnerelPumpEOCPointAdded = True
                        End If
                        For K = 0 To 4
                            JctConstant(PipeIndex, K) = LeastSquaresConstant_Pump_lps(K) 'return these back to their original (reference) values
                        Next
                        ' CompressorDP is evaluated with the curve type and reference constants.
                        ' Type 2 is set back before the next solve, so the sweep stays at fixed
                        ' flow.
                        JctObj(PipeIndex).JPump.PumpType = 0
                        SystemPressure = CompressorDP(PipeIndex, FlowQty * ConvertFlowToLb_Sec, True, PumpSpeed * 100, False, False, -1) * ConvertPressureToFt
                        JctObj(PipeIndex).JPump.PumpType = 2
                        EstimatedPumpPressure = CommonNumbers.Maximum(SystemPressure, EstimatedPumpPressure)
                        If SystemPressure < 0 Then SystemPressure = 0 'Prevent plotting erratic 0 comp dp points
                    End If

                    ' The loop solves up to NewQty + 1 points, but only those up to the top of the
                    ' requested range go into the plotted system curve. The rest only feed the station data.
                    If FlowPoint <= LastRangePoint Then
                        SystemSeries.XData.Add(FlowQty)
                        SystemSeries.YData.Add(SystemPressure)
                        If BrownGarnerelPumpCorrectionFlag Then
                            PumpCorrectionSeries.XData.Add(FlowQty)
                            PumpCorrectionSeries.YData.Add(PumpSystemPressure)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

        Finally

            ' When the corrected curve is shown, it replaces the plain system curve under the same
            ' name.
            If Not BrownGarnerelPumpCorrectionFlag Then
                SystemSeries.Name = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "", "", "")
                If SystemSeries.XData.Count > 0 Then
                    AllSeries.Add(SystemSeries)
                End If
            End If

            If BrownGarnerelPumpCorrectionFlag Then
                PumpCorrectionSeries.Name = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "", "", "")
                If PumpCorrectionSeries.XData.Count > 0 Then
                    AllSeries.Add(PumpCorrectionSeries)
                End If
            End If
            If BrownGarnerelPumpEOCFlag Then
                ' The speed is shown as a percentage only when it differs from 1. E.g. 0.9 gives
                ' "90%".
                PumpSeries.Name = PumpTypeText & " Correction " & AddParen("J" & JctObj(PipeIndex).Number.ToString() & If(PumpSpeed <> 1, " @ " & CStr(PumpSpeed * 100) & "%", ""), False)
                If PumpSeries.XData.Count > 0 Then
                    AllSeries.Add(PumpSeries)
                End If
            End If

            Graph.FormGraphCancel.DisplayStatus("", True) 'Hide the status form

        End Try

        'Run the model again
        'Restore the original conditions to reset and solve the model
        JctObj(PipeIndex).CopyMeFrom(JctRestore, 5)
        For Each CVTag As Integer In Instruction.IgnoreControlValveByTag.Keys
            Dim CVIndex As Integer = JctIndexFromTag(CVTag)
            JctObj(CVIndex).CopyMeFrom(CVrestore(CVTag), 5)
        Next

        'Run the model to find the original operating point
        SolverError = SolverErrorEnum.NO_ERRORS
        RunSolver(runsolverEnum.runsolverGraph, boolCancel, "")
        ' The final solve reloads the output for the original operating point, which is then
        ' sorted by tag.
        SortOutputByTag()

        Return AllSeries

    End Function

    ''' <summary>
    ''' The pump curves of the one pump on a pump-vs-system graph: its curve at operating speed,
    ''' then at full and at minimum speed where its curve set asks for them. With one pump in the
    ''' instruction the multi-pump builder draws exactly that pump's curves.
    ''' </summary>
    Public Function BuildPvSSeries_SinglePump_PumpCurve(ByVal Instruction As RENVEVIAGraphInstruction_PumpvSystem, ByVal PumpTag As Integer) As List(Of RENVEVIASeries)

        Dim AllSeries As New List(Of RENVEVIASeries)
        Dim CurveSet As RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveSeriesSet = Instruction.PumpCurveSetByTag(PumpTag)

        ' In this mode ShowCatalog, not ShowCurve, decides whether the as-defined curve is drawn.
        Dim ShowOriginalCurves As Boolean = If(EnableMisaVoFeatures, CurveSet.ShowCatalog, CurveSet.ShowCurve)

        AllSeries.AddRange(BuildPvSSeries_MultiPump_PumpCurve(Instruction, CurveSet.ShowCorrected, ShowOriginalCurves, Graph.AORPORProcessor.PumpSpeedEnum.None))
        If CurveSet.Show100Curve Then
            AllSeries.AddRange(BuildPvSSeries_MultiPump_PumpCurve(Instruction, CurveSet.ShowCorrected, ShowOriginalCurves, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
        End If
        If CurveSet.ShowMinCurve Then
            AllSeries.AddRange(BuildPvSSeries_MultiPump_PumpCurve(Instruction, CurveSet.ShowCorrected, ShowOriginalCurves, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
        End If

        Return AllSeries

    End Function

    ''' <summary>
    ''' The efficiency curve of the one pump on a pump-vs-system graph, built as for several pumps.
    ''' </summary>
    Public Function BuildPvSSeries_SinglePump_PumpEfficiencyCurve(ByVal Instruction As RENVEVIAGraphInstruction_PumpvSystem, ByVal PumpTag As Integer) As List(Of RENVEVIASeries)

        Return BuildPvSSeries_MultiPump_EfficiencyCurve(Instruction)

    End Function

End Module
