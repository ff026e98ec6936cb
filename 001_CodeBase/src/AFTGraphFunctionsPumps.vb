Imports CodeBase.GlobalDeclarations

Partial Module RENVEVIAGraphFunctions

#Region "Pump Graphs"

    ''' <summary>
    ''' This routine builds the composite curve of the selected pumps, arranged in parallel or in series, and explains each graphed data point.
    ''' </summary>
    Public Function BuildPvSSeries_MultiPump_CompositePumpCurve(Instruction As RENVEVIAGraphInstruction_PumpvSystem, ShowCatalog As Boolean, ShowCorrected As Boolean) As List(Of RENVEVIASeries)
        Dim PumpSeries As New List(Of RENVEVIASeries)
        Dim NumberOfPumps As Integer = Instruction.PumpCurveSetByTag.Count
        Dim ComPumpSeries As RENVEVIASeries 'done to dimension the Composite pump series
        'Note that even though this routine definately handles multipumps some of the code in the BuildPvsSystem curve routines needed to be moved from
        'their individual home routines.

        Dim PumpSpeed As Single
        Dim MinValue, MaxValue, FlowIncrement As Single

        Dim CompositePumpPosDepValue As Single 'numeric value of the customized dependent quantity to be graphed
        Dim StartingCompIndepValue As Single 'initalize the plotted value of the composite flow so that we can handle MinFlow cases where the first composite flow in a graph is not zero.
        Dim CompIndepVariable As Single 'variable to store the composite flow dependent on the independent variable used in the graph

        With Instruction
            ' Returns an empty list before any explanation text is written.
            If NumberOfPumps = 0 Then Return PumpSeries
            'first set the number of points that represent the pump curve in the instruction to .NumberOfPointsPerPumpCurve
            Dim NumberOfPointsPerCurve As Integer = .NumberOfPointsPerCurve
            'then find if we are dealing with a parallel or series arrangement
            Dim relationship As String = ""
            Dim IsParallelCurve As Boolean = .PumpSysCurveType = RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.Parallel
            Dim CompositeFlowFactor As Integer
            If IsParallelCurve Then
                CompositeFlowFactor = 1
                relationship = "Parallel"
            Else
                CompositeFlowFactor = 0
                relationship = "Series"
            End If
            'define a dictionary to hold the working data of the pump by pump index.  This dictionary will hold all of the conversion factors relating the working unit
            'to the units in the curve and will hold the lighter weight data for each pump
            .CurveExplanation.Append(vbCr & "Number of " & PumpTypeText & "s in Composite Curve = " & NumberOfPumps)
            .CurveExplanation.Append(vbCr & PumpTypeText & " Relationship: " & relationship)
            .CurveExplanation.Append(vbCr & PumpTypeText & "s included in curve:")
            Dim PumpWorkingDict As New Dictionary(Of Integer, PvS_PumpWorkingData)
            Dim PumpData As PvS_PumpWorkingData
            For Each tag In .PumpCurveSetByTag.Keys
                PumpData = New PvS_PumpWorkingData
                With PumpData
                    .PumpIndex = JctIndexFromTag(tag)
                    If EnableBrownGarnerelFeatures Then .PumpStationInfo = Instruction.GetPumpStationData(tag)
                End With
                ' Pumps are listed in the explanation before the curve check, so the list appears
                ' even when the graph is abandoned.
                .CurveExplanation.Append(vbCr & vbTab & JctObj(PumpData.PumpIndex).NumberAndName(True, 1, True))
                PumpWorkingDict.Add(tag, PumpData)
            Next

            'Verify that all of the selected pumps actually have curves defined and if not issue an error and exit
            Dim NumPumpsWithCurvesDefined As Integer = 0
            For Each tag In PumpWorkingDict.Keys
                ' A pump counts only if its index is nonzero, PumpType is 0 and CurrentConfig is
                ' positive.
                If Not (PumpWorkingDict(tag).PumpIndex = 0 OrElse JctObj(PumpWorkingDict(tag).PumpIndex).JPump.PumpType <> 0 _
                       OrElse JctObj(PumpWorkingDict(tag).PumpIndex).JPump.CurrentConfig <= 0) Then NumPumpsWithCurvesDefined += 1
            Next
            If NumPumpsWithCurvesDefined = 0 Then GoTo ExitContinue
            If NumPumpsWithCurvesDefined <> NumberOfPumps Then
                Dim ErrMsg As String = "Not all selected " & PumpTypeText & "s have " & PumpTypeText & " curves so a graph can not be generated"
                FORMGraph.ErrorMessages.Add(ErrMsg)
                GoTo ExitContinue
            End If
            relationship = ""
            Dim GraphThePumpsCurveToo As Boolean = (PumpWorkingDict.Count > 0)
            For Each tag In .PumpCurveSetByTag.Keys
                If JctObj(PumpWorkingDict(tag).PumpIndex).JPump.PumpType > 0 Then GraphThePumpsCurveToo = False
            Next
            'Establish specific connditions for this specific series
            For Each tag In PumpWorkingDict.Keys
                PumpData = PumpWorkingDict(tag)
                With PumpData
                    ' Density is taken in the first pipe connected to the pump.
                    .RhoLocal = SOLVMOD2.DensityStaticInPipe(JctObj(PumpData.PumpIndex).PipeIndex(1), 2, -1.0E+20)
                    'This value may be moved to somewhere in the overall json, rather than burried in the calculation code
                    .HToP = .RhoLocal * ComponentData.SystemData.Gravity * 0.0069444438888889
                    .Speed = GetPumpSpeedLocal(.PumpIndex, False)
                End With
            Next
            relationship = "Curves shown as:"
            relationship = relationship & vbCr & vbTab & PressureParameterText(.PressureType, 0, 0, False) & " in " & .PressureUnits & " vs."
            relationship = relationship & vbCr & vbTab & FlowParameterText(.FlowType, 0) & " in " & .FlowUnits
            .CurveExplanation.Append(vbCr & relationship)

            Select Case CompositeFlowFactor
                Case = 0
                    MinValue = .FlowRange.Item2
                    MaxValue = .FlowRange.Item3
                Case = 1
                    ' In parallel the graphed flow range is split evenly so each pump is evaluated
                    ' at its own share. Example: a total range of 0 to 300 with 3 pumps gives 0 to
                    ' 100 per pump.
                    MinValue = .FlowRange.Item2 / NumberOfPumps
                    MaxValue = .FlowRange.Item3 / NumberOfPumps
            End Select

            ' NumberOfPointsPerCurve must be at least 2, because one point makes this divisor
            ' zero.
            FlowIncrement = (MaxValue - MinValue) / (NumberOfPointsPerCurve - 1)
            If MinValue = 0 And Not EnableBrownGarnerelFeatures Then MinValue = FlowIncrement

            'Begin by modify adjustments  (like speeds and DH) that view applies to each pump in the curve.  
            'first cycle through the pump data collection to get there pump by pump conversion factor
            For Each tag In .PumpCurveSetByTag.Keys
                GetPumpConversionFactors(Instruction, PumpWorkingDict(tag), PumpSpeed)
            Next
            'now give example data to better explain what view is plotting

            relationship = "Operating point for each pump:"
            Dim PumpFlow As Single
            For Each tag In .PumpCurveSetByTag.Keys
                PumpData = PumpWorkingDict(tag)
                relationship = relationship & vbCr
                relationship = relationship & vbTab & JctObj(PumpData.PumpIndex).NumberAndName(True, 1, True)
                ' Sized MaxJctIndex + 1 so it can be indexed directly by junction index.
                Dim JctOutputs() As Double = New Double(MaxJctIndex) {}
                Select Case .FlowType
                    Case = FlowTypeEnum.TYPE_VOLFLOW
                        SolveMod.GetJctOutputVars(JctOutputs, 30, .FlowUnits, 0, True, -1, False, 3, True)
                    Case = FlowTypeEnum.TYPE_MASSFLOW
                        SolveMod.GetJctOutputVars(JctOutputs, 29, .FlowUnits, 0, True, -1, False, 3, True)
                End Select
                PumpFlow = CSng(JctOutputs(PumpData.PumpIndex))
                relationship = relationship & vbTab & FormattedNumber(PumpFlow, PumpFlow, PumpFlow, -1) & " " & .FlowUnits
                Select Case .PressureType
                    Case = PressureTypeEnum.TYPE_HGL
                        SolveMod.GetJctOutputVars(JctOutputs, 11, .PressureUnits, 0, True, -1, False, 3, True)
                    Case = PressureTypeEnum.TYPE_PRESSURE
                        SolveMod.GetJctOutputVars(JctOutputs, 6, .PressureUnits, 0, True, -1, False, 3, True)
                End Select
                Dim PumpDischg As Single = -CSng(JctOutputs(PumpData.PumpIndex))
                relationship = relationship & vbTab & FormattedNumber(PumpDischg, PumpDischg, PumpDischg, -1) & " " & .PressureUnits
                ' FlowSplitFactor is a fraction, so 0.25 is reported as 25.
                Dim percentage As Single = PumpData.FlowSplitFactor * 100
                relationship = relationship & vbTab & "Percent of total flow = " & FormattedNumber(percentage, percentage, percentage, -1)
            Next
            .CurveExplanation.Append(vbCr & relationship)
            .CurveExplanation.AppendLine()
            'to determine how many data points to create this first line will help create the variants that are needed to create the 
            'value for Each series
            'now establish the range of values of flows in the properpump flow
            If GraphThePumpsCurveToo Then
                .CurveExplanation.AppendLine()
                .CurveExplanation.Append(vbCr & "PLOTTING " & PumpTypeText.ToUpper() & " CURVE")
                .CurveExplanation.AppendLine()
            End If
            Dim CorrectedCompositePumpHead As Single
            Dim CompositeSystemHead As Single
            Dim CompositeMultiPumpHead As Single
            Dim Xmaximum As Single
            Dim IterationCounter As Integer
            Xmaximum = 0
            Dim LastCurveValue As Boolean = GraphThePumpsCurveToo
            If LastCurveValue Then
                Dim listx As New List(Of Single)
                Dim listy As New List(Of Single)
                Dim listy2 As New List(Of Single)
                For IterationCounter = 1 To NumberOfPointsPerCurve

                    ' Linear spacing places the first point exactly at MinValue and the last
                    ' exactly at MaxValue.
                    StartingCompIndepValue = ((IterationCounter - 1) / (NumberOfPointsPerCurve - 1)) * (MaxValue - MinValue) + MinValue
                    CompositeSystemHead = 0
                    CorrectedCompositePumpHead = 0
                    For Each tag In PumpWorkingDict.Keys
                        PumpData = PumpWorkingDict(tag)
                        With PumpData
                            .DP = SOLVMOD2.CompressorDP(.PumpIndex, StartingCompIndepValue * PumpWorkingDict(tag).FactorFlowToMDot, True, .Speed * 100, False, False, .RhoLocal) *
                                        PumpWorkingDict(tag).FactorDPFromPSID
                            ' Clamping at zero keeps a pump run past shutoff from subtracting head
                            ' from the composite sum.
                            If .DP < 0 Then .DP = 0
                            CompositeSystemHead += .DP
                        End With
                        Dim PlottedPumpFlow As Integer = CInt(PumpData.FlowSplitFactor * NumberOfPumps * StartingCompIndepValue) 'for plotting purposes I am going to round values to nearest integer
                        relationship = PumpTypeText & " " & JctObj(PumpWorkingDict(tag).PumpIndex).NumberAndName(True, 1, True) & ", Flow =" & FormattedNumber(PlottedPumpFlow, PlottedPumpFlow, PlottedPumpFlow, -1) & " " & .FlowUnits
                        relationship = relationship & ", Pressure/Head =" & FormattedNumber(PumpWorkingDict(tag).DP, PumpWorkingDict(tag).DP, PumpWorkingDict(tag).DP, -1) & " " & .PressureUnits
                        .CurveExplanation.Append(vbCr & relationship)
                        If EnableBrownGarnerelFeatures And ShowCorrected Then
                            Dim PipingRawDataSet As CRawDataSet = Instruction.GetPumpStationData(tag).PumpStationPipingdP
                            Dim PumpStationPipingLoss As Single
                            ' The piping loss is read against per-pump mass flow. The text labels
                            ' it psid and scales it with FactorDPFromPSID before subtracting it.
                            PumpStationPipingLoss = PipingRawDataSet.GetInterpolatedValue(PumpData.FlowSplitFactor * NumberOfPumps * StartingCompIndepValue * PumpWorkingDict(tag).FactorFlowToMDot, 1, True, False, 0)
                            PumpWorkingDict(tag).DP = PumpWorkingDict(tag).DP - PumpStationPipingLoss * PumpWorkingDict(tag).FactorDPFromPSID
                            ' This stays zero unless the station features are enabled and
                            ' ShowCorrected is set, so the corrected explanation and curve then
                            ' report zero head.
                            CorrectedCompositePumpHead += PumpWorkingDict(tag).DP
                            relationship = "  " & PumpTypeText & " Station Piping Loss = " & FormattedNumber(PumpStationPipingLoss, PumpStationPipingLoss, PumpStationPipingLoss, -1) &
                                   " psid (" & FormattedNumber(PumpStationPipingLoss * PumpWorkingDict(tag).FactorDPFromPSID, PumpStationPipingLoss * PumpWorkingDict(tag).FactorDPFromPSID, PumpStationPipingLoss * PumpWorkingDict(tag).FactorDPFromPSID, -1) &
                                   " " & .PressureUnits
                            relationship = relationship & ") @ " & FormattedNumber(PlottedPumpFlow * PumpWorkingDict(tag).FactorFlowToMDot, PlottedPumpFlow * PumpWorkingDict(tag).FactorFlowToMDot, PlottedPumpFlow * PumpWorkingDict(tag).FactorFlowToMDot, -1) &
                                " lbm/s (" & FormattedNumber(PlottedPumpFlow, PlottedPumpFlow, PlottedPumpFlow, -1) & " " & .FlowUnits & ")"
                            .CurveExplanation.Append(vbCr & relationship)

                        End If


                    Next
                    Select Case CompositeFlowFactor
                        Case 0
                            CompositeMultiPumpHead = CompositeSystemHead
                            CompIndepVariable = StartingCompIndepValue
                            StartingCompIndepValue = StartingCompIndepValue
                            CompositePumpPosDepValue = CompositeMultiPumpHead
                        Case 1
                            CompositeMultiPumpHead = CompositeSystemHead / NumberOfPumps 'This value MITIGATES IMPACT of scale value discrepancies in PUMP VS SYS
                            CompIndepVariable = StartingCompIndepValue * NumberOfPumps
                            CorrectedCompositePumpHead = CorrectedCompositePumpHead / NumberOfPumps
                            StartingCompIndepValue = NumberOfPumps * StartingCompIndepValue
                            CompositePumpPosDepValue = CompositeMultiPumpHead
                    End Select
                    relationship = "Graphed Data Point #" & IterationCounter & " Composite " & PumpTypeText & " Flow = " & FormattedNumber(StartingCompIndepValue, StartingCompIndepValue, StartingCompIndepValue, -1)
                    relationship = relationship & vbCr & "Graphed Data Point #" & IterationCounter & " Composite " & PumpTypeText & " Pressure/Head = " & FormattedNumber(CompositePumpPosDepValue, CompositePumpPosDepValue, CompositePumpPosDepValue, -1)
                    .CurveExplanation.Append(vbCr & relationship)
                    If ShowCorrected Then
                        relationship = "  Corrected Data Point #" & IterationCounter & " Composite " & PumpTypeText & " Flow = " & FormattedNumber(CompIndepVariable, CompIndepVariable, CompIndepVariable, -1) & " " & .FlowUnits
                        relationship = relationship & ", " & PumpTypeText & " Pressure/Head = " & FormattedNumber(CorrectedCompositePumpHead, CorrectedCompositePumpHead, CorrectedCompositePumpHead, -1) & " " & .PressureUnits
                        .CurveExplanation.Append(vbCr & relationship)
                    End If
                    .CurveExplanation.AppendLine()
                    ' The x value is the total flow in parallel and the per-pump flow in series.
                    listx.Add(CompIndepVariable)  'Graphed value of flow is composite flow not corrected total flow
                    listy.Add(CompositeMultiPumpHead)
                    ' Despite its name, Xmaximum tracks the largest composite head.
                    Xmaximum = CommonNumbers.Maximum(CompositeMultiPumpHead, Xmaximum)
                    If ShowCorrected Then
                        listy2.Add(CorrectedCompositePumpHead)
                    End If
                Next
                ' When ShowCorrected is set, the corrected series replaces the catalog series
                ' instead of being added beside it.
                If ShowCatalog And Not ShowCorrected Then
                    ComPumpSeries = New RENVEVIASeries("", listx, listy, Nothing, GraphTypeEnum.PumpVsSystemCurve, 1)
                    ComPumpSeries.Name = "Composite " & PumpTypeText & " Curve (All)"
                    PumpSeries.Add(ComPumpSeries)
                End If
                If ShowCorrected Then
                    Dim CorPumpSeries = New RENVEVIASeries("", listx, listy2, Nothing, GraphTypeEnum.PumpVsSystemCurve, 1)
                    CorPumpSeries.Name = "Composite " & PumpTypeText & " Curve Corrected (All)"
                    PumpSeries.Add(CorPumpSeries)
                End If
            End If

        End With
        Graph.FormGraphCancel.DisplayStatus("", True)
ExitContinue:

        Return PumpSeries

    End Function

#End Region

End Module
