' Holds one design alert, which is a minimum or maximum limit on one output parameter for one
' object type, and tracks which objects of that type crossed it during a transient run.
' ResetAllDAHitStatus must run first: it creates one entry per object tag and converts the limit
' into the basis the checker compares against. The lookup, update and restore methods act only on
' tags that call created. During the run, callers read the converted limit with
' DAParamValueToCheck, ask DAParamMustBeConverted whether a per-step pressure conversion is still
' due, and record a crossing's time step and station with UpdateHitListTimeLoc. Afterwards, hits
' become report text through GetOutputDisplayStrings or go to and from an integer record array,
' while BuildData and ParseData save and load the alert definition itself.
Imports CodeBase.CommonNumbers
Imports CodeBase.CommonStrings
Friend Class CDesignAlertItem

    ''' <summary>
    ''' Per-object state for one alert: which object it is, the limit converted for comparison, and
    ''' whether, when and where the limit was crossed. It is a value type, so a copy read from the
    ''' dictionary must be written back before a change takes effect.
    ''' </summary>
    Private Structure DAObjHitStruct
        Dim ObjType As COMPDATA.objtypesEnum
        Dim ObjIndex As Integer
        Dim ObjLocation As Integer
        Dim ParameterConvertedForChecking As Single
        Dim DAHitStatus As Boolean
        ''' <summary>
        ''' Time step index and station of the recorded crossing. GetOutFileRecArray writes -1 for
        ''' both when the entry is not marked hit.
        ''' </summary>
        Dim DAHitTimeStep As Long
        Dim DAHitStation As Long
        Dim SpecialCalcFlag As Integer ' specific for pressure calcs
        '0  parameterconvfordaord is in psid
        '1 ' the pressure parameters need to be converted accounting for time variation using thispressureparamtypecheck
        '2 ' the pressure parameters need to be converted using thispressureparamtypecheck and using the current time step pressure
    End Structure
    ''' <summary>
    ''' Object type the alert applies to. The display methods choose their wording from it, but
    ''' ResetAllDAHitStatus uses its own DASetObjType argument instead.
    ''' </summary>
    Public ObjType As COMPDATA.objtypesEnum
    ''' <summary>
    ''' Index into the output parameter list of ObjType. For pipes, a negative value selects a
    ''' slurry parameter, looked up by its absolute value in GetDisplayParamString.
    ''' </summary>
    Public Parameter As Integer
    ''' <summary>
    ''' 0 means a minimum limit, and any other value is treated as a maximum.
    ''' </summary>
    Public MinMax As Integer
    ''' <summary>
    ''' Limit as entered, expressed in Units. ResetAllDAHitStatus derives the converted comparison
    ''' value for each object from it.
    ''' </summary>
    Public Value As Single
    Public Units As String
    ''' <summary>
    ''' Keyed by object tag. Because the dictionary is sorted, it yields entries in ascending tag
    ''' order, and that order fixes the order of report lines and file records.
    ''' </summary>
    Private DAHitStatusDict As New SortedDictionary(Of Integer, DAObjHitStruct)

    ''' <summary>
    ''' Rebuilds the entry list from parallel arrays, one entry per tag, and converts Value into the
    ''' unit basis used for checking. Some conversions depend on the object, such as density, flow
    ''' area or ambient pressure at an elevation, so two objects with the same limit can get
    ''' different converted values.
    ''' </summary>
    Public Sub ResetAllDAHitStatus(ByVal DASetObjType As COMPDATA.objtypesEnum, ByVal NumItems As Integer, ByVal ObjTagArray() As Integer, ByVal ObjIndexArray() As Integer, ByVal ObjLocationArray() As Integer)
        Dim iCtr As Integer
        Dim srcpres, ConvParameterValue As Single
        Dim DAHitInstance As DAObjHitStruct
        ' Clearing first means each call fully replaces the previous hits. A NumItems of zero
        ' leaves the list empty.
        DAHitStatusDict.Clear()
        ' A repeated tag makes Add throw, and the Catch then ends the loop. Items after it get no
        ' entry, and lookups for them fall back to default values.
        Try
            ' The arrays are read from index 1 through NumItems, so index 0 is never used.
            For iCtr = 1 To NumItems
                DAHitInstance.ObjType = DASetObjType
                DAHitInstance.ObjIndex = ObjIndexArray(iCtr)
                DAHitInstance.ObjLocation = ObjLocationArray(iCtr)
                ' Each entry starts unhit with -1 as the unset time step and station.
                ' SpecialCalcFlag 0 means the converted value is compared directly.
                DAHitInstance.DAHitStatus = False
                DAHitInstance.DAHitTimeStep = -1
                DAHitInstance.DAHitStation = -1
                DAHitInstance.SpecialCalcFlag = 0
                Select Case DASetObjType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        Select Case Parameter
                            Case COMPDATA.PipeXOutputParamsEnum.FlowrateMinIndex
                                ' The volumetric limit is scaled to cubic feet per second and
                                ' multiplied by this pipe's rho. For example, a unit factor of 1
                                ' and a rho of 1.5 turn a limit of 4 into 6.
                                ConvParameterValue = Convert_To_CFS(Units) * Value * PipeObj(ObjIndexArray(iCtr)).rho
                            Case COMPDATA.PipeXOutputParamsEnum.MassFlowMinIndex
                                ConvParameterValue = Convert_To_lbm_s(Units) * Value
                            Case COMPDATA.PipeXOutputParamsEnum.VelocityMinIndex
                                ' The velocity limit in feet per second is multiplied by rho and
                                ' the reduced solver flow area. Since feet per second times square
                                ' feet is cubic feet per second, this lands on the same product
                                ' basis as the flow case above.
                                ConvParameterValue = Convert_to_FPS(Units) * Value * PipeObj(ObjIndexArray(iCtr)).rho * PipeObj(ObjIndexArray(iCtr)).Area(GlobalMod.diaChangeEnum.diaSolverReduced)
                            Case COMPDATA.PipeXOutputParamsEnum.PresInMinIndex
                                ' A gage limit is first expressed in psig with flag 1. Under
                                ' constant ambient pressure, adding PAmbientPSIA makes it absolute
                                ' now, for example 10 psig plus 14.7 gives 24.7. Otherwise flag 2
                                ' leaves it in psig for a per-step conversion, which
                                ' DAParamMustBeConverted reports.
                                If (IsGagePress(Units)) Then
                                    ConvParameterValue = ConvertPressure(Value, Units, "psig")
                                    DAHitInstance.SpecialCalcFlag = 1
                                    If SystemData.AmbientPressureVariation = GlobalMod.AmbientPressureVariationEnum.ConstantPressure Then
                                        ConvParameterValue += SystemData.PAmbientPSIA
                                    Else
                                        DAHitInstance.SpecialCalcFlag = 2
                                    End If
                                Else
                                    ' Absolute units need only a unit change to psia, and the flag
                                    ' stays 0.
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                                'special conv
                            Case COMPDATA.PipeXOutputParamsEnum.PresOutMinIndex
                                ' Outlet pressure gets the same gage handling as the inlet
                                ' pressure case above.
                                If (IsGagePress(Units)) Then
                                    ConvParameterValue = ConvertPressure(Value, Units, "psig")
                                    DAHitInstance.SpecialCalcFlag = 1
                                    If SystemData.AmbientPressureVariation = GlobalMod.AmbientPressureVariationEnum.ConstantPressure Then
                                        ConvParameterValue += SystemData.PAmbientPSIA
                                    Else
                                        DAHitInstance.SpecialCalcFlag = 2
                                    End If
                                Else
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                                'special conv
                            Case COMPDATA.PipeOutputParamsEnum.NPSHAMinIndex
                                ' The head limit is kept in feet and flagged 2, so
                                ' DAParamMustBeConverted returns True for this entry.
                                ConvParameterValue = Convert_To_Feet(Units) * Value
                                DAHitInstance.SpecialCalcFlag = 2
                            Case COMPDATA.PipeOutputParamsEnum.NPSHRMinIndex
                                ConvParameterValue = Convert_To_Feet(Units) * Value
                                DAHitInstance.SpecialCalcFlag = 2
                            Case COMPDATA.SlurryOutputParamsEnum.SlurryPCTMinIndex
                                ' The slurry limit is used as entered, and this happens only in
                                ' settling slurry mode.
                                If SlurryMode() = GlobalMod.slurrymodeEnum.slurrymodeSettling Then
                                    ConvParameterValue = Value
                                End If
                        End Select
                        DAHitInstance.ParameterConvertedForChecking = ConvParameterValue
                    Case COMPDATA.objtypesEnum.objtypeJct
                        Select Case Parameter
                            Case COMPDATA.JctOutputParamsEnum.Pres1MinIndex, COMPDATA.JctOutputParamsEnum.Pres1MaxIndex
                                If (IsGagePress(Units)) Then
                                    ' A gage junction pressure uses the ambient pressure at the
                                    ' elevation of junction side 1 as the reference when
                                    ' converting to psia. The absolute limit therefore depends on
                                    ' where that side sits.
                                    srcpres = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(iCtr)).JctElevation(1))
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia", srcpres)
                                Else
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                            Case COMPDATA.JctOutputParamsEnum.Pres2MaxIndex, COMPDATA.JctOutputParamsEnum.Pres2MinIndex
                                If (IsGagePress(Units)) Then
                                    ' Side 2 pressures use the elevation of junction side 2
                                    ' instead.
                                    srcpres = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(iCtr)).JctElevation(2))
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia", srcpres)
                                Else
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                            Case COMPDATA.JctOutputParamsEnum.DeltaPresMinIndex, COMPDATA.JctOutputParamsEnum.DeltaPresMaxIndex
                                ' Pressure differences convert straight to psid and need no
                                ' ambient reference.
                                ConvParameterValue = ConvertPressure(Value, Units, "psid")
                            Case COMPDATA.JctOutputParamsEnum.InflowHeightmindex
                                ' Heights in feet are turned into pressure through HToP on the
                                ' junction's first connected pipe, taken from PipeIndex(1).
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                Dim piezohead As Boolean = True
                                ConvParameterValue = Convert_To_Feet(Units) * Value * SolveMod.HToP(ldx, SolveMod.G, piezohead, False)
                            Case COMPDATA.JctOutputParamsEnum.OutflowHeightmindex
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                Dim piezohead As Boolean = True
                                ConvParameterValue = Convert_To_Feet(Units) * Value * SolveMod.HToP(ldx, SolveMod.G, False, piezohead)
                            Case COMPDATA.JctOutputParamsEnum.NPSHMinIndex
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                Dim piezohead As Boolean = True
                                ConvParameterValue = Convert_To_Feet(Units) * Value * SolveMod.HToP(ldx, SolveMod.G, , piezohead)
                            Case COMPDATA.JctOutputParamsEnum.PresAirMinIndex, COMPDATA.JctOutputParamsEnum.PresAirMaxIndex
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                Dim piezohead As Boolean = True
                                ConvParameterValue = Convert_To_Feet(Units) * Value * SolveMod.HToP(ldx, SolveMod.G, , piezohead)
                        End Select
                        DAHitInstance.ParameterConvertedForChecking = ConvParameterValue
                    Case COMPDATA.objtypesEnum.objtypePumpSummary
                        Select Case Parameter
                            Case COMPDATA.PumpSumOutputParams_Enum.NPSHAMinIndex, COMPDATA.PumpSumOutputParams_Enum.NPSHAMaxIndex
                                ' Pump summary objects are also looked up in JctObj. Their first
                                ' connected pipe supplies the head-to-pressure conversion and the
                                ' density.
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                Dim piezohead As Boolean = True
                                ConvParameterValue = Convert_To_Feet(Units) * Value * SolveMod.HToP(ldx, SolveMod.G, , piezohead)
                            Case COMPDATA.PumpSumOutputParams_Enum.DeltaPresMinindex, COMPDATA.PumpSumOutputParams_Enum.DeltaPresMaxindex
                                ConvParameterValue = ConvertPressure(Value, Units, "psid")
                            Case COMPDATA.PumpSumOutputParams_Enum.FlowRateMinindex, COMPDATA.PumpSumOutputParams_Enum.FlowRateMaxindex
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                ConvParameterValue = Convert_To_CFS(Units) * Value * PipeObj(ldx).rho
                            Case COMPDATA.PumpSumOutputParams_Enum.MassFlowRateMinindex, COMPDATA.PumpSumOutputParams_Enum.MassFlowRateMaxindex
                                ConvParameterValue = Convert_To_lbm_s(Units) * Value
                            Case COMPDATA.PumpSumOutputParams_Enum.DynamicHeadAtDesignSpeedMinindex, COMPDATA.PumpSumOutputParams_Enum.DynamicHeadAtDesignSpeedMaxindex
                                ConvParameterValue = Convert_To_Feet(Units) * Value
                            Case COMPDATA.PumpSumOutputParams_Enum.AngularSpeedMinIndex, COMPDATA.PumpSumOutputParams_Enum.AngularSpeedMaxIndex
                                ' Angular speed and relative efficiency are both scaled with a
                                ' to-decimal factor.
                                ConvParameterValue = Convert_To_Decimal(Units) * Value
                            Case COMPDATA.PumpSumOutputParams_Enum.PowerConsumedMinIndex, COMPDATA.PumpSumOutputParams_Enum.PowerConsumedMaxIndex
                                ConvParameterValue = Convert_To_Btu_p_s(Units) * Value
                            Case COMPDATA.PumpSumOutputParams_Enum.RelativeEfficiencyMinIndex, COMPDATA.PumpSumOutputParams_Enum.RelativeEfficiencyMaxIndex
                                ConvParameterValue = Convert_To_Decimal(Units) * Value
                            Case COMPDATA.PumpSumOutputParams_Enum.PresSuctionMinIndex, COMPDATA.PumpSumOutputParams_Enum.PresSuctionMaxIndex
                                If (IsGagePress(Units)) Then
                                    ' Suction pressure references ambient pressure at the
                                    ' elevation of side 1, and discharge pressure below uses side
                                    ' 2.
                                    srcpres = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(iCtr)).JctElevation(1))
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia", srcpres)
                                Else
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                            Case COMPDATA.PumpSumOutputParams_Enum.PresDischargeMinIndex, COMPDATA.PumpSumOutputParams_Enum.PresDischargeMaxIndex
                                If (IsGagePress(Units)) Then
                                    srcpres = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(iCtr)).JctElevation(2))
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia", srcpres)
                                Else
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                        End Select
                        DAHitInstance.ParameterConvertedForChecking = ConvParameterValue
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        Select Case Parameter
                            Case COMPDATA.ValveSumOutputParams_Enum.DeltaPresMinindex, COMPDATA.ValveSumOutputParams_Enum.DeltaPresMaxindex
                                ConvParameterValue = ConvertPressure(Value, Units, "psid")
                            Case COMPDATA.ValveSumOutputParams_Enum.ZetaMinIndex, COMPDATA.ValveSumOutputParams_Enum.ZetaMaxIndex
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                ' Zeta limits are scaled like heights, through HToP on the first
                                ' connected pipe.
                                ConvParameterValue = Convert_To_Feet(Units) * Value * SolveMod.HToP(ldx, SolveMod.G, , False)
                            Case COMPDATA.ValveSumOutputParams_Enum.PositionInstantMinIndex, COMPDATA.ValveSumOutputParams_Enum.PositionInstantMaxindex, COMPDATA.ValveSumOutputParams_Enum.SpeedMaxPosIndex
                                ConvParameterValue = Value ' Decimals, no conversion
                            Case COMPDATA.ValveSumOutputParams_Enum.RelativeOpeningMinIndex, COMPDATA.ValveSumOutputParams_Enum.RelativeOpeningMaxindex
                                ConvParameterValue = Convert_To_Decimal(Units) * Value 'Tagged to %
                            Case COMPDATA.ValveSumOutputParams_Enum.AreaMinIndex, COMPDATA.ValveSumOutputParams_Enum.Areamaxindex
                                ConvParameterValue = Convert_To_Feet_Squared(Units) * Value 'Tagged to ft^2
                            Case COMPDATA.ValveSumOutputParams_Enum.FlowRateMinindex, COMPDATA.ValveSumOutputParams_Enum.FlowRateMaxindex
                                Dim ldx As Integer = JctObj(ObjIndexArray(iCtr)).PipeIndex(1)
                                ConvParameterValue = Convert_To_CFS(Units) * Value * PipeObj(ldx).rho
                            Case COMPDATA.ValveSumOutputParams_Enum.MassFlowRateMinindex, COMPDATA.ValveSumOutputParams_Enum.massflowratemaxindex
                                ConvParameterValue = Convert_To_lbm_s(Units) * Value
                            Case COMPDATA.ValveSumOutputParams_Enum.presupstreamminindex, COMPDATA.ValveSumOutputParams_Enum.PresUPStreamMaxIndex
                                If (IsGagePress(Units)) Then
                                    ' Upstream pressure references the side 1 elevation, and
                                    ' downstream pressure below uses side 2.
                                    srcpres = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(iCtr)).JctElevation(1))
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia", srcpres)
                                Else
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                            Case COMPDATA.ValveSumOutputParams_Enum.PresDNstreamMinIndex, COMPDATA.ValveSumOutputParams_Enum.PresDNStreamMAxIndex
                                If (IsGagePress(Units)) Then
                                    srcpres = GetPAmbientAt(GlobalMod.PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(iCtr)).JctElevation(2))
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia", srcpres)
                                Else
                                    ConvParameterValue = ConvertPressure(Value, Units, "psia")
                                End If
                        End Select
                        DAHitInstance.ParameterConvertedForChecking = ConvParameterValue
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                        Select Case Parameter
                            Case COMPDATA.ForceSumOutputParamsEnum.FX_MinIndex, COMPDATA.ForceSumOutputParamsEnum.FX_MaxIndex, COMPDATA.ForceSumOutputParamsEnum.FY_MinIndex, COMPDATA.ForceSumOutputParamsEnum.FY_MaxIndex, COMPDATA.ForceSumOutputParamsEnum.FZ_MinIndex, COMPDATA.ForceSumOutputParamsEnum.FZ_MaxIndex
                                ' Each force component limit is scaled to lbf.
                                ConvParameterValue = Convert_To_lbf(Units) * Value
                        End Select
                        DAHitInstance.ParameterConvertedForChecking = ConvParameterValue
                End Select
                ' The entry is keyed by tag, not by array position, so every later call must look
                ' objects up by their tag.
                DAHitStatusDict.Add(ObjTagArray(iCtr), DAHitInstance)
            Next iCtr
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only for entries with flag 2, which are pipe gage pressures under varying
    ''' ambient pressure and the two pipe NPSH parameters. Their stored value still needs a per-step
    ''' conversion before comparison. A missing tag throws inside the Try, and the function then
    ''' returns the default False.
    ''' </summary>
    Public Function DAParamMustBeConverted(ByVal LocalObjTag As Integer) As Boolean
        ' special case of pressure conversion for time-varying pressure conditions
        Try
            If DAHitStatusDict(LocalObjTag).SpecialCalcFlag = 2 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns whether the tag's entry is marked hit. An unknown tag throws inside the Try, and the
    ''' default False is returned.
    ''' </summary>
    Public Function HasObjectDAHitAlready(ByVal LocalTagKey As Integer) As Boolean
        Try
            Return DAHitStatusDict(LocalTagKey).DAHitStatus
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the converted limit stored for the tag. An unknown tag yields the default 0.
    ''' </summary>
    Public Function DAParamValueToCheck(ByVal LocalTagKey As Integer) As Single
        Try
            Return DAHitStatusDict(LocalTagKey).ParameterConvertedForChecking
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Marks the tag's entry as hit at the given time step and station, replacing any earlier hit.
    ''' Tags without an entry are ignored.
    ''' </summary>
    Public Sub UpdateHitListTimeLoc(ByVal LocalTagKey As Integer, ByVal LocalObjType As COMPDATA.objtypesEnum, ByVal LocalIndex As Integer, ByVal LocalTimeStep As Long, ByVal LocalStation As Long)
        Try
            If DAHitStatusDict.ContainsKey(LocalTagKey) Then
                ' Reading the structure gives a copy, so the changes below take effect only once
                ' the copy is put back.
                Dim DAHitInstance As DAObjHitStruct = DAHitStatusDict(LocalTagKey)
                DAHitInstance.DAHitStatus = True
                DAHitInstance.DAHitTimeStep = LocalTimeStep
                DAHitInstance.DAHitStation = LocalStation
                ' replace the contents in the dictionary with the updated content
                DAHitStatusDict.Remove(LocalTagKey)
                DAHitStatusDict.Add(LocalTagKey, DAHitInstance)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the parameter label from the output parameter table for ObjType. Most names go
    ''' through StripAvg, while the pipe vapor volume maximum uses StripMaxMinWords. An object type
    ''' with no case here returns Nothing.
    ''' </summary>
    Private Function GetDisplayParamString() As String
        Dim DASelectedString As String = Nothing
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                If Parameter >= 0 Then
                    Select Case Parameter
                        Case COMPDATA.PipeXOutputParamsEnum.VaporVolMaxIndex
                            DASelectedString = StripMaxMinWords(PipeOutputParams(Parameter).OutputCtrlName)
                        Case Else
                            DASelectedString = StripAvg(PipeOutputParams(Parameter).OutputCtrlName)
                    End Select
                Else
                    ' Negative pipe parameters index the slurry table by absolute value, so -2
                    ' reads SlurryOutputParams(2), and that name is used unstripped.
                    DASelectedString = SlurryOutputParams(System.Math.Abs(Parameter)).OutputCtrlName
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                Select Case Parameter
                    Case Else
                        DASelectedString = StripAvg(JctOutputParams(Parameter).OutputCtrlName)
                End Select
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                Select Case Parameter
                    Case Else
                        DASelectedString = StripAvg(PumpSumOutputParams(Parameter).OutputCtrlName)
                End Select
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                Select Case Parameter
                    Case Else
                        DASelectedString = StripAvg(ValveSumOutputParams(Parameter).OutputCtrlName)
                End Select

            Case COMPDATA.objtypesEnum.objtypeHexSummary
                Select Case Parameter
                    Case Else
                        DASelectedString = StripAvg(HexSumOutputParams(Parameter).OutputCtrlName)
                End Select

            Case COMPDATA.objtypesEnum.objtypeTankSummary
                Select Case Parameter
                    Case Else
                        DASelectedString = StripAvg(TankSumOutputParams(Parameter).OutputCtrlName)
                End Select
            Case COMPDATA.objtypesEnum.objtypeForceSet
                Select Case Parameter
                    Case Else
                        DASelectedString = StripAvg(ForceSumOutputParams(Parameter).OutputCtrlName)
                End Select
        End Select
        Return DASelectedString
    End Function
    ''' <summary>
    ''' Formats the alert as label, minimum or maximum word, value and units. For example, MinMax 1
    ''' appends " Maximum = " and then the value text, followed by " psia" when UnitsExist accepts
    ''' psia.
    ''' </summary>
    Public Function GetDisplayString() As String
        Dim formattedstr As String = GetDisplayParamString()
        ' Force sets get no minimum or maximum word, so the value follows the label directly.
        If ObjType = COMPDATA.objtypesEnum.objtypeForceSet Then
        Else
            If MinMax = 0 Then
                formattedstr = formattedstr & " Minimum = "
            Else
                formattedstr = formattedstr & " Maximum = "
            End If
        End If
        formattedstr = formattedstr & (CommonStrings.ToSTR(Value))
        If UnitsExist(Units) Then
            formattedstr = formattedstr + " " & Units
        End If
        GetDisplayString = formattedstr
    End Function

    ''' <summary>
    ''' Serialises the definition as Parameter, MinMax, Value and Units joined by commas. ObjType is
    ''' not included, and ParseData reads the fields back in this same order.
    ''' </summary>
    Public Function BuildData() As String
        Dim datastr As String = Parameter.ToString
        datastr = datastr & "," & (MinMax.ToString)
        datastr = datastr & "," & (CDecimalWrite(Value.ToString))
        datastr = datastr & "," & Units
        BuildData = datastr
    End Function

    ''' <summary>
    ''' Reads the four fields written by BuildData in order, with each read advancing IPos. ErrFlag
    ''' is passed to every read, and all four reads run whatever an earlier one set.
    ''' </summary>
    Public Sub ParseData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef ErrFlag As Integer)
        Dim DumInt As Integer
        Dim DumSingle As Single
        Dim DumString As String = Nothing
        GetIntegerData(DataString, IPos, CType(SepType, GlobalMod.sepTypeEnum), DumInt, ErrFlag)
        Parameter = DumInt
        GetIntegerData(DataString, IPos, CType(SepType, GlobalMod.sepTypeEnum), DumInt, ErrFlag)
        MinMax = DumInt
        GetSingleData(DataString, IPos, CType(SepType, GlobalMod.sepTypeEnum), DumSingle, ErrFlag)
        Value = DumSingle
        GetStringData(DataString, IPos, CType(SepType, GlobalMod.sepTypeEnum), DumString, ErrFlag, True)
        ' Missing or empty units are stored as "None", so Units is never left Nothing or empty
        ' after a parse.
        If DumString Is Nothing Then
            Units = "None"
        ElseIf DumString.Length = 0 Then
            Units = "None"
        Else
            Units = DumString
        End If

    End Sub

    Public Sub dbgPrintAllHitStatus()
        Dim DAHitInstance As DAObjHitStruct
        Dim Key As Integer
        For Each Key In DAHitStatusDict.Keys
            DAHitInstance = DAHitStatusDict(Key)
            If DAHitInstance.DAHitStatus Then
            End If

        Next
    End Sub
    ''' <summary>
    ''' Appends one report line for each hit entry, but only when this alert's ObjType matches
    ''' CheckObjectType. This lets a caller loop over several alerts with one shared array and
    ''' counter. HitDispString is filled from index 1 and grows by one slot per line, and
    ''' NumItemsInHitString ends as the index of the last line.
    ''' </summary>
    Public Sub GetOutputDisplayStrings(ByRef CheckObjectType As COMPDATA.objtypesEnum, ByRef NumItemsInHitString As Integer, ByRef HitDispString() As String)
        If ObjType <> CheckObjectType Then Exit Sub
        Dim DAHitInstance As DAObjHitStruct
        Dim DADispString As String = Nothing
        Dim DAHitTime As Single
        Dim ValueString As String
        Dim Key As Integer

        For Each Key In DAHitStatusDict.Keys
            DAHitInstance = DAHitStatusDict(Key)
            If DAHitInstance.DAHitStatus Then
                Select Case ObjType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        ' The limit is shown as entered, with units added only when UnitsExist
                        ' accepts them.
                        If UnitsExist(Units) Then
                            ValueString = Value.ToString & " " & Units
                        Else
                            ValueString = Value.ToString
                        End If
                        If MinMax = 0 Then
                            DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is below the minimum design alert of yyyy at Pipe zzzz Station aaaa", GetDisplayParamString, ValueString, PipeObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), DAHitInstance.DAHitStation.ToString)
                        Else
                            DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is above the maximum design alert of yyyy at Pipe zzzz Station aaaa", GetDisplayParamString, ValueString, PipeObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), DAHitInstance.DAHitStation.ToString)
                        End If
                        ' Hit time is the start time plus the step count times the time step, then
                        ' converted from seconds to the display units. For example, a start of 0,
                        ' step 400 and time step 0.005 s give 2 s.
                        DAHitTime = TransientControl.StartTime + DAHitInstance.DAHitTimeStep * SectioningData.TimeStep
                        DAHitTime = Convert_From_seconds(TransientControl.TimeUnits) * DAHitTime
                        DADispString = DADispString & " " & AddParen(FormattedNumber(DAHitTime, DAHitTime, DAHitTime, OutputData.Digits) & " " & TransientControl.TimeUnits, False)
                    Case COMPDATA.objtypesEnum.objtypeJct
                        If UnitsExist(Units) Then
                            ValueString = Value.ToString & " " & Units
                        Else
                            ValueString = Value.ToString
                        End If
                        If MinMax = 0 Then
                            ' For junctions, the stored station chooses the side label: 0 appends
                            ' Outlet and any other value appends Inlet.
                            If DAHitInstance.DAHitStation = 0 Then
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is below the minimum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet", "", "", "", "")
                            Else
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is below the minimum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet", "", "", "", "")
                            End If
                        Else
                            If DAHitInstance.DAHitStation = 0 Then
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is above the maximum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet", "", "", "", "")
                            Else
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is above the maximum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet", "", "", "", "")
                            End If
                        End If
                        DAHitTime = TransientControl.StartTime + DAHitInstance.DAHitTimeStep * SectioningData.TimeStep
                        DAHitTime = Convert_From_seconds(TransientControl.TimeUnits) * DAHitTime
                        DADispString = DADispString & " " & AddParen(FormattedNumber(DAHitTime, DAHitTime, DAHitTime, OutputData.Digits) & " " & TransientControl.TimeUnits, False)
                    ' Pump and valve summaries use the junction wording and take their name from
                    ' JctObj, with the same Outlet or Inlet choice by station.
                    Case COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeValveSummary
                        If UnitsExist(Units) Then
                            ValueString = Value.ToString & " " & Units
                        Else
                            ValueString = Value.ToString
                        End If
                        If MinMax = 0 Then
                            If DAHitInstance.DAHitStation = 0 Then
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is below the minimum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet", "", "", "", "")
                            Else
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is below the minimum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet", "", "", "", "")
                            End If
                        Else
                            If DAHitInstance.DAHitStation = 0 Then
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is above the maximum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Outlet", "", "", "", "")
                            Else
                                DADispString = LanguageObj.GetLangString(LangGroupEnum.langgroupSYSTEM_CHECKS, "Transient xxxx is above the maximum design alert of yyyy at Junction zzzz ", GetDisplayParamString, ValueString, JctObj(DAHitInstance.ObjIndex).NumberAndName(False, 1, True), "")
                                DADispString = DADispString & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Inlet", "", "", "", "")
                            End If
                        End If
                        DAHitTime = TransientControl.StartTime + DAHitInstance.DAHitTimeStep * SectioningData.TimeStep
                        DAHitTime = Convert_From_seconds(TransientControl.TimeUnits) * DAHitTime
                        DADispString = DADispString & " " & AddParen(FormattedNumber(DAHitTime, DAHitTime, DAHitTime, OutputData.Digits) & " " & TransientControl.TimeUnits, False)
                    Case COMPDATA.objtypesEnum.objtypeTankSummary, COMPDATA.objtypesEnum.objtypeHexSummary
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                End Select
                NumItemsInHitString += 1
                ReDim Preserve HitDispString(NumItemsInHitString)
                HitDispString(NumItemsInHitString) = DADispString
            End If
        Next


    End Sub
    ''' <summary>
    ''' Gives the number of records GetOutFileRecArray writes for this alert: three header values
    ''' plus three per entry. For example, 4 entries give 4 * 3 + 3 = 15, which callers can use to
    ''' size the array beforehand.
    ''' </summary>
    Public Function GetTotalDAOutputRecords() As Integer
        GetTotalDAOutputRecords = DAHitStatusDict.Count
        GetTotalDAOutputRecords *= 3
        GetTotalDAOutputRecords += 3
    End Function
    ''' <summary>
    ''' Writes this alert into OutFileRecs starting at index TempCount + 1. It writes Parameter, the
    ''' object type and the entry count, then for each tag in ascending order the tag, time step and
    ''' station. TempCount is left on the last written index so the next alert continues from there,
    ''' and the array must already be large enough.
    ''' </summary>
    Public Sub GetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef TempCount As Integer)
        Dim DAHitInstance As DAObjHitStruct
        Dim StoreObjtype As Integer
        Dim key As Integer
        Try
            TempCount += 1
            OutFileRecs(TempCount) = Parameter
            TempCount += 1
            ' The object type slot is reserved here and filled after the loop from the last entry
            ' read, because only the entries carry the type.
            StoreObjtype = TempCount
            TempCount += 1
            OutFileRecs(TempCount) = DAHitStatusDict.Count
            For Each key In DAHitStatusDict.Keys
                DAHitInstance = DAHitStatusDict(key)
                TempCount += 1
                OutFileRecs(TempCount) = key
                If DAHitInstance.DAHitStatus Then
                    TempCount += 1
                    ' Time step and station are Long in the entry but stored as Integer records. A
                    ' value beyond Integer range throws, and the Catch then stops writing.
                    OutFileRecs(TempCount) = CInt(DAHitInstance.DAHitTimeStep)
                    TempCount += 1
                    OutFileRecs(TempCount) = CInt(DAHitInstance.DAHitStation)
                Else
                    TempCount += 1
                    OutFileRecs(TempCount) = -1
                    TempCount += 1
                    OutFileRecs(TempCount) = -1
                End If
            Next key
            OutFileRecs(StoreObjtype) = DAHitInstance.ObjType
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores hit status from records laid out by GetOutFileRecArray, starting just after the
    ''' Parameter and object type values, which the caller must already have consumed. Only tags
    ''' created by ResetAllDAHitStatus are updated, so that call must come first. Records for any
    ''' other tag are skipped.
    ''' </summary>
    Public Sub SetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef ReadNumNumRecsPerObj As Integer, ByRef CurrentRecord As Integer)
        Dim DAHitInstance As DAObjHitStruct
        Dim jctr As Integer
        Dim TimeStep As Long
        Dim key As Integer
        Dim NumItems As Integer
        Try
            CurrentRecord += 1
            ' The entry count comes first, followed by three records per tag.
            NumItems = OutFileRecs(CurrentRecord)
            For jctr = 1 To NumItems
                CurrentRecord += 1
                key = OutFileRecs(CurrentRecord)
                If DAHitStatusDict.ContainsKey(key) Then
                    DAHitInstance = DAHitStatusDict(key)
                    CurrentRecord += 1
                    TimeStep = OutFileRecs(CurrentRecord)
                    ' A non-negative step marks a hit. The -1 written for unhit entries instead
                    ' clears the status and sets step and station to 0, while still moving past
                    ' the station record.
                    If TimeStep >= 0 Then
                        DAHitInstance.DAHitStatus = True
                        DAHitInstance.DAHitTimeStep = TimeStep
                        CurrentRecord += 1
                        DAHitInstance.DAHitStation = OutFileRecs(CurrentRecord)
                    Else
                        DAHitInstance.DAHitStatus = False
                        DAHitInstance.DAHitTimeStep = 0
                        CurrentRecord += 1
                        DAHitInstance.DAHitStation = 0
                    End If
                    DAHitStatusDict.Remove(key)
                    DAHitStatusDict.Add(key, DAHitInstance)
                Else
                    ' For a tag with no entry, its step and station records are skipped so the
                    ' position stays aligned with the next tag.
                    CurrentRecord += 1
                    CurrentRecord += 1
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub
End Class
