Option Explicit On
Imports System.Math
Partial Module Optimization

    Public PipeConstraints As CConstraintManager
    Public PumpConstraints As CConstraintManager
    Public CVConstraints As CConstraintManager
    Public JctConstraints As CConstraintManager
    Public NumberOfProjectPipeSizeRanges As Integer
    Public PipeSizeRange() As PipeSizeRangeData
    Public NumberOfProjectCVLists As Integer
    Public CVLists() As CVListData
    Public NumberOfProjectPumpLists As Integer
    Public PumpLists() As PumpListData
    Public NumberOfProjectJctLists As Integer
    Public JctLists() As JctListData

    Public CostSettings As CostInfoType

    Public OptimizationData As OptimizationInfo

    Public OptDebugControl As OptDebugControlInfo

    Public GSCData As OptimizationInfo

    Public EnergyCostData As EnergyCostInfo

    'the Visualdoc stuff
    Private NRWK As Integer
    Private NRIWK As Integer
    ''' <summary>
    ''' A bound of 20 gives 21 elements, 0 to 20. The IPRMSave and RPRMSave copies are declared with
    ''' the same size.
    ''' </summary>
    Private RPRM(20) As Double
    Private IPRM(20) As Integer
    Private WK() As Double
    Private IWK() As Integer
    Private WK_Base0() As Double
    Private IWK_Base0() As Integer
    Private NumObjectives As Integer
    Private Method As Integer
    Private GoalSeekMethod As Integer
    Private objective As Double
    Private IPRINT As Integer
    Private MinMax As Integer
    Private DesignVariableValue() As Double
    Private DesignVariableLowerBound() As Double
    Private DesignVariableUpperBound() As Double
    Private ConstraintValue() As Double
    Private DesignVariableValue_Base0() As Double
    Private DesignVariableLowerBound_Base0() As Double
    Private DesignVariableUpperBound_Base0() As Double
    Private ConstraintValue_Base0() As Double
    Private NumConstraints As Integer
    Private NumDesignVariables As Integer
    Private ContinuousObjective As Double
    Private ContinuousDesignVariableValue() As Double
    Private ContinuousConstraintValue() As Double

    Private NRXBND As Integer
    Private NCXBND As Integer
    Private XBND() As Double
    Private SIZE_XBND As Integer
    Private IFIL As Integer
    Private BX() As Double
    Private IBX() As Integer
    Private BXL() As Double
    Private BXU() As Double
    Private XBST() As Double
    Private IPRDOC As Integer
    Private IDISCR() As Integer
    Private DISCRT() As Double
    Private IDISCR_Base0() As Integer
    Private DISCRT_Base0() As Double
    Private RPRM_GA(9) As Double
    Private IPRM_GA(9) As Integer
    ''' <summary>
    ''' Each of these arrays is declared with one element, so it is never Nothing before a ReDim.
    ''' ShiftArrayBase aliases an array with UBound 0 rather than copying it.
    ''' </summary>
    Private X_User(0) As Double
    Private X_Ref(0) As Integer
    Private DiscreteSetArray(0) As Double
    Private X_Generated(0) As Double
    Private X_Objectives(0) As Double
    Private valnParetoArray(0) As Integer
    Private valdParetoDvars(0) As Double
    Private valdParetoWorstCons(0) As Double
    Private valdParetoObjs(0) As Double
    Private IWK_GA(0) As Integer
    Private WK_GA(0) As Double

    Private j1 As Integer
    Private II As Integer
    Private JJ As Integer
    Private K1 As Integer
    Private FBST As Double
    Private CTSAV As Double
    Private NODE2 As Integer
    Private NODEST As Integer
    Private icount1 As Integer
    Private NOPT As Integer
    Private ICYC As Integer
    Private NSEP As Integer
    Private IFATHM As Integer
    Private NODES1 As Integer
    Private NODE1 As Integer
    Private N1 As Integer
    Private FBST1 As Object
    Private TotalNumberOfDiscretes As Integer
    Private FunctionCalls As Integer
    ''' <summary>
    ''' DISCRETE is 0, the default value of an Integer, so an unset Integer compared against these
    ''' reads as DISCRETE.
    ''' </summary>
    Public Const DISCRETE As Integer = 0
    Public Const CONTINUOUS As Integer = 1
    Private NumDiscreteDesignVariables As Integer

    '-----------------------------------------------------------------------------
    ' DOC.DLL Declarations
    '-----------------------------------------------------------------------------

    '-----------------------------------------------------------------------------
    ' End DOC.DLL Declarations
    '-----------------------------------------------------------------------------


    '-----------------------------------------------------------------------------
    ' Begin VISUALDOC.DLL Declarations
    ' Data Storage Subroutines moved to Dll to avoid common block issues in CIVL
    '-----------------------------------------------------------------------------
    Private Declare Sub DOT700 Lib "visualdoc.dll" Alias "_DOT700@12" _
    (ByRef mystring As String)

    Private Declare Sub DOT701 Lib "visualdoc.dll" Alias "_DOT701@4" _
    ()

    '-----------------------------------------------------------------------------
    ' End VISUALDOC.DLL Declarations
    '-----------------------------------------------------------------------------


    '-----------------------------------------------------------------------------
    ' Begin VISUALDOC.DLL Declarations
    ' (These include declarations for discrete version)
    ' Data Storage Subroutines moved to Dll to avoid common block issues in CIVL
    '-----------------------------------------------------------------------------

    '-----------------------------------------------------------------------------
    ' End VISUALDOC.DLL Declarations
    '-----------------------------------------------------------------------------



    '-----------------------------------------------------------------------------
    ' Begin VISUALDOC.DLL Declarations
    ' (These include declarations for discrete version)
    ' Data Storage Subroutines moved to Dll to avoid common block issues in CIVL
    '-----------------------------------------------------------------------------

    '-----------------------------------------------------------------------------
    ' End VISUALDOC.DLL Declarations
    '-----------------------------------------------------------------------------

    'Begin NSGA2.dll
    Private Declare Sub NSGA2 Lib "visualdoc.dll" _
    (ByRef Info As Integer, _
    ByRef InitRandom As Integer, _
    ByRef PointsInPop As Integer, _
    ByRef vardX_User As Double, _
    ByRef MaxIter As Integer, _
    ByRef NDV As Integer, _
    ByRef NCON As Integer, _
    ByRef NumObjectives As Integer, _
    ByRef vardXL As Double, _
    ByRef vardXU As Double, _
    ByRef varnX_Ref As Integer, _
    ByRef vardDiscreteSetArray As Double, _
    ByRef varnIPRM As Integer, _
    ByRef vardRPRM As Double, _
    ByRef vardX_Generated As Double, _
    ByRef vardX_Objectives As Double, _
    ByRef vardG As Double, _
    ByRef valnParetoArray As Integer, _
    ByRef valdParetoDvars As Double, _
    ByRef valdParetoWorstCons As Double, _
    ByRef valdParetoObjs As Double, _
    ByRef varnIWK As Integer, _
    ByRef vardWK As Double)



    '---------------------------------------------------------------------------------
    '  Begin OPT.dll Declarations
    '---------------------------------------------------------------------------------






    Public IPRMSaveContinuous(20) As Integer
    Public RPRMSaveContinuous(20) As Double
    Public IPRMSaveDiscrete(20) As Integer
    Public RPRMSaveDiscrete(20) As Double
    Private intParam(7) As Integer
    Private ConstraintPointer() As Integer

    Private ConstraintType() As Integer 'This is the type of constraint.  Now (V5.0)
    'Velocity, Pressure, HeadLoss and FlowBal are the
    'Constraint types.
    Private ConstraintInputValues() As Double
    Private ConstraintInputUserUnits() As String

    'Arrays to hold which object type,object set, object set parameter each constraint is for.
    Private ConstraintPointerObjType() As Integer 'Which object type this constraint is linked to (i.e. a pressure or velocity)
    'This information allows assignment of a constraint value to a specific object, and also by type.
    Private ConstraintPointerObjSetNum() As Integer 'Which object set this constraint is linked to (i.e. pipe 13 or all pipes)
    'This information allows assignment of a constraint value to a specific obect, or collection of objects.
    'All constraints are applied to an object type and object set (i.e. junction set, junction 14 etc.)
    'The object set parameter, if it is used to specify which set is used often or possibly in the future
    Private ConstraintPointerObjSetParam() As Integer 'Which object set parameter this constraint is linked to (This is a day passed).
    'This parameter would identify an attribute (i.e. user defined attribute 30, or a range of pipe index numbers.
    'This information allows assignment of a constraint value to a specific obect, or collection of objects.
    Private DesignVariablePointer() As Integer
    Private LinkedPipePointer() As Integer

    'Some module level variables used by the Optimization debug control form
    Private OptOutFileOpen As Boolean
    Private OptOutFileName As String
    Private OptErrFileName As String

    ''' <summary>
    ''' Single, so a Double objective stored here keeps only about 7 significant digits and may not
    ''' compare equal to the Double it came from.
    ''' </summary>
    Private BestFeasibleContinuousObjective As Single
    Private BestFeasibleDiscreteObjective As Single


    '--------------------------------------------------
    ' Global Search routine temporary variables.
    '--------------------------------------------------
    Private CurrentDiscreteDV As Integer
    Public NewDiscreteDV As Boolean
    Private GSAV() As Double
    Private GSAV_Base0() As Double
    Private DF() As Double
    Private A() As Double
    Private IC() As Integer
    Private XSAV As Double
    Private NXFD As Integer
    Private OBJS As Double
    Private DX1 As Double
    '--------------------------------------------------


    '--------------------------------------------------------------------------------
    '-------------------------------------------------
    ' Genetic Algorithm temporary variables and arrays
    '-------------------------------------------------
    Private pConGA() As Double      ' GA pointer to constraint array
    Private pObjGA() As Double      ' GA pointer to objective function value
    Private pDesignGA() As Integer  ' GA pointer to discrete design array
    Private pDVMax() As Integer     ' GA pointer to array of discrete design variable values
    '-----------------------


    ' Global 'flag' used to track whether an objective function evaluation is due to the best feasible solution found so far.
    Public PenaltyPhase As Integer
    Private NumGenSinceImproveGA As Integer
    Private NDiscreteGA As Integer
    Private NConvergeGA As Integer
    Private TempOptMethod As optMethodEnum
    Private bestGADiscretes() As Double
    Private currentGADiscretes() As Double
    Public InitialObjectiveValue As Double
    Public InitialObjectiveFeasible As Boolean
    Public OriginalDesignInitalCost As Double
    Private DiameterRelaxationIncreasing As Single
    Private DiameterRelaxationDecreasing As Single
    '----------------------------------------------------------------------------

    Public OptimizationUse As OptimizationUseEnum

    Private DVScaleValue() As Double

    Private GSCBeta As Double


    ''' <summary>
    ''' Returns Nothing for any value other than the three listed cases.
    ''' </summary>
    Public Function GetConstraintMaxMinText(ByVal MaxMinIndex As ConstraintMinMaxEnum) As String

        Dim MyString As String
        Select Case MaxMinIndex


            Case ConstraintMinMaxEnum.ConstraintMin
                MyString = "Minimum"


            Case ConstraintMinMaxEnum.ConstraintUndefined
                MyString = "Undefined"

            Case ConstraintMinMaxEnum.ConstraintMax
                MyString = "Maximum"

        End Select

        GetConstraintMaxMinText = MyString
        GetConstraintMaxMinText = GetConstraintMaxMinText
    End Function

    ''' <summary>
    ''' Copies a one-based array into a zero-based one (ShiftFromOneToZero True) or back. Element
    ''' i+1 of BaseOneArray pairs with element i of BaseZeroArray, so with UBound 5 and no
    ''' ArraySize, entries 1..5 map to 0..4. Any exception inside the Try is passed on to the
    ''' caller, leaving the arrays as they were at that point.
    ''' </summary>
    Friend Sub ShiftArrayBase(Of T)(ByRef BaseOneArray() As T, ByRef BaseZeroArray() As T, ByVal ShiftFromOneToZero As Boolean, Optional ByVal ArraySize As Integer = 0)

        Dim UpperIndex As Integer
        If ArraySize > 0 Then
            UpperIndex = ArraySize - 1
        Else
            ' Without ArraySize the count is the UBound of BaseOneArray, because its slot 0 is
            ' unused. This read sits outside the Try, so a Nothing BaseOneArray with no ArraySize
            ' raises to the caller.
            UpperIndex = UBound(BaseOneArray, 1) - 1
        End If

        Dim i As Integer
        Try
            ' Arrays with a UBound of 0 or below have nothing past slot 0 to copy and take the
            ' aliasing branch instead.
            If UBound(BaseOneArray, 1) > 0 Then
                If ShiftFromOneToZero Then
                    ReDim BaseZeroArray(UpperIndex)
                    For i = 0 To UpperIndex
                        BaseZeroArray(i) = BaseOneArray(i + 1)
                    Next i
                Else
                    ' This direction does not resize anything. BaseZeroArray must already hold
                    ' UpperIndex+1 elements and BaseOneArray UpperIndex+2. Otherwise the copy
                    ' stops at the exception, with the earlier elements already written.
                    For i = 0 To UpperIndex
                        BaseOneArray(i + 1) = BaseZeroArray(i)
                    Next i
                End If
            Else
                ' Taken in both directions: BaseZeroArray is made to refer to the same array
                ' object as BaseOneArray, so later writes through either name are seen through
                ' both.
                BaseZeroArray = BaseOneArray
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the total and criterion cost indexes for the cost types chosen by the cost
    ''' category. CostRange is one-based and slot 0 is never filled. A category other than monetary
    ''' or engineering leaves NumCostRange at 0 and CostRange as Nothing.
    ''' </summary>
    Public Sub CalcFinalCosts()

        ' Only in EXE_Mode does an error skip to the next statement; otherwise it propagates to
        ' the caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim CostRange() As optobjCostTypeEnum
        Dim NumCostRange As Integer
        Dim j As Integer

        ' Which costs to update?

        Select Case CostSettings.CostDataType


            Case optobjCategoryEnum.optobjCatMonetary

                If IsAutomatedSizingUsedAny() Then
                    NumCostRange = 4
                    ReDim CostRange(NumCostRange)
                    ' Slots 1 to 3 get the cost types whose enum values are 1, 2 and 3, and slot 4
                    ' is set below to the operation type. With NumCostRange 4 the array holds
                    ' indices 0..4.
                    For j = 1 To NumCostRange - 1
                        CostRange(j) = j
                    Next

                    ' After a stage has been solved the capital cost of the pipes are considered
                    ' sunk costs.  As a result we only consider the N+5 years of operating costs.
                    ' See also call to CalcUnDisPipeObjCostInfo in RunOptimizer.bas
                    CostRange(NumCostRange) = optobjCostTypeEnum.optobjCostTypeOperation

                Else
                    ' Copies the selected cost types one for one, so the count follows
                    ' CostSettings.NumCostTypes and is 0 when none are selected.
                    NumCostRange = CostSettings.NumCostTypes
                    ReDim CostRange(NumCostRange)
                    For j = 1 To NumCostRange
                        CostRange(j) = CostSettings.CostType(j)
                    Next
                End If


            Case optobjCategoryEnum.optobjCatEngineering

                NumCostRange = 1
                ' just the cap cost specified from CostSetting, assuming
                ' the purchase cost type is embedded in the capital number
                ReDim CostRange(NumCostRange)
                ' Only the first configured cost type is used; any further entries in
                ' CostSettings.CostType are ignored here.
                CostRange(NumCostRange) = CostSettings.CostType(1)

        End Select
        'update all costs based on cost range
        CalcAllCosts(NumCostRange, CostRange, Nothing, True, True) ' update total and criterion cost indexes

    End Sub

    Public Sub ResetCostReportParams(ByRef LocalUDT As OutputStyle)

    End Sub

    ' Checks to make sure that connected database fields
    ' for each object with an optimization level >0 are being used
    Public Function RemoveRangeSetDisconnectedDBs( _
    ByRef rangeSetIndex As Integer, Optional ByRef CheckOnly As Boolean = False) As Boolean

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim i As Integer, j As Integer
        Dim RestartSearch As Boolean

        ' Returns True when at least one listed database is missing or not connected. With
        ' CheckOnly, the first such entry ends the check and no entry is removed.
        RemoveRangeSetDisconnectedDBs = False

        With PipeSizeRange(rangeSetIndex)
            ' Removing an entry shifts the list and lowers NumCostDBsUsed, but the running For has
            ' already fixed its limit. So each removal restarts the scan from entry 1, until a
            ' full pass removes nothing.
            RestartSearch = True
            Do While RestartSearch
                RestartSearch = False
                For j = 1 To .NumCostDBsUsed
                    ' A %ALL% entry ends the scan, so entries listed after it are never checked.
                    If .CostDBDesc(j) = "%ALL%" Then
                        Exit For
                    Else
                        Dim DBDesc As String
                        DBDesc = .CostDBDesc(j)
                        i = CUSTOM.GetDBIndex(DBDesc)

                        ' Index 0 means the description matches no known database. The entry is
                        ' treated the same as one whose field is not connected.
                        If i = 0 Then
                            If Not CheckOnly Then
                                RemoveRangeSetCostDB(rangeSetIndex, DBDesc)
                                RestartSearch = True
                            End If
                            RemoveRangeSetDisconnectedDBs = True
                            Exit For
                        End If
                        With COMPDATA.DatabaseObj(i)
                            If Not .IsDBFieldConnected(12) Then
                                If Not CheckOnly Then
                                    RemoveRangeSetCostDB(rangeSetIndex, DBDesc)
                                    RestartSearch = True
                                End If
                                RemoveRangeSetDisconnectedDBs = True
                                Exit For
                            End If
                        End With
                    End If
                Next j
            Loop
            ' This also runs in CheckOnly mode. A set left with no databases, whether by removal
            ' or from the start, gets %ALL% added back.
            If .NumCostDBsUsed = 0 Then
                AddRangeSetCostDB(rangeSetIndex, "%ALL%")
            End If
        End With

    End Function

    Public Function AreThereValidGSCVariables() As Boolean

        Dim i As Integer
        Dim found As Boolean
        Dim JCTType As Integer


        found = False
        With COMPDATA.JctTagRegister

            For i = 1 To .NumTagsUsed
                JCTType = .TagNode(i).ObjJctType

                ' Becomes True at the first registered junction tag whose type is valid for the
                ' application and whose GSC variable max index is not negative. With no tags the
                ' result is False.
                If IsJctTypeValidForApp(JCTType) And GetGSCVarMaxIndex(JCTType) >= 0 Then
                    found = True
                    Exit For
                End If
            Next i
        End With


        AreThereValidGSCVariables = found
    End Function

    Private Function BuildFormatString(ByVal NumDecPlaces As Integer) As String


        Dim d As Integer
        Dim MyString As String

        ' Thousands separators with a fixed number of decimals: 2 gives #,##0.00, while zero or a
        ' negative count gives #,##0 with no decimal point.
        MyString = "#,##0"
        If NumDecPlaces > 0 Then
            MyString = MyString & "."
            For d = 1 To NumDecPlaces
                MyString = MyString & "0"
            Next d
        End If


        BuildFormatString = MyString


    End Function

    ''' <summary>
    ''' Caps how far each design variable may move from DesignVariableValueOld in one step.
    ''' DiameterRelaxationIncreasing and DiameterRelaxationDecreasing are fractions of the old
    ''' value. Both arrays are read one-based from 1 to NumDesignVariables, and a relaxation of zero
    ''' or less turns the cap off in that direction.
    ''' </summary>
    Private Sub ApplyDiameterRelaxation(ByVal DesignVariableValueOld() As Double)

        ' This routine relaxes the diameters based on the
        ' Diameter Relaxation variables
        Dim DiameterChange As Single
        Dim NewDiameterIncrease As Boolean, NewDiameterDecrease As Boolean
        Dim NewIncreaseDiameter As Double, NewDecreaseDiameter As Double
        Dim IDV As Long
        Dim NewCheckValue1 As Double, OldCheckValue1 As Double, NewCheckValue2 As Double, OldCheckValue2 As Double


        ' Diameter Relaxation, Relax the diameters based on the last change
        ' Adjust the value to reflect changed value set.
        For IDV = 1 To NumDesignVariables
            ' The change is relative when the old value is nonzero and absolute when it is zero.
            ' Old 10 and new 13 give 0.3, and so do old 0 and new 0.3. The result is held as a
            ' Single.
            If DesignVariableValueOld(IDV) <> 0.0 Then
                DiameterChange = Abs((DesignVariableValue(IDV) - DesignVariableValueOld(IDV)) / DesignVariableValueOld(IDV))
            Else
                DiameterChange = Abs(DesignVariableValue(IDV) - DesignVariableValueOld(IDV))
            End If
            If DesignVariableValue(IDV) <> DesignVariableValueOld(IDV) Then
                ' Example with neither value discrete: old 10, new 13 and increasing relaxation
                ' 0.2 give a change of 0.3 > 0.2, so the value becomes 10 * 1.2 = 12. A change of
                ' exactly 0.2 is not capped.
                If DesignVariableValue(IDV) > DesignVariableValueOld(IDV) And DiameterChange > DiameterRelaxationIncreasing And DiameterRelaxationIncreasing > 0.0 Then
                    NewIncreaseDiameter = DesignVariableValueOld(IDV) * (1.0F + DiameterRelaxationIncreasing)
                    ' Despite their names, in both branches NewDiameterIncrease holds the check
                    ' result for the new value and NewDiameterDecrease holds it for the old value.
                    DesignVariableValueDiscreteCheck(IDV, DesignVariableValue(IDV), NewDiameterIncrease, NewCheckValue1, NewCheckValue2)
                    ' In the mixed case, where only the new value passes the check, the value
                    ' taken comes from the check of the old value: OldCheckValue1 when increasing
                    ' and OldCheckValue2 when decreasing.
                    DesignVariableValueDiscreteCheck(IDV, DesignVariableValueOld(IDV), NewDiameterDecrease, OldCheckValue1, OldCheckValue2)
                    If NewDiameterIncrease And NewDiameterDecrease Then
                        'Do nothing,because the new value is discrete,and the old value is discrete
                    ElseIf Not NewDiameterIncrease And Not NewDiameterDecrease Then
                        'The new value is not discrete,and the old value is not discrete
                        DesignVariableValue(IDV) = NewIncreaseDiameter
                    ElseIf NewDiameterIncrease And Not NewDiameterDecrease Then
                        'The new value is discrete,and the old value is not discrete
                        DesignVariableValue(IDV) = OldCheckValue1
                    ElseIf Not NewDiameterIncrease And NewDiameterDecrease Then
                        'The new value is not discrete,and the old value is discrete
                        DesignVariableValue(IDV) = NewIncreaseDiameter
                    End If
                ElseIf DesignVariableValue(IDV) < DesignVariableValueOld(IDV) And DiameterChange > DiameterRelaxationDecreasing And DiameterRelaxationDecreasing > 0.0 Then
                    ' Downward example with neither value discrete: old 10, new 6 and decreasing
                    ' relaxation 0.25 give a change of 0.4, so the value becomes 10 * 0.75 = 7.5.
                    NewDecreaseDiameter = DesignVariableValueOld(IDV) * (1.0F - DiameterRelaxationDecreasing)
                    DesignVariableValueDiscreteCheck(IDV, DesignVariableValue(IDV), NewDiameterIncrease, NewCheckValue1, NewCheckValue2)
                    DesignVariableValueDiscreteCheck(IDV, DesignVariableValueOld(IDV), NewDiameterDecrease, OldCheckValue1, OldCheckValue2)
                    If NewDiameterIncrease And NewDiameterDecrease Then
                        'Do nothing,because the new value is discrete,and the old value is discrete
                    ElseIf Not NewDiameterIncrease And Not NewDiameterDecrease Then
                        'The new value is not discrete,and the old value is not discrete
                        DesignVariableValue(IDV) = NewDecreaseDiameter
                    ElseIf NewDiameterIncrease And Not NewDiameterDecrease Then
                        'The new value is discrete,and the old value is not discrete
                        DesignVariableValue(IDV) = OldCheckValue2
                    ElseIf Not NewDiameterIncrease And NewDiameterDecrease Then
                        'The new value is not discrete,and the old value is discrete
                        DesignVariableValue(IDV) = NewDecreaseDiameter
                    End If
                End If
            End If
        Next IDV

    End Sub

    ''' <summary>
    ''' Returns 0 when the checks pass or the user answers Yes or No in every dialog. Returns -30
    ''' when the range set or pipe dialog is cancelled and -31 when the junction dialog is
    ''' cancelled. Each dialog lists items found by a check-only pass, and nothing is removed unless
    ''' the answer is Yes.
    ''' </summary>
    Public Function ChkPipeAndJctCostDBs() As Integer

        ' This function checks to see if the cost database fields for
        ' optimizable pipes and junctions are connected.

        If EXE_Mode = True And ErrorTrap = True Then
            ' Unlike the other routines here, errors are skipped only when both EXE_Mode and
            ' ErrorTrap are set.
            On Error Resume Next
        End If

        Dim msg() As String
        Dim BodyStart As Integer, i As Integer, j As Integer, NumFound As Integer
        Dim IList() As Integer
        Dim X1 As InfoForm
        Dim X2 As InfoForm
        Dim X3 As InfoForm


        ' Cost database checks not needed if simple ranking option active
        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then
            ' Engineering objectives skip every check, the junction one included.
            ChkPipeAndJctCostDBs = 0
            Exit Function
        End If

        If IsAutomatedSizingUsedAny() Then

            ' Check for range sets used by optimizable pipes
            NumFound = 0
            For i = 1 To NumberOfProjectPipeSizeRanges

                If IsRangeSetBeingUsed(i) Then

                    ' Check-only pass: the set is just recorded here, and removal waits for the
                    ' user's answer below.
                    If RemoveRangeSetDisconnectedDBs(i, True) Then
                        NumFound = NumFound + 1
                        ' IList is shared by all three checks. NumFound is reset before each one
                        ' and ReDim Preserve only grows the array, so entries past NumFound left
                        ' from an earlier check are ignored.
                        ReDim Preserve IList(NumFound)
                        IList(NumFound) = i
                    End If

                End If
            Next i

            If NumFound > 0 Then

                ' Configure message
                BodyStart = 4
                ' Slots 1 to 4 hold the header lines and item names start at BodyStart+1. With 3
                ' items, msg runs 0..7 and the names fill 5..7; slot 0 is unused.
                ReDim msg(NumFound + BodyStart)

                For i = NumFound To 1 Step -1

                    msg(i + BodyStart) = PipeSizeRange(IList(i)).Name

                Next i

                msg(1) = "These pipe size range sets have one or more specific cost databases "
                msg(2) = "specified that are no longer connected or have the Pipe Cost field"
                msg(3) = "unselected. Do you want to remove them from the pipes before proceeding?"
                msg(4) = " "


                X1 = New InfoForm

                With X1

                    .Text = "Range Set Cost Data Not Available"
                    If .HelpTopic = 0 Then .HelpTopic = 3007

                    .LBL_Header.Text = "The following range sets have unavailable cost databases:"
                    .LBL_Question.Text = "Do you want to remove the unavailable databases for these items?"

                    .ShowYesNoCancelWithArray(msg, NumFound + BodyStart, True)
                    .ShowData()

                    X1.ShowDialog()

                    ' A response of 0 counts as cancel and returns before the pipe and junction
                    ' checks run.
                    If .ResponseYesorNo = 0 Then
                        X1.Dispose()
                        ChkPipeAndJctCostDBs = -30
                        Exit Function
                    End If

                    ' Any other answer keeps the databases and moves on to the next check.
                    If .ResponseYesorNo = MsgBoxResult.Yes Then
                        For j = 1 To NumFound
                            RemoveRangeSetDisconnectedDBs(IList(j), False)
                        Next j

                    End If
                    X1.Dispose()

                End With

            End If
        End If

        ' Check for pipes with cost db fields not selected
        NumFound = 0
        ' The pipe check runs only when ShowFullCostInfo is true. The junction check below does
        ' not depend on it.
        If ShowFullCostInfo() Then

            For i = 1 To MaxPipeIndex
                If PipeObj(i).OptimizeFlag > 0 Then

                    ' With automated sizing, only pipes whose flag is positive, below 3 and not 1
                    ' are checked.
                    If IsAutomatedSizingUsedAny() Then
                        ' Don't include pipes that have been solved under Result Analysis (although they may have optimize flag 7). 
                        If PipeObj(i).OptimizeFlag = 1 Or PipeObj(i).OptimizeFlag >= 3 Then
                        Else
                            If PipeObj(i).RemoveDisconnectedDBs(True) Then
                                NumFound = NumFound + 1
                                ReDim Preserve IList(NumFound)
                                IList(NumFound) = i
                            End If
                        End If
                    Else
                        If PipeObj(i).RemoveDisconnectedDBs(True) Then
                            NumFound = NumFound + 1
                            ReDim Preserve IList(NumFound)
                            IList(NumFound) = i
                        End If
                    End If
                End If
            Next i
        End If

        If NumFound > 0 Then

            ' Configure message
            BodyStart = 4
            ReDim msg(NumFound + BodyStart)

            For i = NumFound To 1 Step -1
                msg(i + BodyStart) = PipeObj(IList(i)).NumberAndName(True, 3, False)
            Next i

            msg(1) = "These pipes have one or more specific cost databases specified that"
            msg(2) = "are no longer connected or have the Pipe Cost field unselected. Do"
            msg(3) = "you want to remove them from the pipes before proceeding?"
            msg(4) = " "


            X2 = New InfoForm

            With X2

                .Text = "Pipe Cost Data Not Available"
                If .HelpTopic = 0 Then .HelpTopic = 3007

                .LBL_Header.Text = "The following pipes have unavailable cost databases:"
                .LBL_Question.Text = "Do you want to remove the unavailable databases for these items?"

                .ShowYesNoCancelWithArray(msg, NumFound + BodyStart, True)

                X2.ShowDialog()

                If .ResponseYesorNo = 0 Then
                    X2.Dispose()
                    ChkPipeAndJctCostDBs = -30
                    Exit Function
                End If

                If .ResponseYesorNo = MsgBoxResult.Yes Then
                    For j = 1 To NumFound
                        PipeObj(IList(j)).RemoveDisconnectedDBs(False)
                    Next j

                End If
                X2.Dispose()

            End With


        End If

        ' Check for junctions with cost database fields not selected
        ' Allow adjust cost option for junctions too
        NumFound = 0
        For i = 1 To MaxJctIndex
            ' Junctions are checked in every sizing mode, for any optimization level above 0.
            If JctObj(i).JctOptimizationLevel > 0 Then
                If JctObj(i).RemoveDisconnectedDBs(True) Then
                    NumFound = NumFound + 1
                    ReDim Preserve IList(NumFound)
                    IList(NumFound) = i
                End If
            End If
        Next i

        If NumFound > 0 Then


            ' Configure message
            BodyStart = 4
            ReDim msg(NumFound + BodyStart)

            For i = NumFound To 1 Step -1
                msg(i + BodyStart) = JctObj(IList(i)).NumberAndName(True, 1, False)
            Next i

            msg(1) = "These junctions have one or more specific cost databases specified that"
            msg(2) = "are no longer connected or have the Junction Cost field unselected. Do"
            msg(3) = "you want to remove them from the junctions before proceeding?"
            msg(4) = " "


            X3 = New InfoForm

            With X3

                .Text = "Junction Cost Data Not Available"
                If .HelpTopic = 0 Then .HelpTopic = 3007

                .LBL_Header.Text = "The following junctions have unavailable cost databases:"
                .LBL_Question.Text = "Do you want to remove the unavailable databases for these items?"

                .ShowYesNoCancelWithArray(msg, NumFound + BodyStart, True)

                X3.ShowDialog()

                If .ResponseYesorNo = 0 Then
                    X3.Dispose()
                    ChkPipeAndJctCostDBs = -31
                    Exit Function
                End If

                If .ResponseYesorNo = MsgBoxResult.Yes Then
                    For j = 1 To NumFound
                        JctObj(IList(j)).RemoveDisconnectedDBs(False)
                    Next j
                End If
                X3.Dispose()

            End With


        End If

    End Function

    ' Calculates the wall thickness of a Unique Pipe.
    Public Function GetWallThicknessInch(ByRef PipeIndex As Integer) As Single

        Dim WallThickness As Single
        Dim WallThickness1 As Single
        Dim WallThickness2 As Single

        ' Indices 1 to 4 match the outputs of GetClosestDiscretePipe and slot 0 is unused. Slots 3
        ' and 4 are filled but not read here.
        Dim TempUPipeIndex(4) As Integer
        Dim Fraction(4) As Single
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' Re-rating for corrosion allowance
        ' if pipe diameter is extrapolated for optimization, then GetClosest function should be executed first 
        ' before calculating corroded wall thickness

        If PipeObj(PipeIndex).Geometry <> 0 Then
            ' Only pipes with Geometry 0 get a thickness; any other geometry returns 0.
            GetWallThicknessInch = 0
            Exit Function
        End If

        If PipeObj(PipeIndex).OptimizeFlag >= 3 Then
            ' Interpolated sizing: the pipe lies between two unique pipes, and their wall
            ' thicknesses are blended using Fraction(1) and Fraction(2).
            GetClosestDiscretePipe(PipeIndex, Fraction(1), Fraction(2), TempUPipeIndex(1), TempUPipeIndex(2), Fraction(3), Fraction(4), TempUPipeIndex(3), TempUPipeIndex(4))


            With UniquePipeSet(TempUPipeIndex(1))
                WallThickness1 = GetMaterialWallThickness_Inch(.MaterialName, .MaterialSize, .MaterialType)
            End With

            ' When Fraction(2) is 0 or less, the first unique pipe's thickness is used unscaled.
            If Fraction(2) > 0 Then
                With UniquePipeSet(TempUPipeIndex(2))
                    WallThickness2 = GetMaterialWallThickness_Inch(.MaterialName, .MaterialSize, .MaterialType)
                End With
                ' Re-rating for corrosion allowance
                If WallThickness1 > 0 And WallThickness2 > 0 Then
                    ' Example: 0.25 in at fraction 0.6 and 0.375 in at fraction 0.4 give 0.15 +
                    ' 0.15 = 0.30 in. If either thickness is 0 or below, the result is 0 rather
                    ' than a partial blend.
                    WallThickness = WallThickness1 * Fraction(1) + WallThickness2 * Fraction(2)
                Else
                    WallThickness = 0.0
                End If
            Else

                WallThickness = WallThickness1

            End If


        Else

            With PipeObj(PipeIndex)
                ' Pipes that are not interpolated use their own material, solver size and solver
                ' material type.
                WallThickness = GetMaterialWallThickness_Inch(.Material, .SolverSize, .SolverMaterialType)
            End With

        End If


        ' Returned in inches as a Single; 0 means no thickness was available.
        GetWallThicknessInch = WallThickness


    End Function

End Module
