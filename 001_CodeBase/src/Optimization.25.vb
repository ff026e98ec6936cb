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
        optimizeNearestWidths = 4
        OptimizeWidths = 5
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
    ''' Diameter variation of a pipe size range: 1 discrete, 2 continuous.
    ''' </summary>
    Public Enum DiameterVariationEnum
        Discrete = 1
        Continuous = 2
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
    ''' Object kinds of the goal seek manager's tag lists.
    ''' </summary>
    Public Enum OBJ_TYPES
        PIPE = 0
        JUNCTION = 1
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

    Public Enum PipeRoughnessTypeEnum
        pipeRoughColebrookWhite = 0
        pipeRoughHollandConstant = 1
        pipeRoughMooy2 = 2
        pipeRoughParastaticHRM = 3
        pipeRoughPartlyTurbHRM = 4
    End Enum

    Public Enum HeatTransfer
        U_A_Model = 1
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
