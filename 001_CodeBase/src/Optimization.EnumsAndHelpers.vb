Partial Module Optimization

    ''' <summary>
    ''' Index of a design requirement parameter within its set; a size requirement is the set's
    ''' first parameter.
    ''' </summary>
    Public Enum ConstraintOptions
        size = 1
    End Enum

    ''' <summary>
    ''' OptimizeLevel codes: 0 no sizing, 2 costs only (one run), 4 continuous, 5 discrete.
    ''' </summary>
    Public Const optlevelNoOptimization As Integer = 0

    Public Enum OptimizeLevelEnum
        optlevSingleRun = 2
        optlevIterate = 4
        OptimizeWidths = 4
        optimizeNearestWidths = 5
    End Enum

    ''' <summary>
    ''' Junction optimization levels (JctOptimizationLevel), lowest first.
    ''' </summary>
    Public Enum OptimizationLevelEnum
        OptimizeNone = 0
        OptimizeCostModelAndHyd = 1
        OptimizeCostModelAndHydSolve = 2
    End Enum

    Public Enum OptimizeLevelTypes
        OptimizeNone = 0
        OptimizeCosts = 1
    End Enum

    ''' <summary>
    ''' Sizing methods as optMethodEnum numbers them: 4 the gradient penalty method, 5 the pure
    ''' genetic algorithm, 6 to 8 the genetic algorithm with discrete gradient methods, 9 with the
    ''' continuous one.
    ''' </summary>
    Public Enum OptimizationMethodEnum
        DOTByIntegerVertices = optMethodEnum.optMethodPenalty
        GA_Pure = optMethodEnum.optMethodGA
        GA_Discrete_AND_DOTBB = optMethodEnum.optMethodGAWithContinuousMMFD
        GA_Discrete_AND_DOTGradient = optMethodEnum.optMethodGAWithContinuousSLP
        GA_Continuous_AND_DOTGradient = optMethodEnum.optMethodGAWithContinuousMPM
    End Enum

    ''' <summary>
    ''' Goal seek methods (DOTCtrlGoalSeekMethod).
    ''' </summary>
    Public Enum GoalSeekMethodEnum
        GoalSeekMethodLeastSquares = 0
        GoalSeekMethodRelaxedGoalStrings = 1
    End Enum

    Public Enum GoalOperatorEnum
        GoalOperator_MIN = -1
        GoalOperator_MAX = 1
    End Enum

    ''' <summary>
    ''' Objective direction (MinMaxFlag).
    ''' </summary>
    Public Enum MinMaxEnum
        optMinimize = 0
        optMaximize = 1
    End Enum

    ''' <summary>
    ''' Extra optimiser controls kept in DOTCtrlData (DOTCtrlDVScaleValue).
    ''' </summary>
    Public Enum OptCtrls
        OPTIMIZEMAXRESIDUAL = DOTCtrlEnum.DOTCtrlDVScaleValue
    End Enum

    ''' <summary>
    ''' Diameter variation of a pipe size range: 0 discrete (the default), 1 continuous.
    ''' </summary>
    Public Enum DiameterVariationEnum
        Discrete = 0
        Continuous = 1
    End Enum

    Public Enum PipeSizeVariationEnum
        PipeSizeVariationDiscrete = DiameterVariationEnum.Discrete
        PipeSizeVariationContinuous = DiameterVariationEnum.Continuous
    End Enum

    ''' <summary>
    ''' Source of energy costs (CostSettings.EnergyCostSource): 0 the cost databases, 1 the
    ''' information entered on the sizing window.
    ''' </summary>
    Public Enum costsettingsourceEnum
        costsettingsourceListCosts = 0
        costsettingsourceOtherInformation = 1
    End Enum

    Public Enum EnergyCostSrcEnum
        EnergyCostSrcDatabase = costsettingsourceEnum.costsettingsourceListCosts
        EnergyCostSrcVariableCost = costsettingsourceEnum.costsettingsourceOtherInformation
    End Enum

    ''' <summary>
    ''' How a junction cost table is used (CostDatabaseForm): the base table, a simple loss
    ''' table, or a type 1 junction multiplier table.
    ''' </summary>
    Public Enum optTableUseEnum
        optTableUseBase = 0
        optTableUseSimple = 1
        optTableUseMultType1 = 2
    End Enum

    ''' <summary>
    ''' Separator of the optimiser's debug output file.
    ''' </summary>
    Public Enum FileSeparatorEnum
        TabSeparated = 0
        CommaSeparated = 1
    End Enum

    Public Enum ParamSeparatorTypeEnum
        Tab = FileSeparatorEnum.TabSeparated
        Comma = FileSeparatorEnum.CommaSeparated
    End Enum

    ''' <summary>
    ''' Special conditions of pipes and junctions (SpecialCondition): 0 none, 1 closed.
    ''' </summary>
    Public Enum SpecialconditionEnum
        SpecialCondition_None = 0
        SpecialCondition_Closed = 1
    End Enum

    Public Const UNDEFINED_INTEGER As Integer = -9999

    ''' <summary>
    ''' Object kinds of the goal seek manager's tag lists, as the junction and pipe numbers pass
    ''' them.
    ''' </summary>
    Public Enum OBJ_TYPES
        PIPE = objtypesEnum.objtypePipe
        JUNCTION = objtypesEnum.objtypeJct
    End Enum

    ''' <summary>
    ''' Pump models (PumpType) tested by the goal seek variables.
    ''' </summary>
    Public Enum enumPumpType
        pumpCurveType = 0
        fixedFlowType = 1
        fixedHeadType = 2
        fixedFlowHeadCurve = 3
        fixedHeadFlowCurve = 4
    End Enum

    Public Enum enumPumpControlType
        PumpNotControlled = 0
    End Enum

    Public Enum PumpControlTypeEnum
        PumpCtrlOff = 0
        PumpCtrlFlowSpcKQintersect = 1
        PumpCtrlFlowPCKintersect = 2
        PumpCtrlHeadRise = 3
        PumpCtrlPressureRise = 4
        PumpCtrlImpellerSize = 5
        PumpCtrlImpellerRatio = 6
    End Enum

    Public Enum JctJCtlPump
        CtlType_None = PumpControlTypeEnum.PumpCtrlOff
    End Enum

    Public Enum SolverPType
        SolverPT_Pump = 0
        SolverPT_Assigned_Flow = 1
        SolverPT_Assigned_FlowDevice = 2
        SolverPT_Fixed_Rise = 3
        SolverPT_Fixed_Rise_Device = 4
    End Enum

    Public Enum MachineryEnum
        compand = 0
        fan = 1
    End Enum

    Public Enum ImpellerVariationTypeEnum
        specifyRatio = 0
        specifyDiameter = 1
    End Enum

    Public Enum enumImpellerVariationType
        modVarNone = -1
    End Enum

    ''' <summary>
    ''' Pipe friction models (RoughnessType) tested by the goal seek variables.
    ''' </summary>
    Public Enum enumFrictionModel
        sandyColebrookType = 0
        constFrictionType = 1
        mischFrictionType = 2
        userSpecifiedFF = 3
        userSpecifiedRoughness = 4
        manningFrictionType = 5
    End Enum

    ''' <summary>
    ''' Roughness models of a pipe (RoughnessType) as GlobalMod.optPipeRoughMethodEnum numbers
    ''' them: three that vary the roughness (eps), two that vary the design factor (as
    ''' UpdateDesignVariables applies them).
    ''' </summary>
    Public Enum PipeRoughnessTypeEnum
        pipeRoughMooy2 = GlobalMod.optPipeRoughMethodEnum.optLiquid_eps
        pipeRoughParastaticHRM = GlobalMod.optPipeRoughMethodEnum.optGas_eps
        pipeRoughPartlyTurbHRM = GlobalMod.optPipeRoughMethodEnum.optAGA_eps
        pipeRoughHollandConstant = GlobalMod.optPipeRoughMethodEnum.optLiquid_DesignF
        pipeRoughColebrookWhite = GlobalMod.optPipeRoughMethodEnum.optGas_DesignF
    End Enum

    ''' <summary>
    ''' The heat transfer models (HeatTransferModel) with an insulation layer 3 whose thickness a
    ''' goal seek variable may vary: 2 and 5, as UpdateDesignVariables tests them.
    ''' </summary>
    Public Enum HeatTransfer
        U_A_Model = 5
        Specified_UA_Model = 2
    End Enum

    Public Enum BndryResistType
        bndryResInnerSide = 3
    End Enum

    Public Enum JunctionElevationType
        jctElevInput = 0
        jctElevSolver = 1
    End Enum

    Public Enum PRControlValveTypeEnum
        PressureControlValve_inPoutP = 0
        PressureControlValve_inPoutVS = 1
        PressureControlValve_inVSoutP = 2
        PressureDropControlValve = 3
    End Enum

    Public Enum ValveTypeEnum
        valCloseSpecFlow = 1
    End Enum

    Public Enum ValveControlTypeEnum
        ValCtrlFlowKC = 1
    End Enum

    Public Enum enumDischargeExitType
        desExitNone = 0
    End Enum

    Public Enum enumFlarePlateOrificeType
        userSpecified_K_ByPct = 2
    End Enum

    Public Enum enumNozzleType
        Single_Nozzle = 0
    End Enum

    Public Enum objjctintTypeEnum
        objjctintTypeExitLoss = 1
        objjctintTypeConeMeter = 2
    End Enum

    Public Enum ComplexityLevels
        COMPLEXITY_GOLD = 100
    End Enum

    Public Enum DesignCaseEnum
        DESIGN_CASE_GENERAL = 0
    End Enum

    ''' <summary>
    ''' Pipe geometries (PipeObj.Geometry) tested by the duct sizing code.
    ''' </summary>
    Public Const ppCirc As Integer = PipeGeomEnum.pipeGeomCylindrical
    Public Const ppRect As Integer = PipeGeomEnum.pipeGeomRectangular
    Public Const RectangleGeometry As Integer = PipeGeomEnum.pipeGeomRectangular

    ''' <summary>
    ''' The node of the tree whose key (Name) is NameKey, searched at every level; Nothing when
    ''' there is none.
    ''' </summary>
    Public Function FindTreeNodeByNameKey(ByVal Tree As System.Windows.Forms.TreeView, ByVal NameKey As String) As System.Windows.Forms.TreeNode
        If Tree Is Nothing Then Return Nothing
        Dim Found() As System.Windows.Forms.TreeNode = Tree.Nodes.Find(NameKey, True)
        If Found.Length = 0 Then Return Nothing
        Return Found(0)
    End Function

    ''' <summary>
    ''' Field FieldNum (1-based) of a reference such as "material,size,type"; "" past the last.
    ''' </summary>
    Public Function GetFieldFromReference(ByVal FieldNum As Integer, ByVal Reference As String, ByVal SepType As sepTypeEnum) As String
        If Reference Is Nothing Or FieldNum < 1 Then Return ""
        Dim Fields() As String = Strings.Split(Reference, GetSepTypeCharacter(SepType))
        If FieldNum > Fields.Length Then Return ""
        Return Trim(Fields(FieldNum - 1))
    End Function

    ''' <summary>
    ''' Grid combo list ("a|b|c") of Names(FirstIndex) to Names(LastIndex).
    ''' </summary>
    Public Function BuildFlexComboString(ByRef Names() As String, ByVal FirstIndex As Integer, ByVal LastIndex As Integer) As String
        Dim ComboString As New System.Text.StringBuilder
        For i As Integer = FirstIndex To LastIndex
            If i > FirstIndex Then ComboString.Append("|")
            ComboString.Append(Names(i))
        Next i
        Return ComboString.ToString
    End Function

    ''' <summary>
    ''' Replaces the text of every cell of the grid that reads OldText (a renamed or deleted
    ''' table) by NewText.
    ''' </summary>
    Public Sub ReplaceTextInGrid(ByVal Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal OldText As String, ByVal NewText As String)
        With Grid1
            For Row As Integer = 0 To .Rows - 1
                For Col As Integer = 0 To .Cols - 1
                    If .TextMatrix(Row, Col) = OldText Then .TextMatrix(Row, Col) = NewText
                Next Col
            Next Row
        End With
    End Sub

    ''' <summary>
    ''' Logs the current error (Err) with the routine it happened in, and clears it.
    ''' </summary>
    Public Sub ReportError(ByVal Location As String)
        If Err.Number = 0 Then Exit Sub
        WriteLog(New Exception(Location & ": " & Err.Description))
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Scratch list of pipe numbers that SetLinkBasisPipes sorts the basis pipes by.
    ''' </summary>
    Private PipeTagArray() As Integer

    ''' <summary>
    ''' Junction types that can share a maximum cost group.
    ''' </summary>
    Public Const ObjTypePump As Integer = JunctionTypeEnum.PUMP
    Public Const ObjTypeControlValve As Integer = JunctionTypeEnum.CONTROL_VALVE

    ''' <summary>
    ''' Kind of junction a cost group refers to: a pump (whose costs may be per configuration).
    ''' </summary>
    Public Enum ConfigType
        CONFIG_NONE = 0
        CONFIG_PUMP = JunctionTypeEnum.PUMP
    End Enum

    ''' <summary>
    ''' Inserts Insert into Original at column Position (1-based), before what is there,
    ''' padding Original with spaces when it is shorter. Used to fill tab-separated columns.
    ''' </summary>
    Public Function InsertString(ByVal Original As String, ByVal Insert As String, ByVal Position As Integer) As String
        If Original Is Nothing Then Original = ""
        If Insert Is Nothing Then Insert = ""
        If Position < 1 Then Position = 1
        If Len(Original) < Position - 1 Then Original = Original & Space(Position - 1 - Len(Original))
        Return Left(Original, Position - 1) & Insert & Mid(Original, Position)
    End Function

    ''' <summary>
    ''' Grid column and row under the mouse, for mouse handlers given the pointer position.
    ''' </summary>
    Public Function GridColForX(ByVal Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal X As Single) As Integer
        Return Grid1.MouseCol
    End Function

    Public Function GridRowForY(ByVal Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Y As Single) As Integer
        Return Grid1.MouseRow
    End Function

    ''' <summary>
    ''' Enables or disables an option button.
    ''' </summary>
    Public Sub EnableOptions(ByVal Opt As System.Windows.Forms.RadioButton, ByVal State As Boolean)
        Opt.Enabled = State
    End Sub

    ''' <summary>
    ''' Heat exchanger models (CJctHeatExch.HexType) that goals test: 0 an assigned heat rate,
    ''' 1 to 6 designed exchangers, 7 and 8 a controlled discharge temperature, 10 a fixed temperature
    ''' rise, 11 a fixed heat (enthalpy) rise.
    ''' </summary>
    Public Enum HeatExchangerTypeEnum
        HexType_AssignedHeatRate = 0
        ConstantHeatRate = 0
        VariableHeatRate = 1
        HexType_CalcRequiredQ_SpecTOut = 7
        ConstantOutTempOffDesign = 7
        HexType_FlowModel_SpecTOut_CalcQ = 8
        ConstantSecFlowOutTempOffDesign = 8
        FixedTempRise_FlowModel_QCalc = 10
        DeltaTempOffDesign = 10
        FixedEnthRise_FlowModel_QCalc = 11
        DeltaEKOffDesign = 11
    End Enum

    ''' <summary>
    ''' Group kinds as COMMON.GetGroupType reports them: -5 has subgroups, -4 holds no pipes or
    ''' junctions, -3 has members missing in this scenario, -2 mixes pipes and junctions, -1 mixes
    ''' junction types; 0 pipes only (a positive result is the one junction type all members share).
    ''' </summary>
    Public Const GroupTypeBase_WithSUB As Integer = -5
    Public Const GroupTypeOccupied_NoJPPipes As Integer = -4
    Public Const GroupTypeEmptyGroup As Integer = -3
    Public Const GroupTypeBothJctAndPipe As Integer = -2
    Public Const GroupTypeMultipleJctTypes As Integer = -1
    Public Const GroupTypeUniformJctType As Integer = 0

    ''' <summary>
    ''' Junction types whose summary output a goal reads. The valve kinds this program has no
    ''' junction for lie above MaxJctType.
    ''' </summary>
    Public Const jctTypePump As Integer = JunctionTypeEnum.PUMP
    Public Const jctTypeControlValve As Integer = JunctionTypeEnum.CONTROL_VALVE
    Public Const jctTypeHeatExchanger As Integer = JunctionTypeEnum.HEAT_EXCH
    Public Const jctTypeTank As Integer = JunctionTypeEnum.TANK
    Public Const jctTypeFlowOrPRControlValve As Integer = JunctionTypeEnum.MaxJctType + 1
    Public Const jctTypeShutOffValve As Integer = JunctionTypeEnum.MaxJctType + 2
    Public Const jctTypeEPControlValve As Integer = JunctionTypeEnum.MaxJctType + 3
    Public Const jctTypeValveInc As Integer = JunctionTypeEnum.MaxJctType + 4

    ''' <summary>
    ''' Junction types whose summary tables design alerts are kept for: pumps, valves, heat
    ''' exchangers and tanks. Valve kinds this program has no junction for lie above MaxJctType.
    ''' </summary>
    Public Const ojPC As Integer = JunctionTypeEnum.PUMP
    Public Const ojCV As Integer = JunctionTypeEnum.CONTROL_VALVE
    Public Const ojBypass As Integer = JunctionTypeEnum.VALVE
    Public Const ojHPXN As Integer = JunctionTypeEnum.HEAT_EXCH
    Public Const jttank As Integer = JunctionTypeEnum.TANK
    Public Const ojEnergy As Integer = JunctionTypeEnum.MaxJctType + 1
    Public Const ojPUMPCURVE As Integer = JunctionTypeEnum.MaxJctType + 2
    Public Const ojSolidsPump As Integer = JunctionTypeEnum.MaxJctType + 3

    ''' <summary>
    ''' An output parameter name without its "Maximum"/"Minimum" words (and, for
    ''' StripAvgMaxMinWords, "Average"), as design alerts name the parameter they watch.
    ''' </summary>
    Public Function StripMaxMinWords(ByVal ParamName As String) As String
        Return StripWords(ParamName, {"Maximum", "Minimum", "Max", "Min"})
    End Function

    Public Function StripAvgMaxMinWords(ByVal ParamName As String) As String
        Return StripWords(ParamName, {"Average", "Maximum", "Minimum", "Avg", "Max", "Min"})
    End Function

    Private Function StripWords(ByVal Text As String, ByVal Words() As String) As String
        If Text Is Nothing Then Return ""
        Dim Kept As New List(Of String)
        For Each Word As String In Text.Split(" "c)
            If Len(Word) > 0 AndAlso Array.IndexOf(Words, Word) < 0 Then Kept.Add(Word)
        Next
        Return String.Join(" ", Kept)
    End Function

    ''' <summary>
    ''' Number of cost report parameters (CostReportOutputParams is filled 1 to 23 by OUTPUT).
    ''' </summary>
    Public Const NumCostRptParams As Integer = 23

    ''' <summary>
    ''' Exchanges two values.
    ''' </summary>
    Public Sub SwapLongs(ByRef Value1 As Integer, ByRef Value2 As Integer)
        Dim Temp As Integer = Value1
        Value1 = Value2
        Value2 = Temp
    End Sub

    ''' <summary>
    ''' Fills the list with the tree's node texts, top to bottom, each indented by its depth, so
    ''' that the tree can be copied or written out as lines.
    ''' </summary>
    Public Sub TransferTreeViewToListBox(ByVal Tree As System.Windows.Forms.TreeView, ByVal List As AFTListBox)
        List.BindStart()
        List.AFTList.Clear()
        AddTreeNodesToList(Tree.Nodes, List)
        List.BindEnd()
    End Sub

    Private Sub AddTreeNodesToList(ByVal Nodes As System.Windows.Forms.TreeNodeCollection, ByVal List As AFTListBox)
        For Each Node As System.Windows.Forms.TreeNode In Nodes
            List.AFTListAdd(Space(4 * Node.Level) & Node.Text)
            AddTreeNodesToList(Node.Nodes, List)
        Next
    End Sub

    ''' <summary>
    ''' Text that names a pump configuration in a pump's cost reference: the configuration name in
    ''' brackets, after the pump's name.
    ''' </summary>
    Public Function BuildPumpConfigReferToText(ByVal PumpConfig As CPumpConfiguration) As String
        If PumpConfig Is Nothing Then Return ""
        Return "(" & Trim(PumpConfig.ConfigName) & ")"
    End Function

    ''' <summary>
    ''' Splits "pump name (configuration)" into the name (left in NameText) and the configuration
    ''' part as BuildPumpConfigReferToText writes it, brackets included; ConfigText is "" when
    ''' there is none.
    ''' </summary>
    Public Sub SplitPumpConfigRefersTo(ByRef NameText As String, ByRef ConfigText As String)
        Dim Whole As String = Trim(NameText)
        Dim OpenPos As Integer = InStrRev(Whole, " (")
        ConfigText = ""
        If OpenPos > 0 AndAlso Strings.Right(Whole, 1) = ")" Then
            ConfigText = Mid(Whole, OpenPos + 1)
            NameText = Trim(Strings.Left(Whole, OpenPos - 1))
        End If
    End Sub

    ''' <summary>
    ''' Bounds for CheckParameterMagnitude, as GlobalMod.magnitudeValueTypeEnum numbers them:
    ''' greater than 0, no lower bound, no upper bound.
    ''' </summary>
    Public Const magnitudeNonZeroPositive As Integer = magnitudeValueTypeEnum.magnitudeGreaterThan
    Public Const magnitudeNoRestriction As Integer = magnitudeValueTypeEnum.magnitudeNoMinimum
    Public Const magnitudeNotNumeric As Integer = magnitudeValueTypeEnum.magnitudeNoMaximum

    ''' <summary>
    ''' Special condition (SpecialCondition) of a closed pipe or junction.
    ''' </summary>
    Public Const PipeIsClosed As Integer = SpecialconditionEnum.SpecialCondition_Closed
    Public Const JctIsClosed As Integer = SpecialconditionEnum.SpecialCondition_Closed

    ''' <summary>
    ''' Lowest optimization flag of an object sized with the design case (GlobalMod.optlevelEnum).
    ''' </summary>
    Public Const optobjDesignCase As Integer = optlevelEnum.optlevelDependentDesignCase

    ''' <summary>
    ''' Number of the base scenario.
    ''' </summary>
    Public Const FirstScenarioNumber As Integer = 1

    ''' <summary>
    ''' A number as the sizing window shows it in a text box.
    ''' </summary>
    Public Function ConvertToString(ByVal Value As Double) As String
        Return ToSTR(Value)
    End Function

    ''' <summary>
    ''' Sorts Values(1) to Values(Count) in place.
    ''' </summary>
    Public Sub Sort_Double_Array(ByRef Values() As Double, ByVal Count As Integer, ByVal SortOrder As sortEnum)
        If Count < 2 Then Exit Sub
        Array.Sort(Values, 1, Count)
        If SortOrder = sortEnum.sortDescending Then Array.Reverse(Values, 1, Count)
    End Sub

    ''' <summary>
    ''' Default field separator of the data lines (the comma, sepTypeEnum.SepTypeComma).
    ''' </summary>
    Public Const sepNone As Integer = sepTypeEnum.SepTypeComma

    ''' <summary>
    ''' Line pointer that starts a key scan of the loaded file data at its first line.
    ''' </summary>
    Public Const NORMAL_SCAN As Integer = 0

    ''' <summary>
    ''' Object kind of a selection dialog limited to pipes (COMPDATA.objtypesEnum).
    ''' </summary>
    Public Const PIPEOBJECT As Integer = COMPDATA.objtypesEnum.objtypePipe

    ''' <summary>
    ''' State the solver run reports to the optimiser: a failed hydraulic solution (non-zero), the
    ''' user's stop of the genetic search, and the optimisation status (positive once a feasible
    ''' discrete design has been stored).
    ''' </summary>
    Public SolverFailed As Integer
    Public UserStopGA As Boolean
    Public CurrentOptimizationStatus As Integer

    ''' <summary>
    ''' True when the list already holds an item with this text.
    ''' </summary>
    Public Function ListItemAlreadyExists(ByVal List As AFTListBox, ByVal ItemText As String) As Boolean
        If List.AFTList Is Nothing Then Return False
        For Each Item As AFTListItem In List.AFTList
            If Item.Name = ItemText Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Resets the cost report units to the preferred units of the cost data type: money, or the
    ''' engineering cost's units (a pipe weight's mass).
    ''' </summary>
    Public Sub SetUserCostReportUnits()
        SetOutputCostUnits(-1, 0)
    End Sub

    ''' <summary>
    ''' Lists the sizing settings: level, strategy, method, direction and objective.
    ''' </summary>
    Public Sub DispGenOptInfo(ByVal List As System.Windows.Forms.ListBox)
        With OptimizationData
            List.Items.Add("AUTOMATED SIZING")
            List.Items.Add("Sizing Level = " & GetOptimizationLevelText(.OptimizeLevel))
            If .GeneralStrategy = OptStrategyEnum.OptStrategyGenetic Then
                List.Items.Add("Search Strategy = Genetic Algorithm")
            Else
                List.Items.Add("Search Strategy = Gradient")
            End If
            List.Items.Add("Search Method = " & GetOptimizationMethodText(.Method))
            If .MinMaxFlag = MinMaxEnum.optMaximize Then
                List.Items.Add("Objective = Maximize")
            Else
                List.Items.Add("Objective = Minimize")
            End If
            List.Items.Add("Objective Category = " & GetObjectiveCategoryName(.ObjectiveCategory))
            For i As Integer = 1 To .NumObjectiveCostTypes
                List.Items.Add("   " & GetObjectiveCostTypeName(.ObjectiveCostType(i), True))
            Next i
        End With
        List.Items.Add("")
    End Sub

    ''' <summary>
    ''' Lists the cost settings: level, system life, rates, initial cost limit and energy cost.
    ''' </summary>
    Public Sub DispGenCostInfo(ByVal List As System.Windows.Forms.ListBox)
        With CostSettings
            List.Items.Add("COST SETTINGS")
            List.Items.Add("Cost Level = " & GetOptimizationLevelText(.CostLevel))
            List.Items.Add("System Life = " & ToSTR(.SystemLife) & " " & .SystemLifeUnits)
            List.Items.Add("Interest Rate = " & ToSTR(.InterestRate))
            List.Items.Add("Inflation Rate = " & ToSTR(.InflationRate))
            If .MaxInitialCost > 0 Then List.Items.Add("Maximum Initial Cost = " & ToSTR(.MaxInitialCost) & " " & .MaxInitialCostUnits)
            If .EnergyCostSource = costsettingsourceEnum.costsettingsourceOtherInformation Then
                List.Items.Add("Energy Cost = " & ToSTR(.EnergyCostValue) & " " & .EnergyCostUnits & " per " & .EnergyCostPerUnits)
            Else
                List.Items.Add("Energy Cost = from cost databases")
            End If
            For i As Integer = 1 To .NumCostTypes
                List.Items.Add("   " & GetObjectiveCostTypeName(.CostType(i), True))
            Next i
        End With
        List.Items.Add("")
    End Sub

    ''' <summary>
    ''' Lists the size of the sizing problem as last set up: design variables, discrete ones,
    ''' constraints, and the objective value.
    ''' </summary>
    Public Sub DispDetailedOptInfo(ByVal List As System.Windows.Forms.ListBox)
        List.Items.Add("SIZING PROBLEM")
        List.Items.Add("Design Variables = " & ToSTR(NumDesignVariables))
        List.Items.Add("Discrete Design Variables = " & ToSTR(NumDiscreteDesignVariables))
        List.Items.Add("Constraints = " & ToSTR(NumConstraints))
        List.Items.Add("Objective Value = " & ToSTR(objective))
        List.Items.Add("")
    End Sub

    ''' <summary>
    ''' The cost of one type that the last cost calculation stored in a pipe (its own cost, or with
    ''' CompType objtypeAddLoss its fittings' cost) or a junction. ResultIndex 0 is the current
    ''' result, the only one kept. The "no value" flag of an object whose cost is not counted
    ''' gives 0, so that it adds nothing to the report's sums.
    ''' </summary>
    Public Function GetObjCostValue(ByVal ResultIndex As Integer, ByVal ObjType As COMPDATA.objtypesEnum, ByVal ObjIndex As Integer,
                                    ByVal CostType As optobjCostTypeEnum, ByVal CompType As COMPDATA.objtypesEnum) As Double
        Dim Value As Double = 0
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                If ObjIndex < 1 Or ObjIndex > MaxPipeIndex Then Return 0
                If CompType = COMPDATA.objtypesEnum.objtypeAddLoss Then
                    Value = PipeObj(ObjIndex).GetCostForType(CostType, COMPDATA.objtypesEnum.objtypeAddLoss)
                Else
                    Value = PipeObj(ObjIndex).GetCostForType(CostType, COMPDATA.objtypesEnum.objtypePipe)
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                If ObjIndex < 1 Or ObjIndex > MaxJctIndex Then Return 0
                Value = JctObj(ObjIndex).GetCostForType(CostType)
        End Select
        If Value < GetSpecialOutputFlags(0, True) Then Return 0
        Return Value
    End Function

End Module

Partial Public Module UnitsConversion
    Public Enum enumUnitFamily
        elevFam = 0
        headFam = 0
        pressureFam = 6
        tempFam = 7
    End Enum

    ''' <summary>
    ''' Preferred units by unit family index.
    ''' </summary>
    Public Enum cPreferredUnitEnum
        PREFPower = 9
        PREFMoney = 20
        PREFTime = 24
    End Enum

    Public Const UnitOrder_Tempdiff As Integer = 26
End Module

''' <summary>
''' Cross-section of a pipe material (CPipeMaterial.Geometry), as GlobalMod.PipeGeomEnum numbers it;
''' this program has no trapezoidal channels, so Trapezoidal matches no material.
''' </summary>
Public Enum GeometryType
    Round = PipeGeomEnum.pipeGeomCylindrical
    RectangularBox = PipeGeomEnum.pipeGeomRectangular
    Trapezoidal = PipeGeomEnum.pipeGeomLast + 1
End Enum

''' <summary>
''' Reporting of errors caught by the design alert manager's error handlers.
''' </summary>
Public Module ExceptionReporting
    ''' <summary>
    ''' Logs the current error (Err) with the routine it happened in, and clears it.
    ''' </summary>
    Public Sub PublishExceptions(ByVal Location As String)
        WriteLog(New Exception(Location & ": " & Err.Description))
        Err.Clear()
    End Sub
End Module
