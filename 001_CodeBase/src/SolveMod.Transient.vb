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
    ''' True when this run is a time simulation: transient analysis with the XTS module, a normal or
    ''' batch run.
    ''' </summary>
    Private Function IsTransientRun(ByVal RunType As runsolverEnum) As Boolean
        If RunType <> runsolverEnum.runsolverNormal And RunType <> runsolverEnum.runsolverBatch Then Return False
        Return XTSEnabled AndAlso FORMMDI IsNot Nothing AndAlso FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
    End Function

    ''' <summary>
    ''' Solves the initial steady state (the network as BuildNetwork left it), creates the
    ''' transient output file and writes the start as step 0, then steps from the start to the stop
    ''' time by the time step (TransientControl): each junction's transient data are taken at the
    ''' step's time (SetupTransientData once, TransientUpdate each step), the network is solved
    ''' and every Frequency-th step written. The file is closed at the end; its name is the active
    ''' scenario's TransientOutputFileName.
    ''' </summary>
    Private Sub SolveTransient(ByVal ShowProgress As Boolean, ByRef Msg As String)
        Dim TimeStep As Integer
        Dim j As Integer

        With TransientControl
            .StartTimeSeconds = .StartTime * Convert_To_seconds(.TimeUnits)
            .StopTimeSeconds = .StopTime * Convert_To_seconds(.TimeUnits)
            .TimeStepSeconds = .TimeStep * Convert_To_seconds(.TimeStepUnits)
            If .TimeStepSeconds <= 0 Or .StopTimeSeconds <= .StartTimeSeconds Then
                Msg = "The transient control has no time step or its stop time is not after its start time."
                SolverError = SolverErrorEnum.MODEL_NOT_DEFINED
                Exit Sub
            End If
            .TotalTimeSteps = NearLong((.StopTimeSeconds - .StartTimeSeconds) / .TimeStepSeconds, False)
            If .Frequency < 1 Then .Frequency = 1
        End With

        For j = 1 To MaxJctIndex
            If JctObj(j) IsNot Nothing Then JctObj(j).SetupTransientData()
        Next j

        TransientTimeSeconds = TransientControl.StartTimeSeconds
        Call SolveNetwork(ShowProgress)
        If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub
        Call StoreResults()

        TransOutFile.CreateAndOpenFile()
        If SolverError <> SolverErrorEnum.NO_ERRORS Then
            Msg = "The transient output file " & ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath & " could not be created."
            Exit Sub
        End If
        TransOutFile.WriteCurrentOutput()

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
            If TimeStep Mod TransientControl.Frequency = 0 Then TransOutFile.WriteCurrentOutput()
        Next TimeStep

        TransOutFile.CloseFile()
    End Sub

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
    ''' Parameter ParamID of object ObjIndex at time step TimeStep of the transient output file, in
    ''' solver units; Current when the file doesn't hold the parameter.
    ''' </summary>
    Friend Function TransientStepValue(ByVal ObjType As TransObjTypeEnum, ByVal ObjIndex As Integer, ByVal ParamID As Integer, ByVal TimeStep As Integer, ByVal Current As Double) As Double
        If Not TransOutFile.FileIsOpen Then TransOutFile.OpenFile(False, -1, False)
        If Not TransOutFile.HoldsParameter(ObjType, ParamID) Then Return Current
        Return TransOutFile.GetSingleValue(ObjType, ObjIndex, ParamID, 0, TimeStep)
    End Function

    ''' <summary>
    ''' The value of a junction's transient table (first Y column) at the simulation time: the
    ''' time in the table's own time units, held at the first and last values outside the table,
    ''' and, for a table that repeats, counted again from its first time after its last.
    ''' </summary>
    Friend Function TransientTableValue(ByVal Table As CRawDataSet, ByVal Repeat As Boolean) As Single
        Dim Time As Single = TransientTimeSeconds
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
