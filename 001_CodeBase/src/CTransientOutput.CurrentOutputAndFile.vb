' Writes and reads the transient results file of a run, kept either as fixed-length binary records
' of Single values or as an ASCII text file with one value per line. CreateAndOpenFile picks a
' fresh file name, opens the file and writes the header, parameter order, object tags and static
' area. WriteCurrentOutput then appends one block of values per stored step. OpenFile reopens an
' existing file for a scenario and reads the same header sections back, after which GetSingleValue
' and GetRangeValues fetch values by record number. OutFileNum, FileIsOpen and FileInfoExists are
' the shared state, and CloseFile resets the first two.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class CTransientOutput
    
    ''' <summary>
    ''' Appends one step's block: a value for each selected parameter and object, in a fixed order
    ''' of pipes, junctions, pumps, valves, Hex objects, tanks, GSC variables and goals, sizing
    ''' pipes, then per-fluid pipe and junction values. Every block in a run has the same length
    ''' only while the selections and object counts stay unchanged.
    ''' </summary>
    Public Sub WriteCurrentOutput()

        ' Without an open file nothing is written, so a call made before CreateAndOpenFile has
        ' finished does nothing.
        If FileIsOpen = False Then Exit Sub

        Dim Time As Single
        Dim TimeStep As Integer
        Dim PipeParamRec As Integer
        Dim JctParamRec As Integer
        Dim pmpParamRec As Integer
        Dim VlvParamRec As Integer
        Dim hexParamRec As Integer
        Dim tnkParamRec As Integer
        Dim OptPipeParamRec As Integer
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim TankIndex As Integer
        Dim ObjIndex As Integer
        Dim ParamID As Integer
        Dim FluidID As Integer
        Dim ParamIndex As Integer
        Dim FluidIndex As Integer

        Dim pipeOutput() As Double
        ' The arrays are indexed from 1 to the object count, and element 0 is never written. Pipes
        ' and junctions have no count check, so with zero objects the inner loop simply writes
        ' nothing.
        ReDim pipeOutput(NumPipesInFile)

        For i As Integer = 1 To OutputParamID.eLastPipeOutputParam
            Dim localParam As COutputParam = PipeOutputParams(i)
            ' A parameter whose RecOrder is 0 or less is not selected and takes no space in the
            ' block. The getter fills the array for all objects at once, and the array is written
            ' out afterwards.
            If PipeParamRecOrder(i) > 0 Then

                GetPipeOutputVars(pipeOutput, i)
                For pipeIndex = 1 To NumPipesInFile
                    If ASCIIFile = False Then
                        ' Binary mode writes each value as a 4-byte Single at the next record,
                        ' narrowing the Double. ASCII mode writes the same Single as its own text
                        ' line.
                        FilePut(OutFileNum, CSng(pipeOutput(PipeIndex)))
                    Else
                        PrintLine(OutFileNum, CSng(pipeOutput(PipeIndex)))
                    End If
                Next pipeIndex
            End If
            localParam = Nothing
        Next

        Dim jctOutput() As Double
        ReDim jctOutput(NumJctsInFile)

        For i As Integer = 1 To OutputParamID.eLastJctOutputParam
            Dim localParam As COutputParam = JctOutputParams(i)
            If JctParamRecOrder(i) > 0 Then

                GetJctOutputVars(jctOutput, i)
                For JctIndex = 1 To NumJctsInFile
                    If ASCIIFile = False Then
                        FilePut(OutFileNum, CSng(jctOutput(JctIndex)))
                    Else
                        PrintLine(OutFileNum, CSng(jctOutput(JctIndex)))
                    End If
                Next JctIndex
            End If
            localParam = Nothing
        Next

        If NumPumpsInFile > 0 Then
            Dim pumpOutput() As Double
            ReDim pumpOutput(NumPumpsInFile)

            Dim viscCorrectionAvailable As Boolean
            ' This is evaluated once for the whole step rather than once per pump parameter, and
            ' the result is passed to every pump getter call.
            viscCorrectionAvailable = ViscousPumpCorrectionsExist()
            For i As Integer = 1 To OutputParamID.eLastPumpSumOutputParam
                Dim localParam As COutputParam = PumpSumOutputParams(i)
                If PumpParamRecOrder(i) > 0 Then
                    GetPumpSumOutputVars(CInteger(NumPumpsInFile), PumpObjIndex, pumpOutput, CType(i, pumpsumOutputEnum),
                                            vischeadred:=viscCorrectionAvailable)

                    For PumpIndex As Integer = 1 To NumPumpsInFile
                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(pumpOutput(PumpIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(pumpOutput(PumpIndex)))
                        End If
                    Next PumpIndex
                End If
                localParam = Nothing
            Next
        End If

        If NumValvesInFile > 0 Then
            Dim valveOutput() As Double
            ReDim valveOutput(NumValvesInFile)

            For i As Integer = 1 To OutputParamID.eLastValveSumOutputParam
                Dim localParam As COutputParam = ValveSumOutputParams(i)
                If ValveParamRecOrder(i) > 0 Then
                    GetValveSumOutputVars(CInteger(NumValvesInFile), ValveObjIndex, valveOutput, i)

                    For ValveIndex As Integer = 1 To NumValvesInFile
                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(valveOutput(ValveIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(valveOutput(ValveIndex)))
                        End If
                    Next ValveIndex
                End If
                localParam = Nothing
            Next
        End If

        If NumHexsInFile > 0 Then
            Dim hexOutput() As Double
            ReDim hexOutput(NumHexsInFile)

            For i As Integer = 1 To OutputParamID.eLastHexSumOutputParam
                Dim localParam As COutputParam = HexSumOutputParams(i)
                If HexParamRecOrder(i) > 0 Then
                    GetHexSumOutputVars(CInteger(NumHexsInFile), HexObjIndex, hexOutput, i)

                    For HexIndex As Integer = 1 To NumHexsInFile
                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(hexOutput(HexIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(hexOutput(HexIndex)))
                        End If
                    Next HexIndex
                End If
                localParam = Nothing
            Next
        End If

        If NumTanksInFile > 0 Then
            Dim tankOutput() As Double
            ReDim tankOutput(NumTanksInFile)

            For i As Integer = 1 To OutputParamID.eLastTankSumOutputParam
                Dim localParam As COutputParam = TankSumOutputParams(i)
                If TankParamRecOrder(i) > 0 Then
                    GetTankSumOutputVars(CInteger(NumTanksInFile), TankObjIndex, tankOutput, i)

                    For TankIndex2 As Integer = 1 To NumTanksInFile
                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(tankOutput(TankIndex2)))
                        Else
                            PrintLine(OutFileNum, CSng(tankOutput(TankIndex2)))
                        End If
                    Next TankIndex2
                End If
                localParam = Nothing
            Next
        End If

        ' GSC values are written only when GSC access is in use, and only for variables and goals
        ' whose Apply flag is set, so changing Apply changes the block length.
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            For i As Integer = 1 To GSCManager.NumVariables
                Dim localGSCVariable As CgscVariable
                localGSCVariable = GSCManager.VariableObj(i)
                If localGSCVariable.Apply Then
                    If ASCIIFile = False Then
                        FilePut(OutFileNum, CSng(localGSCVariable.VariableValueSolver))
                    Else
                        PrintLine(OutFileNum, CSng(localGSCVariable.VariableValueSolver))
                    End If
                End If
                localGSCVariable = Nothing
            Next
            For i As Integer = 1 To GSCManager.NumGoals
                Dim localGSCGoal As CgscGoal
                localGSCGoal = GSCManager.GoalObj(i)
                If localGSCGoal.Apply Then
                    If ASCIIFile = False Then
                        FilePut(OutFileNum, CSng(localGSCGoal.GoalActualSolver))
                    Else
                        PrintLine(OutFileNum, CSng(localGSCGoal.GoalActualSolver))
                    End If
                End If
                localGSCGoal = Nothing
            Next
        End If

        ' Sizing-pipe values appear only when automated sizing is used and at least one sizing
        ' pipe exists.
        If IsAutomatedSizingUsedAny() Then
            If NumOptPipesInFile > 0 Then
                Dim optPipeOutput() As Double
                ReDim optPipeOutput(NumOptPipesInFile)

                For i As Integer = 1 To OutputParamID.eLastPipeOptOutputParam
                    Dim localParam As COutputParam = PipeOptOutputParams(i)
                    If OptPipeParamRecOrder(i) > 0 Then
                        GetPipeOptOutputVars(NumOptPipesInFile, OptPipeObjIndex, optPipeOutput, i)

                        For PipeIndex = 1 To NumOptPipesInFile
                            If ASCIIFile = False Then
                                FilePut(OutFileNum, CSng(optPipeOutput(PipeIndex)))
                            Else
                                PrintLine(OutFileNum, CSng(optPipeOutput(PipeIndex)))
                            End If
                        Next PipeIndex
                    End If
                    localParam = Nothing
                Next

            End If
        End If

        ' Fluid values are nested by parameter, then fluid, then object. With 2 parameters, 3 pure
        ' fluids and 10 pipes this writes 60 pipe values, starting with parameter 1 for fluid 1.
        ' ReDim without Preserve clears the arrays before they are reused here.
        If NumPureFluidsInFile > 0 Then
            ReDim pipeOutput(NumPipesInFile)
            For ParamIndex = 1 To NumFluidPramsPerPipe
                For FluidIndex = 1 To NumPureFluidsInFile
                    GetFluidPipeJctOutputVars(TransObjTypeEnum.TransObjTypeFluidPipeInfo, FluidPipeParamID(ParamIndex), FluidIndex, 0, pipeOutput)
                    For PipeIndex = 1 To NumPipesInFile
                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(pipeOutput(PipeIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(pipeOutput(PipeIndex)))
                        End If
                    Next PipeIndex
                Next FluidIndex
            Next ParamIndex

            ReDim jctOutput(NumJctsInFile)
            For ParamIndex = 1 To NumFluidPramsPerJct
                For FluidIndex = 1 To NumPureFluidsInFile
                    GetFluidPipeJctOutputVars(TransObjTypeEnum.TransObjTypeFluidJctInfo, FluidJctParamID(ParamIndex), FluidIndex, 0, jctOutput)
                    For JctIndex = 1 To NumJctsInFile
                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(jctOutput(JctIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(jctOutput(JctIndex)))
                        End If
                    Next JctIndex
                Next FluidIndex
            Next ParamIndex
        End If

        'Now save the last record # for the model output results
        LastRecord = Seek(OutFileNum)

    End Sub

    ''' <summary>
    ''' Reads one stored value. The step comes from localTimeStep when that is 0 or more, and
    ''' otherwise from the step nearest Time. GetRecord then turns object, parameter, step and fluid
    ''' into the record to read.
    ''' </summary>
    Public Function GetSingleValue(ByRef ObjectType As TransObjTypeEnum, _
                                   ByRef ObjectIndex As Integer, _
                                   ByRef ParamType As Integer, _
                                   Optional ByRef Time As Single = 0, _
                                   Optional ByRef localTimeStep As Integer = -1, _
                                   Optional ByRef Units As String = "None", _
                                   Optional ByRef ReturnInBaseUnits As Boolean = True, _
                                   Optional ByRef ObjectFluidID As Integer = 0, _
                                   Optional ByRef Averaged As Boolean = False) As Single

        'ObjectFluidID will be positive for Fluids output.  It specifies which fluid because all the fluids
        'consitute one parameter (e.g., density).
        'Averaged asks for the value over the stored step rather than at its instant. The file keeps a
        'single value per object, parameter and stored step, so both are the value read below.

        If ParameterOK(ObjectType, ObjectIndex, ParamType, ObjectFluidID) = False Then
            ' An invalid object, parameter or fluid does not touch the file; the caller gets the
            ' special flag value instead.
            Return GetSpecialOutputFlags(3, False)
        End If

        ' With no open file the function ends and returns the Single default, 0.
        If FileIsOpen = False Then Exit Function

        Dim TimeStep As Integer

        If localTimeStep >= 0 Then
            TimeStep = localTimeStep
        Else
            TimeStep = GetNearestTimeStep(Time, False)
        End If

        Dim Record As Long
        Record = GetRecord(ObjectType, ObjectIndex, ParamType, TimeStep, ObjectFluidID)

        Dim Value As Single
        If ASCIIFile = False Then
            FileGet(OutFileNum, Value, Record)
        Else
            ' ASCII mode seeks to Record and reads the text line found there. A blank line reads
            ' as 0, and a line that is not a number makes CSng raise.
            Seek(OutFileNum, Record)
            Dim strValue As String
            strValue = LineInput(OutFileNum)
            If Len(Trim(strValue)) > 0 Then
                Value = CSng(strValue)
            Else
                Value = 0
            End If
        End If
        If ReturnInBaseUnits Then
            Return Value
        Else
            ' convert value from base units to specified units
            Return ConvertValue(ObjectType, Value, Units, "None")
        End If

    End Function

    Public Function GetSinglePipeTransWHValue(ByRef Param As transFilePipeEnum, _
                                        ByRef PipeIndex As Integer, _
                                        ByRef nSec As Long, _
                               Optional ByRef Time As Single = 0, _
                               Optional ByRef localTimeStep As Long = -1, _
                               Optional ByRef Units As String = "None", _
                               Optional ByRef ReturnInBaseUnits As Boolean = False) As Single


    End Function

    Public Function GetSinglePipeXStreamValue(ByRef Param As transFilePipeEnum, _
                                        ByRef PipeIndex As Integer, _
                                        ByRef nSec As Long, _
                               Optional ByRef Time As Single = 0, _
                               Optional ByRef localTimeStep As Long = -1, _
                               Optional ByRef Units As String = "None", _
                               Optional ByRef ReturnInBaseUnits As Boolean = False) As Single
    End Function

    ''' <summary>
    ''' Builds a series for one object and parameter from startindex to stopindex, taking every
    ''' Frequency-th step. Each point is read through GetSingleValue by step number, so the time
    ''' arguments only choose the two end steps.
    ''' </summary>
    Public Sub GetRangeValues(ByRef ObjectType As TransObjTypeEnum, _
                         ByRef ObjectIndex As Integer, _
                         ByRef ParamType As Integer, _
                         ByRef NumPoints As Integer, _
                         ByRef RangeValues() As Single, _
                Optional ByRef timeStart As Single = 0, _
                Optional ByRef timeEnd As Single = -1, _
                Optional ByRef timeStepStart As Integer = -1, _
                Optional ByRef timeStepEnd As Integer = -1, _
                Optional ByRef Units As String = "None", _
                Optional ByRef ReturnInBaseUnits As Boolean = True, _
                Optional ByRef Averaged As Boolean = False, _
                Optional ByRef TimeValues() As Single = Nothing)

        ' TimeValues returns, beside each value, the time of its step in seconds (1-based like
        ' RangeValues).
        ' Fluid ID 0 is always used here, so a range never selects a particular fluid.
        If ParameterOK(ObjectType, ObjectIndex, ParamType, 0) = False Then Exit Sub

        If FileIsOpen = False Then Exit Sub

        Dim startindex As Integer
        ' A negative step index means that bound is given as a time and is mapped to its nearest
        ' step.
        If timeStepStart < 0 Then
            startindex = GetNearestTimeStep(timeStart, False)
        Else
            startindex = timeStepStart
        End If
        Dim stopindex As Integer
        If timeStepEnd < 0 Then
            stopindex = GetNearestTimeStep(timeEnd, False)
        Else
            stopindex = timeStepEnd
        End If

        ' A reversed range returns with NumPoints, RangeValues and TimeValues left as they were
        ' passed in.
        If startindex > stopindex Then Exit Sub

        ' Example: steps 0 to 100 with Frequency 10 give (100 - 0) / 10 + 1 = 11 points.
        NumPoints = NearLong((stopindex - startindex) / Frequency + 1, False)

        ReDim RangeValues(NumPoints)
        ReDim TimeValues(NumPoints)
        Dim Time As Single
        Dim TimeStep As Integer
        For i As Integer = 1 To NumPoints
            ' Point i lies Frequency steps after point i-1. With start 0, Frequency 10, StartTime
            ' 0 and DeltaTime 0.01, point 3 is step 20 at 0.2 s.
            TimeStep = (i - 1) * Frequency + startindex
            TimeValues(i) = StartTime + TimeStep * DeltaTime

            ' GetSingleValue keeps its base-unit default, so the unit conversion is done once,
            ' here. It also repeats the parameter and open-file checks for each point.
            Dim value As Single = GetSingleValue(ObjectType, ObjectIndex, ParamType, localTimeStep:=TimeStep, Averaged:=Averaged)

            If ReturnInBaseUnits Then
                RangeValues(i) = value
            Else
                ' convert value from base units to specified units
                RangeValues(i) = ConvertValue(ObjectType, value, Units, "None")
            End If

        Next i

    End Sub


    ''' <summary>
    ''' Starts a new results file for the active scenario. It closes any previous handle, takes a
    ''' fresh file name, opens the file and writes every header section, and only then sets
    ''' FileIsOpen.
    ''' </summary>
    Public Sub CreateAndOpenFile()

        ' In EXE mode runtime errors are skipped rather than raised, which also lets the
        ' Err.Number checks below see a failed open. Outside EXE mode a failing FileOpen raises
        ' instead.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' An existing file on disk or a handle still held leads to CloseFile, so the old handle is
        ' released before FreeFile hands out a new one.
        If FileExists(ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath) OrElse OutFileNum > 0 Then
            CloseFile()
        End If

        OutFileNum = FreeFile()

        With ScenarioMgr.ActiveScenario
            ' An empty name takes an available name. Otherwise the old file is deleted and the
            ' name is cleared before GetAvailableTransientOutputFilename is called.
            If Len(.TransientOutputFileName) = 0 Then
                .TransientOutputFileName = GetAvailableTransientOutputFilename()
            Else
                If FileExists(.TransientOutputFileNameFullPath) Then Kill(.TransientOutputFileNameFullPath)
                .TransientOutputFileName = ""
                .TransientOutputFileName = GetAvailableTransientOutputFilename()
            End If

            ' Any file already at the chosen path is removed, so the run starts from an empty
            ' file.
            If FileExists(.TransientOutputFileNameFullPath) Then Kill(.TransientOutputFileNameFullPath)

            If ASCIIFile = False Then
                Err.Clear()
                FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Random, , , RecordLength)
                ' A first open that fails with error 75 is retried once after Delay(1.0!). A
                ' second such failure sets the permissions solver error and leaves without writing
                ' a header or setting FileIsOpen.
                If Err.Number = 75 Then
                    Delay(1.0!)
                    Err.Clear()
                    FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Random, , , RecordLength)
                    If Err.Number = 75 Then
                        SolverError = SolverErrorEnum.OUT_FILE_PERMISSIONS_ERROR
                        Exit Sub
                    End If
                End If

                If EXE_Mode Then
                    On Error Resume Next
                End If
            Else
                ' ASCII mode opens the file for sequential text output instead of fixed-length
                ' records.
                FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Output)
            End If
        End With

        ' Version 9 marks files written with forces calculated during the run; all other files get
        ' version 8.
        FileVersion = 8
        If CalcForcesDuringRun = True Then FileVersion = 9
        ' The scenario index and output order are set before the header sections are written. The
        ' sections follow the same order OpenFile reads them in: header, parameter order, tags and
        ' IDs, then the appNumberImpulse or appNumberXStream description.
        ScenarioIndexForFile = ScenarioMgr.CurrentNumber
        SetupOutputOrder()
        SetupAndWriteHeaderInfo()
        WriteOutputParamOrder()
        SetupAndWriteObjectTagsAndIDs()

        If OrigFileAppNum = appNumbers.appNumberImpulse Then
            SetupAndWriteTransWHDesc()
        ElseIf OrigFileAppNum = appNumbers.appNumberXStream Then
            SetupAndWriteXStreamDesc()
        End If
        WriteStaticArea()

        FileInfoExists = True
        FileIsOpen = True

    End Sub


    ''' <summary>
    ''' Reopens an existing results file for reading. If a file is already open it returns at once,
    ''' even when a different ScenarioIndex is asked for.
    ''' </summary>
    Public Sub OpenFile(Optional ByRef SteadyRun As Boolean = False, _
                        Optional ByRef ScenarioIndex As Integer = -1, _
                        Optional ByRef ClearAndRereadFileInfo As Boolean = False)

        If FileIsOpen Then Exit Sub

        CloseFile(ClearAndRereadFileInfo)

        Dim localScenarioIndex As Integer
        ' A ScenarioIndex below 1 means the current scenario.
        If ScenarioIndex < 1 Then
            localScenarioIndex = ScenarioMgr.CurrentNumber
        Else
            localScenarioIndex = ScenarioIndex
        End If

        OutFileNum = FreeFile()

        Dim localScenario As CScenario = ScenarioMgr.Scenario(localScenarioIndex)
        ' A missing file leaves FileIsOpen false, so later reads return without touching any file.
        If FileExists(localScenario.TransientOutputFileNameFullPath) = False Then
            FileIsOpen = False
        Else
            If ASCIIFile = False Then
                FileOpen(OutFileNum, localScenario.TransientOutputFileNameFullPath, OpenMode.Random,
                         RecordLength:=RecordLength)
            Else
                ' ASCII files are opened for shared input, so GetSingleValue can seek and read
                ' lines from them.
                FileOpen(OutFileNum, localScenario.TransientOutputFileNameFullPath, OpenMode.Input, _
                         OpenAccess.Default, OpenShare.Shared)
            End If

            ScenarioIndexForFile = localScenarioIndex
            ' The remaining sections are read only after a valid header. For apps other than
            ' appNumberImpulse and appNumberXStream, SetOneComputeSectionPerPipe is called instead
            ' of reading a description.
            If ReadHeaderInfo() Then
                ReadOutputParamOrder()
                ReadObjectTagsAndIDs()
                If OrigFileAppNum = appNumbers.appNumberImpulse Then
                    ReadTransWHDesc()
                ElseIf OrigFileAppNum = appNumbers.appNumberXStream Then
                    ReadXStreamDesc()
                Else
                    SetOneComputeSectionPerPipe()
                End If

                FileInfoExists = True
                FileIsOpen = True
            Else
                ' A header that fails to read marks both the file info and the file as
                ' unavailable.
                FileInfoExists = False
                FileIsOpen = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' FileClose takes a parameter array, so the handle is passed as a one-element array. The
    ''' handle and the open flag are reset even when no file was open, and the header data is
    ''' cleared only on request.
    ''' </summary>
    Public Sub CloseFile(Optional ByRef ClearFileInfo As Boolean = False)

        If OutFileNum > 0 Then
            Dim i(0) As Integer
            i(0) = OutFileNum
            FileClose(i)
        End If
        OutFileNum = 0
        FileIsOpen = False
        If ClearFileInfo Then
            ClearFileInfoData()
        End If

    End Sub

End Class
