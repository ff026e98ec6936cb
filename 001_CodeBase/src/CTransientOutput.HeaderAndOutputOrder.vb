' Reads and writes the layout part of a transient output file: the general header, the lists of
' parameter IDs, the water hammer description, the static area and the cost report values. On the
' read side, ReadHeaderInfo turns the header records into per-object counts according to the file
' version. On the write side, SetupOutputOrder decides which parameters of each object kind are
' kept. It fills RecOrder arrays, indexed by parameter ID, that hold each kept parameter's 1-based
' position, and it totals the values per time step. WriteOutputParamOrder, WriteStaticArea and
' WriteCostReportData then read those counts and arrays, so SetupOutputOrder has to run before
' them. Each write goes to OutFileNum as either a 4-byte binary record or a text line, chosen by
' ASCIIFile.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Partial Friend Class CTransientOutput

    ''' <summary>
    ''' Gets the header length from FileVersion, which GetVersion sets, and returns False for any
    ''' version it does not know. It loads header records 2 to N into tempData, so tempData(i) holds
    ''' record i, and hands them out to the count fields by record number. It then reads the ambient
    ''' pressure table and moves NumGeneralHeaderLines past it, so callers that read on from that
    ''' count start after the table.
    ''' </summary>
    Private Function ReadHeaderInfo() As Boolean

        ' In EXE mode a failing statement is skipped rather than raised, so the function can still
        ' reach True after a bad read or conversion.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim VersionWritten As appNumbers
        Dim versionNumberWritten As Single
        ' Indexed by record number, up to the 55 records of a version 9 header; indices 0 and 1
        ' are never filled here.
        Dim tempData(55) As Single
        Dim DANumber As Integer
        Dim i As Integer

        'Get version info
        GetVersion()
        ' Each version adds records at the end of the header, so for example version 5 reads
        ' records 2 to 47 and version 9 reads records 2 to 55.
        Select Case FileVersion
            Case 1
                NumGeneralHeaderLines = 0
            Case 2
                NumGeneralHeaderLines = 31
            Case 3
                NumGeneralHeaderLines = 39
            Case 4
                ' A version 4 header's length depends on which application wrote it, and the same
                ' choice decides below whether records 40 to 43 hold fluid counts or cost report
                ' counts.
                GetAppNumAndVersionWritten(VersionWritten, versionNumberWritten)
                Select Case VersionWritten
                    Case appNumbers.appNumberFathom
                        NumGeneralHeaderLines = 41
                    Case appNumbers.appNumberArrow
                        NumGeneralHeaderLines = 43
                End Select
            Case 5
                NumGeneralHeaderLines = 47
            Case 6
                NumGeneralHeaderLines = 50
            Case 7
                NumGeneralHeaderLines = 52
            Case 8
                NumGeneralHeaderLines = 53
            Case 9
                NumGeneralHeaderLines = 55
            Case Else
                ReadHeaderInfo = False
                Exit Function
        End Select

        'Get 1st part of data
        For i = 2 To NumGeneralHeaderLines
            ' For version 1, NumGeneralHeaderLines is 0, so this loop does not run, every tempData
            ' entry stays 0 and all the counts below are set to 0.
            If Not ASCIIFile Then
                ' Binary mode reads record i directly by number. Text mode reads lines in sequence
                ' from the current position, so the lines must already be in record order.
                FileGet(OutFileNum, tempData(i), i)
            Else
                Dim dataString As String
                dataString = LineInput(OutFileNum)
                ' The String-to-Single assignment relies on implicit conversion under Option
                ' Strict Off; a line that is not a number raises an error.
                tempData(i) = dataString
            End If
        Next i

        'add other info

        'num params
        NumPipesInFile = tempData(5)
        ' The object counts are assigned straight from the Single, while the parameter counts go
        ' through CommonNumbers.CInteger.
        NumParamsPerPipeStatic = CommonNumbers.CInteger(tempData(6), False)
        NumParamsPerPipe = CommonNumbers.CInteger(tempData(7), False)

        NumJctsInFile = tempData(8)
        NumParamsPerJctStatic = CommonNumbers.CInteger(tempData(9), False)
        NumParamsPerJct = CommonNumbers.CInteger(tempData(10), False)

        NumPumpsInFile = tempData(11)
        NumParamsPerPump = CommonNumbers.CInteger(tempData(12), False)

        NumValvesInFile = tempData(13)
        NumParamsPerValve = CommonNumbers.CInteger(tempData(14), False)

        NumHexsInFile = tempData(15)
        NumParamsPerHex = CommonNumbers.CInteger(tempData(16), False)

        NumTanksInFile = tempData(17)
        NumParamsPerTank = CommonNumbers.CInteger(tempData(18), False)

        'num with gsc
        NumGSCVariables = tempData(19)
        ' The GSC counts are plain counts of values per time step; no RecOrder array goes with
        ' them.
        NumGSCGoals = tempData(20)

        'datasets
        NumDataSets = tempData(21)

        VarPropsSetting = CommonNumbers.CInteger(tempData(22), False) 'review for p(density) line P-vect to see how to handle written as integer

        'add other info
        PAmbient = tempData(23)

        'flags
        XTSFlag = CommonNumbers.CInteger(tempData(24), False)

        GSCFlag = CommonNumbers.CInteger(tempData(25), False)

        SizingFlag = CommonNumbers.CInteger(tempData(26), False)

        'Time step data
        NumTimeSteps = tempData(27)
        Frequency = tempData(28)
        DeltaTime = tempData(29)
        StartTime = tempData(30)
        StopTime = tempData(31)

        ' From version 5 on, the slurry values take records 40 and 41, which is why the fluid and
        ' cost report records below move up for versions 5 and later.
        If FileVersion >= 5 Then
            SSLFlag = CommonNumbers.CInteger(tempData(40), False)
            NumParamsPerSlurry = CommonNumbers.CInteger(tempData(41), False)
        End If

        'version 3 additions
        If FileVersion >= 3 Then
            NumOptPipesInFile = CommonNumbers.CInteger(tempData(32), False)
            NumParamsPerOptPipe = CommonNumbers.CInteger(tempData(33), False)

            NumOptPumpsInFile = CommonNumbers.CInteger(tempData(34), False)
            NumParamsPerOptPump = CommonNumbers.CInteger(tempData(35), False)

            NumOptCVsInFile = CommonNumbers.CInteger(tempData(36), False)
            NumParamsPerOptCV = CommonNumbers.CInteger(tempData(37), False)

            NumOptGenJctsInFile = CommonNumbers.CInteger(tempData(38), False)
            NumParamsPerOptGenJct = CommonNumbers.CInteger(tempData(39), False)

        End If

        'version 4 additions
        If ((FileVersion = 4) And (VersionWritten = appNumbers.appNumberArrow)) Then
            ' The fluid counts sit in records 40 to 43 for a version 4 file from appNumberArrow,
            ' and in records 42 to 45 from version 5 on. This version test uses And, so both sides
            ' are evaluated; for versions other than 4, VersionWritten keeps its default value.
            FileFluidSource = CommonNumbers.CInteger(tempData(40), False)
            NumPureFluidsInFile = CommonNumbers.CInteger(tempData(41), False)
            NumFluidPramsPerPipe = CommonNumbers.CInteger(tempData(42), False)
            NumFluidPramsPerJct = CommonNumbers.CInteger(tempData(43), False)
        ElseIf FileVersion >= 5 Then
            FileFluidSource = CommonNumbers.CInteger(tempData(42), False)
            NumPureFluidsInFile = CommonNumbers.CInteger(tempData(43), False)
            NumFluidPramsPerPipe = CommonNumbers.CInteger(tempData(44), False)
            NumFluidPramsPerJct = CommonNumbers.CInteger(tempData(45), False)
        End If
        If FileVersion = 4 AndAlso VersionWritten <> appNumbers.appNumberArrow Then
            ' A version 4 file without fluid data keeps its cost report counts in records 40 and 41.
            NumParamsPerPipeCostReport = CommonNumbers.CInteger(tempData(40), False)
            NumParamsPerJctCostReport = CommonNumbers.CInteger(tempData(41), False)
        ElseIf FileVersion >= 5 Then
            NumParamsPerPipeCostReport = CommonNumbers.CInteger(tempData(46), False)
            NumParamsPerJctCostReport = CommonNumbers.CInteger(tempData(47), False)
        End If
        ' A new PAmbientTable is created on each read, so pairs from an earlier header are not
        ' carried over.
        If FileVersion >= 6 Then
            PAmbientVariation = CommonNumbers.CInteger(tempData(48), False)
            SubZeroDensity = tempData(49)
            NumPAmbientTablePairs = CommonNumbers.CInteger(tempData(50), False)
            PAmbientTable = New CRawDataSet
        End If

        If FileVersion >= 7 Then
            CavitationModelUsed = CommonNumbers.CInteger(tempData(51), False)
            PipeOutputSupportsPartiallyFull = tempData(52)
        End If

        If FileVersion >= 8 Then
            TotalNumDARecords = CommonNumbers.CInteger(tempData(53), False)
            DANumber = DesignAlertMgr.GetTotalDAOutputRecords()
        End If

        If FileVersion >= 9 Then
            NumForceSets = CommonNumbers.CInteger(tempData(54), False)
            NumParmsPerForceSet = CommonNumbers.CInteger(tempData(55), False)
        End If

        'get the PAmbientTabelDta
        If FileVersion >= 6 Then
            ' The table pairs follow the general header. Pair i has its key at record N+2i-1 and
            ' its value at N+2i. With N = 50 and 3 pairs, the records are 51/52, 53/54 and 55/56,
            ' and N then becomes 56.
            If NumPAmbientTablePairs > 0 Then
                Dim key As Single
                Dim Value As Single
                For i = 1 To NumPAmbientTablePairs
                    If Not ASCIIFile Then
                        FileGet(OutFileNum, key, NumGeneralHeaderLines + ((i * 2) - 1))
                        FileGet(OutFileNum, Value, NumGeneralHeaderLines + (i * 2))
                    Else
                        Dim dataString As String
                        dataString = LineInput(OutFileNum)
                        key = dataString
                        dataString = LineInput(OutFileNum)
                        Value = dataString
                    End If
                    PAmbientTable.AddXYData(key, Value, 1, 0, False)
                Next i
                ' Called once, after every pair has been added, so the table's arrays are built
                ' from the complete table.
                PAmbientTable.SetupArraysInSolverUnits(-1, -1, -1)
                NumGeneralHeaderLines = NumGeneralHeaderLines + (NumPAmbientTablePairs * 2)
            End If
        End If

        ReadHeaderInfo = True

    End Function

    ''' <summary>
    ''' For each object kind, walks its fixed list of parameters and sorts each one by its
    ''' ArchiveTransient level. A kept parameter gets the next 1-based position in its kind's
    ''' RecOrder array, and an entry of 0 means that parameter is not written. Pipes and junctions
    ''' also have a separate static order for static-area parameters. The method ends by totalling
    ''' the values written per time step.
    ''' </summary>
    Private Sub SetupOutputOrder()

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim OutputLevel As OUTPUT.archivelevelEnum
        Dim HTOn As Boolean
        Dim VPOn As Boolean
        Dim i As Integer
        Dim gsci As Integer
        Dim paramOk As Boolean

        ' These are fixed here, so VarProps parameters are never kept and HeatTransfer parameters
        ' always are.
        VPOn = False
        HTOn = True

        'get all data that will be in the file

        'pipes
        NumPipesInFile = MaxPipeIndex
        NumParamsPerPipe = 0
        ' ReDim without Preserve zero-fills the array, which clears positions left by an earlier
        ' setup. Index 0 is unused.
        ReDim PipeParamRecOrder(167)
        NumParamsPerPipeStatic = 0
        ReDim PipeParamRecOrderStatic(167)
        For i = 1 To 167
            paramOk = False
            OutputLevel = COMPDATA.PipeOutputParams(i).ArchiveTransient
            Select Case OutputLevel
                Case OUTPUT.archivelevelEnum.archivelevelStaticArea
                    ' The static and per-step counters are separate, so a parameter gets only one
                    ' kind of position. If parameters 3 and 7 are the first two static ones,
                    ' PipeParamRecOrderStatic(3) = 1 and PipeParamRecOrderStatic(7) = 2.
                    NumParamsPerPipeStatic = NumParamsPerPipeStatic + 1
                    PipeParamRecOrderStatic(i) = NumParamsPerPipeStatic
                Case OUTPUT.archivelevelEnum.archivelevelAlways
                    paramOk = True
                Case OUTPUT.archivelevelEnum.archivelevelVarProps
                    paramOk = VPOn
                Case OUTPUT.archivelevelEnum.archivelevelHeatTransfer
                    paramOk = HTOn
                ' Pipes keep XTS parameters whenever XTSEnabled is set; junctions also need the
                ' analysis type to be transient XTS.
                Case OUTPUT.archivelevelEnum.archivelevelXTS
                    If XTSEnabled Then
                        paramOk = True
                    End If
            End Select

            If paramOk = True Then
                NumParamsPerPipe = NumParamsPerPipe + 1
                PipeParamRecOrder(i) = NumParamsPerPipe
            End If
        Next i

        'junctions
        NumJctsInFile = MaxJctIndex
        NumParamsPerJct = 0
        ReDim JctParamRecOrder(66)
        NumParamsPerJctStatic = 0
        ReDim JctParamRecOrderStatic(66)
        For i = 1 To 66
            paramOk = False
            OutputLevel = COMPDATA.JctOutputParams(i).ArchiveTransient
            Select Case OutputLevel
                Case OUTPUT.archivelevelEnum.archivelevelStaticArea
                    NumParamsPerJctStatic = NumParamsPerJctStatic + 1
                    JctParamRecOrderStatic(i) = NumParamsPerJctStatic
                Case OUTPUT.archivelevelEnum.archivelevelAlways
                    paramOk = True
                Case OUTPUT.archivelevelEnum.archivelevelVarProps
                    paramOk = VPOn
                Case OUTPUT.archivelevelEnum.archivelevelHeatTransfer
                    paramOk = HTOn
                Case OUTPUT.archivelevelEnum.archivelevelXTS
                    If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                        paramOk = True
                    End If
            End Select

            If paramOk = True Then
                NumParamsPerJct = NumParamsPerJct + 1
                JctParamRecOrder(i) = NumParamsPerJct
            End If
        Next i

        'pumps
        NumParamsPerPump = 0
        ReDim PumpParamRecOrder(46)
        ' With no pumps, the loop is skipped and NumParamsPerPump stays 0. Static-area pump
        ' parameters get no position at all, because only pipes and junctions have a static area.
        NumPumpsInFile = COMPDATA.NumberOfComponentTypes(17)
        If NumPumpsInFile > 0 Then
            For i = 1 To 46
                paramOk = False
                OutputLevel = COMPDATA.PumpSumOutputParams(i).ArchiveTransient
                Select Case OutputLevel
                    Case OUTPUT.archivelevelEnum.archivelevelStaticArea
                    Case OUTPUT.archivelevelEnum.archivelevelAlways
                        paramOk = True
                    Case OUTPUT.archivelevelEnum.archivelevelVarProps
                        paramOk = VPOn
                    Case OUTPUT.archivelevelEnum.archivelevelHeatTransfer
                        paramOk = HTOn
                    Case OUTPUT.archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            paramOk = True
                        End If
                End Select

                If paramOk = True Then
                    NumParamsPerPump = NumParamsPerPump + 1
                    PumpParamRecOrder(i) = NumParamsPerPump
                End If
            Next i
        End If

        'valves
        NumParamsPerValve = 0
        ReDim ValveParamRecOrder(24)
        ' Each object of component type 27 adds two entries to the valve count, while the other
        ' listed types add one each.
        NumValvesInFile = COMPDATA.NumberOfComponentTypes(8) + COMPDATA.NumberOfComponentTypes(9) + COMPDATA.NumberOfComponentTypes(10) + COMPDATA.NumberOfComponentTypes(21) + 2 * COMPDATA.NumberOfComponentTypes(27)
        If NumValvesInFile > 0 Then
            For i = 1 To 24
                paramOk = False
                OutputLevel = COMPDATA.ValveSumOutputParams(i).ArchiveTransient
                Select Case OutputLevel
                    Case OUTPUT.archivelevelEnum.archivelevelStaticArea
                    Case OUTPUT.archivelevelEnum.archivelevelAlways
                        paramOk = True
                    Case OUTPUT.archivelevelEnum.archivelevelVarProps
                        paramOk = VPOn
                    Case OUTPUT.archivelevelEnum.archivelevelHeatTransfer
                        paramOk = HTOn
                    Case OUTPUT.archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            paramOk = True
                        End If
                End Select

                If paramOk = True Then
                    NumParamsPerValve = NumParamsPerValve + 1
                    ValveParamRecOrder(i) = NumParamsPerValve
                End If
            Next i
        End If

        'hexs
        NumParamsPerHex = 0
        ReDim HexParamRecOrder(22)
        NumHexsInFile = COMPDATA.NumberOfComponentTypes(15)
        If NumHexsInFile > 0 Then
            For i = 1 To 22
                paramOk = False
                OutputLevel = COMPDATA.HexSumOutputParams(i).ArchiveTransient
                Select Case OutputLevel
                    Case OUTPUT.archivelevelEnum.archivelevelStaticArea
                    Case OUTPUT.archivelevelEnum.archivelevelAlways
                        paramOk = True
                    Case OUTPUT.archivelevelEnum.archivelevelVarProps
                        paramOk = VPOn
                    Case OUTPUT.archivelevelEnum.archivelevelHeatTransfer
                        paramOk = HTOn
                    Case OUTPUT.archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            paramOk = True
                        End If
                End Select

                If paramOk = True Then
                    NumParamsPerHex = NumParamsPerHex + 1
                    HexParamRecOrder(i) = NumParamsPerHex
                End If
            Next i
        End If

        'tank
        NumParamsPerTank = 0
        ReDim TankParamRecOrder(14)
        NumTanksInFile = COMPDATA.NumberOfComponentTypes(2)
        If NumTanksInFile > 0 Then
            For i = 1 To 14
                paramOk = False
                OutputLevel = COMPDATA.TankSumOutputParams(i).ArchiveTransient
                Select Case OutputLevel
                    Case OUTPUT.archivelevelEnum.archivelevelStaticArea
                    Case OUTPUT.archivelevelEnum.archivelevelAlways
                        paramOk = True
                    Case OUTPUT.archivelevelEnum.archivelevelVarProps
                        paramOk = VPOn
                    Case OUTPUT.archivelevelEnum.archivelevelHeatTransfer
                        paramOk = HTOn
                    Case OUTPUT.archivelevelEnum.archivelevelXTS
                        If XTSEnabled Then
                            paramOk = True
                        End If
                End Select

                If paramOk = True Then
                    NumParamsPerTank = NumParamsPerTank + 1
                    TankParamRecOrder(i) = NumParamsPerTank
                End If
            Next i
        End If

        'gsc stuff 
        NumGSCVariables = 0
        NumGSCGoals = 0
        ' Counts only the applied variables and goals, each giving one value per time step, and
        ' only when GSC is enabled and access is set to use.
        If GSCEnabled And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then

            For gsci = 1 To GSCManager.NumVariables
                With GSCManager.VariableObj(gsci)
                    If .Apply Then NumGSCVariables = NumGSCVariables + 1
                End With
            Next gsci

            For gsci = 1 To GSCManager.NumGoals
                With GSCManager.GoalObj(gsci)
                    If .Apply Then NumGSCGoals = NumGSCGoals + 1
                End With
            Next gsci

        End If

        'opt
        If IsAutomatedSizingUsedAny() Then

            ' Only pipes for which IsPipeDiscreteOrDependent is true are counted, and parameters
            ' are chosen only if at least one pipe qualifies. When sizing is not used,
            ' OptPipeParamRecOrder is not resized, but a count of 0 makes WriteParamIDList write
            ' nothing for it.
            NumParamsPerOptPipe = 0
            ReDim OptPipeParamRecOrder(16)
            NumOptPipesInFile = 0
            For i = 1 To MaxPipeIndex
                If PipeObj(i).IsPipeDiscreteOrDependent Then
                    NumOptPipesInFile = NumOptPipesInFile + 1
                End If
            Next i

            If NumOptPipesInFile > 0 Then
                For i = 1 To 16
                    paramOk = False
                    OutputLevel = COMPDATA.PipeOptOutputParams(i).ArchiveTransient
                    Select Case OutputLevel
                        Case OUTPUT.archivelevelEnum.archivelevelStaticArea
                        Case OUTPUT.archivelevelEnum.archivelevelAlways
                            paramOk = True
                        Case OUTPUT.archivelevelEnum.archivelevelVarProps
                            paramOk = VPOn
                        Case OUTPUT.archivelevelEnum.archivelevelHeatTransfer
                            paramOk = HTOn
                        Case OUTPUT.archivelevelEnum.archivelevelXTS
                            If XTSEnabled Then
                                paramOk = True
                            End If
                    End Select

                    If paramOk = True Then
                        NumParamsPerOptPipe = NumParamsPerOptPipe + 1
                        OptPipeParamRecOrder(i) = NumParamsPerOptPipe
                    End If
                Next i
            End If

        Else

            NumParamsPerOptPipe = 0
            NumOptPipesInFile = 0

        End If
        ' The other sized kinds are set to 0 here, so they add nothing to the values per step and
        ' write no ID lists.
        NumOptPumpsInFile = 0
        NumParamsPerOptPump = 0
        NumOptCVsInFile = 0
        NumParamsPerOptCV = 0
        NumOptGenJctsInFile = 0
        NumParamsPerOptGenJct = 0

        'slurries
        NumParamsPerSlurry = 0
        ' The file records the fluid type of the first project fluid, whatever the number of pure
        ' fluids.
        FileFluidSource = CInt(COMPDATA.SystemData.ProjectFluid(1).FluidType)

        'chempak fluids 
        NumPureFluidsInFile = GetNumberOfPureChempakFluids()
        If NumPureFluidsInFile > 0 Then
            ' PureFluidID is 1-based and index 0 is unused. The fluid parameter ID lists are fixed
            ' and are written as they stand by WriteOutputParamOrder. Each pipe then gets pure
            ' fluids × 6 values per step, and each junction pure fluids × 2.
            ReDim PureFluidID(NumPureFluidsInFile)
            For i = 1 To NumPureFluidsInFile
                PureFluidID(i) = GetPureFluidIR(i)
            Next i
            NumFluidPramsPerPipe = 6
            ReDim FluidPipeParamID(NumFluidPramsPerPipe)
            FluidPipeParamID(1) = 56
            FluidPipeParamID(2) = 57
            FluidPipeParamID(3) = 123
            FluidPipeParamID(4) = 124
            FluidPipeParamID(5) = 125
            FluidPipeParamID(6) = 126
            NumFluidPramsPerJct = 2
            ReDim FluidJctParamID(NumFluidPramsPerJct)
            FluidJctParamID(1) = 31
            FluidJctParamID(2) = 32
        Else
            'no changes within chempak properties
            NumFluidPramsPerPipe = 0
            NumFluidPramsPerJct = 0
        End If

        'cost reports
        NumParamsPerPipeCostReport = 0
        ' Positions follow the order of the types in CostSettings, and a type above 14 is left
        ' out. If a type appears twice, the count rises twice and the entry keeps the later
        ' position.
        ReDim PipeParamRecOrderCostReport(14)
        If (CostSettings.CostLevel >= 2) Then
            For i = 1 To CostSettings.NumCostTypes
                ' The pipe list leaves out the Operation cost type, but the junction list below
                ' keeps it.
                If (CostSettings.CostType(i) <= 14) And CostSettings.CostType(i) <> optobjCostTypeEnum.optobjCostTypeOperation Then
                    NumParamsPerPipeCostReport = NumParamsPerPipeCostReport + 1
                    PipeParamRecOrderCostReport(CostSettings.CostType(i)) = NumParamsPerPipeCostReport
                End If
            Next i
        End If

        NumParamsPerJctCostReport = 0
        ReDim JctParamRecOrderCostReport(14)
        If (CostSettings.CostLevel >= 2) Then
            For i = 1 To CostSettings.NumCostTypes
                If (CostSettings.CostType(i) <= 14) Then
                    NumParamsPerJctCostReport = NumParamsPerJctCostReport + 1
                    JctParamRecOrderCostReport(CostSettings.CostType(i)) = NumParamsPerJctCostReport
                End If
            Next i
        End If

        ' Values written per time step. For example, 10 pipes × 20 parameters plus 5 junctions × 8
        ' gives 240; 2 pure fluids then add 10 × 2 × 6 = 120 for pipes and 5 × 2 × 2 = 20 for
        ' junctions. The slurry term is 0 because NumParamsPerSlurry was set to 0 above.
        NumPointsPerCalculationStep = NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV + NumOptGenJctsInFile * NumParamsPerOptGenJct + NumPipesInFile * NumParamsPerSlurry + NumPipesInFile * NumPureFluidsInFile * NumFluidPramsPerPipe + NumJctsInFile * NumPureFluidsInFile * NumFluidPramsPerJct


    End Sub

    ''' <summary>
    ''' Starting at StartingCostReportRecord, writes one value per pipe for each selected pipe cost
    ''' type, then one per junction for each selected junction type, then the pipe add-loss cost for
    ''' the pipe types again. Blocks run in ascending cost type ID, not in position order. With both
    ''' counts at 0, it returns before LastRecord is touched.
    ''' </summary>
    Sub WriteCostReportData()

        If NumParamsPerPipeCostReport + NumParamsPerJctCostReport = 0 Then
            'no data
            Exit Sub
        End If

        Dim i As Integer
        Dim Value As Single
        Dim ii As optobjCostTypeEnum
        ' In binary mode this moves to that record number, so the cost data lands at its own fixed
        ' place, whatever was written last.
        Seek(OutFileNum, StartingCostReportRecord)

        ' Only types with a nonzero position were selected by SetupOutputOrder; the rest are
        ' skipped.
        For ii = optobjCostTypeEnum.optobjCostTypeMaterial To 14
            If PipeParamRecOrderCostReport(ii) > 0 Then
                For i = 1 To MaxPipeIndex
                    Value = PipeObj(i).GetCostForType(ii, COMPDATA.objtypesEnum.objtypePipe)
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, Value)
                    Else
                        PrintLine(OutFileNum, Value)
                    End If
                Next i
            End If
        Next ii

        For ii = optobjCostTypeEnum.optobjCostTypeMaterial To 14
            If JctParamRecOrderCostReport(ii) > 0 Then
                For i = 1 To MaxJctIndex
                    Value = JctObj(i).GetCostForType(ii)
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, Value)
                    Else
                        PrintLine(OutFileNum, Value)
                    End If
                Next i
            End If
        Next ii

        For ii = optobjCostTypeEnum.optobjCostTypeMaterial To 14
            If PipeParamRecOrderCostReport(ii) > 0 Then
                For i = 1 To MaxPipeIndex
                    ' This third block reuses the pipe cost selection, so each selected pipe type
                    ' gives two pipe blocks, although NumParamsPerPipeCostReport counts it once.
                    Value = PipeObj(i).GetCostForType(ii, COMPDATA.objtypesEnum.objtypeAddLoss)
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, Value)
                    Else
                        PrintLine(OutFileNum, Value)
                    End If
                Next i
            End If
        Next ii

        ' Stores the position just after the cost data, for later writes.
        LastRecord = Seek(OutFileNum)

    End Sub

    ''' <summary>
    ''' Writes one value of the file: the next 4-byte record in binary mode, the next line in text
    ''' mode (the form every reader of this class takes back).
    ''' </summary>
    Private Sub WriteFileValue(ByVal Value As Single)
        If Not ASCIIFile Then
            FilePut(OutFileNum, Value)
        Else
            PrintLine(OutFileNum, Value)
        End If
    End Sub

    ''' <summary>
    ''' Writes, for positions 1 to Count, the parameter ID that RecOrder puts at that position
    ''' (RecOrder is indexed by ID and holds the 1-based position, as SetupOutputOrder fills it).
    ''' </summary>
    Private Sub WriteParamIDList(ByVal RecOrder() As Integer, ByVal Count As Integer)
        Dim Position As Integer
        Dim ParamID As Integer
        Dim FoundID As Integer
        ' For each position, searches the array for the ID that holds it and writes 0 if none does
        ' or the array is Nothing. With RecOrder(4) = 1, RecOrder(9) = 2 and Count 2, it writes 4
        ' and then 9.
        For Position = 1 To Count
            FoundID = 0
            If RecOrder IsNot Nothing Then
                For ParamID = 1 To UBound(RecOrder)
                    If RecOrder(ParamID) = Position Then
                        FoundID = ParamID
                        Exit For
                    End If
                Next ParamID
            End If
            WriteFileValue(CSng(FoundID))
        Next Position
    End Sub

    ''' <summary>
    ''' Writes the parameter-ID lists that follow the general header, in the order
    ''' ReadOutputParamOrder reads them: pipe, pipe static, junction, junction static, pump, valve,
    ''' heat exchanger, tank and sized pipe lists, then (with pure fluids) the fluid IDs and the
    ''' fluid parameter IDs of pipes and junctions, then the pipe and junction cost report lists.
    ''' </summary>
    Private Sub WriteOutputParamOrder()
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        WriteParamIDList(PipeParamRecOrder, NumParamsPerPipe)
        WriteParamIDList(PipeParamRecOrderStatic, NumParamsPerPipeStatic)
        WriteParamIDList(JctParamRecOrder, NumParamsPerJct)
        WriteParamIDList(JctParamRecOrderStatic, NumParamsPerJctStatic)
        WriteParamIDList(PumpParamRecOrder, NumParamsPerPump)
        WriteParamIDList(ValveParamRecOrder, NumParamsPerValve)
        WriteParamIDList(HexParamRecOrder, NumParamsPerHex)
        WriteParamIDList(TankParamRecOrder, NumParamsPerTank)
        WriteParamIDList(OptPipeParamRecOrder, NumParamsPerOptPipe)

        ' The fluid IDs are written only when there are pure fluids, so a reader has to know
        ' NumPureFluidsInFile from the header first.
        If NumPureFluidsInFile > 0 Then
            For I = 1 To NumPureFluidsInFile
                WriteFileValue(CSng(PureFluidID(I)))
            Next I
            For I = 1 To NumFluidPramsPerPipe
                WriteFileValue(CSng(FluidPipeParamID(I)))
            Next I
            For I = 1 To NumFluidPramsPerJct
                WriteFileValue(CSng(FluidJctParamID(I)))
            Next I
        End If

        ' The cost report lists come last; a count of 0 writes no values for that list.
        WriteParamIDList(PipeParamRecOrderCostReport, NumParamsPerPipeCostReport)
        WriteParamIDList(JctParamRecOrderCostReport, NumParamsPerJctCostReport)
    End Sub

    ''' <summary>
    ''' Writes the water hammer description block that ReadTransWHDesc reads: per pipe its number
    ''' of computing sections and its output type, then per pipe its number of output sections,
    ''' then five output section numbers per pipe, then per junction its number of transient
    ''' parameters (8 records per pipe and 1 per junction). This program's steady solver divides no
    ''' pipe into computing sections and records no transient junction parameters, so those counts
    ''' are 0; the output sections are the pipe's own.
    ''' </summary>
    Private Sub SetupAndWriteTransWHDesc()
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim J As Integer

        For I = 1 To NumPipesInFile
            WriteFileValue(0)   'computing sections
            WriteFileValue(0)   'output type
        Next I
        For I = 1 To NumPipesInFile
            WriteFileValue(CSng(GlobalMod.PipeObj(I).NumTransientOutputSections))
        Next I
        For I = 1 To NumPipesInFile
            For J = 1 To 5
                ' Slots beyond the user's section count are padded with 0, so each pipe takes
                ' exactly five records, and any sections past the fifth are not written.
                If J <= GlobalMod.PipeObj(I).NumTransientOutputSectionsUser Then
                    WriteFileValue(CSng(GlobalMod.PipeObj(I).TransientOutputSectionsUser(J)))
                Else
                    WriteFileValue(0)
                End If
            Next J
        Next I
        For I = 1 To NumJctsInFile
            WriteFileValue(0)   'transient parameters of the junction
        Next I
    End Sub

    ''' <summary>
    ''' The XStream description block has the layout of the water hammer one (ReadXStreamDesc reads
    ''' the same records).
    ''' </summary>
    Private Sub SetupAndWriteXStreamDesc()
        SetupAndWriteTransWHDesc()
    End Sub

    ''' <summary>
    ''' Writes the static area: for each static pipe parameter in record order, its value for every
    ''' pipe, then the same for the static junction parameters (the layout GetRecord reads through
    ''' PipeParamRecOrderStatic and JctParamRecOrderStatic).
    ''' </summary>
    Private Sub WriteStaticArea()
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim ObjIndex As Integer
        Dim pipeOutput() As Double
        Dim jctOutput() As Double

        ReDim pipeOutput(NumPipesInFile)
        ' Walking IDs in ascending order matches the static positions, because SetupOutputOrder
        ' gave those positions out in ascending ID order. Each kept parameter writes one block of
        ' NumPipesInFile values.
        For i = 1 To UBound(PipeParamRecOrderStatic)
            If PipeParamRecOrderStatic(i) > 0 Then
                GetPipeOutputVars(pipeOutput, i)
                For ObjIndex = 1 To NumPipesInFile
                    ' The output array is 1-based per pipe, and each Double is stored as a Single.
                    WriteFileValue(CSng(pipeOutput(ObjIndex)))
                Next ObjIndex
            End If
        Next i

        ReDim jctOutput(NumJctsInFile)
        ' Junction static blocks follow all the pipe blocks, in the same ID order and with one
        ' value per junction.
        For i = 1 To UBound(JctParamRecOrderStatic)
            If JctParamRecOrderStatic(i) > 0 Then
                GetJctOutputVars(jctOutput, i)
                For ObjIndex = 1 To NumJctsInFile
                    WriteFileValue(CSng(jctOutput(ObjIndex)))
                Next ObjIndex
            End If
        Next i
    End Sub

    Sub WriteTransWHOutput()
        'Write warm-hold output to archive or summary file
        If Not FileIsOpen Then
            Exit Sub
        End If

    End Sub

    Sub WriteXStreamOutput()
        If Not FileIsOpen Then
            Exit Sub
        End If

    End Sub

    Sub WriteWHSummaryOutput()

    End Sub

    Sub WriteXStreamSummaryOutput()

    End Sub

End Class
