Option Strict Off
Option Explicit On

Imports System.Math

''' <summary>
''' One goal: its saved definition, cached object indices, and values converted between user and
''' solver units. Indices are refreshed by SetObjectIndices after structural changes.
''' </summary>
Friend Class CgscGoal
    '
    '*** Class CgscGoal
    '*** Stores the data for each goal in the Goal Seek and Control Data Manager
    '
    '*** Public Variables
    '
    Public GoalID As Integer 'ID # for the goal. Establishes the order of the goals and is 1,2,3,.... in the Data Input and Output Manager
    ''' <summary>
    ''' True when the goal value is object 1 minus object 2.
    ''' </summary>
    Public Differential As Boolean
    Public ObjectType As Integer 'Pipe, tee, etc. or group
    Public Object1Tag As String 'Tag of the object in the goal. Tag of group for group goals. For differential goals, this is the first object in the goal.
    Public Object2Tag As String 'For differential goals, this is the second. Ignore for group goals.
    Public Object1Location As Integer 'Location index for the Object 1, in Location order in the Data Manager. Ignore for group goals.
    Public Object2Location As Integer 'Location index for the Object 2, in Location order in the Data Manager. Ignore for group goals.
    Public ParameterType As Integer 'Type of paramater to goal
    Public GoalOperator As Integer 'Type of operator (MIN, MAX, =, <=, >=). Applicable to groups only.
    Public GoalValue As Single 'Goal value (if not differential) or differential value. This is the user's goal value
    Public GoalValueUnits As String 'Units to goal value and differential value (if differnetial). Note that differntial goals always have the same units.
    Public TransientTableName As String 'Transient variation table (if non-steady). Set GoalSteady = false
    Public GoalWeighting As Single 'Weighting factor, normally = 1. When Specified, applies to this goal when multiple goals
    ''' <summary>
    ''' False skips setup checks and index refresh. SetupSolver clears it on a junction type
    ''' mismatch.
    ''' </summary>
    Public Apply As Boolean
    '
    '*** Public variables used for performance. They are the indices into storage arrays of the objects. They are assigned once 
    '*** until there is a structural change, when SetObjectIndices() is called for each goal when needed, eg, in 
    '*** CopyGoals_Renamed() and CalculateGSCGoal_Renamed().
    '
    Public ObjectIndex1 As Integer 'Pipe index or junction index. Index to group, for groups
    ''' <summary>
    ''' 0 when the tag is not found.
    ''' </summary>
    Public ObjectIndex2 As Integer 'Pipe index or junction index for differential goals. Ignore for groups
    '
    '*** Public Variables used for performance and GroupMaxMin goals
    '
    Public GroupMaxMinJctType As Integer 'Set junction type when groups are used. Also, used for GroupSum goals. Updated in SetObjectIndices.
    '
    '*** Public Variable used by code. No need to store
    '
    Public GoalValueSolver As Single 'Goal value in solver units (g, SI, EP). Same as Goal Value, unless GoalValueUnits exists
    ''' <summary>
    ''' Read only when the goal is not steady.
    ''' </summary>
    Public TransientTable As CRawDataSet 'To hold transient table. Set it when TransientTableName = "" (after Manager copied to Solver)
    ''' <summary>
    ''' Set only by SetupSolver.
    ''' </summary>
    Public SolveGoalInUserUnits As Boolean 'To indicate that this goal should be solved in USER units instead of SOLVER units.
    '
    '*** Private variables
    '
    Private mvarInitialValue As Single 'Initial value of the goal parameter in solver units. Basis for setting control point
    Private mvarGoalSteady As Boolean 'True if goal application is steady
    Private mvarMaxMinObjIndex As Integer 'Index of the pipe or junction which is the max or min. JctIndex is positive, pipe index is negative
    ''' <summary>
    ''' Set by SetGoalValueSolver.
    ''' </summary>
    Private mvarGoalActualSolver As Single 'Final goal value in solver units. Used in CalculateGSCGoal_Renamed
    Private mvarGoalActualUser As Single 'Final goal value in user units.
    '
    '******************************************
    '*** Public Methods/Property Get/Let    ***
    '******************************************
    '
    Public Function BuildData() As String
        '
        '*** Purpose:
        '*** Returns a string of all the contents for one goal
        '*** Used in SolverTempModule.ConstructSolutionDataString()
        '
        '*** Declaration of variables
        '
        Dim DataString As String
        '
        '*** Start of executable code
        '
        DataString = CDecimalWrite(ToSTR(GoalID))
        ' Field order here must match the reads in ParseData. Apply, the object indices and the
        ' solver-side values are not written.
        DataString = DataString & "," & CBooleanWrite(Differential)
        DataString = DataString & "," & CDecimalWrite(ToSTR(ObjectType))
        DataString = DataString & "," & Object1Tag
        DataString = DataString & "," & Object2Tag
        DataString = DataString & "," & CDecimalWrite(ToSTR(Object1Location))
        DataString = DataString & "," & CDecimalWrite(ToSTR(Object2Location))
        DataString = DataString & "," & CDecimalWrite(ToSTR(ParameterType))
        DataString = DataString & "," & CDecimalWrite(ToSTR(GoalOperator))
        DataString = DataString & "," & CDecimalWrite(ToSTR(GoalValue))
        DataString = DataString & "," & GoalValueUnits
        ' The table name passes through RemoveFluidComma here and AddFluidComma in ParseData.
        DataString = DataString & "," & RemoveFluidComma(TransientTableName, "", True)
        DataString = DataString & "," & CDecimalWrite(ToSTR(GoalWeighting))
        '
        BuildData = DataString
        '
    End Function
    '
    '
    Public Sub ParseData(ByRef DataString As String)
        '
        '*** Purpose:
        '*** Sets the contents for one goal based on the string passed in
        '*** Used in WebsiteSolverMod.InterpretWebsiteSolutionGoals()
        '
        '*** Declaration of local variables
        '
        Dim PointerLocation As Integer
        Dim ErrorCode As Integer
        Dim TableNameString As String
        '
        '*** Start of executable code
        '
        PointerLocation = 1 'One-based index, as VB does
        ErrorCode = 0
        '
        GetLongData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, GoalID, ErrorCode)
        GetBooleanData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, Differential, ErrorCode)
        GetIntegerData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, ObjectType, ErrorCode)
        GetStringData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, Object1Tag, ErrorCode, True)
        GetStringData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, Object2Tag, ErrorCode, True)
        GetIntegerData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, Object1Location, ErrorCode)
        GetIntegerData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, Object2Location, ErrorCode)
        GetIntegerData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, ParameterType, ErrorCode)
        GetIntegerData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, GoalOperator, ErrorCode)
        GetSingleData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, GoalValue, ErrorCode)
        GetStringData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, GoalValueUnits, ErrorCode, True)
        GetStringData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, TableNameString, ErrorCode, True)
        TransientTableName = AddFluidComma(TableNameString, True)
        GetSingleData(DataString, PointerLocation, sepTypeEnum.sepType_ValueFirst, GoalWeighting, ErrorCode)
        '
        If EmptyString(TransientTableName) Then
            mvarGoalSteady = True
        Else
            mvarGoalSteady = False
        End If
        '
        SetObjectIndices()
        '
        UpdateGroupObjectType()
        '
    End Sub
    '
    Private Sub Class_Initialize_Renamed()
        '
        Me.GoalValueUnits = "None"
        ' Defaults for a new goal: weighting 1 and solving in solver units.
        Me.TransientTableName = "None"
        Me.GoalWeighting = 1
        Me.SolveGoalInUserUnits = False
        '
    End Sub
    '
    Public Sub New()
        '
        MyBase.New()
        '
        '*** Initialize variables
        '
        Class_Initialize_Renamed()
        '
    End Sub
    '
    Public Function SetupSolver(ByRef ErrorString As String) As Boolean
        '
        '*** Purpose
        '*** This routine verifies that the goal has everything needed for solution. This routine also
        '*** converts the goal value and the differential value to solver units. 
        '
        Dim AmbPressTarget As String
        Dim FSolverConv As Single
        Dim AmbPressSolver As Single
        Dim ObjectType_Int As Integer
        Dim GoalUnitType As Integer
        '
        If EXE_Mode Then On Error Resume Next
        '
        SetupSolver = True
        '
        If Not Apply Then Exit Function
        '
        '*** Start of executable code
        '
        SetObjectIndices()
        '
        '*** Verify object still exists
        '
        Select Case ObjectType
            Case ObjectTypeEnum.ObjectTypePipe
                If ObjectIndex1 = 0 Then
                    SetupSolver = False
                    ErrorString = ErrorString & vbCrLf & "Pipe " & Object1Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                End If
                If Me.Differential Then
                    If Me.ObjectIndex2 = 0 Then
                        SetupSolver = False
                        ErrorString = ErrorString & vbCrLf & "Pipe " & Object2Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                    End If
                End If
            Case Is > ObjectTypeEnum.ObjectTypePipe
                If ObjectIndex1 = 0 Then
                    SetupSolver = False
                    ErrorString = ErrorString & vbCrLf & "Junction " & Object1Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                End If
                If Me.Differential Then
                    If Me.ObjectIndex2 = 0 Then
                        SetupSolver = False
                        ErrorString = ErrorString & vbCrLf & "Junction " & Object2Tag & " is used as a goal, but doesn't exists in the current scenario. Cannot use goal."
                    End If
                End If
            Case Is < ObjectTypeEnum.ObjectTypePipe
                'Must be a group
                If Me.ObjectIndex1 = 0 Then
                    SetupSolver = False
                    ErrorString = ErrorString & vbCrLf & "Group " & Object1Tag & " is used as a goal, but it no longer exists. Cannot use goal."
                End If
            Case Else
                'Program error
        End Select
        '
        Me.SolveGoalInUserUnits = False  'Initialize
        '
        '*** Save the solver version of the goal in GoalValueSolver. 
        '*** Also set conversion factor and the appropriate user unit string.
        '*** Note that differentials all get the same units as GoalValueUnits, e.g K - K = Kelvins here. Differential units
        '*** are also the same as the solver unit version of GoalValueUnits
        '
        If UnitsExist(GoalValueUnits) Then
            '
            If Me.ObjectType = ObjectTypeEnum.ObjectTypeGroup Then
                '
                '*** Need to know whether most of group consists of Tees or Wyes
                '
                UpdateGroupObjectType()
                '
                ObjectType_Int = Me.GroupMaxMinJctType
            Else
                ObjectType_Int = ObjectType
            End If

            ' The unit family depends on object type, parameter and whether the goal is
            ' differential. The family base unit is the solver unit targeted.
            GoalUnitType = GetGSCGoalUnitType(ObjectType_Int, ParameterType, Differential)

            AmbPressTarget = UnitFamily(GoalUnitType).BaseUnit
            FSolverConv = GetConversionFactor(GoalUnitType, GoalValueUnits, AmbPressTarget)
            '
        Else
            '
            'There are no unit strings for this variable
            '
            GoalUnitType = -1 'Set to -1 to avoid program errors
            FSolverConv = 1
            '
        End If
        '
        If GoalValue > GetSpecialOutputFlags(0, True) Then
            Select Case GoalUnitType
                Case UnitFamilyEnum.UnitOrder_Pressure
                    ' Absolute units, or a constant ambient pressure, need no local ambient. Gage
                    ' units with varying ambient need it at the goal object. For a pipe it comes
                    ' from the pipe index and location. For a junction it comes from the junction
                    ' elevation at Object1Location.
                    If IsPressAbsolute(GoalValueUnits) Or SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                        GoalValueSolver = ConvertPressure(GoalValue, GoalValueUnits, AmbPressTarget, -1) 'Absolute or const P amb, no ambient adjustment
                    Else
                        Select Case ObjectType
                            Case ObjectTypeEnum.ObjectTypePipe
                                AmbPressSolver = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, ObjectIndex1, Me.Object1Location, 0, 0)
                            Case Is > 0
                                AmbPressSolver = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjectIndex1).JctElevation(Me.Object1Location), 0)
                            Case Else
                                '*** Program error
                        End Select
                        '*** If gage, convert to absolute
                        GoalValueSolver = ConvertPressure(GoalValue, GoalValueUnits, AmbPressTarget, AmbPressSolver)
                    End If
                ' Converted through ConvertPressure with -1, so no ambient adjustment applies.
                Case UnitFamilyEnum.UnitOrder_SquaredPressure, UnitFamilyEnum.UnitOrder_Head 'Do not need to adjust for AmbPress
                    'ObjectIndex1 is a PipeIndex or JctIndex. PLE must be converted to pressure or head here because default SI units for
                    'JctPLossParam(PLossParamJctEnum.jctPLoss_PLossAdjust, ObjectIndex1) are m^2/s^2 and m, respectively
                    GoalValueSolver = ConvertPressure(GoalValue, GoalValueUnits, AmbPressTarget, -1) 'Absolute or const P amb, no ambient adjustment
                ' Temperatures go to deg. R, not to the family base unit. A differential uses the
                ' scale factor only, because an offset cancels in a difference: 10 deg. C of
                ' difference becomes 18 deg. R. An absolute value uses the full conversion with
                ' offset: 32 deg. F becomes 491.67 deg. R.
                Case UnitFamilyEnum.UnitOrder_Temperature
                    If Me.Differential Then
                        GoalValueSolver = GoalValue * GetConversionFactor(UnitOrder_Tempdiff, GoalValueUnits, "deg. R")
                    Else
                        GoalValueSolver = ConvertTemperature(GoalValue, GoalValueUnits, "deg. R")
                    End If
                Case UnitFamilyEnum.UnitOrder_MassFlow
                    ' With a Pro2 or Pro3 database, concentration balance on and standard or
                    ' normal flow units, the target is left in user units (factor 1).
                    ' SolveGoalInUserUnits is set so GetPipeSolverValue and GetJctSolverValue
                    ' request outputs in GoalValueUnits. It also makes SetGoalValueSolver skip the
                    ' conversion back.
                    If (SystemData.DatabaseSource = DatabaseSourceEnum.DatabaseSourcePro2 Or SystemData.DatabaseSource = DatabaseSourceEnum.DatabaseSourcePro3) And SolutionData.ConcentrationBalance Then
                        If IsStdNormFlow(GoalValueUnits) Then
                            FSolverConv = 1
                            Me.SolveGoalInUserUnits = True
                        End If
                    End If
                    GoalValueSolver = FSolverConv * GoalValue

                Case Else
                    '*** NOT POSSIBLE ***
                    GoalValueSolver = FSolverConv * GoalValue
            End Select
        Else
            GoalValueSolver = GoalValue
        End If
        '
        mvarMaxMinObjIndex = 0
        '
        If Me.ObjectType > ObjectTypeEnum.ObjectTypePipe Then
            ObjectIndex1 = JctIndexFromTag(CInteger(Object1Tag, False))
            '
            If Me.ObjectType <> JctObj(ObjectIndex1).JctType Then
                SetupSolver = False
                ErrorString = ErrorString & vbCrLf & "Junction " & Object1Tag & " is a " & JunctionTypeText(JctObj(ObjectIndex1).JctType) & " but the Goal Seek & Control Manager has it as a " & JunctionTypeText(ObjectType) & "."
                ErrorString = ErrorString & vbCrLf & "Redefine goal in Goal Seek & Control Manager."
                Me.Apply = False
            End If
            '
            If Differential Then
                ObjectIndex2 = JctIndexFromTag(CInteger(Object2Tag, False))
                If Me.ObjectType <> JctObj(ObjectIndex2).JctType Then
                    SetupSolver = False
                    ErrorString = ErrorString & vbCrLf & "Junction " & Object2Tag & " is a " & JunctionTypeText(JctObj(ObjectIndex2).JctType) & " but the Goal Seek & Control Manager has it as a " & JunctionTypeText(ObjectType) & "."
                    ErrorString = ErrorString & vbCrLf & "Redefine goal in Goal Seek & Control Manager."
                    Me.Apply = False
                End If
            End If
        End If
        '
        UpdateGroupObjectType()
        '
    End Function
    '
    '
    Public Function GetGoalSolverValue(Optional ByRef Time As Single = 0) As Single
        '
        '*** Purpose:
        '*** Returns a goal's value in solver units, depending on whether it is steady or variable
        '
        '*** Declaration of local variables
        '
        If Me.GoalSteady Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Or (Not XTSEnabled) Then
            GetGoalSolverValue = Me.GoalValueSolver
        Else
            GetGoalSolverValue = Me.TransientTable.GetInterpolatedValueSolverUnits(Time, 1, True, 0, False, False, False)
        End If
        '
    End Function
    '
    '
    Public Sub CopyMeFrom_DEAD(ByRef OtherGoal As CgscGoal)
    End Sub
    '
    Public Function GetCurrentSolverValue() As Single
        '
        '*** Purpose:
        '*** Returns a goals current value and final value for convergence tests. For most goals, the 
        '*** value is the output of Optimization.GetGSCGoalOutParam. Some goals, like GroupSum
        '*** require that all the object values be added up and won't exist here. Also negative APressure
        '*** to gages must be converted to absolute here as well. 
        '
        '*** Declaration of local variables
        '
        Dim GroupJctIndex As Integer
        Dim GroupPipeIndex As Integer
        Dim ObjLocIndex As Integer
        Dim ValsArraySize As Integer
        Dim MaxMinIndex As Integer
        Dim OutParam As Integer
        Dim PipeOutParam As Integer
        Dim ObjectIndex As Integer
        Dim ErrVals() As Double
        Dim JctIndices() As Integer
        '
        '*** Start of executable code
        '
        If EXE_Mode Then On Error Resume Next
        '
        '*** The goal's ObjectIndex should still be correct since these indices are set when they don't exist 
        '
        '*** Set up for the case of group goal with differential pressure
        '
        Select Case ObjectType
            Case ObjectTypeEnum.ObjectTypeGroup 'Group goals. Non-group goals are out of this case statement.
                Dim ThisGroup As CGroup
                ThisGroup = WkspGroups(Me.ObjectIndex1)
                'Get the current value of each object variable in the group that is used for this goal
                If ThisGroup.NumJcts > 0 Then
                    ValsArraySize = ThisGroup.NumJcts
                    ' Arrays are 1-based with slot 0 unused. JctIndices records the object index
                    ' for each slot so the position from MaxMinSet maps back to a pipe or junction
                    ' index.
                    ReDim ErrVals(ValsArraySize)
                    ReDim JctIndices(ValsArraySize)
                    For ObjLocIndex = 1 To ValsArraySize
                        GroupJctIndex = ThisGroup.JctIndex(ObjLocIndex)
                        ErrVals(ObjLocIndex) = GetJctSolverValue(GroupJctIndex, Me.Object1Location)
                        JctIndices(ObjLocIndex) = GroupJctIndex
                    Next ObjLocIndex
                End If
                If ThisGroup.NumPipes > 0 Then
                    ValsArraySize = ThisGroup.NumPipes
                    ReDim ErrVals(ValsArraySize)
                    ReDim JctIndices(ValsArraySize)
                    For ObjLocIndex = 1 To ValsArraySize
                        ObjectIndex = ThisGroup.PipeIndex(ObjLocIndex)
                        ErrVals(ObjLocIndex) = GetPipeSolverValue(ObjectIndex, Me.Object1Location)
                        JctIndices(ObjLocIndex) = ObjectIndex
                    Next ObjLocIndex
                End If
                '
                ThisGroup = Nothing
                '
                '*** Next determine the current value of this goal
                '
                Select Case Me.GoalOperator
                    ' MaxMinSet returns the extreme value and its slot, and the slot is stored as
                    ' the object holding it. Other operators log and return 0.
                    Case GoalOperatorEnum.GoalOperator_MIN
                        GetCurrentSolverValue = MaxMinSet(ValsArraySize, ErrVals, MaxMinEnum.MinFlag, MaxMinIndex)
                        Me.mvarMaxMinObjIndex = JctIndices(MaxMinIndex)
                    Case GoalOperatorEnum.GoalOperator_MAX
                        GetCurrentSolverValue = MaxMinSet(ValsArraySize, ErrVals, MaxMinEnum.MaxFlag, MaxMinIndex)
                        Me.mvarMaxMinObjIndex = JctIndices(MaxMinIndex)
                    Case Else
                        WriteLog() 'Program error
                End Select
            ' A GroupSum goal adds one output over every pipe and junction in the group.
            ' ParameterType picks the junction output and the matching pipe output number. The
            ' result stays 0 when the group was not found or has no members.
            Case ObjectTypeEnum.ObjectTypeGrouping
                'GroupSum goal
                If Me.ObjectIndex1 > 0 And WkspGroups(Me.ObjectIndex1).NumJcts + WkspGroups(Me.ObjectIndex1).NumPipes > 0 Then
                    Select Case Me.ParameterType
                        Case GroupSumGoalTypeEnum.GroupSumGoal_QuantitySum
                            OutParam = JctOutputParamEnum.jctFlowOrPRRate
                            PipeOutParam = 3
                        Case GroupSumGoalTypeEnum.GroupSumGoal_HeatLossSum
                            OutParam = JctOutputParamEnum.jctQHexLoss
                            PipeOutParam = 4
                        Case GroupSumGoalTypeEnum.GroupSumGoal_AccumQuantity
                            OutParam = TankOutputParamEnum.tankAccumFlowOrPRRate
                            PipeOutParam = 18
                        Case GroupSumGoalTypeEnum.GroupSumGoal_Power
                            OutParam = PumpSumOutputParamEnum.pumpsumPower
                            PipeOutParam = 69
                    End Select
                    'Get the dvals for each item in group. Set them to zero if closed or negative.
                    Dim GroupJctErrVals() As Double
                    Dim GroupPipeErrVals() As Double
                    Dim ThisGroup As CGroup
                    Dim i As Integer
                    '
                    ThisGroup = WkspGroups(Me.ObjectIndex1)
                    '
                    If ThisGroup.NumJcts > 0 Then
                        '
                        ReDim GroupJctErrVals(MaxJctIndex)
                        '
                        For i = 1 To ThisGroup.NumJcts
                            '
                            GroupJctIndex = ThisGroup.JctIndex(i)
                            '
                            GetJctOutputVars(GroupJctErrVals, OutParam, "", GroupJctIndex, False, -1, False, 3)
                            ' Values below the threshold count as 0 in the sum. For spray
                            ' junctions under QuantitySum or HeatLossSum, the peak value is read
                            ' into the same slot instead.
                            If GroupJctErrVals(GroupJctIndex) < GetSpecialOutputFlags(0, False) Then
                                GroupJctErrVals(GroupJctIndex) = 0
                                If JctObj(GroupJctIndex).JctType = ObjectTypeEnum.ObjectTypeSpray Then
                                    Select Case Me.ParameterType
                                        Case GroupSumGoalTypeEnum.GroupSumGoal_QuantitySum
                                            GetJctOutputVars(GroupJctErrVals, jctSolverOutputParamEnum.hexPeakValAS, "", GroupJctIndex, False, -1, False, 3) 'Peak value based on convergence parameter
                                            GroupJctErrVals(GroupJctIndex) = GroupJctErrVals(GroupJctIndex) 'Peak value based on convergence parameter
                                        Case GroupSumGoalTypeEnum.GroupSumGoal_HeatLossSum
                                            GetJctOutputVars(GroupJctErrVals, jctSolverOutputParamEnum.hexPeakValHL, "", GroupJctIndex, False, -1, False, 3) 'Peak value based on convergence parameter
                                            GroupJctErrVals(GroupJctIndex) = GroupJctErrVals(GroupJctIndex) 'Peak value based on convergence parameter
                                        Case Else
                                    End Select
                                End If
                            End If

                        Next i
                    End If
                    '
                    If ThisGroup.NumPipes > 0 Then
                        ReDim GroupPipeErrVals(MaxPipeIndex)
                        '
                        For i = 1 To ThisGroup.NumPipes
                            '
                            GroupPipeIndex = ThisGroup.PipeIndex(i)
                            '
                            GetPipeOutputVars(GroupPipeErrVals, PipeOutParam, "", GroupPipeIndex, False, False, -1, False, 3)
                            If GroupPipeErrVals(GroupPipeIndex) < GetSpecialOutputFlags(0, False) Then GroupPipeErrVals(GroupPipeIndex) = 0
                        Next i
                    End If
                    '
                    '*** Next add up the values - convert to solver units. Note that these units are user units or solver units based on goal units. 
                    '
                    GetCurrentSolverValue = 0
                    '
                    With ThisGroup
                        For i = 1 To .NumJcts
                            GroupJctIndex = .JctIndex(i)
                            GetCurrentSolverValue = GetCurrentSolverValue + GroupJctErrVals(GroupJctIndex)
                        Next i
                        '
                        For i = 1 To .NumPipes
                            GroupPipeIndex = .PipeIndex(i)
                            GetCurrentSolverValue = GetCurrentSolverValue + GroupPipeErrVals(GroupPipeIndex)
                        Next i
                    End With
                    '
                End If
            Case ObjectTypeEnum.ObjectTypePipe
                ' A differential is object 1 minus object 2. With a pipe goal of 120 at object 1
                ' and 100 at object 2, the value is 20.
                If Me.ObjectIndex1 > 0 Then
                    GetCurrentSolverValue = GetPipeSolverValue(Me.ObjectIndex1, Me.Object1Location)
                End If
                If Me.Differential Then
                    If Me.ObjectIndex2 > 0 Then
                        GetCurrentSolverValue = GetCurrentSolverValue - GetPipeSolverValue(Me.ObjectIndex2, Me.Object2Location)
                    End If
                End If
            Case Is > ObjectTypeEnum.ObjectTypePipe 'Junctions
                If Me.ObjectIndex1 > 0 Then
                    GetCurrentSolverValue = GetJctSolverValue(Me.ObjectIndex1, Me.Object1Location)
                End If
                If Me.Differential Then
                    If Me.ObjectIndex2 > 0 Then
                        GetCurrentSolverValue = GetCurrentSolverValue - GetJctSolverValue(Me.ObjectIndex2, Me.Object2Location)
                    End If
                End If
        End Select
        '
    End Function
    '
    Public Function CheckGoal(ByRef ErrorString As String, ByRef ObjectIndex As Integer, ByRef ObjectTag As String) As Boolean
        '
        '*** Purpose:
        '*** Checks whether a goal is doable from a temporary error check (no object index). Returns true if it is ok.
        '
        '*** Declaration of variables
        '
        Dim ErrMessage As String
        '
        '*** Start of executable code
        '
        CheckGoal = True
        '
        If ObjectIndex > 0 Then 'Check for being deleted
            If ObjectType = ObjectTypeEnum.ObjectTypePipe Then
                If ObjectIndex > MaxPipeIndex Then
                    Exit Function
                End If
            ElseIf ObjectType > ObjectTypeEnum.ObjectTypePipe Then
                If ObjectIndex > MaxJctIndex Then
                    Exit Function
                End If
            End If
            '
            '*** No errors before this point. See if object can be used in goal seek on XPS
            '
            Select Case Me.ObjectType
                Case ObjectTypeEnum.ObjectTypeGroup
                    ' Group goals accept only groups of one junction type. Group types not listed
                    ' here pass.
                    Select Case GetGroupType(ObjectIndex, True)
                        Case GroupTypeUniformJctType
                        Case GroupTypeMultipleJctTypes
                            CheckGoal = False
                            ErrMessage = "is based on a Group which has multiple types of junctions."
                            ErrMessage = ErrMessage & " This type of goal only works with Groups which have all the same type of junction."
                        Case GroupTypeBothJctAndPipe
                            CheckGoal = False
                            ErrMessage = "is based on a Group which has both pipes and junctions."
                            ErrMessage = ErrMessage & " This type of goal only works with Groups which have either all pipes or all junctions of the same type."
                        Case GroupTypeEmptyGroup
                            CheckGoal = False
                            ErrMessage = "is based on a group which has missing pipes and/or junctions in this scenario."
                        Case GroupTypeOccupied_NoJPPipes
                            CheckGoal = False
                            ErrMessage = "does not have any pipes or junctions."
                        Case GroupTypeBase_WithSUB
                            CheckGoal = False
                            ErrMessage = "has subgroups, which are not allowed in goal seek and control."
                    End Select
                Case ObjectTypeEnum.ObjectTypeGrouping
                    ' Pipes or junctions, but not both, are accepted for a sum. Group types not
                    ' listed pass.
                    Select Case GetGroupType(ObjectIndex, True)
                        Case GroupTypeBothJctAndPipe 'Pipes or Junctions, not both, are ok for this goal type
                        Case GroupTypeEmptyGroup
                            CheckGoal = False
                            ErrMessage = "is based on a group which has missing pipes and/or junctions in this scenario."
                        Case GroupTypeOccupied_NoJPPipes
                            CheckGoal = False
                            ErrMessage = "does not have any pipes or junctions."
                        Case GroupTypeBase_WithSUB
                            CheckGoal = False
                            ErrMessage = "has subgroups, which are not allowed in goal seek and control."
                        Case Else
                    End Select
                    ' The group-sum branch of GetCurrentSolverValue always requests outputs in
                    ' solver units (empty unit string), whatever SolveGoalInUserUnits says.
                    ' SetupSolver switches a mass-flow goal to user units when dynamic gas mixing
                    ' is on and the units are standard or normal flow. Such a sum would then be
                    ' compared against a user-unit target, so this combination is rejected here.
                    If (SystemData.DatabaseSource = DatabaseSourceEnum.DatabaseSourcePro2 Or SystemData.DatabaseSource = DatabaseSourceEnum.DatabaseSourcePro3) And SolutionData.ConcentrationBalance Then
                        If IsStdNormFlow(GoalValueUnits) Then
                            'Cannot have sum of flow goals with normal/standard mass flow in dyn gas mix cases
                            CheckGoal = False
                            ErrMessage = "is a group sum goal which cannot use dynamic gas mixing and 'Normal' or 'Standard' volumetric flow rate units at the same time."
                        End If
                    End If
                Case ObjectTypeEnum.ObjectTypePipe
                    Select Case Me.ParameterType
                        Case PipeCaseGoalParameterEnum.PipeGoal_Flow, PipeCaseGoalParameterEnum.PipeGoal_VDot, PipeCaseGoalParameterEnum.PipeGoal_MDot, PipeCaseGoalParameterEnum.PipeGoal_Velocity, PipeCaseGoalParameterEnum.PipeGoal_PLoss, PipeCaseGoalParameterEnum.PipeGoal_PINAvg, PipeCaseGoalParameterEnum.PipeGoal_PCrit, PipeCaseGoalParameterEnum.PipeGoal_TFlow, PipeCaseGoalParameterEnum.PipeGoal_RhoHeatHead
                            ' A pipe counts as closed by its special condition or by a non-empty
                            ' PipeClosedBy.
                            If (PipeObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_Closed) Or (Len(PipeObj(ObjectIndex).PipeClosedBy) > 0) Then
                                CheckGoal = False
                                ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but it is closed and has no flow."
                            End If
                        ' These heat-transfer parameters need heat-transfer modeling, and then an
                        ' open pipe.
                        Case PipeCaseGoalParameterEnum.PipeGoal_QOut, PipeCaseGoalParameterEnum.PipeGoal_HLoss, PipeCaseGoalParameterEnum.PipeGoal_QOutTcPOutX, PipeCaseGoalParameterEnum.PipeGoal_HLossDepart, PipeCaseGoalParameterEnum.PipeGoal_HLossTcPOutX, PipeCaseGoalParameterEnum.PipeGoal_TW, PipeCaseGoalParameterEnum.PipeGoal_TOut, PipeCaseGoalParameterEnum.PipeGoal_HeatFluxMax, PipeCaseGoalParameterEnum.PipeGoal_TOutTcPOutX, PipeCaseGoalParameterEnum.PipeGoal_ConvCoeff, PipeCaseGoalParameterEnum.PipeGoal_TAveTcPAve, PipeCaseGoalParameterEnum.PipeGoal_WettedPerimLen
                            If Not IsHeatTransferModeled() Then
                                CheckGoal = False
                                ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                            ElseIf (PipeObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_Closed) Or (Len(PipeObj(ObjectIndex).PipeClosedBy) > 0) Then
                                CheckGoal = False
                                ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but is closed and has no flow."
                            End If
                        Case PipeCaseGoalParameterEnum.PipeGoal_ConvCoeffConv
                            If Not IsHeatTransferModeled() Then
                                CheckGoal = False
                                ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                            ElseIf Not (PipeObj(ObjectIndex).HeatTransferModel = HeatTransferModelEnum.HeatTransferModel_ConvectivePlusBuriedPipe) And Not (PipeObj(ObjectIndex).HeatTransferModel = HeatTransferModelEnum.HeatTransferModel_PipeLevel) Then
                                CheckGoal = False
                                ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " and it's heat transfer model must be Convective but it's not."
                            ElseIf (PipeObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_Closed) Or (Len(PipeObj(ObjectIndex).PipeClosedBy) > 0) Then
                                CheckGoal = False
                                ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but is closed and has no flow."
                            End If
                    End Select
                Case ObjectTypeEnum.ObjectTypeMultipleJct
                Case ObjectTypeEnum.ObjectTypeTee 'Check for EPC conditions here
                    With JctObj(ObjectIndex).JBranch
                        Select Case Me.ParameterType
                            Case JctBranchCaseGoalParameterEnum.TeeGoal_FlowBranch1, JctBranchCaseGoalParameterEnum.TeeGoal_FlowBranch2
                                ' Branch flow goals are allowed only on a tee with at most two
                                ' pipes.
                                If JctObj(ObjectIndex).NumberOfPipes > 2 Then
                                    CheckGoal = False
                                    ErrMessage = "has more than two pipes."
                                End If
                            Case JctBranchCaseGoalParameterEnum.TeeGoal_FracBranch1, JctBranchCaseGoalParameterEnum.TeeGoal_FracBranch2, JctBranchCaseGoalParameterEnum.TeeGoal_PLoss1, JctBranchCaseGoalParameterEnum.TeeGoal_PLoss2
                                'No problems possible from a goal since a change here won't cause invalid data like above
                            Case Else
                                WriteLog() 'Program error
                        End Select
                    End With
                Case ObjectTypeEnum.ObjectTypeControlValve 'Check for EPC conditions here
                    With JctObj(ObjectIndex).JControlValve
                        Select Case Me.ParameterType
                            Case JctValveGoalParameterEnum.Valve_Flow, JctValveGoalParameterEnum.Valve_MDot 'No EPC here
                                If (JctObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_Closed) Then
                                    CheckGoal = False
                                    ErrMessage = "has a closed special condition."
                                ElseIf (.ValveType = PRControlValveTypeEnum.PressureControlValve_inVSoutP) And (JctObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_None) Then 'Check special condition flow for possible closed special condi
                                    CheckGoal = False
                                    ErrMessage = "has a goal for flow while the valve itself is a flow control valve."
                                    ErrMessage = ErrMessage & " This type of goal only works with pressure control valves."
                                End If
                            Case JctValveGoalParameterEnum.Valve_P1, JctValveGoalParameterEnum.Valve_P1Head
                                If (.ValveType = PRControlValveTypeEnum.PressureControlValve_inPoutP Or .ValveType = PRControlValveTypeEnum.PressureControlValve_inPoutVS) And (JctObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_None) Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for pressure/head while the valve itself is a pressure control valve."
                                    ErrMessage = ErrMessage & " This type of goal only works with pressure drop or flow control valves."
                                End If
                            Case JctValveGoalParameterEnum.Valve_Ploss
                                If (.ValveType = PRControlValveTypeEnum.PressureDropControlValve) And (JctObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_None) Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for pressure/head loss while the valve itself is a pressure drop control valve."
                                    ErrMessage = ErrMessage & " This type of goal only works with non-pressure drop control valves."
                                End If
                            Case JctValveGoalParameterEnum.Valve_Cv
                                If JctObj(ObjectIndex).SpecialCondition <> SpecialconditionEnum.SpecialCondition_None Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for valve Cv but also has a special condition."
                                End If
                            Case JctValveGoalParameterEnum.Valve_Kv
                                If JctObj(ObjectIndex).SpecialCondition <> SpecialconditionEnum.SpecialCondition_None Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for valve Kv but also has a special condition."
                                End If
                            Case JctValveGoalParameterEnum.Valve_OpenPct
                                ' Open-percent goals need at least two open-percent data points.
                                If .OpenPctInfo.NumDataPoints <= 1 Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for valve open percent but does not have open percent data."
                                End If
                            Case JctValveGoalParameterEnum.Valve_QOut
                                If Not IsHeatTransferModeled() Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                                ElseIf (JctObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_Closed) Or (Len(JctObj(ObjectIndex).JctClosedBy) > 0) Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but is closed and has no flow."
                                End If
                            Case Else
                                WriteLog() 'Program error
                        End Select
                    End With
                Case ObjectTypeEnum.ObjectTypeTank 'Check for EPC conditions here
                Case ObjectTypeEnum.ObjectTypeHeatExchanger
                    With JctObj(ObjectIndex).JHeatExch
                        Select Case Me.ParameterType
                            Case JctHEXGoalParameterEnum.HEXGoal_HeatLoss 'No EPC here
                                If Not IsHeatTransferModeled() Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                                ElseIf .HexType = HeatExchangerTypeEnum.HexType_AssignedHeatRate Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for heat rate but is an assigned heat rate heat exchanger."
                                    ErrMessage = ErrMessage & " This type of goal only works on non-assigned heat rate heat exchangers."
                                End If
                            Case JctHEXGoalParameterEnum.HEXGoal_TOut
                                If Not IsHeatTransferModeled() Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for " & GetGSCGoalText(ObjectType, ParameterType) & " but heat transfer is not being modeled."
                                ElseIf (.HexType = HeatExchangerTypeEnum.HexType_FlowModel_SpecTOut_CalcQ Or .HexType = HeatExchangerTypeEnum.HexType_CalcRequiredQ_SpecTOut) And Me.Object1Location = 2 And Not Me.Differential Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for outlet temperature while the heat exchanger itself is a controlled discharge temperature."
                                    ErrMessage = ErrMessage & " This type of goal only works with heat exchangers that are not controlled discharge temperature."
                                End If
                                If .HexType = HeatExchangerTypeEnum.FixedTempRise_FlowModel_QCalc And Differential Then
                                    ' Same tag at two locations is a difference across this
                                    ' exchanger, which a fixed-rise type already sets.
                                    If Me.Object1Tag = Me.Object2Tag And Me.Object1Location <> Me.Object2Location Then
                                        CheckGoal = False
                                        ErrMessage = "has a goal for temperature differential while the heat exchanger itself is a fixed temperature rise type."
                                        ErrMessage = ErrMessage & " This type of goal only works with heat exchangers that are not fixed temperature rise types."
                                    End If
                                End If
                                If .HexType = HeatExchangerTypeEnum.FixedEnthRise_FlowModel_QCalc And Differential Then
                                    If Me.Object1Tag = Me.Object2Tag And Me.Object1Location <> Me.Object2Location Then
                                        CheckGoal = False
                                        ErrMessage = "has a goal for temperature differential while the heat exchanger itself is a fixed enthalpy rise type."
                                        ErrMessage = ErrMessage & " This type of goal only works with heat exchangers that are not fixed enthalpy rise types."
                                    End If
                                End If
                            Case JctHEXGoalParameterEnum.HEXGoal_TOutTCPOutX, JctHEXGoalParameterEnum.HEXGoal_TWall, JctHEXGoalParameterEnum.HEXGoal_ExcessAreaPct 'No EPC here.
                                'Nothing to do 
                            Case Else
                                WriteLog() 'Program error
                        End Select
                    End With
                Case ObjectTypeEnum.ObjectTypePump
                    With JctObj(ObjectIndex).JPump
                        'Check for EPC conditions here
                        Select Case Me.ParameterType
                            Case JctPumpGoalParameterEnum.Pump_Flow, JctPumpGoalParameterEnum.Pump_VDot
                                If .PumpType = SolverPType.SolverPT_Assigned_Flow Or .PumpType = SolverPType.SolverPT_Assigned_FlowDevice Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for flow but is an assigned flow type pump."
                                    ErrMessage = ErrMessage & " This type of goal only works on non-assigned flow pumps."
                                ' A pump whose controller varies speed cannot also be driven to a
                                ' flow goal.
                                ElseIf .PumpType = SolverPType.SolverPT_Pump And Not (.ControlType = JctJCtlPump.CtlType_None) Then 'This cond varies speed to get this goal. Not allowed.
                                    CheckGoal = False
                                    ErrMessage = "has a flow or pressure controller to vary speed."
                                    ErrMessage = ErrMessage & " If there is a pump curve, this type of goal requries a fixed speed pump."
                                End If
                            Case JctPumpGoalParameterEnum.Pump_P1, JctPumpGoalParameterEnum.Pump_P2, JctPumpGoalParameterEnum.Pump_P1Head, JctPumpGoalParameterEnum.Pump_P2Head
                                If .PumpType = SolverPType.SolverPT_Pump And Not (.ControlType = JctJCtlPump.CtlType_None) Then 'This cond varies speed to get this goal. Not allowed.
                                    CheckGoal = False
                                    ErrMessage = "has a goal for pressure/head while the pump itself has a controller."
                                    ErrMessage = ErrMessage & " This type of goal only works with pumps without controllers."
                                End If
                            Case JctPumpGoalParameterEnum.Pump_DPress, JctPumpGoalParameterEnum.Pump_DHead
                                If .PumpType = SolverPType.SolverPT_Fixed_Rise_Device Or .PumpType = SolverPType.SolverPT_Fixed_Rise Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for pressure/head rise but is already a fixed pressure/head rise type pump."
                                    ErrMessage = ErrMessage & " This type of goal only works with non-fixed pressure/head rise pumps."
                                End If
                            Case JctPumpGoalParameterEnum.Pump_Eff, JctPumpGoalParameterEnum.Pump_Power 'No EPC here
                            Case Else
                                WriteLog() 'Program error
                        End Select
                    End With
                Case ObjectTypeEnum.ObjectTypeMultipleJct
                Case ObjectTypeEnum.ObjectTypeSpray 'Check for EPC conditions here
                    With JctObj(ObjectIndex).JSpray
                        Select Case Me.ParameterType
                            Case JctSprayGoalParameterEnum.Spray_Flow, JctSprayGoalParameterEnum.Spray_QOut
                                If JctObj(ObjectIndex).SpecialCondition = SpecialconditionEnum.SpecialCondition_Closed Then
                                    CheckGoal = False
                                    ErrMessage = "has a goal for flow but is closed."
                                End If
                            Case Else
                                WriteLog() 'Program error
                        End Select
                    End With
                Case ObjectTypeEnum.ObjectTypeTeeWye 'Check for EPC conditions here
                    With JctObj(ObjectIndex).JTeeWye
                        Select Case Me.ParameterType
                            Case JctTeeWyeGoalParameterEnum.TeeWye_PLoss1, JctTeeWyeGoalParameterEnum.TeeWye_PLoss2, JctTeeWyeGoalParameterEnum.TeeWye_PLoss3, JctTeeWyeGoalParameterEnum.TeeWye_PLoss4
                                'No problems possible from a goal since a change here won't cause invalid data like above
                            Case Else
                                WriteLog() 'Program error
                        End Select
                    End With
                Case ObjectTypeEnum.ObjectTypeQuickDevice 'Check for EPC conditions here
                Case ObjectTypeEnum.ObjectTypeSource 'Check for EPC conditions here
                Case ObjectTypeEnum.ObjectTypeFire
                Case ObjectTypeEnum.ObjectTypeESD
                Case ObjectTypeEnum.ObjectTypeLeakOrFlare
                Case ObjectTypeEnum.ObjectTypeProperty
                Case ObjectTypeEnum.ObjectTypePump_PC
                Case ObjectTypeEnum.ObjectTypeControlValve_PC
            End Select
            '
            If CheckGoal = False Then 'improper goal definition. Let the user know and continue
                Select Case Me.ObjectType
                    Case Is > ObjectTypeEnum.ObjectTypePipe 'Junctions
                        If Len(ErrorString) > 0 Then ErrorString = ErrorString & vbCrLf
                        ErrorString = ErrorString & JunctionTypeText(ObjectType) & " junction " & ObjectTag
                        ErrorString = ErrorString & " " & ErrMessage
                        ErrorString = ErrorString & " Cannot use as a goal."
                    Case ObjectTypeEnum.ObjectTypePipe
                        If Len(ErrorString) > 0 Then ErrorString = ErrorString & vbCrLf
                        ErrorString = ErrorString & "Pipe " & ObjectTag
                        ErrorString = ErrorString & " " & ErrMessage
                        ErrorString = ErrorString & " Cannot use as a goal."
                    Case ObjectTypeEnum.ObjectTypeGroup, ObjectTypeEnum.ObjectTypeGrouping
                        If Len(ErrorString) > 0 Then ErrorString = ErrorString & vbCrLf
                        ErrorString = ErrorString & "Group " & ObjectTag
                        ErrorString = ErrorString & " " & ErrMessage
                        ErrorString = ErrorString & " Cannot use as a goal."
                End Select
            End If
        End If
        '
    End Function
    '
    '
    Public Sub InitializeGoal()
        '
        '*** Purpose
        '*** Initialize information associated with the goal before each scenario is run.
        '*** This routine will be called before the control point is set in CalculateGSCGoal_Renamed
        '
        '*** Declaration of local variables
        '
        Me.mvarInitialValue = Me.GetCurrentSolverValue()
        '
    End Sub
    '
    Private Function GetPipeSolverValue(ByRef PipeIndex As Integer, ByRef Location As Integer) As Double
        '
        '*** Purpose
        '*** Returns the solver unit value of a pipe variable in solver units
        '
        '*** Declaration of local variables
        '
        Dim ObjectValue As Double
        Dim PipeOutParam As Integer
        ' for batch computation
        Dim objValues() As Double
        '
        '*** Start of Executable Code
        '
        If PipeIndex = 0 Then Exit Function 'Nothing prev done. Begin solver
        '
        PipeOutParam = GetGSCGoalOutParam(ObjectTypeEnum.ObjectTypePipe, Me.ParameterType, Location)
        '
        If PipeOutParam > 0 Then
            ' The output routine writes into the slot numbered by the object index, so the array
            ' must reach PipeIndex. The heat-transfer branch sizes it to MaxPipeIndex instead.
            ReDim objValues(PipeIndex)
            If Me.SolveGoalInUserUnits Then
                GetPipeOutputVars(objValues, PipeOutParam, Me.GoalValueUnits, PipeIndex, False, True, -1, False, 3)
            Else
                GetPipeOutputVars(objValues, PipeOutParam, "", PipeIndex, False, False, -1, False, 3)
            End If
            ' Outputs at or below the special-flag threshold count as 0, so error flags never
            ' reach the convergence test as values.
            If objValues(PipeIndex) > GetSpecialOutputFlags(0, True) Then 'For error cases
                ObjectValue = objValues(PipeIndex)
            Else
                ObjectValue = 0
            End If
        Else 'This is an HT group goal - maybe only one.
            '*** Make sure to correct index so that duplicates are not returned by GetGSCGoalOutParam
            ReDim objValues(MaxPipeIndex)
            If Me.SolveGoalInUserUnits Then
                GetPipeHTOutputVars(objValues, System.Math.Abs(PipeOutParam), Me.GoalValueUnits, PipeIndex)
            Else
                GetPipeHTOutputVars(objValues, System.Math.Abs(PipeOutParam), "", PipeIndex)
            End If
            If objValues(PipeIndex) > GetSpecialOutputFlags(0, True) Then 'For error cases
                ObjectValue = objValues(PipeIndex)
            Else
                ObjectValue = 0
            End If
        End If
        '
        GetPipeSolverValue = ObjectValue
        '
    End Function
    '
    Private Function GetJctSolverValue(ByRef JctIndex As Integer, ByRef Location As Integer) As Double
        '
        '*** Purpose
        '*** Returns the solver unit value of a jct variable in solver units
        '
        '*** Declaration of local variables
        '
        Dim ObjectValue As Double
        Dim JctType As Integer
        Dim JctOutParam As Integer
        Dim objValues() As Double
        ' for batch computation
        Dim PumpSumObjectsIndex() As Integer
        '
        '*** Start of Executable Code
        '
        If JctIndex = 0 Then Exit Function 'Nothing prev done. Begin solver
        '
        If Me.ObjectType = ObjectTypeEnum.ObjectTypeGroup Then 'This is a group goal
            JctType = GroupMaxMinJctType
        Else
            JctType = ObjectType
        End If
        '
        JctOutParam = GetGSCGoalOutParam(JctType, ParameterType, Location)
        'MUST BE CAREFUL HERE BECAUSE USER JCT OUTPUT UNITS MUST BE THE SOLVER UNITS IN THE PROGRAM (PROTECT BY MAKING SURE REFLECTED IN SaveSolverOutput FOR NON-GROUP CASE)
        'USER JCT OUTPUT UNITS MUST BE THE SOLVER UNITS IN THE PROGRAM (PROTECT BY MAKING SURE REFLECTED IN SaveSolverOutput FOR GROUP CASE)
        '*** Note: If group based on FE data, this goal possibly should use GetGroupFEJunctionEnergy_EPC()
        If JctOutParam > 0 Then 'This is a general output parameter
            ReDim objValues(JctIndex)
            If Me.SolveGoalInUserUnits Then
                GetJctOutputVars(objValues, JctOutParam, Me.GoalValueUnits, JctIndex, True, -1, False, 3)
            Else 'No units sent in means units will be in solver units
                GetJctOutputVars(objValues, JctOutParam, "", JctIndex, False, -1, False, 3)
            End If
            If objValues(JctIndex) > GetSpecialOutputFlags(0, True) Then 'For error cases
                ObjectValue = objValues(JctIndex)
            Else
                ObjectValue = 0
            End If
        Else 'This is an HT or pump group goal - maybe only one.
            '*** Make sure to correct index so that duplicates are not returned by GetGSCGoalOutParam
            'MUST BE CAREFUL HERE BECAUSE USER JCT OUTPUT UNITS MUST BE THE SOLVER UNITS IN THE PROGRAM (PROTECT BY MAKING SURE REFLECTED IN SaveSolverOutput FOR GROUP CASE)
            '
            ReDim objValues(1)
            '
            ReDim PumpSumObjectsIndex(1)
            '
            PumpSumObjectsIndex(1) = JctIndex
            '
            Select Case JctType
                Case jctTypePump
                    If Me.SolveGoalInUserUnits Then
                        GetPumpSumOutputVars(1, PumpSumObjectsIndex, objValues, CType(System.Math.Abs(JctOutParam), pumpsumOutputEnum), Me.GoalValueUnits, 1, True, True, -1, False)
                    Else
                        GetPumpSumOutputVars(1, PumpSumObjectsIndex, objValues, CType(System.Math.Abs(JctOutParam), pumpsumOutputEnum), "", 1, True, False, -1, False)
                    End If
                Case jctTypeControlValve, jctTypeFlowOrPRControlValve, jctTypeShutOffValve, jctTypeEPControlValve, jctTypeValveInc
                    If Me.SolveGoalInUserUnits Then
                        GetValveSumOutputVars(1, PumpSumObjectsIndex, objValues, System.Math.Abs(JctOutParam), Me.GoalValueUnits, 1, True, -1, False)
                    Else
                        GetValveSumOutputVars(1, PumpSumObjectsIndex, objValues, System.Math.Abs(JctOutParam), "", 1, False, -1, False)
                    End If
                Case jctTypeHeatExchanger
                    If Me.SolveGoalInUserUnits Then
                        GetHexSumOutputVars(1, PumpSumObjectsIndex, objValues, System.Math.Abs(JctOutParam), Me.GoalValueUnits, 1, True, -1, False)
                    Else
                        GetHexSumOutputVars(1, PumpSumObjectsIndex, objValues, System.Math.Abs(JctOutParam), "", 1, False, -1, False)
                    End If
                Case jctTypeTank
                    If Me.SolveGoalInUserUnits Then
                        GetTankSumOutputVars(1, PumpSumObjectsIndex, objValues, System.Math.Abs(JctOutParam), Me.GoalValueUnits, 1, True, -1, False)
                    Else
                        GetTankSumOutputVars(1, PumpSumObjectsIndex, objValues, System.Math.Abs(JctOutParam), "", 1, False, -1, False)
                    End If
            End Select
            '
            If objValues(1) > GetSpecialOutputFlags(0, True) Then 'For error cases
                ObjectValue = objValues(1)
            Else
                ObjectValue = 0
            End If
        End If
        '
        GetJctSolverValue = ObjectValue
        '
    End Function
    '
    Public ReadOnly Property InitialValue() As Single
        Get
            InitialValue = Me.mvarInitialValue
        End Get
    End Property
    '
    Public ReadOnly Property GoalSteady() As Boolean
        Get
            GoalSteady = Me.mvarGoalSteady
        End Get
    End Property
    '
    Public ReadOnly Property MaxMinObjIndex() As Integer
        Get
            MaxMinObjIndex = Me.mvarMaxMinObjIndex
        End Get
    End Property
    '
    Public ReadOnly Property GoalActualSolver() As Single
        Get
            '
            '*** Purpose:
            '*** Returns the final goal value in solver units. Used in GSC.CalculateGSCGoal_Renamed
            '*** The actual goal value is the output from Optimization.GetGSCGoalOutParam. max/min goals are set to the max/min value.
            '
            '*** Declaration of local variables
            '
            GoalActualSolver = Me.mvarGoalActualSolver
            '
        End Get
    End Property
    Public ReadOnly Property GoalActualUser() As Single
        Get
            '
            '*** Purpose:
            '*** Returns the final goal value in user units. Used in GSC.CalculateGSCGoal_Renamed
            '*** The actual goal value is the output from Optimization.GetGSCGoalOutParam. max/min goals are set to the max/min value.
            '
            '*** Declaration of local variables
            '
            GoalActualUser = Me.mvarGoalActualUser
            '
        End Get
    End Property
    '
    Public Sub SetGoalValueSolver(Optional ByRef NewVal As Single = 0, Optional ByRef ForceNewVal As Boolean = False)
        '
        '*** Purpose
        '*** Sets the GoalActual variable, which is the current value to be sued in GSC calculations. There is maxmin 
        '*** processing included.
        '
        '*** Declaration of local variables
        '
        Dim AmbPressTarget As String
        Dim GoalConv As Single
        Dim AmbPressSolver As Single
        Dim ObjectType_Int As Integer
        Dim GoalUnitType As Integer
        '
        '*** Start of Executable Code
        '
        If ForceNewVal Then
            Me.mvarGoalActualSolver = NewVal
        Else
            Me.mvarGoalActualSolver = Me.GetCurrentSolverValue()
        End If
        '
        '*** Save the user unit version if user unit specified
        '
        If UnitsExist(Me.GoalValueUnits) And (Not Me.SolveGoalInUserUnits) Then
            '
            If Me.ObjectType = ObjectTypeEnum.ObjectTypeGroup Then
                '
                '*** Need to know whether most of group consists of Tees or Wyes
                '
                UpdateGroupObjectType()
                '
                ObjectType_Int = Me.GroupMaxMinJctType
            Else
                ObjectType_Int = ObjectType
            End If

            GoalUnitType = GetGSCGoalUnitType(ObjectType_Int, ParameterType, Differential)

            AmbPressTarget = UnitFamily(GoalUnitType).BaseUnit
            Select Case GoalUnitType
                Case UnitFamilyEnum.UnitOrder_Pressure
                    ' Reverse of SetupSolver: the source and target units are swapped, so the
                    ' conversion runs from the family base unit to GoalValueUnits with the same
                    ' ambient handling.
                    If IsPressAbsolute(GoalValueUnits) Or SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                        Me.mvarGoalActualUser = ConvertPressure(Me.mvarGoalActualSolver, AmbPressTarget, GoalValueUnits, -1) 'Absolute or const P amb, no ambient adjustment
                    Else
                        Select Case ObjectType
                            Case ObjectTypeEnum.ObjectTypePipe
                                AmbPressSolver = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, ObjectIndex1, Me.Object1Location, 0, 0)
                            Case Is > 0
                                AmbPressSolver = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjectIndex1).JctElevation(Me.Object1Location), 0)
                            Case Else
                                '*** Program error
                        End Select
                        '*** If gage, convert to absolute
                        Me.mvarGoalActualUser = ConvertPressure(Me.mvarGoalActualSolver, AmbPressTarget, GoalValueUnits, AmbPressSolver)
                    End If
                Case UnitFamilyEnum.UnitOrder_SquaredPressure, UnitFamilyEnum.UnitOrder_Head 'Do not need to adjust for AmbPress
                    'ObjectIndex1 is a PipeIndex or JctIndex. PLE must be converted to pressure or head here because default SI units for
                    'JctPLossParam(PLossParamJctEnum.jctPLoss_PLossAdjust, ObjectIndex1) are m^2/s^2 and m, respectively
                    Me.mvarGoalActualUser = ConvertPressure(Me.mvarGoalActualSolver, AmbPressTarget, GoalValueUnits, -1) 'Absolute or const P amb, no ambient adjustment
                Case UnitFamilyEnum.UnitOrder_Temperature
                    If Me.Differential Then
                        ' Factor only, as in SetupSolver: 18 deg. R of difference becomes 10 deg.
                        ' C.
                        Me.mvarGoalActualUser = Me.mvarGoalActualSolver * GetConversionFactor(UnitOrder_Tempdiff, "deg. R", GoalValueUnits)
                    Else
                        Me.mvarGoalActualUser = ConvertTemperature(Me.mvarGoalActualSolver, "deg. R", GoalValueUnits)
                    End If
                Case Else
                    GoalConv = GetConversionFactor(GoalUnitType, AmbPressTarget, GoalValueUnits)
                    Me.mvarGoalActualUser = Me.mvarGoalActualSolver * GoalConv
            End Select
        Else
            Me.mvarGoalActualUser = Me.mvarGoalActualSolver
        End If

    End Sub
    '
    Private Sub UpdateGroupObjectType()
        '
        If Me.ObjectType <> ObjectTypeEnum.ObjectTypeGroup Or Me.ObjectIndex1 = 0 Then
            Me.GroupMaxMinJctType = GroupTypeUniformJctType
        Else
            Me.GroupMaxMinJctType = GetGroupType(Me.ObjectIndex1, True)
        End If
        '
    End Sub
    '
    Public Sub SetObjectIndices() 'Set public vars
        '
        '*** Purpose:
        '*** Setss indices to the pipe, jct, and group that are in the goal object.
        '*** These are called any time objects change since this goal was set up
        '
        '*** Start of executable code
        '
        If EXE_Mode Then On Error Resume Next
        '
        If Not Me.Apply Then Exit Sub
        '
        Select Case ObjectType
            Case ObjectTypeEnum.ObjectTypePipe
                ' Pipe and junction tags are converted to integers for lookup. Groups are found by
                ' name.
                Me.ObjectIndex1 = PipeIndexFromTag(CInteger(Me.Object1Tag, False))
                If Me.Differential Then
                    Me.ObjectIndex2 = PipeIndexFromTag(CInteger(Me.Object2Tag, False))
                End If
            Case Is > ObjectTypeEnum.ObjectTypePipe
                Me.ObjectIndex1 = JctIndexFromTag(CInteger(Me.Object1Tag, False))
                If Me.Differential Then
                    Me.ObjectIndex2 = JctIndexFromTag(CInteger(Me.Object2Tag, False))
                End If
            Case Is < ObjectTypeEnum.ObjectTypePipe
                Me.ObjectIndex1 = WkspGroups.GetGroupNameIndex(Me.Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral) 'Int based on Order number
        End Select
        '
    End Sub
    '
    Public Function ArchiveOutput() As String
        '
        '*** Purpose:
        '*** Returns a string of the goal's output values
        '
        Dim tempString As String
        '
        If EXE_Mode Then On Error Resume Next
        '
        tempString = CDecimalWrite(ToSTR(GoalID))
        tempString = tempString & "," & CDecimalWrite(ToSTR(GoalValueSolver))
        tempString = tempString & "," & CDecimalWrite(ToSTR(Me.mvarMaxMinObjIndex))
        '
        ArchiveOutput = tempString
        '
    End Function
    '
    Public Sub UnarchiveOutput(ByRef ArchiveString As String)
        '
        '*** Purpose
        '*** Restores the goal's output values from the string built by ArchiveOutput
        '
        Dim PointerLocation As Integer
        Dim ErrorCode As Integer
        Dim GoalID_Long As Integer
        Dim GoalValue_Sng As Single
        '
        If EXE_Mode Then On Error Resume Next
        '
        PointerLocation = 1
        ErrorCode = 0
        '
        Call GetLongData(ArchiveString, PointerLocation, sepTypeEnum.sepType_ValueFirst, GoalID_Long, ErrorCode)
        Call GetSingleData(ArchiveString, PointerLocation, sepTypeEnum.sepType_ValueFirst, GoalValue_Sng, ErrorCode)
        Call GetIntegerData(ArchiveString, PointerLocation, sepTypeEnum.sepType_ValueFirst, Me.mvarMaxMinObjIndex, ErrorCode) 'Used to reset max-min value as a control pt
        '
        Call Me.SetGoalValueSolver(0, False)
        '
    End Sub
    '
    Public Function CheckGoalResult(ByRef ErrorMessage As String) As Boolean
        '
        '*** Purpose
        '*** This routine checks whether the target output is close enough to the requested goal to be valid.
        '*** If not, in SolveLoop_Renamed(), It deducts the goal from the progress bar count. The problem in 
        '*** having this stuff in VA is reading the solution back into the data manager. UnarchiveOutput sets
        '*** up the goal on reading in the solution text string, expecting the goal to be all set over there. 
        '
        '*** Declaration of local variables
        '
        CheckGoalResult = True
        ErrorMessage = ""
        '
        If Abs(GoalValue) > 0.1 Then
            If Not NearRealNumbers(mvarGoalActualUser, GoalValue, 0.995) Then
                CheckGoalResult = False
                ErrorMessage = "GSC Goal may not be valid. User goal: xxxx, Final goal result: yyyy."
                ErrorMessage = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, ErrorMessage, ToSTR(Me.GoalValue) & " " & Me.GoalValueUnits, FormatStandard(Me.mvarGoalActualUser, True) & " " & Me.GoalValueUnits, "", "")
            End If
        ElseIf GoalValue = 0 Then
            If Abs(mvarGoalActualUser - GoalValue) > 0.01 Then
                CheckGoalResult = False
                ErrorMessage = "GSC Goal may not be valid. User goal: xxxx, Final goal result: yyyy."
                ErrorMessage = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, ErrorMessage, ToSTR(Me.GoalValue) & " " & Me.GoalValueUnits, FormatStandard(Me.mvarGoalActualUser, True) & " " & Me.GoalValueUnits, "", "")
            End If
        Else
            If Abs((mvarGoalActualUser - GoalValue) / GoalValue) > 0.001 Then
                CheckGoalResult = False
                ErrorMessage = "GSC Goal may not be valid. User goal: xxxx, Final goal result: yyyy."
                ErrorMessage = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, ErrorMessage, ToSTR(Me.GoalValue) & " " & Me.GoalValueUnits, FormatStandard(Me.mvarGoalActualUser, True) & " " & Me.GoalValueUnits, "", "")
            End If
        End If
        '
    End Function
    '
End Class
