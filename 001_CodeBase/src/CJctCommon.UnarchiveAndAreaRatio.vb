' Restores a junction's saved solver results, cost entries and sizing-constraint status from
' comma-separated archive strings, writes the cost part back out, and zeroes output and
' accumulator fields. It also derives the base flow area used for loss factors, the ratio of
' current pipe areas to that base, and whether connected pipe areas differ. Each unarchive routine
' moves one cursor through its string, so fields must be read in exactly the order they were
' written. A count is read first and used to size an array (InitializeConcentrations,
' ResetCostTypeAmounts, ResetContinousConstraintStatus) before a loop fills it.
' UnarchiveCostOutput chooses its layout from the junction's current JctOptimizationLevel, so that
' level must match the one in force when ArchiveCostOutput built the string.
Partial Class CJctCommon

    ' Junction types whose transient counters are reset here (JctType numbers).
    Private Enum ComponentTypeEnum
        ''' <summary>
        ''' Each member equals a JunctionTypeEnum value, so the type code read near the end of
        ''' UnarchiveOutput can be matched against these members directly.
        ''' </summary>
        ComponentTypeValve = JunctionTypeEnum.VALVE
        ComponentTypePump = JunctionTypeEnum.PUMP
        ComponentTypeSurgeTank = JunctionTypeEnum.SURGE_TANK
    End Enum


    ''' <summary>
    ''' Reads fields in a fixed order: stagnation pressure, temperature and enthalpy, Rg,
    ''' concentrations, model status, then the cost and constraint block when automated sizing is in
    ''' use, and last a type code with that type's transient flags.
    ''' </summary>
    Public Sub UnarchiveOutput(ByRef ArchiveString As String)
        ' In EXE_Mode a runtime error skips to the next statement, so a short or malformed string
        ' leaves later fields holding their previous values instead of stopping the read.
        If EXE_Mode Then On Error Resume Next

        Dim errNum As Integer
        Dim intData As Integer
        Dim strData As String
        Dim sngData As Single
        Dim dblData As Double
        Dim intConstData As Integer
        ' One-based read position shared by every Get call below; each call takes the next field
        ' and moves this cursor on, so the order of calls must match the order of the writer's
        ' fields.
        Dim ArchiveStringCount As Integer = 1
        Dim tempVarRootName As Boolean
        Dim i As Integer, j As Integer
        Dim intSepType As Integer = sepTypeEnum.sepTypeComma

        ' This leading integer is read only to step past it; intData is overwritten by the count
        ' read a few lines later.
        Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
        Call GetDoubleData(ArchiveString, ArchiveStringCount, intSepType, OutputPressureStag, errNum)
        Call GetDoubleData(ArchiveString, ArchiveStringCount, intSepType, OutputTemperatureStag, errNum)
        Call GetDoubleData(ArchiveString, ArchiveStringCount, intSepType, OutputEnthalpyStag, errNum)
        Call GetDoubleData(ArchiveString, ArchiveStringCount, intSepType, OutputRg, errNum)

        ' The concentration count sizes the array before the loop fills mvarOutputConc(1..n); with
        ' a count of 0 the loop reads nothing.
        Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
        InitializeConcentrations(intData)
        For i = 1 To intData
            Call GetDoubleData(ArchiveString, ArchiveStringCount, intSepType, dblData, errNum)
            mvarOutputConc(i) = dblData
        Next
        Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, mvarModelStatus, errNum)

        ' Whether the cost and constraint fields are read depends on the current sizing setting;
        ' if this check gives a different answer than when the string was written, every later
        ' field is read from the wrong position.
        If IsAutomatedSizingUsedAny() Then
            Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
            ' ResetCostTypeAmounts takes the archived count, and the loop then runs to
            ' mvarNumCostTypeAmounts, reading each entry as an integer type, a single amount and a
            ' description.
            ResetCostTypeAmounts(intData)
            For i = 1 To mvarNumCostTypeAmounts
                Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
                CostType(i) = intData
                Call GetSingleData(ArchiveString, ArchiveStringCount, intSepType, sngData, errNum)
                CostTypeAmount(i) = sngData
                Call GetStringData(ArchiveString, ArchiveStringCount, intSepType, strData, errNum, True)
                ' Here the description passes through AddFluidComma with True; UnarchiveCostOutput
                ' stores its description exactly as read.
                CostTypeDBDesc(i) = AddFluidComma(strData, True)
            Next
            ' Constraint count, then the number of parameters per constraint.
            Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
            Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, mvarMaxNumConstParams, errNum)
            If mvarInternalType.JctHasConstraints Then
                ' The matrix is read only when there are parameters and the count matches the
                ' type's NumConstraints; it is filled row by row, so 2 constraints with 3
                ' parameters read 6 integers, all of row 1 first. Otherwise the status is reset to
                ' size 0.
                If mvarMaxNumConstParams > 0 And intData = mvarInternalType.NumConstraints Then
                    ResetContinousConstraintStatus(mvarMaxNumConstParams)
                    For i = 1 To intData
                        For j = 1 To mvarMaxNumConstParams
                            Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intConstData, errNum)
                            mvarContinousConstraintStatus(i, j) = intConstData
                        Next
                    Next
                Else
                    ResetContinousConstraintStatus(0)
                End If
            Else
                ResetContinousConstraintStatus(0)
            End If
        End If

        ' Cleared first so that, if the read leaves intData unchanged, it matches none of the
        ' cases and no type-specific fields are read.
        intData = 0
        Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
        ' The type code picks which transient flags follow; any other code ends the read here.
        Select Case intData
            Case ComponentTypeEnum.ComponentTypeValve
                Call GetBooleanData(ArchiveString, ArchiveStringCount, intSepType, tempVarRootName, errNum)
                mvarInternalType.ValveFailed = tempVarRootName
                Call GetSingleData(ArchiveString, ArchiveStringCount, intSepType, sngData, errNum)
                mvarInternalType.ValveFailureTime = sngData
            Case ComponentTypeEnum.ComponentTypePump
                ' The pump's control flag is always stored, but each of the next three fields is
                ' stored only when its read reports errNum 0; a nonzero errNum leaves that stored
                ' value as it was.
                Call GetBooleanData(ArchiveString, ArchiveStringCount, intSepType, tempVarRootName, errNum)
                mvarInternalType.IsPumpControlling = tempVarRootName
                Call GetBooleanData(ArchiveString, ArchiveStringCount, intSepType, tempVarRootName, errNum)
                If errNum = 0 Then mvarInternalType.FourQuadOutsideRangeFlag = tempVarRootName
                Call GetSingleData(ArchiveString, ArchiveStringCount, intSepType, sngData, errNum)
                If errNum = 0 Then mvarInternalType.FourQuadOutsideRangeTime = sngData
                Call GetBooleanData(ArchiveString, ArchiveStringCount, intSepType, tempVarRootName, errNum)
                If errNum = 0 Then mvarInternalType.FourOneQuadBackflowFlag = tempVarRootName
            Case ComponentTypeEnum.ComponentTypeSurgeTank
                Call GetBooleanData(ArchiveString, ArchiveStringCount, intSepType, tempVarRootName, errNum)
                mvarInternalType.SurgeTankDrainedFlag = tempVarRootName
                Call GetSingleData(ArchiveString, ArchiveStringCount, intSepType, sngData, errNum)
                mvarInternalType.SurgeTankDrainedTime = sngData
        End Select
    End Sub

    ''' <summary>
    ''' Builds "number,1,level" and, for the three non-None levels, appends the entry count and a
    ''' type, amount, trimmed description triple per entry. For example, with junction 12 and 2
    ''' entries the result is 12,1,level,2 followed by six more fields; at level None only the first
    ''' three are written.
    ''' </summary>
    Public Function ArchiveCostOutput() As String
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        ArchiveCostOutput = ToSTR(mvarNumber)
        ' The literal 1 fills a slot that UnarchiveCostOutput reads into intType and does not use.
        ArchiveCostOutput = ArchiveCostOutput & "," & ToSTR(1)
        ArchiveCostOutput = ArchiveCostOutput & "," & ToSTR(JctOptimizationLevel)

        Select Case JctOptimizationLevel
            Case optlevelEnum.optlevelNone
            Case optlevelEnum.optlevelCostReportOnly
                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For i = 1 To mvarNumCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostType(i)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(i)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & Trim(mvarCostTypeDBDesc(i))
                Next
            Case optlevelEnum.optlevelDependentDesignCase, optlevelEnum.optlevelDiscrete
                ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarNumCostTypeAmounts))
                For i = 1 To mvarNumCostTypeAmounts
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostType(i)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & CDecimalWrite(ToSTR(mvarCostTypeAmount(i)))
                    ArchiveCostOutput = ArchiveCostOutput & "," & Trim(mvarCostTypeDBDesc(i))
                Next
        End Select

    End Function

    ''' <summary>
    ''' The three header fields (junction number, the literal 1 and the archived level) are read
    ''' into scratch variables and ignored; which entries follow is decided by this junction's own
    ''' JctOptimizationLevel.
    ''' </summary>
    Public Sub UnarchiveCostOutput(ByRef ArchiveString As String)
        If EXE_Mode Then On Error Resume Next

        Dim errNum As Integer
        Dim intData As Integer
        Dim strData As String
        Dim sngData As Single
        Dim ArchiveStringCount As Integer = 1
        Dim i As Integer, j As Integer
        Dim intSepType As Integer = sepTypeEnum.sepTypeComma
        Dim intType As Integer

        Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
        Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intType, errNum)
        Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, j, errNum)
        Select Case JctOptimizationLevel
            Case optlevelEnum.optlevelNone
            Case optlevelEnum.optlevelCostReportOnly
                ' Cleared so a failed count read gives ResetCostTypeAmounts(0) and the loop reads
                ' no entries.
                intData = 0
                Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
                ResetCostTypeAmounts(intData)
                For i = 1 To mvarNumCostTypeAmounts
                    Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
                    CostType(i) = intData
                    Call GetSingleData(ArchiveString, ArchiveStringCount, intSepType, sngData, errNum)
                    CostTypeAmount(i) = sngData
                    Call GetStringData(ArchiveString, ArchiveStringCount, intSepType, strData, errNum, True)
                    ' Stored as read, without the AddFluidComma step used in UnarchiveOutput.
                    CostTypeDBDesc(i) = strData
                Next
            Case optlevelEnum.optlevelDependentDesignCase, optlevelEnum.optlevelDiscrete
                intData = 0
                Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
                ResetCostTypeAmounts(intData)
                For i = 1 To mvarNumCostTypeAmounts
                    Call GetIntegerData(ArchiveString, ArchiveStringCount, intSepType, intData, errNum)
                    CostType(i) = intData
                    Call GetSingleData(ArchiveString, ArchiveStringCount, intSepType, sngData, errNum)
                    CostTypeAmount(i) = sngData
                    Call GetStringData(ArchiveString, ArchiveStringCount, intSepType, strData, errNum, True)
                    CostTypeDBDesc(i) = strData
                Next
        End Select
    End Sub

    ''' <summary>
    ''' The parameter is ByRef but only copied into thisDiaChange, so the caller's value never
    ''' changes even when the reduced cases below switch the area kind.
    ''' </summary>
    Public Sub UpdatePipeAreaForLoss(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        Dim thisDiaChange As diaChangeEnum = diaChangeType

        Select Case JctType
            ' These junction types get -1 as their loss area and never reach UpdateLossFactor.
            Case 1, 2, 3, 4, 7, 9, 11, 16, 17, 18, 19, 22, 23, 24, 25, 26, 27, 28, 29
                PipeAreaForLossSqFt = -1
            Case Else
                Dim localPipeNumber As Integer
                Dim localPipeIndex As Integer
                With mvarInternalType
                    Select Case .BaseAreaType
                        Case BaseAreaTypeEnum.baseareaUpstream
                            ' The sign of the stored pipe number is dropped before lookup, so only
                            ' its magnitude identifies the pipe.
                            localPipeNumber = System.Math.Abs(mvarPipeNumber(1))
                            localPipeIndex = PipeIndexFromTag(localPipeNumber)
                            ' When no pipe index is found, the loss area and BaseAreaValue keep
                            ' their previous values, but UpdateLossFactor below still runs.
                            If localPipeIndex > 0 Then
                                PipeAreaForLossSqFt = PipeObj(localPipeIndex).Area(thisDiaChange)
                                .BaseAreaValue = PipeAreaForLossSqFt
                                .BaseAreaUnits = "feet"
                            End If
                        Case BaseAreaTypeEnum.baseareaUpstreamReduced
                            localPipeNumber = System.Math.Abs(mvarPipeNumber(1))
                            localPipeIndex = PipeIndexFromTag(localPipeNumber)
                            If localPipeIndex > 0 Then
                                ' Reduced variants map diaInput to diaInputReduced and every other
                                ' kind to diaSolverReduced; the mapped kind is also what
                                ' UpdateLossFactor receives. Called with diaSolver, area and loss
                                ' factor both use diaSolverReduced.
                                If thisDiaChange = diaChangeEnum.diaInput Then
                                    thisDiaChange = diaChangeEnum.diaInputReduced
                                Else
                                    thisDiaChange = diaChangeEnum.diaSolverReduced
                                End If
                                PipeAreaForLossSqFt = PipeObj(localPipeIndex).Area(thisDiaChange)
                                .BaseAreaValue = PipeAreaForLossSqFt
                                .BaseAreaUnits = "feet"
                            End If
                        Case BaseAreaTypeEnum.baseareaDownstream
                            ' The downstream pipe is the second connection when there is more than
                            ' one, otherwise the only connected pipe.
                            If mvarNumberOfPipes > 1 Then
                                localPipeNumber = System.Math.Abs(mvarPipeNumber(2))
                            Else
                                localPipeNumber = System.Math.Abs(mvarPipeNumber(1))
                            End If
                            localPipeIndex = PipeIndexFromTag(localPipeNumber)
                            If localPipeIndex > 0 Then
                                PipeAreaForLossSqFt = PipeObj(localPipeIndex).Area(thisDiaChange)
                                .BaseAreaValue = PipeAreaForLossSqFt
                                .BaseAreaUnits = "feet"
                            End If
                        Case BaseAreaTypeEnum.baseareaDownstreamReduced
                            If mvarNumberOfPipes > 1 Then
                                localPipeNumber = System.Math.Abs(mvarPipeNumber(2))
                            Else
                                localPipeNumber = System.Math.Abs(mvarPipeNumber(1))
                            End If
                            localPipeIndex = PipeIndexFromTag(localPipeNumber)
                            If localPipeIndex > 0 Then
                                If thisDiaChange = diaChangeEnum.diaInput Then
                                    thisDiaChange = diaChangeEnum.diaInputReduced
                                Else
                                    thisDiaChange = diaChangeEnum.diaSolverReduced
                                End If
                                PipeAreaForLossSqFt = PipeObj(localPipeIndex).Area(thisDiaChange)
                                .BaseAreaValue = PipeAreaForLossSqFt
                                .BaseAreaUnits = "feet"
                            End If
                        Case BaseAreaTypeEnum.baseareaUserArea, BaseAreaTypeEnum.baseareaUserDiameter
                            ' User-entered area or diameter uses the stored BaseAreaSqFt as is;
                            ' BaseAreaValue and BaseAreaUnits are left untouched.
                            PipeAreaForLossSqFt = .BaseAreaSqFt
                    End Select
                    ' Runs for every base-area type, with the possibly remapped area kind.
                    .UpdateLossFactor(thisDiaChange)
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Returns 1 unless a positive base area and a matching pipe allow a ratio; it returns 1 while
    ''' loading and for the listed types. Types 25 and 29 are not in this list, so unlike in
    ''' UpdatePipeAreaForLoss they reach the ratio computation.
    ''' </summary>
    Public Function BaseAreaRatio() As Single
        Dim localJctBaseArea As Single
        Dim localPipeNumber As Integer
        Dim localPipeIndex As Integer

        BaseAreaRatio = 1.0!
        If LoadFlag Then Exit Function
        Select Case JctType
            Case 1, 2, 3, 4, 7, 9, 11, 16, 17, 18, 19, 22, 23, 24, 26, 27, 28
                Exit Function
        End Select

        localPipeNumber = System.Math.Abs(mvarPipeNumber(1))
        localPipeIndex = PipeIndexFromTag(localPipeNumber)
        ' The first pipe's solver-reduced area is the denominator for every ratio below; if the
        ' lookup gives 0 it stays 0 and each branch keeps the default of 1.
        If localPipeIndex Then
            localJctBaseArea = PipeObj(localPipeIndex).Area(diaChangeEnum.diaSolverReduced)
        End If
        With mvarInternalType
            Select Case .BaseAreaType
                Case BaseAreaTypeEnum.baseareaUpstream 'Calculate ratio using current upstream pipe
                    If (localPipeIndex > 0) And (localJctBaseArea > 0) Then
                        Select Case JctType
                            ' Types 5 and 6 keep a ratio of 1 for the upstream base; other types
                            ' compute it only when the pipe's diaInput scaling factor is nonzero.
                            Case 5, 6
                            Case Else
                                If PipeObj(localPipeIndex).ScalingFactor(diaChangeEnum.diaInput) Then BaseAreaRatio = PipeObj(localPipeIndex).Area(diaChangeEnum.diaSolverReduced) / localJctBaseArea
                        End Select
                    End If
                Case BaseAreaTypeEnum.baseareaUpstreamReduced 'Calculate ratio using current upstream pipe
                    If (localPipeIndex > 0) And (localJctBaseArea > 0) Then
                        BaseAreaRatio = PipeObj(localPipeIndex).Area(diaChangeEnum.diaSolverReduced) / localJctBaseArea
                    End If
                ' The numerator is the downstream pipe's unreduced solver area, so a 0.2 sq ft
                ' downstream pipe over a 0.1 sq ft reduced upstream area gives 2. Types 5 and 6
                ' use the same formula as the other types.
                Case BaseAreaTypeEnum.baseareaDownstream
                    If mvarNumberOfPipes > 1 Then
                        localPipeNumber = System.Math.Abs(mvarPipeNumber(2))
                    Else
                        localPipeNumber = System.Math.Abs(mvarPipeNumber(1))
                    End If
                    localPipeIndex = PipeIndexFromTag(localPipeNumber)
                    If (localPipeIndex > 0) And (localJctBaseArea > 0) Then
                        Select Case JctType
                            Case 5, 6
                                BaseAreaRatio = PipeObj(localPipeIndex).Area(diaChangeEnum.diaSolver) / localJctBaseArea
                            Case Else
                                BaseAreaRatio = PipeObj(localPipeIndex).Area(diaChangeEnum.diaSolver) / localJctBaseArea
                        End Select
                    End If
                ' Same pipe choice as the downstream case, but with the downstream pipe's reduced
                ' solver area as numerator.
                Case BaseAreaTypeEnum.baseareaDownstreamReduced
                    If mvarNumberOfPipes > 1 Then
                        localPipeNumber = System.Math.Abs(mvarPipeNumber(2))
                    Else
                        localPipeNumber = System.Math.Abs(mvarPipeNumber(1))
                    End If
                    localPipeIndex = PipeIndexFromTag(localPipeNumber)
                    If (localPipeIndex > 0) And (localJctBaseArea > 0) Then
                        BaseAreaRatio = PipeObj(localPipeIndex).Area(diaChangeEnum.diaSolverReduced) / localJctBaseArea
                    End If
                ' The user base area is divided by the first pipe's reduced area, e.g. 0.05 over
                ' 0.1 gives 0.5.
                Case BaseAreaTypeEnum.baseareaUserArea, BaseAreaTypeEnum.baseareaUserDiameter
                    If localJctBaseArea > 0 Then BaseAreaRatio = .BaseAreaSqFt / localJctBaseArea
            End Select
        End With
    End Function

    ''' <summary>
    ''' Three or more pipes always count as an area change, one or none never do; with exactly two,
    ''' their solver-reduced areas are compared by NearRealNumbers with 0.99999 as its third
    ''' argument.
    ''' </summary>
    Public Function AreaChanges() As Boolean
        If EXE_Mode Then On Error Resume Next
        Dim pipeA As Integer
        Dim pipeB As Integer

        If NumberOfPipes > 2 Then
            AreaChanges = True
        ElseIf NumberOfPipes <= 1 Then
            AreaChanges = False
        Else
            pipeA = PipeIndexFromTag(System.Math.Abs(Me.PipeNumber(1)))
            pipeB = PipeIndexFromTag(System.Math.Abs(Me.PipeNumber(2)))
            If NearRealNumbers(PipeObj(pipeA).Area(diaChangeEnum.diaSolverReduced), PipeObj(pipeB).Area(diaChangeEnum.diaSolverReduced), 0.99999) Then
                AreaChanges = False
            Else
                AreaChanges = True
            End If
        End If
    End Function


    ''' <summary>
    ''' Zeroes the shared stagnation and static results, the equation number and the flow
    ''' accumulators, then the accumulators held on the type-specific object for this junction's
    ''' type.
    ''' </summary>
    Public Sub ClearOutput()
        TransientDataExtrapolated = False
        JctEqnNumber = 0
        OutputPressureStag = 0.0#
        OutputPressureStatic = 0.0#
        OutputTemperatureStatic = 0.0#
        OutputTemperatureStag = 0.0#
        TransientJctPressure = 0.0#
        OutputEnthalpyStag = 0.0#
        OutputRg = 0.0#
        OutputMassFlowAcc = 0.0#
        OutputVolFlowAcc = 0.0#
        OutputMassFlowThruAcc = 0.0#
        OutputVolFlowThruAcc = 0.0#
        With Me
            ' Only the object matching JctType is cleared; types without a case keep their
            ' type-specific values and get only the shared fields reset above.
            Select Case JctType
                Case JunctionEnum.JCTCHK
                    With JCheckValve
                        .OutputVolFlowAcc = 0.0#
                        .OutputMassFlowAcc = 0.0#
                    End With
                Case JunctionEnum.JCTCV
                    With JControlValve
                        .OutputVolFlowAcc = 0.0#
                        .OutputMassFlowAcc = 0.0#
                    End With
                Case JunctionEnum.JCTHEATEXCH
                    With JHeatExch
                        .OutputVolFlowAcc = 0.0#
                        .OutputMassFlowAcc = 0.0#
                        .OutputEnergyAcc = 0.0#
                    End With
                Case JunctionEnum.JCTPUMP
                    With JPump
                        .OutputVolFlowAcc = 0.0#
                        .OutputMassFlowAcc = 0.0#
                        .OutputOverallPowerAcc = 0.0#
                        .OutputIdealPowerAcc = 0.0#
                        .OutputShaftPowerAcc = 0.0#
                        .OutputMotorPowerAcc = 0.0#
                    End With
                Case JunctionEnum.JCTRV
                    With JReliefValve
                        .OutputVolFlowAcc = 0.0#
                        .OutputMassFlowAcc = 0.0#
                    End With
                Case JunctionEnum.JCTVLV
                    With JValve
                        .OutputVolFlowAcc = 0.0#
                        .OutputMassFlowAcc = 0.0#
                    End With
                Case JunctionEnum.JCTTWV
                    ' The three-way valve keeps separate volume and mass accumulators for each of
                    ' its two flow paths, so both pairs are cleared.
                    With JThreeWayValve
                        .OutputVolFlowAcc1 = 0.0#
                        .OutputMassFlowAcc1 = 0.0#
                        .OutputVolFlowAcc2 = 0.0#
                        .OutputMassFlowAcc2 = 0.0#
                    End With
            End Select
        End With
    End Sub

End Class
