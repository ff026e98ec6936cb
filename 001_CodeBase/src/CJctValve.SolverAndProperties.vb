Option Strict Off
Option Explicit On

Partial Friend Class CJctValve

    ' Exit valves (ExitType): 1 discharges to a given pressure.
    Private Enum jctValveExitTypeEnum
        jctValveExitTypePressure = 1
    End Enum

    ' Valve data a goal seek variable sets, as GlobalMod.GSCVarValveEnum.
    Private Enum gscParameterEnum
        gscParameterCv = GSCVarValveEnum.GSCVarValveLoss
        gscParameterRstrctd_Area = GSCVarValveEnum.GSCVarValveCdA
        gscParameterPctOpen = GSCVarValveEnum.GSCVarValveOpenPct
    End Enum
    '========================================================================
    'Property to access loss multiplier CRawDataSet data
    'in Dia Factor direction, but use solver diameters
    '(should be used internally only)
    '========================================================================

    Property LossMultipliers() As CRawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarLossMultipliers = Value
            ' The diameter unit factor is refreshed on every assignment, so replacing the set must
            ' go through this property rather than the field.
            SetLossMultDiamUnitFactor()
        End Set
    End Property
    Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
        ' In EXE mode, runtime errors are skipped and execution continues. In any other mode they
        ' propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        'Look for match to input string and set value to return
        FindConstraint = False
        Dim Counter As Integer
        ' Constraint names are 1-based. The first match wins, and ConstraintIndex is left
        ' unchanged when nothing matches.
        For Counter = 1 To mvarNumConstraints
            If mvarConstraintName(Counter) = ConstraintName Then
                FindConstraint = True
                ConstraintIndex = Counter
                Exit Function
            End If
        Next Counter
    End Function
    ''' <summary>
    ''' The index must come from FindConstraint. The name argument is not used to locate the entry.
    ''' </summary>
    Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
        If EXE_Mode Then On Error Resume Next
        'Remove constraint using index value
        'assumes have already found it by using the FindConstraint method
        'first

        Dim Index As Integer
        ' Names above the removed index move down one slot. After the shift loop, Index equals the
        ' old count, so the vacated last slot is blanked before the array shrinks by one.
        If ConstraintIndex < mvarNumConstraints Then
            For Index = ConstraintIndex To mvarNumConstraints - 1
                mvarConstraintName(Index) = mvarConstraintName(Index + 1)
            Next Index
        End If

        mvarConstraintName(Index) = ""
        mvarNumConstraints = mvarNumConstraints - 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        RemoveConstraint = True
    End Function
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, _
                                         Optional ByRef ResetFlag As Boolean = False)
        'takes the values from the solver and puts them into the "user" values

        Debug.Assert(solverValueType = solverValueTypeEnum.solverValueTypeGSC Or solverValueType = solverValueTypeEnum.solverValueTypeAll)

        ' This check repeats the assert because Debug.Assert is removed from release builds. Any
        ' other value type does nothing here.
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or _
           solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            'take values from solver and put them into user variables
            Select Case GSCParameter
                Case gscParameterEnum.gscParameterCv
                    ' The current user value is saved before the solver value replaces it, so a
                    ' later call with ResetFlag set can restore it. With the reset flag, the value
                    ' restored is whatever was stored last. If no earlier call stored one, it is
                    ' the field's initial value.
                    If Not ResetFlag Then
                        'store the "from table" Cv/K/Kv values
                        mvarStoredLossValueUser = LossValueUser
                        'convert the solver value to the reporting value
                        LossValueUser = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Use a reset value if the reset flag has been set
                        LossValueUser = mvarStoredLossValueUser
                    End If
                Case gscParameterEnum.gscParameterRstrctd_Area
                    If Not ResetFlag Then
                        'store the "from table" Cv/K/Kv values
                        mvarStoredRestrictedArea = RestrictedArea
                        'convert the solver value to the reporting value
                        RestrictedArea = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Use a reset value if the reset flag has been set
                        RestrictedArea = mvarStoredRestrictedArea
                    End If
                Case gscParameterEnum.gscParameterPctOpen
                    If Not ResetFlag Then
                        'store the "from table" Cv/K/Kv values
                        mvarStoredPctOpen = PctOpen
                        'convert the solver value to the reporting value
                        PctOpen = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        'Use a reset value if the reset flag has been set
                        PctOpen = mvarStoredPctOpen
                    End If
            End Select
        End If

    End Sub
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        'takes the user values and puts them into the solver variables
        'sets the user value into the solver values
        Debug.Assert(solverValueType = solverValueTypeEnum.solverValueTypeGSC Or solverValueType = solverValueTypeEnum.solverValueTypeAll)

        ' The same guard as the assert, kept for release builds where the assert is compiled out.
        If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case gscParameterEnum.gscParameterCv
                    ' The Cv value goes straight to the solver field with no unit conversion, and
                    ' the user value is not touched.
                    mvarSolverLossValue = ValueToSet
                Case gscParameterEnum.gscParameterRstrctd_Area
                    ' The restricted area is held by the parent junction as its CdA. Elsewhere in
                    ' this class that value is read back as square feet.
                    JctObj(ParentJctIndex).CdASolverSet(ValueToSet)
                Case gscParameterEnum.gscParameterPctOpen
                    OpenPctSolver = ValueToSet
            End Select
        End If

    End Sub
    ''' <summary>
    ''' ReturnUnits and SolverValue are ByRef outputs. They carry back the units and the raw solver
    ''' value alongside the converted result.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, _
                                                Optional ByRef GSCParameter As Integer = 0, _
                                                Optional ByRef ReturnUnits As String = "", _
                                                Optional ByRef SolverValue As Single = 0) As Single
        'takes the values from the solver and puts them into the "user" values

        'for the solver Value only makes a difference in the case of opening percentage
        'so we don't need to check the solver value type (which will always be GSC anyway)

        ReturnUnits = ""
        Select Case solverValueType
        Case solverValueTypeEnum.solverValueTypeXTS
            ' When no transient exists, this returns 0 and leaves ReturnUnits empty and
            ' SolverValue as passed in.
            If TransientExists = True Then
                SolverValue = mvarSolverLossValue
                GetSolverValueInUserUnits = SolverValue
                ReturnUnits = "None"
            End If
        Case solverValueTypeEnum.solverValueTypeGSC
            Select Case GSCParameter
                Case gscParameterEnum.gscParameterCv
                    SolverValue = mvarSolverLossValue
                    GetSolverValueInUserUnits = (SolverValue)
                    ReturnUnits = "None"
                Case gscParameterEnum.gscParameterRstrctd_Area
                    'convert from square feet to user units
                    SolverValue = JctObj(ParentJctIndex).CdASolver(False)
                    'Added this If so no error trapping is needed.
                    If UnitsExist(RestrictedAreaUnits) Then
                        ' The solver area is in square feet. For example, 0.5 sq ft with a factor
                        ' of 144 for square inches returns 72. If the units are unknown, the
                        ' result is 0, but ReturnUnits still reports RestrictedAreaUnits.
                        GetSolverValueInUserUnits = SolverValue * Convert_From_Feet_Squared(RestrictedAreaUnits)
                    End If
                    ReturnUnits = RestrictedAreaUnits
                Case gscParameterEnum.gscParameterPctOpen
                    SolverValue = mvarOpenPctSolver
                    GetSolverValueInUserUnits = SolverValue
                    ReturnUnits = "None"
            End Select
        End Select

    End Function
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        'copy IDs, and restricted area to solver values
        Dim PipeIndex As Integer

        If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then
            ' A transient special condition of 1 or more turns the transient off, whether or not
            ' the transient data varies.
            If TransientSpecialCondition >= 1 Then
                TransientExists = False
            Else
                ' The transient exists only if the first Y group of transient set 0 varies with
                ' time.
                TransientExists = mvarTransientData(0).YDataVaries(1)
            End If

            PipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
            'set the value of the loss multiplier
            LossAreaMultiplier = (PipeObj(PipeIndex).Area(diaChangeEnum.diaSolver) / BaseAreaSqFt) ^ 2

            ' Any nonzero special condition on the parent junction ignores the user loss value. Cv
            ' and Kv become 0 and K becomes -1.
            If JctObj(ParentJctIndex).SpecialCondition = 0 Then
                ' LossType 0 takes the user value as Cv and derives Kv, and 7 takes it as Kv and
                ' derives Cv. Every other type takes it as a K referenced to the base area and
                ' rescales it by the area multiplier.
                If LossType = 0 Then
                    SteadyCv = mvarUserLossValue
                    SteadyKv = Cv_To_Kv(SteadyCv)
                ElseIf LossType = 7 Then
                    SteadyCv = Kv_To_Cv(mvarUserLossValue)
                    SteadyKv = mvarUserLossValue
                Else
                    SteadyK = mvarUserLossValue * LossAreaMultiplier
                    If SteadyK > 0 Then
                    End If
                End If
            Else
                SteadyCv = 0
                SteadyKv = 0
                SteadyK = -1
            End If

            ' LastCv and LastKv start equal to the steady values, and StartIndex returns to 0 on
            ' each transient setup.
            LastCv = SteadyCv
            LastKv = SteadyKv
            StartIndex = 0
        End If

        'set the density correction factor
        If ParentJctIndex > 0 Then
            With JctObj(ParentJctIndex)
                'see if we need to make a reference density correction
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        'the user wants to ignore changes in density
                        .CurveRefDensitySolver = -1
                    Case refdensityEnum.WaterAtSTP
                        'the user has selected to use water at STP reference density
                        .CurveRefDensitySolver = 62.375
                    Case refdensityEnum.UserSpecified
                        'the user has entered a user defined reference density value and units
                        If UnitsExist(RefDensityUserUnits) Then
                            ' The user density is converted to lbm/ft3 to match the STP constant.
                            ' Without known units, correction is turned off with -1.
                            .CurveRefDensitySolver = RefDensityUserValue * Convert_To_lbm_ft3(RefDensityUserUnits)
                        Else
                            'the user has selected a UD reference density but has not
                            'defined it yet - turn off correction for now
                            .CurveRefDensitySolver = -1
                        End If
                End Select
            End With
        End If
        SetSolverLossValue(LossValueUser)
        OpenPctSolver = PctOpen


        'do gsc setup
        If ParentJctIndex > 0 And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            ' Only a percent-open goal seek variable on a Cv or Kv valve whose values come from
            ' the table is handled here.
            If JctObj(ParentJctIndex).IsGSCVariableTypeUsed(gscParameterEnum.gscParameterPctOpen) = True And _
            (LossType = 0 Or LossType = 7) And CvKvFromTable = 1 Then
                'get the index into GSC
                Dim VariableIndex As Integer
                VariableIndex = GSCManager.GetVarIndexForJunction(JctObj(ParentJctIndex).Number, gscParameterEnum.gscParameterPctOpen)
                With GSCManager.VariableObj(VariableIndex)
                    If .BoundLower > GetSpecialOutputFlags(0, False) Then
                    End If
                    If .BoundUpper > GetSpecialOutputFlags(0, False) Then
                    End If
                End With
            End If
        End If

    End Sub
    ''' <summary>
    ''' A time simulation varies the loss value when the first transient table varies and no
    ''' transient special condition is set; the steady loss value is the one the percents refer to.
    ''' </summary>
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        TransientExists = (TransientSpecialCondition = 0) AndAlso mvarTransientData(0).YDataVaries(1)
        mvarSteadyLossValueSolver = mvarSolverLossValue
    End Sub
    ''' <summary>
    ''' The value is taken ByRef as Double, and callers in this class pass Single properties.
    ''' </summary>
    Public Sub SetSolverLossValue(ByRef NewValue As Double)

        'set the user to solver value based on the variable type
        Select Case LossType
            ' The loss types as the solver reads them (JunctionLossK): Cv and Kv are copied
            ' unchanged, a K factor only for a user-sourced valve. Any other loss type leaves
            ' the solver value as it was.
            Case enumJctLossType.CvLossType, enumJctLossType.KvLossType
                mvarSolverLossValue = NewValue
            Case enumJctLossType.kLossType
                If ValveSource = valveSourceEnum.valveSourceUser Then
                    mvarSolverLossValue = NewValue
                End If
        End Select
    End Sub
    ''' <summary>
    ''' deletes the requested transient data
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <param name="TerminateObject"></param>
    ''' <remarks>we use this because we want the base pipe item to persist but its data object
    ''' to go away when the object checks to see if its time to go away</remarks>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        'remove data and reset flags
        If TerminateObject = True Then
            'collection and all data subobjects are being killed
            mvarTransientData(Index) = Nothing
        Else
            'remove the data for the parameter defined by Index
            With mvarTransientData(Index)
                ' The data is cleared first, then reduced to one Y group, then given the preferred
                ' X units and dimensionless Y units.
                .ClearAllXYData()
                'in case it was marked as operation
                .ResetNumYGroups(1)
                ' now set up units as variable table
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With
        End If
    End Sub
    ''' <summary>
    ''' Adds a data point to the transient data set
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <param name="Time"></param>
    ''' <param name="Trans"></param>
    ''' <remarks></remarks>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        If EXE_Mode Then On Error Resume Next

        'add the transient data
        Dim Result As Integer
        With mvarTransientData(Index)
            Result = .AddXYData(Time, Trans, 1, -2, False)

        End With
    End Sub
    ''' <summary>
    ''' Gets a transient data set by index
    ''' </summary>
    ''' <param name="Index">nominally 1</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            ' This is the default indexer. It returns the stored set, or Nothing after the set has
            ' been terminated.
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property
    Public Property BaseAreaSqFt() As Single
        Get
            BaseAreaSqFt = mvarBaseAreaSqFt
        End Get
        Set(ByVal Value As Single)
            ' The loss factor is recomputed only when the area actually changes, so assigning the
            ' same value again has no side effect.
            If mvarBaseAreaSqFt <> Value Then
                mvarBaseAreaSqFt = Value
                'update the loss factor
                UpdateLossFactor(diaChangeEnum.diaInput)
            End If
        End Set
    End Property
    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal Value As Integer)
            ' Changing the type, value or units of the base area always recomputes the base area.
            mvarBaseAreaType = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property BaseAreaValue() As Single
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property BaseAreaUnits() As String
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property
    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property
    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1 to NumConstraints returns an empty string instead of raising.
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property
    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1 to NumMDParams returns 0.
            If (Index > 0 And Index <= mvarNumMDParameters) = True Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property
    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Curve fit constants are 0-based, in the range 0 to NumCurveFitConsts - 1. Out of
            ' range, the getter returns 0.
            If (Index >= 0 And Index < NumCurveFitConsts) = True Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            ' An out-of-range index is ignored, and nothing is stored.
            If (Index >= 0 And Index < NumCurveFitConsts) = True Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property
    Public Property ExitType() As Integer
        Get
            ExitType = mvarExitType
        End Get
        Set(ByVal Value As Integer)
            mvarExitType = Value
        End Set
    End Property
    Public Property TransientSpecialCondition() As Integer

        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get

        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            ' The condition is mirrored to the parent junction only when one exists.
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set

    End Property
    Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            Dim Index As Integer
            'returns the gsc object index
            'given the branch location of the sink
            GetConstraintIndexForJunction = 0
            ' Returns 0 when no constraint has this name, and the first match when several do.
            For Index = 1 To mvarNumConstraints
                If mvarConstraintName(Index) = ConstraintName Then
                    GetConstraintIndexForJunction = Index
                    Exit Property
                End If
            Next Index
        End Get
    End Property
    ''' <summary>
    ''' gets the paramater based on the index that defines this event (comparison,pressure,temperature)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventParameter(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the first location of this event (inlet/outlet)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstLocation(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the first object of this event (temperature/pressure)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventFirstObject(ByVal Index As Integer) As Integer
        Get
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObject(Index) = Value
        End Set
    End Property
    Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObjectIndex(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the operator used in this event's comparison
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventOperator(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the second location of this event (inlet/outlet)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondLocation(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the second object of this event temperature/pressure
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventSecondObject(ByVal Index As Integer) As Integer
        Get
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObject(Index) = Value
        End Set
    End Property
    Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObjectIndex(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the value which this event is compares its object against
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventValue(ByVal Index As Integer) As Single
        Get
            EventValue = mvarEventValue(Index)
        End Get
        Set(ByVal Value As Single)
            mvarEventValue(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' gets or sets the units of the value which this event compares its object against
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EventValueUnits(ByVal Index As Integer) As String
        Get
            EventValueUnits = mvarEventValueUnits(Index)
        End Get
        Set(ByVal Value As String)
            mvarEventValueUnits(Index) = Value
        End Set
    End Property
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = mvarRepeatTransient(Index)
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = Value
        End Set
    End Property
    Public Property OpenPctInfo() As CRawDataSet
        Get
            OpenPctInfo = mvarOpenPctInfo
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarOpenPctInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Adds a row of the percent-open table: at percent open Pct, the Cv or Kv (column 1), the
    ''' flow area (column 2) and XT (column 3), as the control valve's table holds them.
    ''' </summary>
    Public Sub AddOpenPct_Arrow(ByVal Pct As Single, ByVal Cv As Single, ByVal Area As Single, ByVal XT As Single)
        Dim localSeries As Integer

        If EXE_Mode Then On Error Resume Next

        With mvarOpenPctInfo
            localSeries = .AddXYData(Pct, Cv, 1, -2, False)
            localSeries = .AddXYData(Pct, Area, 2, localSeries, False)
            localSeries = .AddXYData(Pct, XT, 3, localSeries, False)
        End With
    End Sub

    Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            ' The input and reduced input types return the user value, and the solver and reduced
            ' solver types return the solver value. Any other type returns 0.
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
                    Exit Property
            End Select

        End Get
    End Property
    Public ReadOnly Property LossValue2(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue2 = mvarUserLossValue2
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue2 = mvarSolverLossValue2
                    Exit Property
            End Select
        End Get
    End Property
    Public ReadOnly Property LossValue3(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue3 = mvarUserLossValue3
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue3 = mvarSolverLossValue3
                    Exit Property
            End Select
        End Get
    End Property
    Public Property LossType() As Integer
        Get
            LossType = mvarLossType
        End Get
        Set(ByVal Value As Integer)
            mvarLossType = Value
        End Set
    End Property
    Public Property LossValueUser() As Single
        Get
            LossValueUser = mvarUserLossValue
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue = Value
            ' Every user assignment also overwrites the solver loss value, so any value the goal
            ' seek or transient code wrote into mvarSolverLossValue is lost when this setter runs.
            mvarSolverLossValue = mvarUserLossValue
        End Set
    End Property
    Public Property LossValueUser2() As Single
        Get
            LossValueUser2 = mvarUserLossValue2
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue2 = Value
            mvarSolverLossValue2 = mvarUserLossValue2
        End Set
    End Property
    Public Property LossValueUser3() As Single
        Get
            LossValueUser3 = mvarUserLossValue3
        End Get
        Set(ByVal Value As Single)
            mvarUserLossValue3 = Value
            mvarSolverLossValue3 = mvarUserLossValue3
        End Set
    End Property
    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            ' Returns 1 unless automated sizing is in use and the stored multiplier is positive. A
            ' stored 0 or negative value also gives 1.
            If IsAutomatedSizingUsedAny() Then
                If mvarLossMultiplierValue > 0 Then
                    LossMultiplierValue = mvarLossMultiplierValue
                Else
                    LossMultiplierValue = 1
                End If
            Else
                LossMultiplierValue = 1
            End If
        End Get
    End Property
    Public Property RestrictedArea() As Single
        Get
            RestrictedArea = mvarRestrictedArea
        End Get
        Set(ByVal Value As Single)
            mvarRestrictedArea = Value
            'use common conversions to convert to solver units
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property
    Public Property RestrictedAreaUnits() As String
        Get
            RestrictedAreaUnits = mvarRestrictedAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarRestrictedAreaUnits = Value
            ' Both the value setter and the units setter recompute square feet, so they can be
            ' assigned in either order.
            If UnitsExist(mvarRestrictedAreaUnits) Then
                RestrictedAreaSqFt = mvarRestrictedArea * Convert_To_Feet_Squared(mvarRestrictedAreaUnits)
            End If
        End Set
    End Property
    Public Property ID() As Single
        Get
            ID = mvarID

        End Get
        Set(ByVal Value As Single)
            mvarID = Value
            ' Unknown units zero the solver diameter and skip the loss factor update, unlike the
            ' restricted area, which keeps its old solver value.
            If UnitsExist(IDUnits) Then
                IDSolver = mvarID * Convert_To_Feet(IDUnits)
                'update the loss factor
                UpdateLossFactor(diaChangeEnum.diaInput)
            Else
                'if it gets unset then set the solver value so that it
                'becomes unset as well
                IDSolver = 0
            End If
        End Set
    End Property
    Public Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal Value As String)
            mvarIDUnits = Value
            If UnitsExist(mvarIDUnits) Then
                IDSolver = mvarID * Convert_To_Feet(IDUnits)
                'update the loss factor
                UpdateLossFactor(diaChangeEnum.diaInput)
            Else
                'if it gets unset then set the solver value so that it
                'becomes unset as well
                IDSolver = 0
            End If
        End Set
    End Property
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum,
                                            ByRef NewSingleParam As Single, ByRef NewIntParam As Integer,
                                            ByRef NewStringParam As String) As ChangeObjErrorEnum

        If EXE_Mode Then On Error Resume Next
        Dim NewData As Single
        Dim TestData As Single
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID
            Case ChangeParamsEnum.prmPipeSpecialCond  'was 20
                Select Case NewIntParam
                    Case 0, 1
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select
                'opt Level
            Case ChangeParamsEnum.prmPipeOptLevel 'was 21
                ' An OptimizeFlag of -1 blocks any change. Otherwise only 0, 2 and 3 are stored,
                ' and 1 is rejected.
                If OptimizeFlag <> -1 Then
                    ' NewData starts at the current value and goes to the helper with ChangeCode.
                    ' The result is stored only if the helper leaves the error code at none and
                    ' the range check passes.
                    NewData = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, NewData, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        Select Case NewData
                            Case 0, 2, 3
                                OptimizeFlag = NewData
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

                'valve loss value
            Case ChangeParamsEnum.prmJctVlvLossValue    'was 23
                Select Case LossType
                    Case enumJctLossType.CvLossType, enumJctLossType.kLossType, enumJctLossType.KvLossType
                        NewData = LossValueUser
                        ChangeSingleValue(ChangeCode, NewSingleParam, NewData, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' The loss value must be positive. Zero is allowed only for a K factor.
                            If NewData > 0 Then
                                LossValueUser = NewData
                            ElseIf NewData = 0 And LossType = enumJctLossType.kLossType Then
                                LossValueUser = NewData
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End Select

                'flow area
            Case ChangeParamsEnum.prmJctVlvRestrictArea 'was 24
                NewData = RestrictedArea
                ChangeSingleValue(ChangeCode, NewSingleParam, NewData, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    If NewData > 0 Then
                        RestrictedArea = NewData
                    Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

                'open percentage
            Case ChangeParamsEnum.prmJctVlvOpenPercentage   'was 9030
                If ValveSource = valveSourceEnum.valveSourceUser And _
                    (LossType = lossTypeEnum.lossTypeCv Or LossType = lossTypeEnum.lossTypeKv) Then
                    If CvKvFromTable = 1 Then

                        NewData = PctOpen
                        ChangeSingleValue(ChangeCode, NewSingleParam, NewData, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' The open percentage must lie in (0, 100]. A value of 0 is rejected,
                            ' and 100 is accepted.
                            If NewData > 0 And NewData <= 100 Then
                                PctOpen = NewData
                                ' PctOpen is set first so the interpolation uses the new
                                ' percentage. Assigning LossValueUser then also resets the solver
                                ' loss value to the interpolated result.
                                LossValueUser = OpenPctInfo.GetInterpolatedValue(PctOpen, 1, True, False, 0)
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ChangeParamsEnum.prmJctVlvBackPres 'was 25
                If ExitType = jctValveExitTypeEnum.jctValveExitTypePressure Then
                    NewData = BackPressure
                    ChangeSingleValue(ChangeCode, NewSingleParam, NewData, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' A positive value is taken as is. Zero or negative is accepted only when
                        ' it converts to a positive absolute pressure, so a negative gauge reading
                        ' such as -5 psig, which is about 9.7 psia, still passes.
                        If NewData > 0 Then
                            BackPressure = NewData
                        Else
                            TestData = ConvertPressure(NewData, BackPressureUnits, "psia", -1)
                            If TestData > 0 Then
                                BackPressure = NewData
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ChangeParamsEnum.prmJctVlvBackTemp ' was 26
                'must be in heat transfer or isothermal mode
                If IsHeatTransferModeled() = True And ExitType = jctValveExitTypeEnum.jctValveExitTypePressure Then

                    NewData = BackTemperature
                    ChangeSingleValue(ChangeCode, NewSingleParam, NewData, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' Same rule as back pressure, checked in degrees Rankine. For example, -40
                        ' deg. F is 419.67 deg. R and is accepted.
                        If NewData > 0 Then
                            BackTemperature = NewData
                        Else
                            TestData = ConvertTemperature(NewData, BackTemperatureUnits, "deg. R")
                            If TestData > 0 Then
                                BackTemperature = NewData
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If

                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case Else
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID
        End Select

    End Function
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If EXE_Mode Then On Error Resume Next
        'remove data and return output
        Dim Temp As String
        Temp = InString
        Dim StartPos As Integer
        ' The two fields blanked start after the fixed fields and the curve fit constants. For
        ' example, with 5 constants, fields 28 and 29 are nulled.
        StartPos = 23 + NumCurveFitConsts
        Temp = NullFieldInString(Temp, StartPos, sepTypeEnum.SepTypeComma)
        Temp = NullFieldInString(Temp, StartPos + 1, sepTypeEnum.SepTypeComma)
        RemoveNonCustomData = Temp

    End Function
End Class
