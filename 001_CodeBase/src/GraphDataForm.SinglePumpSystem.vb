' Builds the chart series for a system curve of one selected pump by sweeping a range of flows. At
' each flow the pump is switched to a fixed flow, the model is solved, and the negated pressure
' rise read back at the pump becomes one curve point. Before anything changes, the pump and each
' listed control valve are copied into temporary junctions. Both the normal exit and the
' cancel/error path copy them back and re-solve, so the model's output matches its own settings
' again. When the corrected-curve features are on, each solve also fills the selected pump
' station's arrays, splitting the system head into station piping and remaining dEGL parts that
' give the corrected series and a pump correction series. Explanatory text for every step is
' appended to the form's CurveExplanationString as it goes.
Option Compare Text
Option Explicit On

Imports DevExpress.XtraCharts

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns up to three series: "System" (only when original curves are shown without corrected
    ''' ones), "System:Corrected", and the pump correction curve when the selected pump's
    ''' ShowCorrection is set. ErrorFlag comes back True on cancel, on a trapped error, or when
    ''' RunSolver sets it.
    ''' </summary>
    Private Function DrawSinglePumpSystemCurveOnlySystem(ByVal ShowOriginalCurves As Boolean, ByVal ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean) As List(Of Series)
        Dim PumpJctNum As Integer
        Dim PumpJctNode As Integer
        Dim TravelReading As Double
        Dim CtlVlvJct() As CJctCommon
        Dim ControlValveReading As Double
        Dim TravelStr As String
        Dim FlowUnits As String
        Dim PressureUnits As Integer
        Dim SystemReading As Single
        Dim CorrectedSystemReading As Single
        Dim NoOfFlowPoints As Integer
        Dim FlowPt As Integer
        Dim FlowPickingUnits As Integer
        Dim SystemRdg As Single
        Dim FlatArray() As Double
        Dim TempArray() As Single
        Dim ShowItsCurves As Boolean
        Dim CurveExplanation As String
        Dim NoOfCurveValues As Integer
        Dim flowserQ, corSys, PumpCorrectionCurve As Series
        Dim FlowMult As Single
        Dim PressMult As Single
        Dim FlowEnd As Single
        Dim ConvertedPumpPressure As Single
        Dim ConvertedPumpFlowToUse As Single
        Dim ConvertedSystemFlow As Single
        Dim ConvertedSystemReading As Single
        Dim PumpSpeedFound As Single
        Dim PumpStationNumber As Integer
        Dim Pstn As PumpStationClass
        Dim ConvertedCorrectedSysReading As Single
        Dim UseCorrectedValues As Boolean
        Dim SystemP As Single
        Dim PumpHead As Single
        Dim GraphFlowPt As Single
        Dim SolverStatusStr As String
        Dim y As Integer

        Dim EndOfCurveFlowInCorrectedUnits As Single
        Dim EndOfCurveFlow As Single
        Dim NumPumpCorrectionFlowPts As Integer
        Dim RequiredFlowPts As Integer
        Dim PumpCorrectionFlowStep As Single
        Dim PumpCorrectionFlowPt As Single
        Dim errormsg As String
        Dim SystemCurveExistsOnGraph As Boolean

        Dim PumpCorrectionCurveAlreadyDrawn As Boolean

        DrawSinglePumpSystemCurveOnlySystem = New List(Of Series)
        ' Sized so that any junction index from 0 to MaxJctIndex can be read straight out of the
        ' arrays that GetJctOutputVars fills.
        FlatArray = New Double((MaxJctIndex + 1) - 1) {}
        ' Holds the pump's five curve constants (indices 0 to 4), which are saved before the pump
        ' type changes.
        ReDim TempArray(4)
        ShowItsCurves = True
        ' CurveExplanationString is cleared here, and everything below only appends to it.
        CurveExplanationString = ""
        If chklst_PvSControlValves.AFTList.Count > 0 Then
            ' Valve snapshots are stored at indices 1 to Count, and index 0 stays unused. With an
            ' empty list the array is never allocated, but every loop over it then runs zero
            ' times.
            ReDim CtlVlvJct(chklst_PvSControlValves.AFTList.Count)
        End If
        NoOfCurveValues = 0
        SystemCurveExistsOnGraph = PumpCurveExists() 'Determines if pump and system curve both showing or just system curve

        'Get selected pump
        PumpJctNum = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).index

        ' The station index, the ShowCorrection choice and the end-of-curve flow are read only in
        ' this mode, and later code uses them only under the same condition.
        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            PumpStationNumber = GetPumpStationIndex(PumpJctNum)
            UseCorrectedValues = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0).ShowCorrection
            EndOfCurveFlow = PumpData(1).FlowEndOfCurve
        End If

        ' Guards the pump correction series, so that at most one interpolated end point is added
        ' to it.
        PumpCorrectionCurveAlreadyDrawn = False

        If ShowItsCurves Then
            CurveExplanation = "Pump curve for pump: " & JctObj(PumpJctNum).NumberAndName(True, 1, True)
            CurveExplanationString = CurveExplanationString & vbCr & CurveExplanation
        End If

        'This sets up a temporary pump so we can run the system without any impact on the pump pressures, etc.
        Dim TempPump As New CJctCommon
        TempPump.InitializeJctType(17)
        TempPump.ThisIsATempObj = True
        ' TempPump is the snapshot that both exit paths copy back into JctObj(PumpJctNum).
        TempPump.CopyMeFrom(JctObj(PumpJctNum), 5)
        Dim CompressorData As New CPumpConfiguration
        CompressorData = TempPump.JPump.PumpConfig(TempPump.JPump.CurrentConfig)

        For y = 1 To chklst_PvSControlValves.AFTList.Count
            With chklst_PvSControlValves
                ' PumpJctNode holds a control valve's junction index here, not a pump's.
                PumpJctNode = JctIndexFromTag(chklst_PvSControlValves.AFTList.Item(y - 1).Value)

                ' Each valve gets its own temporary junction snapshot, which is restored into the
                ' same valve on exit.
                CtlVlvJct(y) = New CJctCommon
                CtlVlvJct(y).InitializeJctType(9)
                CtlVlvJct(y).ThisIsATempObj = True
                CtlVlvJct(y).CopyMeFrom(JctObj(PumpJctNode), 5)
            End With
        Next
        ' From here on the pump and valves are changed, so any error is shown and CleanUp puts
        ' them back from the snapshots.
        On Error GoTo ErrorHandler

        FlowUnits = cmb_PvSXUnits.Text
        TravelStr = cmb_PvSYUnits.Text
        ' Both selectors are fixed at 1 and never changed, so only the Case 1 branches below run:
        ' mass-flow conversion and output variable 6 for pressure.
        FlowPickingUnits = 1
        PressureUnits = 1

        ' The speed is reused later, scaled by 100, when the compressor curve itself is evaluated.
        PumpSpeedFound = GetPumpSpeedLocal(PumpJctNum, False)

        If ShowItsCurves Then
            CurveExplanationString &= vbCr & "Curves shown as:" & vbCr & vbTab & JUNCTION.PressureParameterText(PressureUnits, 0, 0, False) & " in " & TravelStr & " vs." & vbCr & vbTab & JUNCTION.FlowParameterText(FlowPickingUnits, 0) & " in " & FlowUnits
        End If
        ' NoOfFlowPoints counts intervals, not points. Entering 11 gives 10, and the sweep solves
        ' 11 flows.
        NoOfFlowPoints = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1
        NumPumpCorrectionFlowPts = NoOfFlowPoints

        ' Despite its name, this variable holds the start flow from txt_PvSFlowStart, and it
        ' becomes the first plotted flow.
        EndOfCurveFlowInCorrectedUnits = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
        FlowEnd = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)
        ' Example: start 0, end 100 and 11 points give NoOfFlowPoints 10, so the step is 10.
        PumpCorrectionFlowStep = (FlowEnd - EndOfCurveFlowInCorrectedUnits) / NoOfFlowPoints
        ' A zero start is replaced so that the first fixed-flow solve is not at zero. In the
        ' example above, the start becomes 10 (flows 10, 20 … 110), or 0.01 in the
        ' corrected-feature mode (flows 0.01 … 100.01).
        If EndOfCurveFlowInCorrectedUnits = 0 Then
            If Not EnableMisaVoFeatures Then
                EndOfCurveFlowInCorrectedUnits = PumpCorrectionFlowStep
            Else
                EndOfCurveFlowInCorrectedUnits = FlowEnd * 0.0001
            End If
        End If

        ' These factors convert from the pump's own flow and pressure units into the chosen axis
        ' units. "none" gives a factor of 0.
        With TempPump.JPump
            If .FlowUnits = "none" Then
                ConvertedPumpFlowToUse = 0
            Else
                Select Case .FlowType
                    Case 0    ' native is cfm
                        Select Case FlowPickingUnits
                            Case 0
                                ConvertedPumpFlowToUse = UNITS.Convert_From_CFS(.FlowUnits) * UNITS.Convert_To_CFS(cmb_PvSXUnits.Text)
                            Case 1
                                ConvertedPumpFlowToUse = UNITS.Convert_From_CFS(.FlowUnits) * (UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text) / FlowMult)
                        End Select
                    Case 1 'Native is scfm
                        Select Case FlowPickingUnits
                            Case 0
                                ConvertedPumpFlowToUse = UNITS.Convert_from_lbm_s(.FlowUnits) * (UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * FlowMult)
                            Case 1    'The trivial case.
                                ConvertedPumpFlowToUse = UNITS.Convert_from_lbm_s(.FlowUnits) * UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
                        End Select
                End Select
            End If
            If .PressureUnits = "none" Then
                ConvertedPumpPressure = 0
            Else
                ConvertedPumpPressure = UNITS.ConvertPressure(1, .PressureUnits, cmb_PvSYUnits.Text, -1)
            End If
        End With

        ' With FlowPickingUnits fixed at 1, this is the lbm/s factor of the X units. Flows are
        ' multiplied by it before they go into the station data set and into CompressorDP.
        Select Case FlowPickingUnits
            Case 0
                ConvertedSystemFlow = UNITS.Convert_To_CFS(cmb_PvSXUnits.Text) * FlowMult
            Case 1
                ConvertedSystemFlow = UNITS.Convert_To_lbm_s(cmb_PvSXUnits.Text)
        End Select

        ' This factor converts from the "" pressure units into the chosen Y units. It scales the
        ' CompressorDP result and is part of PressMult.
        ConvertedSystemReading = UNITS.ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)
        ' Converts the station heads (dEGL and piping dH, in feet) into the chosen Y units, at the
        ' density in the pump's first pipe.
        PressMult = ConvertedSystemReading * SOLVMOD2.DensityStaticInPipe(JctObj(PumpJctNum).PipeIndex(1), 2, -1.0E+20) * COMPDATA.SystemData.Gravity * 0.0069444438888889

        If ShowItsCurves Then
            CurveExplanationString &= vbCr & "Pump operating point:"
            Select Case FlowPickingUnits
                Case 0
                    ' Reads the pump's flow (variable 29, since FlowPickingUnits is 1) from the
                    ' current solution, before anything is changed, and reports it as the
                    ' operating point.
                    GetJctOutputVars(FlatArray, 30, FlowUnits, 0, True, -1, False, 3)
                Case 1
                    GetJctOutputVars(FlatArray, 29, FlowUnits, 0, True, -1, False, 3)
            End Select
            TravelReading = FlatArray(PumpJctNum) 'Now in selected units...

            CurveExplanationString = CurveExplanationString & vbTab & CommonNumbers.FormattedNumber(TravelReading, TravelReading, TravelReading, -1) & _
                    " " & FlowUnits
            Select Case PressureUnits
                Case 1
                    GetJctOutputVars(FlatArray, 6, TravelStr, 0, True, -1, False, 3)
                Case 0
                    GetJctOutputVars(FlatArray, 11, TravelStr, 0, True, -1, False, 3)
            End Select
            ' The pressure output is negated so that the pump's rise is reported as a positive
            ' value.
            ControlValveReading = -FlatArray(PumpJctNum) 'Now in selected units...
            CurveExplanationString = CurveExplanationString & vbTab & CommonNumbers.FormattedNumber(ControlValveReading, ControlValveReading, ControlValveReading, -1) & _
                    " " & TravelStr
            CurveExplanationString &= vbCr
        End If

        ' Saves the fitted curve constants, because they have to be back in place whenever
        ' CompressorDP evaluates the real curve inside the loop.
        For y = 0 To 4
            TempArray(y) = JctConstant(PumpJctNum, y)
        Next
        ' PumpType 2 is the fixed-flow mode described in the text below. Its design flow, given in
        ' the X axis units, is set anew for every point.
        With JctObj(PumpJctNum).JPump
            .PumpType = 2
            .DesignFlowHeadUnits = FlowUnits
        End With
        If ShowItsCurves Then
            CurveExplanationString &= vbCr
            CurveExplanationString &= vbCr & "PLOTTING SYSTEM CURVE"
            CurveExplanationString &= vbCr
            CurveExplanationString &= vbCr & "Note that the pump is set to Fixed Flow at the flow rate reported below."
            CurveExplanationString &= vbCr & "The resulting Head Rise across the pump at the Fixed Flow is also reported below."

            CurveExplanationString &= vbCr & "The Head Rise across the pump equals the system curve Head Loss at that flowrate."
            CurveExplanationString &= vbCr
        End If

        'Set control valves open or controlling
        For y = 0 To chklst_PvSControlValves.AFTList.Count - 1
            With chklst_PvSControlValves
                PumpJctNode = JctIndexFromTag(chklst_PvSControlValves.AFTList.Item(y).Value)
                ' A checked valve is forced fully open and not controlling. An unchecked one is
                ' left controlling in Never Fail, as the text records.
                If .GetItemChecked(y) Then
                    With JctObj(PumpJctNode)
                        .JControlValve.ClosedType = 0
                        .SpecialCondition = 2
                    End With
                    If ShowItsCurves Then
                        CurveExplanationString &= vbCr & "Control valve " & JctObj(PumpJctNode).NumberAndName(True, 1, True) & _
                                " treated as not controlling and in Full Open state."
                    End If
                Else
                    With JctObj(PumpJctNode)
                        .JControlValve.ClosedType = 2
                        .SpecialCondition = 0
                    End With
                    If ShowItsCurves Then
                        CurveExplanationString &= vbCr & "Control valve " & JctObj(PumpJctNode).NumberAndName(True, 1, True) & _
                                " treated as controlling and in Never Fail state (will add pressure if necessary)."
                    End If
                End If
            End With
        Next

        ' Starts the solve count at the plotted count. The corrected mode may then only raise it.
        NumPumpCorrectionFlowPts = NoOfFlowPoints

        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            ' Extends the sweep up to the pumps' total end-of-curve flow. Example: end flow 150,
            ' one pump, start 0.01, step 10 gives CInt(149.99 / 10 + 1) = 16 intervals instead of
            ' 10.
            RequiredFlowPts = CInt((EndOfCurveFlow * JctObj(PumpJctNum).JPump.NumberParallelPumps - EndOfCurveFlowInCorrectedUnits) / PumpCorrectionFlowStep + 1)
            If RequiredFlowPts > NumPumpCorrectionFlowPts Then
                NumPumpCorrectionFlowPts = RequiredFlowPts
            End If
        End If
        errormsg = "Please wait. Generating compressor/fan curve vs. system curve. "
        FormGraphCancel.DisplayStatus(errormsg, True)
        ' The three series are the original system curve, the corrected system curve and the pump
        ' correction curve.
        flowserQ = FORMGraph.GraphSeriesSwiftNew()
        corSys = FORMGraph.GraphSeriesSwiftNew()
        PumpCorrectionCurve = FORMGraph.GraphSeriesSwiftNew()

        If EnableMisaVoFeatures And ShowCorrectedCurves Then
            ' Every station's arrays get NumPumpCorrectionFlowPts + 2 slots and are indexed by
            ' FlowPt from 1, so slot 0 is unused. The piping data set is seeded with (0, 0), so
            ' its interpolation starts at zero flow.
            For Each Pstn In PumpStationInfo
                With Pstn
                    .NumFlowPoints = NumPumpCorrectionFlowPts + 1
                    ReDim .FlowPoint(NumPumpCorrectionFlowPts + 1)
                    ReDim .PipingdH(NumPumpCorrectionFlowPts + 1)
                    ReDim .dEGL(NumPumpCorrectionFlowPts + 1)
                    ReDim .PumpdH(NumPumpCorrectionFlowPts + 1)
                    ReDim .SystemdH(NumPumpCorrectionFlowPts + 1)

                    .PumpStationPipingdP = New CRawDataSet
                    .PumpStationPipingdP.AddXYData(0.0F, 0.0F, 1, 0, False)
                End With
            Next
        End If

        ' Each pass solves one fixed flow, from the start flow upward in equal steps.
        For FlowPt = 1 To NumPumpCorrectionFlowPts + 1
            PumpCorrectionFlowPt = (FlowPt - 1) * PumpCorrectionFlowStep + EndOfCurveFlowInCorrectedUnits
            ' The flow is total flow, so it is split among parallel pumps. Example: 2 pumps at
            ' point flow 40 gives a design flow of 20 for each.
            JctObj(PumpJctNum).JPump.DesignFlowHead = PumpCorrectionFlowPt / JctObj(PumpJctNum).JPump.NumberParallelPumps
            SolverStatusStr = " Compressor/Fan vs. System Curve, Plot Point # = " & CommonStrings.ToSTR(FlowPt) & ", Flow = " & CommonStrings.ToSTR(PumpCorrectionFlowPt) & " " & cmb_PvSXUnits.Text
            FormGraphCancel.DisplayStatus(errormsg & " Point " & CommonStrings.ToSTR(FlowPt) & " of " & CommonStrings.ToSTR(NumPumpCorrectionFlowPts + 1) & ", Flow = " & CommonStrings.ToSTR(PumpCorrectionFlowPt) & " " & cmb_PvSXUnits.Text, True)
            ' Lets the form process the cancel button before the next, possibly slow, solve.
            System.Windows.Forms.Application.DoEvents()
            If FormGraphCancel.DisplayStatusCancel Then
                ErrorFlag = True
                ' Cancelling jumps straight to CleanUp, which restores the pump and valves before
                ' returning.
                GoTo CleanUp
            End If
            RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, SolverStatusStr)
            If ErrorFlag Then
                ' A failed solve stops the sweep. The normal exit still restores the model and
                ' returns the points gathered so far.
                Exit For
            End If
            If Not ErrorFlag Then
                Select Case PressureUnits
                    Case 1
                        GetJctOutputVars(FlatArray, 6, TravelStr, PumpJctNum, True, -1, False, 3)
                    Case 0
                        GetJctOutputVars(FlatArray, 11, TravelStr, PumpJctNum, True, -1, False, 3)
                End Select
                ' Negated pump pressure output gives the system curve head at this flow.
                SystemReading = -CSng(FlatArray(PumpJctNum))
                If ShowItsCurves Then
                    TravelReading = JctObj(PumpJctNum).JPump.DesignFlowHead * JctObj(PumpJctNum).JPump.NumberParallelPumps
                    ControlValveReading = SystemReading

                    CurveExplanationString = CurveExplanationString & vbCr & "Graphed Data Point #" & FlowPt & ": Flow = " & CommonNumbers.FormattedNumber(TravelReading, TravelReading, TravelReading, -1) & _
                           " " & FlowUnits & ", Pressure/Head = " & CommonNumbers.FormattedNumber(ControlValveReading, ControlValveReading, ControlValveReading, -1) & _
                           " " & TravelStr
                End If

                If EnableMisaVoFeatures And ShowCorrectedCurves Then
                    ' These outputs are read without unit conversion (in feet, as the text below
                    ' reports), and PressMult converts them only when they are plotted.
                    GetJctOutputVars(FlatArray, 11, "", 0, False, -1, False, 3)
                    With PumpStationInfo(PumpStationNumber)
                        ' The per-pump design flow is multiplied back into the total flow for the
                        ' station record.
                        .FlowPoint(FlowPt) = JctObj(PumpJctNum).JPump.DesignFlowHead * JctObj(PumpJctNum).JPump.NumberParallelPumps
                        .SystemdH(FlowPt) = -FlatArray(PumpJctNum)
                        GetJctOutputVars(FlatArray, 10, "", .InletJctIndex, False, -1, False, 3)
                        SystemP = FlatArray(.InletJctIndex)
                        GetJctOutputVars(FlatArray, 9, "", .OutletJctIndex, False, -1, False, 3)
                        ' dEGL is the outlet's variable 9 minus the inlet's variable 10. The
                        ' piping part is whatever system head remains, for example SystemdH 80 and
                        ' dEGL 65 give PipingdH 15.
                        .dEGL(FlowPt) = FlatArray(.OutletJctIndex) - SystemP
                        .PipingdH(FlowPt) = .SystemdH(FlowPt) - .dEGL(FlowPt)

                        ' When the station's inlet and outlet are both the pump itself, all of the
                        ' head is counted as dEGL and none as piping.
                        If .InletJctIndex = .OutletJctIndex And .InletJctIndex = PumpJctNum Then
                            'Then there is only one pump station object
                            .dEGL(FlowPt) = .SystemdH(FlowPt)
                            .PipingdH(FlowPt) = 0
                        End If

                        ' The corrected system head is the dEGL part alone, converted into the Y
                        ' units.
                        CorrectedSystemReading = .dEGL(FlowPt) * PressMult

                        ' The X values are scaled by ConvertedSystemFlow, so later interpolation
                        ' must pass flows scaled the same way, as the end-of-curve lookup does.
                        .PumpStationPipingdP.AddXYData(.FlowPoint(FlowPt) * ConvertedSystemFlow, .PipingdH(FlowPt), 1, 0, False)
                        ' Real points go into the correction series only up to both the plotted
                        ' flow range (step × NoOfFlowPoints, plus 0.01 tolerance) and the
                        ' end-of-curve flow. Past that, one value interpolated at the end-of-curve
                        ' flow is added once.
                        If .FlowPoint(FlowPt) <= PumpCorrectionFlowStep * NoOfFlowPoints + 0.01 And .FlowPoint(FlowPt) <= EndOfCurveFlow Then
                            FORMGraph.GraphSeriesAddPoint(PumpCorrectionCurve, .FlowPoint(FlowPt), .PipingdH(FlowPt) * PressMult, True)
                            ' An exact hit on the end-of-curve flow already supplies the end
                            ' point, so no interpolated one follows.
                            If PumpCorrectionFlowPt = EndOfCurveFlow Then
                                PumpCorrectionCurveAlreadyDrawn = True
                            End If
                        Else
                            If Not PumpCorrectionCurveAlreadyDrawn Then
                                ControlValveReading = .PumpStationPipingdP.GetInterpolatedValue(EndOfCurveFlow * ConvertedSystemFlow, 1, True, False, 0) * PressMult
                                FORMGraph.GraphSeriesAddPoint(PumpCorrectionCurve, EndOfCurveFlow, CSng(ControlValveReading), True)
                                PumpCorrectionCurveAlreadyDrawn = True
                            End If
                        End If

                        If ShowItsCurves Then
                            CurveExplanation = "  Pump piping dH = " & CommonNumbers.FormattedNumber(.PipingdH(FlowPt), .PipingdH(FlowPt), .PipingdH(FlowPt), -1) & " feet"
                            CurveExplanation = CurveExplanation & ", System piping dH = " & CommonNumbers.FormattedNumber(.dEGL(FlowPt), .dEGL(FlowPt), .dEGL(FlowPt), -1) & " feet"
                            CurveExplanationString = CurveExplanationString & vbCr & CurveExplanation
                            If ShowCorrectedCurves Then
                                CurveExplanationString = CurveExplanationString & vbCr & "  Corrected Data Point #" & FlowPt & " System Pressure/Head = " & CommonNumbers.FormattedNumber(CorrectedSystemReading, CorrectedSystemReading, CorrectedSystemReading, -1) & _
                                    " " & TravelStr
                                CurveExplanationString = CurveExplanationString & vbCr & "  (Pump correction Pressure/Head = " & CommonNumbers.FormattedNumber(.PipingdH(FlowPt), .PipingdH(FlowPt), .PipingdH(FlowPt), -1) & _
                                    " " & TravelStr & " at flow = " & CommonNumbers.FormattedNumber(.FlowPoint(FlowPt), .FlowPoint(FlowPt), .FlowPoint(FlowPt), -1) & " " & FlowUnits & ")"
                            End If
                        End If
                    End With
                End If

                If ShowItsCurves Then
                    CurveExplanationString &= vbCr
                End If

                With FORMGraph
                    ' Only solves up to NoOfFlowPoints + 1 go into the system series. The extra
                    ' solves added at 255 feed only the pump station data.
                    If FlowPt <= NoOfFlowPoints + 1 Then
                        If ShowOriginalCurves Then
                            SystemRdg = SystemReading
                            GraphFlowPt = PumpCorrectionFlowPt
                            ' The original series plots the requested flow against the solved
                            ' system head.
                            FORMGraph.GraphSeriesAddPoint(flowserQ, GraphFlowPt, SystemRdg, True)
                        End If
                        If ShowCorrectedCurves Then
                            ConvertedCorrectedSysReading = CorrectedSystemReading
                            GraphFlowPt = PumpCorrectionFlowPt
                            ' The corrected series uses the same flow against the dEGL-based head.
                            FORMGraph.GraphSeriesAddPoint(corSys, GraphFlowPt, ConvertedCorrectedSysReading, True)
                        End If
                    End If

                    ' This block runs only when a pump curve is on the graph and the base density
                    ' is positive. It evaluates the compressor curve at this flow.
                    If SystemCurveExistsOnGraph And JctObj(PumpJctNum).JPump.CompressorBaseDensity > 0 Then
                        ' Clamps the flow to the end-of-curve flow for this pass only, since the
                        ' next pass recomputes it from FlowPt.
                        If PumpCorrectionFlowPt >= EndOfCurveFlow And EndOfCurveFlow > 0 And Not PumpCorrectionCurveAlreadyDrawn Then
                            PumpCorrectionFlowPt = EndOfCurveFlow
                            PumpCorrectionCurveAlreadyDrawn = True
                        End If

                        'restore original constants based on curve fitting
                        For y = 0 To 4
                            ' The original constants and PumpType 0 must be in place for
                            ' CompressorDP to use the real curve. PumpType is reset to 2 right
                            ' after, so the next solve is again fixed flow.
                            JctConstant(PumpJctNum, y) = TempArray(y)
                        Next
                        JctObj(PumpJctNum).JPump.PumpType = 0

                        SystemReading = SOLVMOD2.CompressorDP(PumpJctNum, PumpCorrectionFlowPt * ConvertedSystemFlow, True, PumpSpeedFound * 100, False, False, -1) * ConvertedSystemReading
                        JctObj(PumpJctNum).JPump.PumpType = 2
                        PumpHead = CommonNumbers.Maximum(SystemReading, PumpHead)
                        If SystemReading < 0 Then SystemReading = 0
                        If PumpCorrectionFlowPt <= EndOfCurveFlow Or EndOfCurveFlow <= 0 Then
                            SystemRdg = SystemReading
                        End If
                    End If
                End With
            End If
        Next

        ' When corrected curves are shown, the original series is not returned.
        If ShowOriginalCurves And Not ShowCorrectedCurves Then
            flowserQ.LegendText = "System"
            DrawSinglePumpSystemCurveOnlySystem.Add(flowserQ)
        End If
        If ShowCorrectedCurves Then
            corSys.LegendText = "System:Corrected"
            DrawSinglePumpSystemCurveOnlySystem.Add(corSys)
            ' The correction series is returned only for a pump whose ShowCorrection is set.
            If UseCorrectedValues Then
                PumpCorrectionCurve.LegendText = JctObj(PumpJctNum).Number.ToString & ":PumpCorrection"
                DrawSinglePumpSystemCurveOnlySystem.Add(PumpCorrectionCurve)
            End If
        End If

        FormGraphCancel.DisplayStatus("", True)
        ' This restores the pump from its snapshot, which also undoes PumpType, design flow and
        ' units changed above.
        JctObj(PumpJctNum).CopyMeFrom(TempPump, 5)
        TempPump = Nothing
        CompressorData = Nothing

        With chklst_PvSControlValves
            For y = 0 To .AFTList.Count - 1
                PumpJctNode = JctIndexFromTag(chklst_PvSControlValves.AFTList.Item(y).Value)
                ' The index is offset by 1 because the snapshots were stored from index 1.
                JctObj(PumpJctNode).CopyMeFrom(CtlVlvJct(y + 1), 5)
                CtlVlvJct(y + 1) = Nothing
            Next
        End With

        SolverStatusStr = ""
        ' This re-solves with the restored settings so that later output reads match the real
        ' model.
        RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, SolverStatusStr)
        SortOutputByTag()
        If Not SystemCurveExistsOnGraph Then
            ' With no pump curve on the graph, the form is marked as showing a system curve only.
            mFormUsageType = formusageEnum.formusageGraphSystemCurve
        End If
        ' Skips the cleanup block, which is reached only by cancel or by the error handler.
        Exit Function

CleanUp:
        ' An error in the restore itself is not trapped again, so it cannot loop back here.
        On Error GoTo 0
        errormsg = "Please wait for data to be reset."
        FormGraphCancel.DisplayStatus("", True)
        ' Does the same restore as the normal exit, so a cancelled or failed sweep leaves the pump
        ' and valves as they were.
        JctObj(PumpJctNum).CopyMeFrom(TempPump, 5)
        TempPump = Nothing
        CompressorData = Nothing

        With chklst_PvSControlValves
            For y = 0 To .AFTList.Count - 1
                PumpJctNode = JctIndexFromTag(chklst_PvSControlValves.AFTList.Item(y).Value)
                JctObj(PumpJctNode).CopyMeFrom(CtlVlvJct(y + 1), 5)
                CtlVlvJct(y + 1) = Nothing
            Next
        End With

        SolverStatusStr = ""
        RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, SolverStatusStr)
        ' Unlike the normal exit, this path also calls UnarchiveOutput after re-solving and before
        ' sorting output.
        COMPDATA.ScenarioMgr.UnarchiveOutput(1, False)
        SortOutputByTag()
        ' Set again after the re-solve, so the caller sees the cancel whatever that run left in
        ' ErrorFlag.
        ErrorFlag = True
        Exit Function
ErrorHandler:
        ' The error is flagged and reported, and then Resume clears it and continues at the
        ' restore.
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume CleanUp
    End Function

End Class
