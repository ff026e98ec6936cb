' Maps objective cost types and categories between enum values, display text and numeric IDs, and
' advances the continuous optimizer by one step each time OptimizeContinuous is called. The name
' helpers build on each other: an ID is reduced to a cost type, which is turned into text, and the
' text lookups scan enum ranges and compare against the same name functions. OptimizeContinuous
' reads and writes module-level arrays (design variables, bounds, constraints, work and parameter
' arrays) and passes them to a solver routine. Unless UseOldVRDMethods is set, it first copies
' them into zero-based buffers. Info and GetGradient are passed by reference, so their values
' carry from one call to the next, and Info = 0 marks the first call of a run.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Module Optimization

#Region "NLP Library Common Area"

    ''' <summary>
    ''' Returns display text for a cost type. With AddRecurringText, material and installation get
    ''' the suffix " (NR)" and maintenance, downtime and operation get " (R)", the same split
    ''' RecurringCostItem uses. The flow volume, surface and weight types never get a suffix, and an
    ''' unknown value gives an empty string.
    ''' </summary>
    Public Function GetObjectiveCostTypeName(ByRef CostTypeIndex As optobjCostTypeEnum, Optional ByRef AddRecurringText As Boolean = False) As String

        ' When EXE_Mode is set, runtime errors are skipped and execution continues with the next
        ' statement; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Select Case CostTypeIndex
            Case optobjCostTypeEnum.optobjCostTypeMaterial
                GetObjectiveCostTypeName = "Material"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (NR)"
            Case optobjCostTypeEnum.optobjCostTypeInstallation
                GetObjectiveCostTypeName = "Installation"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (NR)"
            Case optobjCostTypeEnum.optobjCostTypeMaintenance
                GetObjectiveCostTypeName = "Maintenance"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (R)"
            Case optobjCostTypeEnum.optobjCostTypeDowntime
                GetObjectiveCostTypeName = "Downtime Revenue Loss"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (R)"
            Case optobjCostTypeEnum.optobjCostTypeOperation
                GetObjectiveCostTypeName = "Operation/Energy"
                If AddRecurringText Then GetObjectiveCostTypeName = GetObjectiveCostTypeName & " (R)"
            Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                GetObjectiveCostTypeName = "Flow Volume"
            Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                GetObjectiveCostTypeName = "Pipe Inner Surface Area"
            Case optobjCostTypeEnum.optobjCostTypePipeWeight
                GetObjectiveCostTypeName = "Pipe Weight"
            Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                GetObjectiveCostTypeName = "Pipe and Fluid Weight"
            Case Else
                GetObjectiveCostTypeName = ""
        End Select

    End Function

    ''' <summary>
    ''' Maps text back to a cost-per value by trying every value from costperItem up to 12 against
    ''' GetCostPerText, so the first value whose text matches wins. Text that matches none of them
    ''' returns -1.
    ''' </summary>
    Public Function GetCostPerFromText(ByRef InString As String) As costperEnum

        Dim CostPerIndex As costperEnum

        ' NA is handled before the scan and maps straight to costperItem.
        If InString = "NA" Then
            Return costperEnum.costperItem
        End If

        For CostPerIndex = costperEnum.costperItem To 12
            If GetCostPerText(CostPerIndex) = InString Then
                Return CostPerIndex
            End If
        Next

        Return -1

    End Function

    Public Function RecurringCostItem(ByRef InString As String) As Boolean

        ' Only material and installation are non-recurring, and only maintenance, downtime and operation are
        ' recurring. Any other type is logged and the function returns False by default.
        Select Case GetObjectiveCostTypeFromName(InString, True)
            Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
                Return False
            Case optobjCostTypeEnum.optobjCostTypeMaintenance, optobjCostTypeEnum.optobjCostTypeDowntime, optobjCostTypeEnum.optobjCostTypeOperation
                Return True
            Case Else
                WriteLog()
        End Select

    End Function

    ''' <summary>
    ''' Chains the two lookups: digits taken from the ID select the cost type, which is then named
    ''' with the same suffix rules.
    ''' </summary>
    Public Function GetObjectiveCostTypeNameFromID(ByRef LocalCostID As Integer, Optional ByRef AddRecurringText As Boolean = False) As String

        If EXE_Mode Then On Error Resume Next

        GetObjectiveCostTypeNameFromID = GetObjectiveCostTypeName(GetObjectiveCostTypeFromID(LocalCostID), AddRecurringText)

    End Function

    Public Function GetObjectiveCostTypeFromID(ByRef LocalCostID As Integer) As optobjCostTypeEnum

        If EXE_Mode Then On Error Resume Next

        Dim CostIDString As String

        CostIDString = ToSTR(LocalCostID)
        ' Keeps the last six characters, then the first two of those, which are the fifth and
        ' sixth digits from the right. Example: 1234567 gives "234567", then "23", so cost type
        ' 23. An ID shorter than six digits keeps its own first two digits, so 4512 gives 45.
        CostIDString = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(CostIDString, 6), 2)
        GetObjectiveCostTypeFromID = CInteger(CostIDString, False)

    End Function

    ''' <summary>
    ''' Scans the category values from 0 through optobjCatProject and returns the first whose name
    ''' from GetObjectiveCategoryName equals the given text. When nothing matches, the result is 0,
    ''' the same value the scan starts from.
    ''' </summary>
    Public Function GetObjectiveCategoryFromName(ByRef ObjCatName As String) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim ObjCatIndex As optobjCategoryEnum

        For ObjCatIndex = 0 To optobjCategoryEnum.optobjCatProject
            If GetObjectiveCategoryName(ObjCatIndex) = ObjCatName Then
                Return ObjCatIndex
            End If
        Next

        Return 0

    End Function

    ''' <summary>
    ''' Only the monetary, engineering and non-monetary categories have text; any other value gives
    ''' an empty string.
    ''' </summary>
    Public Function GetObjectiveCategoryName(ByRef ObjType As optobjCategoryEnum) As String

        If EXE_Mode Then On Error Resume Next

        'get the text for the basic objective category
        Select Case ObjType
            Case optobjCategoryEnum.optobjCatMonetary
                GetObjectiveCategoryName = "Monetary Cost"
            Case optobjCategoryEnum.optobjCatEngineering
                GetObjectiveCategoryName = "Engineering Parameter"
            Case optobjCategoryEnum.optobjCatNonMonetary
                GetObjectiveCategoryName = "Non-Monetary Parameter"
            Case Else
                GetObjectiveCategoryName = ""
        End Select

    End Function

    Public Sub OptimizeContinuous(ByRef Info As Integer, Optional ByRef GetGradient As Boolean = False)

        Dim GradientInfo As Long
        Dim FirstCall As Boolean
        Dim IDISCR(1) As Long
        Dim DISCRT(1) As Double
        ' Indexed 0 to NumDesignVariables to match the layout of DesignVariableValue. It is filled
        ' only when a diameter relaxation factor is positive.
        Dim SavedDesignVariableValue(NumDesignVariables) As Double
        Dim ConIndex As Integer

        FirstCall = False

        ' The optimizer step runs only with at least one design variable, OptimizeLevel 4 or
        ' higher and the Optimize use. The GSC use below skips the level check, and any other case
        ' leaves Info and all arrays unchanged.
        If NumDesignVariables > 0 And OptimizationData.OptimizeLevel >= 4 And OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then

            If DiameterRelaxationIncreasing > 0 Or DiameterRelaxationDecreasing > 0 Then
                ' Copies elements 0 to NumDesignVariables before the solver moves them, so that
                ' ApplyDiameterRelaxation can compare against the values from before this step.
                Array.Copy(DesignVariableValue, SavedDesignVariableValue, NumDesignVariables + 1)
            End If

            Select Case OptimizationData.Method
                ' Methods up to 3, and methods 6 and 9, take the single-call solver path; method 4
                ' takes the path with a separate gradient stage. Any other method calls no solver
                ' but still runs the counter and error checks below.
                Case Is <= 3, 6, 9
                    ' Info of 0 on entry marks the start of a run, so the parameter arrays are
                    ' saved after this call.
                    If Info = 0 Then FirstCall = True

                    If UseOldVRDMethods Then
                        OPTIM(Info, intParam(1), DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), ConstraintValue(1), RPRM(1), IPRM(1), WK(1), IWK(1), objective)
                    Else
                        ' The solver receives the _Base0 buffers starting at element 0, so each
                        ' array is copied into its _Base0 twin before the call and copied back
                        ' afterwards. Without the copy-back, the solver's results would not reach
                        ' the arrays the rest of the module reads.
                        ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                        ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                        ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                        ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                        ShiftArrayBase(WK, WK_Base0, True, NRWK)
                        ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                        DOT(Info, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue_Base0(0), DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), objective, 0, ConstraintValue_Base0(0), RPRM(1), IPRM(1), WK_Base0(0), NRWK, IWK_Base0(0), NRIWK)
                        ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                        ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                        ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                        ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                        ShiftArrayBase(WK, WK_Base0, False, NRWK)
                        ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                    End If

                    If FirstCall Then
                        ' Copies elements 0 to 19 of IPRM and RPRM once per run, after the solver
                        ' has handled the first call.
                        Array.Copy(IPRM, IPRMSaveContinuous, 20)
                        Array.Copy(RPRM, RPRMSaveContinuous, 20)
                    End If

                Case 4
                    ' GetGradient carries across calls. While it is False the main solver step
                    ' runs; once it is True, calls go straight to the gradient stage until that
                    ' stage reports completion.
                    If Not GetGradient Then
                        If UseOldVRDMethods Then
                            ALLDOTC(Info, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), objective, MinMax, ConstraintValue(1), RPRM(1), IPRM(1), WK(1), NRWK, IWK(1), NRIWK, DISCRT(1), IDISCR(1))
                        Else
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                            ShiftArrayBase(WK, WK_Base0, True, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                            ALLDOT(Info, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue_Base0(0), DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), objective, MinMax, ConstraintValue_Base0(0), RPRM(1), IPRM(1), WK_Base0(0), NRWK, IWK_Base0(0), NRIWK, DISCRT(1), IDISCR(1))
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                            ShiftArrayBase(WK, WK_Base0, False, NRWK)
                            ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                        End If

                        ' Info = 2 from the solver starts the gradient stage. GradientInfo 0 makes
                        ' DOT003 begin fresh, and the current constraint values 1 to
                        ' NumConstraints are saved in GSAV for it.
                        If Info = 2 Then
                            GetGradient = True
                            GradientInfo = 0
                            For ConIndex = 1 To NumConstraints
                                GSAV(ConIndex) = ConstraintValue(ConIndex)
                            Next
                        End If
                    Else
                        ' Already inside the gradient stage, so DOT003 is told to continue with
                        ' GradientInfo 1.
                        GradientInfo = 1
                    End If

                    If GetGradient Then
                        If UseOldVRDMethods Then
                            DOT003(GradientInfo, objective, NumDesignVariables, DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), IPRM(20), IWK(1), ConstraintValue(1), GSAV(1), RPRM(9), RPRM(10), WK(1), WK(NumDesignVariables + 1), XSAV, NXFD, OBJS, DX1, IPRM(1), RPRM(1))
                        Else
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                            ShiftArrayBase(GSAV, GSAV_Base0, True, 0)
                            DOT003(GradientInfo, NumDesignVariables, objective, DesignVariableValue_Base0(0), DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), IPRM(20), IWK_Base0(0), ConstraintValue_Base0(0), GSAV_Base0(0), RPRM(9), RPRM(10), IPRM(1), WK(1), WK(NumDesignVariables + 1), XSAV, NXFD, OBJS, DX1)
                            ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                            ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                            ShiftArrayBase(GSAV, GSAV_Base0, False, 0)
                        End If

                        ' DOT003 returning 0 ends the gradient stage, and the next call resumes
                        ' the main solver. Trace: on call A, ALLDOT returns Info 2, the stage
                        ' starts and DOT003 returns 1, so GetGradient stays True. On call B,
                        ' ALLDOT is skipped, 1 is passed, DOT003 returns 0 and GetGradient is
                        ' cleared.
                        If GradientInfo = 0 Then GetGradient = False
                    End If
            End Select

            ' A non-negative IPRM(19) counts this pass in FunctionCalls and flags the iteration as
            ' a function call.
            If IPRM(19) >= 0 Then
                FunctionCalls = FunctionCalls + 1
                OptimizationData.OptIterIsFunctionCall = True
            Else
                OptimizationData.OptIterIsFunctionCall = False
            End If

            ' IPRM(18) values 1 to 4 become SolverError -101 to -104, so 3 gives -103. A value of
            ' 0, a negative value, or 5 and above leaves SolverError as it was.
            If IPRM(18) > 0 And IPRM(18) < 5 Then
                SolverError = -100 - IPRM(18)
            End If

            If DiameterRelaxationIncreasing > 0 Or DiameterRelaxationDecreasing > 0 Then
                ' Runs after the copy-back, so the relaxation sees the solver's new values
                ' alongside the saved ones.
                ApplyDiameterRelaxation(SavedDesignVariableValue)
            End If

        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then

            ' The GSC use always takes the single-call solver path, with no method choice and no
            ' diameter relaxation.
            FirstCall = False

            If NumDesignVariables > 0 Then
                If Info = 0 Then FirstCall = True

                If UseOldVRDMethods Then
                    OPTIM(Info, intParam(1), DesignVariableValue(1), DesignVariableLowerBound(1), DesignVariableUpperBound(1), ConstraintValue(1), RPRM(1), IPRM(1), WK(1), IWK(1), objective)
                Else
                    ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, True, NumDesignVariables)
                    ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, True, NumDesignVariables)
                    ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, True, NumDesignVariables)
                    ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, True, 0)
                    ShiftArrayBase(WK, WK_Base0, True, NRWK)
                    ShiftArrayBase(IWK, IWK_Base0, True, NRIWK)
                    DOT(Info, Method, IPRINT, NumDesignVariables, NumConstraints, DesignVariableValue_Base0(0), DesignVariableLowerBound_Base0(0), DesignVariableUpperBound_Base0(0), objective, 0, ConstraintValue_Base0(0), RPRM(1), IPRM(1), WK_Base0(0), NRWK, IWK_Base0(0), NRIWK)
                    ShiftArrayBase(DesignVariableValue, DesignVariableValue_Base0, False, NumDesignVariables)
                    ShiftArrayBase(DesignVariableLowerBound, DesignVariableLowerBound_Base0, False, NumDesignVariables)
                    ShiftArrayBase(DesignVariableUpperBound, DesignVariableUpperBound_Base0, False, NumDesignVariables)
                    ShiftArrayBase(ConstraintValue, ConstraintValue_Base0, False, 0)
                    ShiftArrayBase(WK, WK_Base0, False, NRWK)
                    ShiftArrayBase(IWK, IWK_Base0, False, NRIWK)
                End If

                If FirstCall Then
                    Array.Copy(IPRM, IPRMSaveContinuous, 20)
                    Array.Copy(RPRM, RPRMSaveContinuous, 20)
                End If

                If IPRM(19) >= 0 Then
                    FunctionCalls = FunctionCalls + 1
                    OptimizationData.OptIterIsFunctionCall = True
                Else
                    OptimizationData.OptIterIsFunctionCall = False
                End If

                If IPRM(18) > 0 And IPRM(18) < 5 Then
                    SolverError = -100 - IPRM(18)
                End If
            Else
                ' With no design variables there is nothing to solve, so Info is reset to 0, the
                ' value that marks a first call on the next entry.
                Info = 0
            End If

        End If

    End Sub

#End Region

End Module
