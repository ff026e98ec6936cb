' Computes the record layout of the transient output file and writes its tag block, where every
' stored value is one 4-byte Single record. SetupAndWriteObjectTagsAndIDs writes one tag per
' object, group by group. It also fills the tag, object-index and GSC slot arrays, then sets
' StartingStaticRecord just past the tag block. GetRecord, GetTransWHRecord and GetWHSumRecord
' later turn an object, parameter and time step into a record number from those counts, maps and
' start offsets, so the setup must run before any lookup. GetMaxMinValue reads a range of values
' for one object and parameter and reduces it to one number, and CloseAndDeleteFile closes the
' output and removes its file.
Option Strict Off
Option Explicit On
Imports System.Math

Partial Friend Class CTransientOutput

    ''' <summary>
    ''' Writes the tag block group by group: all pipes, all junctions, pumps, valves, heat
    ''' exchangers, tanks, applied GSC variables and goals, and, when automated sizing is on,
    ''' discrete or dependent pipes. Each tag is written as a Single, binary through FilePut or as a
    ''' text line when ASCIIFile is set, and kept in the group's Tags array with index 0 unused. The
    ''' ObjIndex arrays hold the global object index for each position.
    ''' </summary>
    Private Sub SetupAndWriteObjectTagsAndIDs()

        ' In EXE mode every error in this routine is skipped and execution goes on with the next
        ' statement, so a failed write does not stop the remaining groups.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim l As Integer
        Dim ObjIndex As Integer
        Dim tmpTag As Integer

        REM Write Tags to the Array even if writes to the file are not done
        REM Tags will appear in the order found In the global object arrays
        REM Pipes
        l = 0
        ' The pipe group takes every pipe from 1 to MaxPipeIndex with no filter, and unlike the
        ' later groups its count is not compared afterwards.
        ReDim PipeTags(NumPipesInFile)
        ReDim PipeObjIndex(NumPipesInFile)
        For i = 1 To GlobalMod.MaxPipeIndex
            l = l + 1
            ObjIndex = i
            tmpTag = PipeObj(i).Number
            PipeTags(l) = tmpTag
            PipeObjIndex(l) = ObjIndex
            If Not ASCIIFile Then
                FilePut(OutFileNum, CSng(PipeTags(l)))
            Else
                PrintLine(OutFileNum, CSng(PipeTags(l)))
            End If
        Next i

        REM Junctions (non pumps)
        l = 0
        ReDim JctTags(NumJctsInFile)
        ' The junction loop takes every junction whatever its type, so pumps, valves, heat
        ' exchangers and tanks are listed here and again in their own groups below; no
        ' object-index array is kept for this group.
        For i = 1 To GlobalMod.MaxJctIndex
            l = l + 1
            tmpTag = JctObj(i).Number
            JctTags(l) = tmpTag
            If Not ASCIIFile Then
                FilePut(OutFileNum, CSng(JctTags(l)))
            Else
                PrintLine(OutFileNum, CSng(JctTags(l)))
            End If
        Next i

        REM Pumps
        l = 0
        ReDim PumpTags(NumPumpsInFile)
        ReDim PumpObjIndex(NumPumpsInFile)
        ' Pumps are found by scanning all junctions for the PUMP type, so pump positions follow
        ' junction index order.
        For i = 1 To GlobalMod.MaxJctIndex
            If JctObj(i).JctType = JunctionTypeEnum.PUMP Then
                l = l + 1
                ObjIndex = i
                tmpTag = JctObj(i).Number
                PumpTags(l) = tmpTag
                PumpObjIndex(l) = ObjIndex
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(PumpTags(l)))
                Else
                    PrintLine(OutFileNum, CSng(PumpTags(l)))
                End If
            End If
        Next i
        ' A count that differs from NumPumpsInFile is logged and the routine leaves before the
        ' remaining groups are written and before StartingStaticRecord is set, so the start
        ' offsets keep their earlier values; the same rule follows every later group.
        If l <> NumPumpsInFile Then
            WriteLog()
            Exit Sub
        End If

        REM valves
        REM unused valves.... Their tag is numbered negative
        l = 0
        ReDim ValveTags(NumValvesInFile)
        ReDim ValveObjIndex(NumValvesInFile)
        ' A three-way valve (the dead-end valve of the file layout) matches the Select and the If below, so it takes two slots: first its
        ' own tag with index i, then the negated tag with index -i. NumValvesInFile must count
        ' each three-way valve twice. For example, 3 control valves and 2 three-way valves give 7
        ' entries.
        For i = 1 To GlobalMod.MaxJctIndex
            ' Five junction types count as valves here; any other type gets no valve slot.
            Select Case JctObj(i).JctType
                Case JunctionTypeEnum.VALVE, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.THREE_WAY_VALVE
                    l = l + 1
                    ObjIndex = i
                    tmpTag = JctObj(i).Number
                    ValveTags(l) = tmpTag
                    ValveObjIndex(l) = ObjIndex
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(ValveTags(l)))
                    Else
                        PrintLine(OutFileNum, CSng(ValveTags(l)))
                    End If
            End Select
            'allow a negative Deadend Valve tag if not used
            'use a flag  JctObj(i).Number to identify it as a unused Deadend valve
            If JctObj(i).JctType = JunctionTypeEnum.THREE_WAY_VALVE Then
                l = l + 1
                ' The negative object index marks the second, negated entry of a three-way valve,
                ' while its absolute value still gives the junction index.
                ObjIndex = -i
                tmpTag = -JctObj(i).Number
                ValveTags(l) = tmpTag
                ValveObjIndex(l) = ObjIndex
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(ValveTags(l)))
                Else
                    PrintLine(OutFileNum, CSng(ValveTags(l)))
                End If
            End If
        Next i
        If l <> NumValvesInFile Then
            WriteLog()
            Exit Sub
        End If

        REM Heat Exchangers
        l = 0
        ReDim HexTags(NumHexsInFile)
        ReDim HexObjIndex(NumHexsInFile)
        For i = 1 To GlobalMod.MaxJctIndex
            ' The Hex group takes the heat exchanger junctions.
            If JctObj(i).JctType = JunctionTypeEnum.HEAT_EXCH Then
                l = l + 1
                ObjIndex = i
                tmpTag = JctObj(i).Number
                HexTags(l) = tmpTag
                HexObjIndex(l) = ObjIndex
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(HexTags(l)))
                Else
                    PrintLine(OutFileNum, CSng(HexTags(l)))
                End If
            End If
        Next i
        If l <> NumHexsInFile Then
            WriteLog()
            Exit Sub
        End If

        REM Tanks
        l = 0
        ReDim TankTags(NumTanksInFile)
        ReDim TankObjIndex(NumTanksInFile)
        For i = 1 To GlobalMod.MaxJctIndex
            If JctObj(i).JctType = JunctionTypeEnum.TANK Then
                l = l + 1
                ObjIndex = i
                tmpTag = JctObj(i).Number
                TankTags(l) = tmpTag
                TankObjIndex(l) = ObjIndex
                If Not ASCIIFile Then
                    FilePut(OutFileNum, CSng(TankTags(l)))
                Else
                    PrintLine(OutFileNum, CSng(TankTags(l)))
                End If
            End If
        Next i
        If l <> NumTanksInFile Then
            WriteLog()
            Exit Sub
        End If

        REM GSC Variables
        l = 0
        Erase GSCVariableTags
        ' GSCVariableParamRecOrder is reset to a single zero entry, so when GSC access is not in
        ' use no variable has a slot and NumGSCVariables must be zero to pass the count check.
        ReDim GSCVariableTags(NumGSCVariables)
        ReDim GSCVariableParamRecOrder(0)
        If FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
            ReDim GSCVariableParamRecOrder(GSCManager.NumVariables)
            For i = 1 To GSCManager.NumVariables
                If GSCManager.VariableObj(i).Apply Then
                    l = l + 1
                    GSCVariableTags(l) = GSCManager.VariableObj(i).VariableID
                    ' Maps the manager's variable index to its slot among applied variables;
                    ' GetRecord reads this map by ObjectIndex, and variables that are not applied
                    ' keep 0. For example, with variables 1 and 3 applied and 2 not, the map holds
                    ' 1, 0, 2.
                    GSCVariableParamRecOrder(i) = l
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(GSCVariableTags(l)))
                    Else
                        PrintLine(OutFileNum, CSng(GSCVariableTags(l)))
                    End If
                End If
            Next i
        End If
        If l <> NumGSCVariables Then
            WriteLog()
            Exit Sub
        End If

        REM GSC Goals
        l = 0
        Erase GSCGoalTags
        ReDim GSCGoalTags(NumGSCGoals)
        ReDim GSCGoalParamRecOrder(0)
        If FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
            ReDim GSCGoalParamRecOrder(GSCManager.NumGoals)
            For i = 1 To GSCManager.NumGoals
                If GSCManager.GoalObj(i).Apply Then
                    l = l + 1
                    GSCGoalTags(l) = GSCManager.GoalObj(i).GoalID
                    ' Goals are mapped the same way as variables: manager goal index to slot among
                    ' applied goals, 0 when not applied.
                    GSCGoalParamRecOrder(i) = l
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(GSCGoalTags(l)))
                    Else
                        PrintLine(OutFileNum, CSng(GSCGoalTags(l)))
                    End If
                End If
            Next i
        End If
        If l <> NumGSCGoals Then
            WriteLog()
            Exit Sub
        End If

        'only write if autosize items are turned on 
        If GlobalMod.IsAutomatedSizingUsedAny() Then
            l = 0
            ReDim OptPipeTags(NumOptPipesInFile)
            ReDim OptPipeObjIndex(NumOptPipesInFile)
            For i = 1 To GlobalMod.MaxPipeIndex
                'use is pipe discrete or dependent
                If PipeObj(i).IsPipeDiscreteOrDependent Then
                    l += 1
                    tmpTag = PipeObj(i).Number
                    OptPipeTags(l) = tmpTag
                    OptPipeObjIndex(l) = i
                    If Not ASCIIFile Then
                        FilePut(OutFileNum, CSng(OptPipeTags(l)))
                    Else
                        PrintLine(OutFileNum, CSng(OptPipeTags(l)))
                    End If
                End If
            Next i
            If l <> NumOptPipesInFile Then
                WriteLog()
                Exit Sub
            End If

        End If

        ' The static block begins right after the tag block, one record per tag, and the sum
        ' includes the optimized pump, control valve and general junction counts as well. For
        ' example, starting at record 100 with 10 pipes, 8 junctions, 2 pumps, 3 valves and every
        ' other count zero, static data starts at record 123.
        StartingStaticRecord = StartingSumTagRecord + NumPipesInFile + NumJctsInFile + NumPumpsInFile + NumValvesInFile + NumHexsInFile + NumTanksInFile + NumGSCVariables + NumGSCGoals + _
        NumOptPipesInFile + NumOptPumpsInFile + NumOptCVsInFile + NumOptGenJctsInFile
        ' The transient water hammer description block starts at the same record as the static
        ' block.
        StartingTransWHDescRecord = StartingStaticRecord
    End Sub

    Public Sub New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Initialize_Renamed()
        FileInfoExists = False
        FileIsOpen = False
        ' Each record is 4 bytes, the size of the Single values written with FilePut.
        RecordLength = 4 ' Modified from 2 to 4 for C++ compatability
        ASCIIFile = False
        If EXE_Mode Then
            'Reset to normal from debug
            ASCIIFile = False
        End If
    End Sub

    ''' <summary>
    ''' Returns the first water hammer summary record of a pipe: the summary region start plus the
    ''' pipe's offset from PipeWHSumStartRec. The result comes from Pipe alone; with Pipe 0 or less
    ''' it is 0.
    ''' </summary>
    Private Function GetWHSumRecord(Optional ByRef Pipe As Integer = 0, Optional ByRef nSec As Long = 0, Optional ByRef jct As Integer = 0) As Long
        'Purpose:  returns the record index for the current start time step and for each variable in the (nSec) section
        'File format is first write all variables for section 1
        '	   Then write all variables for section 2
        '	   Finally write all variables for End sum
        'Pipe, Notes:	    Pipe - Section Tag (input by calling program)
        '					nSec - 1 to NumSections
        '					Param - 1 to IS_MAXVAL - 2

        Dim y As Long

        If Pipe > 0 Then
            y = StartingWHSummaryRecord
            y = y + PipeWHSumStartRec(Pipe) ' potential problem
        End If

        GetWHSumRecord = y

    End Function

    ''' <summary>
    ''' Water hammer transient records are laid out one time step after another, each step holding
    ''' NumPointsPerTransWHStep / Frequency records, with every pipe and junction starting at its
    ''' own offset inside the step. Pipe takes precedence over jct, and with neither positive the
    ''' result is 0.
    ''' </summary>
    Private Function GetTransWHRecord(Optional ByRef Pipe As Integer = 0, Optional ByRef nSec As Long = 0, Optional ByRef jct As Integer = 0, Optional ByRef localTimeStep As Long = 0, Optional ByRef SectionIndex As Long = -1, Optional ByRef LiqFullRecord As Boolean = False) As Long
        'Purpose:  returns the record index for the current start time step and for each variable in the (nSec) section
        'File format is first write all variables for section 1
        '	   Then write all variables for section 2
        '	   Finally write all variables for End sum
        'Pipe, Notes:	    Pipe - Section Tag (input by calling program)
        '					nSec - 1 to NumSections
        '					Param - 1 to IS_MAXVAL - 2

        Dim y As Long

        If Pipe > 0 Then ' Potential Problem
            y = StartingTransWHRecord
            ' The division is floating point, and with Option Strict Off the sum is rounded back
            ' into the Long y. For example, 120 points per step, Frequency 2 and localTimeStep 3
            ' add 180 records.
            y = y + NumPointsPerTransWHStep / Frequency * localTimeStep ' Modified to support time steps based on 1/60th of an hour
            y = y + PipeStartRec(Pipe)
            ' With LiqFullRecord set, the pipe's starting record is returned unchanged.
            If LiqFullRecord Then
            Else
                ' When partially full output is supported, the pipe's first record is skipped and
                ' its sections start one record later.
                If PipeOutputSupportsPartiallyFull Then y = y + 1
                ' A SectionIndex of 0 or more is used as given; the default of -1 makes the
                ' section offset come from GetPipeSectionIndex with nSec.
                If SectionIndex >= 0 Then
                    y = y + SectionIndex
                Else
                    y = y + GetPipeSectionIndex(Pipe, nSec)
                End If

            End If
        ElseIf jct > 0 Then
            ' Junctions have no section offset: the result is the step base plus JctStartRec.
            y = StartingTransWHRecord
            y = y + NumPointsPerTransWHStep / Frequency * localTimeStep ' Modified to support time steps based on 1/60th of an hour
            y = y + JctStartRec(jct)
        End If

        GetTransWHRecord = y

    End Function

    ''' <summary>
    ''' Within one time step the blocks follow in a fixed order: pipes, junctions, pumps, valves,
    ''' heat exchangers, tanks, GSC variables, GSC goals, optimized pipes, pumps, control valves and
    ''' general junctions, slurry, pipe fluid data and junction fluid data. Each case adds the sizes
    ''' of the earlier blocks, then (slot - 1) times the block's object count plus ObjectIndex, so
    ''' records are parameter-major: all objects for one stored parameter, then the next. Cost
    ''' report records use a separate region without time steps.
    ''' </summary>
    Private Function GetRecord(ByRef ObjectType As GlobalMod.TransObjTypeEnum, ByRef ObjectIndex As Integer, ByRef ParamIndex As Integer, Optional ByRef localTimeStep As Integer = 0, Optional ByRef ObjectFluidID As Integer = 0) As Long
        'Purpose:  returns the record index for the current start time step and for each variable in the (nSec) section
        'File format is first write all variables for section 1
        '	   Then write all variables for section 2
        '	   Finally write all variables for End sum
        'ObjectIndex, Notes:	    ObjectIndex - tag number (input by calling program)
        '					ParamIndex - 1 to NumParamsPerPipe (input by calling program)
        '					nSec - 1 to NumSections

        Dim a As Integer
        Dim y As Long
        Dim obj As Integer
        Dim idx1, i As Integer
        Dim OTIdx As Integer

        ' Starting one below StartingTransRecord makes ObjectIndex 1 land on a block's first
        ' record.
        y = StartingTransRecord - 1 ' This is the index of the header information
        ' Added code to handle calculation step based on 1/60th of an hour
        ' This value is used by an underlying legacy calculation..
        If OrigFileAppNum = appNumbers.appNumberImpulse Then
            y = y + NumPointsPerCalculationStep
        Else
            y = y + NumPointsPerCalculationStep * localTimeStep / Frequency
        End If

        'now add for all the records in front of this item (being safe and wrting out all the records even if no paramrecOrder)

        Select Case ObjectType
            Case GlobalMod.TransObjTypeEnum.TransObjTypePipe
                If ParamIndex > 0 Then
                    ' A RecOrder array gives a parameter's 1-based slot among the stored
                    ' parameters, 0 if it is not stored. For example, slot 3 with 10 pipes and
                    ' pipe 4 adds 2 * 10 + 4 = 24. In every case a ParamIndex of 0 or less yields
                    ' the block's first record, and a parameter without a slot leaves y at the
                    ' record before the block.
                    idx1 = PipeParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumPipesInFile + ObjectIndex
                    Else
                        ' A pipe parameter without a transient slot may have a static slot; static
                        ' records form one block from StartingStaticRecord and do not depend on
                        ' the time step.
                        idx1 = PipeParamRecOrderStatic(ParamIndex)
                        If idx1 > 0 Then
                            y = StartingStaticRecord - 1 + (idx1 - 1) * NumPipesInFile + ObjectIndex
                        End If
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeJct
                y = y + NumPipesInFile * NumParamsPerPipe
                If ParamIndex > 0 Then
                    idx1 = JctParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumJctsInFile + ObjectIndex
                    Else
                        idx1 = JctParamRecOrderStatic(ParamIndex)
                        If idx1 > 0 Then
                            ' Junction static records follow the static pipe block, which holds
                            ' NumParamsPerPipeStatic records per pipe.
                            y = StartingStaticRecord - 1 + NumPipesInFile * NumParamsPerPipeStatic
                            y = y + (idx1 - 1) * NumJctsInFile + ObjectIndex
                        End If
                    End If

                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypePump
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct
                If ParamIndex > 0 Then
                    idx1 = PumpParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumPumpsInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeValve
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump
                If ParamIndex > 0 Then
                    idx1 = ValveParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumValvesInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeHex
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve
                If ParamIndex > 0 Then
                    idx1 = HexParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumHexsInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeTank
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex
                If ParamIndex > 0 Then
                    idx1 = TankParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumTanksInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeVariable
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank
                If ParamIndex > 0 Then
                    ' GSC variables and goals have one record each, so the slot comes from the
                    ' object's own index through the map built in SetupAndWriteObjectTagsAndIDs,
                    ' and ParamIndex only has to be positive.
                    idx1 = GSCVariableParamRecOrder(ObjectIndex)
                    If idx1 > 0 Then
                        y = y + idx1
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeGoal
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables
                If ParamIndex > 0 Then
                    idx1 = GSCGoalParamRecOrder(ObjectIndex)
                    If idx1 > 0 Then
                        y = y + idx1
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptPipe
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + _
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals
                If ParamIndex > 0 Then
                    idx1 = OptPipeParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumOptPipesInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If


            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptPump
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + _
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe
                If ParamIndex > 0 Then
                    idx1 = OptPumpParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumOptPumpsInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If


            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptCV
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + _
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + NumOptPumpsInFile * NumParamsPerOptPump
                If ParamIndex > 0 Then
                    idx1 = OptCVParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumOptCVsInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptGenJct
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + _
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + _
                NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV
                If ParamIndex > 0 Then
                    idx1 = OptGenJctParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumOptGenJctsInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeSlurry
                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + _
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + _
                NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV + NumOptGenJctsInFile * NumParamsPerOptGenJct
                If ParamIndex > 0 Then
                    idx1 = SlurryParamRecOrder(ParamIndex)
                    If idx1 > 0 Then
                        ' Slurry records are kept per pipe, so each slurry slot spans
                        ' NumPipesInFile records.
                        y = y + (idx1 - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeFluidPipeInfo

                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + _
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + _
                NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV + NumOptGenJctsInFile * NumParamsPerOptGenJct + NumPipesInFile * NumParamsPerSlurry

                If ParamIndex > 0 Then

                    a = 0
                    ' The parameter's position is found by searching FluidPipeParamID for
                    ' ParamIndex, and the fluid's position comes from its tag through
                    ' GetObjIndexFromTag; both must be found or y stays at the block base.
                    For idx1 = 1 To NumFluidPramsPerPipe
                        If FluidPipeParamID(idx1) = ParamIndex Then
                            a = idx1
                            Exit For
                        End If
                    Next

                    obj = GetObjIndexFromTag(GlobalMod.TransObjTypeEnum.TransObjTypeChempakIR, ObjectFluidID, 0)

                    If a > 0 And obj > 0 Then
                        ' The layout is parameter, then fluid, then pipe. For example, parameter
                        ' position 2, fluid 3, 4 fluids and 10 pipes, pipe 5: 1 * 40 + 2 * 10 + 5
                        ' = 65 records past the base.
                        y = y + (a - 1) * NumPureFluidsInFile * NumPipesInFile + (obj - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeFluidJctInfo

                y = y + NumPipesInFile * NumParamsPerPipe + NumJctsInFile * NumParamsPerJct + NumPumpsInFile * NumParamsPerPump + NumValvesInFile * NumParamsPerValve + _
                NumHexsInFile * NumParamsPerHex + NumTanksInFile * NumParamsPerTank + NumGSCVariables + NumGSCGoals + NumOptPipesInFile * NumParamsPerOptPipe + _
                NumOptPumpsInFile * NumParamsPerOptPump + NumOptCVsInFile * NumParamsPerOptCV + NumOptGenJctsInFile * NumParamsPerOptGenJct + NumPipesInFile * NumParamsPerSlurry + _
                NumPipesInFile * NumPureFluidsInFile * NumFluidPramsPerPipe

                If ParamIndex > 0 Then

                    a = 0
                    For idx1 = 1 To NumFluidPramsPerJct
                        If FluidJctParamID(idx1) = ParamIndex Then
                            a = idx1
                            Exit For
                        End If
                    Next

                    obj = GetObjIndexFromTag(GlobalMod.TransObjTypeEnum.TransObjTypeChempakIR, ObjectFluidID, 0)

                    If a > 0 And obj > 0 Then
                        ' Junction fluid data uses the same parameter, fluid, object order with
                        ' NumJctsInFile as the object count.
                        y = y + (a - 1) * NumPureFluidsInFile * NumJctsInFile + (obj - 1) * NumJctsInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If


                'Additions for cost reports

            Case GlobalMod.TransObjTypeEnum.TransObjTypePipeCostReport
                ' Cost report records count from StartingCostReportRecord and get no time-step
                ' offset.
                y = StartingCostReportRecord - 1 ' This is the index of the header information
                If ParamIndex > 0 Then
                    idx1 = PipeParamRecOrderCostReport(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeJctCostReport
                y = StartingCostReportRecord - 1 ' This is the index of the header information
                y = y + NumPipesInFile * NumParamsPerPipeCostReport
                If ParamIndex > 0 Then
                    idx1 = JctParamRecOrderCostReport(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumJctsInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeAddLossCostReport
                y = StartingCostReportRecord - 1 ' This is the index of the header information
                ' Additional loss records follow the pipe and junction cost blocks and use the
                ' pipe cost slot order and the pipe count.
                y = y + NumPipesInFile * NumParamsPerPipeCostReport
                y = y + NumJctsInFile * NumParamsPerJctCostReport
                If ParamIndex > 0 Then
                    idx1 = PipeParamRecOrderCostReport(ParamIndex)
                    If idx1 > 0 Then
                        y = y + (idx1 - 1) * NumPipesInFile + ObjectIndex
                    End If
                Else
                    y = y + 1
                End If

        End Select

        GetRecord = y

    End Function

    ''' <summary>
    ''' Collects one object's parameter values over all time steps or a chosen range, reduces them
    ''' with MaxMinSet as MaxMin selects, and returns the result, converted through UNITS when
    ''' ReturnInBaseUnits is False.
    ''' </summary>
    Public Function GetMaxMinValue(ByRef ObjectType As GlobalMod.TransObjTypeEnum, ByRef ObjectIndex As Integer, ByRef ParamType As Integer, ByRef MaxMin As GlobalMod.MaxMinEnum, Optional ByRef AllTime As Boolean = True, Optional ByRef timeStart As Single = 0, Optional ByRef timeEnd As Single = -1, Optional ByRef timeStepStart As Integer = -1, Optional ByRef timeStepEnd As Integer = -1, Optional ByRef UnitsName As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = True) As Single
        'Purpose:   Gets a user defined range of values and calculates the max/min, sum, avg...

        Dim NumWriteValues As Long
        Dim WriteValues() As Single
        Dim RetVal As Single = 0
        Dim ReturnVal As Single = 0

        If AllTime Then
            ' Steps run from 0 to NumTimeSteps, hence the extra value.
            NumWriteValues = NumTimeSteps + 1
        Else
            ' An explicit step range, with both steps 0 or more, wins over times; otherwise the
            ' count comes from the steps nearest timeEnd and timeStart. For example, steps 5 to 12
            ' give 8 values.
            If timeStepStart >= 0 And timeStepEnd >= 0 Then
                NumWriteValues = timeStepEnd - timeStepStart + 1
            Else
                NumWriteValues = OUTPUT.GetNearestTimeStep(timeEnd) - OUTPUT.GetNearestTimeStep(timeStart) + 1
            End If
        End If

        GetMaxMinValue = 0
        ' An empty or reversed range returns 0 without reading any record.
        If NumWriteValues <= 0 Then Exit Function

        REM fill the array of variables based on the parameters passed in
        ReDim WriteValues(NumWriteValues)

        ' These arguments are ByRef, so with AllTime the caller's own variables are overwritten
        ' with the full range: steps 0 to NumTimeSteps, times 0 and -1.
        If AllTime Then
            timeStepStart = 0
            timeStepEnd = NumTimeSteps
            timeStart = 0
            timeEnd = -1
        End If

        GetRangeValues(ObjectType, ObjectIndex, ParamType, NumWriteValues, WriteValues, timeStart, timeEnd, timeStepStart, timeStepEnd, UnitsName, ReturnInBaseUnits)

        RetVal = MaxMinSet(NumWriteValues, WriteValues, MaxMin)

        If ReturnInBaseUnits Then
            ReturnVal = RetVal
        Else
            ReturnVal = UNITS.ConvertValue(ObjectType, RetVal, UnitsName)
        End If

        Erase WriteValues

        GetMaxMinValue = ReturnVal

    End Function

    ''' <summary>
    ''' Closes the output file, deletes the active scenario's transient file and clears the stored
    ''' file information.
    ''' </summary>
    Public Sub CloseAndDeleteFile()

        'Purpose:  closes the  output file opened by the function OpenFile

        If EXE_Mode Then On Error Resume Next

        ' A handle of 0 means no file is open; the handle and the open flag are reset either way.
        If OutFileNum > 0 Then
            FileClose(OutFileNum)
        End If
        OutFileNum = 0
        FileIsOpen = False

        ' The file is closed before Kill because Kill raises an error on an open file; the
        ' scenario's file name is then cleared so it no longer refers to the deleted file.
        With ScenarioMgr.ActiveScenario
            If FileExists(.TransientOutputFileNameFullPath) Then
                Kill(.TransientOutputFileNameFullPath)
            End If
            .TransientOutputFileName = ""
        End With

        ClearFileInfoData()


    End Sub
End Class
