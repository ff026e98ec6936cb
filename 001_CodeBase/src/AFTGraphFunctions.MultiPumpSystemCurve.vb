' Draws a composite system curve for several pumps that run together in series or in parallel.
' Each plotted point fixes the flow through the pumps, runs the network solver, and reads back
' each pump's head rise; in series the rises are added, and in parallel they are averaged. Pump
' and control valve junctions are changed in the shared JctObj model while the sweep runs, so
' snapshots of them are taken first and copied back at the end. The solver then runs again on the
' restored model. Each step is also logged to the instruction's curve explanation text.
Imports CodeBase.RENVEVIAGraphFunctions.RENVEVIAGraphInstruction_PumpvSystem

Partial Module RENVEVIAGraphFunctions
#Region "Pump v System Curve Section"
    ''' <summary>
    ''' Returns one "System Curve" series, either uncorrected or station-corrected. Everything the
    ''' sweep changes in pumps, control valves and solver state is put back before returning, and
    ''' that happens whether the sweep finishes, is cancelled or fails.
    ''' </summary>
    Public Function BuildPvSSeries_MultiPump_SystemCurve(ByVal Instruction As RENVEVIAGraphInstruction_PumpvSystem, ShowCorrected As Boolean) As List(Of RENVEVIASeries)
        Dim SeriesList As New List(Of RENVEVIASeries)
        Dim Cancelflag As Boolean
        Dim LegendText As String
        ' Despite its name, this holds the number of plot points per curve, not a pump count. It
        ' can grow later when the curve is stretched to reach a pump's end-of-curve flow.
        Dim PumpCount As Integer = Instruction.NumberOfPointsPerCurve

        'Store pump data for restoration.
        Dim RestoreJct As Dictionary(Of Integer, CJctCommon) = Instruction.CreatePumpRestorationPoints

        'Store control value data for restoration.
        Dim RestoreControlJct As Dictionary(Of Integer, CJctCommon) = Instruction.CreateControlValveRestorationPoints

        Dim TotalField As Single
        Dim EndFlow As Single
        Dim FlowIncrement As Single
        Dim CombText As String

        ' The value 1 means parallel and 0 means series. Later Select blocks branch on this value
        ' to choose how flow is split and how the head values are combined.
        Dim RelationShipFactor As Integer
        If Instruction.PumpSysCurveType = RENVEVIAGraphInstruction_PumpvSystem.PumpSystemCurveTypeEnum.Parallel Then
            RelationShipFactor = 1
            CombText = "Parallel"
        Else
            RelationShipFactor = 0
            CombText = "Series"
        End If

        Instruction.CurveExplanation.Append(vbCr & "Number of " & PumpTypeText & "s in Composite Curve = " & Instruction.PumpCurveSetByTag.Count)
        Instruction.CurveExplanation.Append(vbCr & PumpTypeText & " Relationship: " & CombText)

        ' The plain curve is the default. A corrected curve replaces it only when the Misa-Vo
        ' features are on and either the caller or any single curve set asks for correction.
        Dim ShowUncorrectedCurve As Boolean = True
        Dim ShowCompositeCorrectedCurve As Boolean = False

        'Multi-pump curve -- find the specific pumps and check for curve corrections.
        If EnableMisaVoFeatures = True Then
            ' One curve set that asks for correction is enough to switch the whole composite to
            ' the corrected curve.
            For Each CurveSet As PumpSystemCurveSeriesSet In Instruction.PumpCurveSetByTag.Values
                If CurveSet.ShowCorrected = True Then
                    ShowUncorrectedCurve = False
                    ShowCompositeCorrectedCurve = True
                End If
            Next
            If ShowCorrected = True Then
                ShowUncorrectedCurve = False
                ShowCompositeCorrectedCurve = True
            End If
        End If

        Instruction.CurveExplanation.Append(vbCr & PumpTypeText & "s included in curve:")
        ' Per-pump working data is keyed by junction tag, the same key used by PumpCurveSetByTag
        ' and by the restoration dictionary. That shared key lets the later loops look up all
        ' three together.
        Dim PumpCurveFactors As New Dictionary(Of Integer, PvS_PumpWorkingData)
        For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
            Dim NewPumpwork As New PvS_PumpWorkingData
            With NewPumpwork
                .PumpIndex = JctIndexFromTag(PumpTag)
                ' Density and head-to-pressure feed the conversion factors found below.
                .RhoLocal = SOLVMOD2.DensityStaticInPipe(JctObj(.PumpIndex).PipeIndex(1), 2, -1.0E+20)
                .HToP = .RhoLocal * SystemData.Gravity * 0.0069444438888889
                ' The end-of-curve flow is kept so the point count can be raised later, letting
                ' the system curve reach past the last flow of the requested range.
                .EndOfCurve = Instruction.GetPumpData(PumpTag).FlowEndOfCurve
                .PumpAtEndOfCurve = False

                If EnableMisaVoFeatures = True Then
                    ' Station inlet and outlet data are read only under Misa-Vo. The
                    ' corrected-head step depends on them, so ShowCompositeCorrectedCurve is only
                    ' ever true when these were loaded.
                    .PumpStationInfo = Instruction.GetPumpStationData(PumpTag)
                    .ShowCorrection = Instruction.PumpCurveSetByTag(PumpTag).ShowCorrection
                End If
            End With
            Instruction.CurveExplanation.Append(vbCr & vbTab & JctObj(NewPumpwork.PumpIndex).NumberAndName(True, 1, True))
            PumpCurveFactors.Add(PumpTag, NewPumpwork)
        Next

        LegendText = ""
        Dim QList As New List(Of Single)
        Dim PQList As New List(Of Single)
        Dim PWOList As New List(Of Single)

        Dim QCorrList As New Dictionary(Of Integer, List(Of Single))
        Dim PCorrList As New Dictionary(Of Integer, List(Of Single))


        ' Any exception inside this block, including a user cancel or a solver failure, ends the
        ' sweep. The exception is logged, the points collected so far are still turned into a
        ' series, and the restore code below the block still runs.
        Try

            Dim BaseFlow As Single = 0

            'Start output for formula
            LegendText = "Curves shown as:"

            LegendText = LegendText & vbCr & vbTab & PressureParameterText(Instruction.PressureType, 0, 0, False) & " in " & Instruction.PressureUnits & " vs."
            LegendText = LegendText & vbCr & vbTab & FlowParameterText(Instruction.FlowType, 0) & " in " & Instruction.FlowUnits
            Instruction.CurveExplanation.Append(vbCr & LegendText)

            'Find initial field getting an X of Zero. Needs to be non-zero for calcs later.
            Select Case RelationShipFactor
                Case 0 'Series relationship for multiple pumps
                    ' Series pumps all carry the full flow, so the range is used as it is. In
                    ' parallel each pump carries an equal share. For example, a range of 0 to 1000
                    ' with two pumps gives a per-pump range of 0 to 500.
                    TotalField = Instruction.FlowRange.Item2
                    EndFlow = Instruction.FlowRange.Item3
                Case 1 'Parallel relationship for multiple pumps -- same as above, but per-pump is lower.
                    TotalField = (Instruction.FlowRange.Item2 / Instruction.PumpCurveSetByTag.Count)
                    EndFlow = (Instruction.FlowRange.Item3 / Instruction.PumpCurveSetByTag.Count)
            End Select

            ' This needs at least two points per curve to give a finite step. For example, a
            ' per-pump range of 0 to 500 over 11 points gives a step of 500 / 10 = 50.
            FlowIncrement = (EndFlow - TotalField) / (PumpCount - 1)

            'Check for very start of curve being a no flow value.
            If TotalField = 0 Then
                If EnableMisaVoFeatures = False Then
                    TotalField = FlowIncrement
                Else
                    TotalField = EndFlow * 0.0001
                End If
            End If

            For Each PumpTag As Integer In Instruction.PumpCurveSetByTag.Keys
                Dim PumpFactor As Single
                ' This runs once per pump on that pump's working entry. The split factor and the
                ' flow and pressure conversion factors read further down are not assigned anywhere
                ' else in this method.
                GetPumpConversionFactors(Instruction, PumpCurveFactors(PumpTag), PumpFactor)
            Next

            'Zero out all physical constants of pump that controls total system pressure.
            'Set type to "fixed" to prevent it from trying to run a pump curve.
            Instruction.CurveExplanation.Append(vbCr & "Operating point for each pump:")
            For Each PumpTag As Integer In PumpCurveFactors.Keys
                LegendText = vbTab & JctObj(PumpCurveFactors(PumpTag).PumpIndex).NumberAndName(True, 1, True)
                ' The output array is sized to the full junction table and indexed by junction
                ' index. Each GetJctOutputVars call overwrites it with the single quantity chosen
                ' by the numeric code.
                Dim JctOutput(GlobalDeclarations.MaxJctIndex) As Double

                Select Case Instruction.FlowType
                    Case FlowTypeEnum.TYPE_VOLFLOW
                        SolveMod.GetJctOutputVars(JctOutput, 30, Instruction.FlowUnits, 0, True, -1, False, 3, True)
                    Case FlowTypeEnum.TYPE_MASSFLOW
                        SolveMod.GetJctOutputVars(JctOutput, 29, Instruction.FlowUnits, 0, True, -1, False, 3, True)
                End Select

                ' This reads the flow at the current solved state, before any pump is changed, so
                ' the reported operating point belongs to the model as given.
                Dim TotalFlow As Double = JctOutput(PumpCurveFactors(PumpTag).PumpIndex)
                LegendText = LegendText & vbTab & FormattedNumber(TotalFlow, TotalFlow, TotalFlow, -1) & " " & Instruction.FlowUnits

                Select Case Instruction.PressureType
                    Case PressureTypeEnum.TYPE_HGL
                        SolveMod.GetJctOutputVars(JctOutput, 11, Instruction.PressureUnits, 0, True, -1, False, 3, True)
                    Case PressureTypeEnum.TYPE_PRESSURE
                        SolveMod.GetJctOutputVars(JctOutput, 6, Instruction.PressureUnits, 0, True, -1, False, 3, True)
                End Select
                ' The sign is flipped so that a pump's pressure or HGL rise shows as a positive
                ' head. The same convention is used when the system curve points are summed.
                Dim PumpHead As Double = -JctOutput(PumpCurveFactors(PumpTag).PumpIndex)
                Dim Percent As Double = PumpCurveFactors(PumpTag).FlowSplitFactor * 100
                LegendText = LegendText & vbTab & FormattedNumber(PumpHead, PumpHead, PumpHead, -1) & " " & Instruction.PressureUnits
                LegendText = LegendText & vbTab & "Percent of total flow = " & FormattedNumber(Percent, Percent, Percent, -1)
                Instruction.CurveExplanation.Append(vbCr & LegendText)
            Next

            Instruction.CurveExplanation.AppendLine()

            Dim OldPumpCurves As Boolean = False
            ' Five coefficient slots, 0 to 4, are kept per pump tag. Only the parallel branch
            ' fills them from JctConstant. In series they stay zero and OldPumpCurves stays false.
            Dim OldPumpCoefficients As New Dictionary(Of Integer, Single())
            For Each PumpIndex As Integer In PumpCurveFactors.Keys
                Dim Setting(4) As Single 'Dimension from 0 to 4.
                OldPumpCoefficients.Add(PumpIndex, Setting)
            Next

            ' In parallel every pump is switched to PumpType 2 and given the graph's flow units,
            ' so that each can be held at a fixed design flow. A pump with a positive compressor
            ' base density marks that original compressor curves exist.
            If RelationShipFactor = 1 Then   'More than one pump using a common flow header off suction and discharge
                For Each PumpIndex As Integer In PumpCurveFactors.Keys
                    'Do this for all pumps individually
                    For I = 0 To 4
                        OldPumpCoefficients(PumpIndex)(I) = JctConstant(PumpCurveFactors(PumpIndex).PumpIndex, I)
                    Next
                    With JctObj(PumpCurveFactors(PumpIndex).PumpIndex).JPump
                        If .CompressorBaseDensity > 0.0 Then OldPumpCurves = True
                        .PumpType = 2
                        .DesignFlowHeadUnits = Instruction.FlowUnits
                    End With
                Next
            Else 'One pump is selected to rise from barometric to pressure, others are "fixed" at 0 Q,H conditions
                ' In series only the first pump enumerated from the dictionary is kept active and
                ' given the flow to drive. Every other pump gets SpecialCondition 2, so a single
                ' pump carries the whole head rise.
                Dim FirstPump As Boolean = True
                For Each Pump As Integer In PumpCurveFactors.Keys
                    'Decide here which pump rises the rest of the way.
                    If FirstPump = True Then
                        FirstPump = False
                        With JctObj(PumpCurveFactors(Pump).PumpIndex).JPump
                            ' The PumpType chosen here depends on the flow type: 2 when FlowType
                            ' is nonzero, 1 otherwise.
                            If Instruction.FlowType <> 0 Then
                                .PumpType = 2
                            Else
                                .PumpType = 1
                            End If

                            .DesignFlowHeadUnits = Instruction.FlowUnits
                        End With
                        'Need to assign this pump the job of raising all of the other pumps
                        JctObj(PumpCurveFactors(Pump).PumpIndex).SpecialCondition = 0
                    Else 'Add zeros for constants to obviate any impact with CompSolve.vb relax routine.
                        JctObj(PumpCurveFactors(Pump).PumpIndex).SpecialCondition = 2
                    End If
                Next
            End If

            Instruction.CurveExplanation.AppendLine()
            Instruction.CurveExplanation.Append(vbCr & "PLOTTING SYSTEM CURVE" & vbCr)
            Instruction.CurveExplanation.Append(vbCr & "Note that all " & PumpTypeText & "s below are set to Fixed Flows at the flow rates reported below.")
            Instruction.CurveExplanation.Append(vbCr & "The resulting Head Rise across each " & PumpTypeText & " at the Fixed Flow is also reported below.")
            Instruction.CurveExplanation.Append(vbCr & "The Head Rise across each " & PumpTypeText & " equals the system curve Head Loss at that flowrate through that pump.")
            Instruction.CurveExplanation.Append(vbCr & "The Head Loss values are averaged together to obtain the system curve ")
            Instruction.CurveExplanation.AppendLine()

            'Modify control valves so that they have no impact and are open.
            For Each CtrlValveTag As Integer In Instruction.IgnoreControlValveByTag.Keys
                Dim JctIndex As Integer = JctIndexFromTag(CtrlValveTag)

                If Instruction.IgnoreControlValveByTag(CtrlValveTag) = True Then
                    'Valve marked to be viewed as not controlling. Set to wide open.
                    With JctObj(JctIndex)
                        ' A valve treated as not controlling gets ClosedType 0 and
                        ' SpecialCondition 2. A controlling valve only has its ClosedType set to
                        ' 2, as the logged text describes. Both are restored from
                        ' RestoreControlJct at the end.
                        .JControlValve.ClosedType = 0
                        .SpecialCondition = 2
                    End With
                    LegendText = "Control valve " & JctObj(JctIndex).NumberAndName(True, 1, True)
                    LegendText = LegendText & " treated as not controlling and in Full Open state."
                    Instruction.CurveExplanation.Append(vbCr & LegendText)
                Else
                    'Valve marked to control system pressure/HGL.
                    JctObj(JctIndex).JControlValve.ClosedType = 2
                    LegendText = "Control valve " & JctObj(JctIndex).NumberAndName(True, 1, True)
                    LegendText = LegendText & " treated as controlling and in Never Fail state (will add pressure if necessary)."
                    Instruction.CurveExplanation.Append(vbCr & LegendText)
                End If
            Next

            'Prevent long time run out by stopping the system curve at max pump end of curve
            Dim MaxFlow As Single = 0

            If GlobalDeclarations.EnableMisaVoFeatures And ShowCompositeCorrectedCurve Then
                For Each Pump As Integer In PumpCurveFactors.Keys
                    Dim PumpFactor = PumpCurveFactors(Pump)
                    If PumpFactor.EndOfCurve > 0.0 Then
                        'Pump needs cautioning

                        Dim newCount = CInt(((PumpFactor.EndOfCurve * JctObj(PumpFactor.PumpIndex).JPump.NumberParallelPumps / (PumpFactor.FlowSplitFactor * PumpCurveFactors.Count)) - TotalField) / FlowIncrement + 1)
                        If newCount > PumpCount - 1 Then PumpCount = newCount
                        If MaxFlow < PumpFactor.EndOfCurve Then MaxFlow = PumpFactor.EndOfCurve
                    End If
                Next
            End If

            Dim DisplayMessage = "Please wait. Generating " & PumpTypeText & " curve vs. system curve. " & vbCr
            Graph.FormGraphCancel.DisplayStatus(DisplayMessage, True)
            If GlobalDeclarations.EnableMisaVoFeatures And ShowCompositeCorrectedCurve Then
                'Add arrays to contain 
                For Each PumpStation As PumpStationClass In Instruction.PumpStationInfo
                    With PumpStation
                        ' Each station's arrays are resized with ReDim to the final point count.
                        ' This happens after the count may have grown, and ReDim gives indices 0
                        ' to NumFlowPoints. The piping dataset restarts with a single origin
                        ' point.
                        .NumFlowPoints = PumpCount
                        ReDim .FlowPoint(.NumFlowPoints)
                        ReDim .PipingdH(.NumFlowPoints)
                        ReDim .dEGL(.NumFlowPoints)
                        ReDim .PumpdH(.NumFlowPoints)
                        ReDim .SystemdH(.NumFlowPoints)
                        .PumpStationPipingdP = New CRawDataSet
                        .PumpStationPipingdP.AddXYData(0, 0, 1, 0, False)
                    End With
                Next
            End If

            For I = 1 To PumpCount
                Dim PumpsRunning = PumpCurveFactors.Count
                Dim PumpFlow = (I - 1) * FlowIncrement + TotalField
                Select Case RelationShipFactor

                Case 0 'In series. All flows are equal through all pumps
                    For Each PumpIndex As Integer In PumpCurveFactors.Keys
                        With PumpCurveFactors(PumpIndex)
                            ' In series only the first pump's design flow is set, and Exit For
                            ' stops after it. That pump is the one left active above. When it
                            ' stands for several pumps, the flow is divided among them.
                            If JctObj(.PumpIndex).JPump.NumPumps > 1 Then
                                JctObj(.PumpIndex).JPump.DesignFlowHead = PumpFlow / JctObj(.PumpIndex).JPump.NumPumps
                            Else
                                JctObj(.PumpIndex).JPump.DesignFlowHead = PumpFlow
                            End If
                        End With
                        Exit For
                    Next

                Case 1 'In parallel. All pipes share common inlet/outlet headers
                    For Each PumpIndex As Integer In PumpCurveFactors.Keys
                        With PumpCurveFactors(PumpIndex)
                            ' In parallel every pump is held at the per-pump flow divided by its
                            ' own number of parallel units.
                            JctObj(.PumpIndex).JPump.DesignFlowHead = PumpFlow / JctObj(.PumpIndex).JPump.NumberParallelPumps
                        End With
                    Next
                End Select

                Dim GraphMessage = " " & PumpTypeText & " vs. System Curve, Plot Point # = " & ToSTR(I) & ", Flow = " & ToSTR(PumpFlow) & " " & Instruction.FlowUnits
                Graph.FormGraphCancel.DisplayStatus(DisplayMessage & " Point " & ToSTR(I) & " of " & ToSTR(PumpCount) & ", Flow = " & ToSTR(PumpFlow) & " " & Instruction.FlowUnits & " .", True)
                ' DoEvents lets the cancel form process clicks between solver runs. Without it,
                ' DisplayStatusCancel could not turn true during the sweep.
                System.Windows.Forms.Application.DoEvents()

                If Graph.FormGraphCancel.DisplayStatusCancel = True Then
                    Cancelflag = True
                    ' Throwing here jumps to the Catch block, so a cancel keeps the finished
                    ' points and still restores the model.
                    Throw New Exception("Graph cancelled.")
                End If

                ' The solver sets Cancelflag on failure. The next line turns that into an
                ' exception, which ends the sweep in the same way as a user cancel.
                Call SolveMod.RunSolver(runsolverEnum.runsolverGraph, Cancelflag, GraphMessage) 'Run model with constants holding flows at conditions above.

                If Cancelflag = True Then Throw New Exception("Solver Error Occurred")

                If Cancelflag = False Then
                    'Get total pressure/HGL head across all pumps.
                    Dim PressureDrop As Single = 0
                    Dim PressureDropAdjusted As Single = 0

                    Dim JctOutput(GlobalDeclarations.MaxJctIndex) As Double

                    ' Output is fetched again for each pump because the corrected branch below
                    ' overwrites JctOutput with other quantities. A value reused from an earlier
                    ' pass would then be wrong.
                    For Each PumpId As Integer In PumpCurveFactors.Keys
                        'Define pressure term as either HGL or just "PRESSURE (head)

                        Select Case Instruction.PressureType
                            Case PressureTypeEnum.TYPE_HGL
                                SolveMod.GetJctOutputVars(JctOutput, 11, Instruction.PressureUnits, 0, True, -1, False, 3, True)
                            Case PressureTypeEnum.TYPE_PRESSURE
                                SolveMod.GetJctOutputVars(JctOutput, 6, Instruction.PressureUnits, 0, True, -1, False, 3, True)
                        End Select

                        PressureDrop += CDbl(-JctOutput(PumpCurveFactors(PumpId).PumpIndex))

                        ' As for a single pump, the corrected head leaves out the pump station's
                        ' own piping: it is the stagnation pressure rise from the station inlet to
                        ' its outlet in psid, or the pump's own rise when the station is the pump alone.
                        If ShowCompositeCorrectedCurve = True Then
                            With PumpCurveFactors(PumpId)
                                ' The station pressure difference starts as the pump's own rise,
                                ' read with code 6 and no unit string. This matches the psid that
                                ' FactorDPFromPSID converts from.
                                SolveMod.GetJctOutputVars(JctOutput, 6, "", 0, False, -1, False, 3, True)
                                Dim StationdP As Double = -JctOutput(.PumpIndex)
                                ' When the station spans more than the pump junction, its rise is
                                ' recomputed as the outlet value (code 3) minus the inlet value.
                                ' The inlet is read with code 3 if it is the pump junction itself
                                ' and with code 4 otherwise.
                                If .PumpStationInfo.InletJctIndex <> .PumpStationInfo.OutletJctIndex Or .PumpStationInfo.InletJctIndex <> .PumpIndex Then
                                    SolveMod.GetJctOutputVars(JctOutput, If(.PumpStationInfo.InletJctIndex = .PumpIndex, 3, 4), "", 0, False, -1, False, 3, True)
                                    Dim InletPressure As Double = JctOutput(.PumpStationInfo.InletJctIndex)
                                    SolveMod.GetJctOutputVars(JctOutput, 3, "", 0, False, -1, False, 3, True)
                                    StationdP = JctOutput(.PumpStationInfo.OutletJctIndex) - InletPressure
                                End If
                                ' The corrected head is summed the same way as the plain head and
                                ' converted from psid into the graph's pressure units by the
                                ' pump's factor.
                                PressureDropAdjusted += CSng(StationdP * .FactorDPFromPSID)
                            End With
                        End If
                    Next

                    'Can now go from pump base of all pressure in above "master" pump to system curve
                    Dim NewPressureHead As Single
                    Dim NewPressureHead_Corrected As Single
                    Dim GraphFlow As Single

                    Select Case RelationShipFactor

                        'Series relationship for pumps
                        Case 0
                            ' In series the heads add up and the plotted flow equals the pump
                            ' flow. For example, two pumps rising 40 and 60 at flow 100 give the
                            ' point (100, 100).
                            NewPressureHead = PressureDrop
                            If ShowCompositeCorrectedCurve = True Then NewPressureHead_Corrected = PressureDropAdjusted
                            GraphFlow = PumpFlow
                            NewPressureHead = PressureDrop

                            'Parallel relatioship for pmmps
                        Case 1
                            ' In parallel the heads are averaged and the flows are summed. For
                            ' example, two pumps rising 40 and 60 at 50 each give the point (100,
                            ' 50).
                            NewPressureHead = PressureDrop / PumpCurveFactors.Count
                            If ShowCompositeCorrectedCurve = True Then NewPressureHead_Corrected = PressureDropAdjusted / PumpCurveFactors.Count
                            GraphFlow = PumpFlow * PumpCurveFactors.Count
                            NewPressureHead = PressureDrop / PumpsRunning
                    End Select

                    If I <= PumpCount Then
                        QList.Add(GraphFlow)
                        PQList.Add(NewPressureHead)
                        If ShowCompositeCorrectedCurve = True Then
                            PWOList.Add(NewPressureHead_Corrected)
                        End If

                        LegendText = "Graphed Data Point #" & I & " Composite System Flow = " & FormattedNumber(GraphFlow, GraphFlow, GraphFlow, -1)
                        LegendText = LegendText & vbCr & "Graphed Data Point #" & I & " Composite System Pressure/Head = " & FormattedNumber(NewPressureHead, NewPressureHead, NewPressureHead, -1) & " " & Instruction.PressureUnits
                        Instruction.CurveExplanation.Append(vbCr & LegendText)
                        If ShowCompositeCorrectedCurve = True Then
                            LegendText = "  Corrected Data Point #" & I & " Composite System Pressure/Head = " & FormattedNumber(NewPressureHead_Corrected, NewPressureHead_Corrected, NewPressureHead_Corrected, -1) & " " & Instruction.PressureUnits
                            Instruction.CurveExplanation.Append(vbCr & LegendText)
                        End If
                        Instruction.CurveExplanation.AppendLine()
                    End If

                    'Restore compressor coeffients if needed.
                    Dim AllPumpsAreCentrifugal As Boolean = True
                    For Each PumpIndex In PumpCurveFactors.Keys
                        With JctObj(PumpCurveFactors(PumpIndex).PumpIndex).JPump
                            If .PumpType > 0 Then
                                AllPumpsAreCentrifugal = False
                                Exit For
                            End If
                        End With
                    Next
                    If AllPumpsAreCentrifugal And OldPumpCurves Then
                        'Do this for just those compressor pipes that have compressor curves.
                        PressureDrop = 0.0F
                        For Each PumpIndex In PumpCurveFactors.Keys
                            With PumpCurveFactors(PumpIndex)
                                JctObj(.PumpIndex).JPump.PumpType = 0 'USE CENTRIFUGAL SETTING for CompSolve
                                For J = 0 To 4
                                    ' The saved coefficients are written back into JctConstant
                                    ' before the compressor curve is evaluated, because the
                                    ' evaluation reads them from there.
                                    JctConstant(PumpCurveFactors(PumpIndex).PumpIndex, J) = OldPumpCoefficients(PumpIndex)(J)
                                Next
                                ' The pump flow is turned into mass flow by the pump's factor and
                                ' evaluated on the compressor curve at its speed and local
                                ' density. Negative rises are clamped to zero before they are
                                ' summed. The type is then set back to 2 for the next solver run.
                                .DP = CSng(SOLVMOD2.CompressorDP(.PumpIndex, PumpFlow * .FactorFlowToMDot, True, .Speed, False, False, .RhoLocal) * .FactorDPFromPSID)
                                If .DP < 0 Then .DP = 0
                                PressureDrop += .DP
                                JctObj(.PumpIndex).JPump.PumpType = 2 'RESET TO COMPRESSOR for CompSolve
                            End With
                        Next
                        'HGL crosses all pumps. Must convert to pumphead by averaging the pressure across all pumps.
                        'No correction for if the pumps differ in diameter.
                        Select Case RelationShipFactor
                            Case 0 'Series relationship for pumps
                                PressureDrop = PressureDrop
                            Case 1
                                PressureDrop = PressureDrop / PumpCurveFactors.Count
                        End Select

                        NewPressureHead = PressureDrop
                    End If
                End If
            Next


        Catch ex As Exception
            WriteLog(ex)
        End Try



        ' The plain curve uses the uncorrected heads and is added only when no correction was
        ' asked for. An empty list, for example after a cancel on the first point, gives no
        ' series.
        If ShowUncorrectedCurve And Not ShowCompositeCorrectedCurve Then
            If QList.Count > 0 Then SeriesList.Add(New RENVEVIASeries(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "", "", ""), QList, PQList, Nothing, GraphTypeEnum.PumpVsSystemCurve, 1))
        End If

        'All good up to here. Values differ in the corrections.
        If ShowCompositeCorrectedCurve Then
            If QList.Count > 0 Then
                ' With correction on, the single system series uses the corrected heads in PWOList
                ' against the same flows. The uncorrected heads are not drawn.
                SeriesList.Add(New RENVEVIASeries(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "", "", ""), QList, PWOList, Nothing, GraphTypeEnum.PumpVsSystemCurve, 1))

                For Each PumpTag In QCorrList.Keys
                    If PumpCurveFactors(PumpTag).ShowCorrection = True Then
                        Dim Speed As Single = JctObj(PumpCurveFactors(PumpTag).PumpIndex).JPump.Speed
                        ' A per-pump correction series is labelled with the junction number, plus
                        ' the speed as a percent when it is not 1.
                        SeriesList.Add(New RENVEVIASeries(PumpTypeText & " Correction " & AddParen("J" & JctObj(PumpCurveFactors(PumpTag).PumpIndex).Number.ToString & If(Speed <> 1, " @ " & Speed * 100 & "%", ""), False), QCorrList(PumpTag), PCorrList(PumpTag), Nothing, GraphTypeEnum.PumpVsSystemCurve, 1))
                    End If
                Next
            End If
        End If

        Graph.FormGraphCancel.DisplayStatus("", True)

        'Restore pumps to original state.
        For Each PumpIdx As Integer In PumpCurveFactors.Keys
            ' The snapshots taken before the sweep are copied back into each pump and valve
            ' junction by tag. This undoes the type, design flow, SpecialCondition and ClosedType
            ' changes made above.
            JctObj(PumpCurveFactors(PumpIdx).PumpIndex).CopyMeFrom(RestoreJct(PumpIdx), 5)
        Next
        For Each CtrlValveTag As Integer In Instruction.IgnoreControlValveByTag.Keys
            Dim JctIndex As Integer = JctIndexFromTag(CtrlValveTag)
            JctObj(JctIndex).CopyMeFrom(RestoreControlJct(CtrlValveTag), 5)
        Next

        ' Model status, leg status and the solver error are reset before the final run. The solver
        ' then runs on the restored model, and the output is reloaded and sorted by tag so later
        ' views see results for the model as it was.
        SetModelStatus(True, False, True)
        DetermineLegStatus(False)
        SolverError = SolverErrorEnum.NO_ERRORS
        Call SolveMod.RunSolver(runsolverEnum.runsolverGraph, Cancelflag, "")
        Call ScenarioMgr.UnarchiveOutput(1, False)
        SortOutputByTag()
        Return SeriesList
    End Function

#End Region


End Module
