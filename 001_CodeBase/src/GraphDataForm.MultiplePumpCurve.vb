' Draws a composite pump/fan curve and a matching system curve on the graph form for the pumps
' checked in a list, treated either in series or in parallel. Each chosen pump and every listed
' control valve is first copied into a temporary snapshot. The pumps are then switched to a
' set-flow type and the valves to an open or a controlling state. The code steps through a grid of
' flows, running the solver at each point and reading back the pump pressure rise as the system
' curve, while the pump curve itself is computed directly without solving. The snapshots are
' copied back afterward, or on error, and the solver runs once more so the model's results match
' the restored junctions.
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form


#Region "PumpSystemCurve"
#End Region


#Region "Centrifugal Pump / Fan vs. System Curve"


    ''' <summary>
    ''' Builds two series on FORMGraph: "COMP" when a pump curve exists, and "SYSTEM" always. It
    ''' also appends a step-by-step explanation of the work to CurveExplanationString. ErrorFlag is
    ''' left True after any failure, whether a runtime error or a solver error.
    ''' </summary>
    Public Sub DrawMultiplePumpSystemCurve(ByRef ErrorFlag As Boolean)

        Dim CompSumDeltaHead As Single
        Dim FlowIsUnitsIndex As Integer
        Dim PressIsUnitsIndex As Integer
        Dim PumpConstant(,) As Single
        Dim PumpJct() As Integer
        Dim PumpData As CJctPump
        Dim m As Integer
        Dim i As Integer
        Dim TempJctOutputAnyUnits As Double
        Dim TempLineOutputAnyUnits As Double
        Dim SystemSeries As DevExpress.XtraCharts.Series
        Dim Dataflow() As Single
        Dim DataHead() As Single
        Dim DataPumpFlow() As Single
        Dim DataSystemHead() As Single
        Dim DataFlowPercent() As Single
        Dim DataHeadFactor() As Single
        Dim DataPumpSpeed() As Single
        Dim StartTime As Single
        Dim LastTime As Single
        Dim TimeIncrement As Single
        Dim StringText As String
        Dim TempString As String
        Dim StatusMsg As String
        Dim PumpFlowUnits As String
        Dim PressureUnits As String
        Dim CompositeFlow() As Single
        Dim GraphYvalue As Single
        Dim GraphXvalue As Single
        Dim TotalPumps As Integer
        Dim PumpSystemCurveNumberOfPoints As Integer
        Dim TotalSystemFlow As Single
        Dim TotalSystemHead As Single
        Dim pointcounter As Integer
        Dim VAL_JctIndex As Integer
        Dim DummyJct() As CJctCommon

        ' Indexed by junction index, so it holds one output value per junction. Each
        ' GetJctOutputVars call refills the whole array, and the code then picks out one pump's
        ' entry.
        Dim JctOutputAnyUnits(MaxJctIndex) As Double
        ' Holds the five JctConstant values for each pump, indexed by junction. They are saved
        ' before the solves so the curve re-evaluation at the end of each point can put them back.
        ReDim PumpConstant(MaxJctIndex, 4)
        Dim IntakeDensity() As Single

        ' Every per-pump array below is declared with TotalPumps as its upper bound and is used
        ' from index 1 upward, so element 0 stays empty.
        TotalPumps = chklst_PvSMultiplePumps.CheckedItems.Count

        Dim CompositePumpData(TotalPumps) As CJctCommon
        Dim CompositePumpConfig(TotalPumps) As CPumpConfiguration
        ReDim Dataflow(TotalPumps)
        ReDim DataPumpFlow(TotalPumps)
        ReDim PumpJct(TotalPumps)
        ReDim DataHeadFactor(TotalPumps)
        ReDim CompositeFlow(TotalPumps)
        ReDim DataSystemHead(TotalPumps)
        ReDim DataPumpSpeed(TotalPumps)
        ReDim DataHead(TotalPumps)
        ReDim DataFlowPercent(TotalPumps)
        ReDim IntakeDensity(TotalPumps)

        ' Because debug is fixed at True, every debug block below runs and CurveExplanationString
        ' always receives the full explanation.
        Dim debug As Boolean = True
        StringText = ""
        Dim EqualFlowAll As Boolean
        Dim CompositeCurve As Boolean
        Dim PumpRelationshipIndex As Integer

        If cmb_PvSGenerationMethod.SelectedIndex = 1 Then   'plot single pump system curve
            EqualFlowAll = True
            CompositeCurve = False
        Else
            EqualFlowAll = False                'plot composite pump curve
            CompositeCurve = True
        End If


        If debug Then '

            StringText = "Number of Pumps in Composite Curve = " & TotalPumps
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            StringText = ""

        End If

        ' DummyJct is only sized when control valves exist. It is used from index 1, matching the
        ' 0-based AFTList through the i - 1 and i + 1 offsets.
        If chklst_PvSControlValves.AFTList.Count > 0 Then
            ReDim DummyJct(chklst_PvSControlValves.AFTList.Count)
        End If

        ' Selected index 1 of the curve-type combo means parallel. Every other index means series,
        ' and this choice drives each later split between dividing or not dividing by TotalPumps.
        If cmb_PvSCurveType.SelectedIndex = 1 Then
            PumpRelationshipIndex = 1 'parallel
            If debug Then
                StringText = "Parallel"
            End If
        Else
            PumpRelationshipIndex = 0 'series
            If debug Then
                StringText = "Series"
            End If
        End If

        If debug Then
            StringText = "Pump Relationship: " & StringText
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            StringText = ""
        End If

        Dim TotalCheckedPumps As Integer = 0
        ' Starts at 1 so that PumpJct lines up with the 1-based per-pump arrays. It counts only
        ' checked items, so list position and pump number can differ.
        Dim PumpIndex As Integer = 1

        With chklst_PvSMultiplePumps
            For i = 0 To .Items.Count - 1
                If .GetItemChecked(i) Then
                    PumpJct(PumpIndex) = JctIndexFromTag(chklst_PvSMultiplePumps.Items(i).Value)
                    If debug Then
                        If Len(StringText) = 0 Then
                            StringText = "Pumps included in curve:"
                            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
                        End If
                        StringText = vbTab & JctObj(PumpJct(PumpIndex)).NumberAndName(True, 1, True)
                        CurveExplanationString = CurveExplanationString & vbCrLf & StringText
                    End If

                    PumpIndex = PumpIndex + 1

                End If
            Next
        End With

        If debug Then
            StringText = ""
        End If

        Dim PumpCurveExistst As Boolean

        ' The result decides whether the "COMP" series is drawn at all. It also decides whether
        ' the per-point pump-curve re-evaluation at the end of the system pass can run.
        PumpCurveExistst = PumpCurveExists()

        For i = 1 To TotalPumps

            ' Each snapshot is initialised as junction type 17 and flagged as temporary before the
            ' pump's state is copied in with mode 5. The same copy mode is used again when
            ' restoring, so the round trip is symmetric.
            CompositePumpData(i) = New CJctCommon
            CompositePumpData(i).InitializeJctType(17)
            CompositePumpData(i).ThisIsATempObj = True
            CompositePumpData(i).CopyMeFrom(JctObj(PumpJct(i)), 5)
            CompositePumpConfig(i) = New CPumpConfiguration

            ' Replaces the configuration just created with the snapshot's active configuration,
            ' selected by its CurrentConfig.
            CompositePumpConfig(i) = CompositePumpData(i).JPump.PumpConfig(CompositePumpData(i).JPump.CurrentConfig)
        Next

        ' Every valve in the list is snapshotted, checked or not, because the valve loop further
        ' down changes every one of them.
        For i = 1 To chklst_PvSControlValves.AFTList.Count
            With chklst_PvSControlValves
                VAL_JctIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList(i - 1).Value)
            End With
            DummyJct(i) = New CJctCommon
            DummyJct(i).InitializeJctType(9)
            DummyJct(i).ThisIsATempObj = True
            DummyJct(i).CopyMeFrom(JctObj(VAL_JctIndex), 5)
        Next
        ' From here on the pumps and valves are changed, so any error is shown and ErrorDetected
        ' puts them back from the snapshots.
        On Error GoTo ErrorDetected1

        PumpFlowUnits = cmb_PvSXUnits.Text
        PressureUnits = cmb_PvSYUnits.Text

        ' Both unit indices are fixed at 1, so only the Case 1 branches of the unit Select blocks
        ' below are taken.
        FlowIsUnitsIndex = 1

        PressIsUnitsIndex = 1

        ' Converts the requested number of points into the number of intervals. For example, 11
        ' points gives 10 intervals and 11 plotted points, since the point loops run to this value
        ' + 1.
        PumpSystemCurveNumberOfPoints = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1

        For i = 1 To TotalPumps
            ' Density is taken from the pump's first connected pipe. It scales the CompressorDP
            ' evaluations below and is passed to them as the intake density.
            IntakeDensity(i) = DensityStaticInPipe(JctObj(PumpJct(i)).PipeIndex(1), 2, -1.0E+20)
            DataHeadFactor(i) = IntakeDensity(i) * SystemData.Gravity * 0.0069444438888889

            ' The speed is passed to CompressorDP multiplied by 100.
            DataPumpSpeed(i) = GetPumpSpeedLocal(PumpJct(i), False)
            ' In parallel each pump carries 1/TotalPumps of the total flow, for example 0.5 with
            ' two pumps. In series each pump carries all of it.
            If PumpRelationshipIndex = 1 Then
                DataFlowPercent(i) = CSng(1 / TotalPumps)
            Else
                DataFlowPercent(i) = 1
            End If
        Next

        If debug Then
            StringText = "Curves shown as:"

            StringText = StringText & vbCrLf & vbTab _
                     & PressureParameterText(PressIsUnitsIndex, 0, 0, False) & " in " & PressureUnits & " vs."

            StringText = StringText & vbCrLf & vbTab _
                     & FlowParameterText(FlowIsUnitsIndex, 0) & " in " & PumpFlowUnits
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
        End If

        Select Case PumpRelationshipIndex

            Case 1

                ' In parallel the entered flow range is split per pump, and the x-value is
                ' multiplied back by TotalPumps when plotted. For example, 0 to 100 with 2 pumps
                ' becomes 0 to 50 per pump.
                StartTime = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False) / TotalPumps

                LastTime = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False) / TotalPumps

            Case 0

                StartTime = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)

                LastTime = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)


        End Select

        ' With 10 intervals, start 0 and end 50, the increment is 5. A zero start is then moved up
        ' to 5, so that no point is evaluated at zero flow.
        TimeIncrement = (LastTime - StartTime) / PumpSystemCurveNumberOfPoints

        ' Only StartTime moves while LastTime stays, so the grid below spans a shorter range. In
        ' the example, the points run 5, 9.5, 14 and so on up to 50, not 5 to 55.
        If StartTime = 0 Then

            StartTime = TimeIncrement

        End If

        For i = 1 To TotalPumps
            With CompositePumpData(i).JPump
                Select Case FlowIsUnitsIndex

                    Case 0

                        ' Each factor multiplies the grid flow before it is passed to
                        ' CompressorDP.
                        CompositeFlow(i) = Convert_To_CFS((cmb_PvSXUnits).Text) _
                           * (IntakeDensity(i))

                    Case 1

                        CompositeFlow(i) = Convert_To_lbm_s((cmb_PvSXUnits).Text)

                End Select

                Select Case PressIsUnitsIndex

                    Case 0

                        DataSystemHead(i) = Convert_From_Feet((cmb_PvSYUnits).Text) _
                            / DataHeadFactor(i)

                    Case 1

                        ' Each factor multiplies the pressure returned by CompressorDP, giving
                        ' heads in the selected pressure units.
                        DataSystemHead(i) = ConvertPressure(1.0, "", (cmb_PvSYUnits).Text, -1)

                End Select
            End With
        Next

        If debug Then


            StringText = "Operating point for each pump:"


            ' Reports each pump's operating point from the model's current results, before any
            ' junction is changed. It walks the checked list again so that PumpIndex lines up with
            ' PumpJct.
            PumpIndex = 0

            With chklst_PvSMultiplePumps
                For i = 0 To .Items.Count - 1
                    If .GetItemChecked(i) Then
                        PumpIndex = PumpIndex + 1
                        If debug Then
                            StringText = StringText & vbCrLf
                            StringText = StringText & vbTab & JctObj(PumpJct(PumpIndex)).NumberAndName(True, 1, True)

                            Select Case FlowIsUnitsIndex
                                Case 0

                                    GetJctOutputVars(JctOutputAnyUnits, 30, PumpFlowUnits, 0, True, -1, False, 3)
                                Case 1

                                    GetJctOutputVars(JctOutputAnyUnits, 29, PumpFlowUnits, 0, True, -1, False, 3)

                            End Select

                            ' The output array is filled for every junction, and only this pump's
                            ' entry is read.
                            TempLineOutputAnyUnits = JctOutputAnyUnits(PumpJct(PumpIndex))
                            StringText = StringText & vbTab & FormattedNumber(TempLineOutputAnyUnits, TempLineOutputAnyUnits, TempLineOutputAnyUnits, -1) & " " & (PumpFlowUnits)

                            Select Case PressIsUnitsIndex
                                Case 1
                                    GetJctOutputVars(JctOutputAnyUnits, 6, PressureUnits, 0, True, -1, False, 3)
                                Case 0
                                    GetJctOutputVars(JctOutputAnyUnits, 11, PressureUnits, 0, True, -1, False, 3)
                            End Select
                            ' The pump's pressure output is negated here, as it is when the system
                            ' curve is summed, so the reported rise follows the same sign as the
                            ' plotted curve.
                            TempJctOutputAnyUnits = -JctOutputAnyUnits(PumpJct(PumpIndex))
                            StringText = StringText & vbTab & FormattedNumber(TempJctOutputAnyUnits, TempJctOutputAnyUnits, TempJctOutputAnyUnits, -1) & " " & (PressureUnits)

                            ' Shows the share from DataFlowPercent as a percentage, so two
                            ' parallel pumps show 50 and series pumps show 100.
                            TempLineOutputAnyUnits = DataFlowPercent(PumpIndex) * 100
                            StringText = StringText & vbTab & "Percent of total flow = " & FormattedNumber(TempLineOutputAnyUnits, TempLineOutputAnyUnits, TempLineOutputAnyUnits, -1)
                        End If
                    End If

                Next


                CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            End With
            CurveExplanationString = CurveExplanationString & vbCrLf
        End If

        If debug = True And PumpCurveExistst = True Then
            CurveExplanationString = CurveExplanationString & vbCrLf
            StringText = "PLOTTING PUMP CURVE"
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            CurveExplanationString = CurveExplanationString & vbCrLf
        End If

        GraphYvalue = 0.0

        ' Pump-curve pass: every point comes straight from each pump's curve through CompressorDP,
        ' with no solver run.
        If PumpCurveExistst = True Then

            SystemSeries = FORMGraph.GraphSeriesSwiftNew
            For pointcounter = 1 To PumpSystemCurveNumberOfPoints + 1

                ' Uses the same flow grid as the system pass below, so the two series have
                ' matching points. Point 1 is StartTime and the last point is LastTime.
                TotalSystemFlow = ((pointcounter - 1) / PumpSystemCurveNumberOfPoints _
                        * (LastTime - StartTime)) + StartTime
                TotalSystemHead = 0.0

                For i = 1 To TotalPumps

                    DataHead(i) = CompressorDP(PumpJct(i), _
                         TotalSystemFlow * CompositeFlow(i), True, DataPumpSpeed(i) * 100, False, False, IntakeDensity(i)) _
                        * DataSystemHead(i)

                    ' A negative head from any pump adds zero to the total rather than lowering
                    ' it.
                    If DataHead(i) < 0.0 Then

                        DataHead(i) = 0

                    End If

                    TotalSystemHead = TotalSystemHead + DataHead(i)

                    If debug Then

                        If PumpRelationshipIndex = 1 Then
                            ' In parallel, DataFlowPercent times TotalPumps is 1, so the flow
                            ' shown is the grid flow each pump receives.
                            TempLineOutputAnyUnits = DataFlowPercent(i) * TotalPumps * TotalSystemFlow
                        Else
                            TempLineOutputAnyUnits = DataFlowPercent(i) * TotalSystemFlow
                        End If


                        StringText = "Pump " & JctObj(PumpJct(i)).NumberAndName(True, 1, True) & _
                                      ", Flow =" & FormattedNumber(TempLineOutputAnyUnits, TempLineOutputAnyUnits, TempLineOutputAnyUnits, -1) & " " & (PumpFlowUnits)

                        StringText = StringText & ", Pressure/Head =" & FormattedNumber(DataHead(i), DataHead(i), DataHead(i), -1) & _
                                     " " & (PressureUnits)
                        CurveExplanationString = CurveExplanationString & vbCrLf & StringText


                    End If

                Next
                ' In parallel the pumps share one head, so the heads are averaged and the flow is
                ' multiplied up. For example, heads 40 and 30 at a per-pump flow of 50 plot as 35
                ' at 100. In series the heads add up to 70 at 50.
                Select Case PumpRelationshipIndex

                    Case 1
                        TotalSystemHead = TotalSystemHead / TotalPumps
                        CompSumDeltaHead = TotalSystemFlow * TotalPumps
                        If debug Then
                            TempLineOutputAnyUnits = TotalPumps * TotalSystemFlow


                            TempJctOutputAnyUnits = TotalSystemHead

                        End If


                    Case 0

                        TotalSystemHead = TotalSystemHead

                        CompSumDeltaHead = TotalSystemFlow

                        If debug Then
                            TempLineOutputAnyUnits = TotalSystemFlow
                            TempJctOutputAnyUnits = TotalSystemHead
                        End If


                End Select
                If debug Then
                    StringText = "Graphed Data Point #" & pointcounter & " Composite Pump Flow = " _
                        & FormattedNumber(TempLineOutputAnyUnits, TempLineOutputAnyUnits, TempLineOutputAnyUnits, -1)
                    StringText = StringText & vbCrLf & "Graphed Data Point #" & pointcounter _
                        & " Composite Pump Pressure/Head = " _
                        & FormattedNumber(TempJctOutputAnyUnits, TempJctOutputAnyUnits, TempJctOutputAnyUnits, -1)
                    CurveExplanationString = CurveExplanationString & vbCrLf & StringText
                    CurveExplanationString = CurveExplanationString & vbCrLf
                End If

                ' The x-value is CompSumDeltaHead, which holds the combined flow despite its name.
                ' The y-value is the combined head.
                FORMGraph.GraphSeriesAddPoint(SystemSeries, CompSumDeltaHead, (TotalSystemHead), True)
                ' GraphYvalue keeps the largest head plotted.
                GraphYvalue = Maximum(TotalSystemHead, GraphYvalue)

            Next

            With FORMGraph
                ' The series is added to the chart only after all its points exist.
                .GRA_Data.Series.Add((SystemSeries))
                SystemSeries.LegendText = "COMP"
            End With
        End If


        ' This flag is only set in the parallel branch, so the pump-curve re-evaluation inside the
        ' system pass can only run in parallel mode.
        Dim pumpconstantexists As Boolean = False
        If PumpRelationshipIndex = 1 Then 'Equal Head


            ' In parallel, every pump becomes type 2 in the chosen flow units, and each one later
            ' receives its own per-point flow.
            For i = 1 To TotalPumps

                For m = 0 To 4

                    ' Saves the pump's constants before any solve, so that each pump-curve
                    ' evaluation during the system pass can restore them first.
                    PumpConstant(PumpJct(i), m) = JctConstant(PumpJct(i), m)

                Next
                PumpData = JctObj(PumpJct(i)).JPump

                If PumpData.CompressorBaseDensity > 0.0 Then

                    pumpconstantexists = True

                End If

                PumpData.PumpType = 2
                PumpData.DesignFlowHeadUnits = PumpFlowUnits
                ' Only releases the local reference. The junction object itself keeps the changes
                ' made above.
                PumpData = Nothing

            Next

        Else


            ' In series only pump 1 is set to type 2 and later receives the grid flow. The other
            ' pumps get SpecialCondition 2 instead.
            i = 1
            With JctObj(PumpJct(i)).JPump
                .PumpType = 2
                .DesignFlowHeadUnits = PumpFlowUnits
            End With


            For i = 2 To TotalPumps
                With JctObj(PumpJct(i))
                    .SpecialCondition = 2
                End With
            Next
        End If

        If debug Then

            CurveExplanationString = CurveExplanationString & vbCrLf
            StringText = "PLOTTING SYSTEM CURVE"
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            CurveExplanationString = CurveExplanationString & vbCrLf
            StringText = "Note that all pumps below are set to Fixed Flows at the flow rates reported below."
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            StringText = "The resulting Head Rise across each pump at the Fixed Flow is also reported below."
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            StringText = "The Head Rise across each pump equals the system curve Head Loss at that flowrate through that pump."
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            StringText = "The Head Loss values are averaged together to obtain the system curve "
            CurveExplanationString = CurveExplanationString & vbCrLf & StringText
            CurveExplanationString = CurveExplanationString & vbCrLf
        End If


        ' Checked valves are set to ClosedType 0 with SpecialCondition 2. Unchecked valves are set
        ' to ClosedType 2. The explanation text below describes the effect of each choice. Item i
        ' - 1 of the check state must correspond to AFTList(i - 1).
        For i = 1 To chklst_PvSControlValves.AFTList.Count

            With chklst_PvSControlValves
                VAL_JctIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList(i - 1).Value)

                ' The check state is read by position, so it must match the valve at the same
                ' position in AFTList.
                If .GetItemChecked(i - 1) Then
                    With JctObj(VAL_JctIndex)

                        .JControlValve.ClosedType = 0
                        .SpecialCondition = 2
                    End With
                    If debug Then
                        StringText = "Control valve "

                        StringText = StringText & JctObj(VAL_JctIndex).NumberAndName(True, 1, True)
                        StringText = StringText & " treated as not controlling and in Full Open state."
                        CurveExplanationString = CurveExplanationString & vbCrLf & StringText
                    End If
                Else
                    JctObj(VAL_JctIndex).JControlValve.ClosedType = 2

                    If debug Then
                        StringText = "Control valve "

                        StringText = StringText & JctObj(VAL_JctIndex).NumberAndName(True, 1, True)
                        StringText = StringText & " treated as controlling and in Never Fail state (will add pressure if necessary)."
                        CurveExplanationString = CurveExplanationString & vbCrLf & StringText

                    End If
                End If
            End With


        Next

        StatusMsg = "Please wait. Generating compressor/fan curve vs. system curve. "

        Call FormGraphCancel.DisplayStatus(StatusMsg, True)
        SystemSeries = FORMGraph.GraphSeriesSwiftNew
        ' System pass: at each grid flow, the pumps are given that flow, the model is solved, and
        ' the resulting pump pressure rise is read back as the system head at that flow.
        For pointcounter = 1 To PumpSystemCurveNumberOfPoints + 1
            TotalSystemFlow = ((pointcounter - 1) / PumpSystemCurveNumberOfPoints _
                       * (LastTime - StartTime)) + StartTime
            Select Case PumpRelationshipIndex
                Case 1
                    For i = 1 To TotalPumps
                        ' Each parallel pump's flow is also divided by its own
                        ' NumberParallelPumps. For example, a grid flow of 50 with
                        ' NumberParallelPumps of 2 gives 25.
                        JctObj(PumpJct(i)).JPump.DesignFlowHead = TotalSystemFlow _
                            / JctObj(PumpJct(i)).JPump.NumberParallelPumps
                    Next
                Case 0
                    i = 1
                    ' Only pump 1 receives the flow in series, since the pumps set to
                    ' SpecialCondition 2 carry the same flow along the path.
                    JctObj(PumpJct(i)).JPump.DesignFlowHead = TotalSystemFlow
            End Select
            TempString = " Compressor/Fan vs. System Curve, Plot Point # = " _
                     & ToSTR(pointcounter) & ", Flow = " _
                     & ToSTR(TotalSystemFlow) & " " & (cmb_PvSXUnits.Text)

            Call FormGraphCancel.DisplayStatus(StatusMsg & " Point " & ToSTR(pointcounter) _
                        & " of " & ToSTR(PumpSystemCurveNumberOfPoints + 1) _
                        & ", Flow = " _
                        & ToSTR(TotalSystemFlow) _
                        & " " & (cmb_PvSXUnits.Text) & " .", True)

            ' Lets the status form repaint and process input between solves, which can take a
            ' while per point.
            Application.DoEvents()

            RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, TempString)

            ' A solver failure skips the message box and goes straight to the restore code.
            If ErrorFlag Then GoTo ErrorDetected

            If ErrorFlag = False Then


                TotalSystemHead = 0.0

                For i = 1 To TotalPumps

                    Select Case PressIsUnitsIndex

                        Case 1
                            GetJctOutputVars(JctOutputAnyUnits, 6, PressureUnits, 0, True, -1, False, 3)
                        Case 0

                            GetJctOutputVars(JctOutputAnyUnits, 11, PressureUnits, 0, True, -1, False, 3)

                    End Select

                    ' Sums the negated pressure output of each pump, with the same sign convention
                    ' as the operating-point report.
                    TotalSystemHead = TotalSystemHead _
                              - JctOutputAnyUnits(PumpJct(i))


                Next

                With FORMGraph

                    Select Case PumpRelationshipIndex

                        Case 1

                            ' GraphXvalue holds the head despite its name. In parallel it is
                            ' averaged and plotted against TotalPumps times the per-pump flow, as
                            ' in the pump pass.
                            GraphXvalue = TotalSystemHead / TotalPumps
                            CompSumDeltaHead = TotalSystemFlow * TotalPumps

                            If debug Then
                                TempLineOutputAnyUnits = TotalSystemFlow * TotalPumps
                                TempJctOutputAnyUnits = TotalSystemHead / TotalPumps

                            End If

                        Case 0

                            GraphXvalue = TotalSystemHead
                            CompSumDeltaHead = TotalSystemFlow


                            If debug Then
                                TempLineOutputAnyUnits = TotalSystemFlow
                                TempJctOutputAnyUnits = TotalSystemHead
                            End If


                    End Select

                    FORMGraph.GraphSeriesAddPoint(SystemSeries, CompSumDeltaHead, GraphXvalue, True)

                    If debug Then
                        StringText = "Graphed Data Point #" & pointcounter & " Composite System Flow = " _
                             & FormattedNumber(TempLineOutputAnyUnits, TempLineOutputAnyUnits, TempLineOutputAnyUnits, -1)
                        StringText = StringText & vbCrLf & "Graphed Data Point #" & pointcounter _
                             & " Composite System Pressure/Head = " _
                             & FormattedNumber(TempJctOutputAnyUnits, TempJctOutputAnyUnits, TempJctOutputAnyUnits, -1)
                        CurveExplanationString = CurveExplanationString & vbCrLf & StringText
                        CurveExplanationString = CurveExplanationString & vbCrLf
                    End If




                    ' Re-evaluates the pump curve at this point's flow. Each pump is briefly set
                    ' to type 0 with its saved constants restored, then set back to type 2 so the
                    ' next solve still treats it as set-flow.
                    If PumpCurveExistst = True And pumpconstantexists = True Then

                        TotalSystemHead = 0.0

                        For i = 1 To TotalPumps
                            JctObj(PumpJct(i)).JPump.PumpType = 0

                            For m = 0 To 4
                                JctConstant(PumpJct(i), m) = PumpConstant(PumpJct(i), m)
                            Next
                            DataHead(i) = CompressorDP(PumpJct(i), TotalSystemFlow * CompositeFlow(i), True, _
                                        DataPumpSpeed(i) * 100, False, False, IntakeDensity(i)) * DataSystemHead(i)

                            If DataHead(i) < 0.0 Then

                                DataHead(i) = 0.0

                            End If
                            TotalSystemHead = TotalSystemHead + DataHead(i)
                            JctObj(PumpJct(i)).JPump.PumpType = 2
                        Next

                        Select Case PumpRelationshipIndex

                            Case 1
                                TotalSystemHead = TotalSystemHead / TotalPumps

                            Case 0

                                TotalSystemHead = TotalSystemHead
                        End Select
                        GraphXvalue = TotalSystemHead

                    End If
                End With

            End If

        Next
        ' The "SYSTEM" series is added even when the pump pass drew nothing.
        FORMGraph.GRA_Data.Series.Add((SystemSeries))
        SystemSeries.LegendText = "SYSTEM"


        StatusMsg = ""
        Call FormGraphCancel.DisplayStatus(StatusMsg, True)

        ' Copies every pump back from its snapshot with the same copy mode used to take it, then
        ' releases the snapshot.
        For i = 1 To TotalPumps
            JctObj(PumpJct(i)).CopyMeFrom(CompositePumpData(i), 5)
            CompositePumpData(i) = Nothing
            CompositePumpConfig(i) = Nothing
        Next

        ' The loop is 0-based over AFTList, while DummyJct is 1-based, which is why i + 1 is used.
        For i = 0 To chklst_PvSControlValves.AFTList.Count - 1
            With chklst_PvSControlValves
                VAL_JctIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList(i).Value)
            End With

            With JctObj(VAL_JctIndex)
                .CopyMeFrom(DummyJct(i + 1), 5)
            End With
            DummyJct(i + 1) = Nothing

        Next
        ' Refreshes the model status for the restored junctions, then solves again so the model's
        ' results again describe the real, unmodified model rather than the last curve point.
        SetModelStatus(True, False, True)
        DetermineLegStatus(False)
        TempString = ""

        RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, TempString)

        ScenarioMgr.UnarchiveOutput(1, False)
        SortOutputByTag()

        ' With no pump curve, the legend is built as a plain system-curve graph. The usage is then
        ' set to the pump-system-curve type before the labels are built, whatever the case.
        If PumpCurveExistst = False Then
            mFormUsageType = formusageEnum.formusageGraphSystemCurve
        End If


        Call SetDefaultLegend(ErrorFlag)

        mFormUsageType = formusageEnum.formusagePumpSystemCurve

        SetDefaultLabels()


        FormGraphCancel.DisplayStatus("", True)

        Exit Sub

' Reached directly on a solver failure, or through Resume from ErrorDetected1 after a runtime
' error. In either case it restores the snapshots in the same way as the normal path.
ErrorDetected:
        ' An error in the restore itself is not trapped again, so it cannot loop back here.
        On Error GoTo 0

        FormGraphCancel.DisplayStatus("", True)


        For i = 1 To TotalPumps
            JctObj(PumpJct(i)).CopyMeFrom(CompositePumpData(i), 5)
            CompositePumpData(i) = Nothing
            CompositePumpConfig(i) = Nothing
        Next

        For i = 0 To chklst_PvSControlValves.AFTList.Count - 1
            With chklst_PvSControlValves
                VAL_JctIndex = JctIndexFromTag(chklst_PvSControlValves.AFTList(i).Value)
            End With

            With JctObj(VAL_JctIndex)
                .CopyMeFrom(DummyJct(i + 1), 5)
            End With
            DummyJct(i + 1) = Nothing

        Next

        ' Rebuilds the internal junction arrays before the recovery solve, in place of the status
        ' refresh used on the normal path.
        SetupBasicInternalJctArrays()
        TempString = ""

        RunSolver(SolveMod.runsolverEnum.runsolverGraph, ErrorFlag, TempString)

        ScenarioMgr.UnarchiveOutput(1, False)
        SortOutputByTag()

        ' Set after the recovery solve, because that RunSolver call can overwrite ErrorFlag.
        ErrorFlag = True


        Exit Sub
' Runtime errors raised after the snapshots were taken land here. The error is shown to the user,
' and Resume clears it before control moves to the restore code.
ErrorDetected1:

        ErrorFlag = True


        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        Resume ErrorDetected
    End Sub

#End Region

End Class
