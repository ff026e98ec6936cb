Partial Module Optimization
    Partial Public Structure CostInfoType

        ''' <summary>
        ''' Copies every field from another record. CostType is indexed from 1, so slot 0 is never
        ''' copied, and both records need CostType to hold index NumCostTypes or the loop throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Sub CopyMeFrom(ByVal OtherCostInfo As CostInfoType)
            ' Called first so the copied values are not overwritten afterwards by whatever
            ' Initialize sets.
            Initialize()
            CostLevel = OtherCostInfo.CostLevel
            CostDataType = OtherCostInfo.CostDataType
            NumCostTypes = OtherCostInfo.NumCostTypes
            For i As Integer = 1 To NumCostTypes
                CostType(i) = OtherCostInfo.CostType(i)
            Next
            SystemLife = OtherCostInfo.SystemLife
            SystemLifeUnits = OtherCostInfo.SystemLifeUnits
            InterestRate = OtherCostInfo.InterestRate
            InflationRate = OtherCostInfo.InflationRate
            RatePerPeriod = OtherCostInfo.RatePerPeriod
            MaxInitialCost = OtherCostInfo.MaxInitialCost
            MaxInitialCostUnits = OtherCostInfo.MaxInitialCostUnits
            EnergyCostSource = OtherCostInfo.EnergyCostSource
            EnergyCostValue = OtherCostInfo.EnergyCostValue
            EnergyCostUnits = OtherCostInfo.EnergyCostUnits
            EnergyCostPerUnits = OtherCostInfo.EnergyCostPerUnits
            WarnForNoPipeSubCosts = OtherCostInfo.WarnForNoPipeSubCosts
            UserCostUnits = OtherCostInfo.UserCostUnits
        End Sub
    End Structure


    Public Structure OptimizationInfo
        Public GeneralStrategy As Integer
        Public OptimizeLevel As Integer
        Public Method As Integer
        Public MinMaxFlag As Integer
        Public ObjectiveCategory As optobjCategoryEnum
        Public NumObjectiveCostTypes As Integer
        Public ObjectiveCostType() As optobjCostTypeEnum
        Public CostSettingType As costsettingtypeEnum
        Public DependentDesignCase As Integer
        Public DerivativeMethod As Integer
        Public InfoOnlyCostTypes As List(Of optobjCostTypeEnum)
        Public NumDOTCtrlData As Integer  'number of defined DOT data items
        Public DOTCtrlData() As OptCtrlInfo
        Public NumGACtrlData As Integer
        Public GACtrlData() As OptCtrlInfo
        Public CommonSizeGroupType As comsizegroupEnum
        Public OptIterIsFunctionCall As Boolean  'True=use profile and alarm functions instead of dialog
        Public ObjScaleFactor As Single

        ''' <summary>
        ''' ReDim gives new arrays with indices 0 to the bound, so ObjectiveCostType holds 15 slots
        ''' and each control array holds 31 slots.
        ''' </summary>
        Public Sub Initialize()
            ReDim ObjectiveCostType(14)
            ' DOTCtrlEnum runs from 1 to 27 and GACtrlEnum from 1 to 12, so either can index these
            ' arrays directly.
            ReDim DOTCtrlData(30)
            ReDim GACtrlData(30)
            InfoOnlyCostTypes = New List(Of optobjCostTypeEnum)
        End Sub

        Public Sub CopyMeFrom(ByVal OtherOptInfo As OptimizationInfo)
            ' Initialize runs first so this record gets its own arrays and list. A structure copy
            ' shares array references, so without this the element writes below could land in the
            ' source's arrays.
            Initialize()
            GeneralStrategy = OtherOptInfo.GeneralStrategy
            OptimizeLevel = OtherOptInfo.OptimizeLevel
            Method = OtherOptInfo.Method
            MinMaxFlag = OtherOptInfo.MinMaxFlag
            ObjectiveCategory = OtherOptInfo.ObjectiveCategory
            NumObjectiveCostTypes = OtherOptInfo.NumObjectiveCostTypes
            CostSettingType = OtherOptInfo.CostSettingType
            ' Slot 0 is skipped. An NumObjectiveCostTypes above 14 overruns the 15 slots made by
            ' Initialize and throws.
            For i As Integer = 1 To NumObjectiveCostTypes
                ObjectiveCostType(i) = OtherOptInfo.ObjectiveCostType(i)
            Next
            DependentDesignCase = OtherOptInfo.DependentDesignCase
            DerivativeMethod = OtherOptInfo.DerivativeMethod
            NumDOTCtrlData = OtherOptInfo.NumDOTCtrlData
            ' Unlike the cost type loop, this starts at 0, so slot 0 is copied too. NumDOTCtrlData
            ' must not exceed 30. OptCtrlInfo is a structure, so each element is copied by value.
            For i As Integer = 0 To NumDOTCtrlData
                DOTCtrlData(i) = OtherOptInfo.DOTCtrlData(i)
            Next
            NumGACtrlData = OtherOptInfo.NumGACtrlData
            ' Same rule as the DOT loop: slots 0 through NumGACtrlData are copied, and
            ' NumGACtrlData must not exceed 30.
            For i As Integer = 0 To NumGACtrlData
                GACtrlData(i) = OtherOptInfo.GACtrlData(i)
            Next
            ' InfoOnlyCostTypes gets the source's entries in the new list from Initialize.
            If OtherOptInfo.InfoOnlyCostTypes IsNot Nothing Then InfoOnlyCostTypes.AddRange(OtherOptInfo.InfoOnlyCostTypes)
            ' OptIterIsFunctionCall and ObjScaleFactor are not copied, so they keep this record's
            ' current values.
            CommonSizeGroupType = OtherOptInfo.CommonSizeGroupType
        End Sub

        ''' <summary>
        ''' True when the other record holds the same values in the fields CopyMeFrom copies.
        ''' </summary>
        Public Function IsEquivalentTo(ByVal OtherOptInfo As OptimizationInfo) As Boolean
            If GeneralStrategy <> OtherOptInfo.GeneralStrategy Or OptimizeLevel <> OtherOptInfo.OptimizeLevel Or Method <> OtherOptInfo.Method Or MinMaxFlag <> OtherOptInfo.MinMaxFlag Then Return False
            If ObjectiveCategory <> OtherOptInfo.ObjectiveCategory Or NumObjectiveCostTypes <> OtherOptInfo.NumObjectiveCostTypes Or CostSettingType <> OtherOptInfo.CostSettingType Then Return False
            If DependentDesignCase <> OtherOptInfo.DependentDesignCase Or DerivativeMethod <> OtherOptInfo.DerivativeMethod Or CommonSizeGroupType <> OtherOptInfo.CommonSizeGroupType Then Return False
            If NumDOTCtrlData <> OtherOptInfo.NumDOTCtrlData Or NumGACtrlData <> OtherOptInfo.NumGACtrlData Then Return False
            For i As Integer = 1 To NumObjectiveCostTypes
                If ObjectiveCostType(i) <> OtherOptInfo.ObjectiveCostType(i) Then Return False
            Next
            For i As Integer = 0 To NumDOTCtrlData
                If Not DOTCtrlData(i).Equals(OtherOptInfo.DOTCtrlData(i)) Then Return False
            Next
            For i As Integer = 0 To NumGACtrlData
                If Not GACtrlData(i).Equals(OtherOptInfo.GACtrlData(i)) Then Return False
            Next
            Return True
        End Function
    End Structure

    Public Structure CVListData
        Dim ListName As String  'name of the list
        Dim NumCVsInList As Integer 'number of flow items in the list
        Dim CVName() As String   'name of each flow item
        Dim CVCustomIndex() As Integer   'index of the flow item
        Dim CVSource() As Integer 'source of each flow item
    End Structure
    Public Structure JctListData
        Dim ListName As String  'name of the list
        Dim NumJctsInList As Integer 'number of flow items in the list
        Dim JctName() As String   'name of each flow item
        Dim JctCustomIndex() As Integer   'index of the flow item
        Dim JctSource() As Integer 'source of each flow item
    End Structure
    Public Structure PumpListData
        Dim ListName As String  'name of the list
        Dim NumPumpsInList As Integer 'number of flow items in the list
        Dim PumpName() As String   'name of each flow item
        Dim PumpCustomIndex() As Integer   'index of the flow item
        Dim PumpSource() As Integer 'source of each flow item
        Dim PumpPower() As String   'name of the pump power data flow item
    End Structure

    Public Structure PipeSizeRangeData
        Dim Name As String 'name of this range
        Dim DiameterVariation As Integer  'integer 1 = discrete, 2=continuous
        Dim Material As String
        Dim NumDiscreteSizes As Integer
        Dim DiscreteSizeList() As PipeMaterialInfo
        Dim PipeCostDBDesc As String
        Dim AddLossCostDBDesc As String
        Dim FlangeCostDBDesc As String
        Dim NumCostDBsUsed As Integer
        Dim CostDBDesc() As String
        Dim NumAddLosses As Integer
        Dim AddLossID() As Integer
        Dim Geometry As Integer
        Dim NumDiscreteWidths As Integer
        Dim NumDiscreteHeights As Integer
        Dim DiscreteWidthList() As PipeMaterialInfo
        Dim DiscreteHeightList() As PipeMaterialInfo
    End Structure
    Public Structure PipeMaterialInfo
        Dim MSize As String
        Dim MType As String
        Dim TrueDiameter As Single
        Dim UniquePipeIndex As Integer
        Dim TrueDuctWidth As Single
        Dim TrueDuctHeight As Single
    End Structure

    Public Structure EnergyCostInfo
        Dim EnergyCostDBFileName As String
        Dim EnergyCost As Single
        Dim EnergyCostUnits As String
        Dim EnergyCostPerUnits As String
        Dim EnergyCostScaleTable As String
    End Structure

    Public Structure OptCtrlInfo
        Dim ParamIndex As Integer
        Dim ParamType As Integer
        Dim ParamVal As Double
        Dim ParamName As String
    End Structure

    Public Structure OptDebugControlInfo
        Dim CostDebugOpened As Boolean
        Dim CostDebugStartIter As Integer
        Dim CostDebugEndIter As Integer
    End Structure

    ''' <summary>
    ''' The sign gives the bound's direction, and 0 means no bound is set.
    ''' </summary>
    Public Enum ConstraintMinMaxEnum
        ConstraintMin = -1
        ConstraintUndefined = 0
        ConstraintMax = 1
    End Enum

    Public Enum DOTCtrlEnum
        DOTCtrlITMAX = 1
        DOTCtrlITRMOP = 2
        DOTCtrlJTMAX = 3
        DOTCtrlITRMST = 4
        DOTCtrlCT = 5
        DOTCtrlCTMIN = 6
        DOTCtrlDABOBJ = 7
        DOTCtrlDELOBJ = 8
        DOTCtrlFDCH = 9
        DOTCtrlFDCHM = 10
        DOTCtrlPENALT = 11
        DOTCtrlPMULT = 12
        DOTCtrlBBPENALTY = 13
        DOTCtrlNDSCRT = 14
        DOTCtrlConstraintScaleFactor = 15
        DOTCtrlConstraintTolScaleFactor = 16
        DOTCtrlObjScaleValue = 17
        DOTCtrlIPRINT = 18
        DOTCtrlOPTDEBUG = 19
        DOTCtrlIGRAD = 20
        DOTCtrlDVScaleValue = 21
        DOTCtrlMaxMoveIncrease = 22
        DOTCtrlMaxMoveDecrease = 23
        DOTCtrlGoalWeighting = 24
        DOTCtrlSearchMethod = 25
        DOTCtrlGoalSeekMethod = 26
        DOTCtrlBetaInitial = 27
        ''' <summary>
        ''' DOTCtrlMax has the same value as DOTCtrlBetaInitial, so it marks the last control item
        ''' rather than adding one. A new item needs this raised to match.
        ''' </summary>
        DOTCtrlMax = 27
    End Enum

    ''' <summary>
    ''' Control items read by name outside DOTCtrlEnum. JLIUTESTINGCONTROLS is a testing switch in
    ''' the first slot past the defined items; no control data fills it, so it stays 0 (off).
    ''' </summary>
    Public Enum DOTCtrl_ItemIndex
        JLIUTESTINGCONTROLS = DOTCtrlEnum.DOTCtrlMax + 1
    End Enum

    Public Enum GACtrlEnum
        GACtrlNPOPAUTO = 1
        GACtrlNPOP = 2
        GACtrlNGEN = 3
        GACtrlNRSEED = 4
        GACtrlNGCNVG = 5
        GACtrlNDISC = 6
        GACtrlFPC = 7
        GACtrlCTMIN = 8
        GACtrlFPM = 9
        GACtrlFPENALTY = 10
        GACtrlFBONUS = 11
        GACtrlOPTDEBUG = 12
    End Enum

    Public Enum OptStrategyEnum
        OptStrategyGradient = 0
        OptStrategyGenetic = 1
    End Enum

    Public Enum OptimizationUseEnum
        OptimizationUseOptimize = 0
        OptimizationUseGSC = 1
    End Enum

    Public Enum comsizegroupEnum
        comsizegroupAllSame = 0
        comsizegroupSeparate = 1
        comsizegroupCustomGroups = 2
    End Enum

    Public Enum costperEnum
        ''' <summary>
        ''' No basis: what GetCostPerFromText gives for text it does not know.
        ''' </summary>
        costperNone = 0
        costperItem = 1
        costperTime = 2
        costperLength = 3
        costperDiameter = 4
        costperWeight = 5
        costperPower = 6
        costperEnergy = 7
        costperVelocity = 8
        costperPressure = 9
        costperTimeperItem = 10
        costperTimeperLength = 11
        costperTimeperMass = 12
        ''' <summary>
        ''' costperMax has the same value as costperTimeperMass, the last basis. It must move if a
        ''' basis is added.
        ''' </summary>
        costperMax = 12
    End Enum

    Public Enum costsettingtypeEnum
        costsettingtypeInitialCost = 0
        costsettingtypeInitialCostShowEnergy = 1
        costsettingtypeRecurringCost = 2
        costsettingtypeRecurringCostWithLimit = 3
    End Enum

    Public Enum generaloptstrategytypeEnum
        generalstrategyGradient = 0
        generalstrategyGeneticAlgorithm = 1
    End Enum

    Public Enum gscGoalSeekMethodEnum
        gscGoalSeekMethodLS = 0
        gscGoalSeekMethodBeta = 1
        ''' <summary>
        ''' Upper bound only: it has the same value as gscGoalSeekMethodBeta.
        ''' </summary>
        gscGoalSeekMethodMax = 1
    End Enum

    Public Enum gscMethodEnum
        gscMethodMMFD = 1
        gscMethodSLP = 2
        gscMethodSQP = 3
        ''' <summary>
        ''' gscMethodMin and gscMethodMax bound the valid range 1 to 3 and have the same values as
        ''' MMFD and SQP.
        ''' </summary>
        gscMethodMin = 1
        gscMethodMax = 3
    End Enum

    ''' <summary>
    ''' Values are powers of two, so several can be combined in one Integer. For example,
    ''' noncriticalConstraintSetEmpty Or noncriticalCVConstraints = 12.
    ''' </summary>
    Private Enum noncriticalEnum
        noncriticalDifferentMST = 1
        noncriticalFrictionDataSet = 2
        noncriticalConstraintSetEmpty = 4
        noncriticalCVConstraints = 8
        noncriticalCheckValveConst = 16
        noncriticalReliefValveConst = 32
    End Enum

    Public Enum optDifferenceEnum
        optDifferenceCentral = -1
        optDifferenceForward = 0
        ''' <summary>
        ''' Central (-1) is the minimum and Forward (0) the maximum, so a range check uses -1 to 0.
        ''' </summary>
        optDifferenceMin = -1
        optDifferenceMax = 0
    End Enum

    Public Enum optMethodEnum
        optMethodMMFD = 1
        optMethodSLP = 2
        optMethodSQP = 3
        optMethodPenalty = 4
        optMethodGA = 5
        optMethodGAWithContinuousMMFD = 6
        optMethodGAWithContinuousSQP = 7
        optMethodGAWithContinuousSLP = 8
        optMethodGAWithContinuousMPM = 9
        ''' <summary>
        ''' Names of the same methods used by the solver setup: the gradient (DOT) methods run up to
        ''' optVRDirection, the genetic algorithm from opMethodGA; optNone is no method.
        ''' </summary>
        optNone = 0
        opMethodModifiedFeasibleDirections = optMethodMMFD
        opMethodFound = optMethodMMFD
        opMethodDavidonFletcherPowell = optMethodSLP
        opMethodSCG = optMethodSQP
        opMethodBroydonFletcherGoldfarbShanno = optMethodPenalty
        opMethodGradeR = optMethodPenalty
        optVRDirection = optMethodPenalty
        opMethodGA = optMethodGA
        ''' <summary>
        ''' A discrete method run through the VisualDOC library that the sizing window does not
        ''' offer; it lies above optMethodMax.
        ''' </summary>
        optVL = optMethodMax + 1
        ''' <summary>
        ''' Names the advanced optimiser control window uses for the same methods: the four gradient
        ''' methods, the genetic algorithm, and the genetic algorithm paired with a discrete method.
        ''' </summary>
        FeasibleDirections = optMethodMMFD
        SequentialLinear = optMethodSLP
        SequentialQuadratic = optMethodSQP
        MinimumDeviation = optMethodPenalty
        GeneticAlgorithm = optMethodGA
        ConsecutiveDiscrete = optMethodGAWithContinuousMMFD
        RealDiscrete = optMethodGAWithContinuousSQP
        StochasticDiscrete = optMethodGAWithContinuousSLP
        DiscreteBranchAndBound = optMethodGAWithContinuousMPM
        ''' <summary>
        ''' optMethodMin and optMethodMax bound the valid range 1 to 9. Values 5 and above involve
        ''' the genetic algorithm.
        ''' </summary>
        optMethodMin = 1
        optMethodMax = 9
    End Enum

    Public Enum optobjCategoryEnum
        optobjCatMonetary = 10
        optobjCatEngineering = 11
        optobjCatNonMonetary = 12
        ''' <summary>
        ''' The last category: the lookups by name try categories up to this one.
        ''' </summary>
        optobjCatProject = 12
        ''' <summary>
        ''' optobjCatLastValue has the same value as optobjCatEngineering, so optobjCatNonMonetary
        ''' (12) lies above it.
        ''' </summary>
        optobjCatLastValue = 11
    End Enum

    Private Enum sizegroupEnum
        sizegroupPipes = 0
        sizegroupBasis = 1
        sizegroupNone = 2
        sizegroupRegular = 3
        sizegroupDependent = 4
        sizegroupGroup = 5
        sizegroupErr = 6
    End Enum

    Public Enum tableUsageEnum
        tableUsageNone = 0
        tableUsageMultiplier = 1
        tableUsageCost = 2
        tableUsageTime = 3
    End Enum

End Module
