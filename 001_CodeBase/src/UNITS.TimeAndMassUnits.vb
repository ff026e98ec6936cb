' Gives the conversion factors for time, inverse time, SEC, mass, weight per length, energy and
' torque units, fills unit combo boxes, and writes the shared UnitFamily table to a settings file.
' A Convert_To_X function returns the factor that turns a value in the named unit into the
' internal unit X, and the matching Convert_From_X returns the factor for the reverse. Each one
' trims the name and matches it case-insensitively under Option Compare Text. An unknown name
' shows a warning and returns 1, so the value passes through unchanged. The Load_ subs, the
' writers and GetGridComboUnitString all index UnitFamily by the same family numbers, so those
' numbers must agree with that table's order.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Web
Imports System
Imports FormatDecs
Imports SmartUnit
Imports CommonDeclarations
Imports General
Imports System.Math
Imports CommonStrings
Imports CommonNumbers
Imports ConvertUnits
Imports FileSystem
Imports CommonFiles
Partial Module UNITS


    ''' <summary>
    ''' Fills Combo from UnitFamily 39 through LoadUnitsInControl. Index 39 is the same slot that
    ''' WriteUnitConfig and WriteCustomUnits walk, so renumbering the table means changing this call
    ''' too.
    ''' </summary>
    Sub Load_Time_Inverse_Units(ByVal Combo As AFTComboBox)

        ' The numbers passed to LoadUnitsInControl are UnitFamily indices. The settings writers only
        ' cover indices 0 to 40, so each must stay in that range.
        LoadUnitsInControl(Combo, 39) 'Load Units for type of unit

    End Sub

    ''' <summary>
    ''' Returns the factor that turns a per-time rate into a per-second rate. For example, 3 per
    ''' hour times 0.00027777778 gives about 0.000833 per second. It is the only converter here that
    ''' also beeps before the warning.
    ''' </summary>
    Function Convert_To_inverseseconds(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts inverse_time units (1/seconds amounts )  *
        ' * (IN, UN, SI) into standard internal units (1/seconds amounts).    *
        ' *                                                                    *
        ' *   This function was created on 12/6/96.						    *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        ' Padding is removed so that a name such as " 1/days " still matches. Under Option Compare
        ' Text the match also ignores case, so "1/HOURS" is found too.
        Units = Trim(Units)

        Select Case Units

            Case "1/days"
                ' The trailing ! makes this literal a Single, which matches the function's return
                ' type. Any digits beyond Single precision are dropped either way.
                Convert_To_inverseseconds = 0.00001157407407407!

            Case "1/hours"
                Convert_To_inverseseconds = 0.00027777778        'Exact value as 1/3600

            Case "1/minutes"
                Convert_To_inverseseconds = 0.01666666837

            Case "1/seconds"
                Convert_To_inverseseconds = 1

            ' Any other name, including an empty string, is reported with the trimmed text
            ' indented by six spaces. The function then returns 1, so the caller's value is left
            ' unscaled rather than zeroed.
            Case Else
                Message = "An incorrect set of units was passed to the inverse time"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                Beep()
                ShowMessage(Message, 48, 0, -1)
                Convert_To_inverseseconds = 1
        End Select

    End Function

    ''' <summary>
    ''' Returns the factor that turns a value in the named SEC unit into its decimal form, where
    ''' "decimal" itself is 1. For each name, Convert_From_DecimalSEC holds the reciprocal; for
    ''' example, 0.1875299472 × 5.332481557 ≈ 1 for "hp-hr/ton-mile". A change to either table needs
    ''' the matching change in the other.
    ''' </summary>
    Function Convert_To_DecimalSEC(ByVal Units As String) As Single

        Dim Message As String

        Units = Trim(Units)

        ' Two names share the same factor here: "kW-hr/kg-km" and "kW-hr/mton-m" both give
        ' 367.3434753. Both spellings must stay distinct cases because they are separate entries
        ' in the unit list.
        Select Case Units

            Case "decimal"
                Convert_To_DecimalSEC = 1

            Case "hp-hr/lbm-ft"
                Convert_To_DecimalSEC = 1980316.25

            Case "hp-hr/lbm-mile"
                Convert_To_DecimalSEC = 375.0599

            Case "hp-hr/ton-ft"
                Convert_To_DecimalSEC = 990.1581

            Case "hp-hr/ton-mile"
                Convert_To_DecimalSEC = 0.1875299472

            Case "kW-hr/kg-km"
                Convert_To_DecimalSEC = 367.3434753

            Case "kW-hr/kg-m"
                Convert_To_DecimalSEC = 367343.4844

            Case "kW-hr/mton-km"
                Convert_To_DecimalSEC = 0.3673435272

            Case "kW-hr/mton-m"
                Convert_To_DecimalSEC = 367.3434753

            ' This warning is not preceded by a beep, unlike the inverse-time converter. It still
            ' returns 1.
            Case Else
                Message = "An incorrect set of units was passed to the SEC"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_To_DecimalSEC = 1
        End Select

    End Function

    ''' <summary>
    ''' Returns the factor that turns a decimal value into the named SEC unit. It mirrors
    ''' Convert_To_DecimalSEC; for example, 1980316.25 × 0.0000005049698805 ≈ 1 for "hp-hr/lbm-ft".
    ''' A name added to one function needs the reciprocal factor in the other.
    ''' </summary>
    Function Convert_From_DecimalSEC(ByVal Units As String) As Single

        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts decimal amounts into the given           *
        ' *   SEC units.                                                       *
        ' *                                                                    *
        ' *   The original function was created on 5/29/97.                   *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        ' Matching ignores case, so "KW-HR/KG-KM" selects the same case as "kW-hr/kg-km".
        Select Case Units

            Case "decimal"
                Convert_From_DecimalSEC = 1

            Case "hp-hr/lbm-ft"
                Convert_From_DecimalSEC = 0.0000005049698805

            Case "hp-hr/lbm-mile"
                Convert_From_DecimalSEC = 0.0026662408

            Case "hp-hr/ton-ft"
                Convert_From_DecimalSEC = 0.001009939761

            Case "hp-hr/ton-mile"
                Convert_From_DecimalSEC = 5.332481557

            Case "kW-hr/kg-km"
                Convert_From_DecimalSEC = 0.002722247531

            Case "kW-hr/kg-m"
                Convert_From_DecimalSEC = 0.000002722247592

            Case "kW-hr/mton-km"
                Convert_From_DecimalSEC = 2.7222476

            Case "kW-hr/mton-m"
                Convert_From_DecimalSEC = 0.00272224759

            Case Else
                Message = "An incorrect set of units was passed to the SEC"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_From_DecimalSEC = 1
        End Select

    End Function

    ''' <summary>
    ''' Fills Combo from UnitFamily 38, the family whose names the two SEC converters above
    ''' recognise.
    ''' </summary>
    Sub Load_SEC_Units(ByRef Combo As AFTComboBox)
        ' **********************************************************************
        ' *                                                                    *
        ' *   Procedure Load_SEC_Units loads the units of type 'SEC'          *
        ' *   into a Combobox.                                                 *
        ' *                                                                    *
        ' *   This function was created on 10/17/96.                           *
        ' *                                                                    *
        ' **********************************************************************

        LoadUnitsInControl(Combo, 38)   'Load Units for type of unit

    End Sub

    ''' <summary>
    ''' Saves every user-defined unit, meaning one whose Source is 1, across families 0 to 40. It
    ''' makes two passes over the same table. The first counts the entries so that the
    ''' "NumberCustomUnits=N" header can be written before them. The second writes one line per
    ''' unit. For example, with one custom unit in family 3 and one in family 7, the output is
    ''' "NumberCustomUnits=2", then "CustomUnit1 = 3,…", then "CustomUnit2 = 7,…".
    ''' </summary>
    Sub WriteCustomUnits(ByRef FileNum As Integer)

        Dim Units As String
        Dim MaxUnits As Integer
        Dim FamCtr As Integer
        Dim UnitsCtr As Integer

        ' When EXE_Mode is set, any error in this routine, such as a failed write, is skipped and
        ' execution continues with the next statement. In that case the file can end up with fewer
        ' lines than the header claims.
        If EXE_Mode Then On Error Resume Next

        'Count the number of customized units
        MaxUnits = 0
        ' This counting loop must select exactly the same units as the writing loop below.
        ' Otherwise the header count and the number of CustomUnitK lines will disagree.
        For FamCtr = 0 To 40
            With UnitFamily(FamCtr)
                For UnitsCtr = 1 To .NumUnits
                    If .UnitType(UnitsCtr).Source = 1 Then
                        MaxUnits = MaxUnits + 1
                    End If
                Next UnitsCtr
            End With
        Next FamCtr

        'Write the number of custom units to the file
        PrintLine(FileNum, "NumberCustomUnits=" & ToSTR(MaxUnits))

        'Write all the customized units to the file
        MaxUnits = 0
        ' MaxUnits was reset to 0 just above and is reused here as a running index, so the units
        ' are numbered from 1 up to the count already written.
        For FamCtr = 0 To 40
            With UnitFamily(FamCtr)
                For UnitsCtr = 1 To .NumUnits
                    If .UnitType(UnitsCtr).Source = 1 Then
                        With .UnitType(UnitsCtr)
                            MaxUnits = MaxUnits + 1
                            ' The line is built as "CustomUnitK = family,name,description,unit
                            ' system,multiply factor,add factor". All six values are
                            ' comma-separated, so any reader has to split them in this order.
                            Units = "CustomUnit" & ToSTR(MaxUnits) & " = "
                            Units = Units & ToSTR(FamCtr)
                            Units = Units & "," & .Name
                            ' The description is the only free-text field on the line, and it goes
                            ' through RemoveFluidComma before being joined into the
                            ' comma-separated line.
                            Units = Units & "," & RemoveFluidComma(.Description, "", True)
                            Units = Units & "," & ToSTR(.UnitSystem)
                            ' The two factors are formatted through ToSTR and then CDecimalWrite
                            ' before being written, rather than written as raw numbers.
                            Units = Units & "," & CDecimalWrite(ToSTR(.ConvertMultiply))
                            Units = Units & "," & CDecimalWrite(ToSTR(.ConvertAdd))
                            PrintLine(FileNum, Units)
                        End With
                    End If
                Next UnitsCtr
            End With
        Next FamCtr

    End Sub

    ''' <summary>
    ''' Writes one line per family 0 to 40, in the form "FamilyName=a,*b,c ". Units with Status 0
    ''' are left out, and units with Status 2 are prefixed with "*". A family with no listed units
    ''' still gets a line, "FamilyName= ", so every family appears in the file.
    ''' </summary>
    Sub WriteUnitConfig(ByRef FileNum As Integer)

        Dim FamCtr As Integer
        Dim UnitsCtr As Integer
        Dim Listed As Boolean

        'Write all the configured Units to the file
        For FamCtr = 0 To 40
            With UnitFamily(FamCtr)
                ' Print writes without ending the line, so the family name and all of its units
                ' end up on one line. The line is closed only by the PrintLine after the loop.
                Print(FileNum, .FamilyName & "=")
                ' Listed records whether a unit has already been written on this line. It is used
                ' so that commas go only between entries, never before the first or after the
                ' last.
                Listed = False
                For UnitsCtr = 1 To .NumUnits
                    If .UnitType(UnitsCtr).Status <> 0 Then
                        If Listed Then Print(FileNum, ",")
                        Listed = True
                        ' A "*" marks Status 2 units, so the reader can tell them apart from
                        ' Status 1 units. The marker is written after the separating comma and
                        ' before the name.
                        If .UnitType(UnitsCtr).Status = 2 Then Print(FileNum, "*")
                        Print(FileNum, .UnitType(UnitsCtr).Name)
                    End If
                Next UnitsCtr
                ' The line is ended with a single space rather than with nothing, so every family
                ' line carries a trailing space.
                PrintLine(FileNum, " ")
            End With
        Next FamCtr

    End Sub

    ''' <summary>
    ''' Fills Combo from UnitFamily 24, whose names Convert_To_hrs and Convert_To_seconds recognise.
    ''' </summary>
    Sub Load_Time_Units(ByRef Combo As AFTComboBox)
        ' **********************************************************************
        ' *                                                                    *
        ' *   Procedure Load_Time_Units loads the units of type 'time'      *
        ' *   into a Combobox.                                                 *
        ' *                                                                    *
        ' *   This function was created on 10/17/96.                           *
        ' *                                                                    *
        ' **********************************************************************

        LoadUnitsInControl(Combo, 24)   'Load Units for type of unit

    End Sub
    ''' <summary>
    ''' Fills Combo from UnitFamily 35. This is a separate time family from index 24 and has its own
    ''' entry in the saved configuration.
    ''' </summary>
    Sub Load_Time_Long_Units(ByRef Combo As AFTComboBox)

        LoadUnitsInControl(Combo, 35)   'Load Units for type of unit

    End Sub
    ''' <summary>
    ''' Returns the factor that turns a time in the named unit into hours. For example, 2 days × 24
    ''' = 48 hours, and 90 minutes × (1/60) = 1.5 hours. Convert_From_hrs returns the reciprocal
    ''' factor for each name.
    ''' </summary>
    Function Convert_To_hrs(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts time units (hours amounts)              *
        ' *   into standard internal units (hours amounts).                    *
        ' *                                                                    *
        ' *   This function was created on 10/17/96.                           *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        ' Trimming and case-insensitive matching mean " Minutes" and "minutes" both pick the same
        ' case.
        Units = Trim(Units)

        Select Case Units

            Case "days"
                Convert_To_hrs = 24

            Case "hours"
                Convert_To_hrs = 1

            Case "minutes"
                ' The division is done in Double and then stored in the Single result, giving
                ' about 0.01666667.
                Convert_To_hrs = 1 / 60

            Case "seconds"
                Convert_To_hrs = 0.00027777778                 'Exact value as 1 hour/3600 s

            Case "milliseconds"
                Convert_To_hrs = 0.00000027777778              'Exact value as 1 hour/3,600,000 ms

            Case "years"
                ' This factor is 365 × 24 and takes no account of leap days. Convert_From_hrs uses
                ' 1/8760 for the same name.
                Convert_To_hrs = 8760

            Case Else
                Message = "An incorrect set of units was passed to the time"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                ' An unknown unit returns 1 after the warning, so the value is treated as already
                ' being in hours.
                Convert_To_hrs = 1
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that turns a time in the named unit into seconds. For example, 2 years ×
    ''' 31536000 = 63072000 s, and 250 milliseconds × 0.001 = 0.25 s. The names match those of
    ''' Convert_To_hrs, so one unit list can drive both functions.
    ''' </summary>
    Function Convert_To_seconds(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts time units (seconds amounts)            *
        ' *   into standard internal units (seconds amounts).                  *
        ' *                                                                    *
        ' *   This function was created on 10/17/96.                           *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units

            Case "days"
                ' The # suffix makes these literals Double. They are narrowed to the Single
                ' result, but values such as 86400 and 31536000 fit in a Single without loss.
                Convert_To_seconds = 86400.0#                'Exact value as 24 hours/day

            Case "hours"
                Convert_To_seconds = 3600.0#                 'Exact value as 3600 s/hour

            Case "minutes"
                Convert_To_seconds = 60.0#                   'Exact value as 60 s/minute

            Case "seconds"
                Convert_To_seconds = 1                       'Exact

            Case "milliseconds"
                Convert_To_seconds = 0.001                   'Exact

            Case "years"
                Convert_To_seconds = 31536000.0#             'Exact value as (365 days/year)*(24 hours/day)*(3600 s/hour)

            Case Else
                Message = "An incorrect set of units was passed to the time"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_To_seconds = 1
        End Select

    End Function

    ''' <summary>
    ''' Returns the factor that turns a time in hours into the named unit. For example, 2 hours × 60
    ''' = 120 minutes, and 48 hours × 0.0416666679 ≈ 2 days. Each factor is the reciprocal of the
    ''' one Convert_To_hrs returns for the same name.
    ''' </summary>
    Function Convert_From_hrs(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts time units (hours amounts)              *
        ' *   Into standard internal units (hours amounts).                    *
        ' *                                                                    *
        ' *   This function was created on 10/17/96.                           *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units

            Case "days"
                ' The extra digits in the trailing comment cannot be stored: a Single holds only
                ' about seven significant digits.
                Convert_From_hrs = 0.0416666679 '0.04166666666666666667 from hr/day

            Case "hours"
                Convert_From_hrs = 1            'Exact

            Case "minutes"
                Convert_From_hrs = 60           'Exact value as 60 minutes/hr

            Case "seconds"
                Convert_From_hrs = 3600         'Exact value as 3600 s/hour

            Case "years"
                ' This is 1/8760, matching the 365-day year used in Convert_To_hrs. Only about
                ' seven significant digits survive in the Single result.
                Convert_From_hrs = 0.0001141552514076042175

            Case "milliseconds"
                Convert_From_hrs = 3600000      'Exact value as 3600000 ms/hour

            Case Else
                Message = "An incorrect set of units was passed to the time"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_From_hrs = 1
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that turns a time in seconds into the named unit. For example, 7200 s ×
    ''' 0.0002777778 ≈ 2 hours, and 0.5 s × 1000 = 500 milliseconds. Each factor is the reciprocal
    ''' of the one Convert_To_seconds returns for the same name.
    ''' </summary>
    Function Convert_From_seconds(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts time units (seconds amounts)            *
        ' *   Into standard internal units (seconds amounts).                  *
        ' *                                                                    *
        ' *   This function was created on 10/17/96.                           *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units

            Case "days"
                ' The literal has more digits than a Single keeps, so it is rounded to about
                ' 1.157407E-05 on return.
                Convert_From_seconds = 0.00001157407437623169536 'Inverse of 86,400

            Case "hours"
                Convert_From_seconds = 0.0002777778 'Inverse of 3,600

            Case "minutes"
                Convert_From_seconds = 0.016666668 'Inverse of 60

            Case "seconds"
                Convert_From_seconds = 1

            Case "milliseconds"
                ' Because milliseconds are smaller than seconds, this factor is greater than 1: a
                ' value of 0.5 s becomes 500.
                Convert_From_seconds = 1000

            Case "years"
                Convert_From_seconds = 3.17097927E-08       'Inverse of 31,536,000

            Case Else
                Message = "An incorrect set of units was passed to the time"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_From_seconds = 1
        End Select

    End Function


    ''' <summary>
    ''' Builds the pipe-delimited list of units with Status 1 for one family, such as "a|c" when
    ''' three units have statuses 1, 0, 1. Status 2 units are left out here, although
    ''' WriteUnitConfig saves them. A value of -1 gives "None". Any other negative value returns
    ''' without assigning a result, so the caller gets Nothing. A non-negative UnitType must be a
    ''' valid UnitFamily index.
    ''' </summary>
    Function GetGridComboUnitString(ByRef UnitType As Integer) As String

        Dim Units2 As String
        Dim First As Boolean
        Dim UnitsCtr As Integer
        ' This separator is what callers must split on. A unit name that itself contains "|" would
        ' split into two entries.
        Dim Delim = "|"

        Units2 = ""
        First = True

        'Check for "None" units
        If UnitType = -1 Then
            ' -1 is the only value that means "no units", and it returns the literal "None"
            ' instead of a list.
            GetGridComboUnitString = "None"
            Exit Function
        End If

        'Exit if not a valid type of units entered
        If (UnitType < 0) Then Exit Function

        'Load the units from the applicable familiy
        With UnitFamily(UnitType)
            For UnitsCtr = 1 To .NumUnits
                ' Only Status 1 units are listed. If a family has none, the result is an empty
                ' string rather than Nothing.
                If .UnitType(UnitsCtr).Status = 1 Then
                    ' First keeps the delimiter off the front of the string, so it is written only
                    ' before the second and later names.
                    If Not First Then Units2 = Units2 & Delim
                    Units2 = Units2 & .UnitType(UnitsCtr).Name
                    First = False
                End If
            Next UnitsCtr
        End With

        'Return the list of units
        GetGridComboUnitString = Units2

    End Function

    ''' <summary>
    ''' Returns the gauge form of a pressure unit name. For example, "bar" gives "barG", and "psia",
    ''' "psid" and "psi" all give "psig". A name that IsGagePress already accepts is returned as it
    ''' was passed in.
    ''' </summary>
    Function GetGagePressureUnits(ByVal Units As String) As String

        ' This check comes first so that names already in gauge form, such as "psig", come back
        ' unchanged instead of reaching the WriteLog branch below.
        If IsGagePress(Units) Then
            GetGagePressureUnits = Units
            Exit Function
        End If

        ' Unlike the converters, this function does not trim Units, so surrounding spaces prevent
        ' a match. Case is still ignored under Option Compare Text, so "PSIA" matches "psia".
        Select Case Units

            ' "atm" is mapped to "psig", not to an atm-based gauge name.
            Case "atm"
                GetGagePressureUnits = "psig"

            Case "bar"
                GetGagePressureUnits = "barG"

            Case "dyn/cm2"
                GetGagePressureUnits = "dyn/cm2 (g)"

            Case "ft. H2O std."
                GetGagePressureUnits = "ft. H2O std. (g)"

            Case "in. H2O std."
                GetGagePressureUnits = "in. H2O std. (g)"

            Case "in. Hg"
                GetGagePressureUnits = "in. Hg (g)"

            Case "kg/cm2"
                GetGagePressureUnits = "kg/cm2 (g)"

            Case "kPa"
                GetGagePressureUnits = "kPa (g)"

            Case "mbar"
                GetGagePressureUnits = "mbarG"

            Case "mm Hg"
                GetGagePressureUnits = "mm Hg (g)"

            Case "mm H2O std."
                GetGagePressureUnits = "mm H2O std. (g)"

            Case "MPa"
                GetGagePressureUnits = "MPa (g)"

            Case "Pascals"
                GetGagePressureUnits = "Pascals (g)"

            Case "psia", "psid", "psi"
                GetGagePressureUnits = "psig"

            Case "psfa", "psfd", "psf"
                GetGagePressureUnits = "psfg"

            Case Else
                ' For any other name, WriteLog is called and the result is never assigned, so the
                ' function returns Nothing rather than a unit name.
                WriteLog()

        End Select

    End Function

    ''' <summary>
    ''' Fills Combo from UnitFamily 27, whose names Convert_To_lbm_p_ft and Convert_From_lbm_p_ft
    ''' recognise.
    ''' </summary>
    Sub Load_WeightPerLength_Units(ByRef Combo As AFTComboBox)
        ' **********************************************************************
        ' *                                                                    *
        ' *   Procedure Load_WeightPerLength_Units loads the units of type 'WeightPerLength' *
        ' *   into a Combobox.                                                 *
        ' *                                                                    *
        ' *   This function was created on 10/28/04.                           *
        ' *                                                                    *
        ' **********************************************************************

        LoadUnitsInControl(Combo, 27)   'Load Units for type of unit

    End Sub
    ''' <summary>
    ''' Returns the factor that turns a weight per length into lbm/ft. For example, 10 kg/m ×
    ''' 0.67196906 ≈ 6.72 lbm/ft, and 2 lbm/in × 12.000001 ≈ 24 lbm/ft. An unknown name returns 1
    ''' after the warning.
    ''' </summary>
    Function Convert_To_lbm_p_ft(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts WeightPerLength units into standard internal units. *
        ' *                                                                    *
        ' *   This function was created on 10/28/04.                           *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units
            Case "kg/cm"            'Converted using SI conversion factor for kg --> lbm (1 kg = 2.20462262 lbm)
                Convert_To_lbm_p_ft = 67.19691 'Exact value as 2.20462262*100/3.28084
            Case "kg/m"             'Converted using SI conversion factor for kg --> lbm (1 kg = 2.20462262 lbm)
                Convert_To_lbm_p_ft = 0.67196906 'Exact value as 2.20462262/3.28084
            Case "lbm/ft"
                Convert_To_lbm_p_ft = 1
            Case "lbm/in"           'Exact value as 12 in/ft
                ' The stored factor is 12.000001, not exactly 12, so results carry a relative
                ' error of about one part in ten million.
                Convert_To_lbm_p_ft = 12.000001
            Case Else
                Message = "An incorrect set of units was passed to the weight per unit length"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_To_lbm_p_ft = 1
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that turns a value in lbm/ft into the named weight-per-length unit. For
    ''' example, 24 lbm/ft × 0.0833333284 ≈ 2 lbm/in. The names are the same four that
    ''' Convert_To_lbm_p_ft accepts.
    ''' </summary>
    Function Convert_From_lbm_p_ft(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts weight units into their standard internal units (lbm). *
        ' *                                                                    *
        ' *   This function was created on 7/7/04.                             *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units
            Case "kg/cm"            'Converted using SI conversion factor for kg --> lbm (1 kg = 2.20462262 lbm)
                Convert_From_lbm_p_ft = 0.014881637 'Exact value as 0.14593903/1.4881639
            Case "kg/m"             'Converted using SI conversion factor for kg --> lbm (1 kg = 2.20462262 lbm)
                Convert_From_lbm_p_ft = 1.4881637 'Exact value as 2.20462 lbm/1.488163829
            Case "lbm/ft"
                Convert_From_lbm_p_ft = 1
            Case "lbm/in"           'Exact value as 12 in/ft
                ' This is roughly 1/12 at Single precision, so it reverses the lbm/in factor in
                ' Convert_To_lbm_p_ft.
                Convert_From_lbm_p_ft = 0.0833333284
            Case Else
                Message = "An incorrect set of units was passed to the weight per unit length"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_From_lbm_p_ft = 1
        End Select

    End Function

    ''' <summary>
    ''' Fills Combo from UnitFamily 29, whose names the two kW-hr converters recognise.
    ''' </summary>
    Sub Load_Energy_Units(ByRef Combo As AFTComboBox)
        ' **********************************************************************
        ' *                                                                    *
        ' *   Procedure Load_Energy_Units loads the units of type 'Energy'        *
        ' *   into a Combobox.                                                 *
        ' *                                                                    *
        ' *   This function was created on 7/9/97.                             *
        ' *                                                                    *
        ' **********************************************************************

        LoadUnitsInControl(Combo, 29)   'Load Units for type of unit

    End Sub
    ''' <summary>
    ''' Fills Combo from UnitFamily 28, the family whose names Convert_To_lbm and Convert_From_lbm
    ''' recognise.
    ''' </summary>
    Sub Load_Mass_Units(ByRef Combo As AFTComboBox)
        LoadUnitsInControl(Combo, 28)   'Load Units for type of unit
    End Sub

    ''' <summary>
    ''' Returns the factor that turns an energy in kW-hr into the named unit. For example, 2 kW-hr ×
    ''' 3600 = 7200 kJ, and 2 kW-hr × 1000 = 2000 W-hr. Convert_To_kW_hr holds the reciprocal factor
    ''' for each name.
    ''' </summary>
    Function Convert_From_kW_hr(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts energy units into their standard internal units (kW_hr).   *
        ' *                                                                    *
        ' *   This function was created on 7/12/96.                            *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units
            Case "Btu"
                Convert_From_kW_hr = 3412.1416         'Exact value
            Case "cal"
                Convert_From_kW_hr = 859914.75         'Exact value
            Case "hp-hr"
                Convert_From_kW_hr = 1.34080789        'Exact value
            Case "kcal"
                Convert_From_kW_hr = 859.914734        'Exact value
            Case "kJ"
                ' Factors above 1 belong to units smaller than a kW-hr. MW-hr, the only larger
                ' unit here, gets 0.001.
                Convert_From_kW_hr = 3600              'Exact value
            Case "kW-hr"
                Convert_From_kW_hr = 1
            Case "MJ"
                Convert_From_kW_hr = 3.6               'Exact value
            Case "MW-hr"
                Convert_From_kW_hr = 0.001             'Exact value
            Case "W-hr"
                Convert_From_kW_hr = 1000              'Exact value
            Case Else
                Message = "An incorrect set of units was passed to the energy"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_From_kW_hr = 1
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that turns an energy in the named unit into kW-hr. For example, 3412.1416
    ''' Btu × 0.00029307106 ≈ 1 kW-hr, and 3 MW-hr × 1000 = 3000 kW-hr. An unknown name returns 1
    ''' after the warning.
    ''' </summary>
    Function Convert_To_kW_hr(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts energy units into their standard internal units (kW-hr).   *
        ' *                                                                    *
        ' *   This function was created on 7/18/96.                          *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units
            Case "Btu"
                ' Each factor in this function is the reciprocal of the one Convert_From_kW_hr
                ' gives for the same name. A change to one table needs the matching change in the
                ' other.
                Convert_To_kW_hr = 0.00029307106 'Inverse of 3412.1416
            Case "cal"
                Convert_To_kW_hr = 0.000001162906 'Inverse of 859914.75
            Case "hp-hr"
                Convert_To_kW_hr = 0.745819 'Inverse of 1.34080789
            Case "kcal"
                Convert_To_kW_hr = 0.0011629061 'Inverse of 859.914734
            Case "kJ"
                Convert_To_kW_hr = 0.00027777778 'Inverse of 3600
            Case "kW-hr"
                Convert_To_kW_hr = 1
            Case "MJ"
                Convert_To_kW_hr = 0.2777778 'Inverse of 3.6
            Case "MW-hr"
                Convert_To_kW_hr = 1000 'Exact
            Case "W-hr"
                Convert_To_kW_hr = 0.001 'Exact
            Case Else
                Message = "An incorrect set of units was passed to the energy"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_To_kW_hr = 1
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that turns a mass in the named unit into lbm. For example, 5 kg ×
    ''' 2.204623 ≈ 11.02 lbm, and 3 ton × 2000 = 6000 lbm. Convert_From_lbm holds the reciprocal
    ''' factors.
    ''' </summary>
    Function Convert_To_lbm(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts mass units into their standard internal units (lbm).   *
        ' *                                                                    *
        ' *   This function was created on 7/31/96.                            *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units

            ' Both spellings, "gram" and "g", are accepted in one Case, so either name in the unit
            ' list converts the same way. Convert_From_lbm accepts the same pair.
            Case "gram", "g"
                Convert_To_lbm = 0.002204622815 'Exact value as 1/453.59237
            Case "kg"
                Convert_To_lbm = 2.204623 'Exact value as 1/0.45359237
            Case "lbm"
                Convert_To_lbm = 1
            Case "m-ton"
                Convert_To_lbm = 2204.623 'Exact value as 2204.62262 lb/metric ton
            Case "ton"
                ' Here "ton" means 2000 lbm, while "m-ton" is the 1000 kg unit.
                Convert_To_lbm = 2000 'Exact value as 2000 lbs/ton
            Case Else
                Message = "An incorrect set of units was passed to the mass"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_To_lbm = 1
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that turns a torque in the named unit into lbf-ft. For example, 10 N-m ×
    ''' 0.7375621 ≈ 7.376 lbf-ft, and 12 lbf-in × 0.0833333284 ≈ 1 lbf-ft. An unknown name returns 1
    ''' after the warning.
    ''' </summary>
    Function Convert_To_lbf_ft(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts torque units into standard internal units (lbf-ft). *
        ' *                                                                    *
        ' *   This function was created on 5/17/09.              *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units

            Case "kg-m"
                Convert_To_lbf_ft = 7.2330155              'Exact value as 1 kgf = 2.20462262 lbf, and 1 m = 3.280839896 ft
            Case "N-m"
                ' Only the lbf-to-N and m-to-ft factors stated here feed this value. It is stored
                ' to seven significant digits.
                Convert_To_lbf_ft = 0.7375621              'Lbf = 4.448222 N, and 1 m = 3.280839896 ft
            Case "lbf-ft"
                Convert_To_lbf_ft = 1
            Case "lbf-in"
                Convert_To_lbf_ft = 0.0833333284           'In = ft/12
            Case Else
                Message = "An incorrect set of units was passed to the torque"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_To_lbf_ft = 1
        End Select

    End Function
    ''' <summary>
    ''' Returns the factor that turns a mass in lbm into the named unit. For example, 6000 lbm ×
    ''' 0.0005000000167 ≈ 3 ton, and 1 lbm × 453.5923 ≈ 453.6 g. Each factor is roughly the
    ''' reciprocal of the one Convert_To_lbm gives for the same name.
    ''' </summary>
    Function Convert_From_lbm(ByVal Units As String) As Single
        ' **********************************************************************
        ' *                                                                    *
        ' *   This function converts mass units into their standard internal units (lbm).   *
        ' *                                                                    *
        ' *   This function was created on 7/12/96.                            *
        ' *                                                                    *
        ' **********************************************************************

        Dim Message As String

        Units = Trim(Units)

        Select Case Units

            Case "gram", "g"
                Convert_From_lbm = 453.5923 'Exact
            Case "kg"
                Convert_From_lbm = 0.4535923009 'Exact
            Case "lbm"
                Convert_From_lbm = 1
            Case "m-ton"
                Convert_From_lbm = 0.000453592229
            Case "ton"
                ' This value is 1/2000 with a tiny offset, so a round trip through Convert_To_lbm
                ' returns about 1.00000003 rather than exactly 1.
                Convert_From_lbm = 0.0005000000167
            Case Else
                Message = "An incorrect set of units was passed to the mass"
                Message = Message & " conversion routine. Subsequent processing may be in error. Unknown units are:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & Units
                ShowMessage(Message, 48, 0, -1)
                Convert_From_lbm = 1
        End Select

    End Function
End Module
