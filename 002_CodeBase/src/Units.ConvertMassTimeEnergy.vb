' Converts engineering quantities between unit names: density, time, mass per length, energy,
' mass, decimal/percent and head gradient. Each pair of functions returns a multiplying factor,
' one in each direction, between a named unit and the family's reference unit. For a name it does
' not know, each function beeps, shows a warning box and returns 1.0, so the value passes through
' unchanged. ConvertValue sends pressure and temperature to their own routines and uses a factor
' for everything else. The unit family tables are also written out as configuration lines or
' joined into a pipe-separated list of names. Option Compare Text makes every Select Case string
' match here case-insensitive, so "KG" and "kg" pick the same branch.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Module Units

#Region "Units - Density Conversion Routines"
    ''' <summary>
    ''' Returns the factor that turns a specific volume in ft3/lbm into the named unit.
    ''' Convert_To_ft3_lbm returns its reciprocal for each named unit. Example: 1 ft3/lbm times
    ''' 32.17404 gives 32.17404 ft3/slug.
    ''' </summary>
    Public Function Convert_From_ft3_lbm(ByVal Units As String) As Double
        ' Trimming lets padded names such as " m3/kg " still match a case.
        Units = Trim(Units)

        Select Case Units
            Case "cm3/gram"
                Convert_From_ft3_lbm = GRPCM3_TO_LBMFT3
            Case "liter/gram"
                Convert_From_ft3_lbm = GRPL_TO_LBMFT3
            Case "cm3/kg"
                Convert_From_ft3_lbm = KGPCM3_TO_LBMFT3
            Case "liter/kg"
                Convert_From_ft3_lbm = KGPL_TO_LBMFT3
            Case "m3/kg"
                Convert_From_ft3_lbm = KGPM3_TO_LBMFT3
            Case "ft3/lbm"
                Convert_From_ft3_lbm = 1
            Case "gal/lbm"
                Convert_From_ft3_lbm = LBMPGAL_TO_LBMFT3
            Case "in3/lbm"
                Convert_From_ft3_lbm = LBMPIN3_TO_LBMFT3
            Case "ft3/slug"
                Convert_From_ft3_lbm = 32.17404
            ' An unknown name is reported to the user but does not stop the caller. Returning 1.0
            ' leaves the value unscaled.
            Case Else
                ' MsgText is an Object, which only works for string concatenation because Option
                ' Strict is Off.
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the specific volume"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf + vbCrLf
                MsgText = MsgText & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_From_ft3_lbm = 1.0#
        End Select
    End Function

    ''' <summary>
    ''' Returns the factor that turns a value in the named unit into ft3/lbm. Each case is the
    ''' inverse of the matching case in Convert_From_ft3_lbm. Example: 32.17404 ft3/slug times
    ''' 0.03108095843729914 gives 1 ft3/lbm.
    ''' </summary>
    Public Function Convert_To_ft3_lbm(ByVal Units As String) As Double
        Units = Trim(Units)

        Select Case Units
            Case "cm3/gram"
                Convert_To_ft3_lbm = 1.0# / GRPCM3_TO_LBMFT3
            Case "liter/gram"
                Convert_To_ft3_lbm = 1.0# / GRPL_TO_LBMFT3
            Case "cm3/kg"
                Convert_To_ft3_lbm = 1.0# / KGPCM3_TO_LBMFT3
            Case "liter/kg"
                Convert_To_ft3_lbm = 1.0# / KGPL_TO_LBMFT3
            Case "m3/kg"
                Convert_To_ft3_lbm = 1.0# / KGPM3_TO_LBMFT3
            Case "ft3/lbm"
                Convert_To_ft3_lbm = 1
            Case "gal/lbm"
                Convert_To_ft3_lbm = 0.1336806
            Case "in3/lbm"
                Convert_To_ft3_lbm = 0.0005787037
            Case "ft3/slug"
                Convert_To_ft3_lbm = 0.03108095843729914
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the specific volume"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf + vbCrLf
                MsgText = MsgText & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_To_ft3_lbm = 1.0#
        End Select
    End Function
#End Region

#Region "Units - Read / Write Unit Configuration"
    ''' <summary>
    ''' Writes one text line per unit family to a file number that the caller has already opened for
    ''' output. Families are indexed from 0, and units within a family from 1 to NumUnits.
    ''' </summary>
    Friend Sub WriteUnitConfig(ByVal FileNum As Integer)
        Dim FamilyIndex As Integer
        Dim UnitIndex As Integer

        For FamilyIndex = 0 To NumUnitFamilies - 1
            With UnitFamily(FamilyIndex)
                ' Print adds no line break, so the family name, its units and the closing vbCrLf
                ' all end up on one line.
                Print(FileNum, .FamilyName & "=")
                For UnitIndex = 1 To .NumUnits
                    ' Disabled units are left out of the saved line entirely.
                    If .UnitType(UnitIndex).Status <> eUnitStatus.Disabled Then
                        ' The comma is keyed to the unit's index rather than to whether a name has
                        ' already been written on this line.
                        If UnitIndex > 1 Then
                            Print(FileNum, ",")
                        End If
                        ' An asterisk prefix marks the family's base unit, for example
                        ' "Length=*ft,m,in".
                        If .UnitType(UnitIndex).Status = eUnitStatus.BaseUnit Then
                            Print(FileNum, "*")
                        End If
                        Print(FileNum, .UnitType(UnitIndex).Name)
                    End If
                Next UnitIndex
                Print(FileNum, vbCrLf)
            End With
        Next FamilyIndex
    End Sub
#End Region

#Region "Units - Time Conversion Routines"
    ''' <summary>
    ''' Returns the factor that turns a duration in the named unit into hours. Example: 90 minutes
    ''' times 1/60 gives 1.5 hours.
    ''' </summary>
    Friend Function Convert_To_hrs(ByVal Units As String) As Double
        Units = Trim(Units)

        Select Case Units
            Case "days"
                Convert_To_hrs = DAY_TO_HR
            Case "hours"
                Convert_To_hrs = 1.0#
            Case "minutes"
                Convert_To_hrs = 1.0# / 60.0#
            Case "seconds"
                Convert_To_hrs = 1.0# / 3600.0#
            Case "years"
                Convert_To_hrs = YEAR_TO_HR
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the time"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_To_hrs = 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Returns the factor that turns hours into the named unit, the reciprocal of Convert_To_hrs.
    ''' Example: 1.5 hours times 60 gives 90 minutes.
    ''' </summary>
    Friend Function Convert_From_hrs(ByVal Units As String) As Double
        Units = Trim(Units)

        Select Case Units
            Case "days"
                Convert_From_hrs = 1.0# / DAY_TO_HR
            Case "hours"
                Convert_From_hrs = 1.0#
            Case "minutes"
                Convert_From_hrs = 60.0#
            Case "seconds"
                Convert_From_hrs = 3600.0#
            Case "years"
                Convert_From_hrs = 1.0# / YEAR_TO_HR
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the time"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_From_hrs = 1.0#
        End Select
    End Function
#End Region

#Region "Units - Utility Routines - GetAllUnitString"
    ''' <summary>
    ''' Builds a "|"-separated list of the names of a family's units, for example "kg|lbm". Only
    ''' units whose status equals Enabled are included.
    ''' </summary>
    Friend Function GetAllUnitString(ByVal UnitType As Integer) As String
        Dim Separator As String = "|"
        Dim AllUnitString As String = ""
        Dim UnitIndex As Integer
        Dim NumUnits As Integer
        Dim First As Boolean = True

        ' Minus one is treated as a request for EMPTY_VALUE. Any other negative index yields an
        ' empty string, so neither case reads from UnitFamily.
        If UnitType = -1 Then
            GetAllUnitString = EMPTY_VALUE
            Exit Function
        End If
        If UnitType < 0 Then
            GetAllUnitString = ""
            Exit Function
        End If

        NumUnits = UnitFamily(UnitType).NumUnits
        With UnitFamily(UnitType)
            ' The First flag, not the index, decides when to add a separator. This keeps the
            ' result free of a leading "|" even when early units are skipped.
            For UnitIndex = 1 To NumUnits
                If .UnitType(UnitIndex).Status = eUnitStatus.Enabled Then
                    If Not First Then
                        AllUnitString = AllUnitString & Separator
                    End If
                    AllUnitString = AllUnitString & .UnitType(UnitIndex).Name
                    First = False
                End If
            Next UnitIndex
        End With

        ' Returns an empty string if the family has no enabled units.
        GetAllUnitString = AllUnitString
    End Function
#End Region

#Region "Units - Unit Line Rate Conversion Routines"
    ''' <summary>
    ''' Returns the factor that turns a mass per length in the named unit into lbm/ft. Example: 2
    ''' kg/m times 0.6719690688969898 gives about 1.344 lbm/ft.
    ''' </summary>
    Friend Function Convert_To_lbm_p_ft(ByVal Units As String) As Double
        Units = Trim(Units)

        Select Case Units
            Case "kg/cm"
                Convert_To_lbm_p_ft = 67.19690688969898
            Case "kg/m"
                Convert_To_lbm_p_ft = 0.6719690688969898
            Case "lbm/ft"
                Convert_To_lbm_p_ft = 1
            Case "lbm/in"
                Convert_To_lbm_p_ft = 12.00000048000002
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the weight per unit length"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_To_lbm_p_ft = 1.0#
        End Select
    End Function

    ''' <summary>
    ''' Returns the factor that turns lbm/ft into the named unit. Example: 1 lbm/ft times
    ''' 1.488163735931268 gives about 1.488 kg/m, the reciprocal of the kg/m case in
    ''' Convert_To_lbm_p_ft.
    ''' </summary>
    Friend Function Convert_From_lbm_p_ft(ByVal Units As String) As Double
        Units = Trim(Units)

        Select Case Units
            Case "kg/cm"
                Convert_From_lbm_p_ft = 0.01488163735931268
            Case "kg/m"
                Convert_From_lbm_p_ft = 1.488163735931268
            Case "lbm/ft"
                Convert_From_lbm_p_ft = 1
            Case "lbm/in"
                Convert_From_lbm_p_ft = 0.08333333
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the weight per unit length"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_From_lbm_p_ft = 1.0#
        End Select
    End Function
#End Region

#Region "Units - Energy Conversion"
    ''' <summary>
    ''' Returns the factor that turns an energy in kW-hr into the named unit. Most cases invert the
    ''' matching *_TO_KWHR constant, so that Convert_To_kW_hr can use the constant directly.
    ''' </summary>
    Friend Function Convert_From_kW_hr(ByVal Units As String) As Double
        Units = Trim(Units)

        Select Case Units
            Case "Btu"
                Convert_From_kW_hr = 1 / BTU_TO_KWHR
            Case "cal"
                Convert_From_kW_hr = 1 / CAL_TO_KWHR
            Case "hp-hr"
                Convert_From_kW_hr = 1 / HPHR_TO_KWHR
            Case "kcal"
                Convert_From_kW_hr = 1 / KCAL_TO_KWHR
            Case "kJ"
                Convert_From_kW_hr = 1 / KJ_TO_KWHR
            Case "kW-hr"
                Convert_From_kW_hr = 1
            Case "MJ"
                Convert_From_kW_hr = 1 / MJ_TO_KWHR
            Case "MW-hr"
                Convert_From_kW_hr = WHR_TO_KWHR
            Case "W-hr"
                Convert_From_kW_hr = NPM_TO_DYNPCM
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the energy"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_From_kW_hr = 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Returns the factor that turns an energy in the named unit into kW-hr by using the *_TO_KWHR
    ''' constants as they are. Example: a value in Btu times BTU_TO_KWHR gives kW-hr.
    ''' </summary>
    Friend Function Convert_To_kW_hr(ByVal Units As String) As Double
        Units = Trim(Units)

        Select Case Units
            Case "Btu"
                Convert_To_kW_hr = BTU_TO_KWHR
            Case "cal"
                Convert_To_kW_hr = CAL_TO_KWHR
            Case "hp-hr"
                Convert_To_kW_hr = HPHR_TO_KWHR
            Case "kcal"
                Convert_To_kW_hr = KCAL_TO_KWHR
            Case "kJ"
                Convert_To_kW_hr = KJ_TO_KWHR
            Case "kW-hr"
                Convert_To_kW_hr = 1
            Case "MJ"
                Convert_To_kW_hr = MJ_TO_KWHR
            Case "MW-hr"
                Convert_To_kW_hr = NPM_TO_DYNPCM
            Case "W-hr"
                Convert_To_kW_hr = WHR_TO_KWHR
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the energy"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_To_kW_hr = 1.0#
        End Select
    End Function
#End Region

#Region "Units - Mass Flow Rate Conversions"
    ''' <summary>
    ''' Returns the factor that turns a mass in the named unit into lbm. Example: 2 kg times
    ''' 2.204623 gives 4.409246 lbm. "ton" is taken as 2000 lbm, and "m-ton" as 1000 kg.
    ''' </summary>
    Friend Function Convert_To_lbm(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units
            Case "gram"
                Convert_To_lbm = 0.002204623
            Case "kg"
                Convert_To_lbm = 2.204623
            Case "lbm"
                Convert_To_lbm = 1
            Case "m-ton"
                Convert_To_lbm = 2204.623
            Case "ton"
                Convert_To_lbm = 2000.0#
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the mass flow rate"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_To_lbm = 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Returns the factor that turns lbm into the named unit, the reciprocal of Convert_To_lbm.
    ''' Example: 4.409246 lbm times 0.4535922921968971 gives about 2 kg.
    ''' </summary>
    Friend Function Convert_From_lbm(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units
            Case "gram"
                Convert_From_lbm = 453.5922921968971
            Case "kg"
                Convert_From_lbm = 0.4535922921968971
            Case "lbm"
                Convert_From_lbm = 1
            Case "m-ton"
                Convert_From_lbm = 0.00045359229219689716
            Case "ton"
                Convert_From_lbm = 1.0# / 2000.0#
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the mass flow rate"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_From_lbm = 1.0#
        End Select
    End Function


#End Region

#Region "Units - Decimal/Percent Conversions"
    ''' <summary>
    ''' Returns the factor that turns a fraction written in the named form into a plain decimal.
    ''' Example: 50 Percent times 0.01 gives 0.5.
    ''' </summary>
    Friend Function Convert_To_Decimal(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units
            Case "Percent"
                Convert_To_Decimal = 1.0# / 100.0#
            Case "Decimal"
                Convert_To_Decimal = 1
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the decimal/percent"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_To_Decimal = 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Returns the factor that turns a plain decimal into the named form. "Decimal" leaves the
    ''' value unchanged.
    ''' </summary>
    Friend Function Convert_From_Decimal(ByVal Units As String) As Double

        Units = Trim(Units)

        Select Case Units
            Case "Percent"
                Convert_From_Decimal = CM2PS_TO_CSTOKE
            Case "Decimal"
                Convert_From_Decimal = 1
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the decimal/percent"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_From_Decimal = 1.0#
        End Select
    End Function
#End Region

#Region "Units - Head Gradient Conversion Routines"
    ''' <summary>
    ''' Returns the factor that turns a head gradient in the named unit into ft/ft. Both m/m and
    ''' ft/ft are pure ratios, so both return 1. Example: 5 ft/100 ft times 0.01 gives 0.05 ft/ft.
    ''' </summary>
    Friend Function Convert_To_FtPerFt(ByVal Units As String) As Double
        Units = Trim(Units)
        Select Case Units
            Case "m/m"
                Convert_To_FtPerFt = 1
            Case "m/100 m"
                Convert_To_FtPerFt = 0.0030479999024640033
            Case "ft/ft"
                Convert_To_FtPerFt = 1
            Case "ft/100 ft"
                Convert_To_FtPerFt = 1.0# / 100.0#
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the head gradient"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_To_FtPerFt = 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Returns the factor that turns a gradient in ft/ft into the named unit. m/m and ft/ft both
    ''' return 1 because the ratio has no dimension.
    ''' </summary>
    Friend Function Convert_From_FtPerFt(ByVal Units As String) As Double
        Units = Trim(Units)
        Select Case Units
            Case "m/m"
                Convert_From_FtPerFt = 1
            Case "m/100 m"
                Convert_From_FtPerFt = 328.084
            Case "ft/ft"
                Convert_From_FtPerFt = 1
            Case "ft/100 ft"
                Convert_From_FtPerFt = CM2PS_TO_CSTOKE
            Case Else
                Dim MsgText As Object
                MsgText = "An incorrect set of units was passed to the head gradient"
                MsgText = MsgText & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf
                MsgText = MsgText & vbCrLf & Space(6) & Units
                Beep()
                MsgBox(MsgText, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
                Convert_From_FtPerFt = 1.0#
        End Select
    End Function
#End Region

#Region "Units - Pressure Conversion Routines"
    ''' <summary>
    ''' Returns True only when the name belongs to the Pressure family and IsPressAbsolute says it
    ''' is not absolute. Names from any other family, or unknown names, give False rather than
    ''' raising the warning box.
    ''' </summary>
    Friend Function IsGagePress(ByVal PressureUnits As String) As Boolean
        IsGagePress = False
        If IsUnitsInFamily(eFamily.Pressure, PressureUnits) Then
            If IsPressAbsolute(PressureUnits) Then
                IsGagePress = False
            Else
                IsGagePress = True
            End If
        End If
    End Function
#End Region

    ''' <summary>
    ''' Sends a value to the converter its family needs. Pressure-like families and temperature go
    ''' to dedicated routines, because those conversions are not a single multiplying factor:
    ''' temperature scales have differing zero points. Every other family scales by the factor
    ''' GetConversionFactor returns for the old and new units.
    ''' </summary>
    Friend Function ConvertValue(ByVal value As Double, ByVal unitType As Integer, _
                                 ByVal oldUnits As String, ByVal newUnits As String) As Double
        Select Case unitType
            ' PressDrop and VaporPress share the pressure converter with Pressure itself.
            Case eFamily.Pressure, eFamily.PressDrop, eFamily.VaporPress
                Return ConvertPressure(value, oldUnits, newUnits)
            Case eFamily.Temperature
                ' The False argument is passed on to ConvertTemperature unchanged, so temperature
                ' values go through that routine and not through GetConversionFactor.
                Return ConvertTemperature(value, oldUnits, newUnits, False)
            Case Else
                Return (GetConversionFactor(unitType, oldUnits, newUnits) * value)
        End Select
    End Function

    ''' <summary>
    ''' Maps a reciprocal temperature unit such as "1/deg. F" to the matching temperature unit "deg.
    ''' F". The match is case-insensitive but the name is not trimmed.
    ''' </summary>
    Friend Function ChangeBetaUnitsToTemperature(ByVal InUnits As String) As String
        Select Case InUnits
            Case "1/deg. C"
                Return "deg. C"
            Case "1/deg. F"
                Return "deg. F"
            Case "1/deg. K"
                Return "deg. K"
            Case "1/deg. R"
                Return "deg. R"
            ' Any name not listed, including an empty string, falls back to "deg. R" instead of
            ' raising the unknown-units warning.
            Case Else
                Return "deg. R"
        End Select
    End Function

End Module
