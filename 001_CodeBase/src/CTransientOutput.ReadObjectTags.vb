#Region "Imports"
Imports System.IO
#End Region 'Imports

Partial Friend Class CTransientOutput

    'General File contents

    'File layout parameters

    'General Stuff

    'Appended For Transient WH, arrays need reset to zero anytime we leave Transient WH.


    'Added for Release 4 -Revision 7, Initialized in WriteFileHeaderInfo sub using Forward Declared values.
#Region "Other Sub Code in TransientOutputRead.vb Object code as there is no multitasking in VB6."
    Private Sub ReadXStreamDesc()
        ' In EXE mode a failed read or conversion is passed over and the loop goes on, leaving
        ' that entry at zero or its earlier value.
        If EXE_Mode Then On Error Resume Next
        'Description:
        'This sub is a partial copy of the original file set up sub and
        'is designed to read the Transient WH description file information 
        'from the file.

        Dim i As Integer    'Loop control variable
        Dim J As Integer    'Loop control variable for Section Arrays
        Dim tstnum As Long
        Dim t1 As Long
        Dim t2 As Long
        Dim Size As Long
        Dim tempvar As Single
        Dim tempstr As String

        NumPointsPerTransWHStep = 0

        'Set dimensions of the record layout and reset record size value
        PipeStartRec = New Long(NumPipesInFile) {}
        JctStartRec = New Long(NumJctsInFile) {}
        PipeWHSumStartRec = New Long(NumPipesInFile) {}
        PipeNumComputeSec = New Object(NumPipesInFile) {}
        PipeTransWHOutType = New Integer(NumPipesInFile) {}
        PipeNumOutputSections = New Integer(NumPipesInFile) {}
        ' Only indices 1 to 5 of the second dimension are filled; index 0 of every array here
        ' stays unused.
        PipeSecNums = New Integer(NumPipesInFile, 5) {}
        JctNumTransWHParams = New Integer(NumJctsInFile) {}
        t1 = 0
        t2 = 0

        'Set initial size of data records and record numbers
        Size = 7
        ' Record numbers start at 1, and tstnum always points to the record just before the
        ' current block.
        tstnum = StartingTransWHDescRecord - 1   'Pointer to record before start of summary for pipes

        'Read output format for each pipe (number of compute sections, and type of output)
        For i = 1 To NumPipesInFile
            ' Binary records are addressed by number, but text lines are read strictly in
            ' sequence, so the order of every block below must match the order it was written in.
            If Not ASCIIFile Then
                ' Pipe i uses records tstnum + 2i - 1 for its compute section count and tstnum +
                ' 2i for its output type.
                FileGet(OutFileNum, tempvar, tstnum + (i * 2) - 1)
                PipeNumComputeSec(i) = CInteger(tempvar, False)
                FileGet(OutFileNum, tempvar, tstnum + (i * 2))
                PipeTransWHOutType(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                PipeNumComputeSec(i) = CInteger(tempstr, False)
                tempstr = LineInput(OutFileNum)
                PipeTransWHOutType(i) = CInteger(tempstr, False)
            End If
        Next

        'Next: Read output section specifications for each pipe
        tstnum = tstnum + (NumPipesInFile * 2)   'Pointer to record before start of output section info for pipes
        For i = 1 To NumPipesInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                PipeNumOutputSections(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                PipeNumOutputSections(i) = CInteger(tempstr, False)
            End If

            'Create a data point section as a place holder in the file
            PipeStartRec(i) = t2
            ' Each output section holds 7 data points per step, taken from the pipe object rather
            ' than from the count just read: 3 sections give 21 points, so the next pipe starts 21
            ' further on.
            t1 = GlobalMod.PipeObj(i).NumTransientOutputSections * Size
            t2 = t2 + t1
            NumPointsPerTransWHStep = NumPointsPerTransWHStep + t1
        Next

        'Now read the section number for each pipe.
        tstnum = tstnum + NumPipesInFile
        For i = 1 To NumPipesInFile
            For J = 1 To 5
                If Not ASCIIFile Then
                    ' Five section number records are stored for every pipe whatever its output
                    ' section count; pipe 2 uses records tstnum + 6 to tstnum + 10.
                    FileGet(OutFileNum, tempvar, tstnum + 5 * (i - 1) + J)
                    PipeSecNums(i, J) = CInteger(tempvar, False)
                Else
                    tempstr = LineInput(OutFileNum)
                    PipeSecNums(i, J) = CInteger(tempstr, False)
                End If
            Next
        Next


        'Now set up junction data records
        tstnum = tstnum + (NumPipesInFile * 5)   'Pointer to record before start of output section info for junctions   
        For i = 1 To NumJctsInFile

            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                JctNumTransWHParams(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                JctNumTransWHParams(i) = CInteger(tempstr, False)
            End If
            ' Size now holds the junction's parameter count, not 7; junction offsets carry on from
            ' the end of all pipe points in the same step.
            Size = JctNumTransWHParams(i)
            JctStartRec(i) = t2
            t2 = t2 + Size

            NumPointsPerTransWHStep = NumPointsPerTransWHStep + Size

        Next

        'We need to inialize the records used for the constant output on the summary section here.
        tstnum = tstnum + NumJctsInFile
        ' Nine summary groups of 4 records each give 36 records per master set.
        NumWHSummaryRecPerPipe = 0
        'Pressure Summary data
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Pressure Detail Data
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Velocity, Density Data 
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Density/Area Data
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Flowrates Summary Output
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Accumulated Volume Summary Output
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Froude Number Summary Output
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Vapor Pocket Summary Output
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        'Cavitation Summary Output
        NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4

        ' Summary offsets restart at zero and are counted apart from the per-step offsets built
        ' above.
        t2 = 0
        For i = 1 To GlobalMod.MaxPipeIndex
            PipeWHSumStartRec(i) = t2
            ' Each pipe reserves (computed sections + 1) times 36 summary records: a pipe with 10
            ' computed sections takes 396, so the next pipe starts 396 later.
            t2 += ((PipeNumComputeSec(i) + 1) * NumWHSummaryRecPerPipe)
        Next i

        'Record numbers for coming after Summary Data
        StartingStaticRecord = StartingTransWHDescRecord + (NumPipesInFile * 8) + NumJctsInFile
        StartingTransRecord = StartingStaticRecord + (NumPipesInFile * NumParamsPerPipeStatic) + (NumJctsInFile * NumParamsPerJctStatic)
        StartingTransWHRecord = StartingTransRecord + NumPointsPerCalculationStep
        ' Stored data sets are Int(NumTimeSteps / Frequency) + 1, counting the initial set: 100
        ' steps at frequency 10 give 11 sets of NumPointsPerTransWHStep records each.
        StartingWHSummaryRecord = StartingTransWHRecord + (Int(NumTimeSteps / Frequency) + 1) * NumPointsPerTransWHStep
        StartingDesignAlertRecord = StartingWHSummaryRecord + t2
        StartingForceSetRecord = StartingDesignAlertRecord + (TotalNumDARecords)
        StartingCostReportRecord = StartingForceSetRecord + (NumForceSets * NumParmsPerForceSet)
    End Sub
    Private Sub ReadObjectTagsAndIDs()
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer    'Loop control variable
        Dim tstnum As Long
        Dim J As Integer
        Dim tempvar As Single
        Dim tempstr As String

        'Start Record for Object Tags and IDs - reset the TagID record values
        tstnum = StartingSumTagRecord - 1   'Pointer to record before start of summary for pipes

        'Dimension Arrays
        ReDim PipeTags(NumPipesInFile)
        'Pipe Section
        For i = 1 To NumPipesInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                PipeTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                PipeTags(i) = CInteger(tempstr, False)
            End If
        Next

        tstnum = tstnum + NumPipesInFile

        'Dimension Arrays
        ReDim JctTags(NumJctsInFile)

        'Junction Section
        For i = 1 To NumJctsInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                JctTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                JctTags(i) = CInteger(tempstr, False)
            End If
        Next

        tstnum = tstnum + NumJctsInFile

        'Dimension Arrays
        ReDim PumpTags(NumPumpsInFile)

        'Pump Section
        For i = 1 To NumPumpsInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                PumpTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                PumpTags(i) = CInteger(tempstr, False)
            End If
        Next

        tstnum = tstnum + NumPumpsInFile

        'Dimension Arrays
        ReDim ValveTags(NumValvesInFile)

        'Valve section
        For i = 1 To NumValvesInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                ValveTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                ValveTags(i) = CInteger(tempstr, False)
            End If
        Next

        tstnum = tstnum + NumValvesInFile

        'Dimension Arrays
        ReDim HexTags(NumHexsInFile)

        'Heat Exchanger section 'Added for Leak Testing
        For i = 1 To NumHexsInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                HexTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                HexTags(i) = CInteger(tempstr, False)
            End If
        Next

        tstnum = tstnum + NumHexsInFile

        'Dimension Arrays
        ReDim TankTags(NumTanksInFile)

        'Tank section
        For i = 1 To NumTanksInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                TankTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                TankTags(i) = CInteger(tempstr, False)
            End If
        Next

        tstnum = tstnum + NumTanksInFile

        'Dimension Arrays added for GSC
        ReDim GSCVariableTags(NumGSCVariables), GSCVariableParamRecOrder(GlobalMod.GSCManager.NumVariables)

        'GSC Variable Objects
        For i = 1 To NumGSCVariables
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                GSCVariableTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                GSCVariableTags(i) = CInteger(tempstr, False)
            End If
            'GSCVariableParamRecOrder used to map info back into the transient output result array structure.
            For J = 1 To GlobalMod.GSCManager.NumVariables
                ' A file tag maps to the first manager variable with the same ID; manager
                ' variables absent from the file keep order 0.
                If GlobalMod.GSCManager.VariableObj(J).VariableID = GSCVariableTags(i) Then
                    GSCVariableParamRecOrder(J) = i
                    Exit For
                End If
            Next
        Next

        tstnum = tstnum + NumGSCVariables

        'Dimension Arrays added for GSC
        ReDim GSCGoalTags(NumGSCGoals), GSCGoalParamRecOrder(GlobalMod.GSCManager.NumGoals)

        'GSC Goal Objects
        For i = 1 To NumGSCGoals
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                GSCGoalTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                GSCGoalTags(i) = CInteger(tempstr, False)
            End If
            'GSCGoalParamRecOrder used to map info back into the transient output result array structure.
            For J = 1 To GlobalMod.GSCManager.NumGoals
                ' A file tag maps to the first manager goal with the same ID; goals absent from
                ' the file keep order 0.
                If GlobalMod.GSCManager.GoalObj(J).GoalID = GSCGoalTags(i) Then
                    GSCGoalParamRecOrder(J) = i
                    Exit For
                End If
            Next
        Next

        tstnum = tstnum + NumGSCGoals

        'Dimension Arrays
        ReDim OptPipeTags(NumOptPipesInFile)

        'Start Record for Object Tags and IDs - reset tagid record values 
        'Optimization Option Pipes
        For i = 1 To NumOptPipesInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, tempvar, tstnum + i)
                OptPipeTags(i) = CInteger(tempvar, False)
            Else
                tempstr = LineInput(OutFileNum)
                OptPipeTags(i) = CInteger(tempstr, False)
            End If
        Next

        tstnum = tstnum + NumOptPipesInFile

        'Now reset all the starting record values.
        If OrigFileAppNum = appNumbers.appNumberImpulse Or OrigFileAppNum = appNumbers.appNumberXStream Then
            ' The sum also counts optimization pump, CV and general junction tag records, which
            ' this routine does not read, so those records are skipped.
            StartingTransWHDescRecord = StartingSumTagRecord + NumPipesInFile + NumJctsInFile + NumPumpsInFile + NumValvesInFile + NumHexsInFile + NumTanksInFile + NumGSCVariables + NumGSCGoals + NumOptPipesInFile + NumOptPumpsInFile + NumOptCVsInFile + NumOptGenJctsInFile
        Else
            ' Files without a WH block put the static records straight after the tags.
            StartingStaticRecord = StartingSumTagRecord + NumPipesInFile + NumJctsInFile + NumPumpsInFile + NumValvesInFile + NumHexsInFile + NumTanksInFile + NumGSCVariables + NumGSCGoals + NumOptPipesInFile + NumOptPumpsInFile + NumOptCVsInFile + NumOptGenJctsInFile
            StartingTransRecord = StartingStaticRecord + (NumPipesInFile * NumParamsPerPipeStatic) + (NumJctsInFile * NumParamsPerJctStatic)
            If NumTimeSteps > 0 Then
                ' With time steps, Int(NumTimeSteps / Frequency) + 1 sets of transient records
                ' precede the cost report; with none, only one set does.
                StartingCostReportRecord = StartingTransRecord + (Int(NumTimeSteps / Frequency) + 1) * NumPointsPerCalculationStep
            Else
                StartingCostReportRecord = StartingTransRecord + NumPointsPerCalculationStep
            End If
            ' The design alert start equals the cost report start, so this layout holds no design
            ' alert records.
            StartingDesignAlertRecord = StartingCostReportRecord
        End If
    End Sub
    Private Sub SetupAndWriteHeaderInfo()
        If EXE_Mode Then On Error Resume Next
        'Purpose:
        'This routine initializes the header information array and writes
        'it to the file

        'Declarations
        Dim i As Integer
        Dim TotTimeSteps As Integer
        Dim vara() As Single

        ' Slots 54 and 55 always exist but are written only for version 9 and up, where the header
        ' has 55 values instead of 53.
        ReDim vara(55)

        'Figure out how many general header items we have
        If FileVersion <= 8 Then
            NumGeneralHeaderLines = 53 'Version 8 and below
        Else
            NumGeneralHeaderLines = 55 'Version 9 and up
        End If

        'save the original file app number for level of review
        OrigFileAppNum = GetAppNumber("")
        OrigFileAppVer = GetAppVersion("")

        'Set up writing of more general info
        vara(1) = FileVersion
        vara(2) = GetAppNumber("")
        vara(3) = GetAppVersion("")
        ' Every header value, this date included, is held as a Single, so readers convert the
        ' integer fields back.
        vara(4) = Now.ToOADate()

        'File layout parameters
        vara(5) = NumPipesInFile
        vara(6) = NumParamsPerPipeStatic
        vara(7) = NumParamsPerPipe
        vara(8) = NumJctsInFile
        vara(9) = NumParamsPerJctStatic
        vara(10) = NumParamsPerJct
        vara(11) = NumPumpsInFile
        vara(12) = NumParamsPerPump
        vara(13) = NumValvesInFile
        vara(14) = NumParamsPerValve
        vara(15) = NumHexsInFile
        vara(16) = NumParamsPerHex
        vara(17) = NumTanksInFile
        vara(18) = NumParamsPerTank
        vara(19) = NumGSCVariables   'Last enabled Number
        vara(20) = NumGSCGoals   'Last enabled Number
        ' The setting is always written as constant, whatever the model uses.
        VarPropsSetting = fluidVariablePropertiesEnum.fluidVariablePropertiesConstant
        vara(22) = VarPropsSetting
        PAmbient = SystemData.PAmbientPSIA 'Ambient pressure used (P/g)
        vara(23) = PAmbient


        'Run information
        'Single Run, XTS, Transient WH
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            TotTimeSteps = TransientControl.TotalTimeSteps
            ' Assigning to an Integer rounds to the nearest value with halves to even: 25 steps at
            ' frequency 10 give 2 sets, 35 give 4; no initial set is added, unlike the layout
            ' count.
            NumDataSets = TotTimeSteps / TransientControl.Frequency
            ' XTSFlag is 1 for XTS, 3 for transient WH and 0 for a single run.
            XTSFlag = 1
        ElseIf FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then 'Transient WH case
            TotTimeSteps = TransientControl.TotalTimeSteps
            NumDataSets = TotTimeSteps / TransientControl.Frequency
            XTSFlag = 3
        Else
            NumDataSets = 1
            XTSFlag = 0
        End If
        vara(21) = NumDataSets
        vara(24) = XTSFlag
        'GSC Analysis
        If GSCEnabled And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            GSCFlag = 1
        Else
            GSCFlag = 0
        End If
        vara(25) = GSCFlag
        'Sizing Flag - True if sizing is being used for the current run
        If IsAutomatedSizingUsedAny() Then
            ' Below cost level 2 sizing is flagged 0 even when automated sizing is used.
            If CostSettings.CostLevel >= 2 Then
                SizingFlag = OptimizationData.OptimizeLevel  '1, 2, or 4 which are the custom code sizing types
            Else
                SizingFlag = 0
            End If
        Else
            ' With no automated sizing the flag carries the cost calculation mode instead.
            SizingFlag = FORMMDI.costcalcMode
        End If
        vara(26) = SizingFlag
        'Timing and data set information
        'Single Run, XTS, Transient WH
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            NumTimeSteps = TransientControl.TotalTimeSteps   'From solution routine
            Frequency = TransientControl.Frequency           'From solution routine
            DeltaTime = TransientControl.TimeStepSeconds     'From screen input
            StartTime = TransientControl.StartTimeSeconds    'From screen input
            StopTime = TransientControl.StopTimeSeconds      'From screen input
        ElseIf FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            NumTimeSteps = TransientControl.TotalTimeSteps   'From solution routine
            Frequency = TransientControl.Frequency           'From solution routine
            DeltaTime = TransientControl.TimeStepSeconds     'From screen input
            StartTime = TransientControl.StartTimeSeconds    'From screen input
            StopTime = TransientControl.StopTimeSeconds      'From screen input
        Else
            NumTimeSteps = 0
            ' A frequency of 1 keeps the set count division defined when there are no time steps.
            Frequency = 1
            DeltaTime = 1.0#
            StartTime = 0.0#
            StopTime = 0.0#
        End If
        vara(27) = NumTimeSteps
        vara(28) = Frequency
        vara(29) = DeltaTime
        vara(30) = StartTime
        vara(31) = StopTime

        'Optimization information
        vara(32) = NumOptPipesInFile        'Size of Optimization Pipes
        vara(33) = NumParamsPerOptPipe
        vara(34) = NumOptPumpsInFile 'Number of Optimization Pumps in the file
        vara(35) = NumParamsPerOptPump
        vara(36) = NumOptCVsInFile 'Number of Optimization CVs in the file
        vara(37) = NumParamsPerOptCV
        vara(38) = NumOptGenJctsInFile 'Number of Optimization General Junctions in the file 
        vara(39) = NumParamsPerOptGenJct

        'Multishutdown Slurry stuff
        SSLFlag = SlurryMode()
        vara(40) = SSLFlag '0 is for no slurry 'slurry pipe flag
        vara(41) = NumParamsPerSlurry

        'More describing fluid in model
        vara(42) = FileFluidSource 'None=0, SlurryData = 1, PureData = 2
        vara(43) = NumPureFluidsInFile
        vara(44) = NumFluidPramsPerPipe
        vara(45) = NumFluidPramsPerJct

        'Following is a more general header parameter
        vara(46) = NumParamsPerPipeCostReport
        vara(47) = NumParamsPerJctCostReport

        'Ambient Pressure variation information
        Select Case SystemData.AmbientPressureVariation
            Case AmbientPressureVariationEnum.ConstantPressure
                PAmbientVariation = 0
                SubZeroDensity = 0.0#
                NumPAmbientTablePairs = 0
                vara(48) = PAmbientVariation
                vara(49) = SubZeroDensity
                vara(50) = NumPAmbientTablePairs
            Case AmbientPressureVariationEnum.SubZeroDensity
                PAmbientVariation = 1
                SubZeroDensity = SystemData.AmbientPressSubZeroDenity_Lbm_p_ft3
                NumPAmbientTablePairs = 0
                vara(48) = PAmbientVariation
                vara(49) = SubZeroDensity
                vara(50) = NumPAmbientTablePairs
            Case AmbientPressureVariationEnum.UseTable
                PAmbientVariation = 2
                SubZeroDensity = 0.0#
                NumPAmbientTablePairs = SystemData.AmbientPressureTable.NumDataPoints
                vara(48) = PAmbientVariation
                vara(49) = SubZeroDensity
                vara(50) = NumPAmbientTablePairs
        End Select

        'Define new general header parameters for cavitation and design alert information
        CavitationModelUsed = 0   'Calculate based on modResults when needed
        PipeOutputSupportsPartiallyFull = 0  'Calculate based on modResults when needed
        ' These counts are written as zero here, so a layout computed from them right after this
        ' header gives zero-length design alert and force blocks.
        TotalNumDARecords = 0 'Calculate based on modResults when needed
        NumForceSets = 0 'Calculate based on modResults when needed
        NumParmsPerForceSet = 0 'Calculate based on modResults when needed
        vara(51) = CavitationModelUsed
        vara(52) = PipeOutputSupportsPartiallyFull
        vara(53) = TotalNumDARecords
        If FileVersion >= 9 Then
            vara(54) = NumForceSets
            vara(55) = NumParmsPerForceSet
        End If

        'Layout the Table for PAmbient if PAmbientVariation = 2
        If NumPAmbientTablePairs > 0 Then
            ' Each table pair adds two values, X then Y: for version 9 with 3 pairs the header
            ' holds 61 values, the pairs in slots 56 to 61.
            NumGeneralHeaderLines = NumGeneralHeaderLines + (NumPAmbientTablePairs * 2)
            ReDim Preserve vara(NumGeneralHeaderLines)
            For i = 1 To NumPAmbientTablePairs
                vara(NumGeneralHeaderLines - (NumPAmbientTablePairs * 2) + (i * 2 - 1)) = SystemData.AmbientPressureTable.XValueSolverUnits(i)
                vara(NumGeneralHeaderLines - (NumPAmbientTablePairs * 2) + (i * 2)) = SystemData.AmbientPressureTable.YValueSolverUnits(i, 1)
            Next i
        End If

        'Write out all the header data here
        If Not ASCIIFile Then
            ' FilePut without a record number writes each value at the next position in turn, so
            ' the header occupies the first NumGeneralHeaderLines records.
            For i = 1 To NumGeneralHeaderLines
                FilePut(OutFileNum, vara(i))
            Next i
        Else
            ' Text mode writes one value per line, in the same order as the binary records.
            For i = 1 To NumGeneralHeaderLines
                PrintLine(OutFileNum, vara(i))
            Next i
        End If
    End Sub
#End Region
End Class
