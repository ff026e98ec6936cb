Option Compare Text

Imports System.Windows.Forms
Imports System.Math

Partial Module UNITS

#Region "Global Variable and Constant Definitions"


#End Region

#Region "Unit Conversion Routines"

    ''' <summary>
    ''' Units are trimmed at both ends and, under Option Compare Text, matched without regard to
    ''' case. Inner spaces and punctuation must still match exactly, as in "lbf-hr/ft2" or "cm H2O
    ''' std.". This holds for every routine in the module. The result is a Single, so Double
    ''' expressions such as 3600.0# / 12.0# are narrowed to about seven significant digits.
    ''' </summary>
    Function Convert_From_lbm_p_sec_ft(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which can be multiplied by a value in the 
        '   internal units of lbm/sec-ft to yield a value of a variable in the desired 
        '   viscosity units

        'parameters:
        '   Units = viscosity units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "centipoise"
                Convert_From_lbm_p_sec_ft = 1488.1616

            Case "kg/sec-cm"
                Convert_From_lbm_p_sec_ft = 0.014881637

            Case "kg/sec-m"
                Convert_From_lbm_p_sec_ft = 1.4881637

            Case "kg/sec-mm"
                Convert_From_lbm_p_sec_ft = 0.0014881637

            Case "lbf-hr/ft2"
                Convert_From_lbm_p_sec_ft = 0.0000086335995

            Case "lbf-hr/in2"
                Convert_From_lbm_p_sec_ft = 5.9955546E-08

            Case "lbf-s/ft2"
                Convert_From_lbm_p_sec_ft = 0.03108096

            Case "lbf-s/in2"
                Convert_From_lbm_p_sec_ft = 0.00021583997

            Case "lbm/hr-ft"
                Convert_From_lbm_p_sec_ft = 3600.0#

            Case "lbm/hr-in"
                ' A per-inch value is one twelfth of the per-foot value, so 3600 / 12 = 300.
                Convert_From_lbm_p_sec_ft = 3600.0# / 12.0#

            Case "lbm/s-ft"
                Convert_From_lbm_p_sec_ft = 1.0

            Case "lbm/s-in"
                Convert_From_lbm_p_sec_ft = 0.08333333

            Case "Pa-sec"
                Convert_From_lbm_p_sec_ft = 1.4881637

            Case "poise"
                Convert_From_lbm_p_sec_ft = 14.881617

            ' Any unmatched name shows the warning and returns 1.0, so the value passes through
            ' unscaled. This includes a Nothing argument, which Trim turns into an empty string.
            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the viscosity" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_From_lbm_p_sec_ft = 1.0

        End Select

    End Function

    Function Convert_from_lbm_s(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which can be multiplied by a value in the 
        '   internal units of lbm/sec to yield a value of a variable in the desired 
        '   mass flowrate units

        'parameters:
        '   Units = mass flowrate units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "gram/sec"
                ' There are 453.5923 grams per lbm. The kg cases divide this by 1000; for example,
                ' kg/hr = 3600 * 0.4535923 = 1632.93.
                Convert_from_lbm_s = 453.5923

            Case "gram/min"
                Convert_from_lbm_s = 60.0# * 453.5923

            Case "kg/sec"
                Convert_from_lbm_s = 453.5923 / 1000.0#

            Case "kg/min"
                Convert_from_lbm_s = 60.0# * 453.5923 / 1000.0#

            Case "kg/hr"
                Convert_from_lbm_s = 3600.0# * 453.5923 / 1000.0#

            Case "kg/day"
                Convert_from_lbm_s = 86400.0# * 453.5923 / 1000.0#

            Case "lbm/sec"
                Convert_from_lbm_s = 1.0

            Case "lbm/min"
                Convert_from_lbm_s = 60.0#

            Case "lbm/hr"
                Convert_from_lbm_s = 3600.0#

            Case "lbm/day"
                Convert_from_lbm_s = 86400.0#

            Case "m-ton/sec"
                ' The metric ton entries are literals. The per-second entry is 0.4535923 / 1000,
                ' and the others are it times 60, 3600 and 86400.
                Convert_from_lbm_s = 0.00045359228

            Case "m-ton/min"
                Convert_from_lbm_s = 0.027215537

            Case "m-ton/hr"
                Convert_from_lbm_s = 1.6329323

            Case "m-ton/day"
                Convert_from_lbm_s = 39.190372

            Case "MMNcfh"
                ' Gas volume units divide by a density, so NORMAL_DENSITY must be set to a nonzero
                ' value before these cases run. A zero gives a Double infinity rather than an
                ' exception. Example: with 0.05 lbm/ft3, Ncfh gives 3600 / 0.05 = 72000, and
                ' MMNcfh scales that by 1E-06 to 0.072.
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY * 0.0002777777777777778 / (0.000001))

            Case "MMNcfd"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY * 1.1574074074074073E-05 / (0.000001))

            Case "MMNm3/h"
                ' Dividing by KGPM3_TO_LBMFT3 turns the lbm/ft3 density into kg/m3, and
                ' multiplying by KGPH_TO_LBMPS turns kg/h into lbm/s. The product is therefore
                ' lbm/s per Nm3/h. Example: 0.8 kg/m3 gives 0.8 * 0.0006124 = 0.00049 lbm/s, which
                ' is a factor near 2041, or 0.002041 after the 1E-06 scaling.
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / (0.000001))

            Case "MMNm3/d"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / (0.000001))

            Case "MMscfh"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY * 0.0002777777777777778 / (0.000001))

            Case "MMscfd"
                ' This line is written without the outer parentheses, but 1 / rho / 1.1574E-05 *
                ' 1E-06 still equals 86400 / rho * 1E-06, the same form as the other MM cases.
                Convert_from_lbm_s = 1.0# / STP_DENSITY / 1.1574074074074073E-05 * (0.000001)

            Case "MMsm3/h"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / (0.000001))

            Case "MMsm3/d"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / (0.000001))

            Case "Ncfs"
                Convert_from_lbm_s = 1.0# / NORMAL_DENSITY

            Case "Ncfm"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY * 0.016666666666666666)

            Case "Ncfh"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY * 0.0002777777777777778)

            Case "Ncfd"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY * 1.1574074074074073E-05)

            Case "Nm3/s"
                ' 2.204623 lbm per kg does the job of KGPM_TO_LBMPS and its siblings for the
                ' per-second case, since no time division is needed.
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * 2.204623)

            Case "Nm3/m"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS)

            Case "Nm3/h"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS)

            Case "Nm3/d"
                Convert_from_lbm_s = 1.0# / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS)

            Case "scfs"
                Convert_from_lbm_s = 1.0# / STP_DENSITY

            Case "scfh"
                Convert_from_lbm_s = 1.0# / STP_DENSITY / 0.0002777777777777778

            Case "scfm"
                Convert_from_lbm_s = 1.0# / STP_DENSITY / 0.016666666666666666

            Case "scfd"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY * 1.1574074074074073E-05)

            Case "sm3/s"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY / KGPM3_TO_LBMFT3 * 2.204623)

            Case "sm3/m"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS)

            Case "sm3/h"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS)

            Case "sm3/d"
                Convert_from_lbm_s = 1.0# / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS)

            Case "slug/sec"
                Convert_from_lbm_s = 0.03108096

            Case "slug/min"
                Convert_from_lbm_s = 1.8648576

            Case "slug/hr"
                Convert_from_lbm_s = 111.89145

            Case "slug/day"
                Convert_from_lbm_s = 2685.3948

            Case "ton/sec"
                ' These are short tons of 2000 lbm, so ton/hr = 3600 / 2000 = 1.8.
                Convert_from_lbm_s = 1.0# / 2000.0#

            Case "ton/min"
                Convert_from_lbm_s = 60.0# / 2000.0#

            Case "ton/hr"
                Convert_from_lbm_s = 3600.0# / 2000.0#

            Case "ton/day"
                Convert_from_lbm_s = 86400.0# / 2000.0#

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the mass flow rate" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_from_lbm_s = 1.0

        End Select

    End Function

    ''' <summary>
    ''' This table is identical to the one in Convert_From_psid. An entry added or changed in one
    ''' routine is not seen by the other.
    ''' </summary>
    Function Convert_From_psiaOLD(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which can be multiplied by a value in the 
        '   internal units of psia to yield a value of pressure in the desired  
        '   units 

        'parameters:
        '   Units = pressure units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "atm"
                Convert_From_psiaOLD = 0.06804582

            Case "bar"
                Convert_From_psiaOLD = 0.06894759

            Case "cm H2O std."
                Convert_From_psiaOLD = 70.30888

            Case "dyn/cm2"
                Convert_From_psiaOLD = 68947.59

            Case "ft. H2O std."
                Convert_From_psiaOLD = 2.3066587

            Case "in. H2O std."
                Convert_From_psiaOLD = 27.680664

            Case "in. Hg"
                Convert_From_psiaOLD = 2.036018

            Case "kg/cm2"
                Convert_From_psiaOLD = 0.07030697

            Case "kPa"
                Convert_From_psiaOLD = 6.894759

            Case "mbar"
                Convert_From_psiaOLD = 68.94759

            Case "mm Hg"
                Convert_From_psiaOLD = 51.71492

            Case "m H2O std."
                Convert_From_psiaOLD = 0.7030888

            Case "mm H2O std."
                Convert_From_psiaOLD = 703.0888

            Case "MPa"
                Convert_From_psiaOLD = 0.006894759

            Case "Pascals"
                Convert_From_psiaOLD = 6894.7593

            ' These factors only scale and add no atmospheric offset, so the absolute and
            ' differential labels share the factor 1.0.
            Case "psia", "psi", "psid"
                Convert_From_psiaOLD = 1.0

            Case "psf", "psfa", "psfd"
                ' There are 144 square inches in a square foot.
                Convert_From_psiaOLD = 144.00002

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the pressure" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_From_psiaOLD = 1.0

        End Select

    End Function

    Function Convert_From_psid(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which can be multiplied by a value in the 
        '   internal units of psid to yield a value of pressure difference in the desired  
        '   units 

        'parameters:
        '   Units = pressure units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "atm"
                Convert_From_psid = 0.06804582

            Case "bar"
                Convert_From_psid = 0.06894759

            Case "cm H2O std."
                Convert_From_psid = 70.30888

            Case "dyn/cm2"
                Convert_From_psid = 68947.59

            Case "ft. H2O std."
                Convert_From_psid = 2.3066587

            Case "in. H2O std."
                Convert_From_psid = 27.680664

            Case "in. Hg"
                Convert_From_psid = 2.036018

            Case "kg/cm2"
                Convert_From_psid = 0.07030697

            Case "kPa"
                Convert_From_psid = 6.894759

            Case "mbar"
                Convert_From_psid = 68.94759

            Case "mm Hg"
                Convert_From_psid = 51.71492

            Case "m H2O std."
                Convert_From_psid = 0.7030888

            Case "mm H2O std."
                Convert_From_psid = 703.0888

            Case "MPa"
                Convert_From_psid = 0.006894759

            Case "Pascals"
                Convert_From_psid = 6894.7593

            Case "psia", "psi", "psid"
                Convert_From_psid = 1.0

            Case "psf", "psfa", "psfd"
                Convert_From_psid = 144.00002

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the pressure difference" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_From_psid = 1.0

        End Select

    End Function

    ''' <summary>
    ''' Unlike the From routines, this factor converts from the named unit into the internal unit.
    ''' </summary>
    Function Convert_To_degF_delta(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which is to be multiplied by a value in the 
        '   desired units of a temperature difference to yield a value of temperature
        '   difference in the internal units of deg. R

        'parameters:
        '   Units = temperature units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            ' Differences carry no zero offset, so Celsius and Kelvin share the factor 1.8. For
            ' example, a 10 K rise becomes 18 deg. R.
            Case "deg. C", "deg. K"
                Convert_To_degF_delta = 9.0 / 5.0

            Case "deg. F", "deg. R"
                Convert_To_degF_delta = 1.0#

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the temperature difference" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_To_degF_delta = 1.0

        End Select

    End Function

    Function Convert_From_psiaPerFt(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which can be multiplied by a value in the 
        '   internal units of psia/ft to yield a value of a variable in the desired 
        '   pressure gradient units

        'parameters:
        '   Units = pressure gradient units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "bar/m"
                Convert_From_psiaPerFt = 0.22620602

            Case "kPa/m"
                Convert_From_psiaPerFt = 22.620602

            Case "kPa/100 m"
                Convert_From_psiaPerFt = 2262.06

            Case "MPa/m"
                Convert_From_psiaPerFt = 0.022620602

            Case "MPa/100 m"
                Convert_From_psiaPerFt = 2.2620602

            Case "Pascals/m"
                Convert_From_psiaPerFt = 22620.602

            Case "Pascals/100 m"
                ' This is 100 times the Pascals/m factor.
                Convert_From_psiaPerFt = 2.2620602E+06

            Case "psf/ft"
                Convert_From_psiaPerFt = 144.00002

            Case "psf/in"
                ' 1 psi/ft is 144 psf over 12 in, which gives 12 psf/in.
                Convert_From_psiaPerFt = 144.0 / 12.0#

            Case "psf/100 ft"
                Convert_From_psiaPerFt = 14400.001

            Case "psi/ft"
                Convert_From_psiaPerFt = 1.0

            Case "psi/in"
                Convert_From_psiaPerFt = 0.08333333

            Case "psi/100 ft"
                ' 1 psi/ft over 100 ft is 100 psi per 100 ft.
                Convert_From_psiaPerFt = 1.0 * 100.0#

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the pressure gradient" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_From_psiaPerFt = 1.0

        End Select

    End Function

    Function Convert_From_s2_ft5(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which can be multiplied by a value in the 
        '   internal units of sec2/ft5 to yield a value of a resistance in the desired
        '   units

        'parameters:
        '   Units = resistance units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "ft/gpm2"

                Convert_From_s2_ft5 = 4.9640284E-06

            Case "hr2/cm5"

                Convert_From_s2_ft5 = 2.9330553E-15

            Case "hr2/ft5"

                ' Time enters squared, so the hr2 factor is 1 / 3600^2 = 7.716E-08 and the min2
                ' factor is 1 / 60^2.
                Convert_From_s2_ft5 = 7.716049E-08

            Case "hr2/in5"

                Convert_From_s2_ft5 = 3.1009066E-13

            Case "hr2/m5"

                Convert_From_s2_ft5 = 2.9330553E-05

            Case "min2/cm5"

                Convert_From_s2_ft5 = 1.0558999E-11

            Case "min2/ft5"

                Convert_From_s2_ft5 = 0.00027777778

            Case "min2/in5"

                Convert_From_s2_ft5 = 1.1163264E-09

            Case "min2/m5"

                Convert_From_s2_ft5 = 0.10558999

            Case "sec2/cm5"

                Convert_From_s2_ft5 = 3.80124E-08

            Case "sec2/ft5"

                Convert_From_s2_ft5 = 1.0

            Case "sec2/in5"

                Convert_From_s2_ft5 = 4.018775E-06

            Case "sec2/m5"

                ' Length enters to the fifth power. One ft5 is 0.3048^5 m5, so the factor is 1 /
                ' 0.3048^5, about 380.12.
                Convert_From_s2_ft5 = 380.12396

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the resistance" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_From_s2_ft5 = 1.0

        End Select

    End Function

    ''' <summary>
    ''' As in Convert_To_degF_delta, the factor converts from the named unit into the internal one.
    ''' </summary>
    Function Convert_To_Btu_p_hr_ft_R(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which the desired value of thermal conductivity 
        '   in the specified units is multiplied by to yield a value expressed in the
        '   internal units of Btu/(hr-ft-degR) units

        'parameters:
        '   Units = thermal conductivity units from which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "Btu/hr-ft-R"

                Convert_To_Btu_p_hr_ft_R = 1.0

            Case "Btu/s-ft-R"

                ' A per-second rate is 3600 times the per-hour rate.
                Convert_To_Btu_p_hr_ft_R = 3600.0#

            Case "Btu-in/s-ft2-R"

                ' Btu-in/(s-ft2-R) is a per-second value divided by twelve, so 3600 / 12 = 300.
                Convert_To_Btu_p_hr_ft_R = 3600.0# / 12.0#

            Case "cal/s-cm-K"

                Convert_To_Btu_p_hr_ft_R = 241.88927

            Case "lbf/hr-R"

                Convert_To_Btu_p_hr_ft_R = 0.0012850674

            Case "lbf/s-R"

                Convert_To_Btu_p_hr_ft_R = 4.6262426

            Case "kW/m-K"

                Convert_To_Btu_p_hr_ft_R = 578.1761

            Case "W/m-K"

                Convert_To_Btu_p_hr_ft_R = 0.5781761

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the thermal conductivity" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_To_Btu_p_hr_ft_R = 1.0

        End Select

    End Function

    ''' <summary>
    ''' The factor converts from the named unit into the internal one, not the reverse.
    ''' </summary>
    Function Convert_To_Btu_p_hr_ft2_R(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which the desired value of convection
        '   heat transfer coefficient in the specified units is multiplied by to yield a 
        '   value expressed in the internal units of Btu/(hr-ft2-degR) units

        'parameters:
        '   Units = convection coefficient units from which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "Btu/hr-ft2-R"

                Convert_To_Btu_p_hr_ft2_R = 1.0

            Case "Btu/s-ft2-R"

                ' A per-second coefficient is 3600 times the per-hour value.
                Convert_To_Btu_p_hr_ft2_R = 3600.0#

            Case "kW/m2-K"

                Convert_To_Btu_p_hr_ft2_R = 176.22806

            Case "W/m2-K"

                Convert_To_Btu_p_hr_ft2_R = 0.17622806

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the convection coefficient" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_To_Btu_p_hr_ft2_R = 1.0

        End Select

    End Function


    ''' <summary>
    ''' The factor converts from the named unit into the internal one, not the reverse.
    ''' </summary>
    Function Convert_To_Btu_p_lbm(ByVal Units As String) As Single

        'description:
        '   This routine returns the value which is multiplied by a value in the 
        '   desired units of enthalpy to yield a value of enthalpy in the
        '   internal units of Btu/lbm

        'parameters:
        '   Units = enthalpy units to which conversion is to be made

        Dim unit_err_msg As String

        'initialization
        Units = Trim(Units)

        'cases

        Select Case Units

            Case "Btu/lbm"
                Convert_To_Btu_p_lbm = 1.0

            Case "ft-lbf/lbm"
                ' One Btu is about 778.17 ft-lbf, so 1 / 778.17 = 0.0012851.
                Convert_To_Btu_p_lbm = 0.0012850674

            Case "kJ/kg"
                Convert_To_Btu_p_lbm = 0.42992255

            Case Else
                'invalid unit of measure--print warning
                unit_err_msg = "An incorrect set of units was passed " & _
                        "to the enthalpy" & _
                        " conversion routine. Subsequent processing " & _
                        "may be in error. Unknown units are:" & _
                         vbCrLf & vbCrLf & Space(6) & Units
                ShowMessage(unit_err_msg, _
                        MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                'return a value which will cause subsequent processing to 
                '   work properly
                Convert_To_Btu_p_lbm = 1.0

        End Select

    End Function

#End Region

End Module
