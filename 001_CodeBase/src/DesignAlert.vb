Option Explicit On
''' <summary>
''' Holds one design alert: object type, parameter code, min or max direction, limit Value and its
''' Units. The per-object converted limit and hit state live in DAHitStatusDict, keyed by object
''' tag.
''' </summary>
Class DesignAlert

    '--------------------------------------
    ' This class contains one Design Alert item
    '---------------------------------------
    ' This structure of items is used for the DAHitStatusDict
    Private Structure DAObjHitStruct
        Dim ObjType As ComponentData.objtypesEnum 'type of object (pipe, jct, etc.)
        Dim ObjIndex As Integer 'array index in GlobalDeclarations.PipeObj() or GlobalDeclarations.JctObj()
        Dim ObjLocation As Integer 'NA for junctions, for pipes it is where the calcs are done (if discretized)

        'abstract parameter used for checking the alert is made which can be a different parameter and/or units
        Dim ParameterConvertedForChecking As Single

        'these items keep track of what, if anything, caused the alert
        Dim DAHitStatus As Boolean 'if a DA Hit for this object, used if State is ON
        ''' <summary>
        ''' Both are -1 after ResetAllDAHitStatus but 0 for an unhit object loaded by
        ''' SetOutFileRecArray, so test DAHitStatus rather than these values.
        ''' </summary>
        Dim DAHitTimeStep As Long 'time step where DA was hit
        ''' <summary>
        ''' For junctions, pumps and valves, AddDAHitsToMessageManager reports station 0 as Inlet
        ''' and any other value as Outlet; for pipes the number is shown as it is.
        ''' </summary>
        Dim DAHitStation As Long 'station where DA was hit
        'This is used to specify the cases when the parameter to process is different than the parameter
        ' this tells us to process in a special way 
        Dim SpecialCalcFlag As Integer
    End Structure

    ' This dictionary contains all the objects that can be in a hit table
    ' THE KEY WILL BE THE OBJ TAG!! (use the ONE TAG group since it contains all objects)
    Private DAHitStatusDict As New SortedDictionary(Of Integer, DAObjHitStruct)

    ' These are data strings for the DA, the information is the the object type, parameter, tag reference and the info that is based on the
    ' parameter (may not be the same units as the DA.)
    Friend ObjType As ComponentData.objtypesEnum
    ''' <summary>
    ''' Index into the output-parameter table of ObjType. A negative value on a pipe selects
    ''' SlurryOutputParams by its absolute value.
    ''' </summary>
    Friend Parameter As Integer
    ''' <summary>
    ''' 0 is a minimum alert, shown as "&lt;="; any other value is a maximum, shown as "&gt;=".
    ''' </summary>
    Friend MinMax As Integer
    ''' <summary>
    ''' The limit exactly as entered, in Units. The per-object converted form is stored in the
    ''' dictionary, not here.
    ''' </summary>
    Friend Value As Single
    ''' <summary>
    ''' ParseData stores "None" when the saved unit is missing or empty.
    ''' </summary>
    Friend Units As String

    ''' <summary>
    ''' Rebuilds the dictionary from scratch, so every earlier hit is lost. The arrays are read from
    ''' index 1 to NumItems, so element 0 is ignored and each needs at least NumItems + 1 elements.
    ''' Converted limits use the densities, areas and elevations current at this call; later changes
    ''' to them are not seen until the next reset.
    ''' </summary>
    Friend Sub ResetAllDAHitStatus(ByVal DASetObjType As ComponentData.objtypesEnum, ByVal NumItems As Integer, ByVal ObjTagArray() As Integer, ByVal ObjIndexArray() As Integer, ByVal ObjLocationArray() As Integer)
        'This routine clears the dictionary of hit objects (in order to recalc them all)
        'And then re-adds objects to dictionary in case parameters have changed
        ' Doing this as part of initiailze because, objects can change index and we don't get
        ' a message like when they are deleted.  If we did it would be a problem.

        Dim DAHitPressure As Single 'pressure at hit object (may require converting to ambient)
        Dim NewDAHit As DAObjHitStruct
        Dim PipeIndex As Integer 'for junctions, pipe index
        Dim QStep As Single

        ' Clear out Dictionary
        DAHitStatusDict.Clear()

        ' Any exception, such as a duplicate tag rejected by Add or an array that is too short,
        ' ends the loop here; objects already added stay and the rest are absent.
        Try
            Dim i As Integer
            For i = 1 To NumItems
                NewDAHit.ObjType = DASetObjType
                NewDAHit.ObjIndex = ObjIndexArray(i)
                NewDAHit.ObjLocation = ObjLocationArray(i)
                ' Each entry starts unhit, with time step and station set to -1.
                NewDAHit.DAHitStatus = False
                NewDAHit.DAHitTimeStep = -1
                NewDAHit.DAHitStation = -1
                NewDAHit.SpecialCalcFlag = 0


                Select Case DASetObjType
                    Case ComponentData.objtypesEnum.objtypePipe
                        Select Case Parameter
                            Case 3
                                ' The limit is converted to ft3/s and multiplied by this pipe's
                                ' rho, so pipes with different densities get different thresholds
                                ' from one Value.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_CFS(Units) * Value * PipeObj(ObjIndexArray(i)).rho

                            Case 4
                                ' Mass-flow limits need no per-pipe data and are only converted to
                                ' lbm/s.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_lbm_s(Units, -1) * Value

                            Case 7
                                ' Velocity times rho times the solver-reduced area gives a
                                ' per-pipe flow threshold. Example: 10 ft/s, rho 62.4 and area 0.5
                                ' give 10 * 62.4 * 0.5 = 312.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_to_FPS(Units) * Value * PipeObj(ObjIndexArray(i)).rho * PipeObj(ObjIndexArray(i)).Area(diaChangeEnum.diaSolverReduced)

                            Case 10

                                ' A gage limit is taken in psig and, under constant ambient
                                ' pressure, PAmbientPSIA is added so it is compared as absolute
                                ' pressure. Example: 10 psig with 14.7 psia ambient gives 24.7.
                                ' With varying ambient the value stays in psig and SpecialCalcFlag 2
                                ' makes DAParamMustBeConverted return True for this object.
                                If Units_Mod.IsGagePress(Units) Then
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psig", -1.0)
                                    ' Flag 1 records that the limit was entered as gage pressure.
                                    NewDAHit.SpecialCalcFlag = 1
                                    If ComponentData.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                                        'Need to add location pressure for check
                                        NewDAHit.ParameterConvertedForChecking += ComponentData.SystemData.PAmbientPSIA
                                    Else
                                        NewDAHit.SpecialCalcFlag = 2
                                    End If
                                Else
                                    ' Absolute units need no ambient offset.
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If

                            ' A pressure difference is converted to psid with no ambient offset,
                            ' since the offset cancels in a difference.
                            Case 164
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psid", -1.0)

                            ' Same as parameter 10.
                            Case 13
                                If Units_Mod.IsGagePress(Units) Then
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psig", -1.0)
                                    NewDAHit.SpecialCalcFlag = 1
                                    If ComponentData.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then
                                        'Need to add location pressure for check
                                        NewDAHit.ParameterConvertedForChecking += ComponentData.SystemData.PAmbientPSIA
                                    Else
                                        'Unusual case a pipe that is cut if one end uses ambient pressure and other does not and it is cut and/or unconnected
                                        ' then we have problems with this so exclude it.
                                        NewDAHit.SpecialCalcFlag = 2
                                    End If
                                Else
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If

                            Case 23
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_PsiaPerFt(Units) * Value

                            ' Negative codes are slurry outputs. Value is used as entered, with no
                            ' unit conversion, and only in settling slurry mode.
                            Case -38
                                If Workspace_Mod.SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                                    NewDAHit.ParameterConvertedForChecking = Value
                                End If

                            Case 34
                                ' Absolute temperatures are compared in deg. R, so the zero offset
                                ' of the entered unit is applied.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertTemperature(Value, Units, "deg. R")

                            Case 37
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertTemperature(Value, Units, "deg. R")

                            Case 125
                                ' A temperature difference gets only a scale factor, with no zero
                                ' offset, unlike the absolute temperatures converted to deg. R.
                                NewDAHit.ParameterConvertedForChecking = Value * Units_Mod.Convert_From_DeltaRankine(Units)

                            Case 140
                                ' Lengths are kept in feet; SpecialCalcFlag 2 makes
                                ' DAParamMustBeConverted return True, as for gage parameter 13
                                ' with varying ambient.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.SpecialCalcFlag = 2

                            Case 141
                                ' Same conversion and flag as parameter 140.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.SpecialCalcFlag = 2

                            Case 41
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Btu_p_lbm(Units) * Value

                            Case 44
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Btu_p_lbm(Units) * Value

                            Case 123
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertTemperature(Value, Units, "deg. R")

                        End Select

                    Case ComponentData.objtypesEnum.objtypeJct
                        Select Case Parameter
                            Case 1, 3
                                If Units_Mod.IsGagePress(Units) Then
                                    ' The gage limit is converted with the ambient pressure at
                                    ' this junction's first elevation, not the system constant, so
                                    ' junctions at different heights get different absolute
                                    ' thresholds. Cases 2 and 4 use the second elevation.
                                    DAHitPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(i)).JctElevation(1), 0)
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "", DAHitPressure)
                                Else
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If
                            Case 2, 4
                                If Units_Mod.IsGagePress(Units) Then
                                    DAHitPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(i)).JctElevation(2), 0)
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "", DAHitPressure)
                                Else
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If

                            Case 5, 6
                                ' Pressure differences need no ambient offset.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psid", -1.0)

                            Case 7
                                ' Head limits in feet are turned into pressure with HToP for the
                                ' junction's first connected pipe, so the result depends on that
                                ' pipe. Example: 10 ft with a factor of 0.5 gives 5.
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1)
                                QStep = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.ParameterConvertedForChecking = QStep * SolveMod.HToP(PipeIndex, G, True, False)

                            Case 8
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1)
                                QStep = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.ParameterConvertedForChecking = QStep * SolveMod.HToP(PipeIndex, G, True, False)

                            Case 9
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1)
                                QStep = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.ParameterConvertedForChecking = QStep * SolveMod.HToP(PipeIndex, G, True, False)

                            Case 10
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1)
                                QStep = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.ParameterConvertedForChecking = QStep * SolveMod.HToP(PipeIndex, G, True, False)

                        End Select

                    ' Pump and valve summaries read JctObj with the same ObjIndex, so the index
                    ' refers to the junction array.
                    Case ComponentData.objtypesEnum.objtypePumpSummary
                        'Three Possible pressures at pump depending on options

                        Select Case Parameter

                            Case 4
                                ' Same head-to-pressure conversion as junction parameters 7 to 10.
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1)
                                QStep = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.ParameterConvertedForChecking = QStep * SolveMod.HToP(PipeIndex, G, True, False)

                            Case 3
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psid", -1.0)

                            Case 1
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1) 'Any end will do
                                ' As for pipe parameter 3, volume flow becomes ft3/s times rho,
                                ' here of the pump's first connected pipe.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_CFS(Units) * Value * PipeObj(PipeIndex).rho

                            Case 2
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_lbm_s(Units, -1) * Value

                            Case 10
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Feet(Units) * Value

                            Case 9
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Decimal(Units) * Value

                            Case 7
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Btu_p_s(Units) * Value

                            Case 6
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Decimal(Units) * Value

                            Case 42, 44
                                If Units_Mod.IsGagePress(Units) Then
                                    ' Pressures 42 and 44 use ambient at the first junction
                                    ' elevation, 43 and 45 at the second.
                                    DAHitPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(i)).JctElevation(1), 0)
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "", DAHitPressure)
                                Else
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If
                            Case 43, 45
                                If Units_Mod.IsGagePress(Units) Then
                                    DAHitPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(i)).JctElevation(2), 0)
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "", DAHitPressure)
                                Else
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If

                            Case 5
                                'may leave this alone, allow for Design Alerts to be based on the speed
                            Case 8
                                'may leave this alone, allow for Design Alerts to be based on the torque
                        End Select

                    Case ComponentData.objtypesEnum.objtypeValveSummary
                        Select Case Parameter
                            Case 4
                                ' Valve pressure drop needs no ambient offset.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psid", -1.0)
                            Case 5
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1)
                                QStep = Units_Mod.Convert_To_Feet(Units) * Value
                                NewDAHit.ParameterConvertedForChecking = QStep * SolveMod.HToP(PipeIndex, G, True, False)

                            Case 7, 8, 23
                                ' These three are compared as entered, with no unit conversion.
                                NewDAHit.ParameterConvertedForChecking = Value

                            Case 9
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Decimal(Units) * Value

                            Case 10
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_Feet_Squared(Units) * Value

                            Case 2
                                PipeIndex = JctObj(ObjIndexArray(i)).PipeIndex(1) 'Any end will do
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_CFS(Units) * Value * PipeObj(PipeIndex).rho

                            Case 3
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_lbm_s(Units, -1) * Value

                            Case 6
                                ' Parameter 6 uses ambient at the first elevation and 17 at the
                                ' second.
                                If Units_Mod.IsGagePress(Units) Then
                                    DAHitPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(i)).JctElevation(1), 0)
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "", DAHitPressure)
                                Else
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If

                            Case 17
                                If Units_Mod.IsGagePress(Units) Then
                                    DAHitPressure = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndexArray(i)).JctElevation(2), 0)
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "", DAHitPressure)
                                Else
                                    NewDAHit.ParameterConvertedForChecking = Units_Mod.ConvertPressure(Value, Units, "psia", -1.0)
                                End If

                            Case 11
                            Case 12
                            Case 13
                            Case 14
                            Case 15
                            Case 16

                        End Select

                    Case ComponentData.objtypesEnum.objtypeForceSet
                        Select Case Parameter
                            Case 2, 4, 6
                                ' Force limits are converted to lbf; the display never shows a
                                ' comparison sign for force sets.
                                NewDAHit.ParameterConvertedForChecking = Units_Mod.Convert_To_lbf(Units) * Value
                        End Select

                End Select
                'Use the next line to be sure both objects are in the dictionary
                DAHitStatusDict.Add(ObjTagArray(i), NewDAHit)
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' True only for SpecialCalcFlag 2: pipe parameters 140 and 141, and pipe parameters 10 and 13
    ''' in gage units with varying ambient. An unknown tag throws inside the Try, and the function then
    ''' returns the default False.
    ''' </summary>
    Friend Function DAParamMustBeConverted(ByVal LocalObjTag As Integer) As Boolean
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
    ''' An unknown tag returns False.
    ''' </summary>
    Friend Function HasObjectDAHitAlready(ByVal LocalTagKey As Integer) As Boolean
        ' Checks the object and determines if DA has already been hit for it

        Try
            If DAHitStatusDict.ContainsKey(LocalTagKey) Then
                Return DAHitStatusDict(LocalTagKey).DAHitStatus
            Else
                Return False
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Returns 0 for an unknown tag, which cannot be told apart from a limit that converts to 0.
    ''' </summary>
    Friend Function DAParamValueToCheck(ByVal LocalTagKey As Integer) As Single
        Try
            If DAHitStatusDict.ContainsKey(LocalTagKey) Then
                Return DAHitStatusDict(LocalTagKey).ParameterConvertedForChecking
            End If

            Return 0.0
        Catch ex As Exception
        End Try

    End Function


    'Updates the hit table time and location if alert hit
    Friend Sub UpdateHitListTimeLoc(ByVal LocalTagKey As Integer, ByVal LocalObjType As ComponentData.objtypesEnum, ByVal LocalIndex As Integer, ByVal LocalTimeStep As Long, ByVal LocalStation As Long)
        ' DAObjHitStruct is a value type, so the entry is copied out, changed and stored back;
        ' changing only the copy would leave the dictionary unchanged.
        Dim TempDAHit As DAObjHitStruct

        Try
            ' Unknown tags are ignored. Each call overwrites the time step and station, so the
            ' last reported hit is kept unless the caller checks HasObjectDAHitAlready first.
            If DAHitStatusDict.ContainsKey(LocalTagKey) Then
                TempDAHit = DAHitStatusDict(LocalTagKey)
                TempDAHit.DAHitStatus = True
                TempDAHit.DAHitTimeStep = LocalTimeStep
                TempDAHit.DAHitStation = LocalStation
                DAHitStatusDict.Remove(LocalTagKey)
                DAHitStatusDict.Add(LocalTagKey, TempDAHit)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pipe parameter 164 strips min/max words, all other names strip Avg. An ObjType with no case
    ''' here, such as cost report, returns Nothing.
    ''' </summary>
    Private Function GetDisplayParamString() As String
        'This is used in the Design Alert Status results display.  
        'If the parameter name is too long it can be shortened here.
        Dim DisplayParamString As String

        'Operation build string based on parameter if an object

        Select Case ObjType
            Case ComponentData.objtypesEnum.objtypePipe
                If Parameter >= 0 Then
                    If Parameter = 164 Then
                        DisplayParamString = StripMaxMinWords(PipeOutputParams(Parameter).OutputCtrlName)
                    Else
                        DisplayParamString = StripAvg(PipeOutputParams(Parameter).OutputCtrlName)
                    End If
                Else
                    DisplayParamString = SlurryOutputParams(Math.Abs(Parameter)).OutputCtrlName
                End If

            Case ComponentData.objtypesEnum.objtypeJct
                Select Case Parameter
                    Case Else
                        DisplayParamString = StripAvg(JctOutputParams(Parameter).OutputCtrlName)
                End Select

            Case ComponentData.objtypesEnum.objtypePumpSummary
                Select Case Parameter
                    Case Else
                        DisplayParamString = StripAvg(PumpSumOutputParams(Parameter).OutputCtrlName)
                End Select

            Case ComponentData.objtypesEnum.objtypeValveSummary
                Select Case Parameter
                    Case Else
                        DisplayParamString = StripAvg(ValveSumOutputParams(Parameter).OutputCtrlName)
                End Select

            Case ComponentData.objtypesEnum.objtypeHexSummary
                Select Case Parameter
                    ' no special conversions
                    Case Else
                        DisplayParamString = StripAvg(HexSumOutputParams(Parameter).OutputCtrlName)
                End Select

            Case ComponentData.objtypesEnum.objtypeTankSummary
                Select Case Parameter
                    ' no special conversions
                    Case Else
                        DisplayParamString = StripAvg(TankSumOutputParams(Parameter).OutputCtrlName)
                End Select


            Case ComponentData.objtypesEnum.objtypeForceSet
                Select Case Parameter
                    Case Else
                        DisplayParamString = StripAvg(ForceSumOutputParams(Parameter).OutputCtrlName)
                End Select
        End Select

        Return DisplayParamString

    End Function

    ''' <summary>
    ''' Built as name, sign, value and unit, e.g. "&lt;name&gt; &gt;= 150 psia"; force sets have no
    ''' sign.
    ''' </summary>
    Friend Function GetDisplayString() As String
        Dim TempString As String
        Dim TempUnit As String

        'Include alert ability to change what the results would look like for special cases (e.g. pressure with and without offset for gage pressure)
        TempString = GetDisplayParamString()

        If ObjType = ComponentData.objtypesEnum.objtypeForceSet Then
            'nothing to add for force sets.
        Else
            If MinMax = 0 Then
                TempString &= " <= "
            Else
                TempString &= " >= "
            End If
        End If

        TempString &= CommonStrings.ToSTR(Value)

        If UnitsExist(Units) Then
            Select Case ObjType
                Case ComponentData.objtypesEnum.objtypePipe
                    TempUnit = GetCustomDisplayUnit(ComponentData.PipeOutputParams(Parameter).UnitType, Units)
                Case ComponentData.objtypesEnum.objtypeJct
                    TempUnit = GetCustomDisplayUnit(ComponentData.JctOutputParams(Parameter).UnitType, Units)
                Case ComponentData.objtypesEnum.objtypePumpSummary
                    TempUnit = GetCustomDisplayUnit(ComponentData.PumpSumOutputParams(Parameter).UnitType, Units)
                Case ComponentData.objtypesEnum.objtypeValveSummary
                    TempUnit = GetCustomDisplayUnit(ComponentData.ValveSumOutputParams(Parameter).UnitType, Units)
                Case ComponentData.objtypesEnum.objtypeHexSummary
                    TempUnit = GetCustomDisplayUnit(ComponentData.HexSumOutputParams(Parameter).UnitType, Units)
                Case ComponentData.objtypesEnum.objtypeTankSummary
                    TempUnit = GetCustomDisplayUnit(ComponentData.TankSumOutputParams(Parameter).UnitType, Units)
                ' These two types add no unit name, leaving a trailing space.
                Case ComponentData.objtypesEnum.objtypeCostReport
                Case ComponentData.objtypesEnum.objtypeForceSet
            End Select

            TempString &= " " & TempUnit
        End If

        Return TempString

    End Function

    ''' <summary>
    ''' Comma-separated Parameter,MinMax,Value,Units, e.g. "10,1,150,psia". ParseData reads the same
    ''' four fields in this order, so both must change together. ObjType is not stored.
    ''' </summary>
    Friend Function BuildData() As String

        'Only need to store parameter, min/max, value and unit since only objects that appear at runtime should be available for this
        Dim TempString As New System.Text.StringBuilder

        TempString.Append(Parameter.ToString)
        TempString.Append("," & MinMax.ToString)
        TempString.Append("," & CDecimalWrite(Value.ToString))
        TempString.Append("," & Units)

        Return TempString.ToString

    End Function

    ''' <summary>
    ''' Reads the fields written by BuildData in the same order, advancing IPos past each. ErrFlag
    ''' is passed to every read and not checked in between.
    ''' </summary>
    Friend Sub ParseData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef ErrFlag As Integer)

        Dim TempString As String
        Dim TempInteger As Integer
        Dim TempSingle As Single

        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        Parameter = TempInteger

        GetIntegerData(DataString, IPos, SepType, TempInteger, ErrFlag)
        MinMax = TempInteger

        GetSingleData(DataString, IPos, SepType, TempSingle, ErrFlag)
        Value = TempSingle

        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        If TempString Is Nothing Then
            Units = "None"
        ElseIf TempString.Length = 0 Then
            Units = "None"
        Else
            Units = TempString
        End If

    End Sub

    'Internal use to make list of objects that have design alert hits
    Friend Sub dbgPrintAllHitStatus()

        Dim i As Integer
        Dim DAObj As DAObjHitStruct

        For Each i In DAHitStatusDict.Keys
            DAObj = DAHitStatusDict(i)
            If DAObj.DAHitStatus Then
            Else
            End If

        Next

    End Sub

    'Obsolete
    Friend Sub GetOutputDisplayStrings_DEAD(ByRef CheckObjectType As ComponentData.objtypesEnum, ByRef NumItemsInHitString As Integer, ByRef HitDispString() As String)

    End Sub

    ''' <summary>
    ''' Must match what GetOutFileRecArray writes: 3 header records plus 3 per object. Example: 4
    ''' objects give 3 + 4 * 3 = 15.
    ''' </summary>
    Friend Function GetTotalDAOutputRecords() As Integer

        Dim TempCount As Integer
        TempCount = DAHitStatusDict.Count

        'Now add 3 items for each object (objtypeEnum + TimeHit + StationHit)
        TempCount = TempCount * 3

        'Now add 3 for the starting record (objparam + objhittype + objnumhits)
        TempCount = TempCount + 3

        Return TempCount

    End Function

    ''' <summary>
    ''' Writes after position TempCount and leaves TempCount on the last record written, so alerts
    ''' can be appended one after another. Layout: Parameter, object type, object count, then tag,
    ''' time step and station for each object.
    ''' </summary>
    Friend Sub GetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef TempCount As Integer)

        Dim DAObj As DAObjHitStruct
        Dim ObjHitRecord As Integer
        Try

            'Write Parameter, HitDirection, Total Number of Objects
            TempCount += 1
            OutFileRecs(TempCount) = Parameter
            TempCount += 1
            ' This slot is reserved now and filled after the loop from the last entry read,
            ' relying on every entry having the type set by ResetAllDAHitStatus. With an empty
            ' dictionary it gets the default value of the enum field.
            ObjHitRecord = TempCount
            TempCount += 1
            OutFileRecs(TempCount) = DAHitStatusDict.Count
            For Each i In DAHitStatusDict.Keys
                DAObj = DAHitStatusDict(i)

                'Print Objtag, TimeHit, StationHit
                TempCount += 1
                OutFileRecs(TempCount) = i
                If DAObj.DAHitStatus Then
                    TempCount += 1
                    OutFileRecs(TempCount) = DAObj.DAHitTimeStep
                    TempCount += 1
                    OutFileRecs(TempCount) = DAObj.DAHitStation
                Else
                    TempCount += 1
                    ' Unhit objects are written as -1, -1.
                    OutFileRecs(TempCount) = -1
                    TempCount += 1
                    OutFileRecs(TempCount) = -1
                End If
            Next

            'Write objecttype at beginning
            OutFileRecs(ObjHitRecord) = DAObj.ObjType

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads back one block written by GetOutFileRecArray. On entry CurrentRecord must be at the
    ''' record before the object count, the object type slot; on exit it is at the last station
    ''' read.
    ''' </summary>
    Friend Sub SetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer, ByRef ReadNumNumRecsPerObj As Integer, ByRef CurrentRecord As Integer)

        Dim DAObj As DAObjHitStruct
        Dim NumObjects As Integer
        Dim ObjTag As Integer
        Dim ObjTimeHit As Long
        Dim i As Integer

        Try
            'missing Parameter, HitDirection, Number of objects
            CurrentRecord += 1

            NumObjects = OutFileRecs(CurrentRecord)
            For i = 1 To NumObjects
                CurrentRecord += 1
                ObjTag = OutFileRecs(CurrentRecord)
                ' Tags absent since the last reset are skipped by stepping over their two records,
                ' so the following tags stay aligned.
                If DAHitStatusDict.ContainsKey(ObjTag) Then
                    DAObj = DAHitStatusDict(ObjTag)
                    CurrentRecord += 1
                    ObjTimeHit = OutFileRecs(CurrentRecord)
                    ' A negative time step marks an unhit object; it is stored with time step and
                    ' station 0, not -1.
                    If ObjTimeHit >= 0 Then
                        DAObj.DAHitStatus = True
                        DAObj.DAHitTimeStep = ObjTimeHit
                        CurrentRecord += 1
                        DAObj.DAHitStation = OutFileRecs(CurrentRecord)
                    Else
                        DAObj.DAHitStatus = False
                        DAObj.DAHitTimeStep = 0
                        CurrentRecord += 1
                        DAObj.DAHitStation = 0
                    End If
                    DAHitStatusDict.Remove(ObjTag)
                    DAHitStatusDict.Add(ObjTag, DAObj)
                Else
                    CurrentRecord += 1
                    CurrentRecord += 1
                End If

            Next


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds one message per hit object. Replacement strings, in order: parameter name, limit with
    ''' units, object number and name, station or Inlet/Outlet, then time.
    ''' </summary>
    Friend Sub AddDAHitsToMessageManager()
        Dim DAObj As DAObjHitStruct
        Dim FType As MessageMgr.messageTypeEnum
        Dim DAObjNum As Integer
        Dim DAObjValueString As String
        Dim TimeLoc As Single
        Dim TimeUnits As String

        'Create a message for all alerts in the list
        'Only objects have hits, so the hit list contains only objects
        For Each i In DAHitStatusDict.Keys
            DAObj = DAHitStatusDict(i)
            If DAObj.DAHitStatus Then

                'Build the string to go in messages

                'Get parameter and values and strings
                Dim ReplaceStrings As New List(Of String)()

                'Parameter string with no units
                ReplaceStrings.Add(GetDisplayParamString)
                If UnitsExist(Units) Then
                    ' The limit is shown as entered, not the converted per-object value.
                    DAObjValueString = Value.ToString & " " & Units
                Else
                    DAObjValueString = Value.ToString
                End If
                ReplaceStrings.Add(DAObjValueString)

                Select Case ObjType
                    Case ComponentData.objtypesEnum.objtypePipe
                        ReplaceStrings.Add(GlobalDeclarations.PipeObj(DAObj.ObjIndex).NumberAndName(False, 1, True))
                        ReplaceStrings.Add(DAObj.DAHitStation.ToString)
                        If MinMax = 0 Then
                            FType = MessageMgr.messageTypeEnum.DAPipeMinWH
                        Else
                            FType = MessageMgr.messageTypeEnum.DAPipeMaxWH
                        End If
                        DAObjNum = GlobalDeclarations.PipeObj(DAObj.ObjIndex).Number

                    Case ComponentData.objtypesEnum.objtypeJct
                        ReplaceStrings.Add(GlobalDeclarations.JctObj(DAObj.ObjIndex).NumberAndName(False, 1, True))
                        If MinMax = 0 Then
                            If DAObj.DAHitStation = 0 Then
                                ReplaceStrings.Add("Inlet")
                            Else
                                ReplaceStrings.Add("Outlet")
                            End If
                            FType = MessageMgr.messageTypeEnum.DAGenJctMinWH
                        Else
                            If DAObj.DAHitStation = 0 Then
                                ReplaceStrings.Add("Inlet")
                            Else
                                ReplaceStrings.Add("Outlet")
                            End If
                            FType = MessageMgr.messageTypeEnum.DAGenJctMaxWH
                        End If
                        DAObjNum = GlobalDeclarations.JctObj(DAObj.ObjIndex).Number
                    Case ComponentData.objtypesEnum.objtypePumpSummary, ComponentData.objtypesEnum.objtypeValveSummary
                        'Pumps and valves currently use the string below.
                        ReplaceStrings.Add(GlobalDeclarations.JctObj(DAObj.ObjIndex).NumberAndName(False, 1, True))

                        If MinMax = 0 Then
                            If DAObj.DAHitStation = 0 Then
                                ReplaceStrings.Add("Inlet")
                            Else
                                ReplaceStrings.Add("Outlet")
                            End If
                            If ObjType = ComponentData.objtypesEnum.objtypePumpSummary Then
                                FType = MessageMgr.messageTypeEnum.DAPumpMinWH
                            Else
                                FType = MessageMgr.messageTypeEnum.DAValveMinWH
                            End If
                        Else
                            If DAObj.DAHitStation = 0 Then
                                ReplaceStrings.Add("Inlet")
                            Else
                                ReplaceStrings.Add("Outlet")
                            End If
                            If ObjType = ComponentData.objtypesEnum.objtypePumpSummary Then
                                FType = MessageMgr.messageTypeEnum.DAPumpMaxWH
                            Else
                                FType = MessageMgr.messageTypeEnum.DAValveMaxWH
                            End If
                        End If
                        DAObjNum = GlobalDeclarations.JctObj(DAObj.ObjIndex).Number
                End Select

                'Add the time string 
                TimeLoc = TransientControl.StartTime + DAObj.DAHitTimeStep * SectioningData.TimeStep
                ' TimeLoc holds seconds from StartTime plus time steps times TimeStep, e.g. 0 +
                ' 250 * 0.002 = 0.5 s, and is scaled here to the transient time units.
                TimeLoc = Units_Mod.Convert_From_seconds(TransientControl.TimeUnits) * TimeLoc
                TimeUnits = AddParen(FormattedNumber(TimeLoc, TimeLoc, TimeLoc, OutputData.Digits) & " " & TransientControl.TimeUnits, False)

                'Build the strings in message mgr
                ReplaceStrings.Add(TimeUnits)

                ' The object number is passed along with the message.
                MessageManager.addMessage(FType, ReplaceStrings, DAObjNum, False)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Compares only the alert definition; hit state is ignored. Value must match exactly as a
    ''' Single, so values differing only by rounding are not equivalent.
    ''' </summary>
    Friend Function IsEquivalentTo(OtherDA As DesignAlert) As Boolean
        'checks one design alert against another to see if they are identical

        If ObjType <> OtherDA.ObjType Then Return False
        If Parameter <> OtherDA.Parameter Then Return False
        If MinMax <> OtherDA.MinMax Then Return False
        If Value <> OtherDA.Value Then Return False
        If Units <> OtherDA.Units Then Return False

        Return True

    End Function


End Class
