' Turns a heat exchanger junction's settings into two outputs: a comma-separated record of its
' stored fields, and a numbered list of short text lines for the junction-type popup.
' BuildJctTypeData walks the loss, curve fit, heat transfer, tube, heat-rate curve, reference
' density and transient fields in a fixed order. It leaves some groups out depending on
' CustomJctDataOnly and LossType. UpdateRawDataRefs keeps the raw data manager's reference for the
' junction in step with whether the loss type uses table data. FillJctTypePopUp reads the same
' class fields, uses the two unit-family helpers to format pressure and flow units, and reports
' how many lines it filled through NumJctTypePopUpLines.
Option Strict Off
Option Explicit On

Imports System.Text

Partial Friend Class HeatExchanger

    '=================================================================================================================
    'add new properties below
    '=================================================================================================================

    'Autosized Variables

    'options for heat rate at constant NVAR values

    'variable to link thermal objects to hex

    'add the following for all loss multiplier data (-, k)
    'these should be stored as length - loss multiplier pairs

    'working variable for displays during costing

    'RefDensityType variable is used to store the Junction reference density type

    ' Tube info

    'add the following for manual/autosized heat rate vs. time data
    'for unspecified initiation the number of events is one, rest is two

    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        Dim DataString As StringBuilder = New StringBuilder()
        ' With EXE_Mode set, a statement that raises an error is skipped and building continues,
        ' so the failing field's comma and value are missing while the following fields are still
        ' appended; with EXE_Mode off, the error goes to the caller.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        ' Appending an empty string adds nothing, so the record begins with the comma written
        ' before HexType; every field, including the first, is preceded by a comma and none is
        ' followed by one.
        DataString.Append("")
        ' Numeric fields go through ToSTR and then CDecimalWrite, while unit and text fields are
        ' written trimmed without conversion; whoever reads the record has to know which kind sits
        ' at each position, since the string holds no field names.
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HexType)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(LossType)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(PressureType)))
        DataString.Append("," & PressureUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(FlowType)))
        DataString.Append("," & FlowUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(MaxGraphX)))
        'the curve fit parameters
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(CurveFitType)))
        ' The count is written before the constants so the variable-length list can be sized when
        ' read; for example NumCurveFitConsts = 3 writes 3 followed by CurveFitConstant(0) to (2),
        ' four fields in all, while a count of 0 or less writes only the count.
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(NumCurveFitConsts)))
        For i = 0 To NumCurveFitConsts - 1
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(CurveFitConstant(i))))
        Next
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HeatRate)))
        DataString.Append("," & HeatRateUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(SecondFlowRate)))
        DataString.Append("," & SecondFlowRateUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(SecondSpecificHeat)))
        DataString.Append("," & SecondSpecificHeatUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(SecondInletTemp)))
        DataString.Append("," & SecondInletTempUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(SecondArea)))
        DataString.Append("," & SecondAreaUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(SecondConvCoefficient)))
        DataString.Append("," & SecondConvCoefficientUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(DesignFactorHeatTransfer)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarUserLossValue)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarBaseAreaType)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarBaseAreaValue)))
        DataString.Append("," & mvarBaseAreaUnits.Trim)

        ' The loss multiplier pairs are serialized by their own data set object and inserted as
        ' one piece after a comma, so the number of fields this adds depends on that object's
        ' data, not on any count kept in this method.
        DataString.Append("," & mvarLossMultipliers.BuildDataSetData(True))
        ' When CustomJctDataOnly is True, the optimize flag and cost description are left out
        ' here, as are the thermal link number and the whole transient block further down; nothing
        ' in the string marks the omission, so the same flag must be applied when the record is
        ' read.
        If Not CustomJctDataOnly Then
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarOptimizeFlag)))
            ' Unlike the other text fields, the cost description goes through RemoveFluidComma
            ' instead of Trim; in this comma-separated record any comma left inside it would be
            ' read as a field boundary.
            DataString.Append("," & CommonStrings.RemoveFluidComma(JctCostDBDesc, "", True))
        End If
        ' Tube fields are written only for friction loss and add 17 fields, from TubeInfoVersion
        ' through AdditionalLossFactor; for every other LossType the heat-rate curve fields come
        ' straight after the preceding group, so field positions shift with LossType.
        If LossType = LossTypes.eFriction Then
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(TubeInfoVersion)))
            DataString.Append("," & TubeMaterial.Trim)
            DataString.Append("," & TubeSize.Trim)
            DataString.Append("," & TubeType.Trim)
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(TubeID)))
            DataString.Append("," & TubeIDUnits.Trim)
            DataString.Append("," & RoughnessDB.Trim)
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(RoughnessType)))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(Roughness)))
            DataString.Append("," & RoughnessUnits.Trim)
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(ScaleFactor)))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(TotalNumTubes)))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(NumPasses)))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(PctBlockedTubes)))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(TubeLengthPerPass)))
            DataString.Append("," & TubeLengthUnits.Trim)
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(AdditionalLossFactor)))
        End If

        'add the following for heat rate at constant NVAR data
        DataString.Append("," & HeatRateRawDataFileName.Trim)
        DataString.Append("," & HeatRateCurveUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HeatRateFlowType)))
        DataString.Append("," & HeatRateFlowUnits.Trim)
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HeatRateMaxGraphX)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HeatRateCurveFitType)))
        ' As with the loss curve, NumHeatRateCurveFitConsts is written before its constants, and a
        ' count of 0 or less writes no constants at all.
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(NumHeatRateCurveFitConsts)))
        For i = 0 To NumHeatRateCurveFitConsts - 1
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(HeatRateCurveFitConstant(i))))
        Next
        If Not CustomJctDataOnly Then
            ' LinkThermalToHexNumber is the third group omitted under CustomJctDataOnly, and it
            ' sits between the heat-rate curve constants and the thermal section count.
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(LinkThermalToHexNumber)))
        End If

        ' The thermal section count and the three reference density fields are written in every
        ' mode, whatever LossType or CustomJctDataOnly holds.
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(NumThermalHexSections)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(RefDensityType)))
        DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(RefDensityUserValue)))
        DataString.Append("," & RefDensityUserUnits.Trim)

        If Not CustomJctDataOnly Then

            '2D transient data
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(PctDependentValues)))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(TransientSpecialCondition)))
            ' Both repeat flags are written, index 0 before 1, in the same order as the two
            ' transient data sets appended at the end of this block.
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarRepeatTransient(0))))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarRepeatTransient(1))))
            DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(AbsoluteTime)))


            Dim k As Integer
            ' Each of the two events adds eight fields in a fixed order (parameter, operator,
            ' value, units, then first and second location and object), so this loop always adds
            ' 16 fields whether or not an event is set up.
            For k = 0 To 1
                DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarEventParameter(k))))
                DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarEventOperator(k))))
                DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarEventValue(k))))
                DataString.Append("," & mvarEventValueUnits(k).Trim)
                DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarEventFirstLocation(k))))
                DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarEventFirstObject(k))))
                DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarEventSecondLocation(k))))
                DataString.Append("," & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(mvarEventSecondObject(k))))
            Next k
            ' The two transient data sets come last, each serialized by its own object, so
            ' anything appended after them would sit behind two pieces whose length this method
            ' does not count.
            DataString.Append("," & mvarTransientData(0).BuildDataSetData(True))
            DataString.Append("," & mvarTransientData(1).BuildDataSetData(True))
        End If

        BuildJctTypeData = DataString.ToString

    End Function
    ''' <summary>
    ''' Keeps the raw data manager's record for this junction in the current scenario matched to
    ''' LossType. RawDataKey is ByRef, so the caller's key becomes "None" whenever the reference is
    ''' removed or AddRawDataReference returns 0. An empty key leaves everything untouched.
    ''' </summary>
    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim RefRetval As Integer

        If Not EmptyString(RawDataKey) Then
            ' Only the two table loss types keep a reference; for example a junction switched from
            ' eTable_ZV to eFriction but still holding a key takes the Else branch, removes its
            ' reference and ends with RawDataKey = "None".
            If LossType = LossTypes.eTable_ZV Or LossType = LossTypes.eTable_VV Then
                RefRetval = RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber, CommonStructures.CompTypes.eJunction)
                If RefRetval = 0 Then
                    RawDataKey = "None"
                End If
            Else
                RawDataManager.RemoveRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber)
                RawDataKey = "None"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Absolute flow maps to eVolFlow, offset to eFlow and percent to eMassFraction; any other
    ''' FlowType assigns nothing, so the function returns Integer's default of 0.
    ''' </summary>
    Private Function GetFlowUnitFamily() As Integer
        'Purpose: to convert the flow type to a proper unit family

        If FlowType = GlobalDeclarations.flowEnum.FlowAbsolute Then
            GetFlowUnitFamily = CommonStructures.UnitFamily.eVolFlow
        ElseIf FlowType = GlobalDeclarations.flowEnum.FlowOffset Then
            GetFlowUnitFamily = CommonStructures.UnitFamily.eFlow
        ElseIf FlowType = GlobalDeclarations.flowEnum.FlowPercent Then
            GetFlowUnitFamily = CommonStructures.UnitFamily.eMassFraction
        End If

    End Function

    ''' <summary>
    ''' Only absolute pressure gets a real unit family; every other PressureType yields eUndefined,
    ''' and FillJctTypePopUp passes that together with PressureUnits when formatting the loss line.
    ''' </summary>
    Private Function GetPressureUnitFamily() As Integer
        'Purpose: to convert the pressure type to a proper unit family

        If PressureType = GlobalDeclarations.pressureEnum.PressureAbsolute Then
            GetPressureUnitFamily = CommonStructures.UnitFamily.ePress
        Else
            GetPressureUnitFamily = CommonStructures.UnitFamily.eUndefined
        End If

    End Function

    ''' <summary>
    ''' Builds the popup text lines for the junction type and returns them, while each line's
    ''' message type goes into a parallel local PopupCodes array. A TypeFlag of 2 adds lines for
    ''' settings that are unset or at their default, shown as "Unspecified", "None" and similar.
    ''' Other values show mostly what is actually set. Parent supplies the junction's special
    ''' condition.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)
        'purp: this fills the junction type popup messages
        Dim MonsterString As String
        Dim TimeString As String
        Dim NullValue As String
        Dim MaxNum, LineCount, i As Integer
        Dim DataSeparator As String
        Dim PopupStrings() As String
        Dim PopupCodes() As Integer

        If EXE_Mode Then On Error Resume Next

        ' Constant lists are joined with a separator that differs from the decimal symbol: a comma
        ' normally, a colon when the decimal symbol is itself a comma, so with ToSTR giving 1,5
        ' and 2 the line reads "Constants= 1,5:2".
        If DecimalSymbol <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
            DataSeparator = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
        Else
            DataSeparator = GetSepTypeCharacter(sepTypeEnum.septypeColon)
        End If

        ' Text shown in place of a value that has not been set, such as an empty constant list or
        ' a parameter whose units are missing.
        NullValue = "Unspecified"

        ' ReDim (21) gives indices 0 to 21. LineCount is always incremented before a slot is
        ' written, so popup lines occupy 1 to 21 and slot 0 stays empty.
        MaxNum = 21
        ReDim PopupStrings(MaxNum)
        ReDim PopupCodes(MaxNum)
        LineCount = 0

        'Display the default loss type only
        Select Case LossType
            ' Only the current loss type gets a line; a user K value appears when it is zero or
            ' more, so a negative value hides the line even with TypeFlag 2.
            Case LossTypes.eUserLossType
                If mvarUserLossValue >= 0 Then
                    LineCount = LineCount + 1
                    PopupStrings(LineCount) = "K= " & CommonStrings.ToSTR(mvarUserLossValue)
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowLossType
                End If
            Case LossTypes.eTable_ZV, LossTypes.eTable_VV
                LineCount = LineCount + 1
                ' PopupCommonString receives the loss, pressure and flow types plus display forms
                ' of the pressure and flow units, whose unit families come from the two helpers
                ' above.
                PopupStrings(LineCount) = PopupCommonString(LossType, PressureType, FlowType, GetCustomDisplayUnit(GetPressureUnitFamily(), PressureUnits), GetCustomDisplayUnit(GetFlowUnitFamily(), FlowUnits))
                PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowLossType

                LineCount = LineCount + 1
                ' The curve-fit slot and code are taken before its text is chosen; the equation
                ' branch, which also covers a CurveFitType of -2, lists every constant, and the
                ' table branch writes a fixed label.
                PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowCurveFit
                If CurveFitType = GlobalDeclarations.caseEnum.CaseEquation Or CurveFitType = -2 Then
                    If NumCurveFitConsts = 0 Then
                        PopupStrings(LineCount) = "Constants= " & NullValue
                    Else
                        PopupStrings(LineCount) = "Constants= " & CommonStrings.ToSTR(CurveFitConstant(0))
                        ' The first constant is written without a separator and each later one is
                        ' prefixed with DataSeparator, so constants 1, 2 and 3 with a comma
                        ' separator give "Constants= 1,2,3".
                        For i = 1 To NumCurveFitConsts - 1
                            PopupStrings(LineCount) = PopupStrings(LineCount) & DataSeparator & CommonStrings.ToSTR(CurveFitConstant(i))
                        Next i
                    End If
                ElseIf CurveFitType = GlobalDeclarations.caseEnum.CaseTable Then
                    PopupStrings(LineCount) = "Loss Data: X-Y Interpolated"
                End If
                ' A reference density line is added only for offset flow or a PressureType of 1;
                ' the no-correction line needs a nonzero TypeFlag, while water at STP and a user
                ' value are always shown.
                If FlowType = GlobalDeclarations.flowEnum.FlowOffset Or PressureType = 1 Then
                    Select Case RefDensityType
                        Case GlobalDeclarations.refdensityEnum.NoCorrection
                            If TypeFlag <> 0 Then
                                LineCount = LineCount + 1
                                PopupStrings(LineCount) = "Reference Density= No Correction"
                            End If
                        Case GlobalDeclarations.refdensityEnum.WaterAtSTP
                            LineCount = LineCount + 1
                            PopupStrings(LineCount) = "Reference Density= Water @STP"
                        Case GlobalDeclarations.refdensityEnum.UserSpecified
                            LineCount = LineCount + 1
                            ' The user density uses ToString rather than ToSTR like the other
                            ' values, followed by its units displayed in the density family.
                            PopupStrings(LineCount) = "Reference Density= " & RefDensityUserValue.ToString &
                                " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eDensity, RefDensityUserUnits)
                    End Select
                End If
        End Select

        ' TypeFlag 2 adds the diameter-dependence line whenever the loss multiplier data holds at
        ' least one point; other TypeFlag values never show it.
        If TypeFlag = 2 Then
            If mvarLossMultipliers.NumDataPoints > 0 Then
                LineCount = LineCount + 1
                PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowLeqDiam
                PopupStrings(LineCount) = "Losses Change with Diameter"
            End If
        End If
        ' Base area types 2 and 3 carry an explicit area or diameter and are always shown; types 0
        ' and 1 use the upstream or downstream pipe area and reach this block only with TypeFlag
        ' 2. For example type 3 with value 0.1 shows "Base Diameter= 0.1" and its length unit.
        If mvarBaseAreaType >= 2 Or TypeFlag = 2 Then
            LineCount = LineCount + 1
            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowBaseArea
            Select Case mvarBaseAreaType
                Case 2
                    PopupStrings(LineCount) = "Base Area= " & CommonStrings.ToSTR(mvarBaseAreaValue) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eArea, mvarBaseAreaUnits)
                Case 3
                    PopupStrings(LineCount) = "Base Diameter= " & CommonStrings.ToSTR(mvarBaseAreaValue) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eLength, mvarBaseAreaUnits)
                Case 0
                    If TypeFlag = 2 Then PopupStrings(LineCount) = "Base Area= Upstream Pipe Area"
                Case 1
                    If TypeFlag = 2 Then PopupStrings(LineCount) = "Base Area= Downstream Pipe Area"
            End Select
        End If
        ' Every line from here through the parent's special condition, including the event and
        ' transient lines, is added only when IsHeatTransferModeled returns True.
        If IsHeatTransferModeled() Then
            LineCount = LineCount + 1
            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowHexType
            PopupStrings(LineCount) = "Heat Exchanger Type: " & HeatExchTypeText(HexType)
            ' Each parameter line follows one pattern: with units present, the value and its
            ' display unit appear; without them, the line appears only for TypeFlag 2 and reads
            ' NullValue. HeatRate holds the number for heat rate, discharge temperature,
            ' temperature rise and enthalpy rise alike; only the unit family used for
            ' HeatRateUnits differs.
            Select Case HexType
                Case GlobalDeclarations.htExchEnum.HRsolved
                    If UnitsExist(HeatRateUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowHexParam
                        PopupStrings(LineCount) = "Heat Rate= " & CommonStrings.ToSTR(HeatRate) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eHeatRate, HeatRateUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowHexParam
                            PopupStrings(LineCount) = "Heat Rate= " & NullValue
                        End If
                    End If
                Case GlobalDeclarations.htExchEnum.DischargeTemp, GlobalDeclarations.htExchEnum.DischargeTempRawData
                    If UnitsExist(HeatRateUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowDischargeTemp
                        PopupStrings(LineCount) = "Discharge Temperature= " & CommonStrings.ToSTR(HeatRate) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eTemp, HeatRateUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowDischargeTemp
                            PopupStrings(LineCount) = "Discharge Temperature= " & NullValue
                        End If
                    End If
                Case GlobalDeclarations.htExchEnum.TempRise
                    If UnitsExist(HeatRateUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowTempRise
                        PopupStrings(LineCount) = "Temperature Rise= " & CommonStrings.ToSTR(HeatRate) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eTemp, HeatRateUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowTempRise
                            PopupStrings(LineCount) = "Temperature Rise= " & NullValue
                        End If
                    End If
                Case GlobalDeclarations.htExchEnum.EnthalpyRise
                    If UnitsExist(HeatRateUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowEnthalpyRise
                        PopupStrings(LineCount) = "Enthalpy Rise= " & CommonStrings.ToSTR(HeatRate) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eSpecificEnergy, HeatRateUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowEnthalpyRise
                            PopupStrings(LineCount) = "Enthalpy Rise= " & NullValue
                        End If
                    End If
                Case GlobalDeclarations.htExchEnum.VariableHR
                    ' For variable heat rate the test is on HeatRateCurveUnits and both branches
                    ' write the same text, so without curve units the line simply needs TypeFlag
                    ' 2.
                    If UnitsExist(HeatRateCurveUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowVariableHR
                        PopupStrings(LineCount) = "Heat Rate Variable"
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowVariableHR
                            PopupStrings(LineCount) = "Heat Rate Variable"
                        End If
                    End If
                ' HexType values 1 to 6 and 9 show up to five secondary-fluid lines, each gated on
                ' its own units. Select Case runs only the first matching Case, so a HexType
                ' already caught by an earlier Case never reaches this one even if its value falls
                ' in this range.
                Case 1 To 6, 9
                    If UnitsExist(SecondFlowRateUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowMdot2
                        PopupStrings(LineCount) = "Secondary Fluid Flow Rate= " & CommonStrings.ToSTR(SecondFlowRate) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eFlow, SecondFlowRateUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowMdot2
                            PopupStrings(LineCount) = "Secondary Fluid Flow Rate= " & NullValue
                        End If
                    End If
                    If UnitsExist(SecondSpecificHeatUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowSHC2
                        PopupStrings(LineCount) = "Secondary Fluid Specific Heat= " & CommonStrings.ToSTR(SecondSpecificHeat) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eSpecificEntropy, SecondSpecificHeatUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowSHC2
                            PopupStrings(LineCount) = "Secondary Fluid Specific Heat= " & NullValue
                        End If
                    End If
                    If UnitsExist(SecondInletTempUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowTinSec
                        PopupStrings(LineCount) = "Secondary Fluid Inlet Temp.= " & CommonStrings.ToSTR(SecondInletTemp) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eTemp, SecondInletTempUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowTinSec
                            PopupStrings(LineCount) = "Secondary Fluid Inlet Temp.= " & NullValue
                        End If
                    End If
                    If UnitsExist(SecondAreaUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowAreaHex
                        PopupStrings(LineCount) = "Heat Transfer Area= " & CommonStrings.ToSTR(SecondArea) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eArea, SecondAreaUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowAreaHex
                            PopupStrings(LineCount) = "Heat Transfer Area= " & NullValue
                        End If
                    End If
                    If UnitsExist(SecondConvCoefficientUnits) Then
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowUHex
                        PopupStrings(LineCount) = "Overall Heat Transfer Coef.= " & CommonStrings.ToSTR(SecondConvCoefficient) & " " & GetCustomDisplayUnit(CommonStructures.UnitFamily.eHeatTransferCoeff, SecondConvCoefficientUnits).Trim
                    Else
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowUHex
                            PopupStrings(LineCount) = "Overall Heat Transfer Coef.= " & NullValue
                        End If
                    End If
            End Select
            ' The design factor is shown whenever it differs from 1 or TypeFlag is 2; a factor of
            ' exactly 1 is otherwise left off.
            If TypeFlag = 2 Or DesignFactorHeatTransfer <> 1 Then
                LineCount = LineCount + 1
                PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowDHT
                PopupStrings(LineCount) = "Design Factor Heat Transfer= " & CommonStrings.ToSTR(DesignFactorHeatTransfer)
            End If

            ' Both events' settings are passed in, and TimeString and MonsterString are read below
            ' as the first and second event texts.
            Call TransientEventMod.GenerateTransientEventStrings(mvarEventParameter, mvarEventOperator, mvarEventValue, mvarEventValueUnits, mvarEventFirstLocation, mvarEventFirstObject,
                 mvarEventSecondLocation, mvarEventSecondObject, TimeString, MonsterString)

            ' And binds tighter than Or, so this reads TypeFlag = 2 Or (AbsoluteTime >= 1 And
            ' either event parameter >= 0); with AbsoluteTime 0 and TypeFlag 1 no event lines
            ' appear even if a parameter is set, and a negative parameter marks an unset event.
            If TypeFlag = 2 Or AbsoluteTime >= 1 And (mvarEventParameter(0) >= 0 Or mvarEventParameter(1) >= 0) Then
                LineCount = LineCount + 1
                PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowEvent1
                If mvarEventParameter(0) < 0 Then
                    If TypeFlag = 2 Then
                        PopupStrings(LineCount) = "First Event = Unspecified"
                    End If
                Else
                    PopupStrings(LineCount) = "First Event = " & TimeString
                End If
                ' The second event line needs AbsoluteTime of 2 or more, or TypeFlag 2, so a
                ' single-event initiation shows only the first event.
                If AbsoluteTime >= 2 Or TypeFlag = 2 Then
                    LineCount = LineCount + 1
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowEvent2
                    If mvarEventParameter(1) < 0 Then
                        If TypeFlag = 2 Then
                            PopupStrings(LineCount) = "Second Event = Unspecified"
                        End If
                    Else
                        PopupStrings(LineCount) = "Second Event = " & MonsterString
                    End If
                End If
            End If
            ' The transient lines appear when either transient data set reports YDataVaries(1), or
            ' when TypeFlag is 2 regardless of the data.
            If mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1) Or TypeFlag = 2 Then
                LineCount = LineCount + 1
                PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowTransInit
                Select Case AbsoluteTime
                    Case 0
                        PopupStrings(LineCount) = "Transient Initiation: Start Time"
                    Case 1
                        PopupStrings(LineCount) = "Transient Initiation: Single Event"
                    Case 2
                        PopupStrings(LineCount) = "Transient Initiation: Cyclic Dual Events"
                    Case 3
                        PopupStrings(LineCount) = "Transient Initiation: Sequential Dual Events"
                End Select

                LineCount = LineCount + 1
                PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowFirstData
                PopupStrings(LineCount) = "First Transient Data"
                If mvarTransientData(0).YDataVaries(1) Then
                    PopupStrings(LineCount) = PopupStrings(LineCount) & " = Exists"
                Else
                    PopupStrings(LineCount) = PopupStrings(LineCount) & " = Unspecified"
                End If
                If AbsoluteTime >= 2 Or TypeFlag = 2 Then
                    LineCount = LineCount + 1
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowSecData
                    PopupStrings(LineCount) = "Second Transient Data"
                    If mvarTransientData(1).YDataVaries(1) Then
                        PopupStrings(LineCount) = PopupStrings(LineCount) & " = Exists"
                    Else
                        PopupStrings(LineCount) = PopupStrings(LineCount) & " = Unspecified"
                    End If
                End If
                If TypeFlag = 2 Then
                    LineCount = LineCount + 1
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowRepeatTran
                    PopupStrings(LineCount) = "Repeat Transient= "
                    ' The two repeat flags are combined with Or before the comparison, so Yes is
                    ' shown when either one is nonzero.
                    If (mvarRepeatTransient(0) Or mvarRepeatTransient(1)) <> 0 Then
                        PopupStrings(LineCount) = PopupStrings(LineCount) & "Yes"
                    Else
                        PopupStrings(LineCount) = PopupStrings(LineCount) & "No"
                    End If
                End If

                ' Special condition 1 is always shown; condition 0 appears as "None" only under
                ' TypeFlag 2, and other values add no line.
                Select Case TransientSpecialCondition
                    Case 0
                        If TypeFlag = 2 Then
                            LineCount = LineCount + 1
                            PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowTransSpecial
                            PopupStrings(LineCount) = "Transient Special Condition: None"
                        End If
                    Case 1
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowTransSpecial
                        PopupStrings(LineCount) = "Transient Special Condition: Ignore Data"
                End Select
            End If
            'also show any special condition

            Select Case Parent.SpecialCondition
                ' The parent junction's special condition follows the same rule: NO_HEAT_TRANSFER
                ' always appears, NONE only under TypeFlag 2, and other conditions add nothing.
                Case JunctionSpecialCondition.NONE
                    If TypeFlag = 2 Then
                        LineCount = LineCount + 1
                        PopupStrings(LineCount) = "Special Condition: None"
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowSpecialCondition
                    End If
                Case JunctionSpecialCondition.NO_HEAT_TRANSFER
                    LineCount = LineCount + 1
                    PopupStrings(LineCount) = "Special Condition: No Heat Transfer"
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowSpecialCondition
            End Select
        End If
        'cost information
        If IsAutomatedSizingUsedAny() Then
            ' With automated sizing used anywhere, a sizing-level line is always added: flag 3
            ' shows cost used in sizing, 2 cost report only, 5 sized, and any other value None.
            Select Case mvarOptimizeFlag
                Case 2, 3
                    LineCount = LineCount + 1
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowOptimization
                    If mvarOptimizeFlag = 3 Then
                        PopupStrings(LineCount) = "Sizing Level= Cost Used in Sizing"
                    Else
                        PopupStrings(LineCount) = "Sizing Level= Cost Report Only"
                    End If
                Case 5
                    LineCount = LineCount + 1
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowOptimization
                    PopupStrings(LineCount) = "Sizing Level= Sized"
                Case Else
                    LineCount = LineCount + 1
                    PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowOptimization
                    PopupStrings(LineCount) = "Sizing Level= None"
            End Select
        Else
            ' Without automated sizing, a cost line appears only when ShowFullCostInfo returns
            ' True, and then only flag 2 reports the cost as included.
            If ShowFullCostInfo() Then
                Select Case mvarOptimizeFlag
                    Case 2    'formerly 5 (now 2)
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowOptimization
                        PopupStrings(LineCount) = "Cost Report= Included"
                    Case Else
                        LineCount = LineCount + 1
                        PopupCodes(LineCount) = CommonStructures.PopupMessageTypes.eShowOptimization
                        PopupStrings(LineCount) = "Cost Report= Not Included"
                End Select
            End If
        End If
        ' The returned array always has 22 slots, so callers must use this count, not the array
        ' length, to know how many lines were filled.
        NumJctTypePopUpLines = LineCount
        ' The function declares no return type, so under Option Strict Off the string array is
        ' returned as an Object.
        FillJctTypePopUp = PopupStrings
    End Function
End Class 'HeatExchanger
