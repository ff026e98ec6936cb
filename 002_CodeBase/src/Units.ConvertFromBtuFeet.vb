' Converts a quantity held in one fixed base unit per kind (power, heat flux, volumetric flow,
' temperature difference, length, volume, area, velocity, thermal resistance) into a unit named by
' a text label, by returning the multiplier for that label. Each function except the
' temperature-difference one trims its label before matching it in a Select Case. The returned
' factor is meant so that base value times factor gives the value in the named unit. Option
' Compare Text makes every Select Case match ignore letter case. An unmatched label beeps, shows a
' modal warning titled with AFTAppName and returns 1, so the caller's number passes through
' unchanged.
Option Compare Text

Partial Module Units

    'Universally Constant Units Conversion Factors 

    Function Convert_From_Btu_p_s(ByVal Units As String) As Double

        ' Leading and trailing spaces are stripped, so a padded label such as " Btu/hr " still
        ' reaches its case.
        Units = Trim(Units)

        ' Factors multiply a value in Btu/s, for example 2 Btu/s in Btu/hr is 2 × 3600 = 7200.
        ' Because comparisons use text mode, "BTU/HR" reaches the same branch.
        Select Case Units

            ' The per-day factor comes from the module constant DAY_TO_SEC, while the hour and
            ' minute factors are written as plain seconds counts.
            Case "Btu/day"
                Convert_From_Btu_p_s = DAY_TO_SEC

            Case "Btu/hr"
                Convert_From_Btu_p_s = 60 * 60

            Case "Btu/min"
                Convert_From_Btu_p_s = 60

            Case "Btu/s"
                Convert_From_Btu_p_s = 1

            ' Each ft-lbf rate here is the ft-lbf/s factor 777.640 scaled by seconds per period,
            ' e.g. per minute 60 × 777.640 = 46658.40 and per day 86400 × 777.640 ≈ 6.7188E+07.
            Case "ft-lbf/day"
                Convert_From_Btu_p_s = 6.718810024091288E+07

            Case "ft-lbf/hr"
                Convert_From_Btu_p_s = 2.7995041767047034E+06

            Case "ft-lbf/min"
                Convert_From_Btu_p_s = 46658.4029450784

            Case "ft-lbf/s"
                Convert_From_Btu_p_s = 777.6400490846399

            Case "hp"
                Convert_From_Btu_p_s = 1.4146272457207527

            Case "kJ/day"
                Convert_From_Btu_p_s = 91094.97104097196

            Case "kJ/hr"
                Convert_From_Btu_p_s = 3795.6237933738316

            Case "kW"
                Convert_From_Btu_p_s = 1.0543500585586023

            Case "MW"
                Convert_From_Btu_p_s = 0.0010543499473932095

            Case "W"
                Convert_From_Btu_p_s = 1054.3500585586023

            ' The calorie rows follow the same time scaling (cal/min = 60 × 252.016 = 15120.97),
            ' and each kcal factor is its cal factor divided by 1000, e.g. 252.016 becomes
            ' 0.252016.
            Case "cal/s"
                Convert_From_Btu_p_s = 252.01612903225805

            Case "cal/min"
                Convert_From_Btu_p_s = 15120.967741935485

            Case "cal/hr"
                Convert_From_Btu_p_s = 907258.0645161291

            Case "cal/day"
                Convert_From_Btu_p_s = 2.1774193548387095E+07

            Case "kcal/s"
                Convert_From_Btu_p_s = 0.25201612903225806

            Case "kcal/min"
                Convert_From_Btu_p_s = 15.120967741935484

            Case "kcal/hr"
                Convert_From_Btu_p_s = 907.2580645161289

            Case "kcal/day"
                Convert_From_Btu_p_s = 21774.1935483871

            ' Reached by any label not listed above, including one that is empty after trimming.
            Case Else
                Dim Msg = "An incorrect set of units was passed to the energy"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                ' MsgBox is modal, so the function does not return until the user closes the
                ' dialog; the message shows the rejected label indented by six spaces.
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                ' Returning 1 leaves the result numerically equal to the base value, which later
                ' code then treats as being in the unknown unit.
                Convert_From_Btu_p_s = 1

        End Select

    End Function

    ''' <summary>
    ''' Heat-flux factors relative to Btu/s-ft2; time changes scale by seconds per period and area
    ''' changes use the square-inch-per-square-foot value 144.0000115 from
    ''' Convert_From_Feet_Squared.
    ''' </summary>
    Function Convert_From_Btu_p_s_ft2(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units

            Case "Btu/hr-ft2"
                Convert_From_Btu_p_s_ft2 = 60 * 60

            Case "Btu/hr-in2"
                ' Derived as the per-hour factor over the area factor: 3600 / 144.0000115 ≈
                ' 24.999998.
                Convert_From_Btu_p_s_ft2 = 24.99999800000004

            Case "Btu/s-ft2"
                Convert_From_Btu_p_s_ft2 = 1

            Case "Btu/s-in2"
                ' Likewise 1 / 144.0000115 ≈ 0.00694444389.
                Convert_From_Btu_p_s_ft2 = 0.0069444438888889

            ' Same value as ft-lbf/s in Convert_From_Btu_p_s, since ft-lbf/s per ft2 reduces to
            ' lbf/s-ft; the lbf/s-in row is that value divided by the inches factor, 777.640 /
            ' 12.0000005 ≈ 64.8033.
            Case "lbf/s-ft"
                Convert_From_Btu_p_s_ft2 = 777.6400490846399

            Case "lbf/s-in"
                Convert_From_Btu_p_s_ft2 = 64.8033348315865

            Case "kJ/hr-cm2"
                Convert_From_Btu_p_s_ft2 = 4.0855757102176185

            Case "kJ/hr-m2"
                Convert_From_Btu_p_s_ft2 = 40855.75710217618

            ' Per-cm2 factors are the per-m2 factors divided by 10000, e.g. 11.3489 kW/m2 becomes
            ' 0.00113489 kW/cm2, and W factors are 1000 times the kW factors.
            Case "kW/cm2"
                Convert_From_Btu_p_s_ft2 = 0.001134893030450895

            Case "kW/m2"
                Convert_From_Btu_p_s_ft2 = 11.34893030450895

            Case "MW/cm2"
                Convert_From_Btu_p_s_ft2 = 1.1348929107934543E-06

            Case "MW/m2"
                Convert_From_Btu_p_s_ft2 = 0.011348929107934544

            Case "W/cm2"
                Convert_From_Btu_p_s_ft2 = 1.134893030450895

            Case "W/m2"
                Convert_From_Btu_p_s_ft2 = 11348.93030450895

            Case Else
                Dim Msg = "An incorrect set of units was passed to the heat flux"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_Btu_p_s_ft2 = 1

        End Select


    End Function

    ''' <summary>
    ''' Volumetric flow factors relative to ft3/sec. The literal rows keep one pattern: per-minute,
    ''' per-hour and per-day factors are 60, 3600 and 86400 times the per-second factor, e.g.
    ''' barrels 0.178113 × 86400 ≈ 15388.93.
    ''' </summary>
    Function Convert_From_CFS(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units

            Case "acre-ft/sec"
                Convert_From_CFS = 2.295684113865932E-05

            Case "acre-ft/min"
                Convert_From_CFS = 0.0013774104683195593

            Case "acre-ft/hr"
                Convert_From_CFS = 0.08264462809917356

            Case "acre-ft/day"
                Convert_From_CFS = 1.9834710743801653

            Case "barrels/sec"
                Convert_From_CFS = 0.17811259779717464

            Case "barrels/min"
                Convert_From_CFS = 10.686755867830477

            Case "barrels/hr"
                Convert_From_CFS = 641.2053520698287

            Case "barrels/day"
                Convert_From_CFS = 15388.928449675888

            Case "cm3/sec"
                Convert_From_CFS = 28316.843963146195

            Case "cm3/min"
                Convert_From_CFS = 1.6990106377887717E+06

            Case "cm3/hr"
                Convert_From_CFS = 1.019406382673263E+08

            Case "ft3/sec"
                Convert_From_CFS = 1

            Case "ft3/min"
                ' The ft3 rows write the seconds count as an integer expression, which is widened
                ' to Double when assigned to the Double return value.
                Convert_From_CFS = 1 * 60

            Case "ft3/hr"
                Convert_From_CFS = 1 * 60 * 60

            Case "ft3/day"
                Convert_From_CFS = 1 * DAY_TO_SEC

            Case "gal/sec"
                ' The per-second gallon factor reuses the module constant LBMPGAL_TO_LBMFT3, but
                ' the per-minute, per-hour and per-day gallon rows are separate literals, so
                ' changing the constant does not change them.
                Convert_From_CFS = LBMPGAL_TO_LBMFT3

            Case "gal/min"
                Convert_From_CFS = 448.8310196094272

            Case "gal/hr"
                Convert_From_CFS = 26929.86117656563

            Case "gal/day"
                Convert_From_CFS = 646316.6682375752

            Case "gal-UK/sec"
                Convert_From_CFS = 6.228573683172733

            Case "gal-UK/min"
                Convert_From_CFS = 373.714420990364

            Case "gal-UK/hr"
                Convert_From_CFS = 22422.86525942184

            Case "gal-UK/day"
                Convert_From_CFS = 538148.7662261243

            Case "in3/sec"
                ' The same split applies here: in3/sec reads LBMPIN3_TO_LBMFT3 while the in3/min
                ' and in3/hr rows are fixed literals.
                Convert_From_CFS = LBMPIN3_TO_LBMFT3

            Case "in3/min"
                Convert_From_CFS = 103680.00066355201

            Case "in3/hr"
                Convert_From_CFS = 6.22080003981312E+06

            Case "liter/sec"
                Convert_From_CFS = 28.316843963146194

            Case "liter/min"
                Convert_From_CFS = 1699.0106377887719

            Case "liter/hr"
                Convert_From_CFS = 101940.63826732631

            Case "m3/sec"
                Convert_From_CFS = 0.028316843963146193

            Case "m3/min"
                Convert_From_CFS = 1.6990106377887715

            Case "m3/hr"
                Convert_From_CFS = 101.94063826732629

            Case "m3/day"
                Convert_From_CFS = 2446.575318415831

            Case "mm3/sec"
                Convert_From_CFS = 2.831684396314619E+07

            Case "mm3/min"
                Convert_From_CFS = 1.6990106377887716E+09

            Case "mm3/hr"
                Convert_From_CFS = 1.019406382673263E+11

            Case Else
                Dim Msg = "An incorrect set of units was passed to the volumetric flow rate"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_CFS = 1

        End Select

    End Function

    ''' <summary>
    ''' Temperature-difference factors. No Trim is applied here, so a label with surrounding spaces,
    ''' e.g. " deg. F", falls to the warning branch.
    ''' </summary>
    Function Convert_From_DeltaRankine(ByVal Units As String) As Double

        Select Case Units

            ' Celsius and Kelvin steps share one factor, read from TPH_TO_LBMPS, because a Kelvin
            ' step equals a Celsius step; only offsets differ between those scales, and a
            ' difference carries no offset.
            Case "deg. C"
                Convert_From_DeltaRankine = TPH_TO_LBMPS

            ' A Rankine step equals a Fahrenheit step, so both return 1.
            Case "deg. F"
                Convert_From_DeltaRankine = 1

            Case "deg. K"
                Convert_From_DeltaRankine = TPH_TO_LBMPS

            Case "deg. R"
                Convert_From_DeltaRankine = 1

            Case Else
                Dim Msg = "An incorrect set of units was passed to the temperature"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_DeltaRankine = 1

        End Select

    End Function

    ''' <summary>
    ''' Length factors relative to feet, e.g. 1 ft gives 30.48 cm, 12 inches or 0.3048 meters.
    ''' </summary>
    Function Convert_From_Feet(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units

            Case "cm"
                Convert_From_Feet = 30.47999902464003

            Case "feet"
                Convert_From_Feet = 1

            Case "inches"
                Convert_From_Feet = 12.00000048000002

            Case "km"
                Convert_From_Feet = 0.0003047999902464003

            Case "meters"
                Convert_From_Feet = 0.3047999902464003

            Case "miles"
                ' Equal to 1 / 5280 to the printed digits.
                Convert_From_Feet = 0.0001893939393939394

            Case "mm"
                Convert_From_Feet = 304.7999902464003

            Case "microinches"
                ' Built from the inches factor, so 1 ft = 12.00000048 × 1,000,000 ≈ 1.2E+07
                ' microinches; an edit to the inches factor must be repeated here to keep the two
                ' consistent.
                Convert_From_Feet = 12.00000048000002 * 1000000.0

            Case Else
                Dim Msg = "An incorrect set of units was passed to the length"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_Feet = 1

        End Select

    End Function

    ''' <summary>
    ''' Volume factors relative to ft3. "ml" shares the "cm3" value because a millilitre is a cubic
    ''' centimetre, and "mm3" is that value times 1000.
    ''' </summary>
    Function Convert_From_Feet_Cubed(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units

            Case "acre-ft"
                Convert_From_Feet_Cubed = 2.295684113865932E-05

            Case "barrels"
                Convert_From_Feet_Cubed = 0.17811259779717464

            Case "cm3"
                Convert_From_Feet_Cubed = 28316.843873582897

            Case "feet3"
                Convert_From_Feet_Cubed = 1

            Case "gal"
                ' Uses the same module constant as gal/sec in Convert_From_CFS, while gal-UK below
                ' repeats the literal 6.2286 used for gal-UK/sec there.
                Convert_From_Feet_Cubed = LBMPGAL_TO_LBMFT3

            Case "gal-UK"
                Convert_From_Feet_Cubed = 6.228573683172733

            Case "inches3"
                Convert_From_Feet_Cubed = 1728.000207360017

            Case "liter"
                Convert_From_Feet_Cubed = 28.316843963146194

            Case "meters3"
                Convert_From_Feet_Cubed = 0.028316843873582898

            Case "ml"
                Convert_From_Feet_Cubed = 28316.843873582897

            Case "mm3"
                Convert_From_Feet_Cubed = 2.8316843873582896E+07

            Case Else
                Dim Msg = "An incorrect set of units was passed to the volume"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_Feet_Cubed = 1

        End Select

    End Function

    ''' <summary>
    ''' Area factors relative to ft2; the squared rows are the squares of the length factors, e.g.
    ''' 12.00000048² ≈ 144.0000115 in2 and 30.48² ≈ 929.03 cm2.
    ''' </summary>
    Function Convert_From_Feet_Squared(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units

            Case "cm2"
                Convert_From_Feet_Squared = 929.0303405420572

            Case "feet2"
                Convert_From_Feet_Squared = 1

            Case "inches2"
                Convert_From_Feet_Squared = 144.0000115200007

            Case "meters2"
                Convert_From_Feet_Squared = 0.09290303405420572

            Case "mm2"
                ' Read from the module constant FT2PS_TO_CSTOKE; since one centistoke is one
                ' mm²/s, an ft²/s-to-cSt factor is numerically the ft²-to-mm² factor.
                Convert_From_Feet_Squared = FT2PS_TO_CSTOKE

            Case Else
                Dim Msg = "An incorrect set of units was passed to the area"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_Feet_Squared = 1

        End Select

    End Function

    ''' <summary>
    ''' Velocity factors relative to feet/sec, built from the length factors times seconds per
    ''' period, e.g. meters/min = 0.3048 × 60 = 18.288 and miles/hr = 3600 / 5280 ≈ 0.681818.
    ''' </summary>
    Function Convert_From_FPS(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units

            Case "cm/sec"
                Convert_From_FPS = 30.47999902464003

            Case "cm/min"
                Convert_From_FPS = 1828.7999414784017

            Case "cm/hr"
                Convert_From_FPS = 109727.9964887041

            Case "feet/sec"
                Convert_From_FPS = 1

            Case "feet/min"
                Convert_From_FPS = 1 * 60

            Case "feet/hr"
                Convert_From_FPS = 1 * 60 * 60

            Case "feet/day"
                Convert_From_FPS = 1 * DAY_TO_SEC

            Case "km/sec"
                Convert_From_FPS = 0.0003047999902464003

            Case "km/min"
                Convert_From_FPS = 0.01828799941478402

            Case "km/hr"
                Convert_From_FPS = 1.097279964887041

            Case "km/day"
                Convert_From_FPS = 26.334719157288987

            Case "miles/hr"
                Convert_From_FPS = 0.6818181818181819

            Case "miles/day"
                Convert_From_FPS = 16.363636363636363

            Case "meters/sec"
                Convert_From_FPS = 0.3047999902464003

            Case "meters/min"
                Convert_From_FPS = 18.287999414784018

            Case "meters/hr"
                Convert_From_FPS = 1097.2799648870412

            Case "meters/day"
                Convert_From_FPS = 26334.71915728899

            Case "inches/sec"
                Convert_From_FPS = 12.00000048000002

            Case "inches/min"
                Convert_From_FPS = 720.0000288000011

            Case Else
                Dim Msg = "An incorrect set of units was passed to the velocity"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_FPS = 1

        End Select

    End Function

    ''' <summary>
    ''' Thermal-resistance factors relative to hr-R/Btu. s-R/Btu is 3600 because one hour holds 3600
    ''' seconds, and K/W is the K/kW factor divided by 1000, 1895.634 becoming 1.895634.
    ''' </summary>
    Function Convert_From_hr_R_p_Btu(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units

            Case "hr-R/Btu"
                Convert_From_hr_R_p_Btu = 1

            Case "s-R/Btu"
                Convert_From_hr_R_p_Btu = 60 * 60

            Case "K/kW"
                Convert_From_hr_R_p_Btu = 1895.6342406266342

            Case "K/W"
                Convert_From_hr_R_p_Btu = 1.8956342406266344

            Case Else
                Dim Msg = "An incorrect set of units was passed to the thermal resistance"
                Msg += " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbNewLine & vbNewLine
                Msg += Space(6) + Units
                Beep()
                MsgBox(Msg, vbOKOnly + vbExclamation, AFTAppName)
                Convert_From_hr_R_p_Btu = 1

        End Select

    End Function

End Module
