' Loads and resets the settings of a heat exchanger junction: pressure-drop and heat-rate curve
' fits, secondary-side thermal inputs, optional tube geometry, and transient and event data.
' ParseJctTypeData reads every field from a delimited string in one fixed order through the
' ModelFileRead_Mod helpers, then normalizes the result. Last, it calls SetupHexTubeObj to build
' the tube pipe object and CalcBaseArea. InitializeJctType fills the same fields with defaults and
' creates the raw data sets and arrays that parsing later fills. Running InitializeJctType first
' gives the parser its sized curve-fit arrays and the data-set objects it parses into.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Friend Class HeatExchanger

#Region "Dimensions"

#End Region
    'Variables needed for Thermal Heat Exchanger Dimensions
#Region "JctType Attributes"
#End Region

#Region "X Variables"
#End Region
    'Used to store the object for hydraulic and heat exchange calculations
    'Used to store the loss multiplier for standard, user defined and thermal HEX types
    ''' <summary>
    ''' Reads this heat exchanger's fields from DataString, starting at IPos and advancing it, in
    ''' one fixed order. Reordering or adding a read shifts every later field, so the writer must
    ''' keep the same order and the same conditional blocks.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As CodeBase.appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        ' In EXE mode, a failing statement is skipped and the next one runs, so a bad field does
        ' not stop the rest of the read.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim MyVariableString As String
        Dim VersionNum As Integer
        ' BaseAreaTypeValue is reused as the integer target for several unrelated reads: base area
        ' type, reference density type, transient special condition and absolute time.
        Dim BaseAreaTypeValue As Integer
        Dim BaseAreaRealValue As Single
        ' These hold tube counts only for the LossType 4 block and are not stored directly.
        Dim NumBlockedTubes, NumTotalTubes, TubeMaterialInteger As Integer
        Dim ForceHeatExchangerToNone, ForceHeatRateToNone As Boolean
        Dim i As Integer

        ' The caller's LoadFlag is saved here and put back at the end, so a nested load does not
        ' clear an outer one.
        Dim PrevLoadFlag As Boolean = LoadFlag
        'Used to stop refreshing of graphs, etc
        LoadFlag = True
        'Flag used to check if we need to turn heat exchanger to none
        ForceHeatExchangerToNone = False
        ForceHeatRateToNone = False

        ' The first three reads decide later behaviour: LossType picks the tube block and the type
        ' 2 conversion, and PressureType 0 marks the pressure curve for reset.
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, HexType, ErrFlag)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, LossType, ErrFlag)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)
        'Indicates that the unit type is specified
        If PressureType = 0 Then ForceHeatExchangerToNone = True
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
        ' The array is not resized here, so mvarCurveFitConstant must already hold at least
        ' NumCurveFitConsts entries; a count of zero reads nothing.
        For i = 0 To NumCurveFitConsts - 1
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(i), ErrFlag)
        Next i

        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, HeatRate, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, HeatRateUnits, ErrFlag, True)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, SecondFlowRate, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, SecondFlowRateUnits, ErrFlag, True)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, SecondSpecificHeat, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, SecondSpecificHeatUnits, ErrFlag, True)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, SecondInletTemp, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, SecondInletTempUnits, ErrFlag, True)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, SecondArea, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, SecondAreaUnits, ErrFlag, True)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, SecondConvCoefficient, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, SecondConvCoefficientUnits, ErrFlag, True)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, DesignFactorHeatTransfer, ErrFlag)
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, mvarUserLossValue, ErrFlag)
        'Convert the user input loss from previous data format (pre 3.2) to current format
        If ConvertFromVer = 2.0 And LossType < 2 Then
            mvarUserLossValue = mvarCurveFitConstant(0)
            mvarCurveFitConstant(0) = 0.0#
        End If
        ' The base area type, value and units are read into locals and then assigned to their
        ' properties.
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, BaseAreaTypeValue, ErrFlag)
        BaseAreaType = BaseAreaTypeValue
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, BaseAreaRealValue, ErrFlag)
        BaseAreaValue = BaseAreaRealValue
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, MyVariableString, ErrFlag, True)
        BaseAreaUnits = MyVariableString
        ClearAllLossMultipliers(False) 'Force the multipliers to nothing (in case were reloading these settings)
        mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)
        Call SetLossMultDiamUnitFactor() 'Make sure diameter unit factor is set correctly

        ' When only custom junction data is carried, the optimize flag and cost description are
        ' absent from the string and are not read. The writer must leave them out too, or every
        ' later field shifts.
        If CustomJctDataOnly = False Then
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, MyVariableString, ErrFlag, True)
            'Parse data element and add comma if required
            JctCostDBDesc = AddFluidComma(MyVariableString, True)
        End If
        ' Tube geometry is present only for LossType 4, which is also the only type for which
        ' SetupHexTubeObj builds a pipe object.
        If LossType = 4 Then
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, TubeMaterialInteger, ErrFlag)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, TubeMaterial, ErrFlag, True)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, TubeSize, ErrFlag, True)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, TubeType, ErrFlag, True)
            ' And binds tighter than Or, so each line pairs one source application with its
            ' version limit. For example, data from appNumberArrow at version 4 is converted, but
            ' at version 5 it is not.
            If (OrigFileAppNum = appNumbers.appNumberFathom And ConvertFromVer <= 7 Or _
                OrigFileAppNum = appNumbers.appNumberArrow And ConvertFromVer <= 4 Or _
                OrigFileAppNum = appNumbers.appNumberImpulse And ConvertFromVer <= 4 Or _
                OrigFileAppNum = appNumbers.appNumberMercury And ConvertFromVer <= 4 Or _
                OrigFileAppNum = appNumbers.appNumberTitan And ConvertFromVer <= 4) Then 'Fix up material type when old (return to nonstandard if not in database)
                ConvertOldRENVEVIAMaterial(TubeMaterial, TubeSize, TubeType)
            End If
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, TubeID, ErrFlag)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, TubeIDUnits, ErrFlag, True)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, RoughnessDB, ErrFlag, True)
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, RoughnessType, ErrFlag)
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, Roughness, ErrFlag)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, RoughnessUnits, ErrFlag, True)
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, ScaleFactor, ErrFlag)
            ' With TubeMaterialInteger 1, the three integers are combined rather than stored.
            ' Reading 10, 2 and 3 gives TotalNumTubes = 10 * 2 = 20 and PctBlockedTubes = 3 / 10 *
            ' 100 = 30.
            If TubeMaterialInteger = 1 Then 'Standard Pipe Size
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, NumBlockedTubes, ErrFlag)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, NumPasses, ErrFlag)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, NumTotalTubes, ErrFlag)
                TotalNumTubes = NumBlockedTubes * NumPasses
                PctBlockedTubes = NumTotalTubes / NumBlockedTubes * 100
            Else
                ' Any other material value stores the total tubes, passes and percent blocked
                ' exactly as read.
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, TotalNumTubes, ErrFlag)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, NumPasses, ErrFlag)
                ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, PctBlockedTubes, ErrFlag)
            End If
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, TubeLengthPerPass, ErrFlag)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, TubeLengthUnits, ErrFlag, True)
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, AdditionalLossFactor, ErrFlag)
        End If
        ' The heat-rate curve block follows for every loss type. HeatRateFlowType 0 marks the
        ' heat-rate curve for the same reset as the pressure curve.
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, HeatRateRawDataFileName, ErrFlag, True)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, HeatRateCurveUnits, ErrFlag, True)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, HeatRateFlowType, ErrFlag)
        ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, HeatRateFlowUnits, ErrFlag, True)
        'Indicates that the unit type is specified
        If HeatRateFlowType = 0 Then ForceHeatRateToNone = True
        ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, HeatRateMaxGraphX, ErrFlag)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, HeatRateCurveFitType, ErrFlag)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, NumHeatRateCurveFitConsts, ErrFlag)
        ' As with the pressure curve, mvarHeatRateCurveFitConstant must already be large enough
        ' for NumHeatRateCurveFitConsts.
        For i = 0 To NumHeatRateCurveFitConsts - 1
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, mvarHeatRateCurveFitConstant(i), ErrFlag)
        Next i
        If CustomJctDataOnly = False Then
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, LinkThermalToHexNumber, ErrFlag)
        End If
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, NumThermalHexSections, ErrFlag)
        ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, BaseAreaTypeValue, ErrFlag)
        ' The reference density fields are read only if ErrFlag is still zero after all the reads
        ' above. Otherwise RefDensityType keeps its current value.
        If ErrFlag = 0 Then
            RefDensityType = BaseAreaTypeValue
            ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
            ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)
        End If

        If CustomJctDataOnly = False Then
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            ' The local is seeded with the current value before the read and copied back
            ' afterwards. The same pattern is used for AbsoluteTime below.
            BaseAreaTypeValue = TransientSpecialCondition
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, BaseAreaTypeValue, ErrFlag)
            TransientSpecialCondition = BaseAreaTypeValue
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            BaseAreaTypeValue = AbsoluteTime
            ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, BaseAreaTypeValue, ErrFlag)
            AbsoluteTime = BaseAreaTypeValue

            ' VersionNum serves here only as an index for the two events, 0 and 1, each made of
            ' eight consecutive fields.
            For VersionNum = 0 To 1
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarEventParameter(VersionNum), ErrFlag)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarEventOperator(VersionNum), ErrFlag)
                ModelFileRead_Mod.GetSingleData(DataString, IPos, SepType, mvarEventValue(VersionNum), ErrFlag)
                ModelFileRead_Mod.GetStringData(DataString, IPos, SepType, mvarEventValueUnits(VersionNum), ErrFlag, True)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(VersionNum), ErrFlag)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(VersionNum), ErrFlag)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(VersionNum), ErrFlag)
                ModelFileRead_Mod.GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(VersionNum), ErrFlag)
            Next VersionNum

            ' Each transient set is cleared before it parses, so values from an earlier load
            ' cannot mix with the new ones.
            ClearAllTransientData(0, False)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1, False)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
        End If
        ' This must follow the tube reads, since the pipe object is built from TubeMaterial,
        ' TubeID, Roughness, TubeLengthPerPass and the other tube fields.
        Call SetupHexTubeObj() 'Setup the tubeObj variable
        ' The reset runs after all reads, so a PressureType of 0 from the string ends up as type 1
        ' with "None" units. Only the first NumCurveFitConsts constants are zeroed.
        If ForceHeatExchangerToNone = True Then
            PressureType = 1 'none
            PressureUnits = "None"
            FlowType = 1
            FlowUnits = "None"
            'Force the constants to zero
            For VersionNum = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(VersionNum) = 0
            Next VersionNum
        End If
        ' A heat-rate flow type of 0 from the string likewise becomes 1 with "None" units, and the
        ' heat-rate constants are zeroed.
        If ForceHeatRateToNone = True Then
            HeatRateFlowType = 1
            HeatRateFlowUnits = "None"
            'Force the constants to zero
            For VersionNum = 0 To NumHeatRateCurveFitConsts - 1
                mvarHeatRateCurveFitConstant(VersionNum) = 0
            Next VersionNum
        End If

        ' LossType 2 is converted to the constant type 1 with a zero user loss. The parent
        ' junction, when ParentJctIndex is above zero, is then marked as not defined.
        If LossType = 2 Then
            LossType = 1
            LossValueUser = 0 'need to set to zero, not invalid
            If ParentJctIndex > 0 Then JctObj(ParentJctIndex).Defined = False
        End If
        ' LoadFlag is false only around CalcBaseArea and then returns to the caller's value.
        LoadFlag = False
        ' A section count below 1 falls back to SolutionData.NumHEXThermSections, so zero or a
        ' negative count read from the string is replaced.
        If NumThermalHexSections < 1 Then NumThermalHexSections = SolutionData.NumHEXThermSections
        Call CalcBaseArea()
        LoadFlag = PrevLoadFlag
    End Sub
    Public Sub SetupHexTubeObj()
        If EXE_Mode Then
            On Error Resume Next
        End If
        'Setup the tube object
        mvarHexTubeObj = Nothing
        If LossType = 4 Then
            mvarHexTubeObj = New CPipe
            With mvarHexTubeObj
                ' The pipe is marked as temporary and given WorkspaceID -1. Its length is a single
                ' segment of one pass length, so the number of passes is not applied here.
                .ThisIsATempObj = True
                .Geometry = 0
                .Material = TubeMaterial
                .Size = TubeSize
                .MaterialType = TubeType
                .ID = TubeID
                .IDUnits = TubeIDUnits
                .RoughnessDB = RoughnessDB
                .RoughnessType = RoughnessType
                .Roughness = Roughness
                .RoughnessUnits = RoughnessUnits
                ' The scale factor is applied with the diaInput option before ResetPipeIDandArea
                ' recomputes the diameter and area.
                .set_ScalingFactor(diaChangeEnum.diaInput, ScaleFactor)
                .LengthUnits = TubeLengthUnits
                .AddLengthSegment(TubeLengthPerPass, 0)
                .WorkspaceID = -1
                .ResetPipeIDandArea() 'Calculate the pipe diameter and area variables
            End With
        End If
    End Sub
    'Initializes values so that we can add a junction
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim VersionNum As Integer
        LoadFlag = False 'Used to stop refreshing of graphs, etc
        ' The junction name, pipe limit and special condition are returned to the caller through
        ' the ByRef arguments.
        JctName = JctTypeName 'Set String variable to passed variable
        MaxNumPipes = mvarMaxNumPipes 'Set the number of pipes for this junction to the constant
        SpcCond = 0
        LossType = 1 'Constant
        PressureType = ParameterData.PressureType 'General
        PressureUnits = "None"
        FlowType = ParameterData.FlowType 'General
        FlowUnits = "None"
        MaxGraphX = -1
        CurveFitType = 1 '3rd Degree
        NumCurveFitConsts = 5 '5th degree
        ' The curve-fit arrays are sized here. ParseJctTypeData fills them without resizing, so
        ' this sizing limits how many constants it can read.
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        For VersionNum = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(VersionNum) = 0
        Next VersionNum

        HeatRateUnits = "None"
        SecondFlowRateUnits = "None"
        SecondSpecificHeatUnits = "None"
        SecondInletTempUnits = "None"
        SecondAreaUnits = "None"
        SecondConvCoefficientUnits = "None"
        DesignFactorHeatTransfer = ParameterData.DesignFactorHeatTransfer
        ' The user loss starts at -1, while the LossType 2 conversion in ParseJctTypeData sets 0
        ' instead.
        LossValueUser = -1
        mvarBaseAreaType = 0
        mvarBaseAreaValue = 0
        mvarBaseAreaUnits = "None"
        mvarBaseAreaSqFt = 0
        'Create a new raw data set variable
        mvarLossMultipliers = New CodeBase.RawDataSet

        With mvarLossMultipliers
            Call .ResetNumYGroups(4)
            .XUnits = "None" 'Riser Diameter
            .set_YUnits(1, "None")
            .set_YUnits(2, "None")
            .set_YUnits(3, "None")
            .set_YUnits(4, "None")
        End With
        mvarLossMultiplierValue = 1

        ' Two transient data sets and two event slots are created, matching the two of each that
        ' ParseJctTypeData reads. Each set has one Y group with X units in the preferred volume
        ' units.
        For VersionNum = 0 To 1
            'Create a new raw data set variable
            mvarTransientData(VersionNum) = New RawDataSet

            With mvarTransientData(VersionNum)
                Call .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(Enums.UnitsLabelEnum.nmbrVol)
                .set_YUnits(1, "None")
            End With

            ' A value of -1 in each event field marks the event as unset.
            mvarEventParameter(VersionNum) = -1
            mvarEventOperator(VersionNum) = -1
            mvarEventValueUnits(VersionNum) = "None"
            mvarEventFirstLocation(VersionNum) = -1
            mvarEventFirstObject(VersionNum) = -1
            mvarEventSecondLocation(VersionNum) = -1
            mvarEventSecondObject(VersionNum) = -1
        Next VersionNum
        PctDependentValues = 0
        TransientSpecialCondition = 0
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0
        AbsoluteTime = 0
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"
        RefDensityType = refdensityEnum.NoCorrection
        RefDensityUserUnits = "None"
        ' The tube fields start with "None" or 0 and are overwritten only when a LossType 4 block
        ' is parsed.
        TubeInfoVersion = 2
        TubeMaterial = "None"
        TubeSize = "None"
        TubeType = "None"
        TubeIDUnits = "None"
        RoughnessDB = "None"
        RoughnessType = ParameterData.LossType
        RoughnessUnits = "None"
        ScaleFactor = 0
        TotalNumTubes = 0
        NumPasses = 0
        PctBlockedTubes = 0
        TubeLengthPerPass = 0
        TubeLengthUnits = "None"
        AdditionalLossFactor = 0
        HeatRateRawDataFileName = "None"
        HeatRateCurveUnits = "None"
        HeatRateFlowUnits = "None"
        HeatRateFlowType = FlowTypeEnum.ftActual
        HeatRateCurveFitType = 1
        NumHeatRateCurveFitConsts = 5
        ReDim mvarHeatRateCurveFitConstant(NumHeatRateCurveFitConsts - 1)
        For VersionNum = 0 To NumHeatRateCurveFitConsts - 1
            mvarHeatRateCurveFitConstant(VersionNum) = 0
        Next VersionNum
        ' The solver copy of the heat-rate constants is sized and zeroed alongside the input
        ' constants.
        ReDim mvarHeatRateCurveFitConstantSolver(NumHeatRateCurveFitConsts - 1)
        For VersionNum = 0 To NumHeatRateCurveFitConsts - 1
            mvarHeatRateCurveFitConstantSolver(VersionNum) = 0
        Next VersionNum
        LinkThermalToHexNumber = -1
        LinkThermalToHexIndex = -1
        ' The default of 10 sections holds until parsing reads a count; a parsed count below 1 is
        ' then replaced by the solution default.
        NumThermalHexSections = 10
        JctHasPipeValues = False
        JctHasRestrictedArea = False
        ' These capability flags tell other code which features this junction type offers, such as
        ' cost data, special conditions, transient data and events.
        JctHasCostData = True
        JctHasConstraints = False
        JctSupportsSpecialCondition = True
        NumTransientOutput = 0
        NumTransientDataTypes = 0
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctHasEvents = True
        JctDirectionalType = True 'Used for reversing pipe flag
        JctSupportsReferencePressure = False
        TransientSpecialCondition = TransientSpecialConditionEnum.tsNoCondition 'Need to set default
    End Sub
End Class
