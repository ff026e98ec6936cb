Imports System.IO         'for file output

'MODULE TITLE:   Global Procedures and Functions
'DESCRIPTION:    This module contains universal code accessed globally
'                by all projects.
Partial Module GlobalMod


#Region " Declare Global Variables "

    'energy units
    Public EnergyUnitStringSI As String     'kJ, 
    Public EnergyUnitStringIP As String     'kJ, 
    Public EnergyUnitStringB As String     'kJ, 
    Public EnergyUnitStringE As String     'kJ, 
    Public EnergyUnitStringH As String     'kJ, 


    'energy per mass flow units or enthalpy units (KJ/KG etc)
    Public EnergyEnthalpyUnitStringSI As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringIP As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringB As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringE As String     'kJ/kg m ^ 2 / s 
    Public EnergyEnthalpyUnitStringH As String     'kJ/kg m ^ 2 / s 


    Public ThermoChartLabelUnitString As String      'BTU/(sh ft), BTU/(sh m), BTU/(sh m), KCAL/(sh m), KJ/(sh m)
    Public PhysTransChartLabelUnitString As String   'BTU/(shr ft), BTU/(shr m), BTU/(shr m), KCAL/(shr m), KJ/(shr m)


    'volume flow units (m^3/s lbm/min)
    Public VolFlowUnitsStringSI As String      'm ^ 3 / s 
    Public VolFlowUnitsStringIP As String      'f ^ 3 / min 

    'area units - ft^2, m^2
    Public AreaUnitsStringSI As String      'm ^ 2
    Public AreaUnitsStringIP As String      'ft ^ 2

    'energy per time unit per area units
    Public EnergyPerTimeAreaUnitStringSI As String '(kJ/(s * m ^ 2)  Or kW / m ^ 2)
    Public EnergyPerTimeAreaUnitStringIP As String ' (BTU/(h ft ^ 2))

    Public TemperatureKUnitSymbolString As String   'single char = K
    Public TemperatureRUnitSymbolString As String   'single char = R
    Public TemperatureKLabelString As String        '(K)
    Public TemperatureRLabelString As String        '(R)
    Public TemperatureCUnitSymbolString As String   'single char = C
    Public TemperatureFUnitSymbolString As String   'single Char = F
    Public TemperatureCLabelString As String        '(C)
    Public TemperatureFLabelString As String        '(F)

    Public TempDiffKString As String   'like temperature delta
    Public TempDiffRString As String   'temperature difference T2 - T1
    Public TempDiffCString As String   'single char = C
    Public TempDiffFString As String   'single Char = F

    'for viscosity
    Public KinematicViscosityLabelStringSI As String 'm ^ 2 / s 
    Public KinematicViscosityLabelStringIP As String 'ft ^ 2 / h
    Public DynamicViscosityLabelStringSI As String  'for thermo (kPa s)
    Public DynamicViscosityLabelStringIP As String  'for thermo (kPa s)


    Public SpecificVolumeLabelStringSI As String
    Public SpecificVolumeLabelStringIP As String

    'needed for consolidated Direct and Recip compressor file
    Public FlowRateUnitsMassString As String    'lbm/min, kg/sec
    Public FlowRateUnitsVolDString As String    'ft ^ 3 / min, m3/sec
    Public LinearDimUnitsString As String 'in ^ 4, m ^ 4
    Public LinearDimInchLabelString As String '(in)
    Public LinearDimMeterLabelString As String '(m)
    Public DimlessString As String
    Public Velocity_UnitsShortString As String 'ft/s
    Public VelocityUnitsLongString As String 'ft^2/s

    ''' <summary>
    ''' The ASME derivative functions take a parameter with this same name, which shadows this
    ''' global inside them.
    ''' </summary>
    Public CurrentRegion As Integer ' current region

    Public FName As String  'string for a file name (used in CA By Points and Fouling Factor programs)

    '*************************************
    '  CHARACTERS PER VISIBLE AREA OF UG
    '*************************************

    Public CharPerPixHorizUG As Single 'chars * pix
    Public CharPerPixVertUG As Single 'chars * pix

    'Globals for the min size of the forms (to be set right after the loadsizes sub
    Public MouseDownFlag As Boolean 'flag to let form move function
    Public IP_RefTemp_min As Single   'set 77 F after formsize routine 
    Public SI_RefTemp_min As Single   'set 25 C after formsize routine 

    Public ShowBusyTychoForm As Boolean 'used to set if tycho form is busy visiable or not


    'make globals for the sig figs for main fluids
    Public Water_Stm_LiqSigFigs As Integer
    Public Water_Stm_VapSigFigs As Integer
    Public Steam_Stm_LiqSigFigs As Integer
    Public Steam_Stm_VapSigFigs As Integer


#End Region

#Region " Declare Public Constants "

    Public Const SizingFactor As Single = 0.00008 'factor for different screen resolutions - see forms for usage
    Public Const MenuLeft As Short = 100
    Public Const MenuTop As Short = 0

    Public Const glExitDesigned As Boolean = True
    Public Const glMenuAlsoClose As Boolean = True
    Public Const glNoMenu As Boolean = True
    Public Const glDoNotLimitWinSize As Boolean = True

    'water constants
    ' next reference temp is optimization reference temp
    Public Const IP_RefTempF As Single = 32 'F
    Public Const IP_RefTempC As Single = 273.15 'K
    '   C = K - 273.15
    'define absolute zero 273.15 K

    Public Const SI_AbsZeroK As Single = 273.15
    Public Const SI_AbsZeroC As Single = -273

    ''' <summary>
    ''' Starts with a backslash, so it is appended directly to a folder path.
    ''' </summary>
    Public Const LastDir As String = "\lasttyp.ds" ' Last directory accessed

    Public Const FIFTYFIVE_DEG_C As Single = 328.15 'K
    Public Const TEMPERATURE_ABS_ZERO_K As Single = 0 'K


#End Region

#Region " Declare File Paths and Names "

    Public DatFolderPath As String 'path to program data


#End Region

#Region " Declare Global Interfaces "
    ''' <summary>
    ''' IGlobalMemberVariables declares no members, so any use through UCI needs a cast to the
    ''' concrete type.
    ''' </summary>
    Public UCI As IGlobalMemberVariables 'global interface that UG uses- object is set to a form on the 
    '                       mainform

#End Region

#Region " Declare Global Variables that Need to be Initialized "
    ''' <summary>
    ''' Declared without a size, so it is Nothing until an array is assigned, and indexing before
    ''' that throws.
    ''' </summary>
    Public C1Color() As Color 'global c1 color variables - array
#End Region

#Region " Flags and helpers the dialogs and file routines use "
    ' Developer switch: with ErrorTrap set, routines running in EXE_Mode skip their errors.
    Public ErrorTrap As Boolean = True
    ' Set while files are being converted in a batch, when no backups are made.
    Public BatchFlagConvertFiles As Boolean
    ' Read from the INI file (IOFILES); switch the pump station features and their menu.
    Public EnableBrownGarnerelFeatures As Boolean
    Public ShowBrownGarnerelMenu As Boolean

    ' Prefix followed by the scenario's own name, the last part of its path.
    Public Function GetTrimmedScenarioName(ByVal ScenarioPathName As String, Optional ByVal Prefix As String = "") As String
        If ScenarioPathName Is Nothing Then ScenarioPathName = ""
        Dim Separator As String = ScenarioMgr.ScenarioPathSeparator
        If Not String.IsNullOrEmpty(Separator) Then
            Dim Cut As Integer = InStrRev(ScenarioPathName, Separator)
            If Cut > 0 Then ScenarioPathName = Mid(ScenarioPathName, Cut + Len(Separator))
        End If
        Return Prefix & ScenarioPathName
    End Function
#End Region

#Region " Enums the other-version screens name "
    ' ModelSavedFlag stays a Boolean (True = saved): the not-saved values are False.
    Public Enum ModelSaveFlagEnum
        modelNotSavedDoNotEraseOutput = 0
        modelNotSavedEraseOutputRequired = 0
        modelIsSaved = -1
    End Enum

    ' Numbered like GraphDataForm.formusageEnum, whose values match the graph type numbers.
    Public Enum GraphTypeEnum
        PumpVsSystemCurve = 0
        TransientPipe = 2
        TransientJct = 3
        Profile = 4
        TransientXTS = 7
        SlurrySystemCurve = 8
        Forces = 9
    End Enum

    ' ComplexityLevel values (GlobalMod.ComplexityLevel is an Integer).
    Public Enum EnumComplexity
        Standard = 0
    End Enum
#End Region

    ' Enums the program's junction, pipe, sizing and goal seek code names through GlobalMod, numbered
    ' in the order the code lists them.
    Public Enum darby3KresistanceLossTypeElbowEnum
        thread_std = 0
        thread_lr = 1
        flange_weld_rD1 = 2
        flange_weld_rD2 = 3
        flange_weld_rD4 = 4
        flange_weld_rD6 = 5
        miter1weld = 6
        miter2weld = 7
        miter3weld = 8
        thread_std_45 = 9
        thread_lr_45 = 10
        miter1weld_45 = 11
        miter2weld_45 = 12
        thread_rbend_180 = 13
        flange_rbend_180 = 14
        all_rbend_180 = 15
        userDefined = 16
    End Enum

    Public Enum darby3KresistanceLossTypeValveEnum
        angle_45 = 0
        angle_90 = 1
        glove_std = 2
        plug_branch = 3
        plug_straight = 4
        plug_threeway = 5
        gate_std = 6
        ball_std = 7
        diaph_dam = 8
        swingCheck = 9
        liftCheck = 10
        userDefined = 11
    End Enum

    ''' <summary>
    ''' Unit families by their UnitFamily index (SetUpUnitArray). Head and elevation are lengths;
    ''' a rotational speed, as a percent open, is given in the percent and fractional units
    ''' (Percent, Decimal).
    ''' </summary>
    Public Enum UnitFamilyEnum
        ufHEAD = 0
        ufVOLUME = 2
        ufVELOCITY = 3
        ufFLOW = 4
        ufMASSFLOW = 5
        ufPRESSURE = 6
        ufPRESSURE_DIFF = 11
        ufTIME = 24
        ufROT_SPEED = 22
        UnitOrder_Head = 0
        UnitOrder_MassFlow = 5
        UnitOrder_Pressure = 6
        UnitOrder_Temperature = 7
        UnitOrder_SquaredPressure = 11
        unifamMoney = 20
        unitsfamilytime = 24
        FlowCoefficient = 31
        KFactor = 40
    End Enum

    Public Enum gscObjCommandEnum
        gscObjCmdPipe = 0
        gscObjCmdJunc_Boundary = 1
        gscObjCmdJunc_CheckValve = 2
        gscObjCmdJunc_ControlValve = 3
        gscObjCmdJunc_FlowKnown = 4
        gscObjCmdJunc_GenericComp = 5
        gscObjCmdJunc_HeatExch = 6
        gscObjCmdJunc_Orifice = 7
        gscObjCmdJunc_PressureKnown = 8
        gscObjCmdJunc_Pump = 9
        gscObjCmdJunc_ReliefValve = 10
        gscObjCmdJunc_Tank = 11
        gscObjCmdJunc_Screen = 12
        gscObjCmdJunc_Spray = 13
        gscObjCmdJunc_ThreeWayValve = 14
        gscObjCmdJunc_Valve = 15
        gscObjCmdJunc_Venturi = 16
    End Enum

    Public Enum redPortEnum
        redportAngleValveType1 = 0
        redportAngleValveType2 = 1
        redportAngleValveType3 = 2
        redportBallValve = 3
        redportGateValveType1 = 4
        redportGateValveType2 = 5
        redportGlobeValveType1 = 6
        redportGlobeValveType2 = 7
        redportPlugType1 = 8
        redportPlugType2 = 9
        redportPlugType3 = 10
    End Enum

    Public Enum ColumnEnum
        ' A pipe design alert's parameters as the Design Alert Manager stores them: the
        ' PipeOutputParams index of the average it lists.
        Pipe_Pressure_Stag = 13
        Pipe_Pressure_Static = 10
        Pipe_MassFlow = 4
        Pipe_Temperature_Static = 34
        Pipe_Volumetric_flow = 3
        Pipe_OutletVelocity = 7
        Pipe_Pressure_Total = 6
        Pipe_Velocity = 7
    End Enum

    Public Enum RoughTypeEnum
        e = 0
        eRelative = 1
        Absolute = 2
        CHazen = 3
        FrictionFactor = 4
        Frictionless = 5
        SpecifiedFF = 6
        HCFF = 7
        Resistance = 8
    End Enum

    Public Enum lossTypeEnum
        losstypeCoefficient = 0
        losstypeCvTable = 1
        losstypeCv_Coeff = 2
        losstypeKvTable = 3
        losstypeKv_Coeff = 4
        losstypeKTable = 5
        lossTypeCv = 6
        lossTypeKv = 7
        lossTypeLinLossCoeff = 8
        lossTypeCvLoss = 9
        lossTypeKvLoss = 10
        lossTypeCvDarby = 11
        lossTypeEquivLength = 12
        lossTypeResistanceCurve = 13
    End Enum

    Public Enum CheckValveBaseAreaEnum
        checkvalveBaseAreaLargest = 0
        checkvalveBaseAreaSmallest = 1
        checkvalveBaseAreaUpstream = 2
        checkvalveBaseAreaDownstream = 3
        checkvalveBaseAreaSpecified = 4
        checkvalveBaseAreaSpecifiedDiameter = 5
    End Enum

    Public Enum BaseAreaType
        UpstreamPipe = 0
        DownstreamPipe = 1
        UserDef = 2
        UserDef_Diameter = 3
        UpstreamPipeReduced = 4
        DownstreamPipeReduced = 5
    End Enum

    Public Enum AreaTypesEnum
        AREA_LOCAL_AREA = 0
        AREA_LOCAL_RADIUS = 1
        AREA_USE_UPSTREAM_AREA = 2
        AREA_USE_DOWNSTREAM_AREA = 3
        AREA_LOCAL_DIAMETER = 4
        AREA_LOCAL_PERIMETER = 5
    End Enum

    Public Enum OptimizeCode
        Optimized_AutoSize = 0
        Optimized_Cost = 1
        Optimized_CostReportOnly = 2
    End Enum

    Public Enum transientCondEnum
        ExitPressure = 0
        ExitTemp = 1
    End Enum

    Public Enum optPipeRoughMethodEnum
        optLiquid_eps = 0
        optGas_eps = 1
        optAGA_eps = 2
        optLiquid_DesignF = 3
        optGas_DesignF = 4
    End Enum

    Public Enum percentEnum
        Variable = 0
        Known = 1
    End Enum

    Public Enum SpecialConditionType
        None = 0
        FailOpen = 1
        FailClose = 2
        Inactive = 3
    End Enum

    Public Enum optObjMinmaxFlagEnum
        optObjMin = 0
    End Enum

    Public Enum optGSCNormalizationEnum
        optGSCNormalizeOn = 0
        optGSCNormalizeOff = 1
        optGSCNormalizeWeighted = 2
        optGSCNormalizeNone = 3
    End Enum

    Public Enum optCVValveTypeEnum
        optCVPressureReducing = 0
        optCVPressureSustaining = 1
        optCVFlowControl = 2
        optCVBackPressure = 3
    End Enum

    Public Enum optOptimizeLevelEnum
        optOptimizeNone = 0
        optOptimizeOther = 1
        optOptimizeMaximum = 2
        optLvlDiscrete = 3
    End Enum

    Public Enum optGoalSeekMethodEnum
        optGoalSeekLeastSquaresValidation = 0
        optGoalSeekLeastSquaresAll = 1
    End Enum

    Public Enum ListSelectConst
        SelectAll = 0
        SelectNone = 1
        SelectInvert = 2
    End Enum

    ' The values of SystemData.DatabaseSource by which Load_ProjectFluids lists the project fluids.
    Public Enum DBType
        dbCommercialDB = DatabaseSourceEnum.AFTFluidDatabase
        dbCECalc = DatabaseSourceEnum.SteamTables
        dbCProps = DatabaseSourceEnum.ChempakDatabase
    End Enum

    Public Enum CheckValveTransient
        checkvalveOpeningTransient = 0
        checkvalveClosingTransient = 1
    End Enum

    Public Enum NodeEnum
        Valve = 0
    End Enum

    Public Enum vLossTypeEnum
        vKnown = 0
    End Enum

    Public Enum datatypeconstants
        datatypeTime = TIME_UNITS
    End Enum

    Public Enum TransientType
        TimeData = 0
        SingleEventData = 1
        CyclicEventData = 2
    End Enum

    Public Enum junctionconditionEnum
        jctConditionNONE = 0
        jctConditionCLOSED = 1
    End Enum

    Public Enum transientSpecialConditionsEnum
        TransientSpecialConditionsNone = 0
        TransientSpecialConditionsIgnore = 1
    End Enum

    Public Enum optControlTypeEnum
        optCTVolumetricFlow = 0
        optCTFlow = 1
    End Enum

    Public Enum optPumpTypeEnum
        optHydraulicLiquid = 0
        optHydraulicGas = 1
    End Enum

    Public Enum optImpellerVariationEnum
        optIVImpellerRatio = 0
        optIVImpellerSize = 1
    End Enum

    Public Enum optLossTypeEnum
        optLCd = 0
    End Enum

    ' Whether a tolerance or a preference is taken relative to the value or as an absolute amount;
    ' the solution control window reads 0 as absolute.
    Public Enum PrefRelAbsEnum
        prefrelabsRelative = 1
        prefrelabsAbsolute = 0
    End Enum

    ' Entries of ParameterData.PreferredUnits by unit family.
    Public Enum UnitsSystemIndexEnum
        SysILength = LENGTH_UNITS
        SysITimeSystem = TIME_UNITS
    End Enum

    ' The viscosity model of the system (CViscosityModel.ViscosityModel): with no variation the
    ' fluid is Newtonian.
    Public Enum ViscosityModelsEnum
        ModelNoVariation = viscModelConsts.viscNewtonian
    End Enum

    ' The kinds of project fluid (CFluid.FluidType): the fluids of the fluid database (the
    ' program's own or the user's, 1, and the Bayer fluids, 4) and the Chempak fluids, pure (2)
    ' and mixtures (3), which the Chempak checks take as its liquid and gas codes.
    Public Enum FluidTypeEnum
        fluidTypeStandard = 1
        CustomFluid = 1
        FluidTypeArrowSingle = 1
        FLTypeLiq = 2
        FluidTypeChempakMixture = 3
        FLTypeGas = 3
        fluidTypeBayer = 4
    End Enum

    ' The system properties' viscosity models as the pipe code names them: the non-Newtonian
    ' slurry curve scaled up from test data (viscModelConsts.viscNonNewtonianScaleup).
    Public NotInheritable Class CSystemProperties
        Public Enum VISCOSITY_MODELS
            VISC_USE_NSL_CURVE = viscModelConsts.viscNonNewtonianScaleup
        End Enum
    End Class

End Module
