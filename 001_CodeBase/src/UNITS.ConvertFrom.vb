' Builds unit-conversion multipliers: each function takes a unit label and returns a Single factor
' that converts a quantity from one fixed base unit into the named unit. There is one function per
' quantity: enthalpy, specific heat, power, heat flux, volumetric flow, temperature difference,
' length, volume, area, velocity, thermal resistance and density. Every function follows the same
' path: trim the label, match it in a Select Case table, and return the factor, so a caller
' multiplies a base-unit value by the result to get the value in the chosen unit. The functions
' share no state and need no particular call order. An unmatched label produces a warning through
' ShowMessage and returns 1.0. Option Compare Text makes every Select Case string match ignore
' letter case.
Option Compare Text

Partial Module UNITS


    ''' <summary>
    ''' Returns the multiplier from Btu/lbm to the named enthalpy unit. For example, 2 Btu/lbm times
    ''' 778.16925 gives about 1556.3 ft-lbf/lbm, and 2 times 2.3260005 gives about 4.652 kJ/kg.
    ''' </summary>
    Public Function Convert_From_Btu_p_lbm(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_Btu_p_lbm                         * 
        '   *                                                                 *
        '   *   Date:          3/7/95                                         *
        '   *                                                                 *
        '   *   This subroutine will convert an enthalpy                      *
        '   *   value in the terms of Btu/lbm to the desired units.           *
        '   *   The enthalpy unit choices are Btu/lbm, ft-lbf/lbm, and kJ/kg. *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        ' Trim removes only leading and trailing spaces, so a padded label still matches, but
        ' characters inside the label must equal a case text exactly; because Units is ByVal, the
        ' caller's string is left unchanged.
        Units = Trim(Units)

        ' Under Option Compare Text these comparisons ignore case, so "BTU/LBM" selects the same
        ' factor as "Btu/lbm".
        Select Case Units
            ' The identity factor lets a caller send base-unit values through the same multiply
            ' step with no special case.
            Case "Btu/lbm" : Convert_From_Btu_p_lbm = 1.0!
            Case "ft-lbf/lbm" : Convert_From_Btu_p_lbm = 778.16925!
            Case "kJ/kg" : Convert_From_Btu_p_lbm = 2.3260005!

            ' The message shows the trimmed label on its own indented line after two line breaks,
            ' so the user sees exactly which text failed to match.
            Case Else
                MessageString = "An incorrect set of units was passed to the enthalpy"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                ' The function raises no exception here, so once the message has been dealt with
                ' the caller gets an ordinary return value and cannot tell from it alone that the
                ' label was rejected.
                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' Returning 1.0 passes the caller's number through unconverted, still in Btu/lbm.
                Convert_From_Btu_p_lbm = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from Btu/lbm-R to the named specific heat unit. Only the energy and
    ''' mass parts change between most rows, so several factors match the enthalpy table in
    ''' Convert_From_Btu_p_lbm.
    ''' </summary>
    Public Function Convert_From_Btu_p_lbm_R(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_Btu_p_lbm_R                       * 
        '   *                                                                 *
        '   *   Date:          3/7/95                                         *
        '   *                                                                 *
        '   *   This subroutine will convert a specific heat value in         *
        '   *   the terms of Btu/lbm-R to the desired units.  The specific    *
        '   *   heat unit choices are Btu/lbm-R, cal/g-K, ft-lbf/lbm-R, and   *
        '   *   kJ/kg-K.                                                      *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        ' Same trimming as the enthalpy routine, so surrounding spaces are ignored and inner text
        ' must match exactly.
        Units = Trim(Units)

        ' Matching ignores case, so "KJ/KG-K" selects the kJ/kg-K row.
        Select Case Units
            Case "Btu/lbm-R" : Convert_From_Btu_p_lbm_R = 1.0!
            ' cal/g-K and Btu/lbm-R are nearly the same size, so this factor stays close to 1. For
            ' example, 0.5 Btu/lbm-R is 0.50033 cal/g-K and about 2.093 kJ/kg-K.
            Case "cal/g-K" : Convert_From_Btu_p_lbm_R = 1.000669
            ' Same factor as ft-lbf/lbm in Convert_From_Btu_p_lbm, because the rankine interval in
            ' the denominator is kept as it is.
            Case "ft-lbf/lbm-R" : Convert_From_Btu_p_lbm_R = 778.16925
            ' Equals the kJ/kg enthalpy factor times 1.8, since one kelvin interval spans 1.8
            ' rankine: 2.326 × 1.8 ≈ 4.1868.
            Case "kJ/kg-K" : Convert_From_Btu_p_lbm_R = 4.186801

            ' Any label outside the four choices lands here, including ones with stray inner
            ' spaces such as "Btu / lbm-R".
            Case Else
                MessageString = "An incorrect set of units was passed to the specific heat"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the value in Btu/lbm-R.
                Convert_From_Btu_p_lbm_R = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from Btu/s to the named power unit. Rows that share an energy unit
    ''' differ only by the seconds in the time unit: Btu/min is 60, Btu/hr 3600 and Btu/day 86400.
    ''' </summary>
    Public Function Convert_From_Btu_p_s(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_Btu_p_s                           * 
        '   *                                                                 *
        '   *   Date:          3/9/95                                         *
        '   *                                                                 *
        '   *   This subroutine will convert a power value                   *
        '   *   in the terms of Btu/sec to the desired units.  The power     *
        '   *   unit choices are Btu, ft-lbf, kJ, cal and kcal per unit of   *
        '   *   time, and hp, kW, MW, and W.                                  *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            Case "Btu/day" : Convert_From_Btu_p_s = 86400.0
            Case "Btu/hr" : Convert_From_Btu_p_s = 3600.0
            Case "Btu/min" : Convert_From_Btu_p_s = 60.0
            Case "Btu/s" : Convert_From_Btu_p_s = 1.0
            ' The ft-lbf rows are 778.16925 ft-lbf per Btu scaled by the same seconds per period,
            ' for example 778.16925 × 3600 ≈ 2801409 for ft-lbf/hr.
            Case "ft-lbf/day" : Convert_From_Btu_p_s = 67233820.0
            Case "ft-lbf/hr" : Convert_From_Btu_p_s = 2801409.2
            Case "ft-lbf/min" : Convert_From_Btu_p_s = 46690.156
            Case "ft-lbf/s" : Convert_From_Btu_p_s = 778.16925
            Case "hp" : Convert_From_Btu_p_s = 1.4146272
            Case "kJ/day" : Convert_From_Btu_p_s = 91156.83
            Case "kJ/hr" : Convert_From_Btu_p_s = 3798.2012
            ' The kW, MW and W rows share one Btu-to-joule ratio: W is 1054.3501, kW is that
            ' divided by 1000, and MW is that divided by 1000000.
            Case "kW" : Convert_From_Btu_p_s = 1.05435
            Case "MW" : Convert_From_Btu_p_s = 0.0010543499
            Case "W" : Convert_From_Btu_p_s = 1054.3501
            ' The calorie rows start from 252.01613 cal per Btu, so cal/min is 252.01613 × 60 ≈
            ' 15120.97; each kcal row is the matching cal row divided by 1000.
            Case "cal/s" : Convert_From_Btu_p_s = 252.01613
            Case "cal/min" : Convert_From_Btu_p_s = 15120.968
            Case "cal/hr" : Convert_From_Btu_p_s = 907258.06
            Case "cal/day" : Convert_From_Btu_p_s = 21774194.0
            Case "kcal/s" : Convert_From_Btu_p_s = 0.25201613
            Case "kcal/min" : Convert_From_Btu_p_s = 15.120968
            Case "kcal/hr" : Convert_From_Btu_p_s = 907.25806
            Case "kcal/day" : Convert_From_Btu_p_s = 21774.193

            ' Every unmatched power label ends here, whatever its spelling.
            Case Else
                MessageString = "An incorrect set of units was passed to the energy"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' With the 1.0 fallback the value stays in Btu/s.
                Convert_From_Btu_p_s = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from Btu/s-ft2 to the named heat flux unit. Area changes scale by 144
    ''' square inches per square foot, so Btu/hr-in2 is 3600 / 144 = 25 and Btu/s-in2 is 1 / 144 ≈
    ''' 0.006944.
    ''' </summary>
    Public Function Convert_From_Btu_p_s_ft2(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_Btu_p_s_ft2                       * 
        '   *                                                                 *
        '   *   Date:          2/17/98                                        *
        '   *                                                                 *
        '   *   This subroutine will convert a heat flux value               *
        '   *   in the terms of Btu/sec-ft2 to the desired units.  The heat  *
        '   *   flux unit choices are Btu/hr-ft2, Btu/hr-in2, Btu/s-ft2,    *
        '   *   Btu/s-in2, lbf/s-ft, lbf/s-in, kJ/hr-cm2, kJ/hr-m2,         *
        '   *   kW/cm2, kW/m2, MW/cm2, MW/m2, W/cm2, and W/m2.              *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            Case "Btu/hr-ft2" : Convert_From_Btu_p_s_ft2 = 3600.0
            Case "Btu/hr-in2" : Convert_From_Btu_p_s_ft2 = 24.999998
            Case "Btu/s-ft2" : Convert_From_Btu_p_s_ft2 = 1.0
            Case "Btu/s-in2" : Convert_From_Btu_p_s_ft2 = 0.006944444
            ' lbf/s-ft is ft-lbf/s-ft2 with one foot cancelled, so it takes the plain 778.16925
            ' ft-lbf per Btu; lbf/s-in is that divided by 12, 778.16925 / 12 ≈ 64.847.
            Case "lbf/s-ft" : Convert_From_Btu_p_s_ft2 = 778.16925
            Case "lbf/s-in" : Convert_From_Btu_p_s_ft2 = 64.847435
            ' Each cm2 row is the matching m2 row divided by 10000, as with 40883.5 kJ/hr-m2 and
            ' 4.08835 kJ/hr-cm2.
            Case "kJ/hr-cm2" : Convert_From_Btu_p_s_ft2 = 4.08835
            Case "kJ/hr-m2" : Convert_From_Btu_p_s_ft2 = 40883.5
            Case "kW/cm2" : Convert_From_Btu_p_s_ft2 = 0.001134893
            ' The kW/m2, MW/m2 and W/m2 rows differ only by powers of 1000 from one base: 11.34893
            ' kW/m2 corresponds to 11348.931 W/m2.
            Case "kW/m2" : Convert_From_Btu_p_s_ft2 = 11.34893
            Case "MW/cm2" : Convert_From_Btu_p_s_ft2 = 0.000001134893
            Case "MW/m2" : Convert_From_Btu_p_s_ft2 = 0.011348929
            Case "W/cm2" : Convert_From_Btu_p_s_ft2 = 1.1348931
            Case "W/m2" : Convert_From_Btu_p_s_ft2 = 11348.931

            ' Unmatched heat flux labels reach this branch.
            Case Else
                MessageString = "An incorrect set of units was passed to the heat flux"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback keeps the value in Btu/s-ft2.
                Convert_From_Btu_p_s_ft2 = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from ft3/s to the named volumetric flow unit. The per-minute,
    ''' per-hour and per-day rows are the per-second row times 60, 3600 and 86400, for example
    ''' gal/min is 7.480517 × 60 ≈ 448.831.
    ''' </summary>
    Public Function Convert_From_CFS(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_CFS                               * 
        '   *                                                                 *
        '   *   Date:          3/13/95                                        *
        '   *                                                                 *
        '   *   This subroutine will convert the desired units from the      *
        '   *   volumetric flow rate in ft3/sec.                              *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            ' The per-second factors equal the Convert_From_Feet_Cubed factors for the same volume
            ' unit, such as 0.1781126 for barrels and 7.480517 for gal.
            Case "acre-ft/sec" : Convert_From_CFS = 0.000022956841
            Case "acre-ft/min" : Convert_From_CFS = 0.0013774105
            Case "acre-ft/hr" : Convert_From_CFS = 0.08264463
            Case "acre-ft/day" : Convert_From_CFS = 1.983471
            Case "barrels/sec" : Convert_From_CFS = 0.1781126
            Case "barrels/min" : Convert_From_CFS = 10.686756
            Case "barrels/hr" : Convert_From_CFS = 641.2053
            Case "barrels/day" : Convert_From_CFS = 15388.929
            Case "cm3/sec" : Convert_From_CFS = 28316.844
            Case "cm3/min" : Convert_From_CFS = 1699010.6
            Case "cm3/hr" : Convert_From_CFS = 101940640.0
            ' The identity row returns values already in ft3/s unchanged.
            Case "ft3/sec" : Convert_From_CFS = 1.0
            Case "ft3/min" : Convert_From_CFS = 60.0
            Case "ft3/hr" : Convert_From_CFS = 3600.0
            Case "ft3/day" : Convert_From_CFS = 86400.0
            Case "gal/sec" : Convert_From_CFS = 7.480517
            Case "gal/min" : Convert_From_CFS = 448.83102
            Case "gal/hr" : Convert_From_CFS = 26929.861
            Case "gal/day" : Convert_From_CFS = 646316.7
            Case "gal-UK/sec" : Convert_From_CFS = 6.228574
            Case "gal-UK/min" : Convert_From_CFS = 373.71442
            Case "gal-UK/hr" : Convert_From_CFS = 22422.865
            Case "gal-UK/day" : Convert_From_CFS = 538148.75
            Case "in3/sec" : Convert_From_CFS = 1728.0
            Case "in3/min" : Convert_From_CFS = 103680.0
            Case "in3/hr" : Convert_From_CFS = 6220800.0
            Case "liter/sec" : Convert_From_CFS = 28.316843
            Case "liter/min" : Convert_From_CFS = 1699.0106
            Case "liter/hr" : Convert_From_CFS = 101940.64
            Case "m3/sec" : Convert_From_CFS = 0.028316844
            Case "m3/min" : Convert_From_CFS = 1.6990106
            Case "m3/hr" : Convert_From_CFS = 101.940636
            Case "m3/day" : Convert_From_CFS = 2446.5754
            ' MGD has no time suffix and is the gal/day factor divided by one million: 646316.7 /
            ' 1000000 ≈ 0.6463.
            Case "MGD" : Convert_From_CFS = 0.64631665
            ' The mm3 factors reach about 1e11, which is well inside the Single range, but a
            ' Single result keeps only about seven significant digits.
            Case "mm3/sec" : Convert_From_CFS = 28316844.0
            Case "mm3/min" : Convert_From_CFS = 1699010700.0
            Case "mm3/hr" : Convert_From_CFS = 101940640000.0

            ' Unmatched flow labels reach this branch, for example "gal/s", because this table
            ' spells the time as "sec".
            Case Else
                MessageString = "An incorrect set of units was passed to the volumetric flow rate"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback keeps the value in ft3/s.
                Convert_From_CFS = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from a temperature difference in Fahrenheit or rankine degrees to the
    ''' named difference unit. Only a scale is applied and no offset is added, so the result fits
    ''' intervals, not absolute temperatures.
    ''' </summary>
    Public Function Convert_From_DeltaRankine(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_DeltaRankine                      * 
        '   *                                                                 *
        '   *   Date:          3/13/95                                        *
        '   *                                                                 *
        '   *   This subroutine will convert an temperature difference       *
        '   *   value in the terms of deg F to the desired units.  The        *
        '   *   temperature unit choices are deg C, deg F, deg K, and deg R. *
        '   *   The temperature difference units are the same as the         *
        '   *   temperature conversion factor unless the units are deg C or  *
        '   *   deg K.                                                        *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        ' Labels need the period and one inner space, as in "deg. C"; Trim leaves inner spacing
        ' alone, so "deg.C" or "deg C" falls to the warning.
        Select Case Units
            ' A Celsius or kelvin step equals 1.8 Fahrenheit or rankine steps, so both use 5/9: an
            ' 18 deg. F difference becomes 18 × 0.5555556 = 10 deg. C.
            Case "deg. C" : Convert_From_DeltaRankine = 0.5555556
            ' Fahrenheit and rankine degrees are the same size, so both rows leave the difference
            ' unchanged.
            Case "deg. F" : Convert_From_DeltaRankine = 1.0
            Case "deg. K" : Convert_From_DeltaRankine = 0.5555556
            Case "deg. R" : Convert_From_DeltaRankine = 1.0

            ' Unmatched temperature difference labels reach this branch.
            Case Else
                MessageString = "An incorrect set of units was passed to the temperature difference"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the difference in Fahrenheit-sized degrees.
                Convert_From_DeltaRankine = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from feet to the named length unit; for example, 10 ft × 0.3048 =
    ''' 3.048 meters. The metric rows are powers of ten of the meters factor: cm 30.48, mm 304.8,
    ''' microns 304800 and km 0.0003048.
    ''' </summary>
    Public Function Convert_From_Feet(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_Feet                              * 
        '   *                                                                 *
        '   *   Date:          3/7/95                                         *
        '   *                                                                 *
        '   *   This subroutine will convert a length value                  *
        '   *   in the terms of feet to the desired units.  The length  *
        '   *   unit choices are cm, feet, inches, km, meters, miles,       *
        '   *   mm, microinches and microns.                                *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            Case "cm" : Convert_From_Feet = 30.48
            Case "feet" : Convert_From_Feet = 1.0
            Case "inches" : Convert_From_Feet = 12.000001
            Case "km" : Convert_From_Feet = 0.0003048
            Case "meters" : Convert_From_Feet = 0.3048
            ' One mile is 5280 feet, so the factor is 1 / 5280 ≈ 0.000189394.
            Case "miles" : Convert_From_Feet = 0.00018939393
            Case "mm" : Convert_From_Feet = 304.8
            ' Microinches are the inches factor times one million: 12 × 1000000.
            Case "microinches" : Convert_From_Feet = 12000000.0
            Case "microns" : Convert_From_Feet = 304800.0

            ' Unmatched length labels reach this branch, for example "ft", because the table
            ' spells out "feet".
            Case Else
                MessageString = "An incorrect set of units was passed to the length"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the value in feet.
                Convert_From_Feet = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from cubic feet to the named volume unit. The factors equal the
    ''' per-second rows of Convert_From_CFS for the same units, so a volume and a flow converted to
    ''' the same unit agree.
    ''' </summary>
    Public Function Convert_From_Feet_Cubed(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_Feet_Cubed                        * 
        '   *                                                                 *
        '   *   Date:         3/7/95                                         *
        '   *                                                                 *
        '   *   This subroutine will convert a volume value                  *
        '   *   in the terms of feet cubed to the desired units.             *
        '   *   The volume unit choices are acre-ft, cm3, feet3, gal,       *
        '   *   gal-UK, inches3, liter, meters3, ml, mm3, and barrels.        *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            Case "acre-ft" : Convert_From_Feet_Cubed = 0.000022956841
            Case "barrels" : Convert_From_Feet_Cubed = 0.1781126
            ' cm3 and ml are the same unit and carry the same factor, 28316.844; liter is that
            ' divided by 1000, and mm3 is that times 1000.
            Case "cm3" : Convert_From_Feet_Cubed = 28316.844
            Case "feet3" : Convert_From_Feet_Cubed = 1.0
            Case "gal" : Convert_From_Feet_Cubed = 7.480517
            Case "gal-UK" : Convert_From_Feet_Cubed = 6.228574
            Case "inches3" : Convert_From_Feet_Cubed = 1728.0002
            Case "liter" : Convert_From_Feet_Cubed = 28.316843
            Case "meters3" : Convert_From_Feet_Cubed = 0.028316844
            Case "ml" : Convert_From_Feet_Cubed = 28316.844
            Case "mm3" : Convert_From_Feet_Cubed = 28316844.0

            ' Unmatched volume labels reach this branch, for example "ft3", because the table uses
            ' "feet3".
            Case Else
                MessageString = "An incorrect set of units was passed to the volume"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the value in cubic feet.
                Convert_From_Feet_Cubed = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from square feet to the named area unit. Each factor is the square of
    ''' the length factor in Convert_From_Feet, for example 30.48² ≈ 929.03 for cm2 and 0.3048² ≈
    ''' 0.0929 for meters2.
    ''' </summary>
    Public Function Convert_From_Feet_Squared(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_Feet_Squared                      * 
        '   *                                                                 *
        '   *   Date:         1/20/00                                         *
        '   *                                                                 *
        '   *   This subroutine will convert an area value                    *
        '   *   in the terms of feet squared to the desired units.  The      *
        '   *   area unit choices are cm2, feet2, inches2, meters2, and mm2. *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            Case "cm2" : Convert_From_Feet_Squared = 929.03033
            Case "feet2" : Convert_From_Feet_Squared = 1.0
            Case "inches2" : Convert_From_Feet_Squared = 144.00002
            Case "meters2" : Convert_From_Feet_Squared = 0.09290303
            ' mm2 follows the same squaring: 304.8² ≈ 92903.04.
            Case "mm2" : Convert_From_Feet_Squared = 92903.03

            ' Unmatched area labels reach this branch.
            Case Else
                MessageString = "An incorrect set of units was passed to the area"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the value in square feet.
                Convert_From_Feet_Squared = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from ft/s to the named velocity unit. Each factor is a length factor
    ''' from Convert_From_Feet times the seconds in the time unit, for example km/hr is 0.0003048 ×
    ''' 3600 ≈ 1.09728 and miles/hr is 3600 / 5280 ≈ 0.6818.
    ''' </summary>
    Public Function Convert_From_FPS(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_FPS                               * 
        '   *                                                                 *
        '   *   Date:         3/13/95                                         *
        '   *                                                                 *
        '   *   This subroutine will convert the desired units from      *
        '   *   the velocity value in the terms of feet/sec to the desired   *
        '   *   units.  The velocity unit choices are cm/sec, cm/min, cm/hr, *
        '   *   feet/sec, feet/min, feet/hr, feet/day, km/sec, km/min,       *
        '   *   km/hr, km/day, miles/hr, miles/day, meters/sec, meters/min, *
        '   *   meters/hr, meters/day, inches/sec, inches/min.                *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            Case "cm/sec" : Convert_From_FPS = 30.48
            Case "cm/min" : Convert_From_FPS = 1828.7999
            Case "cm/hr" : Convert_From_FPS = 109728.0
            Case "feet/sec" : Convert_From_FPS = 1.0
            Case "feet/min" : Convert_From_FPS = 60.0
            Case "feet/hr" : Convert_From_FPS = 3600.0
            Case "feet/day" : Convert_From_FPS = 86400.0
            Case "km/sec" : Convert_From_FPS = 0.0003048
            Case "km/min" : Convert_From_FPS = 0.018288
            Case "km/hr" : Convert_From_FPS = 1.0972799
            Case "km/day" : Convert_From_FPS = 26.334719
            Case "miles/hr" : Convert_From_FPS = 0.6818182
            ' The miles/day factor is 86400 / 5280 ≈ 16.3636.
            Case "miles/day" : Convert_From_FPS = 16.363636
            Case "meters/sec" : Convert_From_FPS = 0.3048
            Case "meters/min" : Convert_From_FPS = 18.288
            Case "meters/hr" : Convert_From_FPS = 1097.2799
            Case "meters/day" : Convert_From_FPS = 26334.719
            Case "inches/sec" : Convert_From_FPS = 12.000001
            ' The inches/min factor is 12 inches per foot times 60 seconds, which is 720.
            Case "inches/min" : Convert_From_FPS = 720.0


            ' Unmatched velocity labels reach this branch, for example "inches/hr", which has no
            ' row.
            Case Else
                MessageString = "An incorrect set of units was passed to the velocity"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the value in ft/s.
                Convert_From_FPS = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from hr-R/Btu to the named thermal resistance unit. The s-R/Btu row
    ''' only swaps hours for seconds, which gives 3600.
    ''' </summary>
    Public Function Convert_From_hr_R_p_Btu(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_hr_R_p_Btu                        * 
        '   *                                                                 *
        '   *   Date:          6/2/98                                         *
        '   *                                                                 *
        '   *   This subroutine will convert a thermal resistance value in    *
        '   *   the terms of hr-R/Btu to the desired units.  The thermal      *
        '   *   resistance unit choices are hr-R/Btu, s-R/Btu, K/kW, and     *
        '   *   K/W.                                                          *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            Case "hr-R/Btu" : Convert_From_hr_R_p_Btu = 1.0
            Case "s-R/Btu" : Convert_From_hr_R_p_Btu = 3600.0
            ' The K rows fold in time, temperature and energy: 3600 s × 5/9 K per R / 1054.35 J
            ' per Btu = 2000 / 1054.35 ≈ 1.8969 for K/W, which uses the same joules per Btu as the
            ' W row of Convert_From_Btu_p_s. K/kW is that times 1000, because kW sits in the
            ' denominator.
            Case "K/kW" : Convert_From_hr_R_p_Btu = 1896.9032
            Case "K/W" : Convert_From_hr_R_p_Btu = 1.8969032

            ' Unmatched thermal resistance labels reach this branch.
            Case Else
                MessageString = "An incorrect set of units was passed to the thermal resistance"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the value in hr-R/Btu.
                Convert_From_hr_R_p_Btu = 1.0

        End Select

    End Function


    ''' <summary>
    ''' Returns the multiplier from lbm/ft3 to the named density unit; for example, 62.4 lbm/ft3 ×
    ''' 16.018461 ≈ 999.5 kg/m3.
    ''' </summary>
    Public Function Convert_From_lbm_ft3(ByVal Units As String) As Single

        '   *******************************************************************
        '   *                                                                 *
        '   *   Function name: Convert_From_lbm_ft3                           * 
        '   *                                                                 *
        '   *   Date:          3/10/95                                        *
        '   *                                                                 *
        '   *   This subroutine will convert a density value in the terms   *
        '   *   of lbm/ft3 to the desired units.  The density unit choices   *
        '   *   include lbm/ft3, g/cm3, lbm/gal, lbm/in3, S.G. (of water and *
        '   *   of air), slug/ft3, kg/m3, gram/liter, and kg/liter.              *
        '   *                                                                 *
        '   *******************************************************************

        Dim MessageString As String

        Units = Trim(Units)

        Select Case Units
            ' One Case lists two labels that share a factor. Separately, g/cm3 and kg/liter are
            ' the same unit and carry the same value, as do gram/liter and kg/m3.
            Case "gram/cm3", "g/cm3" : Convert_From_lbm_ft3 = 0.016018461
            Case "gram/liter" : Convert_From_lbm_ft3 = 16.018461
            Case "kg/cm3" : Convert_From_lbm_ft3 = 0.000016018463
            Case "kg/liter" : Convert_From_lbm_ft3 = 0.016018461
            Case "kg/m3" : Convert_From_lbm_ft3 = 16.018461
            Case "lbm/ft3" : Convert_From_lbm_ft3 = 1.0
            ' Putting the volume in the denominator inverts the volume factor: lbm/gal is 1 /
            ' 7.480517 ≈ 0.13368, and lbm/in3 below is 1 / 1728 ≈ 0.0005787.
            Case "lbm/gal" : Convert_From_lbm_ft3 = 0.1336806
            Case "lbm/in3" : Convert_From_lbm_ft3 = 0.0005787037
            ' Specific gravity divides by a reference density. 0.016032064 is 1 / 62.375, so
            ' 62.375 lbm/ft3 maps to an S.G. of 1.0. A bare "S.G." selects this water-referenced
            ' factor.
            Case "S.G. water", "S.G." : Convert_From_lbm_ft3 = 0.016032064
            ' The air-referenced factor is the reciprocal of SGAIR_TO_LBMFT3, taken in Double
            ' through the 1.0# literal and then stored in the Single result.
            Case "S.G. air" : Convert_From_lbm_ft3 = 1.0# / SGAIR_TO_LBMFT3
            ' A slug is about 32.174 lbm, so the factor is 1 / 32.174 ≈ 0.03108.
            Case "slug/ft3" : Convert_From_lbm_ft3 = 0.03108096

            ' Unmatched density labels reach this branch, including an "S.G." label with extra
            ' inner text.
            Case Else
                MessageString = "An incorrect set of units was passed to the density"
                MessageString = MessageString & " conversion routine. Subsequent processing may be in error. "
                MessageString = MessageString & "Unknown units are:" & vbCrLf & vbCrLf
                MessageString = MessageString & Space(6) & Units

                Call ShowMessage(MessageString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)

                ' The 1.0 fallback leaves the value in lbm/ft3.
                Convert_From_lbm_ft3 = 1.0

        End Select

    End Function


End Module
