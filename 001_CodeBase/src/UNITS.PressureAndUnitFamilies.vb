Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module UNITS

    ' Status of a unit family or unit type.
    Public Const UF_NOT_DEFINED As Integer = -1
    Public Const UF_DISABLED As Integer = 0
    Public Const UF_ENABLED As Integer = 1

    ' Unit families used here: the last one, area and diameter.
    Public Const UNIT_F_FL As Integer = NUM_UNITS
    Public Const UNIT_A_A As Integer = AREA_UNITS
    Public Const UNIT_D As Integer = DIAMETER_UNITS

    ' How a pressure is given: as a pressure (1) rather than a head.
    Public Enum PdatumTypeEnum
        pdatTypeActual = 1
    End Enum

    'DESCRIPTION:
    'This module contains declarations and routines to handle
    'units conversion for the program. Also included are routines
    'to setup the unit types used by the program

    'Revision History:
    '3.24.2005 - A global constant, K_TO_R, was added for consistancy


    'Module level variables

    'Store all the unit types - will be dimensioned to the number
    'of unit types (families)


    ''' <summary>
    ''' All conversion goes through psia, from the source units to psia and then from psia to the
    ''' target units. Gauge units add the ambient on the way in and subtract it on the way out.
    ''' </summary>
    Public Function ConvertPressure(ByVal Pressure As Single, ByVal PressureUnits As String, ByVal Convert_To_Units As String, Optional ByVal LocalPAmbient As Single = -1) As Single

        'DESCRIPTION:
        'Accepts a pressure variable and the pressure units, then returns a 
        'converted pressure variable with the pressure in the converted units
        'Valid units are:
        '
        '   atm
        '   bar
        '   barG
        '   cm H2O std.
        '   cm H2O std. (g)
        '   dyn/cm2 (g)
        '   dyn/cm2
        '   ft. H2O std.
        '   ft. H2O std. (g)
        '   in. H2O std.
        '   in. H2O std. (g)
        '   in. Hg
        '   in. Hg (g)
        '   kg/cm2
        '   kg/cm2 (g)
        '   kPa
        '   kPa (g)
        '   m H2O std.
        '   m H2O std. (g)
        '   mbar
        '   mbarG
        '   mm Hg
        '   mm Hg (g)
        '   mm H2O std.
        '   mm H2O std. (g)
        '   MPa
        '   MPa (g)
        '   Pascals
        '   Pascals (g)
        '   psia
        '   psig
        '   psi
        '   psf
        '   psfa
        '   psfg
        '   psid
        '   psfd
        '   
        'REVISION HISTORY:
        'April 28, 1997 - This routine is verified using the test function
        'TestPressureConversion.
        'May 9, 1997 - Kg/cm^2 and kPa (g) were incorreclty selected for
        'absolute pressures in IsPressAbsolute.
        'June 30, 1997 - Corrected routine to convert directly
        'between kg/cm2, dyn/cm2, kPa, kPa (g), MPa, MPa (g),
        'Pascals, Pascals (g), m H2O std., and m H2O std. (g).
        'Previously these units where incorrectly converted to absolute
        'pressure for relative pressure. This caused the routine to
        'fail when units where converted from kg/cm2, dyn/cm2, kPa,
        'kPa (g), MPa, MPa (g), Pascals, Pascals (g), m H2O std.,
        'm H2O std. (g), to the same units.
        '9.1.97 - Modified to work with Units structure
        'September 9, 1997 - Now accepts special value flags. Previously, this routine incorrectly
        'assumed that -1 indicated that a pressure was absolute or relative. For this
        'version, any negative number is assumed to be a special value flag.
        '
        'PARAMETERS:
        'LocalPAmbient - If this value is non-negative, then it is used for local calculations
        'of absolute pressure. This allows a routine to ask a user for a preferred pressure
        'value to use as ambient in cases of unknown conditions.
        '
        'SEE ALSO:
        'ConvertTemperature
        'FillFamilyTypes
        'GetBaseArea
        'GetDefaultUnits
        'GetUnitFromIndex
        'GetUnitIndex
        'GetUnitStatus
        'IsPressAbsolute
        'UnitFamily
        'also see the instructions in MODULE1.BAS


        Dim Absolute As Integer
        ' Both factors hold psi per one unit of the named pressure. Multiplying by
        ' Convert_From_6_499A goes to psi and dividing by ConvertTo6_499A comes back. Example: 100
        ' kPa times 0.1450377 is 14.50377 psia.
        Dim Convert_From_6_499A As Single
        Dim ConvertTo6_499A As Single
        Dim PAbs As Single
        Dim Message As String


        'If a special value flag has been entered, skip conversion and return special value
        If Pressure < COMMON.GetSpecialOutputFlags(0, True) Then
            ' Any value below the threshold from GetSpecialOutputFlags is passed back before the
            ' unit names are checked. Flags therefore never get a units warning or an ambient
            ' offset.
            ConvertPressure = Pressure
            Exit Function
        End If


        'Trim any leading and trailing white space
        PressureUnits = Trim(PressureUnits)
        Convert_To_Units = Trim(Convert_To_Units)

        'If the units were set as blank strings use psia
        If Len(PressureUnits) = 0 Then PressureUnits = "psia"
        ' Blank units on either side mean psia, so an empty pair returns the value unchanged.
        If Len(Convert_To_Units) = 0 Then Convert_To_Units = "psia"

        'Convert the pressure to the internal pressure - psia
        If PressureUnits = "psia" Then

            'The internal pressure is already in psia so just set the pressure
            PAbs = Pressure

        Else

            'Find the conversion from pressure units to psia
            Absolute = IsPressAbsolute(PressureUnits)

            Select Case PressureUnits
                Case "atm"
                    Convert_From_6_499A = 14.69598
                Case "bar", "barG"
                    Convert_From_6_499A = 14.50377
                Case "cm H2O std.", "cm H2O std. (g)"
                    Convert_From_6_499A = 0.0142229535
                Case "dyn/cm2", "dyn/cm2 (g)"
                    Convert_From_6_499A = 0.00001450377
                Case "ft. H2O std.", "ft. H2O std. (g)"
                    Convert_From_6_499A = 0.4335275
                Case "in. H2O std.", "in. H2O std. (g)"
                    Convert_From_6_499A = 0.0361263
                Case "in. Hg", "in. Hg (g)"
                    Convert_From_6_499A = 0.4911548
                Case "kg/cm2", "kg/cm2 (g)"
                    Convert_From_6_499A = 14.22334
                Case "kPa", "kPa (g)"
                    Convert_From_6_499A = 0.1450377
                Case "m H2O std.", "m H2O std. (g)"
                    Convert_From_6_499A = 1.4222953
                Case "mbar", "mbarG"
                    Convert_From_6_499A = 1.450377 * 10 ^ -2
                Case "mm Hg", "mm Hg (g)"
                    Convert_From_6_499A = 0.01933678
                ' Option Compare Text makes these Select Case matches case-insensitive, so "KPA"
                ' is taken as "kPa". Outer blanks were trimmed above, but inner spacing and
                ' punctuation must match exactly.
                Case "mm H2O std.", "mm H2O std. (g)"
                    Convert_From_6_499A = 0.0014222953
                Case "MPa", "MPa (g)"
                    Convert_From_6_499A = 145.0377
                Case "Pascals", "Pascals (g)"
                    Convert_From_6_499A = 1.450377 * 10 ^ -4
                ' IsPressAbsolute lists psid and psfd as absolute, so a differential value is only
                ' scaled and never offset by ambient.
                Case "psid"
                    Convert_From_6_499A = 1
                Case "psi"
                    Convert_From_6_499A = 1.0
                Case "psia", "psig"
                    Convert_From_6_499A = 1
                Case "psf"
                    Convert_From_6_499A = 1 / 144
                Case "psfa", "psfg"
                    Convert_From_6_499A = 1 / 144
                Case "psfd"
                    Convert_From_6_499A = 1 / 144
                Case Else

                    Message = "An incorrect set of units was passed to the pressure" _
                        & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                    Message = Message & Space(6) & PressureUnits

                    ShowMessage(Message, vbExclamation, vbOKOnly, -1)

                    ' On an unknown source unit the input comes back unchanged after the warning.
                    ' The caller gets no other sign of failure.
                    ConvertPressure = Pressure
                    Exit Function

            End Select


            'Convert the pressure to the internal units - psia
            'First check to see if this pressure is to
            'be treated as an absolute pressure or a gauge
            'pressure
            If Absolute = True Then

                'This is an absolute pressure, this does not
                'need to be adjusted for atmospheric pressure
                PAbs = Convert_From_6_499A * Pressure

            Else

                'This is a gauge pressure, it needs to be adjusted
                'for atmospheric pressure. Use the local pressure if
                'available for calculation, else use the global variable
                If LocalPAmbient >= 0 Then
                    ' LocalPAmbient must be in psia, because it is added after the value has been
                    ' scaled to psi. Example: 10 psig with an ambient of 14.696 gives 24.696 psia.
                    ' Zero counts as a real ambient; only a negative value falls back to the
                    ' system ambient.
                    PAbs = Convert_From_6_499A * Pressure + LocalPAmbient
                Else
                    PAbs = Convert_From_6_499A * Pressure + COMPDATA.SystemData.PAmbientPSIA
                End If

            End If

        End If


        ' A psia target needs no lookup, so PAbs is returned as computed. This also covers a blank
        ' target.
        If Convert_To_Units = "psia" Then

            'The units are already in psia - set the converted
            'pressure variable and exit the function
            ConvertPressure = PAbs
            Exit Function

        End If

        'Find the conversion from psia to pressure units
        Absolute = IsPressAbsolute(Convert_To_Units)
        ' This table must stay identical to the source table above. A unit added to only one of
        ' them will convert in one direction and warn in the other.
        Select Case Convert_To_Units
            Case "atm"
                ConvertTo6_499A = 14.69598
            Case "bar", "barG"
                ConvertTo6_499A = 14.50377
            Case "cm H2O std.", "cm H2O std. (g)"
                ConvertTo6_499A = 0.0142229535
            Case "dyn/cm2", "dyn/cm2 (g)"
                ConvertTo6_499A = 0.00001450377
            Case "ft. H2O std.", "ft. H2O std. (g)"
                ConvertTo6_499A = 0.4335275
            Case "in. H2O std.", "in. H2O std. (g)"
                ConvertTo6_499A = 0.0361263
            Case "in. Hg", "in. Hg (g)"
                ConvertTo6_499A = 0.4911548
            Case "kg/cm2", "kg/cm2 (g)"
                ConvertTo6_499A = 14.22334
            Case "kPa", "kPa (g)"
                ConvertTo6_499A = 0.1450377
            Case "m H2O std.", "m H2O std. (g)"
                ConvertTo6_499A = 1.4222953
            Case "mbar", "mbarG"
                ConvertTo6_499A = 1.450377 * 10 ^ -2
            Case "mm Hg", "mm Hg (g)"
                ConvertTo6_499A = 0.01933678
            Case "mm H2O std.", "mm H2O std. (g)"
                ConvertTo6_499A = 0.0014222953
            Case "MPa", "MPa (g)"
                ConvertTo6_499A = 145.0377
            Case "Pascals", "Pascals (g)"
                ConvertTo6_499A = 1.450377 * 10 ^ -4
            Case "psid"
                ConvertTo6_499A = 1
            Case "psi"
                ConvertTo6_499A = 1.0
            Case "psia", "psig"
                ConvertTo6_499A = 1
            Case "psf"
                ConvertTo6_499A = 1 / 144
            Case "psfa", "psfg"
                ConvertTo6_499A = 1 / 144
            Case "psfd"
                ConvertTo6_499A = 1 / 144
            Case Else

                Message = "An incorrect set of units was passed to the pressure" _
                    & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Message = Message & Space(6) & Convert_To_Units

                ShowMessage(Message, vbExclamation, vbOKOnly, -1)

                ' This returns the original Pressure in its original units, not the psia value
                ' already computed, so a bad target name leaves the caller's value untouched.
                ConvertPressure = Pressure
                Exit Function

        End Select

        'Convert the pressure
        'Is this pressure to be converted to an absolute pressure or a gauge
        'pressure?
        If Absolute = True Then

            'The pressure is an absolute pressure, no adjustment
            'for atmospheric pressure is needed
            PAbs = PAbs / ConvertTo6_499A

        Else

            'The pressure is a gauge pressure, it needs to be adjusted
            'for atmospheric pressure. Convert using the local pressure if
            'available for calculation, else use the global variable
            If LocalPAmbient >= 0 Then
                ' The same ambient must be used here as on the way in, or converting a gauge value
                ' to its own units will not return the input. Example: 24.696 psia less 14.696 is
                ' 10 psi, and 10 divided by 0.1450377 is about 68.95 kPa (g).
                PAbs = (PAbs - LocalPAmbient) / ConvertTo6_499A
            Else
                PAbs = (PAbs - COMPDATA.SystemData.PAmbientPSIA) / ConvertTo6_499A
            End If

        End If


        ConvertPressure = PAbs


    End Function

    ''' <summary>
    ''' All conversion goes through Rankine. K_TO_R is the size of one kelvin in Rankine degrees.
    ''' </summary>
    Public Function ConvertTemperature(ByVal Temperature As Single, ByVal TemperatureUnits As String, ByVal Convert_To_Units As String) As Single

        'DESCRIPTION:
        'Accepts a temperature variable and the temperature units
        '(rankine, fahrenheit, celsius, kelvin) and returns
        'a converted temperature variable with the temperature
        'variable in the converted temperature units.
        '
        'REVISION HISTORY:
        'April 28, 1997 - Tested by use of the TestTemperatureConversion
        'function.
        '9.1.97 - Modified to work with Units structure
        'June 16, 1997 - Modified to handle previously unknown temperature
        'units. Generated a message indicating the problem.
        'January 28, 1998 - Modified Rankine conversion constant
        'using a more precise value
        '
        'PARAMETERS:
        'Temperature - Contains the temperature value
        'in the temperature units.
        '
        'SEE ALSO:
        'ConvertPressure
        'FillFamilyTypes
        'GetDefaultUnits
        'GetUnitFromIndex
        'GetUnitIndex
        'GetUnitStatus
        'UnitFamily
        'also see the instructions in MODULE1.BAS


        Dim Convert_From_Rankine As Single
        Dim Message As String

        'If a special ouput flag was passed, don't convert it
        If Temperature < COMMON.GetSpecialOutputFlags(0, True) Then

            ' Special flags are returned before the unit names are checked, so they never get a
            ' warning or a Rankine offset.
            ConvertTemperature = Temperature
            Exit Function

        End If

        'Trim any leading and trailing white space
        TemperatureUnits = Trim(TemperatureUnits)
        Convert_To_Units = Trim(Convert_To_Units)

        'If the units were set as blank strings use rankine
        If Len(TemperatureUnits) = 0 Then TemperatureUnits = "deg. R"
        If Len(Convert_To_Units) = 0 Then Convert_To_Units = "deg. R"

        'Check whether the units are the same
        If TemperatureUnits = Convert_To_Units Then

            'Same units are coincident, avoid round-off errors
            ConvertTemperature = Temperature
            ' Identical names skip both Select blocks. Matching unit strings therefore return the
            ' input unchanged, even when neither is a recognised name.
            Exit Function

        End If

        'First, convert the temperature to the conversion units - rankine
        Select Case TemperatureUnits
            Case "deg. C"
                ' Celsius goes through kelvin. For example, 100 deg. C is 373.15 K, times 1.8
                ' gives 671.67 deg. R, and 671.67 - 459.67 gives 212 deg. F on the way out.
                Convert_From_Rankine = (Temperature + 273.15) * K_TO_R
            Case "deg. F"
                Convert_From_Rankine = Temperature + 459.67
            Case "deg. K"
                Convert_From_Rankine = Temperature * K_TO_R
            Case "deg. R"
                Convert_From_Rankine = Temperature
            Case Else

                Message = "An incorrect set of units was passed to the temperature" _
                    & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Message = Message & Space(6) & TemperatureUnits

                ShowMessage(Message, vbExclamation, vbOKOnly, -1)

                ConvertTemperature = Temperature
                Exit Function

        End Select


        'Now convert the temperature from the converted unit to the
        'unit we want
        Select Case Convert_To_Units
            Case "deg. C"
                Convert_From_Rankine = (Convert_From_Rankine / K_TO_R) - 273.15
            Case "deg. F"
                Convert_From_Rankine = Convert_From_Rankine - 459.67
            Case "deg. K"
                Convert_From_Rankine = Convert_From_Rankine / K_TO_R
            Case "deg. R"
                'Set above
            Case Else

                ' Unlike ConvertPressure, a bad target name here returns the value already
                ' converted to Rankine, not the input.
                Message = "An incorrect set of units was passed to the temperature" _
                    & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Message = Message & Space(6) & Convert_To_Units

                ShowMessage(Message, vbExclamation, vbOKOnly, -1)

                'Failed to convert, return the value in rankine
                ConvertTemperature = Convert_From_Rankine
                Exit Function
        End Select

        ConvertTemperature = Convert_From_Rankine

    End Function

    ''' <summary>
    ''' Loss types other than 2 and 3 leave the constants unchanged. The caller's array is changed
    ''' in place.
    ''' </summary>
    Public Sub CvrtVarLoss(ByRef LossType As Integer, ByRef VarConversion As Single, ByRef CurveFitConstants() As Single)

        'DESCRIPTION:
        'Accepts a conversion constant and then divides the loss
        'curve fit constants by the conversion constant to the
        'proper power

        'NOTES:
        'The conversion constant is the square root of the conversion
        'constant that one might expect (ie it is the same type of
        'constant as you would use to convert velocity or volume flow
        'rate), therefore, to properly relate the loss curve fit constants
        'to the conversion constant, each term in the curve fit equation
        'is divided to the proper power.

        Dim CurveFitIndex As Integer   'Index to the curve fit constants

        'Use the proper equation depending on the loss curve
        'fit type
        If LossType = 2 Then

            'Use the unknown DP equation
            CurveFitConstants(1) = CurveFitConstants(1) / (VarConversion)
            CurveFitConstants(2) = CurveFitConstants(2) / (VarConversion ^ 2)
            ' For type 2, element 4 holds the exponent of the third term. It is read but not
            ' scaled, and elements 1 to 4 must exist. Element 0 is never touched.
            CurveFitConstants(3) = CurveFitConstants(3) / (VarConversion ^ CurveFitConstants(4))

        ElseIf LossType = 3 Then

            'Use the loss equation as a polynomial expression
            For CurveFitIndex = 1 To 4

                ' Dividing term i by VarConversion^i keeps k*Q^i unchanged when the flow variable
                ' is multiplied by VarConversion. Example with VarConversion = 2: the constants
                ' are divided by 2, 4, 8 and 16. A zero VarConversion gives Infinity or NaN rather
                ' than an error.
                CurveFitConstants(CurveFitIndex) = CurveFitConstants(CurveFitIndex) / (VarConversion ^ CurveFitIndex)

            Next CurveFitIndex

        End If


    End Sub

    ''' <summary>
    ''' Only units 1 through NumUnits are visited, so slot 0 is never changed. Units that are not
    ''' UF_ENABLED keep their status.
    ''' </summary>
    Public Sub DeselectAllUnits(ByRef FamilyType As Integer)

        'DESCRIPTION:
        'Accepts the unit family type (such as mass (UNIT_M), etc.)
        'and then disables all the unit types for that family

        Dim Index As Integer


        For Index = 1 To UnitFamily(FamilyType).NumUnits
            DisableUnits(FamilyType, Index)
        Next Index

    End Sub

    Public Sub DisableUnits(ByRef FamilyType As Integer, ByRef Index As Integer)

        'DESCRIPTION:
        '
        'Accepts the unit family type (such as mass (UNIT_M), etc.)
        'and then disables the unit type of that unit family denoted by
        'index. If the unit types are already disabled, then the
        'status is not changed.
        '
        'NOTES:
        'This sub routine is meant to be passed the family types
        'such as UNIT_F_F. The family types list the Units structures
        'that it contains. These include mass, velocity, etc. These
        'unit types in turn contain the unit types for the family types,
        'such as feet/second within the velocity unit type. The unit
        'types can be disabled or enabled. This sub routine disables
        'the unit types.
        '
        'SEE ALSO:
        'DeselectAllUnits
        'EnableUnits
        'also see the instructions in MODULE1.BAS


        'if the unit is already disabled, don't change the status
        With UnitFamily(FamilyType).UnitType(Index)
            ' Only UF_ENABLED moves to UF_DISABLED, so a UF_NOT_DEFINED unit is never changed by
            ' this call.
            If .Status = UF_ENABLED Then .Status = UF_DISABLED
        End With

    End Sub

    Public Sub EnableUnits(ByRef FamilyType As Integer, ByRef Index As Integer)

        'DESCRIPTION:
        '
        'Accepts the unit family type (such as mass (UNIT_M), etc.)
        'and then enables the unit type of that unit family denoted by
        'index. If the unit types are already enabled, then the
        'status is not changed.
        '
        'NOTES:
        'This sub routine is meant to be passed the family types
        'such as UNIT_F_F. The family types define the Units structures
        'that it contains. These include unit types for mass, velocity, etc.
        'These unit types in turn contain the unit types for the family types,
        'such as feet/second within the velocity unit type. The unit
        'types can be disabled or enabled. This sub routine enables
        'the unit types.
        '
        'SEE ALSO:
        'DeselectAllUnits
        'DisableUnits
        'also see the instructions in MODULE1.BAS

        'if the unit is already enabled, don't change the status
        With UnitFamily(FamilyType).UnitType(Index)

            ' Only UF_DISABLED moves to UF_ENABLED, so a UF_NOT_DEFINED unit never becomes enabled
            ' here.
            If .Status = UF_DISABLED Then .Status = UF_ENABLED
        End With

    End Sub

    Public Sub FillAndSelectUnits(ByRef LocalControl As AFTCheckedListBox, ByRef FamilyType As Integer)

        'DESCRIPTION:
        'Accepts a check listbox control and a unit family type such as UNIT_H.
        'Then this routine will fill the passed control with all the unit
        'types for the passed unit family set as enabled and select the
        'units in the control that are set as default.

        Dim Index As Integer

        ' Errors are suppressed only when EXE_Mode is True. Otherwise a bad FamilyType or index is
        ' raised to the caller.
        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        'start fast adds
        With LocalControl
            .BindStart()

            'Load the unit types into the checklist
            For Index = 1 To UnitFamily(FamilyType).NumUnits

                ' Disabled units are still listed; only UF_NOT_DEFINED ones are left out. The unit
                ' index is stored with each item, so list positions need not match unit indexes.
                If UnitFamily(FamilyType).UnitType(Index).Status <> UF_NOT_DEFINED Then

                    'Now that these units are supported, we need to always show them
                    .AFTListAdd(UnitFamily(FamilyType).UnitType(Index).Name & "",
                                Index)


                End If

            Next Index

            .BindEnd()



            'Select the units that are enabled
            For Index = 1 To UnitFamily(FamilyType).NumUnits
                ' Checks are set in a second pass after BindEnd and are looked up by unit name. A
                ' checked box therefore means UF_ENABLED.
                If UnitFamily(FamilyType).UnitType(Index).Status = UF_ENABLED Then
                    .SetItemChecked(.AFTListGetIndex(UnitFamily(FamilyType).UnitType(Index).Name), True)
                End If
            Next Index
            ' This clears the highlight but leaves the checks in place.
            .SelectedIndex = -1

        End With

    End Sub

    Public Sub FillFamilyTypes(ByRef LocalControl As AFTListBox, ByRef ShowDefaults As Boolean,
                               ByRef RemoveWordUnits As Boolean)

        'DESCRIPTION:
        'Accepts a list box control and then loads unit families that have
        'a status of UF_ENABLED.

        'Revision hisory:
        'Jan. 4, 2000 - Added option to show default units in unit family box

        Dim FamilyIndex As Integer
        Dim LbCaption As String

        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        With LocalControl

            .BindStart()

            'Load the unit types into the checklist
            For FamilyIndex = 0 To UNIT_F_FL

                'Only show enabled unit families
                If UnitFamily(FamilyIndex).FamilyStatus = UF_ENABLED Then

                    'Determine whether or not to show the preferred default used
                    'by DEFLT.CSV
                    LbCaption = UnitFamily(FamilyIndex).FamilyName

                    'Remove the word "Units" from the end of the caption if requestred
                    If RemoveWordUnits = True Then LbCaption = Strings.Replace(LbCaption, " Units", "")

                    ' Replace above removes every " Units" in the name, not only a trailing one.
                    ' PreferredUnits is indexed by family number, so it needs an entry for every
                    ' family up to UNIT_F_FL. The tab separates the name from the preferred unit
                    ' within one item.
                    If ShowDefaults = True Then LbCaption = LbCaption & vbTab & COMPDATA.ParameterData.PreferredUnits(FamilyIndex)

                    'Add the caption
                    .AFTListAdd(LbCaption, FamilyIndex)


                End If

            Next FamilyIndex
            'String the calls together for faster speed
            .BindEnd()

        End With

    End Sub

    Public Sub GetBaseArea(ByRef DiaUnits As String, ByRef BaseArea As Single, ByRef BaseAreaUnits As String)

        'DESCRIPTION:
        'Accepts base area diameter units and the base diameter variable
        'Then returns the base area. The defaults are given in inches. The user
        'can input in feet or inches and can also specify what result
        'is desired with BaseAreaUnits. "None" may be passed as the DiaUnits.
        'This will cause the base area to be zero.
        '
        'NOTES:
        'This function assumes that the units for status report diameters are given
        'in inches. If the units are to be any different on output, just modify
        'the UNIT_MM family structure to accept a different status report diameter
        'unit length.
        '
        'PARAMETERS:
        'DiaUnits - Inputs the units for the unit diameter
        'BaseArea - Outputs the base area in the user preferred units
        '
        'SEE ALSO:
        'FillUnitsDlgBox
        'SetConnectionType
        'also see the instructions in MODULE1.BAS


        Dim Index As Integer
        Dim FoundUnits As String     'Contains the results of our search for the
        'units
        Dim LocalBaseAreaUnits As String

        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        ' The result is always in the preferred area units of UNIT_A_A. The incoming value of
        ' BaseAreaUnits is never read; it is output only.
        LocalBaseAreaUnits = COMPDATA.ParameterData.PreferredUnits(UNIT_A_A)

        'Check for special condition where the diameter units and the base area units
        'are inches and inches^2
        If DiaUnits = "inches" And LocalBaseAreaUnits = "inches2" Then

            BaseAreaUnits = LocalBaseAreaUnits
            ' BaseArea is returned unchanged here, because inches already give inches2 without
            ' scaling.
            Exit Sub

        End If

        'Check for special condition where the diameter is zero
        If DiaUnits = "None" Then
            BaseArea = 0.0#
            BaseAreaUnits = ""
            Exit Sub
        End If

        'find the units
        FoundUnits = ""
        With UnitFamily(UNIT_D)
            For Index = 1 To .NumUnits
                ' The match is a case-insensitive substring test, and the first hit wins. A short
                ' DiaUnits can therefore pick a longer unit name that contains it.
                If InStr(.UnitType(Index).Name, DiaUnits, CompareMethod.Text) > 0 Then
                    FoundUnits = .UnitType(Index).Name
                    Exit For
                End If
            Next Index
        End With
        If FoundUnits = "" Then
            ' With no matching diameter unit, BaseArea is left unscaled and is only labelled.
            BaseAreaUnits = "Sq. " & DiaUnits
        Else
            'Convert to the preferred base area units
            BaseArea = BaseArea * Convert_To_Feet_Squared(FoundUnits) *
                       Convert_From_Feet_Squared(LocalBaseAreaUnits)
            BaseAreaUnits = LocalBaseAreaUnits
        End If


    End Sub

    ''' <summary>
    ''' No range check is made here on FamilyType or UnitSystem.
    ''' </summary>
    Public Function GetDefaultUnits(ByRef FamilyType As Integer, ByRef UnitSystem As Integer) As String

        'DESCRIPTION:
        'Accepts the unit family type (such as UNIT_M) and a unit system
        '(such as UNIT_SYS_ENG - see Input.bas), then returns the default
        'unit type for this family and unit system. For example
        'GetDefaultUnits(UNIT_M,UNIT_SYS_ENG) would return lbm.
        'The enabled status for this unit type is not used for this function.
        '
        'NOTES:
        'The unit family status is NOT used in these functions. Therefore
        'the status variable for the unit families should be checked before
        'a unit family is used by the program.
        '
        'SEE ALSO:
        'ConvertPressure
        'ConvertTemperature
        'GetBaseArea
        'GetUnitFromIndex
        'GetUnitIndex
        'GetUnitStatus
        'UnitFamily
        'also see the instructions in MODULE1.BAS

        GetDefaultUnits = UnitFamily(FamilyType).DefaultUnits(UnitSystem)

    End Function

    Public Function GetUnitFromIndex(ByRef FamilyType As Integer, ByRef UnitIndex As Integer) As String

        'DESCRIPTION:
        'Accepts a unit family type (such as UNIT_M) and an index to it's
        'unit type, then returns the description
        'of the unit type. For example
        'GetUnitFromIndex(UNIT_M,4) would return lbm. If there is
        'no description set, then "None" is returned
        '
        'NOTES:
        'This was previously defined as "GetValidUnitFromIndex"
        'The enabled status for this unit type is not used in this function.
        'SEE ALSO:
        'ConvertPressure
        'ConvertTemperature
        'FillAndSelectUnits
        'GetBaseArea
        'GetDefaultUnits
        'GetUnitIndex
        'GetUnitStatus
        'IsUnitsInFamily
        'UnitFamily
        'also see the instructions in MODULE1.BAS

        Dim Temp As String

        If FamilyType >= 0 And FamilyType <= UNIT_F_FL Then
            With UnitFamily(FamilyType)
                ' Index 0 is accepted here, while the fill and search loops start at 1.
                ' Out-of-range values give the text None rather than an error.
                If UnitIndex >= 0 And UnitIndex <= .NumUnits Then
                    Temp = UnitFamily(FamilyType).UnitType(UnitIndex).Name
                Else
                    Temp = "None"
                End If
            End With
        Else
            Temp = "None"
        End If
        GetUnitFromIndex = Temp

    End Function

    Public Function GetUnitIndex(ByRef FamilyType As Integer, ByRef FindUnits As String) As Integer

        'DESCRIPTION:
        'Accepts a unit family type (such as UNIT_M or UNIT_V) and a unit
        'type such as lbm or m3/s. Then returns the index for that particular
        'unit available for that family. If the units are not found then
        '-1 is returned. If the units were found but were disabled,
        '0 is returned. For example GetUnitIndex(UNIT_M,"lbm") would return
        '3 if the index to lbm was 3.
        '
        'SEE ALSO:
        'ConvertPressure
        'ConvertTemperature
        'GetBaseArea
        'GetDefaultUnits
        'GetUnitFromIndex
        'GetUnitStatus
        'UnitFamily
        'also see the instructions in MODULE1.BAS


        Dim Index As Integer

        ' -1 means not found and 0 means found but UF_DISABLED, so 0 is never a usable index. A
        ' UF_NOT_DEFINED unit still returns its own index.
        GetUnitIndex = -1

        With UnitFamily(FamilyType)
            For Index = 1 To .NumUnits
                ' This is an exact but case-insensitive match under Option Compare Text. FindUnits
                ' is not trimmed, and the first match wins.
                If FindUnits = .UnitType(Index).Name Then
                    'found unit type
                    If (.UnitType(Index).Status = UF_DISABLED) Then
                        'units disabled
                        GetUnitIndex = 0
                    Else
                        GetUnitIndex = Index
                    End If
                    Exit For
                End If
            Next Index
        End With

    End Function

    Public Function GetUnitStatus(ByRef FamilyType As Integer, ByRef Index As Integer) As Integer

        'DESCRIPTION:
        '
        'Accepts the unit family type (such as UNIT_M, etc.)
        'and the index to the unit type set in the structure and returns the
        'status of that unit type and family.
        '
        'SEE ALSO:
        'GetUnitIndex
        'also see the instructions in MODULE1.BAS


        GetUnitStatus = UnitFamily(FamilyType).UnitType(Index).Status

    End Function

    Public Function GetUnitFamilyStatus(ByRef FamilyType As Integer) As Integer

        'DESCRIPTION:
        '
        'Accepts the unit family type (such as UNIT_M, etc.)
        'and returns the status of that unit type.
        'SEE ALSO:
        'also see the instructions in MODULE1.BAS

        GetUnitFamilyStatus = UnitFamily(FamilyType).FamilyStatus

    End Function

    Public Function GetUnitFamilyName(ByRef FamilyType As Integer) As String

        'DESCRIPTION:
        '
        'Accepts the unit family type (such as UNIT_M, etc.)
        'and returns it's name
        'SEE ALSO:
        'also see the instructions in MODULE1.BAS


        If FamilyType >= 0 And FamilyType <= 40 Then
            ' Families 0 to 40 are read; any other value gives an empty name.
            GetUnitFamilyName = UnitFamily(FamilyType).FamilyName
        Else
            GetUnitFamilyName = ""
        End If

    End Function

    Public Function GetUnitFamilyFromName(ByRef FamilyName As String) As Integer

        'DESCRIPTION:
        '
        'Accepts the unit family name (such as Mass, Temperature, etc.)
        'and returns it's unit family type. Returns -1 if the name was not found

        Dim Index As Integer

        ' Errors are suppressed only when EXE_Mode is True.
        If GlobalMod.EXE_Mode = True Then On Error Resume Next

        For Index = 0 To UNIT_F_FL
            ' This is an exact, case-insensitive match. The lowest family number with that name
            ' wins, and -1 means none was found.
            If FamilyName = UnitFamily(Index).FamilyName Then
                GetUnitFamilyFromName = Index
                Exit Function
            End If
        Next Index

        'Not found
        GetUnitFamilyFromName = -1

    End Function

    ''' <summary>
    ''' Returns 1 or 0, not True (-1). Callers must compare with 1 or 0 rather than with True.
    ''' </summary>
    Public Function IsEnthalpyUnits(ByVal UnitText As String) As Integer

        'DESCRIPTION:
        'This function determines if the passed unit sting, UnitText is an
        'enthalpy unit.


        If IsUnitsInFamily(21, UnitText) Then

            IsEnthalpyUnits = 1

        Else

            IsEnthalpyUnits = 0

        End If


    End Function

    ''' <summary>
    ''' Returns the Integer form of True (-1) or False (0). ConvertPressure's Absolute = True test
    ''' relies on this.
    ''' </summary>
    Public Function IsPressAbsolute(ByVal PressureUnits As String) As Integer

        'DESCRIPTION:
        'Accepts a pressure unit type (such as psig, kPa etc.). Returns
        '-1 if the pressure unit type is an absolute pressure or 0 if it
        'is a relative pressure. Negative absolute pressures cannot be taken. The
        'results of such an operation would be undefined thermodynamically.
        '
        'REVISION HISTORY:
        'April 28, 1997 - This routine added
        '
        'SEE ALSO:
        'ConvertPressure
        'ConvertTemperature
        'GetBaseArea
        'GetDefaultUnits
        'GetUnitFromIndex
        'GetUnitIndex
        'GetUnitStatus
        'UnitFamily
        'also see the instructions in MODULE1.BAS


        Select Case PressureUnits

            Case "atm", "bar", "dyn/cm2", "ft. H2O std.", "in. H2O std.", "in. Hg", "mbar"
                IsPressAbsolute = True
            Case "kg/cm2", "kPa", "mm Hg", "mm H2O std.", "MPa", "Pascals"
                IsPressAbsolute = True
            Case "m H2O std.", "cm H2O std."
                IsPressAbsolute = True
            Case "psia", "psfa"
                IsPressAbsolute = True
            Case "psid", "psfd"
                IsPressAbsolute = True
            Case "psi"
                IsPressAbsolute = True
            Case "None"
                IsPressAbsolute = True
            ' Any name not listed counts as gauge, including every "(g)", "G" and "psig"-style
            ' name and any unknown text.
            Case Else
                IsPressAbsolute = False
        End Select

    End Function


End Module
