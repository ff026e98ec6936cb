' Restores a pipe's stored results from positional archive strings and derives a few pipe
' quantities from its current settings. Each Unarchive routine starts a read position at 1 and
' pulls integer, single, double and string fields through the shared Get*Data readers in a fixed
' sequence, so the read order here must match the order in which the archive was written.
' UnarchiveOptimizationOutput writes sizing results back into the object's own fields.
' GetOptArchiveOutputValue only walks the string up to one requested field and returns it as text.
' UnarchiveOutput loads the hydraulic and thermal results and then hands the same read position to
' the wall heat transfer object, while WallConductivity and UpdateImpedance compute values from
' fields this class already holds.
Partial Class CPipe
    ''' <summary>
    ''' Rebuilds the automated sizing state for a pipe from an archive string. Three header integers
    ''' are always read first, and the rest is read only when automated sizing is in use. The layout
    ''' that follows is chosen by the object's current mvarOptimizeFlag, not by anything in the
    ''' string, so the flag has to be set before this is called. Flag 0 reads only the continuous
    ''' constraint matrix and flag 2 adds the cost lists. Flags 1 and 5 read solver geometry,
    ''' continuous sizes and discrete counts before both, and any other flag value reads nothing
    ''' past the header.
    ''' </summary>
    Public Sub UnarchiveOptimizationOutput(ByRef ArchiveString As String)
        ' With EXE_Mode on, On Error Resume Next lets a failing read or lookup fall through to the
        ' next statement, so a short or malformed archive leaves some fields with whatever they
        ' held before instead of raising an error.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ipt1 As Integer
        Dim I As Integer
        Dim J As Integer
        Dim BooleanControl As Integer
        Dim DDCNum As Integer
        Dim DesignCaseNum As Integer
        Dim ConstraintNum As Integer
        Dim Offset As Integer
        Dim TempDouble As Single
        Dim TempBoolean As Integer
        Dim TempStr As String

        ' Offset starts at the first character and every reader call below takes it, so fields are
        ' consumed strictly in order; adding or dropping one read shifts every later field.
        Offset = 1
        BooleanControl = 0

        ' Header order is DDCNum, DesignCaseNum, ConstraintNum. Only DesignCaseNum is used
        ' afterwards: DDCNum is reused as a scratch variable, and ConstraintNum is read just to
        ' move past it.
        GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
        GetIntegerData(ArchiveString, Offset, BooleanControl, DesignCaseNum, Ipt1)
        GetIntegerData(ArchiveString, Offset, BooleanControl, ConstraintNum, Ipt1)
        If (IsAutomatedSizingUsedAny) Then


            With Me
                Select Case mvarOptimizeFlag
                    Case 0
                        GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)

                        GetIntegerData(ArchiveString, Offset, BooleanControl, mvarMaxNumConstParams, Ipt1)
                        ' The matrix is filled only when the stored row count equals the
                        ' constraints this pipe has now. With DDCNum = 3 and mvarMaxNumConstParams
                        ' = 2, the status table is resized and six integers are read row by row as
                        ' (1,1), (1,2), (2,1) and so on. If DDCNum were 2 while mvarNumConstraints
                        ' is 3, the table is reset to zero columns and those integers stay unread;
                        ' the routine exits right after, so nothing later depends on them.
                        If mvarMaxNumConstParams > 0 And DDCNum = mvarNumConstraints Then
                            ResetContinousConstraintStatus(mvarMaxNumConstParams)
                            For I = 1 To DDCNum
                                For J = 1 To mvarMaxNumConstParams
                                    GetIntegerData(ArchiveString, Offset, BooleanControl, TempBoolean, Ipt1)
                                    .mvarContinousConstraintStatus(I, J) = TempBoolean
                                Next J
                            Next I
                        Else
                            .ResetContinousConstraintStatus(0)
                        End If


                        Exit Sub

                        'PIPE
                    Case 2

                        ' Cost type lists are stored only with the first design case; for any
                        ' other design case the next field is the constraint row count.
                        If DesignCaseNum = 1 Then
                            DDCNum = 0
                            ' The stored count sizes the list through ResetCostTypeAmounts. The
                            ' loop bound is mvarNumCostTypeAmounts rather than the count read
                            ' here, so the number of entries consumed follows whatever that field
                            ' holds after the reset.
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            .ResetCostTypeAmounts(DDCNum, objtypesEnum.objtypePipe)
                            ' Each entry is a triple of integer cost type, single amount and
                            ' description string, in that order. DDCNum and TempDouble only stage
                            ' the values, and TempDouble is a Single to match GetSingleData.
                            For I = 1 To mvarNumCostTypeAmounts
                                GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                                .CostType(I) = DDCNum
                                GetSingleData(ArchiveString, Offset, BooleanControl, TempDouble, Ipt1)
                                .CostTypeAmount(I) = TempDouble
                                GetStringData(ArchiveString, Offset, BooleanControl, TempStr, Ipt1, True)
                                .CostTypeDBDesc(I) = TempStr

                            Next I
                            DDCNum = 0
                            ' The additional loss list follows the pipe list with the same
                            ' count-then-triples layout. It is sized with the add-loss object type
                            ' and its loop is bounded by mvarNumAddLossCostTypeAmounts.
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            .ResetCostTypeAmounts(DDCNum, objtypesEnum.objtypeAddLoss)
                            For I = 1 To mvarNumAddLossCostTypeAmounts
                                GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                                .AddLossCostType(I) = DDCNum
                                GetSingleData(ArchiveString, Offset, BooleanControl, TempDouble, Ipt1)
                                .AddLossCostTypeAmount(I) = TempDouble
                                GetStringData(ArchiveString, Offset, BooleanControl, TempStr, Ipt1, True)
                                .AddLossCostTypeDBDesc(I) = TempStr

                            Next I
                        End If
                        'PIPE
                        'PIPE

                        ' Currently only separate data for each design case is being saved.

                        GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                        'done for each constraint that is set to solve for continuous and DCNum=NumCounstraints, else it is just initialization. 
                        GetIntegerData(ArchiveString, Offset, BooleanControl, mvarMaxNumConstParams, Ipt1)
                        ' Same rule as in flag 0: the matrix is filled only when there is at least
                        ' one parameter column and the stored row count equals mvarNumConstraints;
                        ' otherwise the table is reset to empty.
                        If mvarMaxNumConstParams > 0 And DDCNum = mvarNumConstraints Then
                            ResetContinousConstraintStatus(mvarMaxNumConstParams)
                            For I = 1 To DDCNum
                                For J = 1 To mvarMaxNumConstParams
                                    GetIntegerData(ArchiveString, Offset, BooleanControl, TempBoolean, Ipt1)
                                    .mvarContinousConstraintStatus(I, J) = TempBoolean
                                Next J
                            Next I
                        Else
                            .ResetContinousConstraintStatus(0)
                        End If
                        Exit Sub
                        'PIPE
                    Case 1, 5

                        'Solver areas
                        GetSingleData(ArchiveString, Offset, BooleanControl, .mvarSolverIDFeet, Ipt1)
                        ' Inside the With block the solver diameter and area singles, then
                        ' geometry, material, size and material type, are read straight into the
                        ' object's own fields.
                        GetSingleData(ArchiveString, Offset, BooleanControl, .mvarSolverAreaSqFt, Ipt1)
                        GetIntegerData(ArchiveString, Offset, BooleanControl, .Geometry, Ipt1)
                        GetStringData(ArchiveString, Offset, BooleanControl, .Material, Ipt1, True)
                        GetStringData(ArchiveString, Offset, BooleanControl, .SolverSize, Ipt1, True)
                        GetStringData(ArchiveString, Offset, BooleanControl, .SolverMaterialType, Ipt1, True)

                        ' For geometry 4 the duct width and height are not stored in the archive.
                        ' They are looked up from the material, size and material type just read,
                        ' so those three reads must come first.
                        If .Geometry = 4 Then
                            mvarSolverDuctWidthFeet = GetMaterialDuctWidth_Feet(.Material, .SolverSize, .SolverMaterialType)
                            mvarSolverDuctHeightFeet = GetMaterialDuctHeight_Feet(.Material, .SolverSize, .SolverMaterialType)
                        End If

                        ' CalcPipeArea is called only after every solver size field above has been
                        ' restored, including the duct dimensions for geometry 4.
                        .CalcPipeArea(diaChangeEnum.diaSolver, True)

                        ' This integer goes into DDCNum only to move past it; DDCNum is
                        ' overwritten before it is used again.
                        GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                        GetSingleData(ArchiveString, Offset, BooleanControl, .ContinuousDiaFt, Ipt1)
                        GetSingleData(ArchiveString, Offset, BooleanControl, .ContinuousWidthFt, Ipt1)
                        GetSingleData(ArchiveString, Offset, BooleanControl, .ContinuousHeightFt, Ipt1)

                        ' The discrete counts derived from the continuous values follow in the
                        ' same order as those values: diameter, width, height.
                        GetIntegerData(ArchiveString, Offset, BooleanControl, .DiaNumDiscreteFromCont, Ipt1)
                        GetIntegerData(ArchiveString, Offset, BooleanControl, .WidthNumDiscreteFromCont, Ipt1)
                        GetIntegerData(ArchiveString, Offset, BooleanControl, .HeightNumDiscreteFromCont, Ipt1)

                        ' Same cost list block as in flag 2, read only for the first design case.
                        If DesignCaseNum = 1 Then
                            DDCNum = 0
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            .ResetCostTypeAmounts(DDCNum, objtypesEnum.objtypePipe)
                            For I = 1 To mvarNumCostTypeAmounts
                                GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                                .CostType(I) = DDCNum
                                GetSingleData(ArchiveString, Offset, BooleanControl, TempDouble, Ipt1)
                                .CostTypeAmount(I) = TempDouble
                                GetStringData(ArchiveString, Offset, BooleanControl, TempStr, Ipt1, True)
                                .CostTypeDBDesc(I) = TempStr

                            Next I
                            DDCNum = 0
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            .ResetCostTypeAmounts(DDCNum, objtypesEnum.objtypeAddLoss)
                            For I = 1 To mvarNumAddLossCostTypeAmounts
                                GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                                .AddLossCostType(I) = DDCNum
                                GetSingleData(ArchiveString, Offset, BooleanControl, TempDouble, Ipt1)
                                .AddLossCostTypeAmount(I) = TempDouble
                                GetStringData(ArchiveString, Offset, BooleanControl, TempStr, Ipt1, True)
                                .AddLossCostTypeDBDesc(I) = TempStr

                            Next I
                        End If
                        'PIPE
                        'PIPE

                        ' Currently only separate data for each design case is being saved.

                        GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                        'done for each constraint that is set to solve for continuous and DCNum=NumCounstraints, else it is just initialization. 
                        GetIntegerData(ArchiveString, Offset, BooleanControl, mvarMaxNumConstParams, Ipt1)
                        ' After this block the Select ends, so for flags 1 and 5 nothing past the
                        ' constraint matrix is read.
                        If mvarMaxNumConstParams > 0 And DDCNum = mvarNumConstraints Then
                            ResetContinousConstraintStatus(mvarMaxNumConstParams)
                            For I = 1 To DDCNum
                                For J = 1 To mvarMaxNumConstParams
                                    GetIntegerData(ArchiveString, Offset, BooleanControl, TempBoolean, Ipt1)
                                    .mvarContinousConstraintStatus(I, J) = TempBoolean
                                Next J
                            Next I
                        Else
                            .ResetContinousConstraintStatus(0)
                        End If
                End Select
            End With
        End If
    End Sub

' Unarchive optimization output
'===============================================================================================
    Public Sub GetOptArchiveOutputValue(ByRef ArchiveString As String, ByRef InputType As Integer, ByRef ReturnStringValue As String, ByRef ReturnErrFlag As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ipt1 As Integer
        Dim SolveType As Integer
        Dim BooleanControl As Integer
        Dim ReturnValue As String
        Dim Offset As Integer
        Dim DDCNum As Integer
        Dim ConstraintNum As Integer


        Offset = 1
        BooleanControl = 0
        ' ReturnErrFlag is cleared up front, so every path except the unknown InputType branch
        ' reports success.
        ReturnErrFlag = 0

        ' The header here is DDCNum, ConstraintNum, then SolveType. The archived SolveType decides
        ' whether there is any solved data to read.
        GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
        GetIntegerData(ArchiveString, Offset, BooleanControl, ConstraintNum, Ipt1)
        GetIntegerData(ArchiveString, Offset, BooleanControl, SolveType, Ipt1)
        'Special care needs to be taken with solving for continuous values.  For each continuous solver
        'for each dependent constraint, only information for the leftmost constraint (i.e. max() or mid()) is
        'saved.  Since the solver reduces at each operator, the first unfixed constraint is the one solved for.
        'Therefore, when extracting information, the min based constraint needs to be ignored.  Attribute
        'information is solved for discretely.

        If (IsAutomatedSizingUsedAny) Then


            Select Case InputType
                Case 1
                    Select Case SolveType

                        Case 1, 5
                            ' Layout walked for InputType 1 is two strings, an integer, then the
                            ' wanted string. The first two strings and the integer are skipped by
                            ' being overwritten.
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)

                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)

                            ReturnStringValue = ReturnValue

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA()
                    End Select

                    Exit Sub

                    'PIPE
                Case 2
                    Select Case SolveType

                        Case 1, 5
                            ' InputType 2 reads one string past the InputType 1 field and returns
                            ' it, which is the fifth field after the header.
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            ReturnStringValue = ReturnValue

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA()
                    End Select

                    Exit Sub


                    'PIPE
                    'PIPE

                    ' Currently only separate data for each design case is being saved.

                Case 3

                    Select Case SolveType

                        Case 1, 5
                            ' InputType 3 goes one string further than InputType 2 and returns the
                            ' sixth field after the header.
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)

                            ReturnStringValue = ReturnValue

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA()
                    End Select

                    Exit Sub

                Case 7
                    Select Case SolveType
                        Case 1, 5
                            ' InputType 7 skips the string fields used by InputTypes 1 to 3 and
                            ' reads the integer that follows, which is passed to
                            ' Solver3.GetPipeLinkText as the link number.
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            ' Archived solve type 5 asks for the link text at the discrete level;
                            ' solve type 1 asks at the dependent design case level.
                            If SolveType = 5 Then
                                ReturnStringValue = Solver3.GetPipeLinkText(optlevelEnum.optlevelDiscrete, DDCNum)
                            Else
                                ReturnStringValue = Solver3.GetPipeLinkText(optlevelEnum.optlevelDependentDesignCase, DDCNum)
                            End If

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA()
                    End Select
                    Exit Sub

                Case 14
                    Select Case SolveType
                        Case 1, 5
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            ' The integer after the first two strings decides whether this field
                            ' exists. InputType 14 reads on only when it is 0, while InputTypes 15
                            ' and 16 need it to be 4; any other value returns the not-applicable
                            ' text.
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            If DDCNum = 0 Then
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                ' SolveType is reused to hold the stored integer. A positive value
                                ' gets an explicit plus sign, so 3 becomes "+3", while -2 stays
                                ' "-2" and 0 stays "0".
                                GetIntegerData(ArchiveString, Offset, BooleanControl, SolveType, Ipt1)
                                If SolveType > 0 Then
                                    ReturnStringValue = "+" & ToSTR(SolveType)
                                Else
                                    ReturnStringValue = ToSTR(SolveType)
                                End If
                            Else
                                ReturnStringValue = GetSpecialOutputTextNA()
                            End If

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA()
                    End Select
                    Exit Sub

                Case 15
                    Select Case SolveType
                        Case 1, 5
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            ' With that integer at 4, InputType 15 skips eight strings, one more
                            ' than InputType 14, before reading the integer it formats.
                            If DDCNum = 4 Then
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetIntegerData(ArchiveString, Offset, BooleanControl, SolveType, Ipt1)
                                If SolveType > 0 Then
                                    ReturnStringValue = "+" & ToSTR(SolveType)
                                Else
                                    ReturnStringValue = ToSTR(SolveType)
                                End If
                            Else
                                ReturnStringValue = GetSpecialOutputTextNA()
                            End If

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA()
                    End Select
                    Exit Sub
                Case 16
                    Select Case SolveType
                        Case 1, 5
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                            GetIntegerData(ArchiveString, Offset, BooleanControl, DDCNum, Ipt1)
                            ' InputType 16 skips nine strings, one more than InputType 15, and
                            ' formats the integer found there with the same sign rule.
                            If DDCNum = 4 Then
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetStringData(ArchiveString, Offset, BooleanControl, ReturnValue, Ipt1, True)
                                GetIntegerData(ArchiveString, Offset, BooleanControl, SolveType, Ipt1)
                                If SolveType > 0 Then
                                    ReturnStringValue = "+" & ToSTR(SolveType)
                                Else
                                    ReturnStringValue = ToSTR(SolveType)
                                End If
                            Else
                                ReturnStringValue = GetSpecialOutputTextNA()
                            End If

                        Case Else
                            ReturnStringValue = GetSpecialOutputTextNA()
                    End Select
                    Exit Sub
                ' An InputType with no layout here is the only case that sets ReturnErrFlag to -1.
                Case Else
                    ReturnStringValue = GetSpecialOutputTextNA()

                    ReturnErrFlag = -1
            End Select
        End If

    End Sub


' Unarchive scratch area archive output to array variables
'===============================================================================================
    Public Sub UnarchiveOutput(ByRef ArchiveString As String)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ipt1 As Integer
        Dim I As Integer
        Dim ConstituentsDefined As Integer
        Dim Offset As Integer
        Dim TempInt As Integer
        Dim TempBoolean As Integer
        'NEW CONCENTRATION
        Dim TempDouble As Double

        Offset = 1

        ' TempBoolean starts at 0 as a local and is passed as the reader control argument to every
        ' call here. The first integer goes into TempInt and is discarded.
        GetIntegerData(ArchiveString, Offset, TempBoolean, TempInt, Ipt1)

        '  Load pressure, temperature, enthalpy, and flows
        GetDoubleData(ArchiveString, Offset, TempBoolean, OutputFlowPipe, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipePressureInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipePressureOutlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeTempInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeTempOutlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeEnthInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeEnthOutlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeAInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeAOutlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeGammaInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeGammaOutlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeMachInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeMachOutlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeRgInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeRgOutlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeZInlet, Ipt1)
        GetDoubleData(ArchiveString, Offset, TempBoolean, mvarPipeZOutlet, Ipt1)

        ' The concentration table is sized from the stored count before it is filled, so entries 1
        ' to ConstituentsDefined exist. With a count of 0 the loop reads nothing and the next
        ' field is the model status.
        GetIntegerData(ArchiveString, Offset, TempBoolean, ConstituentsDefined, Ipt1)
        Call InitializeConcentrations(ConstituentsDefined)
        For I = 1 To ConstituentsDefined
            GetDoubleData(ArchiveString, Offset, TempBoolean, TempDouble, Ipt1)
            mvarOutputConc(I) = TempDouble
        Next
        GetIntegerData(ArchiveString, Offset, TempBoolean, ModelStatus, Ipt1)
        ' The choke status is stored as an integer and converted to the ChokeParams enum with
        ' CType.
        GetIntegerData(ArchiveString, Offset, TempBoolean, TempInt, Ipt1)
        ChokeStatus = CType(TempInt, ChokeParams)


        ' The wall heat transfer object is created on demand so the trailing section can always be
        ' read. It receives the same Offset and continues from the field after the choke status.
        If mvarPipeWallHT Is Nothing Then
            mvarPipeWallHT = New CPipeWallHT()
        End If
        mvarPipeWallHT.UnarchiveOutput(ArchiveString, Offset)

    End Sub

    ''' <summary>
    ''' Returns the wall conductivity of resistance layer Index at the given temperature. A layer
    ''' that is not applied gives 0, and a positive constant stored for the layer is returned as is.
    ''' Otherwise, including when the constant is 0 or negative, the value comes from
    ''' SolveMod.ConductivityObj for the layer's conductivity index. Temperature arrives as an
    ''' Object and goes through CSng, so it must hold something convertible to Single.
    ''' </summary>
    Function WallConductivity(ByRef Index As Integer, ByRef Temperature As Object) As Single
        Dim tempk As Single
        Dim Temp As Single = CSng(Temperature)

        If Not mvarHTResistance(Index).Applied Then
            WallConductivity = 0
            Exit Function
        ElseIf mvarWallConductivityConstantData(Index) > 0 Then
            WallConductivity = mvarWallConductivityConstantData(Index)
            Exit Function
        End If

        tempk = CSng(SolveMod.ConductivityObj.Conductivity(mvarWallConductivityIndex(Index), Temp))


        WallConductivity = tempk

    End Function

    ''' <summary>
    ''' Sets B to the wavespeed divided by the total flow area, times a fixed factor. B is set to -1
    ''' first, so an early exit for missing units, zero area or zero wavespeed leaves -1 in place.
    ''' While LoadFlag is set, B is not touched at all.
    ''' </summary>
    Private Sub UpdateImpedance()
        Dim WavespeedFt_s As Single
        Dim Area As Single

        If LoadFlag Then Exit Sub
        'PIPE
        B = -1

        If Not UnitsExist(WavespeedUnits) Or Not UnitsExist(mvarIDUnits) Then Exit Sub
        ' The wavespeed is converted to feet per second so it matches the area in square feet
        ' taken from IDFeet.
        WavespeedFt_s = Wavespeed * Convert_to_FPS(WavespeedUnits)
        ' The area uses the reduced solver diameter and covers all parallel pipes. For a 1 ft
        ' diameter and two pipes it is 0.7854 * 1 * 2 = 1.5708 sq ft.
        Area = 3.1415927 / 4 * IDFeet(diaChangeEnum.diaSolverReduced) ^ 2 * mvarNumParallelPipes
        ' Continuing that example with 4000 ft/s gives B = 4000 / 1.5708 * 0.00021584, about 0.55.
        If (Area > 0 And WavespeedFt_s > 0) Then B = WavespeedFt_s / Area * 0.0002158399718807119

    End Sub


    Sub UpdateWavespeed()


    End Sub

    Sub UpdateTransientMaxMin_XStream(ByVal CurrentTime As Single)


    End Sub

End Class
