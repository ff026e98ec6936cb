' Copies heat exchanger settings from another junction and checks whether a heat exchanger's pipe
' connections and inputs are complete. CopyJctTypeFrom pulls the loss, curve-fit, heat-rate,
' transient-event and tube settings from another junction's HeatExchanger object, then rebuilds
' the derived tube object, base area and loss factor. JctConnectionsOK and JctPropertiesOK each
' append labelled rows to the mvarPropDefString and mvarPropDefStatus arrays through the shared
' mvarNumPropDefs counter, so the order in which they are called sets the order of the rows. Each
' returns False as soon as any one of its checks fails, but it still records every row. With
' Option Strict Off, implicit conversions such as integer to Boolean are allowed, and
' JctConnectionsOK relies on this.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Class HeatExchanger
    '                          1 = Constant Heat Rate, 2 = Constant Sec Flow Rate,
    '                          3 = Constant Sec Flow Rate and Outlet Temp, 4 = Constant Outlet Temp,
    '                          5 = Heat Rate and Off-design Outlet Temp., 6 = Delta Temperature,
    '                          7 = Discharge Temp. and Off-design Heat Rate or C.F.,
    '                          8 = Discharge Temp.Off Design.  All conditions specify Primary Fld Flow,
    '                          9 = Delta Temp. and Off design Heat Rate or C.F
    '                          10 = Delta Temp. Off design, 11 = Delta Enthalpy and Off design,
    '                          0 = not loaded or initialized

    ' 1. the loss k value is entered directly by the user,
    ' 2. the loss is calculated based on the formula K = C0 + C1 * F + C2 * F^2
    '    + C3 * F^3, where F is the flow number input by the user,
    ' 3. the loss is calculated based on the formula K = C0 + C1 * Re^Cxp1 + C2 * Re^Cxp2
    '    + C3 * Re^Cxp3 where Re is the Reynolds's number input by the user
    ' 4. The user enters the diameter.  The loss is calculated based on the formula K = C0 + C1 * F + C2 * F^2
    '    + C3 * F^3, where F is the flow number calculated based on area determined from diameter
    '  PIPING DATABASE AND LOSS GALLERY FOR HEAT EXCHANGERS
    '  HEAT RATE CALCULATION
    ' INPUT CONDITIONS ON HEAT EXCHANGER
    ' TUBE INFORMATION
    '= 1.759 for AIR / WATER flow, could add other ratios for two phase flow

    ' transient variables
    'properties for transient are handled in class rather then in writedisklist

    ' threshold variables

    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon,
                           Optional ByRef CopyLevel As Integer = 0)

        ' A single loop index serves all the copy loops below. The full copy covers loss, curve
        ' fit, heat rate, optimization, transient, event and tube data, while CopyLevel 6 copies
        ' only the pressure-flow curve and the reference density.
        Dim i As Integer
        ' primarily for use in copying data when CopyLevel is PropHexExchange or TransientData,
        '   PropHexLosses also when CopyLevel is HeatRate or UserLimits
        '*** this routine only copies the hex data into the junction for HeatExchanger junctions

        If EXE_Mode Then On Error Resume Next

        ' SaveLoadFlag keeps the caller's LoadFlag so it can be put back at each exit point, the
        ' early CopyLevel 6 return as well as the normal end.
        Dim SaveLoadFlag As Boolean

        SaveLoadFlag = LoadFlag
        ' LoadFlag stays True for the whole block of property assignments, and is only lowered
        ' later for the recalculation steps.
        LoadFlag = True

        ' A source junction of any other type skips the whole copy. The default loss type and the
        ' recalculation after the If block still run on this object's current values.
        If OtherJct.JctType = PipeObjectTypeEnum.HeatExchangerJunction Then
            With OtherJct.JHeatExch

                ' CopyLevel 6 copies only the pressure-flow curve and the reference density, then
                ' returns early. It skips the loss-type default, SetupHexTubeObj, CalcBaseArea and
                ' UpdateLossFactor, and restores LoadFlag itself before leaving.
                If CopyLevel = 6 Then

                    PressureType = .PressureType
                    PressureUnits = .PressureUnits
                    FlowType = .FlowType
                    FlowUnits = .FlowUnits
                    MaxGraphX = .MaxGraphX
                    CurveFitType = .CurveFitType
                    NumCurveFitConsts = .NumCurveFitConsts
                    ' The constant count is assigned before the loop, so the loop runs over the
                    ' source's count. For example, with three source constants, indexes 0 to 2 are
                    ' overwritten and any higher entries keep their old values.
                    For i = 0 To NumCurveFitConsts - 1
                        mvarCurveFitConstant(i) = .CurveFitConstant(i)
                    Next i
                    RefDensityType = .RefDensityType
                    RefDensityUserValue = .RefDensityUserValue
                    RefDensityUserUnits = .RefDensityUserUnits
                    ' Restoring LoadFlag here matters because Exit Sub bypasses the restore at the
                    ' end of the method.
                    LoadFlag = SaveLoadFlag

                    Exit Sub

                End If

                ' The full copy starts with the heat exchanger type and loss type, which
                ' JctPropertiesOK later uses to decide which inputs it checks.
                HexType = .HexType
                LossType = .LossType

                PressureType = .PressureType
                PressureUnits = .PressureUnits
                FlowType = .FlowType
                FlowUnits = .FlowUnits
                MaxGraphX = .MaxGraphX
                CurveFitType = .CurveFitType
                NumCurveFitConsts = .NumCurveFitConsts
                For i = 0 To NumCurveFitConsts - 1
                    mvarCurveFitConstant(i) = .CurveFitConstant(i)
                Next i
                RefDensityType = .RefDensityType
                RefDensityUserValue = .RefDensityUserValue
                RefDensityUserUnits = .RefDensityUserUnits
                HeatRate = .HeatRate
                HeatRateUnits = .HeatRateUnits
                SecondFlowRate = .SecondFlowRate
                SecondFlowRateUnits = .SecondFlowRateUnits
                SecondSpecificHeat = .SecondSpecificHeat
                SecondSpecificHeatUnits = .SecondSpecificHeatUnits
                SecondInletTemp = .SecondInletTemp
                SecondInletTempUnits = .SecondInletTempUnits
                SecondArea = .SecondArea
                SecondAreaUnits = .SecondAreaUnits
                SecondConvCoefficient = .SecondConvCoefficient
                SecondConvCoefficientUnits = .SecondConvCoefficientUnits
                LinkThermalToHexNumber = .LinkThermalToHexNumber
                HeatRateRawDataFileName = .HeatRateRawDataFileName
                HeatRateCurveUnits = .HeatRateCurveUnits
                HeatRateFlowType = .HeatRateFlowType
                HeatRateFlowUnits = .HeatRateFlowUnits
                HeatRateMaxGraphX = .HeatRateMaxGraphX
                HeatRateCurveFitType = .HeatRateCurveFitType
                NumHeatRateCurveFitConsts = .NumHeatRateCurveFitConsts
                ' The same pattern holds for the heat-rate curve: its count is copied first, and
                ' only that many constants are transferred.
                For i = 0 To NumHeatRateCurveFitConsts - 1
                    HeatRateCurveFitConstant(i) = .HeatRateCurveFitConstant(i)
                Next i
                DesignFactorHeatTransfer = .DesignFactorHeatTransfer
                LossValueUser = .LossValueUser
                BaseAreaType = .BaseAreaType
                BaseAreaValue = .BaseAreaValue
                BaseAreaUnits = .BaseAreaUnits

                ' The multipliers are cleared before the copy, so entries left over from this
                ' object's earlier state do not mix with the source's set.
                ClearAllLossMultipliers(False)
                mvarLossMultipliers.CopyMeFrom(.LossMultipliers)
                ' The diameter unit factor is refreshed once the new multiplier set is in place.
                SetLossMultDiamUnitFactor()

                ' Only the optimize flag is carried over by this helper.
                CopyOptimizationData(OtherJct.JHeatExch)

                PctDependentValues = .PctDependentValues
                TransientSpecialCondition = .TransientSpecialCondition

                ' Both repeat-transient slots, 0 and 1, are copied one by one.
                RepeatTransient(0) = .RepeatTransient(0)
                RepeatTransient(1) = .RepeatTransient(1)


                AbsoluteTime = .AbsoluteTime
                ' There are two event slots, 0 and 1, each with its parameter, operator, value,
                ' units and the two location and object references. Each slot's transient data is
                ' cleared before the source's data is copied into it.
                For i = 0 To 1
                    mvarEventParameter(i) = .EventParameter(i)
                    mvarEventOperator(i) = .EventOperator(i)
                    mvarEventValue(i) = .EventValue(i)
                    mvarEventValueUnits(i) = .EventValueUnits(i)
                    mvarEventFirstLocation(i) = .EventFirstLocation(i)
                    mvarEventFirstObject(i) = .EventFirstObject(i)
                    mvarEventSecondLocation(i) = .EventSecondLocation(i)
                    mvarEventSecondObject(i) = .EventSecondObject(i)
                    ClearAllTransientData(i, False)
                    mvarTransientData(i).CopyMeFrom(.TransientData(i))
                Next i

                ' The tube geometry and roughness copied here are the inputs that JctPropertiesOK
                ' checks when LossType is 4.
                TubeInfoVersion = .TubeInfoVersion
                TubeMaterial = .TubeMaterial
                TubeSize = .TubeSize
                TubeType = .TubeType
                TubeID = .TubeID
                TubeIDUnits = .TubeIDUnits
                RoughnessDB = .RoughnessDB
                RoughnessType = .RoughnessType
                Roughness = .Roughness
                RoughnessUnits = .RoughnessUnits
                ScaleFactor = .ScaleFactor
                TotalNumTubes = .TotalNumTubes
                NumPasses = .NumPasses
                PctBlockedTubes = .PctBlockedTubes
                TubeLengthPerPass = .TubeLengthPerPass
                TubeLengthUnits = .TubeLengthUnits
                AdditionalLossFactor = .AdditionalLossFactor
                NumThermalHexSections = .NumThermalHexSections

            End With

        End If  'JunctionHeatExchanger

        ' An undefined loss type falls back to a user-entered loss value of -1. JctPropertiesOK
        ' treats a negative user loss value as still required for loss type 1, so the junction
        ' stays flagged until a real value is entered.
        If LossType = HexLossType.LossUndefined Then
            LossType = HexLossType.LossValue
            LossValueUser = -1
        End If

        ' The tube object is rebuilt from the copied tube fields before any area or loss
        ' calculation uses them.
        SetupHexTubeObj()

        ' LoadFlag is forced False for the recalculation steps below, whatever the caller had set,
        ' and the saved value is restored afterwards.
        LoadFlag = False

        ' The base area is recalculated every time. The loss factor is recalculated only when this
        ' object belongs to a junction, that is when ParentJctIndex is positive.
        CalcBaseArea()
        If ParentJctIndex > 0 Then
            UpdateLossFactor(diaChangeEnum.diaInput)
        End If

        ' Putting SaveLoadFlag back means a call made during a load leaves LoadFlag as the caller
        ' set it.
        LoadFlag = SaveLoadFlag

    End Sub

    ''' <summary>
    ''' Copies only OptimizeFlag from the other heat exchanger. CopyJctTypeFrom calls it on the full
    ''' copy path.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherHEX As HeatExchanger)

        ' In EXE_Mode, an error in the assignment is skipped rather than raised.
        If EXE_Mode Then On Error Resume Next

        With OtherHEX

            mvarOptimizeFlag = .OptimizeFlag

        End With

    End Sub

    ''' <summary>
    ''' A heat exchanger needs exactly two pipes. Their stored pipe numbers must have opposite
    ''' signs, and the first must not be zero. The result is also recorded as a "Pipe Connections"
    ''' row.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean

        JctConnectionsOK = True

        If Parent.NumberOfPipes <> 2 Then
            JctConnectionsOK = False

        End If

        ' With Option Strict Off, a nonzero sum of signs converts to True. For example, pipes 5
        ' and -7 give 1 + (-1) = 0, which passes, while 5 and 7 give 2, and 5 and 0 give 1, and
        ' both of those fail.
        If System.Math.Sign(Parent.PipeNumber(1)) + System.Math.Sign(Parent.PipeNumber(2)) Then
            JctConnectionsOK = False
        End If

        ' Two zero pipe numbers would also give a sign sum of zero, so this check rejects a
        ' missing first pipe.
        If Parent.PipeNumber(1) = 0 Then
            JctConnectionsOK = False
        End If

        ' The pipe count is synced to the parent junction whether or not the checks passed.
        If NumJctTypePipes <> Parent.NumberOfPipes Then
            NumJctTypePipes = Parent.NumberOfPipes
        End If

        ' The row is appended after the current last entry. Nothing here resets mvarNumPropDefs,
        ' so rows accumulate across calls until the counter is cleared somewhere else.
        mvarNumPropDefs += 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If JctConnectionsOK Then
            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
        Else
            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
        End If

    End Function
    ''' <summary>
    ''' TestFlag starts True and is cleared by any failed check. Each check appends a labelled row
    ''' with a status, so the rows list what is OK and what is still required. AllowExtendedResults
    ''' is not read here.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean

        Dim TestFlag As Boolean

        TestFlag = True
        Dim intIndex As Integer

        'LOSS VALUE
        mvarNumPropDefs += 1
        ' This row is opened for every loss type. Loss type 4 relabels it as the tube diameter
        ' row, and any loss type outside 1 to 4 leaves it without a status being set here.
        mvarPropDefString(mvarNumPropDefs) = "Loss Value"
        Select Case LossType
            Case 1
                ' A loss value of zero is accepted; only a negative value counts as missing.
                If mvarUserLossValue < 0 Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                End If
            Case 2, 3
                'curve fit constant or rawdata
                Dim TestVar As Boolean
                Dim ListIndex As Integer
                TestVar = False
                ' CurveFitType 2 uses a raw data set, found by the parent's RawDataFileName. The
                ' set must be found, with an index above zero, and must hold at least two points.
                ' Every other fit type passes as soon as any one stored constant is nonzero.
                If CurveFitType = 2 Then
                    ListIndex = RawDataManager.GetDataSetIndex(Parent.RawDataFileName)
                    If ListIndex > 0 Then
                        If RawDataManager.Item(ListIndex).NumDataPoints > 1 Then
                            TestVar = True
                        End If
                    End If
                Else
                    ' For example, constants 0, 0 and 0.5 pass at index 2. If all of them are
                    ' zero, or the count is zero, the row is left as required.
                    For intIndex = 0 To NumCurveFitConsts - 1
                        If mvarCurveFitConstant(intIndex) <> 0 Then
                            TestVar = True
                            Exit For
                        End If
                    Next
                End If
                If Not TestVar Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                End If
            Case 4
                ' For loss type 4, the row opened as "Loss Value" becomes the tube diameter check,
                ' and four more tube rows follow it.
                mvarPropDefString(mvarNumPropDefs) = "Tube Inner Diameter"
                If TubeID <= 0 Or Not UnitsExist(TubeIDUnits) Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                End If

                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Roughness/Friction"
                ' Smooth and friction roughness types need only valid units. The roughness and
                ' equivalent-length types need a nonzero Roughness value instead.
                If (RoughnessType = roughnessEnum.Smooth Or RoughnessType = roughnessEnum.friction) And Not UnitsExist(RoughnessUnits) Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                ElseIf RoughnessType = roughnessEnum.Roughness And Roughness = 0 Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                ElseIf RoughnessType = roughnessEnum.Equivlength And Roughness = 0 Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                End If

                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Number of Tubes and Passes"
                If TotalNumTubes <= 0 Or NumPasses <= 0 Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                End If

                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Percent Blocked Tubes"
                ' The blocked percentage may be anywhere from 0 to 100, with both ends allowed.
                If PctBlockedTubes < 0 Or PctBlockedTubes > 100 Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                End If

                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Tube Length"
                If TubeLengthPerPass <= 0 Or Not UnitsExist(TubeLengthUnits) Then
                    TestFlag = False
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                Else
                    mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                End If
        End Select
        ' A reference density row is added only for loss type 3. The no-correction and
        ' water-at-STP options need no further input.
        Select Case LossType
            Case 3
                'REFERENCE DENSITY
                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Reference Density"
                Select Case RefDensityType
                    Case refdensityEnum.NoCorrection
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    Case refdensityEnum.WaterAtSTP
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    Case refdensityEnum.UserSpecified
                        If RefDensityUserValue <= 0 Or Not UnitsExist(RefDensityUserUnits) Then
                            TestFlag = False
                            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                        End If
                End Select
        End Select
        'HEAT RATE DATA
        If IsHeatTransferModeled() Then
            ' Select Case stops at the first match, so a HexType handled by one of the named cases
            ' below never reaches the numeric Case 1 To 6, 9 group, whatever its value. For these
            ' heat rate options, only whether units are set is checked.
            Select Case HexType
                Case HeatExchangerTypeEnum.ConstantHeatRate
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Heat Rate"
                    If Not UnitsExist(HeatRateUnits) Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                Case HeatExchangerTypeEnum.ConstantSecFlowOutTempOffDesign,
                     HeatExchangerTypeEnum.ConstantOutTempOffDesign
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Discharge Temperature"
                    If Not UnitsExist(HeatRateUnits) Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                Case HeatExchangerTypeEnum.DeltaTempOffDesign
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Temperature Rise"
                    If Not UnitsExist(HeatRateUnits) Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                Case HeatExchangerTypeEnum.DeltaEKOffDesign
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Enthalpy Rise"
                    If Not UnitsExist(HeatRateUnits) Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                Case HeatExchangerTypeEnum.VariableHeatRate
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Variable Heat Rate Data"
                    If Not UnitsExist(HeatRateCurveUnits) Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                ' This group covers the remaining values from 1 to 6 and the value 9, and it adds
                ' five secondary-side rows.
                Case 1 To 6, 9
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Secondary Fluid Flow Rate"
                    ' The secondary flow, specific heat and inlet temperature rows are satisfied
                    ' either by valid units or by a thermal link to another heat exchanger, when
                    ' LinkThermalToHexNumber is positive. The area and coefficient rows that
                    ' follow always need their own units.
                    If Not UnitsExist(SecondFlowRateUnits) And LinkThermalToHexNumber <= 0 Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Secondary Fluid Specific Heat"
                    If Not UnitsExist(SecondSpecificHeatUnits) And LinkThermalToHexNumber <= 0 Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Secondary Fluid Inlet Temp."
                    If Not UnitsExist(SecondInletTempUnits) And LinkThermalToHexNumber <= 0 Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Heat Transfer Area"
                    If Not UnitsExist(SecondAreaUnits) Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
                    mvarNumPropDefs += 1
                    mvarPropDefString(mvarNumPropDefs) = "Overall Heat Transfer Coef."
                    If Not UnitsExist(SecondConvCoefficientUnits) Then
                        TestFlag = False
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                    Else
                        mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                    End If
            End Select

            mvarNumPropDefs += 1
            ' The design factor is checked for every modeled heat transfer case, and it must be
            ' strictly positive.
            mvarPropDefString(mvarNumPropDefs) = "Design Factor Heat Transfer"
            If DesignFactorHeatTransfer <= 0 Then
                TestFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
            Else
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
            End If
        End If

        ' A user-supplied base area, meaning any type at or above SpecifiedValue, needs a positive
        ' value and valid units.
        If mvarBaseAreaType >= baseAreaEnum.SpecifiedValue Then
            mvarNumPropDefs += 1
            mvarPropDefString(mvarNumPropDefs) = "Base Area"
            If mvarBaseAreaValue <= 0 Or Not UnitsExist(mvarBaseAreaUnits) Then
                TestFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
            Else
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
            End If
        End If

        If LinkThermalToHexNumber > 0 Then
            mvarNumPropDefs += 1
            mvarPropDefString(mvarNumPropDefs) = "Thermal Link to Heat Exchanger"
            ' JctIndexFromTag returning 0 means no junction matches the linked number, so the link
            ' is marked as required.
            If JctIndexFromTag(LinkThermalToHexNumber) = 0 Then
                TestFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
            Else
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
            End If
        End If

        ' AbsoluteTime selects how many events are checked: 1 means a single event, and 2 or more
        ' adds a second one, which changes the row labels. An event value is checked only when its
        ' parameter type is 2 or less.
        If AbsoluteTime >= 1 And EventParameterType(EventParameter(0)) <= 2 Then
            If AbsoluteTime = 1 Then
                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Event Value"
            Else
                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Value"
            End If
            If Not UnitsExist(EventValueUnits(0)) Then
                TestFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
            Else
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
            End If
        End If
        If AbsoluteTime >= 2 And EventParameterType(EventParameter(1)) <= 2 Then
            mvarNumPropDefs += 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Value"
            If Not UnitsExist(EventValueUnits(1)) Then
                TestFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
            Else
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
            End If
        End If

        If AbsoluteTime >= 1 Then
            If AbsoluteTime = 1 Then
                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Event Operator"
            Else
                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Operator"
            End If
            ' An operator that is not initialized, or that is negative, leaves the event
            ' incomplete.
            If EventOperator(0) = operatorEnum.Not_Initialized Or EventOperator(0) < 0 Then
                TestFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
            Else
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
            End If
        End If
        If AbsoluteTime >= 2 Then
            mvarNumPropDefs += 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Operator"
            If EventOperator(1) = operatorEnum.Not_Initialized Or EventOperator(1) < 0 Then
                TestFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
            Else
                mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
            End If
        End If
        ' For a multi-condition event, EventOperator holds a list number rather than an operator.
        ' It is formatted into a key, so 7 becomes "M007".
        If AbsoluteTime >= 1 And EventParameter(0) = TransientParameterEnum.MultiConditions Then
            If AbsoluteTime = 1 Then
                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "Multi-Condition Operator"
            Else
                mvarNumPropDefs += 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Multi-Condition Operator"
            End If
            If EventOperator(0) > 0 Then
                If TransientEventMultiConditionList.ContainsKey("M" + Format(EventOperator(0), "000")) Then
                    Dim SubEvents As TransientEventMultiCondition
                    SubEvents = TransientEventMultiConditionList.Item("M" + Format(EventOperator(0), "000"))
                    ' Any sub-event using the equal-to operator marks the row as required and ends
                    ' the scan. Otherwise the row ends up OK after the last sub-event.
                    For Each ThisEvent As String In SubEvents.Events
                        If TransientEventSimpleList.Item(ThisEvent).Data.EventOperator = operatorEnum.operatorEqualTo Then
                            TestFlag = False
                            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                            Exit For
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                        End If
                    Next
                End If
            End If
        End If
        ' The second event slot repeats the multi-condition check, using EventOperator(1) and
        ' TransientEventMultiConditionList.
        If AbsoluteTime >= 2 And EventParameter(1) = TransientParameterEnum.MultiConditions Then
            mvarNumPropDefs += 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Multi-Condition Operator"
            If EventOperator(1) > 0 Then
                If TransientEventMultiConditionList.ContainsKey("M" + Format(EventOperator(1), "000")) Then
                    Dim SubEvents As TransientEventMultiCondition
                    SubEvents = TransientEventMultiConditionList.Item("M" + Format(EventOperator(1), "000"))
                    For Each ThisEvent As String In SubEvents.Events
                        If TransientEventSimpleList.Item(ThisEvent).Data.EventOperator = operatorEnum.operatorEqualTo Then
                            TestFlag = False
                            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataRequired
                            Exit For
                        Else
                            mvarPropDefStatus(mvarNumPropDefs) = Required.RequiredDataOK
                        End If
                    Next
                End If
            End If
        End If

        ' The result is False if any row above was marked required, even though every row was
        ' still recorded.
        Return TestFlag

    End Function


End Class
