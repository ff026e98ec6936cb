' Heat exchanger junction properties live here. ChangeJctSpecificParams is a parameter-edit
' dispatcher that checks each edit against HexType or LossType before storing it. Below it sits a
' chain that turns the base area into a loss multiplier, plus indexed transient and event storage,
' a step-by-step reader for property-definition strings, and a snapshot and restore of
' multidirectional (MD) parameters. Setting BaseAreaType, BaseAreaValue or BaseAreaUnits runs
' CalcBaseArea, which assigns BaseAreaSqFt. That setter runs UpdateLossFactor, which derives a
' diameter, looks up a multiplier on the LossMultipliers curve and tells the parent junction to
' reset its solver CdA. The curve lookup depends on lossMultDiamUnitFactor, which is refreshed
' whenever LossMultipliers is assigned. No area recalculation happens while LoadFlag is set or
' while ParentJctIndex is zero.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class HeatExchanger

    ' base area quantities
    ' This quantity is a special condition flag used for the transient code
    ' Parent junction variable
    ' Array of data related to history curves
    ' Array of repeat status
    ' These quantities are used for handling events with the junction
    'The following 2 variables save the first and second object location of the first object in the form of type Value
    'These 2 variables save the first and second object indexes for speed increase

    ' This quantity holds the hex object data

    ' These two quantities are used for unit conversion
    ' This quantity indicates a load is occurring

    Public Function ChangeJctSpecificParams(ByRef PrameterID As ComponentData.ChangeParamsEnum, _
                                            ByRef ChangeCode As ComponentData.ChangeCodeEnum, _
                                            ByRef NewSingleParam As Single, _
                                            ByRef NewIntParam As Integer, _
                                            ByRef NewStringParam As String, _
                                            Optional ByVal SetInfo As FileIO_Mod.APISetInfo = Nothing, _
                                            Optional ByVal NewUnitsParam As String = Nothing) As ComponentData.ChangeObjErrorEnum

        ' In EXE_Mode any failing statement is skipped, so the function returns whatever result
        ' code had been set before the failure.
        If EXE_Mode Then On Error Resume Next
        ' This function handles the changing of hex specific parameters.

        Dim SingleVar As Single
        Dim IntVar As Integer

        ' Initialize variables
        ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone

        ' Most cases follow one pattern. The current field is copied into a local,
        ' ChangeSingleValue or ChangeIntegerValue applies ChangeCode and the new value to that
        ' local and to the result code, and the field is written back only if the result is still
        ' chngerrNone and the range check passes. A rejected edit therefore leaves the stored
        ' value untouched.
        Select Case PrameterID
            Case ComponentData.ChangeParamsEnum.prmPipeSpecialCond
                ' This parameter must be defined before this function is executed
                IntVar = NewIntParam
                ' Only 0 and 2 are accepted, and nothing is stored in this case. The call only
                ' reports whether the value would be valid.
                If IntVar = 0 Or IntVar = 2 Then
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If
            Case ComponentData.ChangeParamsEnum.prmPipeOptLevel ' Whether angle should be optimized (OptimizeFlag)
                ' A stored flag of -1 blocks every change. Otherwise the outcome must be 0, 2 or
                ' 3; for example, an edit that yields 1 returns chngerrParamValueInvalid and the
                ' flag keeps its old value.
                If OptimizeFlag <> -1 Then
                    IntVar = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, IntVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If IntVar = 0 Or IntVar = 2 Or IntVar = 3 Then
                            OptimizeFlag = IntVar
                        Else
                            ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ComponentData.ChangeParamsEnum.prmJctHEXLossValue ' loss value
                ' Loss edits are only allowed for LossType 0 or 1. Positive values are always
                ' accepted, zero only under LossType 1, and negatives never. For example, 0 with
                ' LossType 0 is rejected. Storing through LossValueUser also overwrites the solver
                ' loss value.
                If LossType = 0 Or LossType = 1 Then
                    SingleVar = LossValueUser
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If SingleVar > 0 Then
                            LossValueUser = SingleVar
                        Else
                            If SingleVar = 0 And LossType = 1 Then
                                LossValueUser = SingleVar
                            Else
                                ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ComponentData.ChangeParamsEnum.prmJctHEXHeatRate
                ' Units are resolved before the HexType check, so HeatRateUnits can change even
                ' when the value edit then returns chngerrParamConflict. Missing or "None" units
                ' keep the existing units if they are recognised, and otherwise fall back to the
                ' solver's energy-rate units.
                If NewUnitsParam Is Nothing Or NewUnitsParam = "None" Then
                    If Not UnitsExist(HeatRateUnits) Then
                        HeatRateUnits = SolverUnits(UnitsTypeEnum.utypEnergyRate)
                    End If
                Else
                    HeatRateUnits = NewUnitsParam
                End If
                ' The heat rate value itself is only editable when HexType is 0, and it has no
                ' sign check.
                If HexType = 0 Then
                    SingleVar = HeatRate
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        HeatRate = SingleVar
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ComponentData.ChangeParamsEnum.prmJctHEXControlTemp
                ' For HexType 7 or 8, the control temperature is kept in the HeatRate field and
                ' read against HeatRateUnits.
                If HexType = 7 Or HexType = 8 Then
                    SingleVar = HeatRate
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If SingleVar > 0 Then
                            HeatRate = SingleVar
                        Else
                            ' A non-positive number is still accepted if it is above absolute zero
                            ' once converted to degrees Rankine. For example, -40 deg. F gives
                            ' about 419.67 and is stored, while -500 deg. F gives about -40.33 and
                            ' is rejected.
                            If ConvertTemperature(SingleVar, HeatRateUnits, "deg. R") > 0 Then
                                HeatRate = SingleVar
                            Else
                                ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If

                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ComponentData.ChangeParamsEnum.prmJctHEXSecFlow
                ' The secondary-side inputs (flow, inlet temperature, specific heat, overall
                ' coefficient and area) are only editable for HexType 1 through 6. All other types
                ' get chngerrParamConflict.
                If HexType >= 1 And HexType <= 6 Then
                    SingleVar = SecondFlowRate
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If SingleVar > 0 Then
                            SecondFlowRate = SingleVar
                        Else
                            ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ComponentData.ChangeParamsEnum.prmJctHEXSecTemp
                If HexType >= 1 And HexType <= 6 Then
                    SingleVar = SecondInletTemp
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If SingleVar > 0 Then
                            SecondInletTemp = SingleVar
                        Else
                            ' Uses the same absolute-zero test as the control temperature, but
                            ' converts from SecondInletTempUnits.
                            If ConvertTemperature(SingleVar, SecondInletTempUnits, "deg. R") > 0 Then
                                SecondInletTemp = SingleVar
                            Else
                                ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ComponentData.ChangeParamsEnum.prmJctHEXSecSpecHeat
                If HexType >= 1 And HexType <= 6 Then
                    SingleVar = SecondSpecificHeat
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If SingleVar > 0 Then
                            SecondSpecificHeat = SingleVar
                        Else
                            ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ComponentData.ChangeParamsEnum.prmJctHEXOverallHTCoef
                If HexType >= 1 And HexType <= 6 Then
                    SingleVar = SecondConvCoefficient
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If SingleVar > 0 Then
                            SecondConvCoefficient = SingleVar
                        Else
                            ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ComponentData.ChangeParamsEnum.prmJctHEXHTArea
                ' Area units follow the same fallback as the heat rate units, using the solver's
                ' area units, and they are also updated before the HexType check.
                If NewUnitsParam Is Nothing Or NewUnitsParam = "None" Then
                    If Not UnitsExist(SecondAreaUnits) Then
                        SecondAreaUnits = SolverUnits(UnitsTypeEnum.utypArea)
                    End If
                Else
                    SecondAreaUnits = NewUnitsParam
                End If
                If HexType >= 1 And HexType <= 6 Then
                    SingleVar = SecondArea
                    ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                        If SingleVar > 0 Then
                            SecondArea = SingleVar
                        Else
                            ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ComponentData.ChangeParamsEnum.prmJctHEXDesignFctHT
                ' The design factor has no type restriction, but it must stay strictly positive.
                SingleVar = DesignFactorHeatTransfer
                ChangeSingleValue(ChangeCode, NewSingleParam, SingleVar, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrNone Then
                    If SingleVar > 0 Then
                        DesignFactorHeatTransfer = SingleVar
                    Else
                        ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If
            ' Any parameter ID not handled above returns chngerrInvalidParamID without changing
            ' state.
            Case Else
                ' If we get here the code passed is not found
                ChangeJctSpecificParams = ComponentData.ChangeObjErrorEnum.chngerrInvalidParamID
        End Select
    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        ' Heat exchangers have no elements outside the custom format,
        ' so the string is returned unchanged.
        If EXE_Mode Then On Error Resume Next
        RemoveNonCustomData = InString
    End Function

    Public Property LossMultipliers() As RawDataSet
        Get
            LossMultipliers = mvarLossMultipliers
        End Get
        Set(ByVal Value As RawDataSet)
            ' The unit factor is computed from the XUnits of the set just assigned. If those units
            ' are changed later on the same object, SetLossMultDiamUnitFactor must be called
            ' again, or diameters will be converted with the old factor.
            mvarLossMultipliers = Value
            ' Since you have changed the diameter dependent
            ' loss multipliers, you must also reset the
            ' conversion factor to go from ft to the units
            ' of the diameter curve.
            SetLossMultDiamUnitFactor()
        End Set
    End Property

    Public ReadOnly Property LossMultiplierValue() As Single
        Get
            ' Loss multipliers are only used with automated sizing
            If IsAutomatedSizingUsedAny() Then
                ' A stored multiplier of zero or less is never returned. The caller gets 1, so the
                ' loss is left unscaled.
                If mvarLossMultiplierValue > 0 Then
                    LossMultiplierValue = mvarLossMultiplierValue
                Else
                    LossMultiplierValue = 1.0#
                End If
            Else
                LossMultiplierValue = 1.0#
            End If
        End Get
    End Property

    Public Property BaseAreaSqFt() As Single
        Get
            BaseAreaSqFt = mvarBaseAreaSqFt
        End Get
        Set(ByVal Value As Single)


            ' Assigning the same area does nothing, so UpdateLossFactor and the parent junction's
            ' CdA reset only run on a real change.
            If mvarBaseAreaSqFt <> Value Then
                mvarBaseAreaSqFt = Value
                UpdateLossFactor(diaChangeEnum.diaInput)
            End If

        End Set
    End Property
    Public ReadOnly Property HexTubeObj() As CPipe
        Get
            If EXE_Mode Then On Error Resume Next
            HexTubeObj = mvarHexTubeObj
        End Get
    End Property
    ''' <summary>
    ''' This is the default property. Any diaChangeType other than the four listed returns 0, the
    ''' Single default.
    ''' </summary>
    Default Public ReadOnly Property LossValue(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        ' This read only property returns the loss value for a given
        ' diameter change type
        Get
            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    LossValue = mvarUserLossValue
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    LossValue = mvarSolverLossValue
            End Select
        End Get
    End Property

    Public Property LossValueUser() As Single
        Get
            ' Note that the return value is the loss (not loss multiplier)
            Return mvarUserLossValue
        End Get
        Set(ByVal value As Single)
            ' Setting the user loss replaces any solver-adjusted loss, so LossValue for the solver
            ' cases matches the user input until the solver value is changed again.
            mvarUserLossValue = value
            mvarSolverLossValue = mvarUserLossValue ' reset the solver value
        End Set
    End Property

    Public Property BaseAreaType() As Integer
        Get
            BaseAreaType = mvarBaseAreaType
        End Get
        Set(ByVal Value As Integer)
            ' Each of these three setters recalculates the area at once. Setting type, value and
            ' units one after another computes intermediate areas from partly updated inputs,
            ' unless LoadFlag is set.
            mvarBaseAreaType = Value
            CalcBaseArea()
        End Set
    End Property
    Public Property BaseAreaValue() As Single ' base area value
        Get
            BaseAreaValue = mvarBaseAreaValue
        End Get
        Set(ByVal Value As Single)
            mvarBaseAreaValue = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property BaseAreaUnits() As String ' base area units
        Get
            BaseAreaUnits = mvarBaseAreaUnits
        End Get
        Set(ByVal Value As String)
            mvarBaseAreaUnits = Value
            CalcBaseArea()
        End Set
    End Property

    Public Property OptimizeFlag() As Integer
        ' This property determines whether a multidirectional parameter angle should be optimized
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' MD parameters are 1-based. An index of 0 or above the count returns 0.
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property

    Public Property CurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' Curve-fit constants are 0-based and bounded by NumCurveFitConsts. Out-of-range reads
            ' return 0, and out-of-range writes are silently ignored.
            If Index >= 0 And Index < NumCurveFitConsts Then
                CurveFitConstant = mvarCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumCurveFitConsts Then
                mvarCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    Public Property HeatRateCurveFitConstant(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            ' The user and solver heat-rate constant arrays share the bound
            ' NumHeatRateCurveFitConsts, so they are indexed in parallel.
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                HeatRateCurveFitConstant = mvarHeatRateCurveFitConstant(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                mvarHeatRateCurveFitConstant(Index) = Value
            End If
        End Set
    End Property

    Public Property HeatRateCurveFitConstantSolver(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                HeatRateCurveFitConstantSolver = mvarHeatRateCurveFitConstantSolver(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            If Index >= 0 And Index < NumHeatRateCurveFitConsts Then
                mvarHeatRateCurveFitConstantSolver(Index) = Value
            End If
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)

            mvarTransientSpecialCondition = Value
            ' The value is only copied to the parent junction when ParentJctIndex is positive. A
            ' zero or negative index stores it locally only, unlike UpdateLossFactor and
            ' CalcBaseArea, which use the absolute value.
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If

        End Set
    End Property
    Public Property TransientData(ByVal Index As Integer) As RawDataSet
        Get
            ' This accessor and the event accessors below index their arrays directly with no
            ' bounds check, so an index outside the allocated range raises an error.
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As RawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property

    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstLocation(Index) = Value
        End Set
    End Property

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

    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventOperator(Index) = Value

        End Set
    End Property

    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventParameter(Index) = Value
        End Set
    End Property
    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondLocation(Index) = Value
        End Set
    End Property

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
    Public Property EventValue(ByVal Index As Integer) As Single
        Get
            EventValue = mvarEventValue(Index)
        End Get
        Set(ByVal Value As Single)
            mvarEventValue(Index) = Value
        End Set
    End Property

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
            ' The Boolean is stored as an Integer. CInt(True) is -1 in Visual Basic, and any
            ' non-zero stored value reads back as True.
            RepeatTransient = CBool(mvarRepeatTransient(Index))
        End Get
        Set(ByVal Value As Boolean)

            mvarRepeatTransient(Index) = CInt(Value)

        End Set
    End Property
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        If EXE_Mode Then On Error Resume Next
        Dim ReturnPoint As Integer

        ' The point goes into Y group 1 of the indexed transient set. The returned point position
        ' is not used afterwards.
        With mvarTransientData(Index)
            ' This routine adds the data to the arrays
            ReturnPoint = .AddXYData(Time, Trans, 1, -2, False)
        End With

    End Sub
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        ' With TerminateObject the set is released, and the slot must be given a new RawDataSet
        ' before AddTransientData is used on that index. Otherwise the set is emptied and reset to
        ' a single Y group, with preferred time units on X and "None" on Y.
        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else
            With mvarTransientData(Index)
                .ClearAllXYData()
                .ResetNumYGroups(1)
                .XUnits = ComponentData.ParameterData.PreferredUnits(UnitsTypeEnum.utypTime)
                .YUnits(1) = "None"
            End With
        End If
    End Sub

    Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarLossMultipliers = Nothing
        Else
            ' The loss multiplier set is reset to four Y groups, all unitless.
            ' lossMultDiamUnitFactor is not recomputed here.
            With mvarLossMultipliers
                .ClearAllXYData()
                .ResetNumYGroups(4)
                .XUnits = "None"
                .YUnits(1) = "None"
                .YUnits(2) = "None"
                .YUnits(3) = "None"
                .YUnits(4) = "None"
            End With
        End If
        ' The cached multiplier returns to 1 in both branches, so no earlier curve lookup survives
        ' a clear.
        mvarLossMultiplierValue = 1
    End Sub

    Public Sub AddLossMultiplier(ByRef Diam As Single, ByRef Multiplier As Single, ByRef LossActual As Single)

        Dim ReturnPoint1 As Integer
        Dim ReturnPoint2 As Integer

        If EXE_Mode Then On Error Resume Next
        With mvarLossMultipliers
            ReturnPoint1 = .AddXYData(Diam, Multiplier, 1, -2, False)
            ' The second call passes the point returned by the first call instead of -2, so the
            ' actual loss in group 2 is added against the same diameter entry as the multiplier in
            ' group 1.
            ReturnPoint2 = .AddXYData(Diam, LossActual, 2, ReturnPoint1, False)
        End With
    End Sub
    Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single

        Dim InterpolatedLoss As Single
        Dim LocalDiamConverted As Single

        If EXE_Mode Then On Error Resume Next
        ' Convert passed diameter to the units of the lossmultiplier diam/loss curve


        LocalDiamConverted = lossMultDiamUnitFactor * LocalDiamFt

        InterpolatedLoss = mvarLossMultipliers.GetInterpolatedValue(LocalDiamConverted, 1, True, False, 0)

        ' Any interpolated result below the GetSpecialOutputFlags(0, True) threshold is replaced
        ' by GetSpecialOutputFlags(3, False). Results above that threshold but negative become 0.
        ' For example, -0.2 above the threshold gives 0 and 1.3 gives 1.3.
        If InterpolatedLoss < GetSpecialOutputFlags(0, True) Then
            GetLossMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        Else
            If InterpolatedLoss < 0 Then
                GetLossMultiplierFromDiameter = 0
            Else
                GetLossMultiplierFromDiameter = InterpolatedLoss
            End If
        End If
    End Function
    Public Sub SetLossMultDiamUnitFactor()
        With mvarLossMultipliers
            If UnitsExist(.XUnits) Then
                lossMultDiamUnitFactor = Convert_From_Feet(.XUnits)
            Else
                lossMultDiamUnitFactor = 1
            End If
        End With
    End Sub
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        ' Note that the diaChangeType is just suppressed here

        Dim LocalDiam As Single
        Dim BaseAreaRatio As Single
        Dim LocalIndex As Integer

        ' A negative ParentJctIndex still identifies the parent through its absolute value. Zero
        ' means there is no parent, and nothing is updated.
        LocalIndex = CInt(System.Math.Abs(ParentJctIndex))
        If LocalIndex = 0 Then Return
        ' With a zero or negative base area, such as the -1 that CalcBaseArea assigns when it
        ' cannot resolve an area, the previous multiplier is kept and the junction is not touched.
        If mvarBaseAreaSqFt > 0 Then
            With JctObj(LocalIndex)
                BaseAreaRatio = .BaseAreaRatio()
                ' The equivalent diameter is d = sqrt(4A / (ratio * pi)). For example, A = 0.7854
                ' sq ft with ratio 1 gives d = 1 ft, and the same area with ratio 4 gives d = 0.5
                ' ft.
                LocalDiam = CSng(Math.Sqrt(4 * mvarBaseAreaSqFt / BaseAreaRatio / 3.1415927))
            End With
            mvarLossMultiplierValue = GetLossMultiplierFromDiameter(LocalDiam)
            ' A lookup that yields zero or less falls back to 1, so the parent's CdA is never
            ' reset with a non-positive multiplier.
            If mvarLossMultiplierValue <= 0 Then mvarLossMultiplierValue = 1
            JctObj(LocalIndex).CdASolverSet(0)
        End If
    End Sub
    Private Sub CalcBaseArea()
        Dim lngBaseAreaIndex, BaseAreaPipeTag As Integer
        Dim newBase, oldBase As Single ' The new area based on selection
        Dim JctIndex As Integer

        ' During loading the area is not computed, because the parent junction and its pipes may
        ' not be set up yet.
        If LoadFlag Then Exit Sub

        ' Starting at -1 means an unhandled BaseAreaType, unrecognised units or a pipe tag that
        ' cannot be found all assign -1 as the area, which UpdateLossFactor then skips.
        newBase = -1.0!
        oldBase = Me.BaseAreaSqFt
        ' Check for validity of code
        JctIndex = CInt(System.Math.Abs(ParentJctIndex))
        If JctIndex = 0 Then Exit Sub
        Select Case mvarBaseAreaType
            Case 2 ' User-supplied
                If UnitsExist(mvarBaseAreaUnits) Then
                    newBase = mvarBaseAreaValue * Convert_To_Feet_Squared(mvarBaseAreaUnits)
                End If
            Case 3 ' Circular Pipe Based
                If UnitsExist(mvarBaseAreaUnits) Then
                    ' The value is read as a diameter and converted to the area of a circle. For
                    ' example, 6 inches becomes 0.5 ft, giving 0.25 * pi / 4 ≈ 0.19635 sq ft.
                    newBase = (CDbl(mvarBaseAreaValue * Convert_To_Feet(mvarBaseAreaUnits)) ^ 2) * 3.1415927 / 4.0#
                End If
            Case 0, 4 ' Associated Pipe Index
                ' Types 0 and 4 take the junction's first pipe and read its solver or reduced
                ' solver area. The tag may be stored negative, so its absolute value is used.
                BaseAreaPipeTag = CInt(System.Math.Abs(JctObj(JctIndex).PipeNumber(1)))
                lngBaseAreaIndex = PipeIndexFromTag(BaseAreaPipeTag)
                ' A zero index means no pipe matches the tag. Any non-zero index counts as True
                ' here.
                If lngBaseAreaIndex Then
                    If mvarBaseAreaType = 0 Then
                        newBase = PipeObj(lngBaseAreaIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 4 Then
                        newBase = PipeObj(lngBaseAreaIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If
                ' The backing fields are written directly rather than through the properties,
                ' which would call CalcBaseArea again. Pipe-based types keep no user value or
                ' units.
                mvarBaseAreaValue = 0.0#
                mvarBaseAreaUnits = "None"
            Case 1, 5 ' Downstream Pipe Index
                ' Types 1 and 5 use the second pipe when the junction has more than one, and
                ' otherwise fall back to the first.
                If JctObj(JctIndex).NumberOfPipes > 1 Then
                    BaseAreaPipeTag = CInt(System.Math.Abs(JctObj(JctIndex).PipeNumber(2)))
                Else
                    BaseAreaPipeTag = CInt(System.Math.Abs(JctObj(JctIndex).PipeNumber(1)))
                End If
                lngBaseAreaIndex = PipeIndexFromTag(BaseAreaPipeTag)
                If lngBaseAreaIndex Then
                    If mvarBaseAreaType = 1 Then
                        newBase = PipeObj(lngBaseAreaIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 5 Then
                        newBase = PipeObj(lngBaseAreaIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If
                mvarBaseAreaValue = 0.0#
                mvarBaseAreaUnits = "None"
        End Select

        If newBase <> oldBase Then
            ' The area goes through the BaseAreaSqFt property so that UpdateLossFactor runs. Its
            ' own equality check would also stop a redundant update.
            BaseAreaSqFt = newBase
        End If
    End Sub
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        ' This routine either returns the next defined property/restriction
        ' assuming the ReturnStatus is 1 (defined).
        ' It returns the next undefined property if it is 0 (undefined)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim StartIndex As Integer
        Dim tmpCount As Integer
        ' The call protocol runs through PrevLineNumber. -2 resets the list; any other negative
        ' value asks for a count, returned in PrevLineNumber; 0 or a positive value asks for the
        ' next matching entry after that position. On success PrevLineNumber holds the found
        ' index, and when the list is exhausted it is 0 with an empty string. A ReturnStatus of 2
        ' matches every status.
        With Me
            ' This first expression tests whether this is a new data call
            If PrevLineNumber = -2 Then
                ' The number of prop defs is never greater than 10, however, this redim is
                ' needed.  The presence of an array of size 1 allocated in the beginning
                ' of the program causes an error when doing redims in the beginning
                mvarNumPropDefs = 0
                ' Resetting allocates slots 0 to 10 and sets the count to zero. Entries are used
                ' from index 1.
                ReDim mvarPropDefString(10)
                ReDim mvarPropDefStatus(10)
                Exit Sub
            ElseIf PrevLineNumber < 0 Then
                StartIndex = 1
            Else
                ' Because 0 also starts the scan at 1, a caller that passes back the 0 returned at
                ' the end restarts from the first entry.
                StartIndex = PrevLineNumber + 1
            End If

            ' This is the second possible state.  The last line number was the end
            ' of the type of data requested.
            If StartIndex > mvarNumPropDefs Then
                PrevLineNumber = 0
                DefinedString = ""
                Exit Sub
            End If
            tmpCount = 0
            For i = StartIndex To mvarNumPropDefs
                ' Note that for the property row, property rows have only
                ' two states.  Defined and undefined.
                If (mvarPropDefStatus(i) = ReturnStatus Or ReturnStatus = 2) Then
                    If PrevLineNumber < 0 Then
                        ' This a new count situation.
                        tmpCount = tmpCount + 1
                    Else
                        If DefinitionOnly Then
                            DefinedString = mvarPropDefString(i)
                        Else
                            ' This is the main type of call. Just return what is there.
                            If mvarPropDefStatus(i) = 0 Then
                                DefinedString = mvarPropDefString(i) & " = " & "Undefined"
                            Else
                                DefinedString = mvarPropDefString(i) & " = " & "Defined"
                            End If
                        End If
                        PrevLineNumber = i
                        Exit For
                    End If
                Else
                    ' This is not a defined/undefined row.  Start searching in the index for the
                    ' next row with the proper status.
                    If i = mvarNumPropDefs And PrevLineNumber >= 0 Then
                        PrevLineNumber = 0
                        DefinedString = ""
                        Exit Sub
                    End If
                End If
            Next i
            If PrevLineNumber < 0 Then
                PrevLineNumber = tmpCount
                DefinedString = ""
            End If
        End With
    End Sub
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        ' With ClearTempOnly the snapshot is only discarded and the current MD parameters are left
        ' as they are.
        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If
        ' A full reset clears the current MD parameters and re-applies each value from the
        ' snapshot, so it needs MakeTempJctTypeMDSettings to have filled mvarMDStore first.
        Call ClearAllJctTypeMDParams()
        With mvarMDStore
            For i = 1 To .NumElements
                Call SetJctTypeMDParam(.Item(i), True)
            Next
        End With
    End Sub

    Public Sub MakeTempJctTypeMDSettings()
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        ' Clear object
        mvarMDStore = Nothing
        ' The snapshot is a fresh DynamicArray holding the current MD parameters in order, so a
        ' later reset restores exactly this list.
        mvarMDStore = New DynamicArray
        For i = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(i), -1)
        Next
    End Sub

    Public Sub TransferMDSettings()
        Dim i As Integer
        If EXE_Mode Then On Error Resume Next
        ' The local MD list is replaced by the one on the shared heat exchanger type object
        ' AllJctTypeObj.JHeatExch. ReDim sizes the array to the count, so index 0 stays unused and
        ' indexes 1 to the count hold values, matching MDParam.
        With AllJctTypeObj.JHeatExch
            mvarNumMDParameters = .NumMDParams
            ReDim mvarMDParameters(mvarNumMDParameters)
            For i = 1 To mvarNumMDParameters
                mvarMDParameters(i) = .MDParam(i)
            Next
        End With

    End Sub

End Class
