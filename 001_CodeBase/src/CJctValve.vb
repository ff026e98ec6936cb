' Holds the state of one valve junction as plain fields. These cover the user's pressure, flow,
' loss, percent-open, back-pressure, reduced-port and base-area settings, along with transient and
' event tables, cost and constraint data, solver working values, capability flags for the junction
' type, and stored copies of loss, elevation, area and percent-open. Public fields are read and
' written directly by callers, while the mvar-prefixed ones are private. The one method turns an
' integer load indicator into the private LoadFlag.
Partial Friend Class CJctValve

    'Properties
    Private mvarExitType As Integer
    Private mvarLossType As Integer   'info used in control panel
    Public PressureType As Integer
    Public PressureUnits As String
    Public FlowType As Integer
    Public FlowUnits As String
    Public MaxGraphX As Single
    Public CvKvFromTable As Integer
    Public PctOpen As Single
    ''' <summary>
    ''' Object fields such as this start as Nothing because the declaration creates no instance, so
    ''' an instance must be assigned before any member of it is used.
    ''' </summary>
    Private mvarOpenPctInfo As CRawDataSet
    Public CurveFitType As Integer
    Public NumCurveFitConsts As Integer
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until sized with ReDim; NumCurveFitConsts
    ''' is a separate integer that no shown statement ties to this array's length.
    ''' </summary>
    Private mvarCurveFitConstant() As Single
    Public BackPressureType As Integer
    Public BackPressure As Single
    Public BackPressureUnits As String
    Public BackTemperature As Single
    Public BackTemperatureUnits As String
    Public RedPortType As Integer
    Public PortDia As Single
    Public InletAngle As Single
    Public OutletAngle As Single
    Public RedPortUnits As String
    Public AngleSame As Boolean
    Public UseRedPortLoss As Boolean
    Private mvarRestrictedArea As Single
    Private mvarRestrictedAreaUnits As String
    Private mvarXTUser As Single
    Private mvarUserLossValue As Single
    Private mvarUserLossValue2 As Single
    Private mvarUserLossValue3 As Single
    Public Darby3KLossType As Integer
    Public EquivLengthLossType As Integer
    Private mvarBaseAreaType As Integer
    Private mvarBaseAreaValue As Single
    Private mvarBaseAreaUnits As String
    Public FD As Single
    Public FL As Single
    Private mvarID As Single
    Private mvarIDUnits As String
    Public SpecialLossType As Integer
    ''' <summary>
    ''' An enum field starts at the underlying value 0 until assigned, whether or not the enum names
    ''' a member with that value.
    ''' </summary>
    Public ValveSource As GlobalMod.valveSourceEnum
    Public AddLossID As Integer     'ID of the additional loss
    Public AddLossIndex As Integer     'index of the such loss in the availible type connections array
    Private mvarLossMultipliers As CRawDataSet
    Public GroveFlexflowUsed As Boolean
    ''' <summary>
    ''' Like the other unsized arrays that follow (repeat flags, event parameters, constraint names,
    ''' property definitions, data origins), this is Nothing until allocated, so indexing it first
    ''' raises a NullReferenceException.
    ''' </summary>
    Private mvarTransientData() As CRawDataSet
    Public PctDependentValues As Integer
    Private mvarTransientSpecialCondition As Integer
    Private mvarRepeatTransient() As Integer
    Public AbsoluteTime As Integer
    Private mvarEventParameter() As Integer
    Private mvarEventOperator() As Integer
    Private mvarEventValue() As Single
    Private mvarEventValueUnits() As String
    Private mvarEventFirstLocation() As Integer
    Private mvarEventFirstObject() As Integer
    Private mvarEventSecondLocation() As Integer
    Private mvarEventSecondObject() As Integer
    Private mvarOptimizeFlag As Integer
    Private mvarNumConstraints As Integer
    Private mvarConstraintName() As String
    Public JctCostDBDesc As String   'desc of the Cost Database Item assigned.
    Public RefDensityType As GlobalMod.refdensityEnum   'user value is in solution density units
    Public RefDensityUserValue As Single
    Public RefDensityUserUnits As String
    Private mvarBaseAreaSqFt As Single 'ft^2
    Private mvarSolverLossValue As Single    'this is SL,in engr units
    Private mvarSolverLossValue2 As Single    'this is SL,in engr units
    Private mvarSolverLossValue3 As Single    'this is SL,in engr units

    'solver vars
    Public ValveState As Integer  '0=open,1=closed
    ''' <summary>
    ''' Single fields in this solver group start at 0, so a solver reading them before they are set
    ''' sees zero, for example a zero restricted area.
    ''' </summary>
    Public RestrictedAreaSqFt As Single
    Public XtSolver As Single
    Public XtpSolver As Single
    Public IDSolver As Single
    Private ZetaSum As Single
    Public FP As Single
    Public FR As Single
    Public ReV As Single
    Private mvarOpenPctSolver As Single
    Private mvarXTSolver As Single


    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean   'need since some are in control file but not outfile
    Public JctSupportsReferencePressure As Boolean
    Public JctDirectionalType As Boolean
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    Public ParentJctIndex As Integer
    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer
    Public NumJctTypePopUpLines As Integer

    Private mvarStoredLossValueUser As Single
    Private mvarStoredElevation As Single
    Private mvarStoredRestrictedArea As Single
    ''' <summary>
    ''' These stored copies keep the default 0 until assigned and are separate from the live
    ''' PctOpen, elevation and area values.
    ''' </summary>
    Private mvarStoredPctOpen As Single

    ''' <summary>
    ''' Boolean fields such as this and the capability flags above start False until assigned.
    ''' </summary>
    Public TransientExists As Boolean
    ' The steady loss value of a time simulation (SetupTransientData).
    Private mvarSteadyLossValueSolver As Single

    Public SteadyCv As Single
    Public SteadyKv As Single
    Public SteadyK As Single
    Public LossAreaMultiplier As Single
    Public BackPressureSolver As Single
    Public CrackPressureDPSolver As Single
    Private lossMultDiamUnitFactor As Single
    Private mvarLossMultiplierValue As Single
    Private mvarCdAMultiplierValue As Single
    Private mvarFLMultiplierValue As Single
    Private mvarIDMultiplierValue As Single
    Public LastCv As Single
    Public LastKv As Single
    Public StartIndex As Integer
    Public OutputVolFlowAcc As Single
    Public OutputMassFlowAcc As Single

    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Private mvarEventFirstObjectIndex() As Integer
    Private mvarEventSecondObjectIndex() As Integer
    Private mvarNumMDParameters As Integer    'for exporting to DXF
    Private mvarMDParameters() As Integer 'the dxf parameter codes
    Private mvarMDStore As CDynArray   'enters for multi-dimensional constraints
    Private mvarDataOrigin() As String
    Private mvarDataOriginDisplay() As String

    Private RedPortTypeNames() As String

    ''' <summary>
    ''' Starts False and is set by SetLoadFlagForObj from an integer indicator.
    ''' </summary>
    Private LoadFlag As Boolean

    '---------------------------------------------------------------------
    '  Public methods
    '---------------------------------------------------------------------
    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)

        ' CBool maps 0 to False and any nonzero integer, such as 1 or -1, to True. The argument is
        ' ByRef but only read, so the caller's variable is left unchanged.
        LoadFlag = CBool(LoadFlagValue)

    End Sub

End Class
