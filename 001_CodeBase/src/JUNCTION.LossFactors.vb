' Validates user-typed pressure and temperature entries, steps through junctions by their display
' numbers, imports delimited numeric data from a text file into a grid, and computes loss
' coefficients for bends, contractions, expansions, orifices and screens. The bend functions scale
' one shared lookup, f_t, by a fixed or table-driven multiplier; most other coefficient functions
' clamp an area ratio to at most 1 and return 0 for a ratio at or below 0. The validation routines
' report problems in a message box and only ever set the caller's ErrorsExist flag to True, never
' back to False. When GlobalMod.EXE_Mode is set, the calculation functions enable On Error Resume
' Next so a runtime error does not propagate.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Math
Partial Module JUNCTION

    ''' <summary>
    ''' Empty text is accepted as-is. Non-numeric text is reported as pressure or HGL depending on
    ''' ValueIsPressure, and the negative-absolute test is applied only to pressures that are
    ''' negative as entered, since non-negative gauge or absolute values cannot convert to a
    ''' negative absolute value.
    ''' </summary>
    Public Sub CheckSpecWinPressure(ByRef TXT_Pressure As TextBox, ByRef CMB_PressureUnits As AFTComboBox, ByRef Description As String, ByRef ErrorsExist As Boolean, ByRef ValueIsPressure As Boolean)
        Dim PressureAbs As Single
        Dim Message As String
        Dim PressureValue As Single
        Dim PressureUnits As String

        If Len(TXT_Pressure.Text) > 0 Then
            PressureValue = CommonNumbers.CSingle(TXT_Pressure.Text, False, False)
            ' A failed conversion is detected through Err.Number rather than an exception, so this
            ' check must directly follow the CSingle call.
            If Err.Number > 0 Then
                If ValueIsPressure Then
                    Message = "Improper entry for pressure."
                Else
                    Message = "Improper entry for HGL."
                End If
                GoTo ShowMessage
            End If
            If ValueIsPressure And PressureValue < 0 Then
                PressureUnits = CMB_PressureUnits.Text
                ' The entry is converted to psia so the sign test works for any unit chosen in the
                ' combo box.
                PressureAbs = UNITS.ConvertPressure(PressureValue, PressureUnits, "psia", -1)
                If PressureAbs < 0 Then
                    Message = "Negative absolute pressures are not physically possible."
                    Message = Message & vbCrLf & " Please enter a new pressure for the " & Description & "."
                    GoTo ShowMessage
                End If
            End If
            ' A valid entry is written back in the standard number format, normalizing what the
            ' user typed.
            TXT_Pressure.Text = CommonStrings.ToSTR(CommonNumbers.CSingle(TXT_Pressure.Text, False, False))
        End If
        Exit Sub

' PressureAbs is still 0 when the failure was a parse error, so bad text is kept and selected for
' editing; only a negative absolute pressure clears the box.
ShowMessage:
        MsgBox(Message, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
        With TXT_Pressure
            If PressureAbs < 0 Then
                .Text = ""
            End If
            If .Enabled And .Visible Then
                If .Enabled And .Visible Then
                    .Focus()
                End If
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End If
        End With
        ErrorsExist = True
    End Sub

    ''' <summary>
    ''' Same flow as CheckSpecWinPressure, except every non-empty temperature is converted to
    ''' degrees Rankine and the negative test also requires the units text to be recognized by
    ''' UnitsExist.
    ''' </summary>
    Public Sub CheckSpecWinTemperature(ByRef TXT_Temperature As TextBox, ByRef CMB_TemperatureUnits As AFTComboBox, ByRef ErrorsExist As Boolean)
        Dim TemperatureAbs As Single
        Dim Message As String
        Dim TemperatureValue As Single
        Dim TemperatureUnits As String

        If Len(TXT_Temperature.Text) > 0 Then
            TemperatureValue = CommonNumbers.CSingle(TXT_Temperature.Text, False, False)
            If Err.Number > 0 Then
                Message = "Improper entry for temperature."
                GoTo ShowMessage
            End If
            TemperatureUnits = CMB_TemperatureUnits.Text
            TemperatureAbs = UNITS.ConvertTemperature(TemperatureValue, TemperatureUnits, "deg. R")
            If TemperatureAbs < 0 And CommonStrings.UnitsExist(TemperatureUnits) Then
                Message = "Negative absolute temperatures are not physically possible."
                Message = Message & " Please enter a new temperature."
                GoTo ShowMessage
            End If
            TXT_Temperature.Text = CommonStrings.ToSTR(CommonNumbers.CSingle(TXT_Temperature.Text, False, False))
        End If
        Exit Sub

' TemperatureAbs stays 0 on a parse error, so only a physically impossible value blanks the box
' before it is focused and selected.
ShowMessage:
        MsgBox(Message, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
        With TXT_Temperature
            If TemperatureAbs < 0 Then
                .Text = ""
            End If
            If .Enabled And .Visible Then
                If .Enabled And .Visible Then
                    .Focus()
                End If
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End If
        End With
        ErrorsExist = True
    End Sub

    ''' <summary>
    ''' Piecewise table lookup keyed on d: flat segments return a constant, the others interpolate
    ''' between the bracketing table points, for example d = 0.6 falls between 0.027 at 0.5 and
    ''' 0.025 at 0.75. Values at or below 0.5 return 0.027 and values above 18 return 0.012, so the
    ''' result never leaves that range.
    ''' </summary>
    Public Function f_t(ByVal d As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Select Case d
            Case Is <= 0.5
                f_t = 0.027
            Case Is <= 0.75
                f_t = CommonNumbers.Interpolate_Y(d, 0.5, 0.75, 0.027, 0.025)
            Case Is <= 1
                f_t = CommonNumbers.Interpolate_Y(d, 0.75, 1, 0.025, 0.023)
            Case Is <= 1.25
                f_t = CommonNumbers.Interpolate_Y(d, 1, 1.25, 0.023, 0.022)
            Case Is <= 1.5
                f_t = CommonNumbers.Interpolate_Y(d, 1.25, 1.5, 0.022, 0.021)
            Case Is <= 2
                f_t = CommonNumbers.Interpolate_Y(d, 1.5, 2, 0.021, 0.019)
            Case Is <= 2.5
                f_t = CommonNumbers.Interpolate_Y(d, 2, 2.5, 0.019, 0.018)
            Case Is <= 3
                f_t = 0.018
            Case Is <= 4
                f_t = CommonNumbers.Interpolate_Y(d, 3, 4, 0.018, 0.017)
            Case Is <= 5
                f_t = CommonNumbers.Interpolate_Y(d, 4, 5, 0.017, 0.016)
            Case Is <= 6
                f_t = CommonNumbers.Interpolate_Y(d, 5, 6, 0.016, 0.015)
            Case Is <= 8
                f_t = CommonNumbers.Interpolate_Y(d, 6, 8, 0.015, 0.014)
            Case Is <= 10
                f_t = 0.014
            Case Is <= 12
                f_t = CommonNumbers.Interpolate_Y(d, 10, 12, 0.014, 0.013)
            Case Is <= 16
                f_t = 0.013
            Case Is <= 18
                f_t = CommonNumbers.Interpolate_Y(d, 16, 18, 0.013, 0.012)
            Case Else
                f_t = 0.012
        End Select
    End Function

    ''' <summary>
    ''' The sign of CurrentIndex picks the direction: positive moves to the junction with the next
    ''' higher Number, negative to the next lower. If none exists in that direction the search wraps
    ''' to the lowest (or highest) Number. SameJctType limits candidates to the current junction's
    ''' type. When nothing qualifies the passed CurrentIndex, sign included, is returned.
    ''' </summary>
    Public Function FindNextJct(ByVal CurrentIndex As Integer, Optional ByRef SameJctType As Boolean = False) As Integer
        Dim NextIndex As Integer
        Dim ThisJctType As Integer = GlobalMod.JctObj(Abs(CurrentIndex)).JctType
        Dim IndexA, Closest As Integer

        ' Example with Numbers 3, 5 and 9: from 5 the loop keeps narrowing Closest and returns the
        ' index of 9; from 9 no higher Number exists, so the wrap loop below returns the index of
        ' 3.
        If CurrentIndex > 0 Then
            Closest = 99999
            For IndexA = 1 To GlobalMod.MaxJctIndex
                If GlobalMod.JctObj(IndexA).Number > GlobalMod.JctObj(CurrentIndex).Number And GlobalMod.JctObj(IndexA).Number <= Closest And (Not SameJctType Or ThisJctType = GlobalMod.JctObj(IndexA).JctType) Then
                    ' An exactly adjacent Number cannot be beaten, so the scan stops early.
                    If GlobalMod.JctObj(IndexA).Number = GlobalMod.JctObj(CurrentIndex).Number + 1 Then
                        Return IndexA
                    End If
                    Closest = GlobalMod.JctObj(IndexA).Number
                    NextIndex = IndexA
                End If
            Next IndexA
            If Closest < 99999 Then
                FindNextJct = NextIndex
            Else
                ' Wrap-around: starting from the current Number, keep the smallest lower Number;
                ' Number 1 is the lowest possible and ends the scan.
                Closest = GlobalMod.JctObj(CurrentIndex).Number
                For IndexA = 1 To GlobalMod.MaxJctIndex
                    If GlobalMod.JctObj(IndexA).Number < GlobalMod.JctObj(CurrentIndex).Number And GlobalMod.JctObj(IndexA).Number < Closest And (Not SameJctType Or ThisJctType = GlobalMod.JctObj(IndexA).JctType) Then
                        If GlobalMod.JctObj(IndexA).Number = 1 Then
                            Return IndexA
                        End If
                        Closest = GlobalMod.JctObj(IndexA).Number
                        NextIndex = IndexA
                    End If
                Next IndexA
                FindNextJct = NextIndex
            End If
        Else
            Closest = 0
            For IndexA = 1 To GlobalMod.MaxJctIndex
                If GlobalMod.JctObj(IndexA).Number < GlobalMod.JctObj(-CurrentIndex).Number And GlobalMod.JctObj(IndexA).Number > Closest And (Not SameJctType Or ThisJctType = GlobalMod.JctObj(IndexA).JctType) Then
                    If GlobalMod.JctObj(IndexA).Number = GlobalMod.JctObj(-CurrentIndex).Number - 1 Then
                        Return IndexA
                    End If
                    Closest = GlobalMod.JctObj(IndexA).Number
                    NextIndex = IndexA
                End If
            Next IndexA
            If Closest > 0 Then
                FindNextJct = NextIndex
            Else
                ' Backward wrap-around keeps the largest Number above the current one.
                Closest = GlobalMod.JctObj(-CurrentIndex).Number
                For IndexA = 1 To GlobalMod.MaxJctIndex
                    If GlobalMod.JctObj(IndexA).Number > GlobalMod.JctObj(-CurrentIndex).Number And GlobalMod.JctObj(IndexA).Number > Closest And (Not SameJctType Or ThisJctType = GlobalMod.JctObj(IndexA).JctType) Then
                        Closest = GlobalMod.JctObj(IndexA).Number
                        NextIndex = IndexA
                    End If
                Next IndexA
                FindNextJct = NextIndex
            End If
        End If
        ' NextIndex is still 0 only when no candidate matched, so the caller gets its own index
        ' back.
        If NextIndex = 0 Then
            FindNextJct = CurrentIndex
        End If
    End Function

    ''' <summary>
    ''' Returns the trimmed text up to the first tab, or the whole trimmed string when there is no
    ''' tab.
    ''' </summary>
    Public Function FindTextBeforeTab(ByVal InString As String) As String
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim TabPosition As Integer = InStr(InString, vbTab)
        If TabPosition > 0 Then
            FindTextBeforeTab = Trim(Left(InString, TabPosition - 1))
        Else
            FindTextBeforeTab = Trim(InString)
        End If
    End Function

    ''' <summary>
    ''' Cyan is used unless the system control color is already cyan, in which case the window color
    ''' stands in so the highlight still differs from the background.
    ''' </summary>
    Public Function GetHighlightColor() As Color
        If Not SystemColors.Control.Equals(Color.Cyan) Then
            Return Color.Cyan
        Else
            Return SystemColors.Window
        End If
    End Function

#Region "Subroutine to Import Data from a Stand-Alone File"
    ''' <summary>
    ''' Reads one file line per grid row, splitting each line with GetSingleData. With MaxRows
    ''' negative the grid grows to fit the file, and MaxRows is passed back as the original last row
    ''' index; otherwise reading stops when the grid is full. Row 0 is treated as the header row,
    ''' and rows past the last imported one are cleared.
    ''' </summary>
    Public Sub ImportRawDataFromFile(ByRef GRD_Data As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ImportFileName As String, ByVal FormatType As Integer, ByVal SeparatorType As sepTypeEnum, ByVal IgnoreFirstLine As Boolean, ByRef ErrorFlag As Integer, Optional ByRef NumColumns As Integer = 2, Optional ByRef MaxRows As Integer = -1, Optional ByRef StartRow As Integer = -1, Optional ByRef StartCol As Integer = -1)

        '##################################################################################
        '# Subroutine IMPORTRAWDATAFROMFILE will read the lines of the File into the Grid
        '##################################################################################
        Dim AutoAddRows, FileNumber, counter As Integer
        Dim colCounter, IndexA, ReadError As Integer
        Dim MatchLength As Boolean
        Dim DataValue As Single
        Dim ReturnString, textfield As String
        Dim TooManyDataFlag As Boolean = False

        '############ See if we will add rows as needed to accomodate the import data ############

        AutoAddRows = GRD_Data.Rows
        If MaxRows < 0 Then
            MaxRows = GRD_Data.Rows - 1
            MatchLength = True
        Else
            MatchLength = False
        End If

        '############ Open the File ############

        FileNumber = FreeFile()
        FileOpen(FileNumber, ImportFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Try

        ' The skipped header line is read and discarded.
        If IgnoreFirstLine Then
            ReturnString = LineInput(FileNumber)
        End If
        With GRD_Data
            .Visible = False
            ' The row pointer is set one above the first target row because the loop increments it
            ' before writing.
            If StartRow < 0 Then
                .Row = 0
            Else
                .Row = StartRow - 1
            End If

            If StartCol < 0 Then
                colCounter = 1
            Else
                colCounter = StartCol
            End If

            Do Until EOF(FileNumber)
                ReturnString = LineInput(FileNumber)
                ' A blank line ends the import; later lines are not read.
                If ReturnString.Length = 0 Then Exit Do
                If .Row + 1 > .Rows - 1 Then
                    If MatchLength Then
                        ' Each added row gets a column-0 label one greater than the previous row's
                        ' label, for example a last label of 10 gives the new row 11.
                        counter = CommonNumbers.CInteger(.TextMatrix(.Row, 0), False)
                        .Rows = .Rows + 1
                        ' Growing the grid is recorded so the grid is resized after the file is
                        ' closed.
                        TooManyDataFlag = True
                        counter = counter + 1
                        textfield = counter.ToString
                        .TextMatrix(.Rows - 1, 0) = textfield
                    Else
                        Exit Do
                    End If
                End If
                .Row = .Row + 1

                ' FormatType 1 reads two values per line into a pair of columns, the first value
                ' going to the right-hand column and the second to the left. ReadError is not
                ' checked in this branch.
                If FormatType = 1 Then
                    .Col = colCounter + 1
                    ' counter is the read position shared by successive GetSingleData calls on the
                    ' same line, so it is reset to 0 for each new line.
                    counter = 0
                    GetSingleData(ReturnString, counter, SeparatorType, DataValue, ReadError)
                    .TextMatrix(.Row, .Col) = CStr(DataValue)
                    .Col = colCounter
                    GetSingleData(ReturnString, counter, SeparatorType, DataValue, ReadError)
                    .TextMatrix(.Row, .Col) = CStr(DataValue)
                Else
                    counter = 0
                    For IndexA = 1 To NumColumns
                        GetSingleData(ReturnString, counter, SeparatorType, DataValue, ReadError)
                        If ReadError = 0 Then
                            .TextMatrix(.Row, colCounter + IndexA - 1) = CStr(DataValue)
                        Else
                            ' A value that fails to read leaves its cell blank instead of a stale
                            ' or zero number.
                            .TextMatrix(.Row, colCounter + IndexA - 1) = ""
                        End If
                    Next IndexA
                End If
            Loop
            If .Row < .Rows - 1 Then
                ' Clears leftover content from earlier data below the last imported row, leaving
                ' column 0 untouched.
                .Clear(C1.Win.C1FlexGrid.ClearFlags.Content, .Row + 1, 1, .Rows - 1, .Cols - 1)
            End If
            .Col = 1
            .Row = 1
            .Visible = True
        End With
        Catch
            FileClose(FileNumber)
            GRD_Data.Visible = True
            Throw
        End Try

        '############ Close the DAT File ############
        If TooManyDataFlag Then
            Call CommonControls.SizeGridGenericTopBottomRowsOnly(GRD_Data, 10, 0)
        End If
        FileClose(FileNumber)
        ' ErrorFlag is set to 0 only after a complete read.
        ErrorFlag = 0

    End Sub
#End Region

    ''' <summary>
    ''' Returns -1 (the Visual Basic True value) when jct appears in SelectJctArray from 1 to
    ''' NumberSelectedJunctions, else 0.
    ''' </summary>
    Public Function JctSelected(ByRef jct As Integer) As Integer
        Dim Found As Integer = 0
        Dim IndexA As Integer
        For IndexA = 1 To GlobalMod.NumberSelectedJunctions
            If jct = GlobalMod.SelectJctArray(IndexA) Then
                Found = -1
            End If
            If Found = -1 Then Exit For
        Next IndexA
        If Found = -1 Then
            Return -1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' The diameter is multiplied by 12 before the table lookup; for example d = 0.5 gives f_t(6) =
    ''' 0.015 and K = 16 × 0.015 = 0.24.
    ''' </summary>
    Public Function K_Bend_45_Standard(ByVal d As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        K_Bend_45_Standard = 16 * f_t(12 * d)
    End Function

    ''' <summary>
    ''' Junction types 11, 19, 22, 23, 24, 25, 26 and 28 return False; every other type returns
    ''' True.
    ''' </summary>
    Public Function JctUsesDesignFactor(ByRef JctType As Integer) As Boolean
        Select Case JctType
            Case 11, 19, 22, 23, 24, 25, 26, 28
                Return False
            Case Else
                Return True
        End Select
    End Function

    Public Function K_Bend_90_Mitre(ByVal d As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        K_Bend_90_Mitre = 60 * f_t(12 * d)
    End Function

    ''' <summary>
    ''' The multiplier for f_t comes from a table on R_D: 20 at exactly 1, a minimum of 12 between 2
    ''' and 3, rising to 42 at 16. For example R_D = 1.25 gives a multiplier of 17. R_D below 1
    ''' falls in the 1 to 1.5 segment, and R_D above 16 in the 16 to 20 segment.
    ''' </summary>
    Public Function K_Bend_90_Smooth(ByVal d As Single, ByRef R_D As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim Factor As Single
        Select Case R_D
            Case 1
                Factor = 20
            Case Is <= 1.5
                Factor = CommonNumbers.Interpolate_Y(R_D, 1, 1.5, 20, 14)
            Case Is <= 2
                Factor = CommonNumbers.Interpolate_Y(R_D, 1.5, 2, 14, 12)
            Case Is <= 3
                Factor = 12
            Case Is <= 4
                Factor = CommonNumbers.Interpolate_Y(R_D, 3, 4, 12, 14)
            Case Is <= 6
                Factor = CommonNumbers.Interpolate_Y(R_D, 4, 6, 14, 17)
            Case Is <= 8
                Factor = CommonNumbers.Interpolate_Y(R_D, 6, 8, 17, 24)
            Case Is <= 10
                Factor = CommonNumbers.Interpolate_Y(R_D, 8, 10, 24, 30)
            Case Is <= 12
                Factor = CommonNumbers.Interpolate_Y(R_D, 10, 12, 30, 34)
            Case Is <= 14
                Factor = CommonNumbers.Interpolate_Y(R_D, 12, 14, 34, 38)
            Case Is <= 16
                Factor = CommonNumbers.Interpolate_Y(R_D, 14, 16, 38, 42)
            Case Else
                Factor = CommonNumbers.Interpolate_Y(R_D, 16, 20, 42, 50)
        End Select
        K_Bend_90_Smooth = Factor * f_t(12 * d)
    End Function

    Public Function K_Bend_90_Standard(ByVal d As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        ' Dividing by 0.08333333 matches the multiply-by-12 used by the other bend functions, so
        ' this gives 30 × f_t(12d).
        K_Bend_90_Standard = 30 * f_t(d / 0.08333333)
    End Function

    ''' <summary>
    ''' The multiplier rises from 2 at 0 degrees to 60 at 90 degrees, so a 90-degree bend matches
    ''' K_Bend_90_Mitre. Angles above 75 all use the 75 to 90 segment.
    ''' </summary>
    Public Function K_Bend_Any_Mitre(ByVal d As Single, ByRef Angle As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim Factor As Single
        Select Case Angle
            Case 0
                Factor = 2
            Case Is <= 15
                Factor = CommonNumbers.Interpolate_Y(Angle, 0, 15, 2, 4)
            Case Is <= 30
                Factor = CommonNumbers.Interpolate_Y(Angle, 15, 30, 4, 8)
            Case Is <= 45
                Factor = CommonNumbers.Interpolate_Y(Angle, 30, 45, 8, 15)
            Case Is <= 60
                Factor = CommonNumbers.Interpolate_Y(Angle, 45, 60, 15, 25)
            Case Is <= 75
                Factor = CommonNumbers.Interpolate_Y(Angle, 60, 75, 25, 40)
            Case Else
                Factor = CommonNumbers.Interpolate_Y(Angle, 75, 90, 40, 60)
        End Select
        K_Bend_Any_Mitre = Factor * f_t(d / 0.08333333)
    End Function

    Public Function K_Bend_Any_Smooth(ByVal d As Single, ByVal R_D As Single, ByRef Angle As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        Dim K90 As Single = K_Bend_90_Smooth(d, R_D)
        ' At Angle = 90 the first term vanishes and the result equals K90. For 45 degrees the
        ' factor is -0.5, giving 0.75 × K90 minus π/8 × f_t × R_D, because 0.785398175 is π/4.
        K_Bend_Any_Smooth = (Angle / 90 - 1) * (0.785398175 * f_t(d / 0.08333333) * R_D + 0.5 * K90) + K90
    End Function

    ''' <summary>
    ''' Ratios above 1 are clamped to 1, which yields 0. For example a ratio of 0.5 gives 0.5 ×
    ''' 0.5^0.75 / 0.25, about 1.19.
    ''' </summary>
    Public Function K_Contraction_Abrupt(ByVal AreaRatio As Single) As Single
        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            Return 0
        End If
        Return 0.5 * (1 - AreaRatio) ^ 0.75 / AreaRatio ^ 2
    End Function

    ''' <summary>
    ''' Angles of 45 degrees or less use a sine-based form; wider angles use the square root of the
    ''' half-angle sine. Example: 30 degrees and ratio 0.5 give 0.8 × sin 15° × 0.5 / 0.25, about
    ''' 0.41. The ElseIf chain applies the angle clamp only when the ratio needed no adjustment.
    ''' </summary>
    Public Function K_Contraction_Conical(ByVal AreaRatio As Single, ByVal AngleDeg As Single) As Single
        Dim AngleRad As Single
        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            Return 0
        ElseIf AngleDeg <= 0 Then
            AngleDeg = 0
        ElseIf AngleDeg > 180 Then
            AngleDeg = 180
        End If
        ' Converts degrees to radians; only half the angle enters the formulas.
        AngleRad = AngleDeg * 2 * 3.1415927 / 360
        If AngleDeg <= 45 Then
            Return 0.8 * Sin(AngleRad / 2) * (1 - AreaRatio) / AreaRatio ^ 2
        Else
            Return 0.5 * (1 - AreaRatio) * Sqrt(Sin(AngleRad / 2)) / AreaRatio ^ 2
        End If
    End Function

    ''' <summary>
    ''' The result is the squared complement of the ratio, for example a ratio of 0.5 gives 0.25.
    ''' </summary>
    Public Function K_Expansion_Abrupt(ByVal AreaRatio As Single) As Single
        If AreaRatio <= 0 Then
            Return 0
        Else
            Return (1 - AreaRatio) ^ 2
        End If
    End Function

    ''' <summary>
    ''' Angles of 45 degrees or less scale the abrupt-expansion value by 2.6 × sin of the half
    ''' angle, which is about 0.995 at 45 degrees. Wider angles return the abrupt value itself, so
    ''' the two branches nearly meet at 45. Example: 30 degrees and ratio 0.5 give 2.6 × 0.259 ×
    ''' 0.25, about 0.17.
    ''' </summary>
    Public Function K_Expansion_Conical(ByVal AreaRatio As Single, ByVal AngleDeg As Single) As Single
        Dim AngleRad As Single
        If AreaRatio <= 0 Then
            Return 0
        Else
            If AngleDeg <= 0 Then
                AngleDeg = 0
            ElseIf AngleDeg > 180 Then
                AngleDeg = 180
            End If
            AngleRad = AngleDeg * 2 * 3.1415927 / 360
            If AngleDeg <= 45 Then
                Return 2.6 * Sin(AngleRad / 2) * (1 - AreaRatio) ^ 2
            Else
                Return (1 - AreaRatio) ^ 2
            End If
        End If
    End Function

    Public Function K_Orifice_From_Cd(ByVal Cd As Single, ByVal AreaRatio As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            K_Orifice_From_Cd = 0
            Exit Function
        End If
        ' Example: Cd = 0.6 and a ratio of 0.5 give 0.5 × 0.75 / 0.36 / 0.25, about 4.17.
        K_Orifice_From_Cd = (1 - AreaRatio) * (1 - AreaRatio ^ 2) / Cd ^ 2 / AreaRatio ^ 2
    End Function

    ''' <summary>
    ''' Each area ratio is clamped to at most 1, and either ratio at or below 0 returns 0. R_D is
    ''' limited to 0 through 0.5 before it sets the edge coefficient.
    ''' </summary>
    Public Function K_Orifice_RoundEdge(ByVal UpStreamAreaRatio As Single, ByVal DownStreamAreaRatio As Single, ByVal R_D As Single, Optional ByRef localBaseAreaRatio As Single = 1) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        If UpStreamAreaRatio > 1 Then
            UpStreamAreaRatio = 1
        ElseIf UpStreamAreaRatio <= 0 Then
            K_Orifice_RoundEdge = 0
            Exit Function
        End If
        If DownStreamAreaRatio > 1 Then
            DownStreamAreaRatio = 1
        ElseIf DownStreamAreaRatio <= 0 Then
            K_Orifice_RoundEdge = 0
            Exit Function
        End If
        If R_D > 0.5 Then
            R_D = 0.5
        ElseIf R_D < 0 Then
            R_D = 0
        End If
        Dim BaseK As Single
        ' The edge coefficient falls from 0.5 at R_D = 0 to just over 0.03 at R_D = 0.5. Its
        ' square root at R_D = 0 is about 0.707, which matches the constant used in
        ' K_Orifice_SquareEdged.
        Dim EdgeCoefficient As Single = 0.03 + 0.47 * 10 ^ (-7.7 * R_D)
        ' Ratios within 1% of each other are treated as equal and use the single-ratio form.
        If UpStreamAreaRatio > 0.99 * DownStreamAreaRatio And UpStreamAreaRatio < 1.01 * DownStreamAreaRatio Then
            BaseK = (1 - UpStreamAreaRatio + Sqrt(EdgeCoefficient) * (1 - UpStreamAreaRatio) ^ 0.375) ^ 2 * UpStreamAreaRatio ^ (-2)
        Else
            BaseK = (EdgeCoefficient * (1 - UpStreamAreaRatio) ^ 0.75 + (1 - DownStreamAreaRatio) ^ 2 + 2 * (1 - DownStreamAreaRatio) * Sqrt(EdgeCoefficient * (1 - UpStreamAreaRatio) ^ 0.75)) * UpStreamAreaRatio ^ (-2)
        End If
        ' The result is multiplied by the square of localBaseAreaRatio; the default of 1 leaves it
        ' unchanged.
        K_Orifice_RoundEdge = BaseK * localBaseAreaRatio ^ 2
    End Function

    ''' <summary>
    ''' Same clamping and equal-ratio test as K_Orifice_RoundEdge, with the edge term fixed at
    ''' 0.707. This matches the rounded-edge equal-ratio result when R_D is 0.
    ''' </summary>
    Public Function K_Orifice_SquareEdged(ByVal UpStreamAreaRatio As Single, ByVal DownStreamAreaRatio As Single, Optional ByRef localBaseAreaRatio As Single = 1) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        If UpStreamAreaRatio > 1 Then
            UpStreamAreaRatio = 1
        ElseIf UpStreamAreaRatio <= 0 Then
            K_Orifice_SquareEdged = 0
            Exit Function
        End If
        If DownStreamAreaRatio > 1 Then
            DownStreamAreaRatio = 1
        ElseIf DownStreamAreaRatio <= 0 Then
            K_Orifice_SquareEdged = 0
            Exit Function
        End If
        Dim BaseK As Single
        If UpStreamAreaRatio > 0.99 * DownStreamAreaRatio And UpStreamAreaRatio < 1.01 * DownStreamAreaRatio Then
            BaseK = (1 - UpStreamAreaRatio + 0.707 * (1 - UpStreamAreaRatio) ^ 0.375) ^ 2 * UpStreamAreaRatio ^ (-2)
        Else
            ' With unequal ratios the downstream ratio sets the expansion part and the upstream
            ' ratio sets the contraction part.
            BaseK = (1 - DownStreamAreaRatio + 0.707 * (1 - UpStreamAreaRatio) ^ 0.375) ^ 2 * UpStreamAreaRatio ^ (-2)
        End If
        K_Orifice_SquareEdged = BaseK * localBaseAreaRatio ^ 2
    End Function

    ''' <summary>
    ''' Ratios above 1 are clamped to 1, giving 0. For example a ratio of 0.5 gives 2.1 × 0.5 + 1 =
    ''' 2.05.
    ''' </summary>
    Public Function K_Screen_SilkThreadMesh(ByVal AreaRatio As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            K_Screen_SilkThreadMesh = 0
            Exit Function
        End If
        K_Screen_SilkThreadMesh = 2.1 * (1 - AreaRatio) + (1 / AreaRatio - 1) ^ 2
    End Function

    ''' <summary>
    ''' Same form as the silk-thread screen with a 1.3 multiplier, so a ratio of 0.5 gives 1.3 × 0.5
    ''' + 1 = 1.65.
    ''' </summary>
    Public Function K_Screen_WireMesh(ByVal AreaRatio As Single) As Single
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        If AreaRatio > 1 Then
            AreaRatio = 1
        ElseIf AreaRatio <= 0 Then
            K_Screen_WireMesh = 0
            Exit Function
        End If
        K_Screen_WireMesh = 1.3 * (1 - AreaRatio) + (1 / AreaRatio - 1) ^ 2
    End Function

End Module
