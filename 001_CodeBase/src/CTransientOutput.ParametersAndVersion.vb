' Reads from and writes to an open transient output file, which is either record-based binary or
' line-based ASCII as ASCIIFile says. Every file access goes through OutFileNum. The header's
' first three records carry the file version, application number and application version, and the
' enum at the end numbers the general header records from 1. The class decides whether a parameter
' is stored by looking it up in per-type record-order tables. It also maps pipe sections to record
' offsets for mass-flow integration, computes ambient pressure at an elevation, and rewrites tank
' results or design-alert records in place. Shared state such as FileIsOpen, DeltaTime, Frequency
' and StartTime links these members, so most of them need the file already open.
Imports AFT
Imports AFT.CMN.CMN_NUMBERS
Imports AFT.PIPE_SIZING_MOD
Imports AFT.PumpMod
Imports AFT.COMMON_MODULE
Imports AFT.GlobalMod

Partial Friend Class CTransientOutput

    ''' <summary>
    ''' Finds where a parameter reaches its maximum or minimum and returns the time of that extreme,
    ''' not its value. The time is StartTime + i * DeltaTime, where i is the value's position in
    ''' what GetRangeValues returns. For example, with StartTime 0, DeltaTime 0.01 and the maximum
    ''' at i = 5, the result is 0.05. The comparisons are strict, so on a tie the earliest time
    ''' wins. If no value beats the starting sentinel, the result stays 0.
    ''' </summary>
    Public Function GetMaxMinValueTime(ByRef ObjectType As GlobalMod.TransObjTypeEnum, ByRef ObjectIndex As Integer, ByRef ParamType As Integer, ByRef MaxMin As GlobalMod.MaxMinEnum, Optional ByRef AllTime As Boolean = True, Optional ByRef timeStart As Single = 0.0F, Optional ByRef timeEnd As Single = -1.0F, Optional ByRef timeStepStart As Integer = -1, Optional ByRef timeStepEnd As Integer = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = True) As Single
        Dim MaxMinValue, MaxMinTime As Single
        Dim i, NumValues As Long
        ' NumValues is still 0 here, so this array starts with one element. GetRangeValues is
        ' given NumValues and Values to supply the real count and data.
        Dim Values(NumValues) As Single

        ' The arguments are ByRef, so choosing AllTime also overwrites the caller's own range
        ' variables with the full run: steps 0 to NumTimeSteps, with timeEnd set to -1.
        If AllTime Then
            timeStepStart = 0
            timeStepEnd = NumTimeSteps
            timeStart = 0.0F
            timeEnd = -1.0F
        End If

        GetRangeValues(ObjectType, ObjectIndex, ParamType, NumValues, Values, timeStart, timeEnd, timeStepStart, timeStepEnd, Units, ReturnInBaseUnits)

        MaxMinTime = 0.0F
        If MaxMin = GlobalMod.MaxMinEnum.MaxFlag Then
            ' The sentinels of ±1e30 let the first real value replace them in the loop below.
            MaxMinValue = -1.0E+30F
        Else
            MaxMinValue = 1.0E+30F
        End If

        ' The loop runs from 0 to NumValues inclusive, so NumValues is treated as the last index.
        For i = 0 To NumValues
            Select Case MaxMin
                Case GlobalMod.MaxMinEnum.MaxFlag
                    If Values(i) > MaxMinValue Then
                        MaxMinValue = Values(i)
                        MaxMinTime = StartTime + i * DeltaTime
                    End If
                Case GlobalMod.MaxMinEnum.MinFlag
                    If Values(i) < MaxMinValue Then
                        MaxMinValue = Values(i)
                        MaxMinTime = StartTime + i * DeltaTime
                    End If
            End Select
        Next

        ' Only the time is converted, using UNITS.ConvertValue from Units to "None". With base
        ' units, the raw seconds value is returned.
        If ReturnInBaseUnits Then
            GetMaxMinValueTime = MaxMinTime
        Else
            GetMaxMinValueTime = Global.CodeBase.UNITS.ConvertValue(ObjectType, MaxMinTime, Units, "None")
        End If
    End Function

    ''' <summary>
    ''' Reads the file version, and from version 7 on the application number and version, out of the
    ''' first three header records. FileVersion is cleared first, and the error handler swallows
    ''' failures, so a read error leaves whatever had been parsed by then.
    ''' </summary>
    Private Sub GetVersion()
        Dim Buffer As Single
        On Error GoTo ErrHandler
        FileVersion = 0
        Dim sLine As String

        If Not ASCIIFile Then
            ' In binary mode, each header value is stored as a Single in its own record. It goes
            ' through CStr and CInteger to become an integer.
            FileGet(OutFileNum, Buffer, 1)
            FileVersion = CommonNumbers.CInteger(CStr(Buffer), False)
            If FileVersion >= 7 Then
                FileGet(OutFileNum, Buffer, 2)
                OrigFileAppNum = CommonNumbers.CInteger(CStr(Buffer), False)
                FileGet(OutFileNum, Buffer, 3)
                OrigFileAppVer = CommonNumbers.CInteger(CStr(Buffer), False)
            End If
        Else
            ' In ASCII mode, each header value sits on its own line, read from the start of the
            ' file.
            Seek(OutFileNum, 1)
            sLine = LineInput(OutFileNum)
            FileVersion = CommonNumbers.CInteger(sLine, False)
            If FileVersion >= 7 Then
                sLine = LineInput(OutFileNum)
                OrigFileAppNum = CommonNumbers.CInteger(sLine, False)
                sLine = LineInput(OutFileNum)
                OrigFileAppVer = CommonNumbers.CInteger(sLine, False)
                ' Back to the end of line 1: the header read goes on from record 2.
                Seek(OutFileNum, 1)
                sLine = LineInput(OutFileNum)
            End If
        End If

        Exit Sub
ErrHandler:
    End Sub

    ''' <summary>
    ''' Reads header records 2 and 3 without checking the file version or trapping errors. Unlike
    ''' GetVersion, it keeps the version as a Single, so its fractional part survives. The defaults
    ''' (the current application number and version 0) stand only if the reads below do not
    ''' overwrite them.
    ''' </summary>
    Private Sub GetAppNumAndVersionWritten(ByRef AppNumWritten As GlobalMod.appNumbers, ByRef AppVerWritten As Single)
        AppNumWritten = GlobalMod.appNumbers.appNumberCurrent
        AppVerWritten = 0.0F

        Dim Buffer As Single
        Dim sLine As String

        If Not ASCIIFile Then
            FileGet(OutFileNum, Buffer, 2)
            AppNumWritten = CommonNumbers.CInteger(CStr(Buffer), False)
            FileGet(OutFileNum, Buffer, 3)
            AppVerWritten = Buffer
        Else
            ' Rewinds to the first line and skips it, which holds the file version, so that the
            ' next two lines are the application number and version.
            Seek(OutFileNum, 1)
            sLine = LineInput(OutFileNum)
            sLine = LineInput(OutFileNum)
            AppNumWritten = CommonNumbers.CInteger(sLine, False)
            sLine = LineInput(OutFileNum)
            AppVerWritten = CSng(sLine)
        End If
    End Sub

    ''' <summary>True when the open file holds parameter ParamType of the objects of ObjectType.</summary>
    Public Function HoldsParameter(ByVal ObjectType As GlobalMod.TransObjTypeEnum, ByVal ParamType As Integer) As Boolean
        ' AndAlso skips the lookup when no file is open. Passing ObjectIndex 0 makes the GSC
        ' variable, GSC goal and cost-report cases false, because each of them requires
        ' ObjectIndex > 0.
        Return FileIsOpen AndAlso ParameterOK(ObjectType, 0, ParamType, 0)
    End Function

    ''' <summary>
    ''' Decides whether a parameter is present in the file. Each object type has a valid ParamType
    ''' range, and the parameter counts only if its entry in that type's record-order table is
    ''' positive. The GSC types are checked by ObjectIndex instead of ParamType. The fluid-info
    ''' types also require CheckFluidID to resolve to a Chempak object.
    ''' </summary>
    Private Function ParameterOK(ByRef ObjectType As GlobalMod.TransObjTypeEnum, ByRef ObjectIndex As Integer, ByRef ParamType As Integer, ByRef CheckFluidID As Integer) As Boolean
        Dim i As Integer
        Dim bOK As Boolean = False

        Select Case ObjectType
            Case GlobalMod.TransObjTypeEnum.TransObjTypePipe
                ' A pipe parameter counts if it is stored in either the per-time-step order table
                ' or the static one. The same applies to junctions below.
                If ParamType > 0 And ParamType <= 167 Then
                    If PipeParamRecOrder(ParamType) > 0 Then
                        bOK = True
                    ElseIf PipeParamRecOrderStatic(ParamType) > 0 Then
                        bOK = True
                    End If
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeJct
                If ParamType > 0 And ParamType <= 66 Then
                    If JctParamRecOrder(ParamType) > 0 Then
                        bOK = True
                    ElseIf JctParamRecOrderStatic(ParamType) > 0 Then
                        bOK = True
                    End If
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypePump
                ' And and AndAlso share precedence and evaluate left to right. The range test
                ' therefore runs first, and AndAlso stops the array from being indexed outside
                ' 1..46. The same pattern guards the cases that follow.
                If ParamType > 0 And ParamType <= 46 AndAlso PumpParamRecOrder(ParamType) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeValve
                If ParamType > 0 And ParamType <= 24 AndAlso ValveParamRecOrder(ParamType) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeHex
                If ParamType > 0 And ParamType <= 22 AndAlso HexParamRecOrder(ParamType) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeTank
                If ParamType > 0 And ParamType <= 14 AndAlso TankParamRecOrder(ParamType) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeVariable
                ' GSC variables and goals are looked up by their own index, bounded by the
                ' manager's counts, and only while GSC access is in use.
                If GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse AndAlso (ObjectIndex > 0 And ObjectIndex <= GlobalMod.GSCManager.NumVariables) AndAlso GSCVariableParamRecOrder(ObjectIndex) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeGoal
                If GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse AndAlso (ObjectIndex > 0 And ObjectIndex <= GlobalMod.GSCManager.NumGoals) AndAlso GSCGoalParamRecOrder(ObjectIndex) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptPipe
                ' Optimized pipe parameters count only when automated sizing is used at all. The
                ' other optimized types below are never reported as present.
                If GlobalMod.IsAutomatedSizingUsedAny() Then
                    If ParamType > 0 And ParamType <= 16 AndAlso OptPipeParamRecOrder(ParamType) > 0 Then
                        bOK = True
                    End If
                Else
                    bOK = False
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeOptPump, GlobalMod.TransObjTypeEnum.TransObjTypeOptCV, GlobalMod.TransObjTypeEnum.TransObjTypeOptGenJct
                bOK = False

            Case GlobalMod.TransObjTypeEnum.TransObjTypeSlurry
                ' Slurry parameters exist only when SSLFlag is 2.
                If SSLFlag = 2 AndAlso (ParamType > 0 And ParamType <= 52) AndAlso SlurryParamRecOrder(ParamType) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeFluidPipeInfo
                ' Fluid parameters are matched against the IDs listed in the file, up to
                ' NumFluidPramsPerPipe. A match still fails when CheckFluidID does not map to a
                ' Chempak object, since GetObjIndexFromTag then returns 0.
                If NumPureFluidsInFile > 0 Then
                    For i = 1 To NumFluidPramsPerPipe
                        If FluidPipeParamID(i) = ParamType Then
                            bOK = True
                            Exit For
                        End If
                    Next
                    If bOK Then
                        If GetObjIndexFromTag(GlobalMod.TransObjTypeEnum.TransObjTypeChempakIR, CheckFluidID, 0) = 0 Then
                            bOK = False
                        End If
                    End If
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeFluidJctInfo
                If NumPureFluidsInFile > 0 Then
                    For i = 1 To NumFluidPramsPerJct
                        If FluidJctParamID(i) = ParamType Then
                            bOK = True
                            Exit For
                        End If
                    Next
                    If bOK Then
                        If GetObjIndexFromTag(GlobalMod.TransObjTypeEnum.TransObjTypeChempakIR, CheckFluidID, 0) = 0 Then
                            bOK = False
                        End If
                    End If
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypePipeCostReport, GlobalMod.TransObjTypeEnum.TransObjTypeAddLossCostReport
                ' Cost reports need cost level 2 or higher. This test bounds ParamType only from
                ' above.
                If Optimization.CostSettings.CostLevel >= 2 AndAlso (ObjectIndex > 0 And ParamType <= 14) AndAlso PipeParamRecOrderCostReport(ParamType) > 0 Then
                    bOK = True
                End If

            Case GlobalMod.TransObjTypeEnum.TransObjTypeJctCostReport
                If Optimization.CostSettings.CostLevel >= 2 AndAlso (ObjectIndex > 0 And ParamType <= 14) AndAlso JctParamRecOrderCostReport(ParamType) > 0 Then
                    bOK = True
                End If
        End Select

        Return bOK
    End Function

    ''' <summary>
    ''' Overwrites the stored tank summary values for one time step and then restores the file
    ''' position. This lets it be called between other sequential writes.
    ''' </summary>
    Public Sub UpdateTankOutput(ByRef CurrentTimeStep As Integer)
        If GlobalMod.EXE_Mode Then
            ' Under EXE_Mode, errors are skipped statement by statement rather than raised.
            On Error Resume Next
        End If

        If Not FileIsOpen Then Exit Sub
        ' Nothing is written unless XTS is enabled, the analysis is not steady, a difference
        ' method is set and at least one tank component type exists.
        If Not GlobalMod.XTSEnabled Or GlobalMod.FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then Exit Sub
        If COMPDATA.TransientControl.DifferenceMethod = 0 Then Exit Sub
        If COMPDATA.NumberOfComponentTypes(2) = 0 Then Exit Sub

        Dim i As Integer
        Dim SavedPosition As Integer = CInt(Seek(OutFileNum))

        If NumTanksInFile > 0 Then
            Dim iParam As Integer
            Dim RecNum As Long
            Dim TankValues(NumTanksInFile) As Double

            ' The tank block for this time step starts at the record of tank 1. The values that
            ' follow are written one after another from there.
            RecNum = GetRecord(GlobalMod.TransObjTypeEnum.TransObjTypeTank, 1, -1, CurrentTimeStep, 0)
            Seek(OutFileNum, RecNum)

            ' Parameters are written in ascending order 1 to 14, each followed by its values for
            ' tanks 1 to NumTanksInFile. Parameters not stored in the file are skipped. For
            ' example, with 3 tanks and only parameters 2 and 5 stored, 6 values are written.
            For iParam = 1 To 14
                With COMPDATA.TankSumOutputParams(iParam)
                    If TankParamRecOrder(iParam) > 0 Then
                        ' The display units come from the display-order entry at the parameter's
                        ' record order minus one, so the units follow the stored order.
                        SolveMod.GetTankSumOutputVars(CommonNumbers.CInteger(CStr(NumTanksInFile), False), TankObjIndex, TankValues, iParam, COMPDATA.OutputData.DisplayOrderTankSum(TankParamRecOrder(iParam) - 1).OutputDisplayUnits, 0, False, -1, False)
                        For i = 1 To NumTanksInFile
                            If Not ASCIIFile Then
                                FilePut(OutFileNum, CSng(TankValues(i)))
                            Else
                                PrintLine(OutFileNum, CSng(TankValues(i)))
                            End If
                        Next
                    End If
                End With
            Next
        End If

        Seek(OutFileNum, SavedPosition)
    End Sub

    ''' <summary>
    ''' Returns ambient pressure at an elevation according to PAmbientVariation. With 0 the value is
    ''' constant. With 1, a hydrostatic term is added below zero elevation. With 2, the value is
    ''' interpolated from a table in solver units. Any other setting returns 0.
    ''' </summary>
    Public Function GetPAmbientTransValue(ByRef LocalElevation As Single) As Single
        Dim PAmbLocal As Single

        Select Case PAmbientVariation
            Case 0
                Return PAmbient
            Case 1
                If LocalElevation >= 0.0F Then
                    PAmbLocal = PAmbient
                Else
                    ' The two constants multiply to about 0.0069444. For example, an elevation of
                    ' -10 with SubZeroDensity 62.4 adds 10 * 62.4 * 0.0069444, which is about
                    ' 4.333, to PAmbient.
                    PAmbLocal = -LocalElevation * SubZeroDensity * 32.17404 * 0.0002158399718807119
                    PAmbLocal = PAmbLocal + PAmbient
                End If
            Case 2
                PAmbLocal = PAmbientTable.GetInterpolatedValueSolverUnits(LocalElevation, 1, True, 0, False, False, True)
        End Select

        Return PAmbLocal
    End Function

    ''' <summary>
    ''' Converts a pipe section number into a record offset inside the pipe's block, based on how
    ''' that pipe's output is stored.
    ''' </summary>
    Private Function GetPipeSectionIndex(ByRef Pipe As Integer, ByRef nSec As Long) As Long
        Dim i As Integer
        Dim SecFactor As Long, SecIndex As Long

        ' Type 0 stores every section. Type 1 stores two slots, with section 0 in the first slot
        ' and all others in the second. Types 2 and 3 store a single slot. Type 4 gives -1. Type 5
        ' looks the section up among up to five listed numbers, and an unlisted section falls back
        ' to slot 0.
        Select Case PipeTransWHOutType(Pipe)
            Case 0
                SecIndex = nSec
            Case 4
                SecIndex = -1
            Case 1
                If nSec = 0 Then
                    SecIndex = 0
                Else
                    SecIndex = 1
                End If
            Case 2, 3
                SecIndex = 0
            Case 5
                For i = 1 To 5
                    If PipeSecNums(Pipe, i) = nSec Then
                        SecIndex = i - 1
                        Exit For
                    End If
                Next
        End Select

        ' Each stored section holds the records ReadTransWHDesc counts: 2, or 4 with
        ' cavitation, and 3 more with SSLFlag 2.
        If CavitationModelUsed = 0 Then SecFactor = 2 Else SecFactor = 4
        If SSLFlag = 2 Then SecFactor = SecFactor + 3
        ' For example, type 5 with nSec as the third listed section gives slot 2. With cavitation
        ' on and SSLFlag 2 the factor is 7, so the offset is 14.
        SecIndex = SecIndex * SecFactor
        Return SecIndex
    End Function

    Private Function GetIntegratedXStreamVolFlow(ByRef Pipe As Integer, ByRef nSec As Long, Optional ByRef EndTime As Single = -1.0F, Optional ByRef EndTimeStep As Long = -1) As Single
        GetIntegratedXStreamVolFlow = 0
    End Function

    ''' <summary>
    ''' Integrates mass flow over time with the trapezoidal rule on stored steps 0, Frequency,
    ''' 2*Frequency and so on, up to LastTimeStep. The value is read 3 records past the section's
    ''' record. For example, with Frequency 1, DeltaTime 0.1 and flows 4, 6 and 8 at steps 0 to 2,
    ''' the result is (2 + 6 + 4) * 0.1 = 1.2.
    ''' </summary>
    Private Function GetIntegratedMassFlowUp(ByRef Pipe As Integer, ByRef nSec As Long, Optional ByRef EndTime As Single = -1.0F, Optional ByRef EndTimeStep As Long = -1) As Single
        Dim TimeStep, RecNum As Long
        Dim MassFlow As Single
        Dim LastTimeStep As Long = EndTimeStep
        Dim FlowSum As Single

        ' An EndTimeStep of 0 or more is used as given. A negative one falls back to the step
        ' nearest EndTime.
        If LastTimeStep < 0 Then
            LastTimeStep = OUTPUT.GetNearestTimeStep(EndTime, False)
        End If
        ' With no interval to integrate, the function exits and returns its default of 0.
        If LastTimeStep <= 0 Then Exit Function

        FlowSum = 0.0F
        For TimeStep = 0 To LastTimeStep Step Frequency
            RecNum = GetTransWHRecord(Pipe, nSec, 0, TimeStep, -1, False)
            FileGet(OutFileNum, MassFlow, RecNum + 3)
            ' Only a step exactly equal to 0 or LastTimeStep gets half weight as a trapezoid end.
            ' A loop that stops short of LastTimeStep weights its final sample in full.
            If TimeStep = 0 Or TimeStep = LastTimeStep Then
                FlowSum += MassFlow / 2
            Else
                FlowSum += MassFlow
            End If
        Next

        ' The spacing between stored samples is DeltaTime * Frequency.
        GetIntegratedMassFlowUp = FlowSum * DeltaTime * Frequency
    End Function

    ''' <summary>
    ''' Without cavitation, this returns the same integral as GetIntegratedMassFlowUp. With
    ''' cavitation, the same trapezoidal sum reads the value 2 records past the section's record
    ''' instead of 3.
    ''' </summary>
    Private Function GetIntegratedMassFlowDown(ByRef Pipe As Integer, ByRef nSec As Long, Optional ByRef EndTime As Single = -1.0F, Optional ByRef EndTimeStep As Long = -1) As Single
        Dim MassFlow As Single

        If CavitationModelUsed = 0 Then
            GetIntegratedMassFlowDown = GetIntegratedMassFlowUp(Pipe, nSec, EndTime, EndTimeStep)
        Else
            Dim TimeStep, RecNum As Long
            Dim LastTimeStep As Long = EndTimeStep
            Dim FlowSum As Single

            If LastTimeStep < 0 Then
                LastTimeStep = OUTPUT.GetNearestTimeStep(EndTime, False)
            End If
            If LastTimeStep <= 0 Then Exit Function

            FlowSum = 0.0F
            For TimeStep = 0 To LastTimeStep Step Frequency
                RecNum = GetTransWHRecord(Pipe, nSec, 0, TimeStep, -1, False)
                FileGet(OutFileNum, MassFlow, RecNum + 2)
                If TimeStep = 0 Or TimeStep = LastTimeStep Then
                    FlowSum += MassFlow / 2
                Else
                    FlowSum += MassFlow
                End If
            Next

            GetIntegratedMassFlowDown = FlowSum * DeltaTime * Frequency
        End If
    End Function

    ''' <summary>
    ''' Writes TotalNumDARecords integers from the design-alert manager at the current file
    ''' position. The caller must already have positioned the file. Slot 0 of the array is never
    ''' written, and any exception is swallowed.
    ''' </summary>
    Public Sub WriteWHDesignAlertStatus()
        Dim i, NumRecs As Integer
        Dim RecArray() As Integer

        Try
            NumRecs = TotalNumDARecords
            ReDim RecArray(NumRecs)
            COMPDATA.DesignAlertMgr.GetOutFileRecArray(NumRecs, RecArray)

            For i = 1 To NumRecs
                If Not ASCIIFile Then
                    FilePut(OutFileNum, RecArray(i))
                Else
                    PrintLine(OutFileNum, RecArray(i))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the design-alert records back into the manager, starting at StartingDesignAlertRecord
    ''' and reading consecutive records. It opens the file first if needed.
    ''' </summary>
    Public Sub ReadWHDesignAlertStatus()
        Dim i, NumRecs As Integer
        Dim RecNum As Long
        Dim RecValue As Integer
        Dim sLine As String
        Dim RecArray() As Integer

        Try
            If Not FileIsOpen Then
                OpenFile(False, -1, False)
            End If

            If TotalNumDARecords = 0 Then Exit Sub

            RecNum = StartingDesignAlertRecord - 1
            ' A starting record of 1 or less makes RecNum non-positive, and nothing is read.
            If RecNum <= 0 Then Exit Sub

            NumRecs = TotalNumDARecords
            ReDim RecArray(NumRecs)

            For i = 1 To NumRecs
                RecNum = RecNum + 1
                If Not ASCIIFile Then
                    FileGet(OutFileNum, RecValue, RecNum)
                Else
                    Seek(OutFileNum, RecNum)
                    sLine = LineInput(OutFileNum)
                    ' A blank ASCII line reads as 0 instead of failing the CInt conversion.
                    If Len(Trim(sLine)) > 0 Then
                        RecValue = CInt(sLine)
                    Else
                        RecValue = 0
                    End If
                End If
                RecArray(i) = RecValue
            Next

            ' The manager is updated only after every record has been read. An exception partway
            ' through is swallowed and leaves the manager unchanged.
            COMPDATA.DesignAlertMgr.SetOutFileRecArray(NumRecs, RecArray)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Numbers the general header records. Counting starts at 1, so each member equals its record
    ''' number: the file version is record 1, the application number 2 and the application version
    ''' 3, matching the reads in GetVersion.
    ''' </summary>
    Private Enum generalRecDefEnum

        generalRecDefFileVersion = 1
        generalRecDefAppNumber
        generalRecDefAppVersion 'add 7/10/00:version and app number added
        generalRecDefDateCreated
        generalRecDefNumPipes
        generalRecDefNumStaticPipeParams
        generalRecDefNumPipeParams
        generalRecDefNumJcts
        generalRecDefNumStaticJctParams 'add 7/05/00
        generalRecDefNumJctParams
        generalRecDefNumPumps
        generalRecDefNumPumpParams
        generalRecDefNumValves
        generalRecDefNumValveParams
        generalRecDefNumHexs
        generalRecDefNumHexParams
        generalRecDefNumTanks
        generalRecDefNumTankParams
        generalRecDefGSCVariables
        generalRecDefGSCGoals
        generalRecDefNumDataSets
        generalRecDefVarProps
        generalRecDefPAmbient
        generalRecDefXTS
        generalRecDefGSC
        generalRecDefSizing
        generalRecDefNumTimeSteps
        generalRecDefFrequency
        generalRecDefDeltaTime
        generalRecDefStartTime
        generalRecDefStopTime
        generalRecDefNumOptPipes
        generalRecDefNumOptPipeParams
        generalRecDefNumOptPumps
        generalRecDefNumOptPumpParams
        generalRecDefNumOptCVs
        generalRecDefNumOptCvParams
        generalRecDefNumOptGenJcts
        generalRecDefNumOptGenJctParams
        generalRecDefSLRRun
        generalRecDefNumSlurryParams 'add 5/1/02
        generalRecDefFluidSource
        generalRecDefNumPureFluids
        generalRecDefNumFluidPipeParams
        generalRecDefNumFluidJctParams
        generalRecDefNumPipeCRParams
        generalRecDefNumJctCRParams
        generalRecDefNumPAmbientVariation 'add 5/2/02
        generalRecDefNumPAmbientDensity 'add 5/2/02
        generalRecDefNumPAmbientPairs 'add 5/2/02
        generalRecDefCavitationModeled
        generalRecDefPartiallFullPipes 'add 11/24/03
        generalRecDefTotalDARecords 'add 3/31/04
        generalRecDefNumForceSets 'add 01/29/2016
        generalRecDefNumParamsPerForceSet 'add 01/29/2016

        ''' <summary>
        ''' The members above count up to 55 ending with generalRecDefNumParamsPerForceSet, so this
        ''' explicit value equals the last header record.
        ''' </summary>
        generalRecDefMax = 55
    End Enum
End Class
