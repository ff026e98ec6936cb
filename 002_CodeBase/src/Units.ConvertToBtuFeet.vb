' Supplies multiplier factors for unit conversion. Each function takes a unit label, matches it
' against a fixed list and returns the number by which a value in those units is multiplied to
' express it in the function's base unit; Convert_From_Centistoke instead returns the factor out
' of centistokes. Option Compare Text makes every Select Case string match ignore letter case, so
' "kw" hits the "kW" case. Unrecognized labels never raise an error: the caller gets a beep, a
' modal warning box titled AFTAppName and a factor of 1. The functions share no state and can be
' called in any order.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Partial Module Units



    ''' <summary>
    ''' Returns the factor that converts a specific energy (enthalpy) in Units to Btu/lbm; multiply
    ''' the value by the result. Example: 100 kJ/kg × 0.4302144629716736 ≈ 43.02 Btu/lbm.
    ''' </summary>
    Public Function Convert_To_Btu_p_lbm(ByVal Units As String) As Double

        ' Trimming strips only outer spaces, so inner spacing must match a case exactly; an empty
        ' or all-space label falls through to Case Else.
        Units = VB.Trim(Units)
        Select Case Units

            Case "Btu/lbm" : Convert_To_Btu_p_lbm = 1.0R

            ' The factor 0.001285942 recurs in the specific heat, power and heat flux routines,
            ' because each of those ft-lbf units differs from its Btu form only by this energy
            ' ratio.
            Case "ft-lbf/lbm" : Convert_To_Btu_p_lbm = 0.001285942

            Case "kJ/kg" : Convert_To_Btu_p_lbm = 0.4302144629716736

            ' Unknown units are reported rather than thrown. The message box is modal, so
            ' processing waits until the user dismisses it, and then 1 is returned so the caller's
            ' value passes through unchanged.
            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the enthalpy"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_Btu_p_lbm = 1.0R

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the multiplier into Btu/lbm-R for specific heat. cal/g-K maps to just under 1, so 1
    ''' cal/g-K becomes 0.99992 Btu/lbm-R.
    ''' </summary>
    Public Function Convert_To_Btu_p_lbm_R(ByVal Units As String) As Double

        Units = VB.Trim(Units)
        Select Case Units

            Case "Btu/lbm-R" : Convert_To_Btu_p_lbm_R = 1.0R
            Case "cal/g-K" : Convert_To_Btu_p_lbm_R = 0.999919008576271
            Case "ft-lbf/lbm-R" : Convert_To_Btu_p_lbm_R = 0.001285942

            Case "kJ/kg-K" : Convert_To_Btu_p_lbm_R = 0.2390080349842631

            ' Same fallback as the enthalpy routine: warn, then return 1.
            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the specific heat"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_Btu_p_lbm_R = 1.0R

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Returns a Single multiplier into centistokes for kinematic viscosity; single precision keeps
    ''' about seven significant digits, so the factors are rounded to that. Example: 2.5 stokes ×
    ''' 100 = 250 centistokes.
    ''' </summary>
    Public Function Convert_To_Centistoke(ByVal Units As String) As Single

        Units = VB.Trim(Units)
        Select Case Units

            Case "centistokes" : Convert_To_Centistoke = 1.0!

            Case "stokes" : Convert_To_Centistoke = 100.0!

            Case "m2/sec" : Convert_To_Centistoke = 1000000.0!

            ' Per-minute and per-hour factors divide the per-second one by 60 or 3600: 1,000,000 /
            ' 60 ≈ 16666.666 and 1,000,000 / 3600 ≈ 277.77777.
            Case "m2/min" : Convert_To_Centistoke = 16666.666!

            Case "m2/hr" : Convert_To_Centistoke = 277.77777!

            Case "cm2/sec" : Convert_To_Centistoke = 100.0!

            Case "cm2/min" : Convert_To_Centistoke = 1.6666666!

            Case "cm2/hr" : Convert_To_Centistoke = 0.027777778!

            Case "ft2/sec" : Convert_To_Centistoke = 92903.03!

            Case "ft2/min" : Convert_To_Centistoke = 1548.3839!

            Case "ft2/hr" : Convert_To_Centistoke = 25.806398!

            ' One square inch is 6.4516 cm2, and 1 cm2/sec is 100 centistokes, giving 645.16.
            Case "in2/sec" : Convert_To_Centistoke = 645.16!

            Case "in2/min" : Convert_To_Centistoke = 10.752667!

            Case "in2/hr" : Convert_To_Centistoke = 0.17921111!


            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the kinematic viscosity"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_Centistoke = 1.0!

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the multiplier from centistokes to Units, so each factor is the reciprocal of the
    ''' matching entry in Convert_To_Centistoke. Example: m2/min gives 16666.666 going in and
    ''' 0.00006 coming out, and 16666.666 × 0.00006 ≈ 1, so a round trip returns the starting value
    ''' within Single rounding.
    ''' </summary>
    Public Function Convert_From_Centistoke(ByVal Units As String) As Single

        Units = VB.Trim(Units)
        Select Case Units

            Case "centistokes" : Convert_From_Centistoke = 1.0!

            Case "stokes" : Convert_From_Centistoke = 0.01!

            Case "m2/sec" : Convert_From_Centistoke = 0.000001!

            Case "m2/min" : Convert_From_Centistoke = 0.00006!

            Case "m2/hr" : Convert_From_Centistoke = 0.0036!

            Case "cm2/sec" : Convert_From_Centistoke = 0.01!

            ' Longer time bases give larger numbers here: 0.01 cm2/sec per centistoke becomes 0.6
            ' cm2/min and 36 cm2/hr.
            Case "cm2/min" : Convert_From_Centistoke = 0.6!

            Case "cm2/hr" : Convert_From_Centistoke = 36.0!

            Case "ft2/sec" : Convert_From_Centistoke = 1.0763911E-05!

            Case "ft2/min" : Convert_From_Centistoke = 0.00064583466!

            Case "ft2/hr" : Convert_From_Centistoke = 0.03875008!

            Case "in2/sec" : Convert_From_Centistoke = 0.0015500031!

            Case "in2/min" : Convert_From_Centistoke = 0.093000186!

            Case "in2/hr" : Convert_From_Centistoke = 5.5800111!

            ' This direction also returns 1 for unknown units, so a round trip with the same bad
            ' label leaves the value unchanged but shows two warnings.
            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the kinematic viscosity"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_From_Centistoke = 1.0!

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the multiplier into Btu/s for a power or heat rate. Time variants scale the
    ''' per-second factor; for example 7200 Btu/hr × 0.0002777… = 2 Btu/s.
    ''' </summary>
    Public Function Convert_To_Btu_p_s(ByVal Units As String) As Double

        Units = VB.Trim(Units)
        Select Case Units

            Case "Btu/day" : Convert_To_Btu_p_s = 1.1574074074074073E-05
            Case "Btu/hr" : Convert_To_Btu_p_s = 0.0002777777777777778
            Case "Btu/min" : Convert_To_Btu_p_s = 0.016666666666666666
            Case "Btu/s" : Convert_To_Btu_p_s = 1.0R

            Case "ft-lbf/day" : Convert_To_Btu_p_s = FPPD_TO_BTUPS
            Case "ft-lbf/hr" : Convert_To_Btu_p_s = FPPH_TO_BTUPS
            Case "ft-lbf/min" : Convert_To_Btu_p_s = FPPM_TO_BTUPS
            Case "ft-lbf/s" : Convert_To_Btu_p_s = 0.001285942

            Case "hp" : Convert_To_Btu_p_s = HP_TO_BTUPS

            Case "kJ/day" : Convert_To_Btu_p_s = KJPD_TO_BTUPS
            Case "kJ/hr" : Convert_To_Btu_p_s = KJPH_TO_BTUPS
            Case "kW" : Convert_To_Btu_p_s = KW_TO_BTUPS
            Case "MW" : Convert_To_Btu_p_s = MW_TO_BTUPS
            Case "W" : Convert_To_Btu_p_s = WATT_TO_BTUPS

            ' kcal/s is exactly 1000 times cal/s (3.968 against 0.003968); the calorie entries
            ' with longer time bases use named constants instead of literals.
            Case "cal/s" : Convert_To_Btu_p_s = 0.003968
            Case "cal/min" : Convert_To_Btu_p_s = CALPM_TO_BTUPS
            Case "cal/hr" : Convert_To_Btu_p_s = CALPH_TO_BTUPS
            Case "cal/day" : Convert_To_Btu_p_s = CALPD_TO_BTUPS
            Case "kcal/s" : Convert_To_Btu_p_s = 3.968
            Case "kcal/min" : Convert_To_Btu_p_s = KCALPM_TO_BTUPS
            Case "kcal/hr" : Convert_To_Btu_p_s = KCALPH_TO_BTUPS
            Case "kcal/day" : Convert_To_Btu_p_s = KCALPD_TO_BTUPS

            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the energy"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_Btu_p_s = 1.0R

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the multiplier into Btu/s-ft2 for heat flux. Per-square-inch cases carry the 144 in2
    ''' per ft2 area factor, so Btu/hr-in2 is about 144 / 3600 = 0.04.
    ''' </summary>
    Public Function Convert_To_Btu_p_s_ft2(ByVal Units As String) As Double

        Units = VB.Trim(Units)
        Select Case Units

            Case "Btu/hr-ft2" : Convert_To_Btu_p_s_ft2 = 0.0002777777777777778
            Case "Btu/hr-in2" : Convert_To_Btu_p_s_ft2 = 0.040000003200000196
            Case "Btu/s-ft2" : Convert_To_Btu_p_s_ft2 = 1.0R
            Case "Btu/s-in2" : Convert_To_Btu_p_s_ft2 = 144.0000115200007
            ' lbf/s-ft is ft-lbf/s per ft2, so it takes the ft-lbf-to-Btu factor; lbf/s-in is
            ' twelve times that, 12 × 0.001285942 ≈ 0.0154313.
            Case "lbf/s-ft" : Convert_To_Btu_p_s_ft2 = 0.001285942
            Case "lbf/s-in" : Convert_To_Btu_p_s_ft2 = 0.015431304617252185
            Case "kJ/hr-cm2" : Convert_To_Btu_p_s_ft2 = 0.24476354641993278
            Case "kJ/hr-m2" : Convert_To_Btu_p_s_ft2 = 2.447635464199328E-05
            Case "kW/cm2" : Convert_To_Btu_p_s_ft2 = 881.1403129356589
            Case "kW/m2" : Convert_To_Btu_p_s_ft2 = 0.0881140312935659
            Case "MW/cm2" : Convert_To_Btu_p_s_ft2 = 881140.405838693
            Case "MW/m2" : Convert_To_Btu_p_s_ft2 = 88.11404058386931
            ' Square-centimetre cases are 10,000 times their square-metre forms, since 1 m2 is
            ' 10,000 cm2: 8.81140312935659E-05 × 10,000 = 0.881140312935659 for W.
            Case "W/cm2" : Convert_To_Btu_p_s_ft2 = 0.881140312935659
            Case "W/m2" : Convert_To_Btu_p_s_ft2 = 8.81140312935659E-05

            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the heat flux"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_Btu_p_s_ft2 = 1.0R

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the multiplier into ft3/sec for volumetric flow. Each volume has a per-second
    ''' literal, and most longer time bases come from named constants; example 120 ft3/min × 0.0166…
    ''' = 2 ft3/sec.
    ''' </summary>
    Public Function Convert_To_CFS(ByVal Units As String) As Double

        Units = VB.Trim(Units)
        Select Case Units

            Case "acre-ft/sec" : Convert_To_CFS = 43560.0R
            Case "acre-ft/min" : Convert_To_CFS = ACREFTPM_TO_FT3PS
            Case "acre-ft/hr" : Convert_To_CFS = ACREFTPH_TO_FT3PS
            Case "acre-ft/day" : Convert_To_CFS = ACREFTPD_TO_FT3PS

            Case "barrels/sec" : Convert_To_CFS = 5.614426
            Case "barrels/min" : Convert_To_CFS = BPM_TO_FT3PS
            Case "barrels/hr" : Convert_To_CFS = BPH_TO_FT3PS
            Case "barrels/day" : Convert_To_CFS = BPD_TO_FT3PS

            Case "cm3/sec" : Convert_To_CFS = 3.531467E-05
            Case "cm3/min" : Convert_To_CFS = CM3PM_TO_FT3PS
            Case "cm3/hr" : Convert_To_CFS = CM3PH_TO_FT3PS

            Case "ft3/sec" : Convert_To_CFS = 1.0R
            Case "ft3/min" : Convert_To_CFS = 0.016666666666666666
            Case "ft3/hr" : Convert_To_CFS = 0.0002777777777777778
            Case "ft3/day" : Convert_To_CFS = 1.1574074074074073E-05

            Case "gal/sec" : Convert_To_CFS = 0.1336806
            Case "gal/min" : Convert_To_CFS = GPM_TO_FT3PS
            Case "gal/hr" : Convert_To_CFS = GPH_TO_FT3PS
            Case "gal/day" : Convert_To_CFS = GPD_TO_FT3PS

            Case "gal-UK/sec" : Convert_To_CFS = GUKPS_TO_FT3PS
            Case "gal-UK/min" : Convert_To_CFS = GUKPM_TO_FT3PS
            Case "gal-UK/hr" : Convert_To_CFS = GUKPH_TO_FT3PS
            Case "gal-UK/day" : Convert_To_CFS = GUKPD_TO_FT3PS

            Case "in3/sec" : Convert_To_CFS = 0.0005787037
            Case "in3/min" : Convert_To_CFS = IN3PM_TO_FT3PS
            Case "in3/hr" : Convert_To_CFS = IN3PH_TO_FT3PS

            Case "liter/sec" : Convert_To_CFS = 0.03531467
            Case "liter/min" : Convert_To_CFS = LPM_TO_FT3PS
            Case "liter/hr" : Convert_To_CFS = LPH_TO_FT3PS

            ' Metric volumes step by powers of ten from m3/sec at 35.31467: liter/sec is that ×
            ' 0.001, cm3/sec × 1E-6 and mm3/sec × 1E-9.
            Case "m3/sec" : Convert_To_CFS = 35.31467
            Case "m3/min" : Convert_To_CFS = M3PM_TO_FT3PS
            Case "m3/hr" : Convert_To_CFS = M3PH_TO_FT3PS
            Case "m3/day" : Convert_To_CFS = M3PD_TO_FT3PS

            Case "mm3/sec" : Convert_To_CFS = 3.531467E-08
            Case "mm3/min" : Convert_To_CFS = MM3PM_TO_FT3PS
            Case "mm3/hr" : Convert_To_CFS = MM3PH_TO_FT3PS

            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the volumetric flow rate"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_CFS = 1.0R

        End Select

        Exit Function

    End Function
    ''' <summary>
    ''' Returns a factor for temperature differences, not absolute temperatures: no offset is
    ''' applied, so deg. C shares the K_TO_R factor with deg. K, and deg. F shares 1 with deg. R.
    ''' </summary>
    Public Function Convert_To_DeltaRankine(ByVal Units As String) As Double

        ' Unlike the other routines, Units is not trimmed here, so a label with a leading or
        ' trailing space such as " deg. F" falls through to the warning and returns 1.
        Select Case Units

            Case "deg. C" : Convert_To_DeltaRankine = K_TO_R
            Case "deg. F" : Convert_To_DeltaRankine = 1.0R
            Case "deg. K" : Convert_To_DeltaRankine = K_TO_R
            Case "deg. R" : Convert_To_DeltaRankine = 1.0R

            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the temperature"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_DeltaRankine = 1.0R

        End Select

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the multiplier into feet for length. Example: 2 meters × 3.28084 = 6.56168 feet.
    ''' </summary>
    Public Function Convert_To_Feet(ByVal Units As String) As Double

        Units = VB.Trim(Units)
        Select Case Units

            Case "cm" : Convert_To_Feet = 0.0328084
            Case "feet" : Convert_To_Feet = 1.0R
            Case "inches" : Convert_To_Feet = 0.08333333
            Case "km" : Convert_To_Feet = 3280.84
            Case "meters" : Convert_To_Feet = 3.28084
            Case "miles" : Convert_To_Feet = MI_TO_FT
            Case "mm" : Convert_To_Feet = MM_TO_FT
            ' microinches is the inches factor × 1E-6: 0.08333333 / 1,000,000 ≈ 8.333333E-08. In
            ' the same way, km is 1000 × the meters factor.
            Case "microinches" : Convert_To_Feet = 8.333333E-08

            Case Else

                Dim Message As String

                Message = "An incorrect set of units was passed to the length"
                Message += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message += VB.Space(6) & Units

                Beep()
                MsgBox(Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)

                Convert_To_Feet = 1.0R

        End Select

        Exit Function

    End Function

End Module
