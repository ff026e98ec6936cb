' Holds the settings and working state of a relief valve junction: type codes with their unit
' strings, relief settings exposed as properties, and curve-fit, loss, rate-limit, transient,
' tab-visibility and property-definition fields. Each property is a plain wrapper that reads and
' writes one private backing field, with no checks or unit conversion. Most other state sits in
' public fields that any caller can change directly. Numeric values and their unit strings are
' stored as separate members, so nothing here keeps a value consistent with its units. Every field
' starts at its type's default of zero, False or Nothing until it is assigned.
Partial Friend Class CJctReliefValve

#Region "Descriptive Info"
    ''' <summary>
    ''' Stored as a plain Integer, so nothing here limits it to the kinds listed in the trailing
    ''' comment; any value is accepted as given.
    ''' </summary>
    Public ValveType As Integer             ' "General","Rupture_PreStrained","Pressure_Vacuum","Thermal"
    Public LossType As Integer              ' lbtGasLiquid, lbtLiquidOnly, lbtGasOnly
    ' units for each parameter stored here as string
    Public PressureType As Integer
    ''' <summary>
    ''' The unit text is kept apart from the Integer type code above it, so changing one does not
    ''' update the other.
    ''' </summary>
    Public PressureUnits As String
    Public FlowType As Integer
    Public FlowUnits As String

    ''' <summary>
    ''' A Single that defaults to 0 until assigned; nothing in this class derives it from other
    ''' members.
    ''' </summary>
    Public MaxGraphX As Single

#End Region


#Region "Pressure Relief Valves specific variables"
    'The following variables are associated with the various profiles (A-G)

    Private _OpeningType As Integer
    ''' <summary>
    ''' Like every property in this region, the setter stores the value unchanged and the getter
    ''' returns it, so no validation or side effect happens on assignment.
    ''' </summary>
    Public Property OpeningType() As Integer
        Get
            Return _OpeningType
        End Get
        Set(ByVal Value As Integer)
            _OpeningType = Value
        End Set
    End Property
    Private _ClosingType As Integer
    Public Property ClosingType() As Integer
        Get
            Return _ClosingType
        End Get
        Set(ByVal Value As Integer)
            _ClosingType = Value
        End Set
    End Property
    Private _Balanced As Boolean
    ''' <summary>
    ''' A Boolean backing field, so it reads False until it is set.
    ''' </summary>
    Public Property Balanced() As Boolean
        Get
            Return _Balanced
        End Get
        Set(ByVal Value As Boolean)
            _Balanced = Value
        End Set
    End Property
    Private _VariableDataType As Integer
    Public Property VariableDataType() As Integer
        Get
            Return _VariableDataType
        End Get
        Set(ByVal Value As Integer)
            _VariableDataType = Value
        End Set
    End Property
    ''' <summary>
    ''' The number and OverPressureUnits are independent properties; assigning new units does not
    ''' rescale this value, so callers must change both together.
    ''' </summary>
    Private _OverPressure As Single
    Public Property OverPressure() As Single
        Get
            Return _OverPressure
        End Get
        Set(ByVal Value As Single)
            _OverPressure = Value
        End Set
    End Property
    Private _OverPressureUnits As String
    Public Property OverPressureUnits() As String
        Get
            Return _OverPressureUnits
        End Get
        Set(ByVal Value As String)
            _OverPressureUnits = Value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same pattern as OverPressure: the value and BlowdownPressureUnits below are
    ''' stored separately and are never converted here.
    ''' </summary>
    Private _BlowdownPressure As Single
    Public Property BlowdownPressure() As Single
        Get
            Return _BlowdownPressure
        End Get
        Set(ByVal Value As Single)
            _BlowdownPressure = Value
        End Set
    End Property
    Private _BlowdownPressureUnits As String
    Public Property BlowdownPressureUnits() As String
        Get
            Return _BlowdownPressureUnits
        End Get
        Set(ByVal Value As String)
            _BlowdownPressureUnits = Value
        End Set
    End Property
    Private _PreSelectedProfile As Integer
    Public Property PreSelectedProfile() As Integer
        Get
            Return _PreSelectedProfile
        End Get
        Set(ByVal Value As Integer)
            _PreSelectedProfile = Value
        End Set
    End Property
    Private _UseRemoteSensing As Boolean
    ''' <summary>
    ''' Setting this flag does not check RemotePipeNumber or RemoteLocationType, so all three must
    ''' be assigned consistently by the caller.
    ''' </summary>
    Public Property UseRemoteSensing() As Boolean
        Get
            Return _UseRemoteSensing
        End Get
        Set(ByVal Value As Boolean)
            _UseRemoteSensing = Value
        End Set
    End Property
    Private _RemotePipeNumber As Integer
    ''' <summary>
    ''' An Integer that defaults to 0; nothing here checks it against any pipe count.
    ''' </summary>
    Public Property RemotePipeNumber() As Integer
        Get
            Return _RemotePipeNumber
        End Get
        Set(ByVal Value As Integer)
            _RemotePipeNumber = Value
        End Set
    End Property
    Private _RemoteLocationType As Integer
    Public Property RemoteLocationType() As Integer
        Get
            Return _RemoteLocationType
        End Get
        Set(ByVal Value As Integer)
            _RemoteLocationType = Value
        End Set
    End Property
    Private _PresetProfileType As Integer
    Public Property PresetProfileType() As Integer
        Get
            Return _PresetProfileType
        End Get
        Set(ByVal Value As Integer)
            _PresetProfileType = Value
        End Set
    End Property

    Private _UseSurgeAnticipation As Boolean
    Public Property UseSurgeAnticipation() As Boolean
        Get
            Return _UseSurgeAnticipation
        End Get
        Set(ByVal Value As Boolean)
            _UseSurgeAnticipation = Value
        End Set
    End Property
    Private _RemoteSetpointHigh As Single
    ''' <summary>
    ''' Nothing here requires RemoteSetpointLow to be below this value; each setpoint is stored as
    ''' given.
    ''' </summary>
    Public Property RemoteSetpointHigh() As Single
        Get
            Return _RemoteSetpointHigh
        End Get
        Set(ByVal Value As Single)
            _RemoteSetpointHigh = Value
        End Set
    End Property
    Private _RemoteSetpointHighUnits As String
    Public Property RemoteSetpointHighUnits() As String
        Get
            Return _RemoteSetpointHighUnits
        End Get
        Set(ByVal Value As String)
            _RemoteSetpointHighUnits = Value
        End Set
    End Property
    Private _RemoteSetpointLow As Single
    Public Property RemoteSetpointLow() As Single
        Get
            Return _RemoteSetpointLow
        End Get
        Set(ByVal Value As Single)
            _RemoteSetpointLow = Value
        End Set
    End Property
    Private _RemoteSetpointLowUnits As String
    Public Property RemoteSetpointLowUnits() As String
        Get
            Return _RemoteSetpointLowUnits
        End Get
        Set(ByVal Value As String)
            _RemoteSetpointLowUnits = Value
        End Set
    End Property
    Private _OpenedOnLowPressure As Boolean
    ''' <summary>
    ''' This flag and OpenedOnHighPressure are independent Booleans, so nothing here stops both from
    ''' being True at the same time.
    ''' </summary>
    Public Property OpenedOnLowPressure() As Boolean
        Get
            Return _OpenedOnLowPressure
        End Get
        Set(ByVal Value As Boolean)
            _OpenedOnLowPressure = Value
        End Set
    End Property
    Private _OpenedOnHighPressure As Boolean
    Public Property OpenedOnHighPressure() As Boolean
        Get
            Return _OpenedOnHighPressure
        End Get
        Set(ByVal Value As Boolean)
            _OpenedOnHighPressure = Value
        End Set
    End Property

    Private _ApplyOpenLimitToSurgeAnticipationOnly As Boolean
    ''' <summary>
    ''' Stored without reference to UseSurgeAnticipation; the two flags can hold any combination.
    ''' </summary>
    Public Property ApplyOpenLimitToSurgeAnticipationOnly() As Boolean
        Get
            Return _ApplyOpenLimitToSurgeAnticipationOnly
        End Get
        Set(ByVal Value As Boolean)
            _ApplyOpenLimitToSurgeAnticipationOnly = Value
        End Set
    End Property
#End Region

#Region "More Pressure Relief Valves specific variables"
    Public CurveFitType As Integer
    ''' <summary>
    ''' This count is separate from the array below, so its value is not tied to that array's length
    ''' here.
    ''' </summary>
    Public NumCurveFitConsts As Integer


    ''' <summary>
    ''' Declared without a size, so the array is Nothing until it is allocated elsewhere; indexing
    ''' it before then raises an error.
    ''' </summary>
    Private mvarCurveFitConstant() As Single
    ' valve state
    Public ValveState As Integer

    Public CrackPressureType As Integer
    ''' <summary>
    ''' The crack value, its type code and its units are public fields with no link between them, so
    ''' a caller can change one without the others.
    ''' </summary>
    Public CrackPressure As Single
    Public CrackPressureUnits As String
    Public BackPressure As Single
    Public BackPressureUnits As String

    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String

    Private mvarUserLossValue As Single

    Private mvarBaseAreaType As Integer
    Private mvarBaseAreaValue As Single
    Private mvarBaseAreaUnits As String

    Public FD As Single
    Public FL As Single

    Private mvarID As Single
    Private mvarIDUnits As String



    ' these are used by the outfile to display the % dependent parameters
    Public PctDependentValues As Integer       '  = 2^0 + 2^1 + 2^2 ...
    ' used by outfile
    Private mvarTransientSpecialCondition As Integer

    ''' <summary>
    ''' An object reference that stays Nothing until an instance is assigned.
    ''' </summary>
    Private mvarLossMultipliers As CRawDataSet

    Private mvarOptimizeFlag As Integer
    Private mvarNumConstraints As Integer
    ''' <summary>
    ''' Unsized, like the other arrays here; mvarNumConstraints is a separate count, not checked
    ''' against its length.
    ''' </summary>
    Private mvarConstraintName() As String

    Public JctCostDBDesc As String

    ''' <summary>
    ''' Typed by the GlobalMod enum, while the user value and units beside it are plain fields used
    ''' as given.
    ''' </summary>
    Public RefDensityType As GlobalMod.refdensityEnum
    Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String

    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    ''' <summary>
    ''' Held next to mvarNumMDParameters and mvarMDParameters, but nothing in this class keeps the
    ''' three consistent.
    ''' </summary>
    Private mvarMDStore As CDynArray

    Public PrCrack As Single
    Public PrCrackLow As Single
    Private mvarBaseAreaSqFt As Single
    Private mvarSolverLossValue As Single
    Public PrCrackDiff As Single
    Public PrBlowdown As Single
    Public PrBlowdownDiff As Single
    Public PrOverpressure As Single
    Public PrOverpressureDiff As Single
    Public SwitchRVToPressureControl As Boolean
    ''' <summary>
    ''' These four rate arrays are declared unsized, and NumberofRateDataPoints is a separate field,
    ''' so its value is not checked against any array length here.
    ''' </summary>
    Public FromRatePercent() As Single
    Public ToRatePercent() As Single
    Public MaxUserOpeningRate() As Single
    Public MaxUserClosingRate() As Single
    Public NumberofRateDataPoints As Integer
    ''' <summary>
    ''' The opening and closing rate flags are independent Booleans and default to False.
    ''' </summary>
    Public ApplyOpeningRate As Boolean
    Public ApplyClosingRate As Boolean
    Public ApplyOpeningRate_SurgeAnticipationOnly As Boolean


    Public RSpray As Single
    Public MDotSpray As Single
    Public RestrictedAreaSqFt As Single

    ''' <summary>
    ''' Defaults to False; any state it carries exists only after some caller assigns it.
    ''' </summary>
    Public IsChoked As Boolean

    Public XtSolver As Single
    Public XtpSolver As Single

    Public IDSolver As Single
    ''' <summary>
    ''' Private, unlike the neighbouring solver fields, so only this class can read or change it.
    ''' </summary>
    Private ZetaSum As Single

    Public FP As Single
    Public FR As Single
    Public ReV As Single

#End Region

#Region "Visibility of Tabs in StateView"

    ''' <summary>
    ''' The visibility flags in this region are public Booleans that start False, so a tab flag is
    ''' off until it is set.
    ''' </summary>
    Public JctHasPipeValues As Boolean            ' has elevation change
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean   ' used by opt and outfile (but better suited here)
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsReferencePressure As Boolean
#End Region

    Public JctDirectionalType As Boolean
    Public NumTransientDataTypes As Integer

    ' This variable determines how results are displayed in the transient outfile.
    Public NumTransientOutput As Integer
    Public JctTypeName As String
    Public JctTypeVerNum As Integer           ' to facilitate keeping track of enahncements
    ''' <summary>
    ''' An Integer that defaults to 0; nothing here validates it as an index.
    ''' </summary>
    Public ParentJctIndex As Integer          ' points to the parent class
    Public NumJctTypePipes As Integer
    ' to store the num pipes for the real pipe based junction
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer

    ' used to convert the loss mult value for linear (diam) CD*A and FL
    Private lossMultDiamUnitFactor As Single

    ' loss multiplier to be solved
    ' ***** loss mult appears in only posn reg eqn so can store it in zetasum
    Private mvarLossMultiplierValue As Single

    ' cv vs. pct open table
    Public RawDataSetCv As CRawDataSet
    Public MaxCv As Single
    ''' <summary>
    ''' Independent of MaxCv; neither field is derived from the other in this class.
    ''' </summary>
    Public MaxFlow As Single

    Public LastCVSolver As Single


    ' CdA and FL multipliers are not used in the FL inul model
    Private mvarCdAMultiplierValue As Single
    Private mvarFLMultiplierValue As Single
    Private mvarIDMultiplierValue As Single


    ''' <summary>
    ''' A class-level Dim declares a Private field, so LoadFlag is not visible outside this class.
    ''' </summary>
    Dim LoadFlag As Boolean

    ''' <summary>
    ''' Stored beside mvarStoredRestrictedArea as separate Singles; nothing here saves or restores
    ''' them together.
    ''' </summary>
    Private mvarStoredLossValueUser As Single
    Private mvarStoredRestrictedArea As Single


#Region "PRV Solver variables"
    Public CrackPressureSolver As Single
    Public CrackPressureLowSolver As Single
    Public BackPressureSolver As Single
    ''' <summary>
    ''' Held in absolute terms, unlike BlowdownPressure above, which keeps its own separate unit
    ''' string.
    ''' </summary>
    Public BlowdownPressureSolver As Single 'in absolute term
    Public OverpressureSolver As Single
    Public SteadyCV As Single
    Public SteadyKV As Single
    Public SteadyK As Single
    Public TransientExists As Boolean
    Public TransientExistsOpening As Boolean
    Public TransientExistsClosing As Boolean
    ''' <summary>
    ''' An Integer rather than a Single like TransientStartTime below.
    ''' </summary>
    Public AbsoluteTime As Integer

    '************************ External variables changed **************

    ' This variable is incremented once each time the transient time is > MAXINT
    ' and once again when it gets < 0.

    ' This is the loss area, may need to change comment
    Public LossAreaMultiplier As Single

    ''' <summary>
    ''' These two accumulators start at 0 and are plain public fields, so any caller may reset or
    ''' add to them.
    ''' </summary>
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single


    Public DPValve As Single
    Public LastCv As Single
    Public LastKv As Single
    Public LastValveFlow As Single
    ''' <summary>
    ''' An Integer index that defaults to 0, so it points at the first position until it is set.
    ''' </summary>
    Public RDSetIndexCV As Integer
    Public FactorCvDP As Single
    Public StartIndex As Integer
    Public TransientState As Integer
    Public TransientStartTime As Single

#End Region


#Region "PropDef Variables"
    ''' <summary>
    ''' The count and the two arrays are separate members; the arrays start as Nothing, and nothing
    ''' here keeps their lengths equal to the count.
    ''' </summary>
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
#End Region


End Class
