' Turns a unit-of-measure name into one multiplying factor for a physical quantity, so callers can
' scale a value into or out of the program's standard unit for that quantity. Each function trims
' the name, looks it up in a Select Case table and returns the factor as a Single. The To
' functions give the factor that takes a value in the named unit to the standard unit. The From
' functions give the factor that takes a value in the standard unit to the named unit. A name that
' matches nothing brings up a warning through COMMON.ShowMessage and returns 1, so the value
' passes through unscaled; the functions share no state and need no call order.
Option Compare Text
Option Explicit On

Imports System.Windows.Forms

Partial Module UNITS
#Region "Convert To"
    ''' <summary>
    ''' Returns the factor that takes a specific heat in the named unit to the unit whose case
    ''' returns 1; for example 2 kJ/kg-K times 0.23884585 is about 0.4777 in the standard unit.
    ''' </summary>
    Public Function Convert_To_Btu_p_lbm_R(ByVal Units As String) As Single
        'set units of measure for Specific Heat conversion to std units
        'where std units are Btu/lbm-F

        Units = Trim(Units)

        ' Option Compare Text makes these string cases match without regard to letter case, so
        ' "btu/lbm-r" finds the first case. Two names that differ only in case cannot be told
        ' apart, and only the earlier of such a pair would ever be reached.
        Select Case Units
            Case "Btu/lbm-R"
                Return 1.0#
            Case "cal/g-K" '1 cal/g K = 4184 J/kg/K
                Return 0.99933104
            Case "ft-lbf/lbm-R"
                Return 0.0012850674
            Case "kJ/kg-K"
                Return 0.23884585
            ' Any name not listed lands here, including one that is empty or only blanks, because
            ' nothing is left after trimming. Returning 1 instead of throwing lets the caller
            ' carry on with its value unchanged once the warning is shown.
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the specific heat"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                ' Space(6) indents the unknown name on its own line after the two line breaks, so
                ' the user sees exactly the trimmed text that failed to match.
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that takes a power, an energy per unit time, in the named unit to Btu/s.
    ''' The time variants of one energy unit scale by seconds: Btu/hr is 1/3600 of Btu/s, which
    ''' gives the 0.00027777778 below.
    ''' </summary>
    Public Function Convert_To_Btu_p_s(ByVal Units As String) As Single
        'included this function to avoid having the Eclipse change
        'file renaming program change all the names in this function
        'that relate to W not btu/s

        'set units of measure for Energy conversion to std units
        'where std units are Btu/s (btu/sec)

        Units = Trim(Units)

        Select Case Units
            Case "Btu/day"
                Return 0.000011574074
            Case "Btu/hr"
                Return 0.00027777778
            Case "Btu/min"
                Return 0.016666668
            Case "Btu/s"
                Return 1.0#
            Case "ft-lbf/day"
                Return 0.000000014873466
            Case "ft-lbf/hr"
                Return 0.00000035696317
            Case "ft-lbf/min"
                Return 0.00002141779
            Case "ft-lbf/s"
                Return 0.0012850674
            Case "hp"
                Return 0.7069
            Case "kJ/day"
                ' 10 ^ -5 is worked out in Double, and the product is rounded to Single on return,
                ' so the caller gets about 1.0970106E-05.
                Return 1.0970106 * (10 ^ -5)
            Case "kJ/hr"
                Return 2.6328253E-04
            Case "kW"
                Return 0.9484516
            Case "MW"
                Return 948.4517
            Case "W"
                Return 9.484516 * 10 ^ -4
            'add kcal/s (kw) etc for diff helper and compressor tap drains
            Case "cal/s"
                Return 0.003968
            Case "cal/min"
                Return 0.003968 / 60
            Case "cal/hr"
                Return 0.003968 / 3600
            Case "cal/day"
                Return 0.003968 / 86400
            Case "kcal/s"
                Return 3.968
            Case "kcal/min"
                Return 0.003968 / 60 * 1000
            Case "kcal/hr"
                Return 0.003968 / 3600 * 1000
            Case "kcal/day"
                Return 0.003968 / 86400 * 1000
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the energy"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that takes a heat flux in the named unit to Btu/s-ft2. Area variants
    ''' differ by the area ratio: Btu/s-in2 is about 144 times Btu/s-ft2 because a square foot holds
    ''' 144 square inches, and kW/cm2 (881.1403) is 10000 times kW/m2 (0.08811403).
    ''' </summary>
    Public Function Convert_To_Btu_p_s_ft2(ByVal Units As String) As Single
        'set units of measure for Heat Flux conversion to std units
        'where std units are Btu/s/ft2

        Units = Trim(Units)

        Select Case Units
            Case "Btu/hr-ft2"
                Return 0.00027777778
            Case "Btu/hr-in2"
                Return 0.040000003
            Case "Btu/s-ft2"
                Return 1.0#
            Case "Btu/s-in2"
                Return 144.00002
            Case "lbf/s-ft"
                Return 0.0012850674 'this is the coefficient of viscosity
            Case "lbf/s-in"
                Return 0.01542081  'this is the coefficient of viscosity
            Case "kJ/hr-cm2"
                Return 0.24459746
            Case "kJ/hr-m2"
                Return 2.4459747E-05
            Case "kW/cm2"
                Return 881.1403
            Case "kW/m2"
                Return 0.08811403
            Case "MW/cm2"
                Return 881140.4
            Case "MW/m2"
                Return 88.114044
            Case "W/cm2"
                Return 0.8811403
            Case "W/m2"
                Return 0.00008811403
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the heat flux"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that takes a volumetric flow in the named unit to ft3/sec. Each volume's
    ''' per-second factor is divided by 60, 3600 or 86400 for per-minute, per-hour and per-day. For
    ''' example, 100 gal/min times 0.1336806 / 60 (about 0.00222801) is about 0.2228 ft3/sec.
    ''' </summary>
    Public Function Convert_To_CFS(ByVal Units As String) As Single
        'set units of measure for Volumetric Flow Rate conversion to 
        'std units where std units are ft3/sec 
        Units = Trim(Units)

        Select Case Units
            Case "acre-ft/sec"
                Return 43560
            Case "acre-ft/min"
                Return 43560 / 60
            Case "acre-ft/hr"
                Return 43560 / 3600
            Case "acre-ft/day"
                Return 43560 / 86400
            Case "barrels/sec"
                Return 5.614426
            Case "barrels/min"
                Return 5.614426 / 60
            Case "barrels/hr"
                Return 5.614426 / 3600
            Case "barrels/day"
                Return 5.614426 / 86400
            Case "cm3/sec"
                Return 0.00003531467
            Case "cm3/min"
                Return 0.00003531467 / 60
            Case "cm3/hr"
                Return 0.00003531467 / 3600
            Case "ft3/sec"
                Return 1.0
            Case "ft3/min"
                Return 1 / 60
            Case "ft3/hr"
                Return 1 / 3600
            Case "ft3/day"
                Return 1 / 3600 / 24
            Case "gal/sec"
                Return 0.1336806
            Case "gal/min"
                Return 0.1336806 / 60
            Case "gal/hr"
                Return 0.1336806 / 60 / 60
            Case "gal/day"
                Return 0.1336806 / 60 / 60 / 24
            Case "gal-UK/sec"
                Return 0.1605504
            Case "gal-UK/min"
                Return 0.1605504 / 60
            Case "gal-UK/hr"
                Return 0.1605504 / 3600
            Case "gal-UK/day"
                Return 0.1605504 / 86400
            Case "in3/sec"
                ' A Single holds only about seven significant digits, so this long literal reaches
                ' the caller as roughly 0.0005787037.
                Return 0.00057870370370370370 ' (1/12^3)
            Case "in3/min"
                Return 0.00057870370370370370 / 60
            Case "in3/hr"
                Return 0.00057870370370370370 / 60 / 60
            Case "liter/sec"
                Return 0.03531467
            Case "liter/min"
                Return 0.03531467 / 60
            Case "liter/hr"
                Return 0.03531467 / 3600
            Case "m3/sec"
                ' The m3 factors are the liter factor times 1000 liters per cubic meter, so one
                ' m3/sec is 35.31467 ft3/sec.
                Return 1000 * 0.03531467
            Case "m3/min"
                Return 1000 * 0.03531467 / 60
            Case "m3/hr"
                Return 1000 * 0.03531467 / 3600
            Case "m3/day"
                Return 1000 * 0.03531467 / 60 / 60 / 24
            Case "MGD" 'added 8/1/00
                ' One MGD is 1,000,000 gallons times 0.1336806 ft3 per gallon spread over 86400
                ' seconds, about 1.5472 ft3/sec.
                Return (1000 ^ 2) * 0.1336806 / 86400 ' Mgal -> gal -> ft3, per day
            Case "mm3/sec"
                ' The mm3 factors are the cm3 factor divided by 1000, since a cubic centimeter
                ' holds 1000 cubic millimeters.
                Return 0.00003531467 * (1 / 1000)
            Case "mm3/min"
                Return 0.00003531467 * (1 / 1000) / 60
            Case "mm3/hr"
                Return 0.00003531467 * (1 / 1000) / 3600
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the volumetric " & _
                    "flow rate"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select


    End Function
    ''' <summary>
    ''' Returns the factor that takes a force in the named unit to lbf; for example 5 kip times 1000
    ''' is 5000 lbf.
    ''' </summary>
    Public Function Convert_To_lbf(ByVal Units As String) As Single
        'dummy function for safetys sake

        'set units of measure for force conversion to std units
        'where std units are lbf (pound of force) NOT lbm (pound-mass)

        Units = Trim(Units)

        Select Case Units
            Case "N"
                Return 0.2247322
            Case "kN"
                Return 224.73221
            Case "kip"
                Return 1000.0#
            Case "lbf"
                Return 1.0#
            Case "kgf"
                Return 2.204623
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the force"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select

    End Function
#End Region

#Region "Convert From"
    ''' <summary>
    ''' Goes the other way from Convert_To_lbf: the caller multiplies a force in lbf by the returned
    ''' factor to get the named unit. For example, 2000 lbf with "kip" gives 2000 * 0.001 = 2 kip.
    ''' </summary>
    Public Function Convert_From_lbf(ByVal Units As String) As Single
        'set units of measure for Force conversion from 
        'std units where std units are lbf

        Units = Trim(Units)
        Select Case Units
            Case "N"
                Return 4.4497404
            Case "kN"
                ' kN reuses the N factor divided by 1000, about 0.0044497 kN per lbf.
                Return 1 / 1000 * 4.4497404 ' lbf -> N, N -> kN
            Case "kip"
                Return 1 / 1000.0
            Case "lbf"
                Return 1.0#
            Case "kgf"
                Return 0.4535923
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the force"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Returns the factor that takes a torque in lbf-ft to the named unit; for example 10 lbf-ft
    ''' with "N-m" gives 13.558181 N-m, and with "lbf-in" about 120.
    ''' </summary>
    Public Function Convert_From_lbf_ft(ByVal Units As String) As Single
        'Set units of measure for torque from std units where std units are lbf-ft
        Units = Trim(Units)
        Select Case Units
            Case "kg-m" '1 ft-lb = 	0.13825493
                Return 0.13825493
            Case "N-m" '1 ft-lb = 1.3558181
                Return 1.3558181
            Case "lbf-ft"
                Return 1.0#
            Case "lbf-in"
                Return 12.000001
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the torque"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select


    End Function
#End Region

#Region "New Conversions"
    ''' <summary>
    ''' Returns only a scale factor with no offset, so it suits temperature differences. A rise of
    ''' 10 deg. C times 1.8 is 18 deg. R. An absolute Celsius or Kelvin reading would need an offset
    ''' this function does not supply.
    ''' </summary>
    Public Function Convert_To_DeltaRankine(ByVal Units As String) As Single
        'Set units of measure for Temperature conversion to std
        'units where std units are D  Rankine

        Units = Trim(Units)

        ' Trim strips only the ends of the name, so the single inner space in names such as "deg.
        ' C" must still match exactly.
        Select Case Units
            Case "deg. C"
                Return 1.8
            Case "deg. F"
                Return 1.0#
            Case "deg. K"
                Return 1.8
            Case "deg. R"
                Return 1.0#
            Case Else
                Dim sMsg As String
                sMsg = _
                    "An incorrect set of units was passed to the temperature"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select


    End Function
    ''' <summary>
    ''' Returns the factor that takes a length in the named unit to feet. Microinches work out as 1
    ''' / 12 / 10^6, about 8.3333E-08 ft, and microns are 10^-6 of the meter factor.
    ''' </summary>
    Public Function Convert_To_Feet(ByVal Units As String) As Single
        'set units of measure for Length conversion to std units
        'where std units are Feet 
        Units = Trim(Units)

        Select Case Units
            Case "cm"
                Return 0.0328084
            Case "feet"
                Return 1.0#
            Case "inches"
                Return 0.08333333
            Case "km"
                ' km is 1000 times the meter factor, 3280.84 ft.
                Return (1000) * 3.28084
            Case "meters"
                Return 3.28084
            Case "miles"
                Return 5280.0#
            Case "mm"
                Return 0.00328084
            Case "microinches"
                Return 1 / 12 / (10 ^ 6)
            Case "microns"
                Return 10 ^ -6 * 3.28084
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the length"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select


    End Function
    ''' <summary>
    ''' Returns the factor that takes a volume in the named unit to ft3. Its base factors repeat the
    ''' per-second entries of Convert_To_CFS as separate literals, so changing one table leaves the
    ''' other as it was.
    ''' </summary>
    Public Function Convert_To_Feet_Cubed(ByVal Units As String) As Single
        'set units of measure for Volume conversion to std units
        'where std units are Feet ^ 3 
        Units = Trim(Units)

        Select Case Units
            Case "acre-ft"
                Return 43560
            Case "barrels"
                Return 5.614426
            Case "cm3"
                Return 0.00003531467
            Case "feet3"
                Return 1.0#
            Case "gal"
                Return 0.1336806
            Case "gal-UK"
                Return 0.1605504
            Case "inches3"
                Return 0.00057870365
            Case "liter"
                Return 0.03531467
            Case "meters3"
                Return (1000) * 0.03531467
            Case "ml"
                Return (1 / 1000) * 0.03531467
            Case "mm3"
                Return (1 / 1000) * 0.00003531467
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the volume"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that takes an area in the named unit to ft2. meters2 is 10000 times the
    ''' cm2 factor, 10.763911, and mm2 is the cm2 factor divided by 100.
    ''' </summary>
    Public Function Convert_To_Feet_Squared(ByVal Units As String) As Single
        'set units of measure for Area conversion to std units
        'where std units are Feet ^ 2
        Units = Trim(Units)

        Select Case Units
            Case "cm2"
                Return 0.0010763911
            Case "feet2"
                Return 1.0#
            Case "inches2"
                Return 0.006944444
            Case "meters2"
                Return (10000) * 0.0010763911
            Case "mm2"
                Return (1 / 100) * 0.0010763911
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the area"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Returns the factor that takes a velocity in the named unit to feet/sec. The metric entries
    ''' all build on 0.0328084 ft per cm: km/sec is 1000 * 100 * 0.0328084 = 3280.84, and meters/sec
    ''' divides that by 1000 to give 3.28084.
    ''' </summary>
    Public Function Convert_to_FPS(ByVal Units As String) As Single
        'set units of measure for Velocity conversion to std units
        'where std units are Feet/Sec 
        Units = Trim(Units)

        Select Case Units
            Case "cm/sec"
                Return 0.0328084
            Case "cm/min"
                Return 0.0328084 / 60
            Case "cm/hr"
                Return 0.0328084 / 3600
            Case "feet/sec"
                Return 1.0#
            Case "feet/min"
                Return 1 / 60
            Case "feet/hr"
                Return 1 / 3600
            Case "feet/day"
                Return 1 / 24 / 3600
            Case "km/sec"
                Return (1000 * 100 * 0.0328084)
            Case "km/min"
                Return (1000 * 100 * 0.0328084) / 60
            Case "km/hr"
                Return (1000 * 100 * 0.0328084) / 60 / 60
            Case "km/day"
                Return (1000 * 100 * 0.0328084) / 60 / 60 / 24
            Case "miles/hr"
                ' miles/hr is 5280 feet over 3600 seconds, about 1.46667 feet/sec.
                Return 1 / 3600 * 5280
            Case "miles/day"
                Return 1 / 3600 / 24 * 5280
            Case "meters/sec"
                Return (1000 * 100 * 0.0328084) / 1000
            Case "meters/min"
                Return (1000 * 100 * 0.0328084) / 1000 / 60
            Case "meters/hr"
                Return (1000 * 100 * 0.0328084) / 1000 / 60 / 60
            Case "meters/day"
                Return (1000 * 100 * 0.0328084) / 1000 / 60 / 60 / 24
            Case "inches/sec"
                Return 0.08333333
            Case "inches/min"
                Return 0.08333333 / 60
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the velocity"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that takes a thermal resistance in the named unit to hr-R/Btu. s-R/Btu is
    ''' 1/3600 because an hour holds 3600 seconds. K/W is 1000 times the K/kW factor, 0.52717504,
    ''' since a watt is a thousandth of a kilowatt.
    ''' </summary>
    Public Function Convert_To_hr_R_p_Btu(ByVal Units As String) As Single
        'set units of measure for thermal resistance conversion to 
        'std units where std units are F hour/Btu

        Units = Trim(Units)

        Select Case Units
            Case "hr-R/Btu"
                Return 1.0#
            Case "s-R/Btu"
                Return 1 / 3600
            Case "K/kW"
                Return 0.00052717504
            Case "K/W"
                Return (1000) * 0.00052717504
            Case Else
                Dim sMsg As String = _
                    "An incorrect set of units was passed to the thermal resistance"
                sMsg = sMsg & " conversion routine. Subsequent processing may be in " & _
                    "error. Unknown units are:" & vbNewLine & vbNewLine
                sMsg = sMsg & Space(6) & Units
                COMMON.ShowMessage(sMsg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Return 1.0#
        End Select

    End Function
#End Region

End Module
