Partial Module Optimization

    ''' <summary>
    ''' Goal seek variable codes. The object members are the junction type numbers that
    ''' GetJctTypeFromName gives (0 is a pipe); the parameter members are the variable indexes
    ''' that GetGSCVarIndexFromText gives within one object type, so members of different types
    ''' share values.
    ''' </summary>
    Public Enum enumGsc
        _gscSystemType = -1
        _gscPipeType = 0
        _gscPumpVlvFlwParam = JunctionTypeEnum.BRANCH
        _gscTankType = JunctionTypeEnum.TANK
        _gscQKnownJctType = JunctionTypeEnum.FLOW_KNOWN
        _gscQPressKnownJctType = JunctionTypeEnum.PRESSURE_KNOWN
        _gscValveType = JunctionTypeEnum.VALVE
        _gscControlValveType = JunctionTypeEnum.CONTROL_VALVE
        _gscCheckValveType = JunctionTypeEnum.CHECK_VALVE
        _gscOrificeType = JunctionTypeEnum.ORIFICE
        _gscVenturiType = JunctionTypeEnum.VENTURI
        _gscScreenType = JunctionTypeEnum.SCREEN_LOSS
        _gscHeatExchangerType = JunctionTypeEnum.HEAT_EXCH
        _gscSprayType = JunctionTypeEnum.SPRAY
        _gscPumpType = JunctionTypeEnum.PUMP
        _gscGenCompType = JunctionTypeEnum.GENCOMP
        _gscReliefValveType = JunctionTypeEnum.RELIEF_VALVE

        gscSystem_AmbientPressureElevation = 0

        _gscPipeLength = 0
        _gscPipeRoughness = 1
        _gscPipeArea = 2
        _gscPipeUa = 3
        _gscPipeDiameter = 4

        _gscFlowRate = 0
        _gscJctElevation = 1
        _gscPresPressure = 0
        _gscPresTemp = 2

        _gscVlvLossFactor = 0
        _gscVlvRestrictedArea = 1
        _gscVlvOpenPct = 3

        _gscHeatExch_HeatRate = 1
        _gscHeatExch_TempK = 2
        _gscHeatExch_TempRise = 3
        _gscHeatExch_HeatRise = 4
        _gscHeatExch_HeatRateCurve = 5
        _gscHeatExch_TempKCurve = 6
        _gscHeatExch_TempRiseCurve = 7
        _gscHeatExch_HeatRiseCurve = 8

        _gscOrificeDiameter = 0
        _gscOrificeElevation = 2
        _gscOriCd = 4

        _gscPumpSpeed = 0
        _gscPumpFixedFlow = 1
        _gscPumpFixedHead = 2
        _gscImpellerDiameterAsFrctnOfCurve = 3
        _gscPumpFlowOrPressControllerSetpoint = 4

        _gscAngle = 1
        _gscOrificeNumber = 2
    End Enum

    ''' <summary>
    ''' Object type of a goal seek variable: 0 a pipe, otherwise the junction type number.
    ''' </summary>
    Public Enum GSCObjType
        GSCObjTypePipe = 0
        GSCObjTypeBoundary = JunctionTypeEnum.BRANCH
        GSCObjTypeTank = JunctionTypeEnum.TANK
        GSCObjTypeFlowKnown = JunctionTypeEnum.FLOW_KNOWN
        GSCObjTypePressureKnown = JunctionTypeEnum.PRESSURE_KNOWN
        GSCObjTypeValve = JunctionTypeEnum.VALVE
        GSCObjTypeControlValve = JunctionTypeEnum.CONTROL_VALVE
        GSCObjTypeCheckValve = JunctionTypeEnum.CHECK_VALVE
        GSCObjTypeOrifice = JunctionTypeEnum.ORIFICE
        GSCObjTypeVenturi = JunctionTypeEnum.VENTURI
        GSCObjTypeScreen = JunctionTypeEnum.SCREEN_LOSS
        GSCObjTypeHeatExch = JunctionTypeEnum.HEAT_EXCH
        GSCObjTypeSprayBd = JunctionTypeEnum.SPRAY
        GSCObjTypePump = JunctionTypeEnum.PUMP
        GSCObjTypeGenComp = JunctionTypeEnum.GENCOMP
        GSCObjTypeReliefValve = JunctionTypeEnum.RELIEF_VALVE
        GSCObjTypeThreeWayValve = JunctionTypeEnum.THREE_WAY_VALVE
    End Enum

    ''' <summary>
    ''' Object type of a goal: -2 a group maximum/minimum, -1 a group sum, 0 a pipe, otherwise the
    ''' junction type number. Types this program has no junction for lie above MaxJctType, so
    ''' they match no junction.
    ''' </summary>
    Public Enum ObjectTypeEnum
        ObjectTypeGroup = -2
        ObjectTypeGrouping = -1
        ObjectTypePipe = 0
        ObjectTypeMultipleJct = JunctionTypeEnum.BRANCH
        ObjectTypeTank = JunctionTypeEnum.TANK
        ObjectTypeTee = JunctionTypeEnum.TEE_AND_WYE
        ObjectTypeTeeWye = JunctionTypeEnum.TEE_AND_WYE
        ObjectTypeControlValve = JunctionTypeEnum.CONTROL_VALVE
        ObjectTypeHeatExchanger = JunctionTypeEnum.HEAT_EXCH
        ObjectTypeSpray = JunctionTypeEnum.SPRAY
        ObjectTypePump = JunctionTypeEnum.PUMP
        ObjectTypeQuickDevice = JunctionTypeEnum.MaxJctType + 1
        ObjectTypeSource = JunctionTypeEnum.MaxJctType + 2
        ObjectTypeFire = JunctionTypeEnum.MaxJctType + 3
        ObjectTypeESD = JunctionTypeEnum.MaxJctType + 4
        ObjectTypeLeakOrFlare = JunctionTypeEnum.MaxJctType + 5
        ObjectTypeProperty = JunctionTypeEnum.MaxJctType + 6
        ObjectTypePump_PC = JunctionTypeEnum.MaxJctType + 7
        ObjectTypeControlValve_PC = JunctionTypeEnum.MaxJctType + 8
        ' Object list of a scenario: pipes 0, junctions 1.
        objPipe = 0
        objJCt = 1
    End Enum

    ''' <summary>
    ''' Where an optimiser control value goes: the integer (IPRM) or real (RPRM) parameter
    ''' arrays, branch-and-bound data, or debug settings that are not passed on.
    ''' </summary>
    Public Enum OptCtrlTypeEnum
        opctrliInt = 1
        opctrlrData = 2
        opctrlbData = 3
        opctrlDebug = 4
    End Enum

    ''' <summary>
    ''' Columns of the goal seek variables grid (GSCForm.GRD_Variables); row 0 is the header.
    ''' </summary>
    Public Enum VariableGridConstants
        FirstDataRow = 1
        ApplyColumn = 1
        ObjTypeColumn = 2
        JctTypeColumn = 3
        ObjectNumNameColumn = 4
        ParamNameColumn = 5
        LinkToColumn = 6
        LowerBoundColumn = 7
        ExtraParamColumn = 8
    End Enum

    ''' <summary>
    ''' Columns of the goal seek goals grid (GSCForm.GRD_Goals, 14 columns); row 0 is the header.
    ''' </summary>
    Public Enum GoalGridConstants
        MoveRowColumn = 0
        GoalNumNameColumn = 1
        ObjTypeColumn = 2
        JctTypeColumn = 3
        GoalAttributeColumn = 4
        GoalOperatorColumn = 5
        GoalValueColumn = 6
        GoalValueUnitColumn = 7
        ObjectNameColumn = 8
        GoalSolveType = 12
        WeightFactorColumn = 13
        GoalIDColumn = 13
    End Enum

    ''' <summary>
    ''' Location codes of a pipe design requirement, stored as text in the constraint manager
    ''' (-1 none), as GlobalMod.ParamLocationEnum numbers them.
    ''' </summary>
    Public Const CONSTR_LOCATION_NONE As Integer = ParamLocationEnum.NA
    Public Const CONSTR_LOCATION_INLET As Integer = ParamLocationEnum.Inlet
    Public Const CONSTR_LOCATION_OUTLET As Integer = ParamLocationEnum.Outlet
    Public Const CONSTR_LOCATION_OVERALL As Integer = ParamLocationEnum.Overall

    ''' <summary>
    ''' Text of a design requirement location as the design requirement grid shows it.
    ''' </summary>
    Public Function GetParamLocationText(ByVal Location As ParamLocationEnum) As String
        Select Case Location
            Case ParamLocationEnum.Inlet : Return "Inlet"
            Case ParamLocationEnum.Outlet : Return "Outlet"
            Case ParamLocationEnum.Overall : Return "Overall"
            Case Else : Return "N/A"
        End Select
    End Function

    ''' <summary>
    ''' Reverse of GetParamLocationText; unknown text gives NA.
    ''' </summary>
    Public Function GetConstraintLocationValueFromText(ByVal LocationText As String) As Integer
        For Location As Integer = ParamLocationEnum.Inlet To ParamLocationEnum.Overall
            If GetParamLocationText(Location) = LocationText Then Return Location
        Next Location
        Return ParamLocationEnum.NA
    End Function

    ''' <summary>
    ''' Reverse of GetConstraintMaxMinText; unknown text gives ConstraintUndefined.
    ''' </summary>
    Public Function GetConstraintMaxMinValueFromText(ByVal MaxMinText As String) As Integer
        For MaxMin As Integer = ConstraintMinMaxEnum.ConstraintMin To ConstraintMinMaxEnum.ConstraintMax
            If GetConstraintMaxMinText(MaxMin) = MaxMinText Then Return MaxMin
        Next MaxMin
        Return ConstraintMinMaxEnum.ConstraintUndefined
    End Function

    ''' <summary>
    ''' Junction loss models (LossType): Cv 0, K 1 and Kv 7 as the check valve stores them.
    ''' </summary>
    Public Enum enumJctLossType
        CvLossType = 0
        kLossType = 1
        CdLossType = 5
        SpecifiedValveCoefficientCv = 6
        KvLossType = 7
    End Enum

    ''' <summary>
    ''' Pipe goal parameters; the first ones are the pipe goal indexes of GetGSCGoalText.
    ''' </summary>
    Public Enum PipeCaseGoalParameterEnum
        PipeGoal_Flow = 0
        PipeGoal_VDot = 0
        PipeGoal_MDot = 1
        PipeGoal_Velocity = 2
        PipeGoal_PINAvg = 3
        PipeGoal_PLoss = 9
        PipeGoal_HLoss = 11
        PipeGoal_TFlow = 13
        PipeGoal_TOut = 14
        PipeGoal_TW = 15
        PipeGoal_QOut = 16
        PipeGoal_PCrit = 28
        PipeGoal_RhoHeatHead = 29
        PipeGoal_QOutTcPOutX = 30
        PipeGoal_HLossDepart = 31
        PipeGoal_HLossTcPOutX = 32
        PipeGoal_HeatFluxMax = 33
        PipeGoal_TOutTcPOutX = 34
        PipeGoal_ConvCoeff = 35
        PipeGoal_TAveTcPAve = 36
        PipeGoal_WettedPerimLen = 37
        PipeGoal_ConvCoeffConv = 38
    End Enum

    Public Enum JctBranchCaseGoalParameterEnum
        TeeGoal_FlowBranch1 = 0
        TeeGoal_FlowBranch2 = 1
        TeeGoal_FracBranch1 = 2
        TeeGoal_FracBranch2 = 3
        TeeGoal_PLoss1 = 4
        TeeGoal_PLoss2 = 5
    End Enum

    Public Enum JctValveGoalParameterEnum
        Valve_Flow = 0
        Valve_MDot = 1
        Valve_P1 = 2
        Valve_P1Head = 3
        Valve_Ploss = 4
        Valve_Cv = 5
        Valve_Kv = 6
        Valve_OpenPct = 7
        Valve_QOut = 8
    End Enum

    Public Enum JctPumpGoalParameterEnum
        Pump_Flow = 0
        Pump_VDot = 1
        Pump_P1 = 2
        Pump_P1Head = 3
        Pump_P2 = 4
        Pump_P2Head = 5
        Pump_DPress = 6
        Pump_DHead = 7
        Pump_Power = 8
        Pump_Eff = 9
    End Enum

    Public Enum JctHEXGoalParameterEnum
        HEXGoal_HeatLoss = 0
        HEXGoal_TOut = 1
        HEXGoal_TOutTCPOutX = 2
        HEXGoal_TWall = 3
        HEXGoal_ExcessAreaPct = 4
    End Enum

    Public Enum JctSprayGoalParameterEnum
        Spray_Flow = 0
        Spray_QOut = 1
    End Enum

    Public Enum JctTeeWyeGoalParameterEnum
        TeeWye_PLoss1 = 0
        TeeWye_PLoss2 = 1
        TeeWye_PLoss3 = 2
        TeeWye_PLoss4 = 3
    End Enum

    ''' <summary>
    ''' The junction outputs a group sum goal adds up, as GetJctOutputVars numbers them
    ''' (JctOutputParameters): the flow and the heat rate.
    ''' </summary>
    Public Enum JctOutputParamEnum
        jctFlowOrPRRate = JctOutputParameters.OUT_JCT_VOL_FLOW
        jctQHexLoss = JctOutputParameters.OUT_JCT_HEAT_RATE
    End Enum

    ''' <summary>
    ''' The accumulated flow a group sum goal adds up over tanks, as GetJctOutputVars numbers it.
    ''' </summary>
    Public Enum TankOutputParamEnum
        tankAccumFlowOrPRRate = JctOutputParameters.OUT_JCT_VOL_FLOW_ACC
    End Enum

    ''' <summary>
    ''' The junction power a group sum goal adds up. The steady solver has no pump model, so no
    ''' junction output gives a power: 0 is a number no JctOutputParameters member takes, and
    ''' GetJctOutputVars gives 0 for it.
    ''' </summary>
    Public Enum PumpSumOutputParamEnum
        pumpsumPower = 0
    End Enum

    ''' <summary>
    ''' The peak values a group sum goal reads for spray junctions (AS quantity sum, HL heat loss
    ''' sum). The steady solver has no spray model, so no junction output gives them: 0 is a
    ''' number no JctOutputParameters member takes, and GetJctOutputVars gives 0 for it.
    ''' </summary>
    Public Enum jctSolverOutputParamEnum
        hexPeakValAS = 0
        hexPeakValHL = 0
    End Enum

    ''' <summary>
    ''' Group sum goals: the quantity added over the pipes and junctions of a group.
    ''' </summary>
    Public Enum GroupSumGoalTypeEnum
        GroupSumGoal_QuantitySum = 0
        GroupSumGoal_HeatLossSum = 1
        GroupSumGoal_Power = 2
        GroupSumGoal_AccumQuantity = 3
    End Enum

    ''' <summary>
    ''' Brings the solver pipe sizes that hang on the design variables up to date after an object's
    ''' variable changed. For a pipe (ObjectIsPipe) that is sized by design variables, its solver
    ''' diameter (or duct width and height) takes the variables' values; with UpdateLinkedPipes,
    ''' every pipe linked to a design-variable pipe takes that pipe's solver size, as
    ''' UpdateDesignVariables does after a sizing step.
    ''' </summary>
    Public Sub UpdateSolverDataAffectedByDesignVariables(ByVal ObjectIndex As Integer, ByVal ObjectIsPipe As Boolean, ByVal UpdateLinkedPipes As Boolean)
        Dim I, K As Integer

        If ObjectIsPipe And NumDesignVariables > 0 And DesignVariablePointer IsNot Nothing Then
            For I = 1 To Math.Min(NumDesignVariables, UBound(DesignVariablePointer))
                If Math.Abs(DesignVariablePointer(I)) = ObjectIndex Then
                    If PipeObj(ObjectIndex).Geometry <> 4 Then
                        PipeObj(ObjectIndex).IDFeetSet(DesignVariableValue(I), GlobalMod.diaChangeEnum.diaSolver)
                    ElseIf DesignVariablePointer(I) > 0 Then
                        PipeObj(ObjectIndex).DuctWidthFeetSet(DesignVariableValue(I), GlobalMod.diaChangeEnum.diaSolver)
                    Else
                        PipeObj(ObjectIndex).DuctHeightFeetSet(DesignVariableValue(I), GlobalMod.diaChangeEnum.diaSolver)
                    End If
                End If
            Next I
        End If

        If UpdateLinkedPipes And LinkedPipePointer IsNot Nothing Then
            For K = 1 To Math.Min(MaxPipeIndex, UBound(LinkedPipePointer))
                If LinkedPipePointer(K) > 0 Then
                    I = LinkedPipePointer(K)
                    If PipeObj(K).Geometry <> 4 Then
                        PipeObj(K).IDFeetSet(PipeObj(I).IDFeet(GlobalMod.diaChangeEnum.diaSolver), GlobalMod.diaChangeEnum.diaSolver)
                    Else
                        PipeObj(K).DuctWidthFeetSet(PipeObj(I).DuctWidthFeet(GlobalMod.diaChangeEnum.diaSolver), GlobalMod.diaChangeEnum.diaSolver)
                        PipeObj(K).DuctHeightFeetSet(PipeObj(I).DuctHeightFeet(GlobalMod.diaChangeEnum.diaSolver), GlobalMod.diaChangeEnum.diaSolver)
                    End If
                End If
            Next K
        End If
    End Sub

    ''' <summary>
    ''' The rows of the pipe design requirement output grid (DispPipeConstraintOutput): row n's
    ''' pipe, its number and its text, for the current scenario.
    ''' </summary>
    Friend MSOptPipeOutput As New CMSOutput

    ''' <summary>
    ''' Lists the sizing constraints: one for each parameter of each design requirement set that a
    ''' pipe or junction uses (pumps take theirs from PumpConstraints, control valves from
    ''' CVConstraints, other junctions from JctConstraints). A closed pipe or junction keeps only
    ''' the parameters valid when closed. Constraint n records its object index, object type, set
    ''' and parameter, constraint type, input value and units; NumConstraints is the count, and
    ''' ConstraintValue and ContinuousConstraintValue get one slot per constraint (slot 0 unused).
    ''' </summary>
    Public Sub SetupConstraints()
        Dim p, j, k, c, n As Integer

        NumConstraints = 0
        ReDim ConstraintPointer(0)
        ReDim ConstraintPointerObjType(0)
        ReDim ConstraintPointerObjSetNum(0)
        ReDim ConstraintPointerObjSetParam(0)
        ReDim ConstraintType(0)
        ReDim ConstraintInputValues(0)
        ReDim ConstraintInputUserUnits(0)

        For p = 1 To MaxPipeIndex
            With PipeObj(p)
                For k = 1 To .NumConstraints
                    c = PipeConstraints.GetConstraintSetIndex(.ConstraintName(k))
                    If c > 0 Then AddConstraintsOfSet(PipeConstraints, c, p, COMPDATA.objtypesEnum.objtypePipe, .SpecialCondition = 1)
                Next k
            End With
        Next p

        For j = 1 To MaxJctIndex
            With JctObj(j)
                If .SpecificJunctionType.JctHasConstraints Then
                    Dim Manager As CConstraintManager
                    Select Case .JctType
                        Case JunctionTypeEnum.PUMP : Manager = PumpConstraints
                        Case JunctionTypeEnum.CONTROL_VALVE : Manager = CVConstraints
                        Case Else : Manager = JctConstraints
                    End Select
                    For k = 1 To .SpecificJunctionType.NumConstraints
                        c = Manager.GetConstraintSetIndex(.SpecificJunctionType.ConstraintName(k))
                        If c > 0 Then AddConstraintsOfSet(Manager, c, j, COMPDATA.objtypesEnum.objtypeJct, Len(.JctClosedBy) > 0)
                    Next k
                End If
            End With
        Next j

        n = Math.Max(NumConstraints, 1)
        ReDim ConstraintValue(n)
        ReDim ContinuousConstraintValue(n)
    End Sub

    Private Sub AddConstraintsOfSet(ByVal Manager As CConstraintManager, ByVal SetIndex As Integer, ByVal ObjIndex As Integer, ByVal ObjType As COMPDATA.objtypesEnum, ByVal IsClosed As Boolean)
        Dim k, n As Integer
        With Manager.ConstraintSet(SetIndex)
            For k = 1 To .NumConstraintParams
                If IsClosed And Not Manager.ConstraintValidClosed(.ConstraintIndex(k)) Then Continue For
                NumConstraints += 1
                n = NumConstraints
                ReDim Preserve ConstraintPointer(n)
                ReDim Preserve ConstraintPointerObjType(n)
                ReDim Preserve ConstraintPointerObjSetNum(n)
                ReDim Preserve ConstraintPointerObjSetParam(n)
                ReDim Preserve ConstraintType(n)
                ReDim Preserve ConstraintInputValues(n)
                ReDim Preserve ConstraintInputUserUnits(n)
                ConstraintPointer(n) = ObjIndex
                ConstraintPointerObjType(n) = ObjType
                ConstraintPointerObjSetNum(n) = SetIndex
                ConstraintPointerObjSetParam(n) = k
                ConstraintType(n) = Manager.ConstraintType(.ConstraintIndex(k))
                ConstraintInputValues(n) = GetConstraintInputValue(ConstraintType(n), .ConstraintValue(k), .ConstraintUnits(k))
                ConstraintInputUserUnits(n) = .ConstraintUnits(k)
            Next k
        End With
    End Sub

    ''' <summary>
    ''' Hands the optimiser the constraints of the solution just found: for sizing, each constraint's
    ''' distance from its limit as CalcConstraintValue_Arrow gives it (above zero is past the limit);
    ''' for goal seek by relaxed goal strings, the goal bands around beta.
    ''' </summary>
    Public Sub UpdateConstraintValues()
        Dim n, Status As Integer
        Dim Value As Double

        If OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then
            If GoalSeekMethod = GoalSeekMethodEnum.GoalSeekMethodRelaxedGoalStrings Then Call UpdateGSCBetaMethodConstraints()
            Exit Sub
        End If
        For n = 1 To NumConstraints
            CalcConstraintValue_Arrow(ConstraintType(n), ConstraintPointer(n), ConstraintInputValues(n), ConstraintInputUserUnits(n), True, 0, "", Value, Status)
            ConstraintValue(n) = Value
        Next n
    End Sub

    ''' <summary>
    ''' The Goal Seek and Control list of the model data window: the variables and goals, how many
    ''' of each are applied, and whether they pass their checks (the mark the main menu shows).
    ''' </summary>
    Public Sub FillMDGSC()
        Dim ErrString As String = ""
        If FORMInput Is Nothing Then Exit Sub
        With FORMInput.LST_GeneralGSC
            .Items.Clear()
            .Items.Add("GSC Variables" & vbTab & ToSTR(GSCManager.NumVariables) & " (" & ToSTR(GSCManager.NumAppliedVariables(True)) & " applied)")
            .Items.Add("GSC Goals" & vbTab & ToSTR(GSCManager.NumGoals) & " (" & ToSTR(GSCManager.NumAppliedGoals(True)) & " applied)")
            .Items.Add("GSC Status" & vbTab & If(GSCManager.CheckVariablesAndGoals(ErrString), "Complete", "Incomplete"))
        End With
    End Sub

    ''' <summary>
    ''' True while the main window calculates full costs (not only pump energy, not none).
    ''' </summary>
    Public Function ShowFullCostInfo() As Boolean
        If FORMMDI Is Nothing Then Return False
        Return FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost
    End Function

    ''' <summary>
    ''' Same rules as GetCVListIndex: "None" or no match gives 0, and the highest index wins on
    ''' duplicate names.
    ''' </summary>
    Public Function GetPipeSizeRangeNumber(ByRef PipeSizeRangeName As String) As Integer
        'Purpose: Identifies a pipe size range from its name
        If EXE_Mode Then On Error Resume Next

        Dim RangeIndex As Integer
        GetPipeSizeRangeNumber = 0
        If PipeSizeRangeName = "None" Then Exit Function
        For RangeIndex = NumberOfProjectPipeSizeRanges To 1 Step -1
            If PipeSizeRangeName = PipeSizeRange(RangeIndex).Name Then
                GetPipeSizeRangeNumber = RangeIndex
                Exit For
            End If
        Next RangeIndex
    End Function

End Module

''' <summary>
''' Unit family numbers of the design requirement parameters (the UnitFamily indexes that
''' SetUpUnitArray fills).
''' </summary>
Public Module UnitsConversion
    Public Const Specific_Length As Integer = 0

    Public Enum UnitsConstants
        U_VELOCITY = 3
        U_VOLFLOW = 4
        U_MASSFLOW = 5
        U_PRESSURE = 6
        U_TEMPERATURE = 7
        U_DP = 11
        U_PSPGRDNT = 13
        U_ENTHALPY = 21
        U_FRACTION = 22
        U_HEATRATE = 25
        U_CVALUE = 31
    End Enum
End Module
