' Holds the header description of a transient output file: object counts, tag arrays, per-object
' parameter counts, time-step settings and the record numbers where the file's sections begin.
' GetObjIndexFromTag turns an object's tag into its 1-based position in the matching tag array. It
' first tries a caller's hint through SuggestedTagMatches and then falls back to a linear scan
' bounded by the object count. CheckMultiScenFile compares this file's time-step settings with
' another set and reports the first one that differs. ClearFileInfoData zeroes the counts,
' settings and section starts and marks the header absent, while dbgConvertFileToASCII writes the
' header values and then every record of the open output file to a text file.
Option Strict Off
Option Explicit On

Imports MatLibArrow6.UnitsData.Unit_Enums
Imports MatLibArrow6.UnitsData
Imports MatLibArrow6.Fluid
Imports MatLibArrow6.FluidFactory
Imports MatLibArrow6.IFluid
Imports MatLibArrow6.IrSoftware

Partial Friend Class CTransientOutput
    Private FileVersion As Integer
    Public FileInfoExists As Boolean
    Public OutFileName As String
    ''' <summary>
    ''' The file number dbgConvertFileToASCII reads records from; it must name an open file before
    ''' that call, because the dump loops on EOF of this number.
    ''' </summary>
    Private OutFileNum As Integer
    Public FileIsOpen As Boolean
    Private RecordLength As Integer
    Private ASCIIFile As Boolean
    Public ScenarioIndexForFile As Integer

    ' Counted from the BEGINNING of the file
    Private NumGeneralHeaderLines As Integer
    ''' <summary>
    ''' Printed by dbgConvertFileToASCII; ClearFileInfoData leaves it at its last value.
    ''' </summary>
    Private NumPAmbientTablePairs As Integer
    ''' <summary>
    ''' Each Starting...Record field is a Long, printed by dbgConvertFileToASCII and set back to 0
    ''' by ClearFileInfoData.
    ''' </summary>
    Private StartingSumTagRecord As Long
    Private StartingTransWHDescRecord As Long
    Private StartingStaticRecord As Long
    Private StartingTransRecord As Long
    Private StartingTransWHRecord As Long
    Private StartingWHSummaryRecord As Long
    Private StartingDesignAlertRecord As Long
    Private StartingForceSetRecord As Long
    Private StartingCostReportRecord As Long
    Private NumPointsPerCalculationStep As Long
    Private NumPointsPerTransWHStep As Long
    Private NumWHSummaryRecPerPipe As Long

    Private OrigFileAppNum As appNumbers
    Private OrigFileAppVer As Integer

    Private NumPipesInFile As Integer
    ''' <summary>
    ''' GetObjIndexFromTag compares elements 1 through NumPipesInFile, so element 0 is never
    ''' compared and the upper bound must reach NumPipesInFile. The position found is what callers
    ''' receive as the pipe's index.
    ''' </summary>
    Private PipeTags() As Integer
    Private PipeObjIndex() As Integer
    Private NumParamsPerPipe As Integer
    Private PipeParamRecOrder() As Integer
    Private NumParamsPerPipeStatic As Integer
    Private PipeParamRecOrderStatic() As Integer
    Private NumJctsInFile As Integer
    ''' <summary>
    ''' Scanned the same 1-based way as PipeTags, up to NumJctsInFile; the pump, valve, hex and tank
    ''' tag arrays below follow the same rule with their own counts.
    ''' </summary>
    Private JctTags() As Integer
    Private NumParamsPerJct As Integer
    Private JctParamRecOrder() As Integer
    Private NumParamsPerJctStatic As Integer
    Private JctParamRecOrderStatic() As Integer
    Private NumPumpsInFile As Integer
    Private PumpTags() As Integer
    Private PumpObjIndex() As Integer
    Private NumParamsPerPump As Integer
    Private PumpParamRecOrder() As Integer

    Private NumValvesInFile As Integer
    Private ValveTags() As Integer
    Private ValveObjIndex() As Integer
    Private NumParamsPerValve As Integer
    Private ValveParamRecOrder() As Integer

    Private NumHexsInFile As Integer
    Private HexTags() As Integer
    Private HexObjIndex() As Integer
    Private NumParamsPerHex As Integer
    Private HexParamRecOrder() As Integer

    Private NumTanksInFile As Integer
    Private TankTags() As Integer
    Private TankObjIndex() As Integer
    Private NumParamsPerTank As Integer
    Private TankParamRecOrder() As Integer

    Private NumGSCVariables As Integer
    Private GSCVariableTags() As Integer
    Private GSCVariableParamRecOrder() As Integer
    Private NumGSCGoals As Integer
    Private GSCGoalTags() As Integer
    Private GSCGoalParamRecOrder() As Integer

    Private NumDataSets As Integer

    Private VarPropsSetting As fluidVariablePropertiesEnum

    Public PAmbient As Single
    Public PAmbientVariation As Integer

    Private SubZeroDensity As Single
    Private PAmbientTable As CRawDataSet
    Private CavitationModelUsed As Integer
    Private PipeOutputSupportsPartiallyFull As Integer
    Private XTSFlag As Integer
    Private GSCFlag As Integer
    Private SizingFlag As Integer
    Private SSLFlag As Integer
    Private NumTimeSteps As Integer
    Private Frequency As Integer
    Private DeltaTime As Single
    Private StartTime As Single
    Private StopTime As Single

    Private NumOptPipesInFile As Integer
    ''' <summary>
    ''' Scanned from 1 up to NumOptPipesInFile, like PipeTags; the OptPump, OptCV and OptGenJct tag
    ''' arrays below work the same way with their own counts.
    ''' </summary>
    Private OptPipeTags() As Integer
    Private OptPipeObjIndex() As Integer
    Private NumParamsPerOptPipe As Integer
    Private OptPipeParamRecOrder() As Integer

    Private NumOptPumpsInFile As Integer
    Private OptPumpTags() As Integer
    Private OptPumpObjIndex() As Integer
    Private NumParamsPerOptPump As Integer
    Private OptPumpParamRecOrder() As Integer

    Private NumOptCVsInFile As Integer
    Private OptCVTags() As Integer
    Private OptCVObjIndex() As Integer
    Private NumParamsPerOptCV As Integer
    Private OptCVParamRecOrder() As Integer

    Private NumOptGenJctsInFile As Integer
    Private OptGenJctTags() As Integer
    Private OptGenJctObjIndex() As Integer
    Private NumParamsPerOptGenJct As Integer
    Private OptGenJctParamRecOrder() As Integer

    Private NumParamsPerSlurry As Integer
    Private SlurryParamRecOrder() As Integer

    Private FileFluidSource As Integer
    Private NumPureFluidsInFile As Integer
    ''' <summary>
    ''' GetObjIndexFromTag uses these IDs as the tags for TransObjTypeChempakIR lookups, scanning 1
    ''' to NumPureFluidsInFile.
    ''' </summary>
    Private PureFluidID() As Integer
    Private NumFluidPramsPerPipe As Integer
    Private FluidPipeParamID() As Integer

    Private NumFluidPramsPerJct As Integer
    Private FluidJctParamID() As Integer

    Private PipeStartRec() As Long
    Private JctStartRec() As Long
    Friend PipeNumComputeSec() As Object
    Private PipeWHSumStartRec() As Long
    Private PipeTransWHOutType() As Integer
    Private PipeNumOutputSections() As Integer
    Private PipeSecNums(,) As Integer
    Private JctNumTransWHParams() As Integer

    Private WritePressure As Boolean
    Private WriteFlowUp As Boolean
    Private WriteFlowDown As Boolean
    Private WriteVaporVolume As Boolean
    Private WriteReynoldNumUp As Boolean
    Private WriteReynoldNumDown As Boolean

    Private TotalNumDARecords As Integer


    ' Force SETS
    Private NumForceSets As Integer
    Private NumParmsPerForceSet As Integer

    ' Cost Report
    Private NumParamsPerPipeCostReport As Integer
    Private PipeParamRecOrderCostReport() As Integer
    Private NumParamsPerJctCostReport As Integer
    Private JctParamRecOrderCostReport() As Integer
    ''' <summary>
    ''' Public, and reset to 0 by ClearFileInfoData along with the counts.
    ''' </summary>
    Public LastRecord As Long

    ''' <summary>
    ''' The four settings are checked in a fixed order (steps, frequency, start time, delta time),
    ''' and only the first mismatch is returned. For example, steps 100 and 100, frequency 5 against
    ''' 10, and start 0 against 1 gives multiscenerrorXTSFrequency. StopTime is not compared, and
    ''' the ByRef arguments are only read, never written.
    ''' </summary>
    Public Function CheckMultiScenFile(ByRef CheckSteps As Integer, ByRef CheckFrequency As Integer, ByRef CheckStart As Single, ByRef CheckDeltaTime As Single) As MultiScenErrorEnum

        '=========================================================================================================
        'This code is to tell the user if the two files are different
        '=========================================================================================================

        Dim ReturnCode As MultiScenErrorEnum = MultiScenErrorEnum.multiscenerrorNone

        If (NumTimeSteps <> CheckSteps) Then
            ReturnCode = MultiScenErrorEnum.multiscenerrorXTSSteps
        ElseIf (Frequency <> CheckFrequency) Then
            ReturnCode = MultiScenErrorEnum.multiscenerrorXTSFrequency
        ElseIf (StartTime <> CheckStart) Then
            ReturnCode = MultiScenErrorEnum.multiscenerrorXTSStartTime
        ElseIf (DeltaTime <> CheckDeltaTime) Then
            ReturnCode = MultiScenErrorEnum.multiscenerrorXTSDeltaTime
        End If

        ' Stays multiscenerrorNone only when all four comparisons are equal.
        Return ReturnCode
    End Function

    ''' <summary>
    ''' Counts, time settings and section starts go to zero while the tag and parameter arrays keep
    ''' their contents. Because GetObjIndexFromTag scans only up to the counts, every scan afterward
    ''' finds nothing and returns 0. A SuggestedIndex that still matches old array contents can
    ''' still be returned, since the hint test does not look at the counts.
    ''' </summary>
    Public Sub ClearFileInfoData()

        NumGeneralHeaderLines = 0
        StartingSumTagRecord = 0
        StartingTransWHDescRecord = 0
        StartingStaticRecord = 0
        StartingTransRecord = 0
        StartingTransWHRecord = 0
        StartingWHSummaryRecord = 0
        StartingDesignAlertRecord = 0
        StartingForceSetRecord = 0
        StartingCostReportRecord = 0
        NumPointsPerCalculationStep = 0
        NumPointsPerTransWHStep = 0
        NumWHSummaryRecPerPipe = 0

        NumPipesInFile = 0
        NumParamsPerPipe = 0

        NumParamsPerPipeStatic = 0

        NumJctsInFile = 0
        NumParamsPerJct = 0

        NumParamsPerJctStatic = 0

        NumPumpsInFile = 0
        NumParamsPerPump = 0

        NumValvesInFile = 0
        NumParamsPerValve = 0

        NumHexsInFile = 0
        NumParamsPerHex = 0

        NumTanksInFile = 0
        NumParamsPerTank = 0

        ' GSC Parameters
        NumGSCVariables = 0

        NumGSCGoals = 0

        NumDataSets = 0

        XTSFlag = 0 '  (0=No, 1=yes)
        GSCFlag = 0 '  (0=No, )
        SizingFlag = 0 '  (0=No, )

        NumTimeSteps = 0
        Frequency = 0
        DeltaTime = 0
        StartTime = 0
        StopTime = 0

        ' SSL Flags and counts
        NumOptPipesInFile = 0
        NumParamsPerOptPipe = 0

        NumOptPumpsInFile = 0
        NumParamsPerOptPump = 0

        NumOptCVsInFile = 0
        NumParamsPerOptCV = 0

        NumOptGenJctsInFile = 0
        NumParamsPerOptGenJct = 0

        SSLFlag = 0
        NumParamsPerSlurry = 0

        FileFluidSource = 0
        ' CHEMPAK Fluids
        NumPureFluidsInFile = 0
        NumFluidPramsPerPipe = 0

        NumFluidPramsPerJct = 0

        ' Cost Report
        NumParamsPerPipeCostReport = 0

        NumParamsPerJctCostReport = 0

        ' Force SETs
        NumForceSets = 0
        NumParmsPerForceSet = 0

        LastRecord = 0

        ' Set last, so the flag reads False only once every field above has been cleared.
        FileInfoExists = False
    End Sub

    ''' <summary>
    ''' Writes a text dump of the header fields followed by every record of OutFileNum read as a
    ''' Single; OutFileNum must already be open.
    ''' </summary>
    Public Sub dbgConvertFileToASCII()

        ' FreeFile returns an unused file number, so AFile cannot collide with OutFileNum.
        Dim AFile As Integer = FreeFile()
        Dim RecordNum As Long
        Dim OneRecord As Single

        ' OpenMode.Output creates the text file, or replaces an existing file of that name.
        FileOpen(AFile, BuildFilePath("transout.asc", 7, 0), OpenMode.Output)

        PrintLine(AFile, "File Version = " & ToSTR(FileVersion))

        PrintLine(AFile, "# Pipes = " & ToSTR(NumPipesInFile))
        PrintLine(AFile, "# Pipe Params = " & ToSTR(NumParamsPerPipe))
        PrintLine(AFile, "# Pipe Static Params = " & ToSTR(NumParamsPerPipeStatic))

        PrintLine(AFile, "# Jcts = " & ToSTR(NumJctsInFile))
        PrintLine(AFile, "# Jct Params = " & ToSTR(NumParamsPerJct))
        PrintLine(AFile, "# Jct Static Params = " & ToSTR(NumParamsPerJctStatic))

        PrintLine(AFile, "# Compressors/Fans = " & ToSTR(NumPumpsInFile))
        PrintLine(AFile, "# Compressors/Fan Params = " & ToSTR(NumParamsPerPump))
        PrintLine(AFile, "# Valves = " & ToSTR(NumValvesInFile))
        PrintLine(AFile, "# Valve Params = " & ToSTR(NumParamsPerValve))
        PrintLine(AFile, "# Hex = " & ToSTR(NumHexsInFile))
        PrintLine(AFile, "# Hex Params = " & ToSTR(NumParamsPerHex))
        PrintLine(AFile, "# Tanks = " & ToSTR(NumTanksInFile))
        PrintLine(AFile, "# Tank Params = " & ToSTR(NumParamsPerTank))
        PrintLine(AFile, "# Variables = " & ToSTR(NumGSCVariables))
        PrintLine(AFile, "# Goals = " & ToSTR(NumGSCGoals))
        PrintLine(AFile, "# Opt Pipes = " & ToSTR(NumOptPipesInFile))
        PrintLine(AFile, "# Opt Pipes Params = " & ToSTR(NumParamsPerOptPipe))
        PrintLine(AFile, "# Opt Compresssors/Fans = " & ToSTR(NumOptPumpsInFile))
        PrintLine(AFile, "# Opt Compresssors/Fan Params = " & ToSTR(NumParamsPerOptPump))
        PrintLine(AFile, "# Opt CVs = " & ToSTR(NumOptCVsInFile))
        PrintLine(AFile, "# Opt CV Params = " & ToSTR(NumParamsPerOptCV))
        PrintLine(AFile, "# Opt Gen Jcts = " & ToSTR(NumOptGenJctsInFile))
        PrintLine(AFile, "# Opt Gen Jct Params = " & ToSTR(NumParamsPerOptGenJct))

        PrintLine(AFile, "# Slurry Params = " & ToSTR(NumParamsPerSlurry))

        PrintLine(AFile, "# Chempak Fluids = " & ToSTR(NumPureFluidsInFile))
        PrintLine(AFile, "# Pipe Fluid Params = " & ToSTR(NumFluidPramsPerPipe))
        PrintLine(AFile, "# Jct Fluid Params = " & ToSTR(NumFluidPramsPerJct))

        PrintLine(AFile, "# Pipe Cost Params = " & ToSTR(NumParamsPerPipeCostReport))
        PrintLine(AFile, "# Jct Cost Params = " & ToSTR(NumParamsPerJctCostReport))

        PrintLine(AFile, "NumDataSets = " & ToSTR(NumDataSets))
        PrintLine(AFile, "NumTimeSteps = " & ToSTR(NumTimeSteps))
        PrintLine(AFile, "Frequency = " & ToSTR(Frequency))
        PrintLine(AFile, "DeltaTime = " & ToSTR(DeltaTime))
        PrintLine(AFile, "StartTime = " & ToSTR(StartTime))
        PrintLine(AFile, "StopTime = " & ToSTR(StopTime))

        PrintLine(AFile, "NumGeneralHeaderLines = " & ToSTR(NumGeneralHeaderLines))
        PrintLine(AFile, "NumPAmbientTablePairs = " & ToSTR(NumPAmbientTablePairs))
        PrintLine(AFile, "StartingStaticRecord = " & ToSTR(StartingStaticRecord))
        PrintLine(AFile, "StartingTransRecord = " & ToSTR(StartingTransRecord))
        PrintLine(AFile, "StartingTransWHRecord = " & ToSTR(StartingTransWHRecord))
        PrintLine(AFile, "StartingWHSummaryRecord = " & ToSTR(StartingWHSummaryRecord))
        PrintLine(AFile, "StartingDesignAlertRecord = " & ToSTR(StartingDesignAlertRecord))
        PrintLine(AFile, "StartingForceSetRecord = " & ToSTR(StartingForceSetRecord))
        PrintLine(AFile, "StartingCostReportRecord = " & ToSTR(StartingCostReportRecord))
        PrintLine(AFile, "NumPointsPerCalculationStep = " & ToSTR(NumPointsPerCalculationStep))
        PrintLine(AFile, "NumPointsPerTransWHStep = " & ToSTR(NumPointsPerTransWHStep))
        PrintLine(AFile, "NumWHSummaryRecPerPipe = " & ToSTR(NumWHSummaryRecPerPipe))


        ' Separates the header values from the raw record listing.
        PrintLine(AFile, "=========================================")
        ' FileGet record numbers start at 1, so the counter starts at 0 and is incremented before
        ' each read; the loop stops once EOF reports the end of OutFileNum.
        RecordNum = 0
        Do While Not EOF(OutFileNum)
            RecordNum = RecordNum + 1
            ' Each record is read into a Single whatever type it was written as, so a record
            ' holding another type prints as the Single its bytes form.
            FileGet(OutFileNum, OneRecord, RecordNum)
            PrintLine(AFile, "Rec " & ToSTR(RecordNum) & ": " & OneRecord)

        Loop

        ' Only the dump file is closed; OutFileNum stays open.
        FileClose(AFile)

    End Sub
    ''' <summary>
    ''' Returns the 1-based position of Tag in the tag array that belongs to ObjectType. It returns
    ''' 0 when the tag is absent or when ObjectType matches none of the cases. If SuggestedIndex is
    ''' above 0 and that slot already holds Tag, the hint is returned without a scan. For example,
    ''' with PipeTags(1..3) = 10, 20, 30 and Tag 20, a hint of 2 returns 2 at once, while a hint of
    ''' 3 fails and the scan returns 2.
    ''' </summary>
    Public Function GetObjIndexFromTag(ByRef ObjectType As TransObjTypeEnum, ByRef Tag As Integer, Optional SuggestedIndex As Integer = 0) As Integer
        Dim L As Integer
        Dim ObjIndex As Integer

        ' In EXE_Mode, run-time errors are skipped instead of raised; a SuggestedIndex past the end
        ' of an array, or an array never dimensioned, is no match and the scan follows. Outside
        ' EXE_Mode they reach the caller.
        If EXE_Mode Then On Error Resume Next

        ' 0 means not found, because no array is scanned from position 0.
        ObjIndex = 0
        Select Case ObjectType
            Case TransObjTypeEnum.TransObjTypePipe
                ' The hint is checked against the array bound only, not against NumPipesInFile, so
                ' a slot past the count can still match.
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(PipeTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                ' The first match wins when tags repeat. With PipeTags(2) and PipeTags(5) both 7,
                ' a hint of 5 returns 5, but no hint returns 2.
                For L = 1 To NumPipesInFile
                    If PipeTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeJct
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(JctTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumJctsInFile
                    If JctTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypePump
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(PumpTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumPumpsInFile
                    If PumpTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeValve
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(ValveTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumValvesInFile
                    If ValveTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeHex
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(HexTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumHexsInFile
                    If HexTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeTank
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(TankTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumTanksInFile
                    If TankTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeOptPipe
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(OptPipeTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumOptPipesInFile
                    If OptPipeTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeOptPump
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(OptPumpTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumOptPumpsInFile
                    If OptPumpTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeOptCV
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(OptCVTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumOptCVsInFile
                    If OptCVTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
            Case TransObjTypeEnum.TransObjTypeOptGenJct
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(OptGenJctTags, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumOptGenJctsInFile
                    If OptGenJctTags(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L

            ' Fluid lookups use PureFluidID in place of a tag array, with the same hint-then-scan
            ' rule.
            Case TransObjTypeEnum.TransObjTypeChempakIR
                If SuggestedIndex > 0 Then
                    If SuggestedTagMatches(PureFluidID, SuggestedIndex, Tag) Then
                        Return SuggestedIndex
                    End If
                End If

                For L = 1 To NumPureFluidsInFile
                    If PureFluidID(L) = Tag Then
                        ObjIndex = L
                        Exit For
                    End If
                Next L
        End Select
        ' Also the result when ObjectType fell through every case.
        Return ObjIndex
    End Function

    ' In EXE_Mode a hint outside the array, or an array never dimensioned, is no match.
    Private Function SuggestedTagMatches(ByVal Tags() As Integer, ByVal Index As Integer, ByVal Tag As Integer) As Boolean
        ' AndAlso and OrElse short-circuit, so UBound is never called on Nothing and Tags(Index)
        ' is read only after the bound test passes.
        If EXE_Mode AndAlso (Tags Is Nothing OrElse Index > UBound(Tags)) Then Return False
        ' Index is at least 1 here, because the caller passes a hint only when SuggestedIndex > 0.
        Return Tags(Index) = Tag
    End Function

End Class
