' Builds the pump-curve series for a pump-versus-system graph that overlays several pumps, each
' keyed by its tag in Instruction.PumpCurveSetByTag. Per-pump working data (junction index,
' density, conversion factors, plotting speed, end-of-curve flow) is gathered first, then one
' shared flow grid is walked and CompressorDP gives each point's pressure rise. When all curves
' are identical, only the lead pump is evaluated and its result is scaled into one-to-N pump
' combinations; otherwise each pump is evaluated separately. Each pump is registered with
' Instruction.AORPORProc, fed its growing point lists on each new point, and finalized at the end,
' in that order. The efficiency-curve builder returns an empty list.
Option Explicit On

Partial Module RENVEVIAGraphFunctions

    ''' <summary>
    ''' Returns labelled flow-versus-DP series. ShowCorrected decides whether corrected DPs are
    ''' computed and emitted, and ShowOriginalCurves decides whether the uncorrected curves are
    ''' emitted. PumpSpeed selects full, minimum or current running speed. The list comes back empty
    ''' when no pump is listed or when any pump has a JPump.PumpType greater than zero.
    ''' </summary>
    Public Function BuildPvSSeries_MultiPump_PumpCurve(ByVal Instruction As RENVEVIAGraphInstruction_PumpvSystem,
                                                       ByVal ShowCorrected As Boolean,
                                                       ByVal ShowOriginalCurves As Boolean,
                                                       ByVal PumpSpeed As Graph.AORPORProcessor.PumpSpeedEnum) As List(Of RENVEVIASeries)

        ' Only the two labelling passes near the end add to this list.
        Dim AFTList As New List(Of RENVEVIASeries)

        Dim NumPumps As Integer = Instruction.PumpCurveSetByTag.Count
        Dim NumPoints As Integer = Instruction.NumberOfPointsPerCurve

        'Parallel?
        Dim Parallel As Integer
        ' Parallel is kept as 0 or 1 so the Select Case blocks below have exactly two branches;
        ' any other curve type is treated as series.
        If Instruction.PumpSysCurveType = RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.Parallel Then
            Parallel = 1
        Else
            Parallel = 0
        End If

        'Note pumps for information
        Instruction.CurveExplanation.Append(vbCr & PumpTypeText & "s included in curve:")
        ' Working data is keyed by pump tag, like Instruction.PumpCurveSetByTag. Every later loop
        ' looks pumps up here, so both collections must hold the same tags.
        Dim PumpWorkingDataDictionary As New Dictionary(Of Integer, PvS_PumpWorkingData)
        For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
            Dim PumpCurveData As New PvS_PumpWorkingData
            With PumpCurveData
                ' PumpStationInfo stays unset unless EnableBrownGarnerelFeatures is on, and the
                ' corrected-DP steps later read it.
                .PumpIndex = JctIndexFromTag(PumpTag)
                'If have Brown Garnerel features then add pump station info, too
                If EnableBrownGarnerelFeatures Then .PumpStationInfo = Instruction.GetPumpStationData(PumpTag)
            End With
            Instruction.CurveExplanation.Append(vbCr & vbTab & JctObj(PumpCurveData.PumpIndex).NumberAndName(True, 1, True))
            PumpWorkingDataDictionary.Add(PumpTag, PumpCurveData)
        Next PumpTag

        'Do we have any pumps?
        Dim HasPumps As Boolean = (PumpWorkingDataDictionary.Count > 0)

        'Are they constant speed/fixed speed pumps?
        'If not, we can not overlay multiple pumps. So just get out.
        For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
            ' A single pump with PumpType above zero turns HasPumps off for the whole set. No pump
            ' is then registered or evaluated, and the function returns an empty list.
            If JctObj(PumpWorkingDataDictionary(PumpTag).PumpIndex).JPump.PumpType > 0 Then
                HasPumps = False
            End If
        Next PumpTag

        'Check for identical pump curves, and correct for Number of Pumps
        Dim IdenticalCurves As Boolean = CheckPumpCurvesIdentical(Instruction)

        'get conversion factors
        For Each PumpTag As Integer In PumpWorkingDataDictionary.Keys
            Dim PumpCurveData As PvS_PumpWorkingData = PumpWorkingDataDictionary(PumpTag)
            With PumpCurveData
                With JctObj(.PumpIndex)
                    ' Density is taken in the pipe at the junction's first connection index. The
                    ' speed stored on the next lines is overwritten in the speed-selection loop
                    ' below.
                    PumpCurveData.RhoLocal = DensityStaticInPipe(.PipeIndex(1), 2, -1.0E+20)
                End With
                .HToP = PumpCurveData.RhoLocal * SystemData.Gravity * 0.0069444438888889
                .Speed = GetPumpSpeedLocal(.PumpIndex, False)
            End With
        Next PumpTag

        Dim FlowStart As Single
        Dim FlowEnd As Single
        Dim FlowStep As Single
        ' In parallel, the requested flow range is split evenly per pump. For example, a range of
        ' 0 to 900 with 3 pumps gives a per-pump range of 0 to 300.
        Select Case Parallel
            Case 1
                FlowStart = Instruction.FlowRange.Item2 / NumPumps
                FlowEnd = Instruction.FlowRange.Item3 / NumPumps
            Case 0
                FlowStart = Instruction.FlowRange.Item2
                FlowEnd = Instruction.FlowRange.Item3
        End Select
        ' With 10 points and a 0 to 300 range, the step is 300 / 9 ≈ 33.33. NumPoints must be at
        ' least 2, or the step divides by zero.
        FlowStep = (FlowEnd - FlowStart) / (NumPoints - 1)

        ' A zero start flow is moved up one step, so the first point is 33.33 in the example
        ' above. With Brown Garnerel features on, the curve keeps its zero-flow point.
        If (FlowStart = 0) And (Not EnableBrownGarnerelFeatures) Then FlowStart = FlowStep

        'This is where specific conversion factors are looked up, if necessary.
        Dim Dummy As Single
        For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
            ' This fills in FactorFlow, FactorFlowToMDot and FactorDPFromPSID on each working
            ' record. The third output is discarded.
            GetPumpConversionFactors(Instruction, PumpWorkingDataDictionary(PumpTag), Dummy)
        Next PumpTag

        'So how fast are each of these pumps going here? (Including whether we're using "Best EFfficiency Curve" or whatever?)
        For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
            Dim PumpCurveData As PvS_PumpWorkingData = PumpWorkingDataDictionary(PumpTag)
            With PumpCurveData
                ' CurveSpeed is the pump's current running speed. It divides the end-of-curve flow
                ' when plotting at a fixed speed.
                Dim CurveSpeed As Single = GetPumpSpeedLocal(.PumpIndex, False)
                .PumpAtEndOfCurve = False
                Select Case PumpSpeed
                    Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                        .Speed = 1
                        If CurveSpeed <> 1 And Instruction.PumpCurveSetByTag(PumpTag).Show100Curve Then
                            .DoesPumpNeedCatalogCurve = True
                        End If
                        ' The end-of-curve flow is converted by FactorFlow and scaled by plotting
                        ' speed over running speed. For example, a curve ending at 500 with the
                        ' pump running at 0.8 and plotted at 1 ends at 625.
                        .EndOfCurve = Instruction.GetPumpData(PumpTag).FlowEndOfCurve / .FactorFlow * .Speed / CurveSpeed 'This is in MDot - J
                    Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                        ' The minimum-speed curve is used only when MinPumpSpeed lies strictly
                        ' between 0 and 1 and the curve set asks for it. Otherwise the pump is
                        ' plotted at speed 1, and no catalog curve is requested.
                        If JctObj(.PumpIndex).JPump.MinPumpSpeed > 0 And JctObj(.PumpIndex).JPump.MinPumpSpeed < 1 And Instruction.PumpCurveSetByTag(PumpTag).ShowMinCurve Then
                            .Speed = JctObj(.PumpIndex).JPump.MinPumpSpeed
                            .DoesPumpNeedCatalogCurve = True
                        Else
                            .Speed = 1
                        End If
                        .EndOfCurve = Instruction.GetPumpData(PumpTag).FlowEndOfCurve / .FactorFlow * .Speed / CurveSpeed
                    Case Else
                        ' At the running speed, the catalog and corrected curves are requested
                        ' separately through the curve set's flags. The end-of-curve flow is only
                        ' unit-converted, not speed-scaled.
                        .Speed = CurveSpeed
                        If Instruction.PumpCurveSetByTag(PumpTag).ShowCatalog Or Instruction.PumpCurveSetByTag(PumpTag).ShowCurve Then
                            .DoesPumpNeedCatalogCurve = True
                        End If
                        If Instruction.PumpCurveSetByTag(PumpTag).ShowCorrected Then
                            .DoesPumpNeedCorrectedCurve = True
                        End If
                        .EndOfCurve = Instruction.GetPumpData(PumpTag).FlowEndOfCurve / .FactorFlow
                End Select
            End With
        Next PumpTag

        'If we're doing the Brown Garnerel runoff - Rev Gage A2 DP values, 
        'we may have to make the 
        'Now, if pump goes beyond the end of the curve at the end of
        'the pump curve dataset, we have to make the curve longer.
        If EnableBrownGarnerelFeatures Then
            ' This branch only lengthens the grid so it reaches the furthest end-of-curve flow.
            ' NumPoints never shrinks. For example, EndOfCurve 500, FlowStart 0 and step 50 in
            ' series give (500 − 0) / 50 + 1 = 11 points. CInt rounds to the nearest integer.
            Dim NewNumPoints As Integer
            For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                Dim PumpCurveData As PvS_PumpWorkingData = PumpWorkingDataDictionary(PumpTag)
                If PumpCurveData.EndOfCurve > 0 Then
                    Select Case Parallel
                        Case 1
                            NewNumPoints = CInt(((PumpCurveData.EndOfCurve - FlowStart) / (FlowStep * NumPumps)) + 1)
                        Case 0
                            NewNumPoints = CInt(((PumpCurveData.EndOfCurve - FlowStart) / (FlowStep)) + 1)
                    End Select
                    If NewNumPoints > NumPoints Then NumPoints = NewNumPoints
                End If
            Next PumpTag
        End If

        ' Everything that builds, registers or finalizes curves runs only here. The status call
        ' and return below run on every path.
        If HasPumps Then

            'Put pumps in the AORPOR Processor
            For Each PumpTag As Integer In PumpWorkingDataDictionary.Keys
                With PumpWorkingDataDictionary(PumpTag)
                    ' Each pump is registered with the processor at its chosen plotting speed
                    ' before any ProcessPoints or FinalizePoints call names its index.
                    Instruction.AORPORProc.AddPump(.PumpIndex, PumpSpeed, False, Instruction.FlowUnits, Instruction.FlowType, .Speed)
                End With
            Next PumpTag

            Dim PumpFlowsDictionary_Original As New Dictionary(Of Integer, List(Of Single))
            Dim PumpDPsDictionary_Original As New Dictionary(Of Integer, List(Of Single))
            Dim PumpDPsDictionary_Corrected As New Dictionary(Of Integer, List(Of Single))

            ' The lead pump is whichever tag the dictionary enumerates first. For identical
            ' curves, its DP stands in for every pump.
            Dim LeadPumpTag As Integer
            For Each ThisTag As Integer In PumpWorkingDataDictionary.Keys
                LeadPumpTag = ThisTag
                Exit For
            Next ThisTag

            'Initialize the dictionaries where we're going to save our stuff.
            For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                ' Each tag gets its own flow list and DP lists. With identical curves, the lists
                ' for the k-th tag hold the k-pump combination, not that pump's own curve.
                PumpFlowsDictionary_Original.Add(PumpTag, New List(Of Single))
                PumpDPsDictionary_Original.Add(PumpTag, New List(Of Single))
                PumpDPsDictionary_Corrected.Add(PumpTag, New List(Of Single))
            Next PumpTag

            'build pump curve(s)
            Dim Flow As Single
            ' These serve the lead pump when all curves are identical; differing curves use each
            ' pump's own last point. A negative DP is replaced by the
            ' last non-negative DP and its flow, so the plotted curve levels off instead of
            ' dipping below zero. Before any valid point, both are zero.
            Dim LastDP As Single
            Dim LastFlow As Single

            For PointNum As Integer = 1 To NumPoints
                ' The grid walks from FlowStart in FlowStep increments. In parallel it is scaled
                ' back up by NumPumps, so Flow spans the full requested range, for example 33.33 ×
                ' 3 = 100 at the first point.
                Flow = (PointNum - 1) * FlowStep + FlowStart
                If Parallel = 1 Then Flow = Flow * NumPumps

                If IdenticalCurves Then
                    With PumpWorkingDataDictionary(LeadPumpTag)
                        ' Past a positive end-of-curve flow, the lead pump is held at its last
                        ' catalog flow. Repeated grid points therefore produce repeated points at
                        ' that flow.
                        If Flow > .EndOfCurve And .EndOfCurve > 0 Then Flow = .EndOfCurve
                        ' CompressorDP gets the flow converted to mass flow. Its result is
                        ' converted with FactorDPFromPSID, so the DP is in the graph's units.
                        .DP = CompressorDP(.PumpIndex, Flow * .FactorFlowToMDot, True, -1, .Speed <> 0, True, -1) * .FactorDPFromPSID
                        If .DP < 0 Then
                            .DP = LastDP
                            Flow = LastFlow
                        Else
                            LastDP = .DP
                            LastFlow = Flow
                        End If
                        If ShowCorrected Then
                            ' Corrected DP subtracts the pump station piping loss at the same flow
                            ' and is floored at zero. It relies on PumpStationInfo, which is
                            ' assigned only when EnableBrownGarnerelFeatures is on.
                            .DPMod = .DP - .PumpStationInfo.PumpStationPipingdP.GetInterpolatedValue(Flow * .FactorFlowToMDot, 1, True, False, 0) * .FactorDPFromPSID
                            If .DPMod < 0 Then .DPMod = 0
                        End If
                    End With
                Else
                    For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                        With PumpWorkingDataDictionary(PumpTag)
                            ' Each pump is clamped to its own end-of-curve flow. FlowToUse, not
                            ' Flow, is what gets evaluated and plotted. PumpAtEndOfCurve records
                            ' that the clamp happened.
                            If Flow > .EndOfCurve And .EndOfCurve > 0 Then
                                .FlowToUse = .EndOfCurve
                                .PumpAtEndOfCurve = True
                            Else
                                .FlowToUse = Flow
                            End If
                            ' On a negative DP, this branch falls back to the pump's LastDP and
                            ' LastFlow fields. Those fields are written only by the
                            ' point-collection step below, so they still hold the previous grid
                            ' point's values.
                            .DP = CompressorDP(.PumpIndex, .FlowToUse * .FactorFlowToMDot, True, -1, .Speed <> 0, True, -1) * .FactorDPFromPSID
                            If .DP < 0 Then
                                .DP = .LastDP
                                .FlowToUse = .LastFlow
                            Else
                                LastDP = .DP
                                LastFlow = Flow
                            End If
                            If ShowCorrected Then
                                .DPMod = .DP - .PumpStationInfo.PumpStationPipingdP.GetInterpolatedValue(.FlowToUse * .FactorFlowToMDot, 1, True, False, 0) * .FactorDPFromPSID
                                If .DPMod < 0 Then .DPMod = 0
                            End If
                        End With
                    Next PumpTag
                End If

                'How many pumps do we show?
                If IdenticalCurves Then
                    'Note that this counts the actual pumps plotted, it doesn't want
                    'to just loop through the pump curves to add.
                    Dim PumpCounter As Integer = 1
                    ' The k-th tag in enumeration order receives the k-pump combination built from
                    ' the lead pump's DP. Without ShowCompositeCurveCombinations, only the first
                    ' tag's single-pump curve is filled.
                    For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                        ' Exits once the counter passes the count, so N identical curves yield
                        ' combinations of 1 to N pumps. With a single pump, its own curve is
                        ' collected.
                        If PumpCounter > Instruction.PumpCurveSetByTag.Count Then Exit For
                        With PumpWorkingDataDictionary(PumpTag)
                            If (PumpCounter = 1) Or (Instruction.ShowCompositeCurveCombinations) Then
                                If Not PumpFlowsDictionary_Original.ContainsKey(PumpTag) Then
                                    PumpFlowsDictionary_Original.Add(PumpTag, New List(Of Single))
                                    PumpDPsDictionary_Original.Add(PumpTag, New List(Of Single))
                                End If
                                Select Case Parallel
                                    Case 1
                                        'parallel pipes, we will use multiple pumps 
                                        If (Flow * PumpCounter) <= (FlowEnd * NumPumps) Then
                                            Dim LocalFlow As Single = (Flow * PumpCounter)
                                            Dim LocalDP As Single = (PumpWorkingDataDictionary(LeadPumpTag).DP)
                                            .LastFlow = LocalFlow
                                            .LastDP = LocalDP
                                            PumpFlowsDictionary_Original(PumpTag).Add(LocalFlow)
                                            PumpDPsDictionary_Original(PumpTag).Add(LocalDP)
                                            ' ProcessPoints receives the whole accumulated lists
                                            ' for this tag each time a point is added, not just
                                            ' the new point.
                                            Instruction.AORPORProc.ProcessPoints(.PumpIndex, PumpFlowsDictionary_Original(PumpTag), PumpDPsDictionary_Original(PumpTag), PumpSpeed, False)
                                            If ShowCorrected Then PumpDPsDictionary_Corrected(PumpTag).Add(PumpWorkingDataDictionary(LeadPumpTag).DPMod)
                                        End If
                                    Case 0
                                        ' Series pumps add DP at equal flow. A lead DP of 40 at
                                        ' flow 100 gives (100, 40), (100, 80) and (100, 120). The
                                        ' corrected DP is multiplied the same way.
                                        If Flow <= FlowEnd Then
                                            Dim LocalFlow As Single = Flow
                                            Dim LocalDP As Single = (PumpWorkingDataDictionary(LeadPumpTag).DP * PumpCounter)
                                            .LastFlow = LocalFlow
                                            .LastDP = LocalDP
                                            PumpFlowsDictionary_Original(PumpTag).Add(LocalFlow)
                                            PumpDPsDictionary_Original(PumpTag).Add(LocalDP)
                                            Instruction.AORPORProc.ProcessPoints(.PumpIndex, PumpFlowsDictionary_Original(PumpTag), PumpDPsDictionary_Original(PumpTag), PumpSpeed, False)
                                            If ShowCorrected Then PumpDPsDictionary_Corrected(PumpTag).Add(PumpWorkingDataDictionary(LeadPumpTag).DPMod * PumpCounter)
                                        End If
                                End Select
                            End If
                        End With
                        PumpCounter += 1
                    Next PumpTag
                Else
                    For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                        With PumpWorkingDataDictionary(PumpTag)
                            ' Here the limit is FlowEnd × NumPumps in both series and parallel.
                            ' The pump's own clamped FlowToUse is what gets stored.
                            If Flow <= FlowEnd * NumPumps Then
                                ' A point is kept while the pump's flow is within its end-of-curve
                                ' flow, or when no positive end-of-curve flow is known.
                                If (.FlowToUse <= .EndOfCurve) Or (.EndOfCurve <= 0) Then
                                    Dim LocalFlow As Single = .FlowToUse
                                    Dim LocalDP As Single = .DP
                                    .LastFlow = LocalFlow
                                    .LastDP = LocalDP
                                    PumpFlowsDictionary_Original(PumpTag).Add(LocalFlow)
                                    PumpDPsDictionary_Original(PumpTag).Add(LocalDP)
                                    Instruction.AORPORProc.ProcessPoints(.PumpIndex, PumpFlowsDictionary_Original(PumpTag), PumpDPsDictionary_Original(PumpTag), PumpSpeed, False)
                                    If ShowCorrected Then PumpDPsDictionary_Corrected(PumpTag).Add(.DPMod)
                                End If
                            End If
                        End With
                    Next PumpTag
                End If
            Next PointNum

            Dim PumpLabel As Integer = 1
            ' Uncorrected curves are emitted only for pumps that collected points and were flagged
            ' as needing a catalog curve in the speed-selection loop.
            If ShowOriginalCurves Then
                'Get original and corrected curves
                For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                    With PumpWorkingDataDictionary(PumpTag)
                        If (PumpFlowsDictionary_Original(PumpTag).Count > 0) And (.DoesPumpNeedCatalogCurve) Then
                            Dim Label As String
                            Dim Save As Boolean
                            Select Case PumpSpeed
                                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                                    Label = PumpTypeText & " Curve " & AddParen("J" & JctObj(.PumpIndex).Number & " @ 100%", False)
                                    Save = True
                                Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                                    Label = PumpTypeText & " Curve " & AddParen("J" & JctObj(.PumpIndex).Number & " Min @ " & (JctObj(.PumpIndex).JPump.MinPumpSpeed * 100) & "%", False)
                                    Save = True
                                Case Else
                                    If .Speed <> 1 Then
                                        Label = PumpTypeText & " Curve " & AddParen("J" & JctObj(.PumpIndex).Number & " @ " & (.Speed * 100) & "%", False)
                                        Save = True
                                    Else
                                        Label = PumpTypeText & " Curve " & AddParen("J" & JctObj(.PumpIndex).Number, False)
                                        Save = True
                                    End If
                            End Select
                            ' With Brown Garnerel features and identical curves, only the first
                            ' tag's series is added. The later tags' combination lists are still
                            ' fed to the processor.
                            If EnableBrownGarnerelFeatures Then
                                'Don't re-save it.
                                If (PumpLabel > 1) And (IdenticalCurves) Then Save = False
                            Else
                                ' Without those features, identical curves at the running speed
                                ' are relabelled by how many pumps are operating. For example, the
                                ' third tag becomes "(3 Operating)" when its speed is 1.
                                If (IdenticalCurves) And (PumpSpeed = Graph.AORPORProcessor.PumpSpeedEnum.None) Then
                                    If .Speed <> 1 Then
                                        Label = PumpTypeText + " Curve " + AddParen("J" & JctObj(.PumpIndex).Number & " @ " & (.Speed * 100) & "%", False)
                                    Else
                                        Label = PumpTypeText + " Curve " + "(" + PumpLabel.ToString + " Operating)"
                                    End If
                                End If
                            End If
                            ' The series takes the original flow and DP lists by reference. The
                            ' list objects built above are passed straight in.
                            If Save Then AFTList.Add(New RENVEVIASeries(Label, PumpFlowsDictionary_Original(PumpTag), PumpDPsDictionary_Original(PumpTag), Nothing, GraphTypeEnum.PumpVsSystemCurve, 1))
                        End If
                    End With
                    PumpLabel += 1
                Next PumpTag
            End If

            'Get original and corrected curves
            PumpLabel = 1
            ' Corrected curves pair the original flow lists with the corrected DP lists. They are
            ' emitted for pumps flagged DoesPumpNeedCorrectedCurve, which only the running-speed
            ' case sets.
            If ShowCorrected Then
                For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                    With PumpWorkingDataDictionary(PumpTag)
                        If (PumpFlowsDictionary_Original(PumpTag).Count > 0) And (.DoesPumpNeedCorrectedCurve) Then
                            Dim Label As String
                            Dim Save As Boolean
                            Select Case PumpSpeed
                                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                                    Label = PumpTypeText & " Curve Corrected " & AddParen("J" & JctObj(.PumpIndex).Number & " @ 100%", False)
                                    Save = True
                                Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                                    Label = PumpTypeText & " Curve Corrected " & AddParen("J" & JctObj(.PumpIndex).Number & " Min @ " & (JctObj(.PumpIndex).JPump.MinPumpSpeed * 100) & "%", False)
                                    Save = True
                                Case Else
                                    If .Speed <> 1 Then
                                        Label = PumpTypeText & " Curve Corrected " & AddParen("J" & JctObj(.PumpIndex).Number & " @ " & (.Speed * 100) & "%", False)
                                        Save = True
                                    Else
                                        Label = PumpTypeText & " Curve Corrected " & AddParen("J" & JctObj(.PumpIndex).Number, False)
                                        Save = True
                                    End If
                            End Select
                            ' This adds the series unconditionally. The Save flag is not consulted
                            ' in this pass.
                            AFTList.Add(New RENVEVIASeries(Label, PumpFlowsDictionary_Original(PumpTag), PumpDPsDictionary_Corrected(PumpTag), Nothing, GraphTypeEnum.PumpVsSystemCurve, 1))
                        End If
                        PumpLabel += 1
                    End With
                Next PumpTag
            End If

            'Finalize
            For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                ' Finalization runs once per registered pump after all points have been processed,
                ' closing the AddPump / ProcessPoints / FinalizePoints sequence.
                Instruction.AORPORProc.FinalizePoints(PumpWorkingDataDictionary(PumpTag).PumpIndex, PumpSpeed, False)
            Next PumpTag
        End If

        ' The status call on the graph's cancel form runs on every path, including when no curves
        ' were built.
        Graph.FormGraphCancel.DisplayStatus("", True)

        Return AFTList

    End Function

    ''' <summary>
    ''' Makes the same status call as the pump-curve builder and returns an empty list without
    ''' reading Instruction.
    ''' </summary>
    Public Function BuildPvSSeries_MultiPump_EfficiencyCurve(ByVal Instruction As RENVEVIAGraphInstruction_PumpvSystem) As List(Of RENVEVIASeries)
        Dim AFTList As New List(Of RENVEVIASeries)

        Graph.FormGraphCancel.DisplayStatus("", True)

        Return AFTList
    End Function

End Module
