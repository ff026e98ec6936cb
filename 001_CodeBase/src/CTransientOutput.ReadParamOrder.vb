' Reads the parameter-layout header and the transient water-hammer description block of an output
' file, then works out where each later data section starts. The file is read either as binary
' single-precision records addressed by number through FileGet, or as ASCII text read line by line
' through LineInput. In binary mode a running record counter is the only thing that keeps the
' reads aligned. In ASCII mode the file position does that job, so the blocks must be read in file
' order. ReadOutputParamOrder builds ID-to-position maps for each element type and sets
' NumPointsPerCalculationStep and StartingSumTagRecord. ReadTransWHDesc depends on
' NumPointsPerCalculationStep, so it must run after ReadOutputParamOrder; it then fills the
' per-pipe and per-junction record offsets and the Starting*Record section starts.
Partial Friend Class CTransientOutput


    ''' <summary>
    ''' Each element-type list in the file holds one parameter ID per record. The stored map is
    ''' inverted, so XParamRecOrder(ParamID) gives that parameter's 1-based position within each
    ''' element's block of values. For example, a pipe list of 5, 0, 2 sets PipeParamRecOrder(5)=1
    ''' and PipeParamRecOrder(2)=3 and leaves RecNum at 2. Because NumParamsPerPipe is 3, WriteLog
    ''' is then called.
    ''' </summary>
    Private Sub ReadOutputParamOrder()

        ' In EXE mode any run-time error, such as a read past the end or an ID beyond an array
        ' bound, is skipped and execution continues with the next statement; otherwise the error
        ' goes to the caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim RecNum As Integer
        Dim I As Integer
        Dim ParamID As Integer
        Dim FileRecord As Long
        Dim SNGRecord As Single
        Dim strRecord As String

        ' The bounds are fixed, so an ID can be stored only if it is at most 167; slots for IDs
        ' that are not in the list stay 0.
        ReDim PipeParamRecOrder(167)
        ReDim PipeParamRecOrderStatic(167)
        RecNum = 0
        FileRecord = NumGeneralHeaderLines
        For I = 1 To NumParamsPerPipe
            ' In ASCII mode FileRecord is not used for reading; LineInput takes the next line, but
            ' FileRecord still advances so both modes end at the same totals.
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            ' IDs of zero or below are placeholders; they occupy a record but get no map entry and
            ' are not counted.
            If ParamID > 0 Then
                RecNum = RecNum + 1
                PipeParamRecOrder(ParamID) = I
            End If
        Next
        ' Advance past the whole list, including placeholder records, so the next list begins at
        ' the right record.
        FileRecord = FileRecord + NumParamsPerPipe

        ' A shortfall, meaning some entries were not positive IDs, is only logged; reading goes on
        ' with the partial map.
        If RecNum <> NumParamsPerPipe Then
            WriteLog()
        End If

        RecNum = 0
        For I = 1 To NumParamsPerPipeStatic
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                PipeParamRecOrderStatic(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerPipeStatic

        If RecNum <> NumParamsPerPipeStatic Then
            WriteLog()
        End If

        ' Junction IDs are mapped through indexes 0 to 66, pumps through 0 to 46, valves through 0
        ' to 24, heat exchangers through 0 to 22, tanks through 0 to 14 and optimized pipes
        ' through 0 to 16.
        ReDim JctParamRecOrder(66)
        ReDim JctParamRecOrderStatic(66)
        RecNum = 0
        For I = 1 To NumParamsPerJct
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                JctParamRecOrder(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerJct

        If RecNum <> NumParamsPerJct Then
            WriteLog()
        End If

        RecNum = 0
        For I = 1 To NumParamsPerJctStatic
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                JctParamRecOrderStatic(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerJctStatic

        If RecNum <> NumParamsPerJctStatic Then
            WriteLog()
        End If

        ReDim PumpParamRecOrder(46)
        RecNum = 0
        For I = 1 To NumParamsPerPump
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                PumpParamRecOrder(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerPump

        If RecNum <> NumParamsPerPump Then
            WriteLog()
        End If

        ReDim ValveParamRecOrder(24)
        RecNum = 0
        For I = 1 To NumParamsPerValve
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                ValveParamRecOrder(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerValve

        If RecNum <> NumParamsPerValve Then
            WriteLog()
        End If

        ReDim HexParamRecOrder(22)
        RecNum = 0
        For I = 1 To NumParamsPerHex
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                HexParamRecOrder(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerHex

        If RecNum <> NumParamsPerHex Then
            WriteLog()
        End If

        ReDim TankParamRecOrder(14)
        RecNum = 0

        For I = 1 To NumParamsPerTank
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                TankParamRecOrder(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerTank
        If RecNum <> NumParamsPerTank Then
            WriteLog()
        End If

        ReDim OptPipeParamRecOrder(16)
        RecNum = 0
        For I = 1 To NumParamsPerOptPipe
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                OptPipeParamRecOrder(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerOptPipe
        If RecNum <> NumParamsPerOptPipe Then
            WriteLog()
        End If

        ' The opt pump, opt control valve, opt general junction and slurry lists are not
        ' mapped here; step past their records so the lists after them line up.
        If ASCIIFile = True Then
            For I = 1 To NumParamsPerOptPump + NumParamsPerOptCV + NumParamsPerOptGenJct + NumParamsPerSlurry
                strRecord = LineInput(OutFileNum)
            Next
        End If
        ' In binary mode nothing is read for these skipped lists; adding their lengths to
        ' FileRecord is enough to jump over them.
        FileRecord = FileRecord + NumParamsPerOptPump + NumParamsPerOptCV + NumParamsPerOptGenJct + NumParamsPerSlurry

        ' The fluid lists appear only when the file has pure fluids. They are stored in file order
        ' as plain ID arrays, not inverted, and have no count check.
        If NumPureFluidsInFile > 0 Then
            ReDim PureFluidID(NumPureFluidsInFile)
            For I = 1 To NumPureFluidsInFile
                If ASCIIFile = False Then
                    FileGet(OutFileNum, SNGRecord, FileRecord + I)
                    PureFluidID(I) = CInteger(SNGRecord, False)
                Else
                    strRecord = LineInput(OutFileNum)
                    PureFluidID(I) = CInteger(strRecord, False)
                End If
            Next
            FileRecord = FileRecord + NumPureFluidsInFile

            ' FluidPipeParamID(I) is the ID of the Ith per-fluid pipe parameter; the junction list
            ' below follows the same scheme.
            ReDim FluidPipeParamID(NumFluidPramsPerPipe)
            For I = 1 To NumFluidPramsPerPipe
                If ASCIIFile = False Then
                    FileGet(OutFileNum, SNGRecord, FileRecord + I)
                    FluidPipeParamID(I) = CInteger(SNGRecord, False)
                Else
                    strRecord = LineInput(OutFileNum)
                    FluidPipeParamID(I) = CInteger(strRecord, False)
                End If
            Next
            FileRecord = FileRecord + NumFluidPramsPerPipe

            ReDim FluidJctParamID(NumFluidPramsPerJct)
            For I = 1 To NumFluidPramsPerJct
                If ASCIIFile = False Then
                    FileGet(OutFileNum, SNGRecord, FileRecord + I)
                    FluidJctParamID(I) = CInteger(SNGRecord, False)
                Else
                    strRecord = LineInput(OutFileNum)
                    FluidJctParamID(I) = CInteger(strRecord, False)
                End If
            Next
            FileRecord = FileRecord + NumFluidPramsPerJct
        End If

        ' The cost-report lists follow the fluid lists and are inverted and checked in the same
        ' way as the element lists above; both map arrays have bounds of 14.
        ReDim PipeParamRecOrderCostReport(14)
        RecNum = 0
        For I = 1 To NumParamsPerPipeCostReport
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                PipeParamRecOrderCostReport(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerPipeCostReport

        If RecNum <> NumParamsPerPipeCostReport Then
            WriteLog()
        End If

        ReDim JctParamRecOrderCostReport(14)
        RecNum = 0
        For I = 1 To NumParamsPerJctCostReport
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FileRecord + I)
                ParamID = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                ParamID = CInteger(strRecord, False)
            End If

            If ParamID > 0 Then
                RecNum = RecNum + 1
                JctParamRecOrderCostReport(ParamID) = I
            End If
        Next
        FileRecord = FileRecord + NumParamsPerJctCostReport

        If RecNum <> NumParamsPerJctCostReport Then
            WriteLog()
        End If


        ' This is the number of values written for one calculation step: for each element type,
        ' count × params per element. Slurry values are per pipe, and fluid values are per pipe or
        ' junction per pure fluid. With 4 pipes × 3 params and 2 junctions × 2 params, and all
        ' else zero, it is 16. ReadTransWHDesc uses this value to place the transient WH section.
        NumPointsPerCalculationStep = NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV + NumOptGenJctsInFile * NumParamsPerOptGenJct + NumPipesInFile * NumParamsPerSlurry + NumPipesInFile * NumPureFluidsInFile * NumFluidPramsPerPipe + NumJctsInFile * NumPureFluidsInFile * NumFluidPramsPerJct
        ' This is the record just after the header lists: header lines plus every list length plus
        ' 1. The opt, slurry and fluid list lengths are added here whether or not their records
        ' were read above.
        StartingSumTagRecord = NumGeneralHeaderLines + NumParamsPerPipe + NumParamsPerPipeStatic + NumParamsPerJct + NumParamsPerJctStatic + NumParamsPerPump + NumParamsPerValve + NumParamsPerHex + NumParamsPerTank + NumParamsPerOptPipe + NumParamsPerOptPump + NumParamsPerOptCV + NumParamsPerOptGenJct + NumParamsPerSlurry + NumPureFluidsInFile + NumFluidPramsPerPipe + NumFluidPramsPerJct + NumParamsPerPipeCostReport + NumParamsPerJctCostReport + 1

        Exit Sub
    End Sub


    ''' <summary>
    ''' Reads the per-pipe and per-junction water-hammer descriptors that start at
    ''' StartingTransWHDescRecord. It builds each element's record offset inside one transient WH
    ''' output step and each pipe's offset inside the WH summary. It then sets the starting record
    ''' of every later file section from these sizes and NumPointsPerCalculationStep.
    ''' </summary>
    Private Sub ReadTransWHDesc()
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim I1 As Integer
        Dim NumRecsPerSec As Long
        Dim NumRecsPerJct As Long
        Dim NumRec As Long
        Dim NumRecsPerPipe As Long
        Dim FirstRec As Long
        Dim SNGRecord As Single
        Dim strRecord As String
        Dim PipeCumRecs As Long

        ' PipeCumRecs runs through all pipes and then all junctions, so junction offsets continue
        ' after the last pipe within the same WH step.
        NumPointsPerTransWHStep = 0
        PipeCumRecs = 0
        ReDim PipeStartRec(NumPipesInFile)
        ReDim JctStartRec(NumJctsInFile)
        ReDim PipeWHSumStartRec(NumPipesInFile)
        ReDim PipeNumComputeSec(NumPipesInFile)
        ReDim PipeTransWHOutType(NumPipesInFile)
        ReDim PipeNumOutputSections(NumPipesInFile)
        ReDim PipeSecNums(NumPipesInFile, 5)
        ReDim JctNumTransWHParams(NumJctsInFile)

        'Determine which WH Summary Parameters will be printed

        If CavitationModelUsed = 0 Then
            ' The flags set here decide both which summary values are counted per pipe and how
            ' many records each output section takes in a WH step.
            WritePressure = True
            WriteFlowUp = True
            WriteFlowDown = False
            WriteVaporVolume = False
            ' Without cavitation, each section writes 2 values per step; with cavitation it writes
            ' 4.
            NumRecsPerSec = 2
            WriteReynoldNumUp = True
            WriteReynoldNumDown = False
        Else
            WritePressure = True
            WriteFlowUp = True
            WriteFlowDown = True
            WriteVaporVolume = True
            NumRecsPerSec = 4
            WriteReynoldNumUp = True
            WriteReynoldNumDown = True
        End If

        ' SSLFlag = 2 adds 3 values per section, for example 2 + 3 = 5 without cavitation.
        If SSLFlag = 2 Then
            NumRecsPerSec = NumRecsPerSec + 3
        End If


        'Read Transient WH Descriptions
        FirstRec = StartingTransWHDescRecord - 1
        For I = 1 To NumPipesInFile
            If ASCIIFile = False Then
                ' FirstRec is one less than StartingTransWHDescRecord, so pipe I's two descriptors
                ' are at FirstRec + 2I - 1 and FirstRec + 2I. For pipe 1, these are the first two
                ' records of the block.
                FileGet(OutFileNum, SNGRecord, FirstRec + (I * 2 - 1))
                PipeNumComputeSec(I) = CInteger(SNGRecord, False)
                FileGet(OutFileNum, SNGRecord, FirstRec + (I * 2))
                PipeTransWHOutType(I) = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                PipeNumComputeSec(I) = CInteger(strRecord, False)
                strRecord = LineInput(OutFileNum)
                PipeTransWHOutType(I) = CInteger(strRecord, False)
            End If
        Next

        ' Skip the 2-records-per-pipe descriptor pairs.
        FirstRec = FirstRec + (NumPipesInFile * 2)

        'Check for multi-section pipe.
        For I = 1 To NumPipesInFile
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FirstRec + I)
                PipeNumOutputSections(I) = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                PipeNumOutputSections(I) = CInteger(strRecord, False)
            End If

            ' The offset is taken before adding this pipe's records, so pipe 1 starts at 0.
            PipeStartRec(I) = PipeCumRecs
            ' The record count comes from the pipe object's NumTransientOutputSections, not from
            ' PipeNumOutputSections read just above. For example, 3 sections × 2 values = 6
            ' records.
            NumRecsPerPipe = GlobalMod.PipeObj(I).NumTransientOutputSections * NumRecsPerSec

            ' When the file supports partially full pipes, each pipe gets one extra record per
            ' step.
            If PipeOutputSupportsPartiallyFull <> 0 Then
                NumRecsPerPipe = NumRecsPerPipe + 1
            End If

            PipeCumRecs = PipeCumRecs + NumRecsPerPipe
            NumPointsPerTransWHStep = NumPointsPerTransWHStep + NumRecsPerPipe
        Next
        FirstRec = FirstRec + NumPipesInFile

        'Determine sections to be printed for each pipe.
        For I = 1 To NumPipesInFile
            ' Each pipe always has exactly 5 section-number slots, stored at FirstRec + 5(I-1) +
            ' I1, whatever the number of sections it has.
            I1 = 1
            Do
                If ASCIIFile = False Then
                    FileGet(OutFileNum, SNGRecord, FirstRec + (5 * (I - 1)) + I1)
                    PipeSecNums(I, I1) = CInteger(SNGRecord, False)
                Else
                    strRecord = LineInput(OutFileNum)
                    PipeSecNums(I, I1) = CInteger(strRecord, False)
                End If
                I1 = I1 + 1
            Loop While I1 <= 5
        Next

        ' Skip the 5-per-pipe section-number block.
        FirstRec = FirstRec + (NumPipesInFile * 5)

        'Number of trans WH params printed for each junction.
        For I = 1 To NumJctsInFile
            If ASCIIFile = False Then
                FileGet(OutFileNum, SNGRecord, FirstRec + I)
                JctNumTransWHParams(I) = CInteger(SNGRecord, False)
            Else
                strRecord = LineInput(OutFileNum)
                JctNumTransWHParams(I) = CInteger(strRecord, False)
            End If

            ' Each junction's record count per WH step is read from the file rather than derived.
            NumRecsPerJct = JctNumTransWHParams(I)
            JctStartRec(I) = PipeCumRecs 'Starting record is the cumulative no. of recs just after the last pipe ended
            PipeCumRecs = PipeCumRecs + NumRecsPerJct
            NumPointsPerTransWHStep = NumPointsPerTransWHStep + NumRecsPerJct
        Next

        ' The descriptor block therefore takes 2 + 1 + 5 = 8 records per pipe plus 1 per junction,
        ' which is the size used for StartingStaticRecord below.
        FirstRec = FirstRec + NumJctsInFile

        'Calculate NumWHSummaryRecPerPipe
        NumWHSummaryRecPerPipe = 0
        ' Record counts per summary point: pressure 8, upstream flow 4, downstream flow 4, vapor
        ' volume 2. Without cavitation in a version 8 file this gives 8 + 4 + 4 = 16. With
        ' cavitation it gives 8 + 4 + 4 + 2 + 4 + 4 = 26.
        If WritePressure = True Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 8
        End If
        If WriteFlowUp = True Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        End If
        If WriteFlowDown = True Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        End If
        If WriteVaporVolume = True Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 2
        End If
        ' Reynolds-number summaries are counted only for file version 8 and later.
        If FileVersion >= 8 Then
            If WriteReynoldNumUp = True Then
                NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
            End If
            If WriteReynoldNumDown = True Then
                NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
            End If
        End If

        ' SSLFlag = 2 adds 8 summary records per point, on top of the 3 extra per-section values
        ' counted earlier.
        If SSLFlag = 2 Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 8
        End If


        'Calculate each pipe's starting record in the WH summary section
        PipeCumRecs = 0
        ' This loop runs to GlobalMod.MaxPipeIndex, not NumPipesInFile.
        For I = 1 To GlobalMod.MaxPipeIndex
            PipeWHSumStartRec(I) = PipeCumRecs
            ' Each pipe has one summary point more than it has compute sections. With 10 compute
            ' sections and 16 records per point, the pipe takes 11 × 16 = 176 records.
            PipeCumRecs = PipeCumRecs + (PipeNumComputeSec(I) + 1) * NumWHSummaryRecPerPipe
        Next

        'Save the total number of records in the WH SUmmary section.
        NumRec = PipeCumRecs

        'Calculate the record index where each major section of the file starts.
        StartingStaticRecord = StartingTransWHDescRecord + (NumPipesInFile * 8) + NumJctsInFile
        ' Static values, one block per pipe and per junction, follow the descriptor block;
        ' transient values follow those.
        StartingTransRecord = StartingStaticRecord + (NumPipesInFile * NumParamsPerPipeStatic) + (NumJctsInFile * NumParamsPerJctStatic)
        ' Only one calculation step's worth of values is counted here before the WH step data
        ' begins.
        StartingTransWHRecord = StartingTransRecord + NumPointsPerCalculationStep
        ' With NumTimeSteps 1000 and Frequency 10, Int(100) + 1 = 101 WH steps are stored, each
        ' NumPointsPerTransWHStep records long.
        StartingWHSummaryRecord = StartingTransWHRecord + (Int(NumTimeSteps / Frequency) + 1) * NumPointsPerTransWHStep
        ' NumRec is the summary total accumulated in the loop above.
        StartingDesignAlertRecord = StartingWHSummaryRecord + NumRec
        StartingForceSetRecord = StartingDesignAlertRecord + TotalNumDARecords
        ' Each force set takes NumParmsPerForceSet records, and the cost report starts after the
        ' last of them.
        StartingCostReportRecord = StartingForceSetRecord + (NumForceSets * NumParmsPerForceSet)
    End Sub
End Class
