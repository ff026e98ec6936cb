Option Compare Text
Option Explicit On

Imports System.Math

Partial Module Units


#Region "Units Functions"
    ''' <summary>
    ''' Returns the factor that turns a pressure gradient in the given units into psi/ft. Multiply
    ''' the value by it. An unrecognised unit returns 1.0, so the value passes through unscaled
    ''' after the warning.
    ''' </summary>
    Public Function Convert_To_PsiaPerFt(ByVal Units As String) As Double
        '*****************************************************************************
        'Convert_To_PsiaPerFt
        '*****************************************************************************
        Units = Trim$(Units)
        Dim ErrText
        ' Option Compare Text makes this Select Case match case-insensitively, so "KPA/M" also
        ' hits "kPa/m". Surrounding spaces were already trimmed.
        Select Case Units
            'lb/ft2 to psia per ft conversions
            Case "kPa/m"            ' kPa / m
                ' Example: 0.1450377 psi per kPa divided by 3.28084 ft per m gives 0.0442075
                ' psi/ft.
                Return 0.04420748954536033

            Case "kPa/100 m"            ' kPa / (100 m)
                Return 0.0004420748954536033

            Case "MPa/m"            ' MPa / m
                Return 44.20748954536033

            Case "MPa/100 m"            ' MPa / (100 m)
                Return 0.44207489545360334

            Case "Pascals/m"            ' Pa / m
                Return 4.420748954536034E-05

            Case "Pascals/100 m"            ' Pa / (100 m)
                Return 4.420748954536034E-07

            Case "psf/ft"            ' psf / ft -> psf/ft == ft^(-1) == (psi/144 in^2) /(12 in) == psi/(1728 in^(-3))
                Return PSF_TO_PSI

            Case "psf/in"            ' ft^(-2) (psi/144 in^2) / (1 in) == psi/(144 in^(-2))
                ' psf/in is (1/144 psi) per (1/12 ft), so the factor is 12/144 = 0.0833 psi/ft.
                Return 0.08333333133333326

            Case "psf/100 ft"            ' psf / (100 ft)
                Return 0.00006944444

            Case "psi/ft"            ' psi / ft == (psi/144 in^2) /(12 in) == psi/(1728 in^(-3))
                ' psi/ft is the target unit, so its factor is exactly 1.
                Return 1.0#

            Case "psi/in"            ' (psi/144 in^2) / (1 in) == psi/(144 in^(-2))
                Return 12.00000048000002

            Case "psi/100 ft"            ' psi/(100 ft)
                Return 0.01

            Case Else
                ErrText = "An incorrect set of units was passed to the pressure gradient"
                ErrText += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                ErrText += Space$(6) & Units
                Beep()
                MsgBox(ErrText, MsgBoxStyle.Exclamation, AFTAppName)
                Return 1.0#

        End Select

    End Function
    '***********************************************************************
    Public Function Convert_To_s2_ft5(ByVal Units As String) As Double
        '*****************************************************************************
        'Convert_to_s2/ft5
        '*****************************************************************************
        Units = Trim$(Units)
        Dim ErrText

        ' Returns the factor that turns a resistance in the given units into sec^2/ft^5. Matching
        ' is case-insensitive. An unknown unit returns 1.0 after the warning.
        Select Case Units
            Case "hr2/cm5"
                Return 3.4094140410608475E+14

            Case "hr2/ft5"                                  ' hr^2/ft^5
                ' 3600 s per hour, squared, gives 12,960,000.
                Return 3600.0 ^ 2

            Case "hr2/in5"                                  ' hr^2/in^5
                Return 3.2248633649726216E+12

            Case "hr2/m5"
                Return 34094.14041060848

            Case "min2/cm5"
                Return 94705945585.02354

            Case "min2/ft5"                                 ' min^2/ft^5
                Return 60.0 ^ 2

            Case "min2/in5"                                 ' min^2/in^5
                Return 895795379.1590616

            Case "min2/m5"
                Return 9.470594558502356

            Case "sec2/cm5"
                Return 26307207.106950987

            Case "sec2/ft5"
                Return 1.0

            Case "sec2/in5"                                 ' sec^2/in^5
                Return 248832.04976640598

            ' 1 m^5 is 3.28084^5 = 380.13 ft^5, so 1 sec^2/m^5 = 1/380.13 = 0.0026307 sec^2/ft^5.
            Case "sec2/m5"
                Return 0.002630720710695099

            Case Else
                ErrText = "An incorrect set of units was passed to the resistance"
                ErrText += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                ErrText += Space$(6) & Units
                Beep()
                MsgBox(ErrText, MsgBoxStyle.Exclamation, AFTAppName)
                Return 1.0#

        End Select

    End Function
    ''' <summary>
    ''' Always converts in two steps: source units to psia, then psia to the target. Each factor
    ''' below is "psi per one source unit". Gauge units also shift by ParameterData.PAtmPSIA, so
    ''' results depend on the atmospheric pressure set at call time.
    ''' </summary>
    Public Function ConvertPressure(ByVal Pressure As Double, ByVal PressureUnits As String,
                                    ByVal Convert_To_Units As String) _
                                    As Double
        '*****************************************************************************
        '   Converts a pressure between units, by way of psia
        '*****************************************************************************
        Dim Cnvrsn_Factor As Double
        Dim PressAbsolute As Integer
        Dim ErrText
        Dim Conv_Pressure, Result As Double


        PressureUnits = Trim$(PressureUnits)
        Convert_To_Units = Trim$(Convert_To_Units)

        ' A blank or all-space unit string is treated as psia on either side.
        If Len(PressureUnits) < 1 Then
            PressureUnits = "psia"
        End If
        If Len(Convert_To_Units) < 1 Then
            Convert_To_Units = "psia"
        End If

        If PressureUnits = "psia" Then   ' no need to convert
            Conv_Pressure = Pressure
        Else       ' convert to psia

            ' Any nonzero result means the units are absolute. Zero means gauge, and atmospheric
            ' pressure is added after scaling.
            PressAbsolute = IsPressAbsolute(PressureUnits)

            Select Case PressureUnits
                Case "atm"
                    Cnvrsn_Factor = ATM_TO_PSI
                Case "bar", "barG"
                    Cnvrsn_Factor = BAR_TO_PSI
                Case "dyn/cm2", "dyn/cm2 (g)"
                    Cnvrsn_Factor = DYNPCM2_TO_PSI
                Case "ft. H2O std.", "ft. H2O std. (g)"
                    Cnvrsn_Factor = FTH2O_TO_PSI
                Case "in. H2O std.", "in. H2O std. (g)"
                    Cnvrsn_Factor = INH2O_TO_PSI
                Case "in. Hg", "in. Hg (g)"
                    Cnvrsn_Factor = INHG_TO_PSI
                Case "kg/cm2", "kg/cm2 (g)"
                    Cnvrsn_Factor = KGPCM2_TO_PSI
                Case "kPa", "kPa (g)"
                    Cnvrsn_Factor = KPA_TO_PSI
                Case "mm Hg", "mm Hg (g)"
                    Cnvrsn_Factor = MMHG_TO_PSI
                Case "mm H2O std.", "mm H2O std. (g)"
                    Cnvrsn_Factor = MMH20_TO_PSI
                Case "MPa", "MPa (g)"
                    Cnvrsn_Factor = MPA_TO_PSI
                Case "Pascals", "Pascals (g)"
                    Cnvrsn_Factor = PA_TO_PSI
                Case "psid"
                    Cnvrsn_Factor = 1
                Case "psi"
                    Cnvrsn_Factor = 1
                Case "psia", "psig"
                    Cnvrsn_Factor = 1
                Case "psf"
                    Cnvrsn_Factor = PSF_TO_PSI
                Case "psfa", "psfg"
                    Cnvrsn_Factor = PSF_TO_PSI
                Case "psfd"
                    Cnvrsn_Factor = PSF_TO_PSI
                Case Else
                    ErrText = "An incorrect set of units was passed to the pressure"
                    ErrText += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                    ErrText += Space$(6) & PressureUnits
                    Beep()
                    MsgBox(ErrText, MsgBoxStyle.Exclamation, AFTAppName)
                    ' An unknown source unit returns the input value unchanged, in its original
                    ' units.
                    Return Pressure
            End Select

            ' Passed pressure in passed pressure units!
            ' Must convert to absolute before conversion
            If PressAbsolute Then
                Conv_Pressure = Pressure * Cnvrsn_Factor     ' convert to psia
            Else
                ' Scale first, then add atmosphere. Example: 10 psig with PAtmPSIA = 14.696 gives
                ' 24.696 psia.
                Conv_Pressure = ((Pressure * Cnvrsn_Factor) + ParameterData.PAtmPSIA)   ' convert to absolute
            End If
        End If

        ' Returns before the target lookup, so psia output never depends on IsPressAbsolute.
        If Convert_To_Units = "psia" Then
            Result = Conv_Pressure
            Return Result

        End If

        PressAbsolute = IsPressAbsolute(Convert_To_Units)
        Select Case Convert_To_Units
            Case "atm"
                Cnvrsn_Factor = ATM_TO_PSI
            Case "bar", "barG"
                Cnvrsn_Factor = BAR_TO_PSI
            Case "dyn/cm2", "dyn/cm2 (g)"
                Cnvrsn_Factor = DYNPCM2_TO_PSI
            Case "ft. H2O std.", "ft. H2O std. (g)"
                Cnvrsn_Factor = FTH2O_TO_PSI
            Case "in. H2O std.", "in. H2O std. (g)"
                Cnvrsn_Factor = INH2O_TO_PSI
            Case "in. Hg", "in. Hg (g)"
                Cnvrsn_Factor = INHG_TO_PSI
            Case "kg/cm2", "kg/cm2 (g)"
                Cnvrsn_Factor = KGPCM2_TO_PSI
            Case "kPa", "kPa (g)"
                Cnvrsn_Factor = KPA_TO_PSI
            Case "mm Hg", "mm Hg (g)"
                Cnvrsn_Factor = MMHG_TO_PSI
            Case "mm H2O std.", "mm H2O std. (g)"
                Cnvrsn_Factor = MMH20_TO_PSI
            Case "MPa", "MPa (g)"
                Cnvrsn_Factor = MPA_TO_PSI
            Case "Pascals", "Pascals (g)"
                Cnvrsn_Factor = PA_TO_PSI
            Case "psid"
                Cnvrsn_Factor = 1
            Case "psi"
                Cnvrsn_Factor = 1
            Case "psia", "psig"
                Cnvrsn_Factor = 1
            Case "psf"
                Cnvrsn_Factor = PSF_TO_PSI
            Case "psfa", "psfg"
                Cnvrsn_Factor = PSF_TO_PSI
            Case "psfd"
                Cnvrsn_Factor = PSF_TO_PSI

            Case Else
                ErrText = "An incorrect set of units was passed to the pressure"
                ErrText += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                ErrText += Space$(6) & Convert_To_Units
                Beep()
                MsgBox(ErrText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                ' An unknown target unit returns the original input, not the psia value.
                Return Pressure
        End Select

        If PressAbsolute Then
            ' Dividing by the "to psi" factor reverses the multiplication used for the source
            ' side.
            Conv_Pressure /= Cnvrsn_Factor
        Else
            ' Subtract atmosphere before scaling. Example: 24.696 psia to barG with PAtmPSIA =
            ' 14.696 gives 10 / 14.50377 = 0.6895 barG.
            Conv_Pressure = (Conv_Pressure - ParameterData.PAtmPSIA) / Cnvrsn_Factor
        End If

        Result = Conv_Pressure
        Return Result

    End Function
    ''' <summary>
    ''' Converts by way of deg. R. Blank units count as deg. R. An omitted DeltaUnits is False,
    ''' because Nothing for a Boolean is False.
    ''' </summary>
    Public Function ConvertTemperature(ByVal Temperature As Double, ByVal TemperatureUnits As String,
                                       ByVal Convert_To_Units As String,
                                       Optional ByVal DeltaUnits As Boolean = Nothing) _
                                       As Double
        '*****************************************************************************
        '   Converts a temperature between units, by way of deg. R
        '*****************************************************************************
        Dim ErrText
        Dim Result, Convert_to_Rankine As Double

        TemperatureUnits = Trim$(TemperatureUnits)
        Convert_To_Units = Trim$(Convert_To_Units)

        If Len(TemperatureUnits) < 1 Then
            TemperatureUnits = "deg. R"
        End If

        If Len(Convert_To_Units) < 1 Then
            Convert_To_Units = "deg. R"
        End If

        ' For temperature differences the zero offsets must not be applied. C is mapped to K and F
        ' to R, which leaves only the 1.8 scale. Example: a 10 deg. C rise becomes 18 deg. F, not
        ' 50.
        If DeltaUnits Then
            Select Case TemperatureUnits
                Case "deg. C"
                    TemperatureUnits = "deg. K"
                Case "deg. F"
                    TemperatureUnits = "deg. R"
            End Select

            Select Case Convert_To_Units
                Case "deg. C"
                    Convert_To_Units = "deg. K"
                Case "deg. F"
                    Convert_To_Units = "deg. R"
            End Select

        End If

        Select Case TemperatureUnits
            Case "deg. C"
                ' Example: 100 deg. C becomes 373.15 * 1.8 = 671.67 deg. R, then 671.67 - 459.67 =
                ' 212 deg. F.
                Convert_to_Rankine = (Temperature + 273.15) * K_TO_R      ' convert to deg. Rankine
            Case "deg. F"
                Convert_to_Rankine = (Temperature + 459.67)      ' convert to deg. Rankine
            Case "deg. K"
                Convert_to_Rankine = (Temperature) * K_TO_R      ' convert to deg. Rankine
            Case "deg. R"
                Convert_to_Rankine = Temperature
            Case Else
                ErrText = "An incorrect set of units was passed to the temperature"
                ErrText += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                ErrText += Space$(6) & TemperatureUnits
                Beep()
                MsgBox(ErrText, MsgBoxStyle.Exclamation, AFTAppName)
                Return Temperature
        End Select

        Select Case Convert_To_Units
            Case "deg. C"
                Convert_to_Rankine = (Convert_to_Rankine / K_TO_R) - 273.15      ' convert to deg. C
            Case "deg. F"
                Convert_to_Rankine = Convert_to_Rankine - 459.67      ' convert to deg. F
            Case "deg. K"
                Convert_to_Rankine = Convert_to_Rankine / K_TO_R      ' convert to deg. K
            ' The value is already in Rankine, so there is nothing to do.
            Case "deg. R"
            Case Else
                ErrText = "An incorrect set of units was passed to the temperature"
                ErrText += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                ErrText += Space$(6) & Convert_To_Units
                Beep()
                MsgBox(ErrText, MsgBoxStyle.Exclamation, AFTAppName)
                Return Convert_to_Rankine
        End Select

        Result = Convert_to_Rankine
        Return Result

    End Function
    ''' <summary>
    ''' Performs necessary unit conversions so that the user-specified units
    ''' match up properly with the altered variables.
    ''' </summary>
    Friend Sub CvrtVarLoss(ByVal LossType As Integer, ByVal VarConversion As Double, ByVal CurveFitConstants() As Double)
        '*****************************************************************************
        '*****************************************************************************


        Dim Index As Integer
        ' The array is changed in place; the caller's constants are overwritten. If the variable's
        ' new value is the old value times VarConversion, a term a*x^n keeps its result when a
        ' becomes a / VarConversion^n. Example: VarConversion = 2 turns a quadratic constant of 8
        ' into 2.
        If LossType = 2 Then

            CurveFitConstants(1) /= VarConversion ' Linear loss const
            CurveFitConstants(2) /= VarConversion ^ 2.0 ' Quad loss const
            ' Element 4 holds the exponent of the power term, so it must not be altered before
            ' this line.
            CurveFitConstants(3) /= VarConversion ^ CurveFitConstants(4)  ' Power loss const

        ElseIf LossType = 3 Then


            ' Polynomial terms 1 to 4 are scaled by the matching power. Element 0, the constant
            ' term, is left alone.
            For Index = 1 To 4
                CurveFitConstants(Index) /= VarConversion ^ Index
            Next

        End If


    End Sub

    ''' <summary>
    ''' Moves each unit with Status 1 to Status 2 and unchecks its list entry. Units at Status 0
    ''' stay at 0.
    ''' </summary>
    Friend Sub DeselectAllUnits(ByVal List As AFTCheckedListBox, ByVal FamilyType As Integer)
        '*****************************************************************************
        '*****************************************************************************

        Dim Index As Integer
        For Index = 1 To UnitFamily(FamilyType).NumUnits
            DisableUnits(FamilyType, Index)

            List.AFTListSetCheckedItem(Index, False)

        Next Index


    End Sub
    Friend Sub DisableUnits(ByVal FamilyType As Integer, ByVal Index As Integer)
        '*****************************************************************************
        '*****************************************************************************

        With UnitFamily(FamilyType).UnitType(Index)
            ' Only Status 1 changes. Status 0 units are never listed by FillAndSelectUnits and
            ' stay hidden.
            If .Status = 1 Then
                .Status = 2
            End If
        End With

    End Sub
    Friend Sub EnableUnits(ByVal FamilyType As Integer, ByVal Index As Integer)
        '*****************************************************************************
        '*****************************************************************************

        With UnitFamily(FamilyType).UnitType(Index)
            ' Only Status 2 is restored to 1. Status 0 is not raised by this call.
            If .Status = 2 Then
                .Status = 1    ' set status to valid
            End If
        End With

    End Sub
    ''' <summary>
    ''' Lists every unit with nonzero Status. Units with Status 1 are checked, and those with Status
    ''' 2 are listed unchecked. Each list entry carries its unit index as its item value.
    ''' </summary>
    Friend Sub FillAndSelectUnits(ByVal LocalControl As AFTCheckedListBox, ByVal FamilyType As Integer)
        '*****************************************************************************
        '*****************************************************************************
        If EXE_Mode Then
            ' In EXE_Mode, runtime errors in this routine are skipped silently and the next
            ' statement runs.
            On Error Resume Next
        End If

        ' Element 0 is a placeholder; real indices start at element 1. That is why the test below
        ' is "> 1" and the loop starts at 1.
        Dim SelList(0) As Integer

        With LocalControl
            .BindStart()

            Dim Index As Integer
            For Index = 1 To UnitFamily(FamilyType).NumUnits
                If UnitFamily(FamilyType).UnitType(Index).Status Then       ' 'valid' or 'defined skip'
                    .AFTListAdd(UnitFamily(FamilyType).UnitType(Index).Name, Index)
                    If UnitFamily(FamilyType).UnitType(Index).Status = 1 Then
                        ' Grows the array by one for each checked unit.
                        ReDim Preserve SelList(SelList.Count)
                        SelList(SelList.Count - 1) = Index
                    End If
                End If

            Next Index
            .BindEnd()
            ' Clears any prior selection before checking, so only Status 1 units end up checked.
            .SelectedItems.Clear()
            If SelList.Count > 1 Then
                For Index = 1 To SelList.Count - 1
                    .AFTListSetCheckedItem(SelList(Index), True)
                Next
            End If
        End With

    End Sub
    ''' <summary>
    ''' Walks family indices 0 to 37 and lists only families with FamilyStatus 1. The list value is
    ''' the family index, not the display position.
    ''' </summary>
    Friend Sub FillFamilyTypes(ByVal LocalControl As AFTListBox, ByVal ShowDefaults As Boolean)
        '*****************************************************************************
        '*****************************************************************************
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Index As Integer
        Dim DispText As String
        Dim TabStops() As Integer
        With LocalControl
            .BindStart()
            Index = 0
            Do
                If UnitFamily(Index).FamilyStatus = 1 Then

                    DispText = UnitFamily(Index).FamilyName
                    If ShowDefaults Then
                        ' The tab separates the family name from its preferred units. The tab stop
                        ' set below aligns this second column.
                        DispText &= vbTab & ParameterData.PreferredUnits(Index)
                    End If

                    .AFTListAdd(DispText, Index)

                End If
                Index += 1
            Loop Until Index > 37

            .BindEnd()
        End With

        ReDim TabStops(0)
        ' One tab stop at 130 places the preferred units column for every row.
        TabStops(0) = 130
        SetTabStopsInAFTListBox(LocalControl, TabStops)

    End Sub
    ' This procedure checks to see if the base area units are those defined by the user's
    ' parameter values for the diameter units. If this is not the case, it then prefixes
    ' the units with the user's defined base length units to create comprehensible units.
    ' If the base length units and base linear length units are not directly convertable,
    ' then returned units are of the form "(Base Length units)2"
    Friend Sub GetBaseArea(ByVal DiaUnits As String, ByRef BaseArea As Double, ByRef BaseAreaUnits As String)
        '*****************************************************************************
        '
        '   User wants to use a different length basis for input/output of areas:
        '
        '*****************************************************************************
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim DiamBase, AreaBase As String
        Dim UnitIndex As Integer
        AreaBase = ParameterData.PreferredUnits(1)

        ' Both base units equal inches; no conversion performed
        If DiaUnits = "inches" And AreaBase = "inches2" Then
            BaseAreaUnits = AreaBase
            Exit Sub
        ElseIf DiaUnits = EMPTY_VALUE Then
            ' No diameters have been defined yet. Default to no units, zero value
            ' for the function. This should never happen -- GetBaseArea should never be called
            ' when the diameter units are empty.
            BaseArea = 0.0#
            BaseAreaUnits = ""
        End If

        DiamBase = ""

        With UnitFamily(1)
            For UnitIndex = 1 To .NumUnits
                ' InStr matches substrings, so the first unit name that contains DiaUnits is
                ' taken, not only an exact match.
                If InStr(.UnitType(UnitIndex).Name, DiaUnits) > 0 Then
                    DiamBase = .UnitType(UnitIndex).Name
                    Exit For
                End If
            Next UnitIndex
        End With

        If DiamBase = "" Then
            BaseAreaUnits = "Sq. " & DiaUnits
            Exit Sub

        Else
            ' Converts through square feet: from the diameter-based area unit to ft^2, then from
            ' ft^2 to the preferred area unit.
            BaseArea = BaseArea * Convert_To_Feet_Squared(DiamBase) * Convert_From_Feet_Squared(AreaBase)
            BaseAreaUnits = AreaBase
        End If

    End Sub
    ''' <summary>
    ''' Gets the preferred units for the given family & unit system
    ''' </summary>
    ''' <param name="FamilyType">The unit family to get the preferred units for</param>
    ''' <param name="UnitSystem">The unit system to get the preferred units for</param>
    ''' <returns></returns>
    ''' <remarks>Returns a String containing the preferred units for the specified family & unit system</remarks>
    Public Function GetDefaultUnits(ByVal FamilyType As Integer, ByVal UnitSystem As Integer) As String
        '*****************************************************************************
        '*****************************************************************************

        GetDefaultUnits = UnitFamily(FamilyType).ReturnDefaultUnits(UnitSystem)

    End Function
    ''' <summary>
    ''' Returns the name of the units for a given family and a given index.
    ''' </summary>
    ''' <param name="FamilyType">The Family for which to retrieve units.</param>
    ''' <param name="UnitIndex">The index ot the units within the given FamilyType.</param>
    ''' <returns>The name of the requested units; if no units are found at the given index,
    ''' returns EMPTY_VALUE.</returns>
    ''' <remarks>**Do not call this method until units are loaded into the UnitFamily object.</remarks>
    Friend Function GetUnitFromIndex(ByVal FamilyType As Integer, ByVal UnitIndex As Integer) As String
        '*****************************************************************************
        '*****************************************************************************
        If FamilyType >= 0 And FamilyType <= 37 Then
            With UnitFamily(FamilyType)
                ' Index 0 passes this check and returns the name stored at UnitType(0).
                If UnitIndex >= 0 And UnitIndex <= .NumUnits Then
                    GetUnitFromIndex = UnitFamily(FamilyType).UnitType(UnitIndex).Name
                Else
                    GetUnitFromIndex = EMPTY_VALUE
                End If
            End With
        Else
            GetUnitFromIndex = EMPTY_VALUE
        End If

    End Function
    ''' <summary>
    ''' Returns index for a given units type and a given units name.
    ''' </summary>
    ''' <param name="FamilyType">The Family for which units are being sought.</param>
    ''' <param name="FindUnits">The name of the units to find</param>
    ''' <returns>The index of FindUnits; -1 if units name is not found</returns>
    ''' <remarks>**Do not call this method until units are loaded.</remarks>
    Public Function GetUnitIndex(ByVal FamilyType As Integer, ByVal FindUnits As String) As Integer
        '*****************************************************************************
        '*****************************************************************************
        Dim UnitIndex As Integer
        ' Return convention: -1 means not found, 0 means found but its Status is 0, and a positive
        ' value is the unit index. The first matching name wins.
        GetUnitIndex = -1

        With UnitFamily(FamilyType)
            For UnitIndex = 1 To .NumUnits
                If FindUnits = .UnitType(UnitIndex).Name Then
                    ' A Status 0 unit reports 0 rather than its index, so callers cannot tell
                    ' which entry matched.
                    If .UnitType(UnitIndex).Status = 0 Then
                        Return 0
                    Else
                        Return UnitIndex
                    End If
                End If
            Next
        End With
    End Function
    ''' <summary>
    ''' Returns the Status of the unit at the given index
    ''' </summary>
    ''' <param name="FamilyType">The Family for which units are being sought.</param>
    ''' <param name="Index">The index of the FindUnits, from GetUnitIndex</param>
    ''' <returns>The Status of Units 1 or 2</returns>
    ''' <remarks>
    ''' **Do not call this method until units are loaded.
    '''</remarks>
    Public Function GetUnitStatus(ByVal FamilyType As Integer, ByVal Index As Integer) As Integer
        '*****************************************************************************
        '*****************************************************************************

        With UnitFamily(FamilyType)
            GetUnitStatus = .UnitType(Index).Status
        End With


    End Function
    Public Function GetUnitFamilyStatus(ByVal FamilyType As Integer) As Integer
        '*****************************************************************************
        '*****************************************************************************

        GetUnitFamilyStatus = UnitFamily(FamilyType).FamilyStatus

    End Function
    ''' <summary>
    ''' Gets the name of the unit family specified by the given id
    ''' </summary>
    ''' <param name="FamilyType">The id of the unit family which will be returned</param>
    ''' <returns>A String giving the name of the unit family; an empty string if the unit family id is invalid</returns>
    Public Function GetUnitFamilyName(ByVal FamilyType As Integer) As String

        If FamilyType >= 0 And FamilyType <= 37 Then
            GetUnitFamilyName = UnitFamily(FamilyType).FamilyName
        Else : GetUnitFamilyName = ""
        End If


    End Function
    ''' <summary>
    ''' Gets the index of the unit family specified by the given name
    ''' </summary>
    ''' <param name="FamilyName">The name of the unit family which will be returned</param>
    ''' <returns>An integer giving the index of the unit family; -1 if the unit family name is invalid</returns>
    Public Function GetUnitFamilyFromName(ByVal FamilyName As String) As Integer
        '*****************************************************************************
        '*****************************************************************************
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Index As Integer

        ' Verify that desired unit family is present
        For Index = 0 To 37
            ' The comparison is case-insensitive under Option Compare Text. The first family whose
            ' name matches is returned.
            If FamilyName = UnitFamily(Index).FamilyName Then
                Return Index
            End If
        Next

        Return -1

    End Function

#End Region

#Region "Verify Unit Strings"


    'Determines whether the given units string is an enthalpy
    Public Function IsEnthalpyUnits(ByVal UnitText As String) As Integer
        '*****************************************************************************
        '*****************************************************************************
        If IsUnitsInFamily(21, UnitText) Then
            Return 1
        Else : Return 0
        End If

    End Function
#End Region

End Module
