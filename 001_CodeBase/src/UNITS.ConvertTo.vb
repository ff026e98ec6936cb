' Supplies unit conversion factors for density, inertia, viscosity, mass flow rate, pressure,
' pressure difference, pressure gradient and flow resistance. Each factor is a Single multiplier
' that turns a value in the named units into the function's target units. Every function trims the
' unit string and picks its factor in a Select Case. When the string is not recognised, the
' function warns through ShowMessage and returns 1, so the caller's value is left unscaled. The
' functions share no state and can be called in any order. Option Compare Text makes each Case
' match regardless of letter case, so "KPA" and "kpa" both hit "kPa".
Option Compare Text

Partial Module UNITS


    ''' <summary>
    ''' Multiply a density in Units by the result to get lbm/ft3; for example, 2 g/cm3 times
    ''' 62.427967 gives about 124.86 lbm/ft3.
    ''' </summary>
    Public Function Convert_To_lbm_ft3(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for density to lbm/ft3.

        '********************************************************************************

        Units = Trim(Units)

        ' Trim removes only leading and trailing blanks, so any spacing inside the string must
        ' match a Case exactly, as in "S.G. water".
        Select Case Units
            Case "gram/cm3", "g/cm3"
                Convert_To_lbm_ft3 = 62.427967

            Case "gram/liter"
                Convert_To_lbm_ft3 = 0.062427964

            Case "kg/cm3"
                Convert_To_lbm_ft3 = 62427.965

            ' kg/liter shares the g/cm3 factor because the two units are the same density;
            ' likewise kg/m3 shares the gram/liter factor.
            Case "kg/liter"
                Convert_To_lbm_ft3 = 62.427967

            Case "kg/m3"
                Convert_To_lbm_ft3 = 0.062427964

            Case "lbm/ft3"
                Convert_To_lbm_ft3 = 1

            Case "lbm/gal"
                Convert_To_lbm_ft3 = 7.480517

            Case "lbm/in3"
                Convert_To_lbm_ft3 = 1728

            ' Both specific-gravity spellings use 62.375 lbm/ft3 for water, slightly below the
            ' 62.427967 used for g/cm3, so 1 S.G. and 1 g/cm3 do not convert to the same value
            ' here.
            Case "S.G. water", "S.G."
                Convert_To_lbm_ft3 = 62.375

            ' Air specific gravity takes its factor from SGAIR_TO_LBMFT3 rather than a literal, so
            ' it follows whatever that constant holds.
            Case "S.G. air"
                Convert_To_lbm_ft3 = SGAIR_TO_LBMFT3

            Case "slug/ft3"
                Convert_To_lbm_ft3 = 32.17404

            ' The warning ends with the trimmed unit string, indented six spaces on its own line
            ' after a blank line. The factor of 1 then lets processing continue with the value
            ' unconverted.
            Case Else
                Dim Message As String = "An incorrect set of units was passed to the density"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_lbm_ft3 = 1
        End Select

    End Function


    ''' <summary>
    ''' lbm-in2 is 1/144 because a square foot holds 144 square inches, so 288 lbm-in2 becomes 2
    ''' lbm-ft2.
    ''' </summary>
    Public Function Convert_To_lbm_ft2(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for inertia to lbm-ft2.

        '********************************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "kg-m2"
                Convert_To_lbm_ft2 = 23.730366

            Case "lbm-ft2"
                Convert_To_lbm_ft2 = 1

            Case "lbm-in2"
                Convert_To_lbm_ft2 = 0.006944444

            ' An unknown inertia unit gets the same treatment as in the density routine: a
            ' warning, then a factor of 1.
            Case Else
                Dim Message As String = "An incorrect set of units was passed to the inertia"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_lbm_ft2 = 1
        End Select

    End Function


    ''' <summary>
    ''' Pa-sec and kg/sec-m share 0.67196906 because the two units are identical. Poise is one
    ''' hundred times centipoise, and kg/sec-cm and kg/sec-mm scale the per-metre factor by 100 and
    ''' 1000.
    ''' </summary>
    Public Function Convert_To_lbm_p_sec_ft(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for viscosity to lbm/sec_ft.

        '********************************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "centipoise"
                Convert_To_lbm_p_sec_ft = 0.00067197

            Case "kg/sec-cm"
                Convert_To_lbm_p_sec_ft = 67.19691

            Case "kg/sec-m"
                Convert_To_lbm_p_sec_ft = 0.67196906

            Case "kg/sec-mm"
                Convert_To_lbm_p_sec_ft = 671.96906

            ' The lbf-based entries build in 32.17404 lbm per slug. lbf-s/ft2 is exactly that
            ' number, the hour form multiplies it by 3600 (32.17404 × 3600 ≈ 115826.5), and the
            ' per-square-inch forms multiply by a further 144.
            Case "lbf-hr/ft2"
                Convert_To_lbm_p_sec_ft = 115826.55

            Case "lbf-hr/in2"
                Convert_To_lbm_p_sec_ft = 16679024

            Case "lbf-s/ft2"
                Convert_To_lbm_p_sec_ft = 32.17404

            Case "lbf-s/in2"
                Convert_To_lbm_p_sec_ft = 4633.062

            ' Per-hour entries divide by 3600. lbm/hr-in is 12/3600 because a per-inch unit is
            ' twelve times its per-foot counterpart.
            Case "lbm/hr-ft"
                Convert_To_lbm_p_sec_ft = 0.00027777778

            Case "lbm/hr-in"
                Convert_To_lbm_p_sec_ft = 0.0033333334

            Case "lbm/s-ft"
                Convert_To_lbm_p_sec_ft = 1

            Case "lbm/s-in"
                Convert_To_lbm_p_sec_ft = 12.000001

            Case "Pa-sec"
                Convert_To_lbm_p_sec_ft = 0.67196906

            Case "poise"
                Convert_To_lbm_p_sec_ft = 0.067197

            ' A viscosity unit spelled with different internal spacing, such as "lbm/s - ft",
            ' lands here and yields 1.
            Case Else
                Dim Message As String = "An incorrect set of units was passed to the viscosity"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_lbm_p_sec_ft = 1
        End Select

    End Function


    ''' <summary>
    ''' The per-minute, per-hour and per-day variants divide the per-second factor by 60, 3600 or
    ''' 86400. For example, kg/hr is 2.204623 / 3600 ≈ 0.00061240.
    ''' </summary>
    Public Function Convert_To_lbm_s(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for mass flow rates to lbm/sec.

        '********************************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "gram/sec"
                Convert_To_lbm_s = 0.002204623

            Case "gram/min"
                Convert_To_lbm_s = 0.000036743717

            Case "kg/sec"
                Convert_To_lbm_s = 2.204623

            Case "kg/min"
                Convert_To_lbm_s = 0.036743715

            Case "kg/hr"
                Convert_To_lbm_s = 0.0006123953

            Case "kg/day"
                Convert_To_lbm_s = 0.00002551647

            Case "lbm/sec"
                Convert_To_lbm_s = 1

            Case "lbm/min"
                Convert_To_lbm_s = 0.016666668

            Case "lbm/hr"
                Convert_To_lbm_s = 0.00027777778

            Case "lbm/day"
                Convert_To_lbm_s = 0.000011574074

            ' m-ton is taken as 1000 kg (2204.623 lbm), while ton further down is 2000 lbm, so the
            ' two names are not interchangeable.
            Case "m-ton/sec"
                Convert_To_lbm_s = 2204.623

            Case "m-ton/min"
                Convert_To_lbm_s = 36.743717

            Case "m-ton/hr"
                Convert_To_lbm_s = 0.6123953

            Case "m-ton/day"
                Convert_To_lbm_s = 0.025516469

            ' Gas volume rates become mass rates by multiplying by NORMAL_DENSITY, which acts here
            ' as lbm per normal cubic foot because Ncfs returns it unchanged. Dividing by 10 ^ -6
            ' multiplies by one million for the MM prefix, so MMNcfh is NORMAL_DENSITY × 1,000,000
            ' / 3600 ≈ NORMAL_DENSITY × 277.8.
            Case "MMNcfh"
                Convert_To_lbm_s = NORMAL_DENSITY * 0.0002777777777777778 / 10 ^ -6

            Case "MMNcfd"
                Convert_To_lbm_s = NORMAL_DENSITY * 1.1574074074074073E-05 / 10 ^ -6

            ' Cubic-metre forms divide the density by KGPM3_TO_LBMFT3 and then apply a per-time
            ' mass factor. The hour and day versions use KGPH_TO_LBMPS and KGPD_TO_LBMPS, each
            ' multiplied by a million for MM.
            Case "MMNm3/h"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * _
                                   KGPH_TO_LBMPS / 10 ^ -6

            Case "MMNm3/d"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * _
                                   KGPD_TO_LBMPS / 10 ^ -6

            ' The s-prefixed standard-condition rows mirror the N-prefixed rows formula for
            ' formula, swapping NORMAL_DENSITY for STP_DENSITY. A change to one group's formula
            ' has to be repeated in the other.
            Case "MMscfh"
                Convert_To_lbm_s = STP_DENSITY * 0.0002777777777777778 / 10 ^ -6

            Case "MMscfd"
                Convert_To_lbm_s = STP_DENSITY * 1.1574074074074073E-05 / 10 ^ -6

            Case "MMsm3/h"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * _
                                   KGPH_TO_LBMPS / 10 ^ -6

            Case "MMsm3/d"
                Convert_To_lbm_s = STP_DENSITY / KGPM3_TO_LBMFT3 * _
                                   KGPD_TO_LBMPS / 10 ^ -6

            ' Without the MM prefix the million multiplier drops out: Ncfs is the density itself,
            ' and Ncfm, Ncfh and Ncfd divide it by 60, 3600 and 86400.
            Case "Ncfs"
                Convert_To_lbm_s = NORMAL_DENSITY

            Case "Ncfm"
                Convert_To_lbm_s = NORMAL_DENSITY * 0.016666666666666666

            Case "Ncfh"
                Convert_To_lbm_s = NORMAL_DENSITY * 0.0002777777777777778

            Case "Ncfd"
                Convert_To_lbm_s = NORMAL_DENSITY * 1.1574074074074073E-05

            ' Nm3/s multiplies by 2.204623, the same number used for kg/sec above, while the
            ' minute form takes KGPM_TO_LBMPS in its place.
            Case "Nm3/s"
                Convert_To_lbm_s = NORMAL_DENSITY / KGPM3_TO_LBMFT3 * 2.204623

            Case "Nm3/m"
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

            ' Slug rates start from 32.17404 lbm per slug; for example, slug/min is 32.17404 / 60
            ' ≈ 0.536234.
            Case "slug/sec"
                Convert_To_lbm_s = 32.17404

            Case "slug/min"
                Convert_To_lbm_s = 0.536234

            Case "slug/hr"
                Convert_To_lbm_s = 0.008937233

            Case "slug/day"
                Convert_To_lbm_s = 0.00037238473

            Case "ton/sec"
                Convert_To_lbm_s = 2000

            Case "ton/min"
                Convert_To_lbm_s = 33.333332

            Case "ton/hr"
                Convert_To_lbm_s = 0.5555556

            Case "ton/day"
                Convert_To_lbm_s = 0.023148147

            ' As elsewhere, an unrecognised mass-flow name returns 1 after the warning, including
            ' a gas unit written with different spacing or punctuation.
            Case Else
                Dim Message As String = "An incorrect set of units was passed to the mass flow rate"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_lbm_s = 1
        End Select

    End Function


    ''' <summary>
    ''' Only a multiplier is returned and no atmospheric offset is added, so psi, psia and psid all
    ''' come back as 1.
    ''' </summary>
    Public Function Convert_To_psiaOLD(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for pressures to psia.

        '********************************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "atm"
                Convert_To_psiaOLD = 14.69598

            Case "bar"
                Convert_To_psiaOLD = 14.50377

            ' Water-column rows scale with length: m H2O std. is 100 times cm H2O std., and mm H2O
            ' std. is one tenth of it.
            Case "cm H2O std."
                Convert_To_psiaOLD = 0.0142229535

            Case "dyn/cm2"
                Convert_To_psiaOLD = 0.00001450377

            Case "ft. H2O std."
                Convert_To_psiaOLD = 0.4335275

            Case "in. H2O std."
                Convert_To_psiaOLD = 0.0361263

            Case "in. Hg"
                Convert_To_psiaOLD = 0.4911548

            Case "kg/cm2"
                Convert_To_psiaOLD = 14.22334

            Case "kPa"
                Convert_To_psiaOLD = 0.1450377

            Case "mbar"
                Convert_To_psiaOLD = 0.01450377

            Case "mm Hg"
                Convert_To_psiaOLD = 0.01933678

            Case "m H2O std."
                Convert_To_psiaOLD = 1.4222953

            Case "mm H2O std."
                Convert_To_psiaOLD = 0.0014222953

            ' Because matching ignores case, a caller writing "mpa" receives this MPa factor;
            ' there is no separate milli entry.
            Case "MPa"
                Convert_To_psiaOLD = 145.0377

            Case "Pascals"
                Convert_To_psiaOLD = 0.0001450377

            Case "psid"
                Convert_To_psiaOLD = 1

            Case "psi"
                Convert_To_psiaOLD = 1

            Case "psia"
                Convert_To_psiaOLD = 1

            ' psf, psfa and psfd are each 1/144 psi, so 288 psf converts to 2.
            Case "psf"
                Convert_To_psiaOLD = 0.006944444

            Case "psfa"
                Convert_To_psiaOLD = 0.006944444

            Case "psfd"
                Convert_To_psiaOLD = 0.006944444
            Case Else
                Dim Message As String = "An incorrect set of units was passed to the pressure"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_psiaOLD = 1
        End Select

    End Function


    ''' <summary>
    ''' The factor table here matches Convert_To_psiaOLD entry for entry, and only the wording of
    ''' the error message differs. An edit to one table does not carry over to the other.
    ''' </summary>
    Public Function Convert_To_psid(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for pressure differences to psid.

        '********************************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "atm"
                Convert_To_psid = 14.69598

            Case "bar"
                Convert_To_psid = 14.50377

            Case "cm H2O std."
                Convert_To_psid = 0.0142229535

            Case "dyn/cm2"
                Convert_To_psid = 0.00001450377

            Case "ft. H2O std."
                Convert_To_psid = 0.4335275

            Case "in. H2O std."
                Convert_To_psid = 0.0361263

            Case "in. Hg"
                Convert_To_psid = 0.4911548

            Case "kg/cm2"
                Convert_To_psid = 14.22334

            Case "kPa"
                Convert_To_psid = 0.1450377

            Case "mbar"
                Convert_To_psid = 0.01450377

            Case "mm Hg"
                Convert_To_psid = 0.01933678

            Case "m H2O std."
                Convert_To_psid = 1.4222953

            Case "mm H2O std."
                Convert_To_psid = 0.0014222953

            Case "MPa"
                Convert_To_psid = 145.0377

            Case "Pascals"
                Convert_To_psid = 0.0001450377

            Case "psid"
                Convert_To_psid = 1

            Case "psi"
                Convert_To_psid = 1

            Case "psia"
                Convert_To_psid = 1

            Case "psf"
                Convert_To_psid = 0.006944444

            Case "psfa"
                Convert_To_psid = 0.006944444

            Case "psfd"
                Convert_To_psid = 0.006944444
            Case Else
                Dim Message As String = "An incorrect set of units was passed to the pressure difference"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_psid = 1
        End Select

    End Function


    ''' <summary>
    ''' bar/m is 14.50377 psi per bar divided by 3.28084 feet per metre, about 4.42075. The kPa, MPa
    ''' and Pascals rows scale that figure by 0.01, 10 and 0.00001.
    ''' </summary>
    Public Function Convert_To_PsiaPerFt(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for pressure gradients
        '              to psi/ft.

        '********************************************************************************

        Units = Trim(Units)

        Select Case Units
            Case "bar/m"
                Convert_To_PsiaPerFt = 4.420749

            Case "kPa/m"
                Convert_To_PsiaPerFt = 0.04420749

            ' Each "/100 m" or "/100 ft" form is its per-unit-length factor divided by 100; for
            ' example, psi/100 ft gives 0.01.
            Case "kPa/100 m"
                Convert_To_PsiaPerFt = 0.0004420749

            Case "MPa/m"
                Convert_To_PsiaPerFt = 44.20749

            Case "MPa/100 m"
                Convert_To_PsiaPerFt = 0.4420749

            Case "Pascals/m"
                Convert_To_PsiaPerFt = 0.00004420749

            Case "Pascals/100 m"
                Convert_To_PsiaPerFt = 0.0000004420749

            Case "psf/ft"
                Convert_To_PsiaPerFt = 0.006944444

            ' psf/in is twelve times psf/ft (1/144 × 12 ≈ 0.0833) because a per-inch gradient
            ' spans one-twelfth of the length.
            Case "psf/in"
                Convert_To_PsiaPerFt = 0.08333333

            Case "psf/100 ft"
                Convert_To_PsiaPerFt = 0.00006944444

            Case "psi/ft"
                Convert_To_PsiaPerFt = 1

            Case "psi/in"
                Convert_To_PsiaPerFt = 12.000001

            Case "psi/100 ft"
                Convert_To_PsiaPerFt = 0.01

            Case Else
                Dim Message As String = "An incorrect set of units was passed to the pressure gradient"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_PsiaPerFt = 1
        End Select

    End Function


    ''' <summary>
    ''' Time enters squared and length to the fifth power. So min2/ft5 is 60² = 3600, hr2/ft5 is
    ''' 3600² = 12,960,000, and sec2/in5 is 12⁵ = 248,832.
    ''' </summary>
    Public Function Convert_To_s2_ft5(ByVal Units As String) As Single

        '********************************************************************************
        'Description:  Determine the conversion factor for a resistance to sec2/feet5.

        '********************************************************************************

        Units = Trim(Units)

        Select Case Units
            ' ft/gpm2 is a head per squared volume flow. One gpm is about 0.0022280 ft3/s, and 1 /
            ' 0.0022280² ≈ 201449.
            Case "ft/gpm2"
                Convert_To_s2_ft5 = 201449.28

            Case "hr2/cm5"
                ' The largest factors, such as hr2/cm5 near 3.4E14, are returned as Single and
                ' keep only about seven significant digits.
                Convert_To_s2_ft5 = 340941400000000.0

            Case "hr2/ft5"
                Convert_To_s2_ft5 = 12960000

            Case "hr2/in5"
                Convert_To_s2_ft5 = 3224863200000.0

            Case "hr2/m5"
                Convert_To_s2_ft5 = 34094.14

            Case "min2/cm5"
                Convert_To_s2_ft5 = 94705940000.0

            Case "min2/ft5"
                Convert_To_s2_ft5 = 3600

            Case "min2/in5"
                Convert_To_s2_ft5 = 895795400.0

            Case "min2/m5"
                Convert_To_s2_ft5 = 9.470594

            Case "sec2/cm5"
                Convert_To_s2_ft5 = 26307208.0

            Case "sec2/ft5"
                Convert_To_s2_ft5 = 1

            Case "sec2/in5"
                Convert_To_s2_ft5 = 248832.05

            ' Metric lengths use 0.3048 m per foot raised to the fifth power: 0.3048^5 ≈ 0.0026307
            ' for sec2/m5. hr2/m5 is that figure times 12,960,000, about 34094.
            Case "sec2/m5"
                Convert_To_s2_ft5 = 0.0026307206

            Case Else
                Dim Message As String = "An incorrect set of units was passed to the resistance"
                Message &= " conversion routine. Subsequent processing may be in error." & _
                    " Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units

                ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Convert_To_s2_ft5 = 1
        End Select
    End Function

End Module
