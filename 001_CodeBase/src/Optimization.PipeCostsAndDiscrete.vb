' Checks that the pipes and range sets chosen for optimization have cost data, and steps a
' discrete pipe-size optimization through its external solver routines. CheckForPipeCosts builds a
' numbered list of missing material and fitting costs and shows it in an OK/Cancel form, or adds
' it to the form's list for a cost report. OptimizeDiscrete is called repeatedly with IGOTO passed
' by reference, handing module-level arrays (design variables, bounds, constraints, work arrays,
' IPRM/RPRM) to one solver routine per call. DesignVariableIsDiscrete tests whether the current
' values sit on catalogue sizes. CloseOptFile ends a run by closing the output file and restoring
' any temporarily saved method.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Array
Imports Microsoft.Win32
Imports System.Math
Imports EGIS.ShapeFileLib

Partial Module Optimization

    ''' <summary>
    ''' Returns 0 when there is nothing to report, when the objective is engineering-only, when the
    ''' user continues past the warning, or when no form is shown. Returns -30 only when the user
    ''' cancels the warning dialog. PipeIndexFromRow maps display rows 1..MaxPipeIndex to PipeObj
    ''' indices, so the list follows row order rather than pipe index order.
    ''' </summary>
    Public Function CheckForPipeCosts(ByRef PipeIndexFromRow() As Integer, ByRef ShowInfoForm As Boolean) As Integer

        Dim CostIndex As Integer
        Dim AddLossLoop As Integer
        Dim AddLossIndex As Integer
        Dim CostText As String
        Dim IndentStr As String
        Dim NumInfoStrings As Integer
        Dim I As Integer
        Dim ExtraRows As Integer
        Dim InfoStrings() As String
        Dim AddlCostExist As Integer
        Dim PipeIndex As Integer
        Dim RangeSetNumPipes As Integer
        Dim UniquePipeIndex As Integer
        Dim RangeNum As Integer
        Dim DiscreteLoop As Integer
        Dim LoopCount As Integer
        Dim UniquePipe As CUniquePipe
        Dim InfoFrm As InfoForm
        Dim IsSizeRangeBeingUsed As Boolean
        Dim NumMissingCosts As Integer
        Dim RowNum As Integer
        Dim NumInfoStringsWithPipes As Integer
        Dim PipeStartPos As Integer
        Dim CostName As String
        Dim FilterVal As COMPDATA.objtypesEnum
        Dim LegacyPipeSize As Single

        ' With error trapping on in EXE mode, a failing statement is skipped and the function
        ' carries on with whatever values the variables already hold.
        If EXE_Mode And ErrorTrap Then
            On Error Resume Next

        End If

        '********************************************************************************
        '* CHECK PIPES FOR COSTS
        '********************************************************************************

        'Do not bother checking for Kbase pipes - they have no cost, removed for bug 1651 - Jan 2007
        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
            ' No costs are checked and no form is created for the engineering objective category.
            CheckForPipeCosts = 0
            Exit Function
        End If

        ' InfoStrings is used from index 1. Index 0 stays empty, and every new line grows the
        ' array by one with ReDim Preserve.
        NumInfoStrings = 0
        'Check all pipes
        IndentStr = Space(5)

        '********************************************************************************
        '** 1. Check Pipe Range Sets for costs
        '********************************************************************************

        For RangeNum = 1 To NumberOfProjectPipeSizeRanges

            ' RangeSetNumPipes counts missing-cost sizes within the current set only, so the
            ' "Range Set:" title line is written once, just before that set's first missing entry.
            RangeSetNumPipes = 0

            If IsRangeSetBeingUsed(RangeNum) Then

                IsSizeRangeBeingUsed = False

                If Not IsSizeRangeBeingUsed Then
                    For DiscreteLoop = 1 To PipeSizeRange(RangeNum).NumDiscreteSizes
                        UniquePipeIndex = PipeSizeRange(RangeNum).DiscreteSizeList(DiscreteLoop).UniquePipeIndex
                        ' CheckUniquePipeCost fills CostIndex and CostText through its ByRef
                        ' arguments. A positive CostIndex is treated here as a missing cost, and
                        ' CostText is appended to the line as the description.
                        CheckUniquePipeCost(UniquePipeIndex, CostIndex, CostText, COMPDATA.objtypesEnum.objtypePipe, "", 0)

                        If CostIndex > 0 Then
                            NumInfoStrings = NumInfoStrings + 1
                            RangeSetNumPipes = RangeSetNumPipes + 1
                            ReDim Preserve InfoStrings(NumInfoStrings)
                            If RangeSetNumPipes = 1 Then
                                InfoStrings(NumInfoStrings) = "Range Set: " & PipeSizeRange(RangeNum).Name
                                NumInfoStrings = NumInfoStrings + 1
                                ReDim Preserve InfoStrings(NumInfoStrings)
                            End If
                            UniquePipe = UniquePipeSet(UniquePipeIndex)

                            InfoStrings(NumInfoStrings) = IndentStr & UniquePipe.MaterialName & ", " & UniquePipe.MaterialSize & ", " & UniquePipe.MaterialType & " - " & CostText
                            UniquePipe = Nothing
                        End If
                    Next DiscreteLoop
                End If

            End If
        Next RangeNum

        '********************************************************************************
        '** 3. Check Pipes (Only if not assigned to a Size Range)
        '********************************************************************************

        'First Check Pipe
        For RowNum = 1 To MaxPipeIndex
            PipeIndex = PipeIndexFromRow(RowNum)

            ' Only pipes with OptimizeFlag 2 or 3 are checked on their own here. Each missing cost
            ' gives a single line made of the pipe's number and name plus CostText.
            If PipeObj(PipeIndex).OptimizeFlag = 3 Or PipeObj(PipeIndex).OptimizeFlag = 2 Then
                UniquePipeIndex = PipeObj(PipeIndex).UniquePipeIndex
                CheckUniquePipeCost(UniquePipeIndex, CostIndex, CostText, COMPDATA.objtypesEnum.objtypePipe, "", 0)

                If CostIndex > 0 Then
                    NumInfoStrings = NumInfoStrings + 1
                    ReDim Preserve InfoStrings(NumInfoStrings)
                    InfoStrings(NumInfoStrings) = PipeObj(PipeIndex).NumberAndName(True, 3, False) & " - " & CostText
                End If
            End If
        Next RowNum

        ' Makes room for a five-line explanation at the top by moving entries down. Example: with
        ' 3 entries, items 1..3 move to 6..8 and NumInfoStrings becomes 8, while items 1..5 take
        ' the header text. The copy runs from the end so that no entry is overwritten before it
        ' has been moved.
        If NumInfoStrings > 0 Then
            ExtraRows = 5
            ReDim Preserve InfoStrings(NumInfoStrings + ExtraRows)
            'Shift Info strings to allow for a large header
            For I = NumInfoStrings To 1 Step -1
                InfoStrings(I + ExtraRows) = InfoStrings(I)
            Next I
            NumInfoStrings = NumInfoStrings + ExtraRows
            PipeStartPos = NumInfoStrings
            InfoStrings(1) = "These pipes do not have a cost defined for one or more of the parts"
            InfoStrings(2) = "of the objective (e.g. Material, Installation, etc.). Costs are"
            InfoStrings(3) = "defined in one or more Cost Databases which are then connected to"
            InfoStrings(4) = "the model using the Database Manager."
            InfoStrings(5) = " "
        End If

        NumMissingCosts = 0

        ' Marks where the pipe/range section ends, so the fitting-loss header below is inserted
        ' after it and not at the top.
        NumInfoStringsWithPipes = NumInfoStrings

        '********************************************************************************
        '** 4. Check Size Range Losses, Pipe Losses
        '********************************************************************************

        'If the option to Ignore Missing Costs is on then don't check subcosts.
        If CostSettings.WarnForNoPipeSubCosts Then

            'First check Pipe Losses
            For RowNum = 1 To MaxPipeIndex
                PipeIndex = PipeIndexFromRow(RowNum)

                ' Because And here mixes an Integer with Booleans, it is evaluated bitwise. Any
                ' nonzero AddlCostExist passes when the other two tests are True (-1), and all
                ' three operands are evaluated even when the first is zero.
                AddlCostExist = AddnlLossExist(PipeIndex)
                If AddlCostExist And PipeObj(PipeIndex).OptimizeFlag >= 0 And PipeObj(PipeIndex).IsKBasePipe = False Then
                    If PipeObj(PipeIndex).IsPipeDiscreteOrDependent Then
                        ' Discrete or dependent pipes have their fittings checked against every
                        ' size in their range set, so one pipe can report the same fitting once
                        ' per size.
                        RangeNum = GetPipeSizeRangeNumber(PipeObj(PipeIndex).PipeSizeRangeName)

                        'We have a size range
                        RangeSetNumPipes = 0

                        For DiscreteLoop = 1 To PipeSizeRange(RangeNum).NumDiscreteSizes
                            UniquePipeIndex = PipeSizeRange(RangeNum).DiscreteSizeList(DiscreteLoop).UniquePipeIndex

                            LoopCount = 0
                            For AddLossLoop = 1 To PipeObj(PipeIndex).AddLossObj.NumAddLosses


                                ' Loss slots holding zero are skipped, so only fittings actually
                                ' present on the pipe are looked up.
                                If PipeObj(PipeIndex).AddLossObj(AddLossLoop) <> 0 Then
                                    CostName = ToSTR(PipeObj(PipeIndex).AddLossObj.LossID(AddLossLoop))
                                    FilterVal = COMPDATA.objtypesEnum.objtypeAddLoss
                                    ' The objtypeAddLoss filter, the loss ID as the cost name and
                                    ' the pipe's IDFeet value for diaSolverReduced make
                                    ' CheckUniquePipeCost look up the fitting cost, not the pipe
                                    ' cost.
                                    LegacyPipeSize = PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)
                                    CheckUniquePipeCost(UniquePipeIndex, CostIndex, CostText, FilterVal, CostName, LegacyPipeSize)

                                    ' The lines nest three deep. The pipe name with its range set
                                    ' is written once per pipe (RangeSetNumPipes), the
                                    ' material/size/type is written once per size (LoopCount reset
                                    ' for each size), and then one indented "Fitting Loss" line
                                    ' follows for each missing fitting under that size.
                                    If CostIndex > 0 Then
                                        NumInfoStrings = NumInfoStrings + 1
                                        NumMissingCosts = NumMissingCosts + 1
                                        RangeSetNumPipes = RangeSetNumPipes + 1
                                        LoopCount = LoopCount + 1

                                        ReDim Preserve InfoStrings(NumInfoStrings)
                                        If RangeSetNumPipes = 1 Then
                                            InfoStrings(NumInfoStrings) = PipeObj(PipeIndex).NumberAndName(True, 3, False) & " - " & "Range Set: " & PipeSizeRange(RangeNum).Name
                                            NumInfoStrings = NumInfoStrings + 1
                                            ReDim Preserve InfoStrings(NumInfoStrings)
                                        End If
                                        If LoopCount = 1 Then
                                            UniquePipe = UniquePipeSet(UniquePipeIndex)

                                            InfoStrings(NumInfoStrings) = IndentStr & UniquePipe.MaterialName & ", " & UniquePipe.MaterialSize & ", " & UniquePipe.MaterialType
                                            UniquePipe = Nothing
                                            NumInfoStrings = NumInfoStrings + 1
                                            ReDim Preserve InfoStrings(NumInfoStrings)

                                        End If

                                        AddLossIndex = PipeObj(PipeIndex).AddLossObj.LossIndex(AddLossLoop)
                                        InfoStrings(NumInfoStrings) = IndentStr & IndentStr & "Fitting Loss: " & AddLossMgr.AddLossItem(AddLossIndex).GetDisplayName(2, False) & " - " & CostText

                                    End If
                                End If

                            Next AddLossLoop
                        Next DiscreteLoop
                    Else
                        ' Pipes outside a range set are checked only when OptimizeFlag is 2 or 3.
                        ' The pipe's name line is written just before its first missing fitting.
                        If PipeObj(PipeIndex).OptimizeFlag = 3 Or PipeObj(PipeIndex).OptimizeFlag = 2 Then

                            UniquePipeIndex = PipeObj(PipeIndex).UniquePipeIndex

                            LoopCount = 0
                            For AddLossLoop = 1 To PipeObj(PipeIndex).AddLossObj.NumAddLosses


                                If PipeObj(PipeIndex).AddLossObj(AddLossLoop) <> 0 Then
                                    CostName = ToSTR(PipeObj(PipeIndex).AddLossObj.LossID(AddLossLoop))
                                    FilterVal = COMPDATA.objtypesEnum.objtypeAddLoss
                                    LegacyPipeSize = PipeObj(PipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)
                                    CheckUniquePipeCost(UniquePipeIndex, CostIndex, CostText, FilterVal, CostName, LegacyPipeSize)

                                    If CostIndex > 0 Then
                                        NumInfoStrings = NumInfoStrings + 1
                                        NumMissingCosts = NumMissingCosts + 1
                                        LoopCount = LoopCount + 1

                                        ReDim Preserve InfoStrings(NumInfoStrings)
                                        If LoopCount = 1 Then
                                            InfoStrings(NumInfoStrings) = PipeObj(PipeIndex).NumberAndName(True, 3, False)
                                            NumInfoStrings = NumInfoStrings + 1
                                            ReDim Preserve InfoStrings(NumInfoStrings)
                                        End If
                                        AddLossIndex = PipeObj(PipeIndex).AddLossObj.LossIndex(AddLossLoop)
                                        InfoStrings(NumInfoStrings) = IndentStr & " Fitting Loss: " & AddLossMgr.AddLossItem(AddLossIndex).GetDisplayName(2, False) & " - " & CostText

                                        ' When the loss index is not positive, the line carries
                                        ' only CostText with no fitting display name.
                                        If AddLossIndex > 0 Then
                                            InfoStrings(NumInfoStrings) = IndentStr & " Fitting Loss: " & AddLossMgr.AddLossItem(AddLossIndex).GetDisplayName(2, False) & " - " & CostText

                                        Else
                                            InfoStrings(NumInfoStrings) = IndentStr & " Fitting Loss: " & CostText
                                        End If
                                    End If
                                End If

                            Next AddLossLoop

                        End If 'Opt Pipe Enable
                    End If
                End If

            Next RowNum

            ' Inserts a second five-line header between the pipe section and the fitting lines,
            ' plus two blank spacer lines when the pipe section has entries (RowNum is reused as
            ' the spacer count). Example: with 8 pipe lines and 4 fitting lines (9..12), ExtraRows
            ' is 7, entries 9..12 move to 16..19, 9 and 10 become blank, 11..15 hold the header,
            ' and NumInfoStrings becomes 19.
            If NumMissingCosts > 0 Then
                ExtraRows = 5
                RowNum = 0
                If NumInfoStringsWithPipes > 0 Then RowNum = 2

                ExtraRows = ExtraRows + RowNum
                ReDim Preserve InfoStrings(NumInfoStrings + ExtraRows)
                'Shift Info strings to allow for a large header
                For I = NumInfoStrings To NumInfoStringsWithPipes + 1 Step -1
                    InfoStrings(I + ExtraRows) = InfoStrings(I)
                Next I
                NumInfoStrings = NumInfoStrings + ExtraRows
                NumMissingCosts = NumMissingCosts + ExtraRows

                For LoopCount = 1 To RowNum
                    InfoStrings(NumInfoStringsWithPipes + LoopCount) = ""
                Next LoopCount

                InfoStrings(NumInfoStringsWithPipes + 1 + RowNum) = "These pipes do not have a cost defined for one or more of the fittings/losses."
                InfoStrings(NumInfoStringsWithPipes + 2 + RowNum) = "Costs are defined in one or more Cost Databases which are then connected"
                InfoStrings(NumInfoStringsWithPipes + 3 + RowNum) = "to the model using the Database Manager. This may also be due to the pipe"
                InfoStrings(NumInfoStringsWithPipes + 4 + RowNum) = "size being beyond the size scale table used for the fittings/loss."
                InfoStrings(NumInfoStringsWithPipes + 5 + RowNum) = " "
            End If
        End If

        '********************************************************************************
        '** 5. Show error
        '********************************************************************************

        InfoFrm = New InfoForm

        ' For an optimization run, the list is shown in a modal OK/Cancel dialog with the count
        ' passed so that only entries 1..NumInfoStrings are displayed.
        If NumInfoStrings > 0 And ShowInfoForm Then 'it is an optimization run
            With InfoFrm
                .Text = "Insufficient Pipe Cost Data"

                ' A help topic is assigned only when the form has none set.
                If .HelpTopic = 0 Then .HelpTopic = 3007

                .LBL_Header.Text = "The following pipes/range sets do not have the required cost data:"
                .LBL_Question.Text = "Do you want to continue without costs for these items?"
                .ShowOKCancelWithArray(InfoStrings, NumInfoStrings, True)
                InfoFrm.ShowDialog()
                ' On Cancel the form is disposed before the early exit, because the disposal at
                ' the end of the function is skipped.
                If .Cancelled Then
                    CheckForPipeCosts = -30
                    InfoFrm.Dispose()
                    Exit Function
                End If
            End With

        Else
            ' Without the dialog, the lines are only added to the form's list box, one per entry
            ' from 1 to NumInfoStrings.
            If NumInfoStrings > 0 Then 'it is a cost report run
                With InfoFrm
                    For I = 1 To NumInfoStrings
                        .LST_Info.AFTListAdd(InfoStrings(I))
                    Next I
                End With
            End If
        End If


        '********************************************************************************
        '* RETURN FUNCTION VALUE
        '********************************************************************************

        InfoFrm.Dispose()
        CheckForPipeCosts = 0
    End Function

    ''' <summary>
    ''' Maps a cost-basis enum value to its display label. Any value not listed leaves the String
    ''' result at its default of Nothing.
    ''' </summary>
    Public Function GetCostPerText(ByRef costPerType As costperEnum) As String

        Select Case costPerType
            Case costperEnum.costperItem : GetCostPerText = "Item"
            Case costperEnum.costperLength : GetCostPerText = "Length"
            Case costperEnum.costperDiameter : GetCostPerText = "Diameter"
            Case costperEnum.costperWeight : GetCostPerText = "Mass"
            Case costperEnum.costperPower : GetCostPerText = "Power"
            Case costperEnum.costperTime : GetCostPerText = "Time"
            Case costperEnum.costperEnergy : GetCostPerText = "Energy"
            Case costperEnum.costperTimeperItem : GetCostPerText = "Time per Item"
            Case costperEnum.costperTimeperLength : GetCostPerText = "Time per Length"
            Case costperEnum.costperTimeperMass : GetCostPerText = "Time per Mass"
        End Select

    End Function

    ''' <summary>
    ''' Performs one solver step per call and relies on the caller calling again while IGOTO asks
    ''' for more work. Outside discrete-level optimization with discrete variables, IGOTO is set to
    ''' 0. GetGradient is ByRef: it carries the gradient phase from one call to the next, and the
    ''' caller must pass back the value it receives.
    ''' </summary>
    Public Sub OptimizeDiscrete(ByRef IGOTO As Integer, Optional ByRef GetGradient As Boolean = False)

        ' DeltaX is sized to NumDesignVariables and is zero on each call. It is only handed to
        ' ApplyDiameterRelaxation.
        Dim DeltaX(NumDesignVariables) As Double
        Dim FirstCall As Long
        Dim I As Integer
        Dim IGO As Integer

        IGO = IGOTO

        If NumDiscreteDesignVariables > 0 And OptimizationData.OptimizeLevel = optlevelEnum.optlevelDiscrete Then 'Using discrete variables

            Select Case OptimizationData.Method

                ' Methods up to optVRDirection go to DOC with the full set of module-level state
                ' variables, so that routine can resume its search on the next call.
                Case Is <= optMethodEnum.optVRDirection 'The FORTRAN methods

                    ' IPRM(18) is cleared before DOC, so the error check further down sees only a
                    ' value set during this call.
                    IPRM(18) = 0

                    DOC(IGOTO, IPRINT, DesignVariableValue(1), ContinuousDesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), NumDesignVariables, NumConstraints, ContinuousObjective, ContinuousConstraintValue(1), _
                    IDISCR(1), DISCRT(1), XBND(1), NRXBND, NCXBND, BX(1), IBX(1), BXL(1), BXU(1), XBST(1), WK(1), NRWK, IWK(1), NRIWK, ConstraintValue(1), RPRM(1), IPRM(1), objective, NumDesignVariables, _
                    IFIL, IPRDOC, II, JJ, J1, K1, FBST, CTSAV, ICYC, NSEP, NOPT, FBST1, IFATHM, icount1, NODES1, NODEST, NODE1, NODE2, N1)

                Case optMethodEnum.optVL

                    ' ALLDOT runs when not in the gradient phase. The gradient phase starts when
                    ' it returns IGOTO = 2.
                    If GetGradient = False Then

                        If UseOldVRDMethods Then 'use unmodified main code
                            ALLDOTC(IGOTO, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), _
                                objective, MinMax, ConstraintValue(1), RPRM(1), IPRM(1), WK(1), NRWK, IWK(1), NRIWK, DISCRT(1), IDISCR(1))

                        Else
                            ' The True calls fill the _Base0 arrays, which ALLDOT receives from
                            ' element 0 instead of the one-based arrays from element 1. The
                            ' matching False calls after it move the results back. Keep both lists
                            ' in step when adding an array.
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                            ShiftArrayBase(WK, WK_Base0, True, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                            ShiftArrayBase(DISCRT, DISCRT_Base0, True, 0)
                            ShiftArrayBase(IDISCR, IDISCR_Base0, True, 0)

                            ALLDOT(IGOTO, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue_Base0(0), DesignVariableLowerBound_Base0(0), _
                                            DesignVariableUpperBound_Base0(0), objective, MinMax, ConstraintValue_Base0(0), RPRM(1), IPRM(1), WK_Base0(0), NRWK, IWK_Base0(0), NRIWK, _
                                            DISCRT_Base0(0), IDISCR_Base0(0))

                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                            ShiftArrayBase(WK, WK_Base0, False, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                            ShiftArrayBase(DISCRT, DISCRT_Base0, False, 0)
                            ShiftArrayBase(IDISCR, IDISCR_Base0, False, 0)
                        End If

                        ' The first time IPRM(17) is positive, PenaltyPhase becomes 1 and the
                        ' current objective is stored as ContinuousObjective. This happens only
                        ' once, because PenaltyPhase is no longer 0 afterwards.
                        If PenaltyPhase = 0 AndAlso IPRM(17) > 0 Then
                            PenaltyPhase = 1
                            ContinuousObjective = objective
                        End If

                        ' IGOTO = 2 starts the gradient phase. The constraint values are copied
                        ' into GSAV for DOT003, and DOT003 is called in this same pass with
                        ' FirstCall = 0.
                        If IGOTO = 2 Then
                            GetGradient = True
                            FirstCall = 0
                            For I = 1 To NumConstraints
                                GSAV(I) = ConstraintValue(I)
                            Next I
                        End If

                    Else
                        ' A later call made while already in the gradient phase enters DOT003 with
                        ' FirstCall = 1.
                        FirstCall = 1
                    End If

                    If (GetGradient) Then

                        If UseOldVRDMethods Then ' use unmodified main code
                            DOT003(FirstCall, objective, NumDesignVariables, DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), IPRM(20), IWK(1), ConstraintValue(1), GSAV(1), RPRM(9), RPRM(10), WK(1), WK(NumDesignVariables + 1), XSAV, NXFD, OBJS, DX1, IPRM(1), RPRM(1))

                        Else
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                            ShiftArrayBase(WK, WK_Base0, True, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                            ShiftArrayBase(GSAV, GSAV_Base0, True, 0)

                            ' This call passes NumDesignVariables before objective and moves
                            ' IPRM(1) ahead of the WK slices, so its argument order differs from
                            ' the DOT003 call in the branch above.
                            DOT003(FirstCall, NumDesignVariables, objective, DesignVariableValue_Base0(0), DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), IPRM(20), IWK_Base0(0), ConstraintValue_Base0(0), GSAV_Base0(0), RPRM(9), RPRM(10), IPRM(1), WK(1), WK(NumDesignVariables + 1), XSAV, NXFD, OBJS, DX1)

                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                            ShiftArrayBase(WK, WK_Base0, False, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                            ShiftArrayBase(GSAV, GSAV_Base0, False, 0)
                        End If

                        ' GetGradient stays True for the next call only while DOT003 leaves
                        ' FirstCall nonzero.
                        If FirstCall = 0 Then
                            GetGradient = False
                        End If

                    End If
            End Select

            ' A nonnegative IPRM(19) marks this step as a function evaluation, which increments
            ' FunctionCalls. A negative value marks it as not being one.
            If IPRM(19) >= 0 Then
                FunctionCalls = FunctionCalls + 1
                OptimizationData.OptIterIsFunctionCall = True
            Else
                OptimizationData.OptIterIsFunctionCall = False
            End If

            ' Codes above 5 become an offset from OptError_Setup. For example, IPRM(18) = 7 gives
            ' SolverError = OptError_Setup - 7.
            If IPRM(18) > 0 And IPRM(18) > 5 Then  'No error message for 1-5
                SolverError = SolverErrorEnum.OptError_Setup - IPRM(18)
            End If

            ' Diameter relaxation is applied only before the penalty phase begins, and only when
            ' at least one relaxation setting is positive.
            If PenaltyPhase = 0 And (DiameterRelaxationIncreasing > 0 Or DiameterRelaxationDecreasing > 0) Then
                ApplyDiameterRelaxation(DeltaX)
            End If
        Else
            IGOTO = 0
        End If

        ' CurrentDiscreteDV is started at 1, and NewDiscreteDV is flagged, whenever it is 0. This
        ' runs on every call, including the non-discrete path.
        If CurrentDiscreteDV = 0 Then
            NewDiscreteDV = True
            CurrentDiscreteDV = 1
        End If
    End Sub

    ''' <summary>
    ''' Returns True when every checked design variable lies within 0.01 percent of a catalogue size
    ''' in its range set. CheckDV = 0 checks all discrete variables, a value in range checks that
    ''' one only, and a value above NumDiscreteDesignVariables returns True at once.
    ''' </summary>
    Public Function DesignVariableIsDiscrete(Optional ByRef CheckDV As Integer = 0) As Boolean
        If EXE_Mode Then On Error Resume Next

        Dim PipeRangeNum As Integer
        Dim SecondLoop As Integer
        Dim FirstLoop As Integer
        Dim FirstDV As Integer
        Dim LastDV As Integer
        Dim ObjValue As Single
        Dim ValueFound As Boolean
        Dim DiscreteDV As Integer
        Dim SmallLoopLimit As Single
        Dim LargeLoopLimit As Single

        ' The method type decides before any value is examined: a zero ContinuousObjective with a
        ' FORTRAN or GA-continuous method gives False, and any GA-type method gives True.
        If ContinuousObjective = 0 And (OptimizationData.Method <= optMethodEnum.optVRDirection Or IsGAContinuousTypeMethod) Then
            'It is onedimensional - just return single objective

            DesignVariableIsDiscrete = False
            Exit Function
        ElseIf IsGATypeMethod() Then
            DesignVariableIsDiscrete = True
            Exit Function
        End If

        '******************************************************
        If CheckDV > NumDiscreteDesignVariables Then
            DesignVariableIsDiscrete = True
            Exit Function
        ElseIf CheckDV = 0 Then
            FirstDV = 1
            LastDV = NumDiscreteDesignVariables
        Else
            FirstDV = CheckDV
            LastDV = CheckDV
        End If

        ' These are tolerance multipliers. For a TrueDiameter of 0.5, a value from 0.49995 to
        ' 0.50005 counts as a match. ObjValue is a Single, so the products are computed from a
        ' single-precision size.
        SmallLoopLimit = 1.0001
        LargeLoopLimit = 0.9999

        For SecondLoop = FirstDV To LastDV

            ' The sign of DesignVariablePointer is used only for geometry 4, to choose width
            ' versus height. Its absolute value is the PipeObj index.
            DiscreteDV = Abs(DesignVariablePointer(SecondLoop))
            PipeRangeNum = GetPipeSizeRangeNumber(PipeObj(DiscreteDV).PipeSizeRangeName)

            ValueFound = False

            With PipeSizeRange(PipeRangeNum)
                ' Range sets with DiameterVariation set are not checked, so their variables never
                ' make the result False.
                If .DiameterVariation = False Then
                    If .Geometry <> 4 Then

                        For FirstLoop = 1 To PipeSizeRange(PipeRangeNum).NumDiscreteSizes

                            ObjValue = PipeSizeRange(PipeRangeNum).DiscreteSizeList(FirstLoop).TrueDiameter

                            If DesignVariableValue(SecondLoop) <= (SmallLoopLimit * ObjValue) And _
                                    DesignVariableValue(SecondLoop) >= (LargeLoopLimit * ObjValue) Then
                                ValueFound = True
                                Exit For     'problem with nested loop
                            End If

                        Next FirstLoop

                    Else

                        ' For geometry 4, a positive pointer is matched against the width list and
                        ' a negative one against the height list. A zero pointer searches neither
                        ' list, so the result is False.
                        If DesignVariablePointer(SecondLoop) > 0 Then
                            For FirstLoop = 1 To PipeSizeRange(PipeRangeNum).NumDiscreteWidths

                                ObjValue = PipeSizeRange(PipeRangeNum).DiscreteWidthList(FirstLoop).TrueDuctWidth

                                If DesignVariableValue(SecondLoop) <= (SmallLoopLimit * ObjValue) And _
                                        DesignVariableValue(SecondLoop) >= (LargeLoopLimit * ObjValue) Then
                                    ValueFound = True
                                    Exit For     'problem with nested loop
                                End If

                            Next FirstLoop
                        ElseIf DesignVariablePointer(SecondLoop) < 0 Then
                            For FirstLoop = 1 To PipeSizeRange(PipeRangeNum).NumDiscreteHeights

                                ObjValue = PipeSizeRange(PipeRangeNum).DiscreteHeightList(FirstLoop).TrueDuctHeight

                                If DesignVariableValue(SecondLoop) <= (SmallLoopLimit * ObjValue) And _
                                        DesignVariableValue(SecondLoop) >= (LargeLoopLimit * ObjValue) Then
                                    ValueFound = True
                                    Exit For     'problem with nested loop
                                End If
                            Next FirstLoop
                        End If
                    End If

                    ' The first variable with no matching size ends the search and returns False.
                    If ValueFound = False Then
                        DesignVariableIsDiscrete = False
                        Exit Function
                    End If

                End If
            End With

        Next SecondLoop
        DesignVariableIsDiscrete = True

    End Function

    ''' <summary>
    ''' Returns the user-facing pipe Number for the design variable being worked on, or 0 when none
    ''' is current.
    ''' </summary>
    Private Function GetPipeNumOfCurrentDesignVar() As Integer

        If CurrentDiscreteDV > 0 Then
            GetPipeNumOfCurrentDesignVar = PipeObj(Abs(DesignVariablePointer(CurrentDiscreteDV))).Number
        Else
            GetPipeNumOfCurrentDesignVar = 0
        End If

    End Function

    Public Function GetCurrentDesignVar() As Integer
        GetCurrentDesignVar = CurrentDiscreteDV
    End Function

    ''' <summary>
    ''' Joins DISCRT values 1..UBound(IDISCR) with commas. The count comes from IDISCR's upper
    ''' bound, so DISCRT needs at least that many entries.
    ''' </summary>
    Public Function GetDiscreteSizeArray() As String

        Dim Loop1 As Integer
        Dim StrIn As String

        StrIn = ""

        StrIn = ToSTR(DISCRT(1))
        For Loop1 = 2 To UBound(IDISCR)
            StrIn = StrIn & "," & DISCRT(Loop1)
        Next Loop1

        GetDiscreteSizeArray = StrIn

    End Function

    ''' <summary>
    ''' Closes the output file before any delete attempt, so the file is not still open when Kill
    ''' runs.
    ''' </summary>
    Public Sub CloseOptFile()

        If EXE_Mode Then On Error Resume Next

        If OptOutFileOpen Then
            CloseDOTOut()
            OptOutFileOpen = False
        End If

        ' When IPRINT is 0, the output file is removed rather than kept.
        If IPRINT = 0 Then
            If FileExists(OptOutFileName) Then
                Kill(OptOutFileName)
            End If
        End If
        ' A saved TempOptMethod is restored into OptimizationData.Method. It is then reset to
        ' optNone so a second call does not restore it again.
        If TempOptMethod > optMethodEnum.optNone Then
            OptimizationData.Method = TempOptMethod
        End If

        TempOptMethod = optMethodEnum.optNone

    End Sub

End Module
