' Reads and writes a heat exchanger junction's type data as one comma-separated field string, and
' sets the defaults for a new one. BuildJctTypeData writes the fields in a fixed order, and
' ParseJctTypeData must read them back in exactly that order. Both methods gate the same optional
' blocks: cost data when CustomJctDataOnly is False, and tube data when LossType is 4. After
' reading, ParseJctTypeData calls SetupHexTubeObj to rebuild the temporary tube pipe object. It
' then normalizes older formats and recomputes the base area. UpdateRawDataRefs adds or drops a
' raw data reference depending on LossType.
Partial Class CJctHeatExch

    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, _
                                ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, _
                                Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent, _
                                Optional ByRef ConvertFromVer As Single = 0)

        ' When EXE_Mode is set, a failing statement is skipped and parsing goes on, so a bad field
        ' leaves its target unchanged instead of stopping the load.
        If EXE_Mode Then On Error Resume Next

        ' LoadFlag is True while fields are read and normalized, False for the section default and
        ' CalcBaseArea, and then put back to the caller's value.
        Dim OldLoadFlag As Boolean = LoadFlag
        LoadFlag = True

        Dim Index As Integer
        Dim UserSetCurve As Boolean = False
        Dim UserHeatRateCurve As Boolean = False
        Dim BaseAreaTypeEnum As Integer
        Dim BaseAreaValueEnum As Single
        Dim BaseAreaUnitsEnum As String

        ' Each Get call reads the next field at IPos and advances IPos, so these calls must follow
        ' BuildJctTypeData's write order field for field.
        GetIntegerData(DataString, IPos, SepType, HexType, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, LossType, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True) 'trim
        ' A pressure type of 0 is remembered here, before it is overwritten further down, so the
        ' loss curve can be reset once all reading is done.
        If PressureType = 0 Then
            UserSetCurve = True
        End If
        GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True) 'trim
        GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
        ' The constants are read into the backing array without resizing it, so the array must
        ' already hold NumCurveFitConsts entries.
        For Index = 0 To NumCurveFitConsts - 1
            GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(Index), ErrFlag)
        Next

        GetSingleData(DataString, IPos, SepType, HeatRate, ErrFlag)
        GetStringData(DataString, IPos, SepType, HeatRateUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, SecondFlowRate, ErrFlag)
        GetStringData(DataString, IPos, SepType, SecondFlowRateUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, SecondSpecificHeat, ErrFlag)
        GetStringData(DataString, IPos, SepType, SecondSpecificHeatUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, SecondInletTemp, ErrFlag)
        GetStringData(DataString, IPos, SepType, SecondInletTempUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, SecondArea, ErrFlag)
        GetStringData(DataString, IPos, SepType, SecondAreaUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, SecondConvCoefficient, ErrFlag)
        GetStringData(DataString, IPos, SepType, SecondConvCoefficientUnits, ErrFlag, True)

        GetSingleData(DataString, IPos, SepType, DesignFactorHeatTransfer, ErrFlag)

        GetSingleData(DataString, IPos, SepType, mvarUserLossValue, ErrFlag)

        'convert here from version 2 forms, when coeffcients A0 A1 A2
        If ConvertFromVer = 2 And LossType < 2 Then
            mvarUserLossValue = mvarCurveFitConstant(0)
            mvarCurveFitConstant(0) = 0
        End If

        ' The base area fields go through locals and are then assigned to the properties, so any
        ' logic in the property setters runs while LoadFlag is True.
        GetIntegerData(DataString, IPos, SepType, BaseAreaTypeEnum, ErrFlag)
        BaseAreaType = BaseAreaTypeEnum

        GetSingleData(DataString, IPos, SepType, BaseAreaValueEnum, ErrFlag)
        BaseAreaValue = BaseAreaValueEnum

        GetStringData(DataString, IPos, SepType, BaseAreaUnitsEnum, ErrFlag, True) 'trim
        BaseAreaUnits = BaseAreaUnitsEnum

        ' The existing multipliers are cleared before the dataset parser fills them from the
        ' string, so nothing from the previous data survives.
        ClearAllLossMultipliers(False)

        'Rather than read array of multipliers directly, use a dataset
        mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)

        SetLossMultDiamUnitFactor()


        ' Cost fields appear only in full junction data. The base area local is reused to hold the
        ' cost description, and AddFluidComma undoes the RemoveFluidComma applied when writing.
        If CustomJctDataOnly = False Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, BaseAreaUnitsEnum, ErrFlag, True)
            JctCostDBDesc = AddFluidComma(BaseAreaUnitsEnum, True)
        End If

        If (LossType = 4) Then
            'load the tube data and set up the internal obj to calc it
            Dim TubesBlocked As Integer

            Dim CalcFromFlag, TotalNumTubesLong As Integer
            ' This field is written as TubeInfoVersion. A value of 1 means the string holds a
            ' per-pass tube count and a blocked count; any other value means it holds a total tube
            ' count and a blocked percentage.
            GetIntegerData(DataString, IPos, SepType, CalcFromFlag, ErrFlag)

            GetStringData(DataString, IPos, SepType, TubeMaterial, ErrFlag, True)
            GetStringData(DataString, IPos, SepType, TubeSize, ErrFlag, True)
            GetStringData(DataString, IPos, SepType, TubeType, ErrFlag, True)

            ' Tube material names are converted only for files from the listed applications at or
            ' below the given version numbers.
            If (OrigFileAppNum = appNumbers.appNumberFathom And ConvertFromVer <= 7) _
            Or (OrigFileAppNum = appNumbers.appNumberArrow And ConvertFromVer <= 4) _
            Or (OrigFileAppNum = appNumbers.appNumberImpulse And ConvertFromVer <= 4) _
            Or (OrigFileAppNum = appNumbers.appNumberMercury And ConvertFromVer <= 4) _
            Or (OrigFileAppNum = appNumbers.appNumberTitan And ConvertFromVer <= 4) Then

                PIPEMod.ConvertOldAFTMaterial(TubeMaterial, TubeSize, TubeType)
            End If

            'rather pack and unpack from string, just read material names directly
            GetSingleData(DataString, IPos, SepType, TubeID, ErrFlag)
            GetStringData(DataString, IPos, SepType, TubeIDUnits, ErrFlag, True)
            GetStringData(DataString, IPos, SepType, RoughnessDB, ErrFlag, True)
            GetIntegerData(DataString, IPos, SepType, RoughnessType, ErrFlag)
            GetSingleData(DataString, IPos, SepType, Roughness, ErrFlag)
            GetStringData(DataString, IPos, SepType, RoughnessUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, ScaleFactor, ErrFlag)
            If CalcFromFlag = 1 Then
                GetLongData(DataString, IPos, SepType, TotalNumTubesLong, ErrFlag)
                GetIntegerData(DataString, IPos, SepType, NumPasses, ErrFlag)
                GetIntegerData(DataString, IPos, SepType, TubesBlocked, ErrFlag)
                ' The tube count is per pass. For example, 50 tubes with 2 passes gives
                ' TotalNumTubes = 100, and 5 blocked tubes gives PctBlockedTubes = 5 / 50 * 100 =
                ' 10.
                TotalNumTubes = TotalNumTubesLong * NumPasses
                PctBlockedTubes = (TubesBlocked / TotalNumTubesLong) * 100.0# 'calculated value
            Else
                GetLongData(DataString, IPos, SepType, TotalNumTubes, ErrFlag)
                GetIntegerData(DataString, IPos, SepType, NumPasses, ErrFlag)
                GetSingleData(DataString, IPos, SepType, PctBlockedTubes, ErrFlag)
            End If

            'get tube length per pass
            GetSingleData(DataString, IPos, SepType, TubeLengthPerPass, ErrFlag)
            GetStringData(DataString, IPos, SepType, TubeLengthUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, AdditionalLossFactor, ErrFlag)



        End If


        ' The heat rate curve is read whatever the LossType, because it follows the optional tube
        ' block.
        GetStringData(DataString, IPos, SepType, HeatRateRawDataFileName, ErrFlag, True)
        GetStringData(DataString, IPos, SepType, HeatRateCurveUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, HeatRateFlowType, ErrFlag)
        GetStringData(DataString, IPos, SepType, HeatRateFlowUnits, ErrFlag, True)
        If HeatRateFlowType = 0 Then UserHeatRateCurve = True

        GetSingleData(DataString, IPos, SepType, HeatRateMaxGraphX, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, HeatRateCurveFitType, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, NumHeatRateCurveFitConsts, ErrFlag)
        For Index = 0 To NumHeatRateCurveFitConsts - 1
            GetSingleData(DataString, IPos, SepType, mvarHeatRateCurveFitConstant(Index), ErrFlag)
        Next

        ' The link number is present only in full data, while the section count is always present,
        ' matching the write side.
        If CustomJctDataOnly = False Then
            GetIntegerData(DataString, IPos, SepType, LinkThermalToHexNumber, ErrFlag)
        End If
        GetIntegerData(DataString, IPos, SepType, NumThermalHexSections, ErrFlag)

        GetIntegerData(DataString, IPos, SepType, BaseAreaTypeEnum, ErrFlag)
        ' The reference density fields are the last ones in the string. They are applied only if
        ' every read so far, including the type just read, left ErrFlag at 0.
        If ErrFlag = 0 Then
            RefDensityType = BaseAreaTypeEnum
            GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
            GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True) 'trim
        End If

        ' This is called after all tube fields are read, so the temporary pipe is built from the
        ' values just loaded.
        SetupHexTubeObj()

        'if headloss type is 0, set type to 1, others to zero
        If UserSetCurve Then
            PressureType = 1
            PressureUnits = "None"
            FlowType = 1
            FlowUnits = "None"
            ' A user-set curve is reduced to type 1 with no units and all constants set to 0.
            For Index = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(Index) = 0.0#
            Next
        End If
        If UserHeatRateCurve Then
            HeatRateFlowType = 1
            HeatRateFlowUnits = "None"
            For Index = 0 To NumHeatRateCurveFitConsts - 1
                mvarHeatRateCurveFitConstant(Index) = 0.0#
            Next
        End If

        'converting from version 2 forms
        If LossType = 2 Then 'calculated by curve
            LossType = 1
            LossValueUser = 0
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).Defined = False
            End If
        End If

        LoadFlag = False

        ' A section count below 1 falls back to the solution-wide default, not to the 10 that
        ' InitializeJctType sets.
        If NumThermalHexSections < 1 Then
            NumThermalHexSections = SolutionData.NumHEXThermSections
        End If


        'other housekeeping
        CalcBaseArea()

        'restore the loadflag
        LoadFlag = OldLoadFlag
    End Sub

    ''' <summary>
    ''' Always discards the previous tube object. A new one is built only when LossType is 4;
    ''' otherwise mvarHexTubeObj stays Nothing.
    ''' </summary>
    Public Sub SetupHexTubeObj()
        If EXE_Mode Then On Error Resume Next

        mvarHexTubeObj = Nothing 'bring down

        If LossType = 4 Then
            mvarHexTubeObj = New CPipe 'create a temp object, wont be in collection
            With mvarHexTubeObj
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
                ' The scale factor is stored as the pipe's input diameter scaling factor.
                .ScalingFactor(GlobalMod.diaChangeEnum.diaInput) = ScaleFactor
                .LengthUnits = TubeLengthUnits

                'if the hex is entered using a junction, then the flag that indicates the pipe object
                ' is a temp object which is not put into the pipe collection, is all that is necessary
                ' to define it properly as a hex.
                'but code has been added to make the hexes use actual pipe objects in the collection 
                ' so don't think they need this flag anymore but do need an entry number segment
                .AddLengthSegment(TubeLengthPerPass, 0.0#)
                .WorkspaceID = -1
                ' This runs after the ID, size and roughness fields are set, so the pipe's ID and
                ' area are derived from the tube values above.
                .ResetPipeIDandArea()
            End With
        End If

    End Sub


    ''' <summary>
    ''' Gives the caller the type name, the maximum pipe count and a special condition of 0 through
    ''' the ByRef arguments, then sets every type field to its default.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)

        If EXE_Mode Then On Error Resume Next

        LoadFlag = False

        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0

        'set other data
        LossType = 1
        PressureType = ParameterData.PressureType
        PressureUnits = "None"
        FlowType = ParameterData.FlowType
        FlowUnits = "None"

        'these are all ignored and read in magically by the getpipgeomdata routine,
        MaxGraphX = -1
        CurveFitType = 1
        ' Both curve fit arrays start with 5 zero coefficients. ParseJctTypeData writes into these
        ' arrays without resizing them.
        NumCurveFitConsts = 5
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        Dim Index As Integer
        For Index = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(Index) = 0.0F
        Next
        HeatRateUnits = "None"
        SecondFlowRateUnits = "None"
        SecondSpecificHeatUnits = "None"
        SecondInletTempUnits = "None"
        SecondAreaUnits = "None"
        SecondConvCoefficientUnits = "None"
        DesignFactorHeatTransfer = ParameterData.DesignFactorHeatTransfer

        LossValueUser = -1

        mvarBaseAreaType = 0
        mvarBaseAreaValue = 0
        mvarBaseAreaUnits = "None"
        mvarBaseAreaSqFt = 0

        ' A new multiplier dataset replaces any previous one, with four Y groups that all have no
        ' units, and the single multiplier value starts at 1.
        mvarLossMultipliers = New CRawDataSet
        With mvarLossMultipliers
            .ResetNumYGroups(4)
            .XUnits = "None"
            .YUnits(1) = "None" 'there may be several sets
            .YUnits(2) = "None" 'there may be several sets
            .YUnits(3) = "None"
            .YUnits(4) = "None"
        End With
        mvarLossMultiplierValue = 1

        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"
        RefDensityType = refdensityEnum.NoCorrection
        RefDensityUserUnits = "None"

        ' BuildJctTypeData writes this value where ParseJctTypeData reads its calc-from flag.
        ' Version 2 selects the total tube count and blocked percentage layout.
        TubeInfoVersion = 2
        TubeMaterial = "None"
        TubeSize = "None"
        TubeType = "None"
        TubeIDUnits = "None"
        RoughnessDB = "None"
        ' The roughness type is taken from the parameter data's LossType default.
        RoughnessType = ParameterData.LossType 'default
        RoughnessUnits = "None"
        ScaleFactor = 0.0
        TotalNumTubes = 0
        NumPasses = 0
        PctBlockedTubes = 0.0
        TubeLengthPerPass = 0.0
        TubeLengthUnits = "None"
        AdditionalLossFactor = 0.0

        HeatRateRawDataFileName = "None"
        HeatRateCurveUnits = "None"
        HeatRateFlowUnits = "None"
        HeatRateFlowType = 1
        HeatRateCurveFitType = 1
        NumHeatRateCurveFitConsts = 5
        ReDim mvarHeatRateCurveFitConstant(NumHeatRateCurveFitConsts - 1)
        For Index = 0 To NumHeatRateCurveFitConsts - 1
            mvarHeatRateCurveFitConstant(Index) = 0.0F
        Next
        ' The solver copy of the heat rate constants is sized to match the user constants.
        ReDim mvarHeatRateCurveFitConstantSolver(NumHeatRateCurveFitConsts - 1)
        For Index = 0 To NumHeatRateCurveFitConsts - 1
            mvarHeatRateCurveFitConstantSolver(Index) = 0.0F
        Next

        ' The link number and the link index both start at -1.
        LinkThermalToHexNumber = -1
        LinkThermalToHexIndex = -1
        NumThermalHexSections = 10 'default

        JctHasPipeValues = False
        JctHasRestrictedArea = False
        JctHasCostData = True
        JctHasConstraints = False

        JctSupportsSpecialCondition = True
        JctSupportsTransientData = False
        JctSupportsTransientDataInOutfile = False
        JctHasEvents = False

        JctDirectionalType = True
        JctSupportsReferencePressure = False

        TransientSpecialCondition = -1

    End Sub

    ''' <summary>
    ''' Every field, including the first, is written with a leading comma, so the result starts with
    ''' ",". The field order and the conditional blocks must match ParseJctTypeData, or every later
    ''' field would be read into the wrong target.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String

        If EXE_Mode Then On Error Resume Next

        'assumes all data scrubbed, modifies values lke lossvaluecalc, so do before storing
        Dim sReturn As String = ""
        Dim Index As Integer

        sReturn &= "," & CDecimalWrite(ToSTR(HexType))

        sReturn &= "," & CDecimalWrite(ToSTR(LossType))
        sReturn &= "," & CDecimalWrite(ToSTR(PressureType))
        sReturn &= "," & Trim(PressureUnits) 'trim
        sReturn &= "," & CDecimalWrite(ToSTR(FlowType))
        sReturn &= "," & Trim(FlowUnits) 'trim
        sReturn &= "," & CDecimalWrite(ToSTR(MaxGraphX))

        sReturn &= "," & CDecimalWrite(ToSTR(CurveFitType))
        sReturn &= "," & CDecimalWrite(ToSTR(NumCurveFitConsts))
        For Index = 0 To NumCurveFitConsts - 1
            ' The property getter is used here, while parsing fills the backing array directly.
            sReturn &= "," & CDecimalWrite(ToSTR(CurveFitConstant(Index)))
        Next

        sReturn &= "," & CDecimalWrite(ToSTR(HeatRate))
        sReturn &= "," & Trim(HeatRateUnits)
        sReturn &= "," & CDecimalWrite(ToSTR(SecondFlowRate))
        sReturn &= "," & Trim(SecondFlowRateUnits)
        sReturn &= "," & CDecimalWrite(ToSTR(SecondSpecificHeat))
        sReturn &= "," & Trim(SecondSpecificHeatUnits)
        sReturn &= "," & CDecimalWrite(ToSTR(SecondInletTemp))
        sReturn &= "," & Trim(SecondInletTempUnits)
        sReturn &= "," & CDecimalWrite(ToSTR(SecondArea))
        sReturn &= "," & Trim(SecondAreaUnits)
        sReturn &= "," & CDecimalWrite(ToSTR(SecondConvCoefficient))
        sReturn &= "," & Trim(SecondConvCoefficientUnits)

        sReturn &= "," & CDecimalWrite(ToSTR(DesignFactorHeatTransfer))

        sReturn &= "," & CDecimalWrite(ToSTR(mvarUserLossValue))
        sReturn &= "," & CDecimalWrite(ToSTR(mvarBaseAreaType))
        sReturn &= "," & CDecimalWrite(ToSTR(mvarBaseAreaValue))
        sReturn &= "," & Trim(mvarBaseAreaUnits) 'trim

        'just toss the get method of base area sq foot, for a temp calc

        sReturn &= "," & mvarLossMultipliers.BuildDataSetData(True)

        If CustomJctDataOnly = False Then
            sReturn &= "," & CDecimalWrite(ToSTR(mvarOptimizeFlag))
            ' Commas in the description are removed so that it stays a single field. Parsing
            ' applies AddFluidComma to reverse this.
            sReturn &= "," & RemoveFluidComma(JctCostDBDesc, "", True)
        End If

        If LossType = 4 Then
            ' The tube block depends on LossType, which is written earlier in the same string, so
            ' the reader always knows whether to expect it.
            sReturn &= "," & CDecimalWrite(ToSTR(TubeInfoVersion))
            sReturn &= "," & Trim(TubeMaterial)
            sReturn &= "," & Trim(TubeSize)
            sReturn &= "," & Trim(TubeType)

            sReturn &= "," & CDecimalWrite(ToSTR(TubeID))
            sReturn &= "," & Trim(TubeIDUnits)
            sReturn &= "," & Trim(RoughnessDB)
            sReturn &= "," & CDecimalWrite(ToSTR(RoughnessType))
            sReturn &= "," & CDecimalWrite(ToSTR(Roughness))
            sReturn &= "," & Trim(RoughnessUnits)
            sReturn &= "," & CDecimalWrite(ToSTR(ScaleFactor))
            ' The total tube count is written, not the per-pass count, which fits the version 2
            ' parse branch.
            sReturn &= "," & CDecimalWrite(ToSTR(TotalNumTubes))
            sReturn &= "," & CDecimalWrite(ToSTR(NumPasses))
            sReturn &= "," & CDecimalWrite(ToSTR(PctBlockedTubes))

            sReturn &= "," & CDecimalWrite(ToSTR(TubeLengthPerPass))
            sReturn &= "," & Trim(TubeLengthUnits)
            sReturn &= "," & CDecimalWrite(ToSTR(AdditionalLossFactor))
        End If

        sReturn &= "," & Trim(HeatRateRawDataFileName)
        sReturn &= "," & Trim(HeatRateCurveUnits)
        sReturn &= "," & CDecimalWrite(ToSTR(HeatRateFlowType))
        sReturn &= "," & Trim(HeatRateFlowUnits)
        sReturn &= "," & CDecimalWrite(ToSTR(HeatRateMaxGraphX))
        sReturn &= "," & CDecimalWrite(ToSTR(HeatRateCurveFitType))

        sReturn &= "," & CDecimalWrite(ToSTR(NumHeatRateCurveFitConsts))
        For Index = 0 To NumHeatRateCurveFitConsts - 1
            sReturn &= "," & CDecimalWrite(ToSTR(HeatRateCurveFitConstant(Index)))
        Next

        If CustomJctDataOnly = False Then
            ' The link number is left out of custom-only data, but the section count is always
            ' written, exactly as the parser expects.
            sReturn &= "," & CDecimalWrite(ToSTR(LinkThermalToHexNumber))
        End If
        sReturn &= "," & CDecimalWrite(ToSTR(NumThermalHexSections))

        ' The reference density fields are written last, where the parser reads them under its
        ' ErrFlag check.
        sReturn &= "," & CDecimalWrite(ToSTR(RefDensityType))
        sReturn &= "," & CDecimalWrite(ToSTR(RefDensityUserValue))
        sReturn &= "," & Trim(RefDensityUserUnits) 'trim

        Return sReturn

    End Function

    ''' <summary>
    ''' Does nothing when the key is empty. Otherwise the caller's key is updated to reflect whether
    ''' this junction still refers to the raw data.
    ''' </summary>
    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim Status As Integer
        If CommonStrings.EmptyString(RawDataKey) = False Then
            ' Only the curve loss types 2 and 3 keep raw data. Because ParseJctTypeData turns 2
            ' into 1, a freshly parsed junction keeps a reference only for type 3.
            If LossType = 2 Or LossType = 3 Then
                ' The reference is registered against this junction number and the current
                ' scenario. A Status of 0 resets the key to "None".
                Status = RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber, 1)
                If Status = 0 Then RawDataKey = "None" 'problems extracting file
            Else
                ' For any other loss type, the reference for this junction and scenario is dropped
                ' and the key is reset to "None".
                RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber)
                RawDataKey = "None"
            End If
        End If
        'otherwise leave the key at current value
    End Sub
End Class
