Option Compare Text
Option Explicit On

''' <summary>
''' Time simulation (analysis type transient, the XTS module): the network is solved quasi-steady
''' at each time step, its junctions' transient data taken at that step's time, and every
''' output-frequency step is written to the transient output file (TransOutFile).
''' </summary>
Partial Module SolveMod

    ''' <summary>
    ''' The simulation time in seconds at which the junctions' TransientUpdate take their transient
    ''' data.
    ''' </summary>
    Public TransientTimeSeconds As Single

    ''' <summary>
    ''' The time step of a time simulation whose results the output window's tables show (set by
    ''' ViewResults); -1 for the last solution.
    ''' </summary>
    Public OutputTimeStep As Integer = -1

    ''' <summary>
    ''' Whether each check, relief or control valve junction was open (ValveOpen) at the last
    ''' solved step of the time simulation; Nothing before its first.
    ''' </summary>
    Private ValveWasOpen() As Boolean

    ''' <summary>
    ''' True when this run is a time simulation: transient analysis with the XTS module, a normal or
    ''' batch run.
    ''' </summary>
    Private Function IsTransientRun(ByVal RunType As runsolverEnum) As Boolean
        If RunType <> runsolverEnum.runsolverNormal And RunType <> runsolverEnum.runsolverBatch Then Return False
        Return XTSEnabled AndAlso FORMMDI IsNot Nothing AndAlso FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
    End Function

    ''' <summary>
    ''' Sets the junctions up for the time simulation (their events in solver units,
    ''' SetupInitialSolverData of the transient type, then SetupTransientData), solves the initial
    ''' state with the junctions' transient data taken at the start time, creates the transient
    ''' output file and writes the start as step 0, then steps from the start to the stop time by
    ''' the time step (TransientControl): each junction's transient data are taken at the step's
    ''' time (TransientUpdate), the network is solved and every Frequency-th step written. After
    ''' each solution the junctions' events are checked (CheckJctEvents). The file is closed at the
    ''' end, also when a step stops on an error; its name is the active scenario's
    ''' TransientOutputFileName.
    ''' </summary>
    Private Sub SolveTransient(ByVal ShowProgress As Boolean, ByRef Msg As String)
        Dim TimeStep As Integer
        Dim j As Integer
        Dim Steps As Double

        With TransientControl
            .StartTimeSeconds = .StartTime * Convert_To_seconds(.TimeUnits)
            .StopTimeSeconds = .StopTime * Convert_To_seconds(.TimeUnits)
            .TimeStepSeconds = .TimeStep * Convert_To_seconds(.TimeStepUnits)
            If .TimeStepSeconds <= 0 Or .StopTimeSeconds <= .StartTimeSeconds Then
                Msg = "The transient control has no time step or its stop time is not after its start time."
                SolverError = SolverErrorEnum.MODEL_NOT_DEFINED
                Exit Sub
            End If
            'a whole number of steps, short of it only by the rounding of Singles, is counted whole
            Steps = (.StopTimeSeconds - .StartTimeSeconds) / .TimeStepSeconds
            .TotalTimeSteps = NearLong(Steps, NearRealNumbers(Steps, Math.Round(Steps)))
            If .Frequency < 1 Then .Frequency = 1
        End With

        Call SetupBasicInternalJctArrays(analysisTypeEnum.analysisTypeTransientXTS)
        ValveWasOpen = Nothing
        For j = 1 To MaxJctIndex
            If JctObj(j) IsNot Nothing Then JctObj(j).SetupTransientData()
        Next j

        TransientTimeSeconds = TransientControl.StartTimeSeconds
        For j = 1 To MaxJctIndex
            If JctObj(j) IsNot Nothing Then JctObj(j).TransientUpdate()
        Next j
        If Not BuildNetwork(Msg) Then
            SolverError = SolverErrorEnum.NETWORK_ERROR
            Exit Sub
        End If
        Call SolveNetwork(ShowProgress)
        If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
        Call StoreResults()
        Call CheckJctEvents()
        Call AccumulateSummaries(True)

        TransOutFile.CreateAndOpenFile()
        If SolverError <> SolverErrorEnum.NO_ERRORS Then
            Msg = "The transient output file " & ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath & " could not be created."
            Exit Sub
        End If
        TransOutFile.WriteCurrentOutput()

        Try
            For TimeStep = 1 To TransientControl.TotalTimeSteps
                TransientTimeSeconds = TransientControl.StartTimeSeconds + TimeStep * TransientControl.TimeStepSeconds
                If ShowProgress Then FORMIterate.LBL_Title.Text = "Time simulation: step " & ToSTR(TimeStep) & " of " & ToSTR(TransientControl.TotalTimeSteps)
                For j = 1 To MaxJctIndex
                    If JctObj(j) IsNot Nothing Then JctObj(j).TransientUpdate()
                Next j
                If Not BuildNetwork(Msg) Then
                    SolverError = SolverErrorEnum.NETWORK_ERROR
                    Exit For
                End If
                Call SolveNetwork(ShowProgress)
                If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit For
                Call StoreResults()
                Call CheckJctEvents()
                Call AccumulateSummaries(False)
                If TimeStep Mod TransientControl.Frequency = 0 Then TransOutFile.WriteCurrentOutput()
            Next TimeStep
        Finally
            TransOutFile.CloseFile()
        End Try
    End Sub

    ''' <summary>
    ''' After each solution of a time simulation: a junction whose transient data start on events
    ''' (a single or dual event) takes the event it awaits when that event holds on the solved
    ''' state (EventMet): TransEventFlag counts it (1 the first event, 2 the second), EventStartTime
    ''' and TimeLastEvent become this time, and from the next step its TransientUpdate runs that
    ''' event's table from this time. A single event is taken once; a dual one awaits its second
    ''' event after the first, and a cyclic one its first again after the second. The valves'
    ''' states are then kept for the next step (ValveWasOpen; at the first, they are this step's).
    ''' </summary>
    Private Sub CheckJctEvents()
        Dim j, n As Integer
        Dim Open(MaxJctIndex) As Boolean

        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            Select Case JctObj(j).JctType
                Case JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.CONTROL_VALVE
                    Open(j) = ValveOpen(j)
            End Select
        Next j
        If ValveWasOpen Is Nothing Then ValveWasOpen = Open

        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            With JctObj(j)
                If Not .JctHasEvents Or .AbsoluteTime < TransientTypeEnum.TransientTypeSingleEvent Or .TransEventFlag < 0 Then Continue For
                If .AbsoluteTime = TransientTypeEnum.TransientTypeSingleEvent And .TransEventFlag >= 1 Then Continue For
                If .AbsoluteTime = TransientTypeEnum.TransientTypeDualEventSequential And .TransEventFlag >= 2 Then Continue For
                n = .TransEventFlag Mod 2
                If EventMet(j, n) Then
                    .TransEventFlag = n + 1
                    .EventStartTime = TransientTimeSeconds
                    .TimeLastEvent = TransientTimeSeconds
                End If
            End With
        Next j
        ValveWasOpen = Open
    End Sub

    ''' <summary>
    ''' True when event n (0 the first, 1 the second) of junction j holds on the solved state: the
    ''' value of its parameter in solver units (the simulation time; the time since the junction's
    ''' last event; a pipe's static or stagnation pressure, volumetric flow or velocity at its
    ''' inlet or outlet, or its mass flow; the static or stagnation pressure difference across a
    ''' junction or between two pipes' locations; a spray's outflow; a tank's pressure; a
    ''' compressor's speed, a fraction of its curve's; a valve's percent open, OpenPctSolver as a
    ''' fraction, a control valve's from its operating Cv, ValveOpenPercent) compared with
    ''' EventValueSolver by the event's operator (Equal To within 0.1 %).
    ''' An event on a check, relief or control valve's state holds when the valve is in the state
    ''' that the event frame stored in EventValueSolver (ValveOpen): 0 open, 1 closed, 3 opened
    ''' and 4 closed since the last step.
    ''' </summary>
    Private Function EventMet(ByVal j As Integer, ByVal n As Integer) As Boolean
        Dim Value As Double
        Dim Target As Double
        Dim Obj As Integer

        With JctObj(j)
            Obj = .EventFirstObjectIndex(n)
            Select Case .EventParameter(n)
                Case eventEnum.eventTime
                    Value = TransientTimeSeconds
                Case eventEnum.eventTimeDiff
                    Value = TransientTimeSeconds - .TimeLastEvent
                Case eventEnum.eventStaticPressure, eventEnum.eventStagPressure, eventEnum.eventMassFlow, eventEnum.eventVolFlow, eventEnum.eventVelocity
                    If Obj <= 0 Then Return False
                    Value = PipeEventValue(.EventParameter(n), Obj, .EventFirstLocation(n))
                Case eventEnum.eventPipeDiffPress, eventEnum.eventPipeDiffStagPress
                    If Obj <= 0 Or .EventSecondObjectIndex(n) <= 0 Then Return False
                    Value = PipeEventValue(.EventParameter(n), Obj, .EventFirstLocation(n)) - PipeEventValue(.EventParameter(n), .EventSecondObjectIndex(n), .EventSecondLocation(n))
                Case eventEnum.eventJctDiffPress, eventEnum.eventJctDiffStagPress, eventEnum.eventSprayOutflow, eventEnum.eventReservoirSurfacePressure
                    If Obj <= 0 Then Return False
                    With JctResults(Obj)
                        Select Case JctObj(j).EventParameter(n)
                            Case eventEnum.eventJctDiffPress
                                Value = .PStaticIn - .PStaticOut
                            Case eventEnum.eventJctDiffStagPress
                                Value = .PStagIn - .PStagOut
                            Case eventEnum.eventSprayOutflow
                                Value = SafeDiv(.MdotThru, .RhoIn)
                            Case Else
                                Value = .PStagIn
                        End Select
                    End With
                Case eventEnum.eventPumpSpeed
                    If Obj <= 0 Then Return False
                    Value = JctResults(Obj).Speed
                Case eventEnum.eventValvePercentOpen
                    If Obj <= 0 OrElse (JctObj(Obj).JctType <> JunctionTypeEnum.VALVE And JctObj(Obj).JctType <> JunctionTypeEnum.CONTROL_VALVE) Then Return False
                    Value = If(JctObj(Obj).JctType = JunctionTypeEnum.VALVE, JctObj(Obj).JValve.OpenPctSolver, ValveOpenPercent(Obj))
                    'a control valve without open percentage data has none
                    If Value <= GetSpecialOutputFlags(0, True) Then Return False
                    Value = Value / 100
                Case eventEnum.eventCheckValve, eventEnum.eventReliefValve, eventEnum.eventControlValve
                    If Obj <= 0 Then Return False
                    Select Case CInt(.EventValueSolver(n))
                        Case 0
                            Return ValveOpen(Obj)
                        Case 1
                            Return Not ValveOpen(Obj)
                        Case 3
                            Return ValveOpen(Obj) And Not ValveWasOpen(Obj)
                        Case 4
                            Return ValveWasOpen(Obj) And Not ValveOpen(Obj)
                    End Select
                    Return False
                Case Else
                    Return False
            End Select
            Target = .EventValueSolver(n)
            Select Case .EventOperator(n)
                Case 0
                    Return Value > Target
                Case 1
                    Return Value >= Target
                Case 2
                    Return Math.Abs(Value - Target) <= 0.001 * Math.Abs(Target)
                Case 3
                    Return Value <= Target
                Case 4
                    Return Value < Target
            End Select
        End With
        Return False
    End Function

    ''' <summary>
    ''' A pipe's value for an event on it, in solver units: the static (a static pressure event or
    ''' difference) or stagnation pressure, the volumetric flow or the velocity at its inlet
    ''' (Location 1) or outlet (2), or its mass flow.
    ''' </summary>
    Private Function PipeEventValue(ByVal EventParameter As Integer, ByVal PipeIndex As Integer, ByVal Location As Integer) As Double
        With PipeResults(PipeIndex)
            Select Case EventParameter
                Case eventEnum.eventStaticPressure, eventEnum.eventPipeDiffPress
                    Return If(Location = 2, .PStatic2, .PStatic1)
                Case eventEnum.eventStagPressure, eventEnum.eventPipeDiffStagPress
                    Return If(Location = 2, .PStag2, .PStag1)
                Case eventEnum.eventVolFlow
                    Return SafeDiv(.Mdot, If(Location = 2, .Rho2, .Rho1))
                Case eventEnum.eventVelocity
                    Return If(Location = 2, .Vel2, .Vel1)
            End Select
            Return .Mdot
        End With
    End Function

    ''' <summary>
    ''' True when the valve of junction j is open on the solved state: a relief valve held open
    ''' (ElemHeld), a control valve passing flow (none when it has failed closed), any other
    ''' valve passing flow forward, from its inlet to its outlet; a valve with no loss element is
    ''' closed by its special condition, else open.
    ''' </summary>
    Private Function ValveOpen(ByVal j As Integer) As Boolean
        For e As Integer = 1 To NumElems
            If ElemObj(e) <> j Or (ElemKind(e) <> 2 And ElemKind(e) <> 4 And ElemKind(e) <> 5) Then Continue For
            If ElemKind(e) = 5 Then Return ElemHeld(e) > 0
            If ElemKind(e) = 4 Then Return ElemMdot(e) <> 0
            Return ElemMdot(e) > 0
        Next e
        Return JctObj(j).SpecialConditionSolver <= 0
    End Function

    ''' <summary>
    ''' After a time simulation the output window shows its time step slider at TimeStep (-1 or a
    ''' step past the end: the last step written) and this returns that step; otherwise the slider
    ''' is hidden and this returns -1.
    ''' </summary>
    Friend Function ShowOutputTimeStep(ByVal TimeStep As Integer) As Integer
        Dim LastStep As Integer

        If FORMMDI.AnalysisType <> analysisTypeEnum.analysisTypeTransientXTS OrElse Not FileExists(ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath) Then
            FORMOutput.PIC_TimeStep.Visible = False
            Return -1
        End If
        LastStep = (TransientControl.TotalTimeSteps \ TransientControl.Frequency) * TransientControl.Frequency
        If TimeStep < 0 Or TimeStep > LastStep Then TimeStep = LastStep
        FORMOutput.PIC_TimeStep.Visible = True
        FORMOutput.SetupSlider(TimeStep)
        Return TimeStep
    End Function

    ''' <summary>
    ''' Parameter ParamID of object ObjIndex (the pipe for a pipe's ObjType, else the junction) at
    ''' time step TimeStep of the transient output file, in solver units; Current when the file
    ''' doesn't hold the parameter. The object is found in the file by its number: another
    ''' scenario's file (Selected Scenarios) need not hold it at its index in the model.
    ''' </summary>
    Friend Function TransientStepValue(ByVal ObjType As TransObjTypeEnum, ByVal ObjIndex As Integer, ByVal ParamID As Integer, ByVal TimeStep As Integer, ByVal Current As Double) As Double
        If Not TransOutFile.FileIsOpen Then TransOutFile.OpenFile(False, -1, False)
        If Not TransOutFile.HoldsParameter(ObjType, ParamID) Then Return Current
        Dim Number As Integer = If(ObjType = TransObjTypeEnum.TransObjTypePipe, PipeObj(ObjIndex).Number, JctObj(ObjIndex).Number)
        Return TransOutFile.GetSingleValue(ObjType, TransOutFile.GetObjIndexFromTag(ObjType, Number), ParamID, 0, TimeStep)
    End Function

    ''' <summary>
    ''' The value of a junction's transient table (first Y column) at the simulation time, counted
    ''' from StartTime (seconds; the time of the event that started the table): the time in the
    ''' table's own time units, held at the first and last values outside the table, and, for a
    ''' table that repeats, counted again from its first time after its last.
    ''' </summary>
    Friend Function TransientTableValue(ByVal Table As CRawDataSet, ByVal Repeat As Boolean, Optional ByVal StartTime As Single = 0) As Single
        Dim Time As Single = TransientTimeSeconds - StartTime
        Dim FirstTime, Period As Single

        If UnitsExist(Table.XUnits) Then Time = Time * Convert_From_seconds(Table.XUnits)
        If Repeat And Table.NumDataPoints > 1 Then
            FirstTime = Table.XValue(1)
            Period = Table.XValue(Table.NumDataPoints) - FirstTime
            If Period > 0 And Time > FirstTime Then Time = FirstTime + CSng((Time - FirstTime) - Period * Math.Floor((Time - FirstTime) / Period))
        End If
        Return Table.GetInterpolatedValue(Time, 1, False, False, 0)
    End Function

End Module
