Option Explicit On

Partial Friend Class CJctCommon

    ''' <summary>
    ''' Converts this junction's event data to solver units and resolves event object tags to
    ''' indices, then passes the rest to the internal type. The event work runs only for the XTS
    ''' transient analysis. With ClearMessagesFlag False, earlier messages and the extrapolation
    ''' flag are left in place.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As GlobalMod.analysisTypeEnum, Optional ByRef ClearMessagesFlag As Boolean = True)
        'this routine tries to move all field sensitive code out of the solver stage.
        '   ie all is convert to correct solvevalue units or index back to RAWDATASET( if thatd be a rawdataset)
        'this routine is called from the solverversion of calculate for the given component.
        ' solver stage should assume defaults and outofrange
        'is called from SOLVJTXT because that version gets errosr transfrred to grid view afterwards.
        'If ClearMessagesFlag is TRUE it will reset all solver messages
        '    if FALSE it wont, and will return the messagecount

        SpecialConditionSolver = SpecialCondition
        ' Both copies are reset from SpecialCondition on every call, so changes made during a
        ' previous solve or time step do not carry over.
        SpecialConditionForTimeStep = SpecialCondition 'special condition during timestep calc

        Dim CountTransient As Integer
        Dim vPa As Single
        Dim EventPressureCase As Integer
        Dim RawDataSetIndex As Integer
        Dim n As Integer

        'TRANSIENT - ensure we have a single definitive start  press and clear prior event start data

        If SolverType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS Then


            If ClearMessagesFlag Then
                ClearTransientMessages() 'clear all error,warn,etc messages
            End If

            ' The transient start pressure is taken from the steady-state stagnation output, so
            ' that output must already be computed before this routine is called.
            TransientJctPressure = OutputPressureStag 'transient initial (state) preesure

            If ClearMessagesFlag = True Then
                ' The extrapolation flag is reset only when messages are cleared, so a call with
                ' ClearMessagesFlag False keeps the flag from the earlier pass.
                TransientDataExtrapolated = False 'total time steps analysis has extrapolation. before and after calculate is true.
            End If


            ' An index of zero or less is skipped, so a junction with no matching raw data set
            ' gets no unit conversion here.
            RawDataSetIndex = COMPDATA.RawDataManager.GetDataSetIndex(RawDataFileName)
            If RawDataSetIndex > 0 Then COMPDATA.RawDataManager(RawDataSetIndex).SetupArraysInSolverUnits()

            ''' SET up transient data
            EventStartTime = 0.0  'no event reporting by default
            ' All event copying and conversion below depends on this flag. When it is false the
            ' mvar event arrays keep whatever they held before.
            JctHasEvents = mvarInternalType.JctHasEvents
            ' Event timing starts at the transient start time rather than zero.
            TimeLastEvent = COMPDATA.TransientControl.StartTimeSeconds 'ensures time

            If JctHasEvents Then
                'placed here so its right for before and after calcs
                With mvarInternalType
                    PctDependentValues = .PctDependentValues
                    TransientSpecialCondition = .TransientSpecialCondition
                    AbsoluteTime = .AbsoluteTime
                    StartIndex = 1 'default. to number of data pointts if Rec present
                    ' Each event array holds exactly two entries, one per transition.
                    For CountTransient = 0 To 1
                        mvarRepeatTransient(CountTransient) = .RepeatTransient(CountTransient)
                        mvarEventParameter(CountTransient) = .EventParameter(CountTransient)
                        mvarEventOperator(CountTransient) = .EventOperator(CountTransient)
                        mvarEventFirstLocation(CountTransient) = .EventFirstLocation(CountTransient)
                        mvarEventFirstObject(CountTransient) = .EventFirstObject(CountTransient)
                        mvarEventSecondLocation(CountTransient) = .EventSecondLocation(CountTransient)
                        mvarEventSecondObject(CountTransient) = .EventSecondObject(CountTransient)
                        mvarEventFirstObjectIndex(CountTransient) = .EventFirstObjectIndex(CountTransient)
                        mvarEventSecondObjectIndex(CountTransient) = .EventSecondObjectIndex(CountTransient)
                    Next


                    TransientData0 = .TransientData(0) 'default to first record
                    TransientData1 = .TransientData(1) 'second may or maynot be rec

                    If AbsoluteTime >= 1 Then
                        TransEventFlag = 0 'event table not present
                    Else
                        TransEventFlag = -1 'assume first point is an event
                    End If

                    'setup and force to correctunits junction pressure

                    'transition 1
                    If .TransientData(0).NumDataPoints >= 1 Then 'only test if the first transient data record has points

                        ' A value of -1 keeps the default pressure conversion. It is replaced by
                        ' an ambient pressure only for gauge units in the pressure family.
                        vPa = -1 '(passing priority of reservoir or jct default)
                        ' The same family code 6 is used in every pressure check in this routine,
                        ' so change them all together.
                        EventPressureCase = 6

                        If IsUnitsInFamily(EventPressureCase, .TransientData(0).YUnits) Then
                            If Not IsPressAbsolute(.TransientData(0).YUnits) Then
                                ' the .datapoints data is contained in a gauge value, so pass the ambient pressure at the first location
                                vPa = SolveMod.GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.PressureAmbientAtElevation, 0, 0, PipeElevationFeet(.EventFirstLocation(0)), 0)
                            End If
                        End If
                        ' This gauge/absolute conversion runs before the valve-specific calls
                        ' below, which reuse the same record.
                        .TransientData(0).SetupArraysInSolverUnits(, , vPa)

                        ' Only known-loss valves get the area-ratio pass and the Cv set-up. The Cv
                        ' set-up is keyed on the pipe at PipeIndex(1).
                        If JctType = GlobalMod.NodeEnum.Valve AndAlso JValve.LossType = GlobalMod.vLossTypeEnum.vKnown Then
                            If JValve.PctDependentValues = GlobalMod.percentEnum.Variable Then
                                .TransientData(0).SetupArraysInSolverUnits(BaseAreaRatio)
                            ElseIf JValve.PctDependentValues = GlobalMod.percentEnum.Known Then
                                'value needs to be convereted to solver units from input units
                                .TransientData(0).SetupArraysInSolverUnits(BaseAreaRatio, JValve.LossValueUser)
                            End If

                            '2006.2 setup redundant common transient variables (required by old code)
                            .TransientData(0).SetupArraysInCvUnits(Me.PipeIndex(1))
                        End If

                    End If

                    'transition 2

                    If .TransientData(1).NumDataPoints >= 1 Then 'only test if the second transient data record has points
                        ' Transition 2 repeats the transition 1 steps but takes its gauge
                        ' elevation from the second event's first location.
                        vPa = -1 ' default pass heirachy pressure convert method
                        EventPressureCase = 6

                        If IsUnitsInFamily(EventPressureCase, .TransientData(1).YUnits) Then
                            If Not IsPressAbsolute(.TransientData(1).YUnits) Then
                                ' the .datapoints data is contained in a gauge value, so pass the ambient pressure at the second location
                                vPa = SolveMod.GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.PressureAmbientAtElevation, 0, 0, PipeElevationFeet(.EventFirstLocation(1)), 0)
                            End If
                        End If
                        .TransientData(1).SetupArraysInSolverUnits(, , vPa)

                        If JctType = GlobalMod.NodeEnum.Valve AndAlso JValve.LossType = GlobalMod.vLossTypeEnum.vKnown Then
                            If JValve.PctDependentValues = GlobalMod.percentEnum.Variable Then
                                .TransientData(1).SetupArraysInSolverUnits(BaseAreaRatio)
                            ElseIf JValve.PctDependentValues = GlobalMod.percentEnum.Known Then
                                'value needs to be convereted to solver units from input units
                                .TransientData(1).SetupArraysInSolverUnits(BaseAreaRatio, JValve.LossValueUser)
                            End If

                            '2006.2 setup redundant common transient variables (required by old code)
                            .TransientData(1).SetupArraysInCvUnits(Me.PipeIndex(1))
                        End If

                    End If


                    ' Event values are converted only in the same AbsoluteTime case where
                    ' TransEventFlag was set to 0 above.
                    If AbsoluteTime >= 1 Then
                        ' Only slots 0 and 1 exist. The second slot is skipped when the transient
                        ' type is at or below single event, so its indices and value stay as they
                        ' were.
                        For n = 0 To 1
                            'exit if solving single event and event 2 is involved in some way
                            ' (ie single event but event1 holds event2 information)
                            If n = 1 And .AbsoluteTime <= GlobalMod.TransientTypeEnum.TransientTypeSingleEvent Then Exit For

                            ' Event parameters with no matching case leave the solver value and
                            ' object indices unchanged from any earlier call.
                            Select Case .EventParameter(n) 'common substitute yes


                                'setup times
                                Case GlobalMod.eventEnum.eventTime, GlobalMod.eventEnum.eventTimeDiff

                                    'rev 5.0.8 corrects bug on 'time to trip' being the only event. time base was subject to
                                    'startindex which may not be zero
                                    'previously time=0 for event was the record startvalue
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufTIME, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufTIME).BaseUnit)


                                Case GlobalMod.eventEnum.eventStaticPressure, GlobalMod.eventEnum.eventStagPressure

                                    ' The pipe index must be resolved before the ambient lookup
                                    ' below, because the gauge correction reads the ambient
                                    ' pressure at this pipe and location.
                                    mvarEventFirstObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventFirstObject(n))
                                    vPa = -1 ' default pass heirachy pressure convert method
                                    EventPressureCase = 6
                                    'static/stag doesnt have dependent argument.
                                    ' so straight simple pressure

                                    If IsUnitsInFamily(EventPressureCase, .EventValueUnits(n)) Then
                                        'CHECK GAUEG VALUE NOT SOLVER (ABS)
                                        If Not IsPressAbsolute(.EventValueUnits(n)) Then
                                            'embedded guage value provided, use the ambient pressure at the pipe location
                                            vPa = SolveMod.GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.PressureAmbientAtPipe, mvarEventFirstObjectIndex(n), .EventFirstLocation(n), 0, 0)
                                        End If
                                    End If

                                    mvarEventValueSolver(n) = ConvertPressure(.EventValue(n), .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufPRESSURE).BaseUnit, vPa)


                                Case GlobalMod.eventEnum.eventReservoirSurfacePressure
                                    ' The junction index is resolved first because it picks the
                                    ' junction in JctObj whose elevation sets the ambient pressure
                                    ' for a gauge value.
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))

                                    vPa = -1 'default to reservoir heirachy
                                    EventPressureCase = 6
                                    If IsUnitsInFamily(EventPressureCase, .EventValueUnits(n)) Then
                                        If Not IsPressAbsolute(.EventValueUnits(n)) Then
                                            'EMBEDDED GAUAGE VALUE, use the ambient pressure at the reservoir elevation
                                            vPa = SolveMod.GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.PressureAmbientAtElevation, 0, 0, GlobalMod.JctObj(mvarEventFirstObjectIndex(n)).PipeElevationFeet(.EventFirstLocation(n)), 0)
                                        End If
                                    End If
                                    mvarEventValueSolver(n) = ConvertPressure(.EventValue(n), .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufPRESSURE).BaseUnit, vPa)

                                Case GlobalMod.eventEnum.eventMassFlow
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufMASSFLOW, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufMASSFLOW).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventVolFlow
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufFLOW, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufFLOW).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventVelocity
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufVELOCITY, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufVELOCITY).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventHGL, GlobalMod.eventEnum.eventEGL
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufHEAD, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufHEAD).BaseUnit)
                                    'value no units change due to state calc
                                    mvarEventFirstObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventFirstObject(n))

                                Case GlobalMod.eventEnum.eventPumpSpeed
                                    'checked not rawdataset
                                    If Not UnitsExist(.EventValueUnits(n)) Then .EventValueUnits(n) = "Decimal"
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufROT_SPEED, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufROT_SPEED).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventCheckValve, GlobalMod.eventEnum.eventReliefValve, GlobalMod.eventEnum.eventControlValve
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))
                                    ' Valve-state events store the operator as an integer in the
                                    ' solver value slot, and EventValue is not used for them.
                                    mvarEventValueSolver(n) = CommonNumbers.CInteger(.EventOperator(n))

                                ' Junction differential pressure is converted with no ambient
                                ' argument, so no gauge correction is applied here, unlike the
                                ' single-point pressure events above.
                                Case GlobalMod.eventEnum.eventJctDiffPress, GlobalMod.eventEnum.eventJctDiffStagPress
                                    mvarEventValueSolver(n) = ConvertPressure(.EventValue(n), .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufPRESSURE).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventJctDiffHGL, GlobalMod.eventEnum.eventJctDiffEGL
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufHEAD, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufHEAD).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventPipeDiffPress, GlobalMod.eventEnum.eventPipeDiffStagPress
                                    ' Pipe differential pressure converts to the
                                    ' pressure-difference base unit, not the plain pressure base
                                    ' unit used by the junction differential case.
                                    mvarEventValueSolver(n) = ConvertPressure(.EventValue(n), .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufPRESSURE_DIFF).BaseUnit)
                                    ' Pipe differential events need both pipe indices. A failed
                                    ' tag lookup on either side affects only that index.
                                    mvarEventFirstObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventFirstObject(n)) 'look down the barrel
                                    mvarEventSecondObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventSecondObject(n)) 'back of the barrel
                                Case GlobalMod.eventEnum.eventPipeDiffHGL, GlobalMod.eventEnum.eventPipeDiffEGL
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufHEAD, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufHEAD).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventFirstObject(n))
                                    mvarEventSecondObjectIndex(n) = WORKMOD.PipeIndexFromTag(mvarEventSecondObject(n))
                                Case GlobalMod.eventEnum.eventSprayOutflow
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufFLOW, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufFLOW).BaseUnit)
                                    ' Spray outflow resolves a junction, not a pipe, although its
                                    ' value is a flow.
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n)) 'remember the tag given for observing node is that number displyed (ie gradeline node number

                                Case GlobalMod.eventEnum.eventReservoirGradeline, GlobalMod.eventEnum.eventReservoirLiquidHeight
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufHEAD, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufHEAD).BaseUnit)

                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventReservoirLiquidVolume
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufVOLUME, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufVOLUME).BaseUnit)

                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))

                                Case GlobalMod.eventEnum.eventValvePercentOpen
                                    mvarEventValueSolver(n) = .EventValue(n) * UNITS.GetConversionFactor(GlobalMod.UnitFamilyEnum.ufROT_SPEED, .EventValueUnits(n), UNITS.UnitFamily(GlobalMod.UnitFamilyEnum.ufROT_SPEED).BaseUnit)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventValveCv
                                    mvarEventValueSolver(n) = .EventValue(n)
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))
                                Case GlobalMod.eventEnum.eventValveKv
                                    ' Kv is converted to Cv, so the solver slot always holds a Cv
                                    ' figure for both valve coefficient event types.
                                    mvarEventValueSolver(n) = UNITS.Kv_To_Cv(.EventValue(n))
                                    mvarEventFirstObjectIndex(n) = WORKMOD.JctIndexFromTag(mvarEventFirstObject(n))

                            End Select
                        Next

                    End If

                    'END TRANSIENT SETUP CODE
                End With
            End If

        End If


        ' Errors from the type-specific setup are only logged and then dropped, so the
        ' TransientExists step below still runs even when that setup fails partway.
        Try
            'places solver units in local data of device and type
            mvarInternalType.SetupInitialSolverData(SolverType)

        Catch ex As Exception
            WriteLog(ex)
        End Try


        ' Both transient analysis types copy TransientExists, but the event block above runs only
        ' for XTS. When JctHasEvents is false the earlier value is kept, and every other analysis
        ' type forces it to False.
        If SolverType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS Or SolverType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Then
            'should move this to a section of the internaltype
            If mvarInternalType.JctHasEvents Then
                TransientExists = mvarInternalType.TransientExists
            End If

        Else

            TransientExists = False
        End If

    End Sub 'SetupInitialSolverData


End Class 'Class
