' Maps a unit label to the factor that turns a value in that unit into one fixed base unit, for
' eight quantities: volume (cubic feet), area (square feet), velocity (feet per second), thermal
' resistance (hr-R/Btu), density (lbm/ft3), viscosity (lbm/s-ft), mass flow (lbm/s) and pressure
' (psi). A caller multiplies its value by the returned factor. Each function trims the label,
' picks a branch with Select Case, and returns either a literal or a module constant. Option
' Compare Text makes every Case match below ignore case, so "FEET3" and "feet3" pick the same
' branch. The functions share no state beyond module constants and AFTAppName, so they can be
' called in any order.
Option Compare Text
Imports System.Math
Partial Module Units
#Region "Units Conversion"
    ''' <summary>
    ''' Returns the multiplier from the given volume unit to cubic feet; for example 2 barrels times
    ''' 5.614426 gives 11.228852 ft3. Units is passed ByVal, so the Trim below does not change the
    ''' caller's string.
    ''' </summary>
    Public Function Convert_To_Feet_Cubed(ByVal Units As String) As Double
        '***********************************************************************
        '*
        '* FUNCTION:		Convert_To_Feet_Cubed(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the Feet_Cubed unit
        '*
        '* ARGUMENTS:
        '*
        '* Units:		The unit which needs to be converted to Feet_Cubed
        '*
        '***********************************************************************

        Units = Trim(Units)

        ' The label has lost its leading and trailing spaces, and case is ignored, so " Liter "
        ' matches "liter"; spaces inside the label are kept and must match exactly. The first
        ' matching Case wins.
        Select Case Units
            Case "acre-ft"
                Convert_To_Feet_Cubed = 43560.0#
            Case "barrels"
                Convert_To_Feet_Cubed = 5.614426
            Case "cm3"
                ' cm3 and ml share one factor, and mm3 is that factor divided by one thousand.
                Convert_To_Feet_Cubed = 3.531467011169671E-05
            Case "feet3"
                Convert_To_Feet_Cubed = 1.0#
            Case "gal"
                Convert_To_Feet_Cubed = 0.1336806
            Case "gal-UK"
                ' Comes from the module constant GUKPS_TO_FT3PS rather than a literal, so a change
                ' to that constant also changes this branch.
                Convert_To_Feet_Cubed = GUKPS_TO_FT3PS
            Case "inches3"
                Convert_To_Feet_Cubed = 0.0005787036342592619
            Case "liter"
                Convert_To_Feet_Cubed = 0.03531467
            Case "meters3"
                Convert_To_Feet_Cubed = 35.31467011169671
            Case "ml"
                Convert_To_Feet_Cubed = 3.531467011169671E-05
            Case "mm3"
                Convert_To_Feet_Cubed = 3.531467011169671E-08
            ' Any label not listed lands here, including an empty or all-blank one after Trim. The
            ' function does not throw: it beeps, shows a blocking warning that names the label,
            ' and returns 1.0, so the caller's value passes through unscaled. A caller that loops
            ' over bad labels shows one box per call.
            Case Else
                ' Declared without a type, so it holds the message as an Object built by string
                ' concatenation.
                Dim Message
                Message = "An incorrect set of units was passed to the volume"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_To_Feet_Cubed = 1.0#
        End Select

    End Function 'Convert_To_Feet_Cubed

    ''' <summary>
    ''' Returns the multiplier from the given area unit to square feet; 1 meters2 gives
    ''' 10.7639111056 ft2, cm2 is that factor divided by 10,000, and mm2 divides it by 1,000,000.
    ''' </summary>
    Public Function Convert_To_Feet_Squared(ByVal Units As String) As Double
        '***********************************************************************
        '*
        '* FUNCTION:		Convert_To_Feet_Squared(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the Feet_Squared unit
        '*
        '* ARGUMENTS:
        '*
        '* Units:		The unit which needs to be converted to Feet_Squared
        '*
        '***********************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "cm2"
                Convert_To_Feet_Squared = 0.00107639111056
            Case "feet2"
                Convert_To_Feet_Squared = 1.0#
            Case "inches2"
                ' Close to 1/144, since a square foot holds 144 square inches.
                Convert_To_Feet_Squared = 0.0069444438888889
            Case "meters2"
                Convert_To_Feet_Squared = 10.7639111056
            Case "mm2"
                Convert_To_Feet_Squared = 1.0763911105600001E-05
            ' Same fallback as the volume routine: a warning box, then a factor of 1.0.
            Case Else
                Dim Message
                Message = "An incorrect set of units was passed to the area"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_To_Feet_Squared = 1.0#
        End Select

    End Function 'Convert_To_Feet_Squared
    ''' <summary>
    ''' Returns the multiplier from the given speed unit to feet per second; 10 meters/sec times
    ''' 3.28084 gives 32.8084 ft/s.
    ''' </summary>
    Public Function Convert_to_FPS(ByVal Units As String) As Double
        '***********************************************************************
        '*
        '* FUNCTION:		Convert_to_FPS(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the Feet_Per_Second unit
        '*
        '* ARGUMENTS:
        '*
        '* Units:		The unit which needs to be converted to Feet_Per_Second
        '*
        '***********************************************************************

        Units = Trim(Units)

        ' Labels of the form distance/time are matched as whole strings, so "m/s" or "ft/s" are
        ' not recognized and fall to Case Else.
        Select Case Units
            Case "cm/sec"
                Convert_to_FPS = 0.0328084
            Case "cm/min"
                Convert_to_FPS = CMPM_TO_FPS
            Case "cm/hr"
                Convert_to_FPS = CMPH_TO_FPS
            Case "feet/sec"
                Convert_to_FPS = 1.0#
            Case "feet/min"
                ' The feet/min, feet/hr and feet/day factors are 1/60, 1/3600 and 1/86400 of the
                ' feet/sec factor of 1.0.
                Convert_to_FPS = 0.016666666666666666
            Case "feet/hr"
                Convert_to_FPS = 0.0002777777777777778
            Case "feet/day"
                Convert_to_FPS = 1.1574074074074073E-05
            Case "km/sec"
                Convert_to_FPS = 3280.84
            Case "km/min"
                Convert_to_FPS = KMPM_TO_FPS
            Case "km/hr"
                Convert_to_FPS = KMPH_TO_FPS
            Case "km/day"
                Convert_to_FPS = KMPD_TO_FPS
            Case "miles/hr"
                Convert_to_FPS = MIPH_TO_FPS
            Case "miles/day"
                Convert_to_FPS = MIPD_TO_FPS
            Case "meters/sec"
                Convert_to_FPS = 3.28084
            Case "meters/min"
                Convert_to_FPS = MPM_TO_FPS
            Case "meters/hr"
                Convert_to_FPS = MPH_TO_FPS
            Case "meters/day"
                Convert_to_FPS = MPD_TO_FPS
            Case "inches/sec"
                Convert_to_FPS = 0.08333333
            Case "inches/min"
                Convert_to_FPS = INPM_TO_FPS
            ' An unknown speed label returns 1.0, which treats the value as if it were already in
            ' ft/s.
            Case Else
                Dim Message
                Message = "An incorrect set of units was passed to the velocity"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_to_FPS = 1.0#
        End Select

    End Function 'Convert_To_FPS
    ''' <summary>
    ''' Returns the multiplier from the given thermal resistance unit to hr-R/Btu; 1 K/W gives
    ''' 0.52752792631 hr-R/Btu.
    ''' </summary>
    Public Function Convert_To_hr_R_p_Btu(ByVal Units As String) As Double
        '***********************************************************************
        '*
        '* FUNCTION:		Convert_To_hr_R_p_Btu(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the hr_R_p_Btu unit
        '*
        '* ARGUMENTS:
        '*
        '* Units:		The unit which needs to be converted to hr_R_p_Btu
        '*
        '***********************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "hr-R/Btu"
                Convert_To_hr_R_p_Btu = 1.0#
            Case "s-R/Btu"
                ' One second is 1/3600 of an hour, so s-R/Btu scales by 1/3600.
                Convert_To_hr_R_p_Btu = 0.0002777777777777778
            Case "K/kW"
                ' 1 K/kW is a thousandth of 1 K/W, so this factor is the K/W factor divided by
                ' 1000.
                Convert_To_hr_R_p_Btu = 0.00052752792631
            Case "K/W"
                Convert_To_hr_R_p_Btu = 0.52752792631
            Case Else
                Dim Message
                Message = "An incorrect set of units was passed to the thermal resistance"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_To_hr_R_p_Btu = 1.0#
        End Select

    End Function 'Convert_To_hr_R_p_Btu
    ''' <summary>
    ''' Returns the multiplier from the given density unit to lbm/ft3. Most factors come from module
    ''' constants, so the results depend on their values.
    ''' </summary>
    Public Function Convert_To_lbm_ft3(ByVal Units As String) As Double
        '***********************************************************************
        '*
        '* FUNCTION:		Convert_To_lbm_ft3(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the lbm_ft3 unit
        '*
        '* ARGUMENTS:
        '*
        '* Units:		The unit which needs to be converted to lbm_ft3
        '*
        '***********************************************************************

        Units = Trim(Units)

        Select Case Units
            ' Two spellings share one branch; likewise "S.G." with no suffix is handled the same
            ' as "S.G. water".
            Case "gram/cm3", "g/cm3"
                Convert_To_lbm_ft3 = GRPCM3_TO_LBMFT3
            Case "gram/liter"
                Convert_To_lbm_ft3 = GRPL_TO_LBMFT3
            Case "kg/cm3"
                Convert_To_lbm_ft3 = KGPCM3_TO_LBMFT3
            Case "kg/liter"
                Convert_To_lbm_ft3 = KGPL_TO_LBMFT3
            Case "kg/m3"
                Convert_To_lbm_ft3 = KGPM3_TO_LBMFT3
            Case "lbm/ft3"
                Convert_To_lbm_ft3 = 1.0#
            Case "lbm/gal"
                Convert_To_lbm_ft3 = LBMPGAL_TO_LBMFT3
            Case "lbm/in3"
                Convert_To_lbm_ft3 = LBMPIN3_TO_LBMFT3
            Case "S.G. water", "S.G."
                Convert_To_lbm_ft3 = SGH20_TO_LBMFT3
            Case "S.G. air"
                Convert_To_lbm_ft3 = SGAIR_TO_LBMFT3
            Case "slug/ft3"
                ' A slug is 32.17404 lbm, so 1 slug/ft3 is 32.17404 lbm/ft3.
                Convert_To_lbm_ft3 = 32.17404
            Case Else
                Dim Message
                Message = "An incorrect set of units was passed to the density"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_To_lbm_ft3 = 1.0#
        End Select

    End Function 'Convert_To_lbm_ft3

    ''' <summary>
    ''' Returns the multiplier from the given dynamic viscosity unit to lbm/s-ft. Units based on lbf
    ''' are scaled by 32.17404 lbm per slug, either as a literal or inside a constant.
    ''' </summary>
    Public Function Convert_To_lbm_p_sec_ft(ByVal Units As String) As Double
        '***********************************************************************
        '*
        '* FUNCTION:		Convert_To_lbm_p_sec_ft(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the lbm_p_sec_ft unit
        '*
        '* ARGUMENTS:
        '*
        '* Units:		The unit which needs to be converted to lbm_p_sec_ft
        '*
        '***********************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "centipoise"
                Convert_To_lbm_p_sec_ft = CP_TO_LBMPSFT
            Case "kg/sec-cm"
                ' kg/sec-cm is 100 times kg/sec-m, because a rate per centimeter is a hundredfold
                ' the same rate per meter; Pa-sec below uses the same factor as kg/sec-m.
                Convert_To_lbm_p_sec_ft = 67.19690688969898
            Case "kg/sec-m"
                Convert_To_lbm_p_sec_ft = 0.6719690688969898
            Case "kg/sec-mm"
                Convert_To_lbm_p_sec_ft = KGPSMM_TO_LBMPSFT
            Case "lbf-hr/ft2"
                Convert_To_lbm_p_sec_ft = LBFHRPFT2_TO_LBMPSFT
            Case "lbf-hr/in2"
                Convert_To_lbm_p_sec_ft = LBFHRPIN2_TO_LBMPSFT
            Case "lbf-s/ft2"
                ' 1 lbf-s/ft2 is 1 slug/s-ft, which is 32.17404 lbm/s-ft.
                Convert_To_lbm_p_sec_ft = 32.17404
            Case "lbf-s/in2"
                Convert_To_lbm_p_sec_ft = LBFSPIN2_TO_LBMPSFT
            Case "lbm/hr-ft"
                ' An hourly rate is 1/3600 of the per-second rate.
                Convert_To_lbm_p_sec_ft = 0.0002777777777777778
            Case "lbm/hr-in"
                Convert_To_lbm_p_sec_ft = LBMPHRIN_TO_LBMPSFT
            Case "lbm/s-ft"
                Convert_To_lbm_p_sec_ft = 1.0#
            Case "lbm/s-in"
                ' Close to 12, since a rate per inch is twelvefold the same rate per foot.
                Convert_To_lbm_p_sec_ft = 12.00000048000002
            Case "Pa-sec"
                Convert_To_lbm_p_sec_ft = 0.6719690688969898
            Case "poise"
                Convert_To_lbm_p_sec_ft = P_TO_LBMPSFT
            Case Else
                Dim Message
                Message = "An incorrect set of units was passed to the viscosity"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_To_lbm_p_sec_ft = 1.0#
        End Select

    End Function 'Convert_To_lbm_p_sec_ft

    ''' <summary>
    ''' Returns the multiplier from the given mass or volumetric flow unit to lbm/s. Gas volume
    ''' labels become mass flow by multiplying by NORMAL_DENSITY (N labels) or STP_DENSITY (s
    ''' labels), so their results change with those module values.
    ''' </summary>
    Public Function Convert_To_lbm_s(ByVal Units As String) As Double
        '***********************************************************************
        '*
        '* FUNCTION:		Convert_To_lbm_s(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the lbm_s unit
        '*
        '* ARGUMENTS:
        '*
        '* Units:		The unit which needs to be converted to lbm_s
        '*
        '***********************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "gram/sec"
                Convert_To_lbm_s = 0.002204623
            Case "gram/min"
                Convert_To_lbm_s = GRAMPM_TO_LBMPS
            Case "kg/sec"
                Convert_To_lbm_s = 2.204623
            Case "kg/min"
                Convert_To_lbm_s = KGPM_TO_LBMPS
            Case "kg/hr"
                Convert_To_lbm_s = KGPH_TO_LBMPS
            Case "kg/day"
                Convert_To_lbm_s = KGPD_TO_LBMPS
            Case "lbm/sec"
                Convert_To_lbm_s = 1.0#
            Case "lbm/min"
                Convert_To_lbm_s = 0.016666666666666666
            Case "lbm/hr"
                Convert_To_lbm_s = 0.0002777777777777778
            Case "lbm/day"
                Convert_To_lbm_s = 1.1574074074074073E-05
            Case "m-ton/sec"
                Convert_To_lbm_s = 2204.623
            Case "m-ton/min"
                Convert_To_lbm_s = MTPM_TO_LBMPS
            Case "m-ton/hr"
                Convert_To_lbm_s = MTPH_TO_LBMPS
            Case "m-ton/day"
                Convert_To_lbm_s = MTPD_TO_LBMPS
            ' The MM labels divide by 1.0E-06, which multiplies by 1,000,000. MMNcfh is therefore
            ' NORMAL_DENSITY times 1/3600 times 1,000,000, about 277.78 times NORMAL_DENSITY.
            Case "MMNcfh"
                Convert_To_lbm_s = NORMAL_DENSITY * 0.0002777777777777778 / 1.0E-06
            Case "MMNcfd"
                Convert_To_lbm_s = NORMAL_DENSITY * 1.1574074074074073E-05 / 1.0E-06
            Case "MMNm3/h"
                ' The metric volume labels divide the density by KGPM3_TO_LBMFT3, the factor used
                ' for kg/m3 in Convert_To_lbm_ft3. This gives the mass per cubic meter in kg,
                ' which is then multiplied by the kg/hr or kg/day factor to give lbm/s.
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 1.0E-06
            Case "MMNm3/d"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 1.0E-06
            ' These s labels follow the same arithmetic as the N labels above, with STP_DENSITY in
            ' place of NORMAL_DENSITY.
            Case "MMscfh"
                Convert_To_lbm_s = STP_DENSITY * 0.0002777777777777778 / 1.0E-06
            Case "MMscfd"
                Convert_To_lbm_s = STP_DENSITY * 1.1574074074074073E-05 / 1.0E-06
            Case "MMsm3/h"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 1.0E-06
            Case "MMsm3/d"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 1.0E-06
            ' Ncfs multiplies the density by a per-second factor of 1, so the result is
            ' NORMAL_DENSITY itself; the minute, hour and day forms scale it by 1/60, 1/3600 and
            ' 1/86400.
            Case "Ncfs"
                Convert_To_lbm_s = NORMAL_DENSITY
            Case "Ncfm"
                Convert_To_lbm_s = NORMAL_DENSITY * 0.016666666666666666
            Case "Ncfh"
                Convert_To_lbm_s = NORMAL_DENSITY * 0.0002777777777777778
            Case "Ncfd"
                Convert_To_lbm_s = NORMAL_DENSITY * 1.1574074074074073E-05
            Case "Nm3/s"
                ' Uses the same literal as "kg/sec" above, so a metric volume per second times kg
                ' per m3 gives lbm/s.
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * 2.204623
            Case "Nm3/m"
                ' The /m suffix is matched as per minute here, using the kg/min factor
                ' KGPM_TO_LBMPS.
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS
            Case "Nm3/h"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS
            Case "Nm3/d"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS
            Case "scfs"
                Convert_To_lbm_s = STP_DENSITY
            Case "scfh"
                Convert_To_lbm_s = STP_DENSITY * 0.0002777777777777778
            Case "scfm"
                Convert_To_lbm_s = STP_DENSITY * 0.016666666666666666
            Case "scfd"
                Convert_To_lbm_s = STP_DENSITY * 1.1574074074074073E-05
            Case "sm3/s"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * 2.204623
            Case "sm3/m"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS
            Case "sm3/h"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS
            Case "sm3/d"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS
            Case "slug/sec"
                ' A slug is 32.17404 lbm, so a slug/sec rate scales by that number.
                Convert_To_lbm_s = 32.17404
            Case "slug/min"
                Convert_To_lbm_s = SLUGPM_TO_LBMPS
            Case "slug/hr"
                Convert_To_lbm_s = SLUGPH_TO_LBMPS
            Case "slug/day"
                Convert_To_lbm_s = SLUGPD_TO_LBMPS
            Case "ton/sec"
                ' Uses 2000 lbm per ton, unlike the m-ton branches, which use 2204.623.
                Convert_To_lbm_s = 2000.0#
            Case "ton/min"
                Convert_To_lbm_s = TPM_TO_LBMPS
            Case "ton/hr"
                Convert_To_lbm_s = TPH_TO_LBMPS
            Case "ton/day"
                Convert_To_lbm_s = TPD_TO_LBMPS
            Case Else
                Dim Message
                Message = "An incorrect set of units was passed to the mass flow rate"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_To_lbm_s = 1.0#
        End Select

    End Function ' Convert_To_lbm_s

    ''' <summary>
    ''' Returns the multiplier from the given pressure unit to psi. Gauge, absolute and differential
    ''' labels are not told apart: psi, psia and psid all return 1.0, and psf, psfa and psfd share
    ''' PSF_TO_PSI, so no atmospheric offset is ever added.
    ''' </summary>
    Public Function Convert_To_psiaOLD(ByVal Units As String) As Double
        '***********************************************************************
        '* WARNING --- OBSOLETE in release 4.0 
        '*
        '* FUNCTION:		Convert_To_psia(Units)
        '*
        '* DESCRIPTION:	Converts from various units to the psia unit
        '*
        '* ARGUMENTS: Units of presssure to be converted to psia
        '*		
        '* RETURNS: Multiplier to convert units to psi
        '*
        '***********************************************************************

        Units = Trim(Units)

        ' Labels with spaces and periods, such as "in. H2O std.", must match exactly apart from
        ' case and outer spaces.
        Select Case Units
            Case "atm"
                Convert_To_psiaOLD = ATM_TO_PSI
            Case "bar"
                Convert_To_psiaOLD = BAR_TO_PSI
            Case "dyn/cm2"
                Convert_To_psiaOLD = DYNPCM2_TO_PSI
            Case "ft. H2O std."
                Convert_To_psiaOLD = FTH2O_TO_PSI
            Case "in. H2O std."
                Convert_To_psiaOLD = INH2O_TO_PSI
            Case "in. Hg"
                Convert_To_psiaOLD = INHG_TO_PSI
            Case "kg/cm2"
                Convert_To_psiaOLD = KGPCM2_TO_PSI
            Case "kPa"
                Convert_To_psiaOLD = KPA_TO_PSI
            Case "mm Hg"
                Convert_To_psiaOLD = MMHG_TO_PSI
            Case "mm H2O std."
                Convert_To_psiaOLD = MMH20_TO_PSI
            Case "MPa"
                Convert_To_psiaOLD = MPA_TO_PSI
            Case "Pascals"
                Convert_To_psiaOLD = PA_TO_PSI
            ' A pressure difference and an absolute pressure share the factor 1.0, since only
            ' scale is converted here.
            Case "psid"
                Convert_To_psiaOLD = 1.0#
            Case "psi"
                Convert_To_psiaOLD = 1.0#
            Case "psia"
                Convert_To_psiaOLD = 1.0#
            ' The three psf labels give the same result, so a psfa value converted here still
            ' needs no offset to match psia.
            Case "psf"
                Convert_To_psiaOLD = PSF_TO_PSI
            Case "psfa"
                Convert_To_psiaOLD = PSF_TO_PSI
            Case "psfd"
                Convert_To_psiaOLD = PSF_TO_PSI

            ' An unknown pressure label gives 1.0, so the value is used as if it were already in
            ' psi after the warning box closes.
            Case Else
                Dim Message
                Message = "An incorrect set of units was passed to the pressure"
                Message = Message + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
                Message = Message + Space(6) + Units

                Beep()
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Convert_To_psiaOLD = 1.0#
        End Select

    End Function 'Convert_To_psiaOLD

#End Region 'Units Conversion
End Module
