Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Units


  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_From_lbm_ft3
  '	 Function	   This routine will convert the current system units to the appropriate
  '                units for calculations internal to this program.
  '                For densities.
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_From_lbm_ft3(ByVal Units As String) As Double
    ' Each From routine returns user units per one internal unit. For example, kg/m3 gives 16.018
    ' because 1 lbm/ft3 = 16.018 kg/m3, so a user value must be divided by the factor to reach
    ' lbm/ft3.
    Dim UserUnits As String
    UserUnits = Trim(Units)

    ' Option Compare Text makes these matches ignore letter case, so "KG/M3" finds "kg/m3", and
    ' labels that differ only in case cannot be told apart. Trim removes only the outer blanks, so
    ' inner spaces such as in "ft. H2O std." must match exactly.
    Select Case UserUnits
      Case "gram/cm3", "g/cm3"
        Convert_From_lbm_ft3 = 0.016018462113477
      Case "gram/liter"
        Convert_From_lbm_ft3 = 16.018462113476996
      Case "kg/cm3"
        Convert_From_lbm_ft3 = 1.6018462113476996E-05
      Case "kg/liter"
        Convert_From_lbm_ft3 = 0.016018462113476996
      Case "kg/m3"
        Convert_From_lbm_ft3 = 16.018462113476996
      Case "lbm/ft3"
        Convert_From_lbm_ft3 = 1#
      Case "lbm/gal"
        Convert_From_lbm_ft3 = 0.1336806
      Case "lbm/in3"
        Convert_From_lbm_ft3 = 0.0005787037
      Case "S.G. water", "S.G."
        ' 1/0.0160321 = 62.375, the lbm/ft3 value taken for S.G. 1 here.
        Convert_From_lbm_ft3 = 0.01603206412825651
      Case "S.G. air"
        Convert_From_lbm_ft3 = 1 / SGAIR_TO_LBMFT3	 '( 1 / (4.40437 lbs/ft2 /(25.291*5.1206 psia * ft2/lb)) )
      Case "slug/ft3"
        Convert_From_lbm_ft3 = 0.03108095843729914

      ' Any unlisted or blank label lands here. The user gets a beep and a modal warning, and 1 is
      ' returned so the value passes through unscaled instead of stopping the run.
      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the density"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        Convert_From_lbm_ft3 = 1
    End Select

  End Function

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_From_lbm_p_sec_ft
  '	 Function	   This routine will convert the current system units to the appropriate
  '                units for calculations internal to this program.
  '                This is for viscosities.
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_From_lbm_p_sec_ft(ByVal Units As String) As Double
    Dim UserUnits As String
    UserUnits = Trim(Units)

    Select Case UserUnits
      Case "centipoise"
        Convert_From_lbm_p_sec_ft = 1488.1616738842506
      Case "kg/sec-cm"
        Convert_From_lbm_p_sec_ft = 0.01488163735931268
      Case "kg/sec-m"
        Convert_From_lbm_p_sec_ft = 1.488163735931268
      Case "kg/sec-mm"
        Convert_From_lbm_p_sec_ft = 0.001488163735931268
      Case "lbf-hr/ft2"
        Convert_From_lbm_p_sec_ft = 8.633599565916428E-06
      Case "lbf-hr/in2"
        Convert_From_lbm_p_sec_ft = 0.0000000599555477446422
      Case "lbf-s/ft2"
        Convert_From_lbm_p_sec_ft = 0.03108095843729914
      Case "lbf-s/in2"
        Convert_From_lbm_p_sec_ft = 0.0002158399718807119
      Case "lbm/hr-ft"
        Convert_From_lbm_p_sec_ft = 3600#
      Case "lbm/hr-in"
        ' 1 lbm/s-ft = 3600 lbm/hr-ft = 300 lbm/hr-in. The value is 300 to seven places.
        Convert_From_lbm_p_sec_ft = 299.999988
      Case "lbm/s-ft"
        Convert_From_lbm_p_sec_ft = 1#
      Case "lbm/s-in"
        Convert_From_lbm_p_sec_ft = 0.08333333
      ' Pa-sec and kg/sec-m are the same unit and share the factor.
      Case "Pa-sec"
        Convert_From_lbm_p_sec_ft = 1.488163735931268
      Case "poise"
        Convert_From_lbm_p_sec_ft = 14.881616738842506

      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the viscosity"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        Convert_From_lbm_p_sec_ft = 1 'Force a silly value to maybe make program not crash so *** hard ****
    End Select

  End Function


  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_from_lbm_s
  '	 Function	   This routine will convert the current system units to the appropriate
  '                units for calculations internal to this program.
  '                The base value for mass flowrate is in lbm/sec. Everything else is converted to
  '                this base value.
  '                An approximation for "Standard" conditions is 15 C (288.15 K) and 1 standard atm (14.7 psia).
  '                A good approximation for NORMAL is 0 C (273.15 K) and 1 standard atm (14.7 psia).
  '                STP_DENSITY, definition was to be a constant. Not so. Units in lbm/ft3
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_from_lbm_s(ByVal Units As String) As Double
    Dim UserUnits As String
    UserUnits = Trim(Units)

    Select Case UserUnits
      Case "gram/sec"
        Convert_from_lbm_s = 453.5922921968971
      Case "gram/min"
        Convert_from_lbm_s = 27215.53753181383
      Case "kg/sec"
        Convert_from_lbm_s = 0.4535922921968971
      Case "kg/min"
        Convert_from_lbm_s = 27.215537531813826
      Case "kg/hr"
        Convert_from_lbm_s = 1632.9322519088296
      Case "kg/day"
        Convert_from_lbm_s = 39190.374045811914
      Case "lbm/sec"
        Convert_from_lbm_s = 1#
      Case "lbm/min"
        Convert_from_lbm_s = 60#
      Case "lbm/hr"
        Convert_from_lbm_s = 3600#
      Case "lbm/day"
        Convert_from_lbm_s = DAY_TO_SEC
      Case "m-ton/sec"
        Convert_from_lbm_s = 0.00045359229219689716
      Case "m-ton/min"
        Convert_from_lbm_s = 0.02721553753181383
      Case "m-ton/hr"
        Convert_from_lbm_s = 1.6329322519088296
      Case "m-ton/day"
        Convert_from_lbm_s = 39.190374045811915
      ' Gas volume factors divide by density to turn mass into volume, then rescale time. Ncfh =
      ' 1/(rho/3600) = 3600/rho, so with rho = 0.05 lbm/ft3, 1 lbm/s is 72,000 Ncfh. The MM cases
      ' divide by a further 1E6 to count millions of volume units.
      Case "MMNcfh"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY * 0.0002777777777777778 / 0.000001)
      Case "MMNcfd"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY * 1.1574074074074073E-05 / 0.000001)
      Case "MMNm3/h"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 0.000001)
      Case "MMNm3/d"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 0.000001)
      Case "MMscfh"
        Convert_from_lbm_s = 1 / (STP_DENSITY * 0.0002777777777777778 / 0.000001)
      Case "MMscfd"
        ' Written as a chain of divisions, but it equals 1/(STP_DENSITY * 1.1574E-05 / 1E-06), the
        ' same form as the neighbouring cases.
        Convert_from_lbm_s = 1 / STP_DENSITY / 1.1574074074074073E-05 * 0.000001
      Case "MMsm3/h"
        Convert_from_lbm_s = 1 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS / 0.000001)
      Case "MMsm3/d"
        Convert_from_lbm_s = 1 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS / 0.000001)
      Case "Ncfs"
        Convert_from_lbm_s = 1 / NORMAL_DENSITY
      Case "Ncfm"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY * 0.016666666666666666)
      Case "Ncfh"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY * 0.0002777777777777778)
      Case "Ncfd"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY * 1.1574074074074073E-05)
      ' 2.204623 is lbm per kg, the per-second partner of KGPM_TO_LBMPS, KGPH_TO_LBMPS and
      ' KGPD_TO_LBMPS.
      Case "Nm3/s"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * 2.204623)
      Case "Nm3/m"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS)
      ' Dividing by KGPM3_TO_LBMFT3 turns the lbm/ft3 density into kg/m3, and KGPH_TO_LBMPS then
      ' gives lbm/s per m3/h. At 1 kg/m3 the factor is 1/0.00061240, about 1633.
      Case "Nm3/h"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS)
      Case "Nm3/d"
        Convert_from_lbm_s = 1 / (NORMAL_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS)
      Case "scfs"
        Convert_from_lbm_s = 1 / (STP_DENSITY)
      Case "scfh"
        Convert_from_lbm_s = 1 / STP_DENSITY / 0.0002777777777777778
      Case "scfm"
        Convert_from_lbm_s = 1 / STP_DENSITY / 0.016666666666666666
      Case "scfd"
        Convert_from_lbm_s = 1 / (STP_DENSITY * 1.1574074074074073E-05)
      Case "sm3/s"
        Convert_from_lbm_s = 1 / (STP_DENSITY / KGPM3_TO_LBMFT3 * 2.204623)
      Case "sm3/m"
        Convert_from_lbm_s = 1 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPM_TO_LBMPS)
      Case "sm3/h"
        Convert_from_lbm_s = 1 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPH_TO_LBMPS)
      Case "sm3/d"
        Convert_from_lbm_s = 1 / (STP_DENSITY / KGPM3_TO_LBMFT3 * KGPD_TO_LBMPS)
      Case "slug/sec"
        Convert_from_lbm_s = 0.03108095843729914
      Case "slug/min"
        Convert_from_lbm_s = 1.8648575062379484
      Case "slug/hr"
        Convert_from_lbm_s = 111.89145037427691
      Case "slug/day"
        Convert_from_lbm_s = 2685.394808982646
      Case "ton/sec"
        Convert_from_lbm_s = 0.0005
      Case "ton/min"
        Convert_from_lbm_s = 0.03
      ' Ton here is 2000 lbm, so 1 lbm/s = 3600 lbm/hr = 1.8 ton/hr. The m-ton rows use 1000 kg.
      Case "ton/hr"
        Convert_from_lbm_s = 1.7999999999999998
      Case "ton/day"
        Convert_from_lbm_s = 43.2

      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the mass flow rate"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        Convert_from_lbm_s = 1 'Force a silly value to maybe make program not crash so *** hard ****
    End Select
  End Function

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_From_psiaOLD
  '	 Function	   This routine will convert the current system units to the appropriate
  '                units for calculations internal to this program.
  '                For pressure. Typical internal pressures are oper press and P1 and P2.
  '                These will be dealt with as in psia.
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_From_psiaOLD(ByVal Units As String) As Double
    Dim UserUnits As String
    UserUnits = Trim(Units)

    Select Case UserUnits
      Case "atm"
        Convert_From_psiaOLD = 0.068045819332906
      Case "bar"
        Convert_From_psiaOLD = 0.06894759086775369
      Case "dyn/cm2"
        Convert_From_psiaOLD = 68947.5908677537
      Case "ft. H2O std."
        Convert_From_psiaOLD = 2.3066587471383015
      Case "in. H2O std."
        Convert_From_psiaOLD = 27.68066477884533
      Case "in. Hg"
        Convert_From_psiaOLD = 2.0360179723378455
      Case "kg/cm2"
        Convert_From_psiaOLD = 0.07031211548061846
      Case "kPa"
        Convert_From_psiaOLD = 6.89475908677537
      Case "mm Hg"
        Convert_From_psiaOLD = 51.71491840937322
      Case "mm H2O std."
        Convert_From_psiaOLD = 703.0888347602731
      ' Under Option Compare Text this case also catches "mPa", which then receives the megapascal
      ' factor.
      Case "MPa"
        Convert_From_psiaOLD = 0.006894759086775369
      Case "Pascals"
        Convert_From_psiaOLD = 6894.759086775369
      Case "psia"
        Convert_From_psiaOLD = 1#
      ' Only scaling is done here, with no gauge-to-absolute offset, so psia, psi and psid share
      ' the factor 1 and the psf labels share 144.
      Case "psi"      ' For delta pressures
        Convert_From_psiaOLD = 1#
      Case "psid"
        Convert_From_psiaOLD = 1#
      Case "psf"
        Convert_From_psiaOLD = 144.0000092160006
      Case "psfa"
        Convert_From_psiaOLD = 144.0000092160006
      Case "psfd"
        Convert_From_psiaOLD = 144.0000092160006

      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the pressure"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        Convert_From_psiaOLD = 1 'Force a silly value to maybe make program not crash so *** hard ****
    End Select
  End Function

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_From_psiaPerFt
  '	 Function	   This routine will convert the pressure gradient data
  '                to that required by program internal work.
  '                target is to move everything other than pipe specific gradients
  '                to psia
  '                Working gradient is psia/ft
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_From_psiaPerFt(ByVal Units As String) As Double
    Dim UserUnits As String
    UserUnits = Trim(Units)

    Select Case UserUnits
      Case "kPa/m"
        Convert_From_psiaPerFt = 22.620601402256103
      Case "kPa/100 m"
        Convert_From_psiaPerFt = 2262.0601402256107
      Case "MPa/m"
        Convert_From_psiaPerFt = 0.022620601402256104
      Case "MPa/100 m"
        Convert_From_psiaPerFt = 2.26206014022561
      Case "Pascals/m"
        Convert_From_psiaPerFt = 22620.601402256103
      Case "Pascals/100 m"
        Convert_From_psiaPerFt = 2262060.14022561
      Case "psf/ft"
        Convert_From_psiaPerFt = 144.0000092160006
      Case "psf/in"
        Convert_From_psiaPerFt = 12.000000288000019
      Case "psf/100 ft"
        Convert_From_psiaPerFt = 14400.000921600058
      Case "psi/ft"
        Convert_From_psiaPerFt = 1#
      Case "psi/in"
        Convert_From_psiaPerFt = 0.08333333
      Case "psi/100 ft"
        ' 1 psi/ft is 100 psi per 100 ft. The per-100 m rows are likewise 100 times the per-m
        ' rows.
        Convert_From_psiaPerFt = 100#

      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the pressure gradient"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        Convert_From_psiaPerFt = 1 'Force a silly value to maybe make program not crash so *** hard ****
    End Select

  End Function


  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_From_s2_ft5
  '	 Function	   This routine will convert the current system units to the appropriate
  '                units for calculations internal to this program.
  '                This is quite fundamental.
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_From_s2_ft5(ByVal Units As String) As Double
    Dim UserUnits As String
    UserUnits = Trim(Units)

    Select Case UserUnits
      Case "hr2/cm5"
        Convert_From_s2_ft5 = 2.9330553225763318E-15
      Case "hr2/ft5"
        Convert_From_s2_ft5 = 7.71604938271605E-08
      Case "hr2/in5"
        Convert_From_s2_ft5 = 3.100906571303649E-13
      Case "hr2/m5"
        Convert_From_s2_ft5 = 2.9330553225763315E-05
      Case "min2/cm5"
        Convert_From_s2_ft5 = 1.0558999161274794E-11
      Case "min2/ft5"
        Convert_From_s2_ft5 = 0.0002777777777777778
      Case "min2/in5"
        Convert_From_s2_ft5 = 1.1163263656693137E-09
      Case "min2/m5"
        Convert_From_s2_ft5 = 0.10558999161274793
      Case "sec2/cm5"
        Convert_From_s2_ft5 = 3.801239698058926E-08
      Case "sec2/ft5"
        Convert_From_s2_ft5 = 1
      Case "sec2/in5"
        Convert_From_s2_ft5 = 4.018774916409529E-06
      ' 1 ft^5 = 0.3048^5 = 0.0026307 m^5, and 1/0.0026307 is about 380.1. The hr2 rows divide by
      ' 3600^2, giving 7.716E-08 for hr2/ft5.
      Case "sec2/m5"
        Convert_From_s2_ft5 = 380.12396980589256

      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the resistance"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        Convert_From_s2_ft5 = 1 'Force a silly value to maybe make program not crash so *** hard ****
    End Select
  End Function


  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_To_Btu_p_hr_ft_R
  '	 Function	   Convert Thermal Conductivities. These are based upon the Cameron Documentation
  '               Straight lift from Pac Flo 1000 PSIA
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_To_Btu_p_hr_ft_R(ByVal Units As String) As Double
    ' The To routines run the other way: they return internal units per one user unit. W/m-K gives
    ' 0.578 because 1 W/m-K = 0.578 Btu/hr-ft-R, so a user value is multiplied by it. Keep any
    ' added unit in this same direction.
    Dim UserUnits As String
    UserUnits = Trim(Units)

    Select Case UserUnits
      Case "Btu/hr-ft-R"
        Convert_To_Btu_p_hr_ft_R = 1#
      Case "Btu/s-ft-R"
        Convert_To_Btu_p_hr_ft_R = 3600#
      Case "Btu-in/s-ft2-R"
        ' 1 Btu-in/s-ft2-R is 1/12 Btu/s-ft-R, so 3600/12, about 300 Btu/hr-ft-R.
        Convert_To_Btu_p_hr_ft_R = 299.999988
      Case "cal/s-cm-K"
        Convert_To_Btu_p_hr_ft_R = 241.88927225954328
      Case "lbf/hr-R"
        Convert_To_Btu_p_hr_ft_R = 0.001285942
      Case "lbf/s-R"
        Convert_To_Btu_p_hr_ft_R = 4.6293912
      Case "kW/m-K"
        Convert_To_Btu_p_hr_ft_R = WPMK_TO_BTUPFT_HR_R * 1000
      Case "W/m-K"
        Convert_To_Btu_p_hr_ft_R = WPMK_TO_BTUPFT_HR_R
      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the thermal conductivity"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        Convert_To_Btu_p_hr_ft_R = 1 'Force a silly value to maybe make program not crash so *** hard ****
    End Select
  End Function


  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  '   Names		   Function Convert_To_Btu_p_hr_ft2_R
  '	 Function	   Convert convection heat transfer coefficients.
  '               The METRIC ones are just a guess at this time. I have never used them. May
  '               be wondrous in fact.
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Function Convert_To_Btu_p_hr_ft2_R(ByVal Units As String) As Double
    ' Same direction as the conductivity routine: 1 W/m2-K = 0.1762 Btu/hr-ft2-R, and kW is 1000
    ' times that.
    Dim UserUnits As String
    UserUnits = Trim(Units)

    Select Case UserUnits
      Case "Btu/hr-ft2-R"
        Convert_To_Btu_p_hr_ft2_R = 1
      Case "Btu/s-ft2-R"
        Convert_To_Btu_p_hr_ft2_R = 3600
      Case "kW/m2-K"
        Convert_To_Btu_p_hr_ft2_R = 176.2280625871318
      Case "W/m2-K"
        Convert_To_Btu_p_hr_ft2_R = 0.1762280625871318
      Case Else
        Dim Msg As Object
        Msg = "An incorrect set of units was passed to the convection coefficient"
        Msg = Msg + " conversion routine. Subsequent processing may be in error. Unknown units are:" + vbCrLf + vbCrLf
        Msg = Msg + Space(6) + UserUnits
        VB.Beep()
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        Convert_To_Btu_p_hr_ft2_R = 1 'Force a silly value to maybe make program not crash so *** hard ****
    End Select
  End Function


End Module
