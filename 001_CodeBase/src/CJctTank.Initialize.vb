' Sets up a tank junction. The constructor fixes the type name, a limit of 25 pipes and version 8,
' and sizes the two-slot transient and event arrays, so it must run before InitializeJctType.
' InitializeJctType then resets the fields, sizes the per-pipe arrays and fills both transient
' slots. SetMDDefaults builds the default MD list around the tank's own three codes.
' CopyJctTypeFrom copies another tank by building its data string and parsing that string into
' this object.
Option Strict Off
Option Explicit On

Partial Friend Class CJctTank

    Public Sub New()
        MyBase.New()
        JctTypeName = JunctionTypeText(JunctionTypeEnum.TANK)
        mvarMaxNumPipes = 25
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
        ' ReDim(1) gives slots 0 and 1, the two transient and event sets that InitializeJctType
        ' loops over with 0 To 1.
        ReDim mvarTransientData(1)
        ReDim mvarRepeatTransient(1)
        ReDim mvarEventParameter(1)
        ReDim mvarEventOperator(1)
        ReDim mvarEventValue(1)
        ReDim mvarEventValueUnits(1)
        ReDim mvarEventFirstLocation(1)
        ReDim mvarEventFirstObject(1)
        ReDim mvarEventSecondLocation(1)
        ReDim mvarEventSecondObject(1)
        ReDim mvarEventFirstObjectIndex(1)
        ReDim mvarEventSecondObjectIndex(1)
        ' The volume data object is created only here, and InitializeJctType does not replace it.
        mvarTankVolumeData = New CRawDataSet
    End Sub

    ''' <summary>
    ''' A new tank: no data, no units, the two transient data sets empty, and the connection data of
    ''' every pipe it may take.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' JctName, MaxNumPipes and SpcCond are ByRef outputs that pass the type's name, pipe limit
        ' and special-condition flag back to the caller.
        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0
        FluidName = "None"
        SurfacePressure = 0
        SurfacePressureUnits = "None"
        Temperature = 0
        TemperatureUnits = "None"
        LiquidElevationUnits = "None"
        TankElevationBottomUnits = "None"
        ' ReDim without Preserve empties each per-pipe array and sizes it 0..mvarMaxNumPipes,
        ' which is 0..25 after the constructor.
        ReDim mvarK_In(mvarMaxNumPipes)
        ReDim mvarK_Out(mvarMaxNumPipes)
        ReDim mvarLossType(mvarMaxNumPipes)
        ReDim mvarR_D(mvarMaxNumPipes)
        ReDim mvarPipeDepthElev(mvarMaxNumPipes)
        ReDim mvarPipeDepthFt(mvarMaxNumPipes)
        ReDim mvarPipeElevFt(mvarMaxNumPipes)
        ReDim mvarResistanceIn(mvarMaxNumPipes)
        ReDim mvarResistanceOut(mvarMaxNumPipes)
        For i = 0 To 1
            ' Each call creates fresh data sets for both slots and drops any earlier transient
            ' data.
            mvarTransientData(i) = New CRawDataSet
            ClearAllTransientData(i)
            mvarRepeatTransient(i) = 0
            mvarEventParameter(i) = -1
            mvarEventOperator(i) = -1
            mvarEventValue(i) = 0
            mvarEventValueUnits(i) = "None"
            mvarEventFirstLocation(i) = -1
            mvarEventFirstObject(i) = -1
            mvarEventSecondLocation(i) = -1
            mvarEventSecondObject(i) = -1
        Next i
        PctDependentValues = 0
        AbsoluteTime = 0
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"
        JctHasPipeValues = True
        JctHasRestrictedArea = False
        JctHasConstraints = False
        JctHasEvents = True
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = True
        JctDirectionalType = False
        NumTransientOutput = 0
        NumTransientDataTypes = 0
        TransientSpecialCondition = 0
    End Sub

    Public Sub ClearAllJctTypeMDParams()
        If (EXE_Mode) Then On Error Resume Next

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>
    ''' The MD list is the first NumBefore common entries, the tank's fluid, pressure and
    ''' temperature, then the next NumAfter common entries.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim iCount As Integer
        Const NumType As Integer = 3

        If (EXE_Mode) Then On Error Resume Next

        ' Example: with NumBefore 2 and NumAfter 4 there are 9 entries: common entries 1 and 2,
        ' then 110, 103 and 105, then common entries 3 to 6 in slots 6 to 9.
        mvarNumMDParameters = NumBefore + NumType + NumAfter

        ReDim mvarMDParameters(mvarNumMDParameters)
        For iCount = 1 To NumBefore
            mvarMDParameters(iCount) = CommonArray(iCount)
        Next iCount
        ' The codes FillJctTypeMDSelection offers for Fluid Name, Pressure and Temperature.
        mvarMDParameters(NumBefore + 1) = 110
        mvarMDParameters(NumBefore + 2) = 103
        mvarMDParameters(NumBefore + 3) = 105
        For iCount = 1 To NumAfter
            ' CommonArray must hold NumBefore + NumAfter entries starting at index 1.
            mvarMDParameters(NumBefore + NumType + iCount) = CommonArray(NumBefore + iCount)
        Next iCount
    End Sub

    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        'recording the scenario from which the data originated is disabled
        If EXE_Mode Then On Error Resume Next
    End Sub

    ''' <summary>
    ''' Copies this type's data from another tank; other types copy nothing.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim DataString As String
        Dim IPos As Integer
        Dim ErrFlag As Integer
        Dim SaveNumPipes As Integer

        If EXE_Mode Then On Error Resume Next

        ' A junction that is not a tank leaves this object's data unchanged.
        If OtherJct.JctType <> JunctionTypeEnum.TANK Then Exit Sub
        ' The parse runs with the source's pipe count, and this junction's own count is restored
        ' afterwards.
        SaveNumPipes = NumJctTypePipes
        NumJctTypePipes = OtherJct.JTank.NumJctTypePipes
        ' False asks for the full data rather than only the custom data.
        DataString = OtherJct.JTank.BuildJctTypeData(False)
        IPos = 2 ' past the leading comma the data starts with
        ' This object's own version number is used, because the string was just built by the same
        ' class.
        ParseJctTypeData(DataString, IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
        NumJctTypePipes = SaveNumPipes
    End Sub

End Class
