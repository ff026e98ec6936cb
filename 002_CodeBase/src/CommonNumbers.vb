'MODULE TITLE:   Common Numbers
'DESCRIPTION:    Number helpers shared by both programs.
'                Compiled by the viewer (002) and the main program (001).
Partial Module CommonNumbers

    ''' <summary>
    ''' The decimal symbol is the second character of 1 formatted as "0.0", e.g. "1.0" or "1,0".
    ''' Only a one-character symbol is captured.
    ''' </summary>
    Friend Function GetDecimalSymbol() As String
        Dim DecimalSymbol As String
        ' Format a number with the current locale
        Dim MyNumber As String = Format(1, "0.0")

        ' MyNumber contains the decimal symbol
        ' of the current locale.
        DecimalSymbol = Mid(MyNumber, 2, 1)

        Return DecimalSymbol

    End Function

    ''' <summary>
    ''' Same technique on 1000 with a grouping pattern: "1,000" gives "," and "1.000" gives ".".
    ''' </summary>
    Friend Function GetThousandSepSymbol() As String
        Dim ThousandSepSymbol As String
        ' Format a number with the current locale
        Dim MyNumber As String = Format(1000, "0,000")

        ' MyNumber contains the thousand separator
        ' of the current locale.
        ThousandSepSymbol = Mid(MyNumber, 2, 1)

        Return ThousandSepSymbol

    End Function

    Friend Function CLong(ByVal InString As String, Optional IgnoreStringAfterComma As Boolean = False) As Long

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  If the data cannot be converted to an integer, then CheckFactor = 0.
        '   *
        '   *  This routine has been written to accept InString values that contain
        '   *  leading and/or trailing spaces.
        '   *

        Err().Number = 0

        ' Added way to ignore all characters after a comma
        ' currently only used on the Echo Only print out page
        If IgnoreStringAfterComma Then
            InString = GetStringBeforeComma(InString)
        End If

        InString = StripThousandSep(InString)

        If (Len(Trim(InString)) > 0) Then
            If (IsNumeric(InString)) Then
                ' CLng rounds a fractional entry to the nearest whole number with halves going to
                ' even: "2.5" gives 2, "3.5" gives 4.
                CLong = CLng(InString)
            Else
                CLong = Val(InString)
            End If
        Else
            CLong = 0
        End If

        If Err().Number > 0 Then
            CLong = 0
        End If

    End Function

    ''' <summary>
    ''' Each character becomes one byte through Asc, which uses the system ANSI code page, so
    ''' results for non-ASCII text depend on that code page.
    ''' </summary>
    Friend Function GetCRCValue(ByVal InputString As String) As Long

        '   *
        '   *  Purpose: Return the CRC32 value of the input string
        '   *

        Dim CheckSum As New clsCrc

        Dim SuperString(Len(InputString) - 1) As Byte
        Dim i As Long
        Dim j As Long

        j = Len(InputString)
        For i = 1 To j
            SuperString(i - 1) = Asc(Mid(InputString, i, 1))
        Next i

        GetCRCValue = CheckSum.CRC32(SuperString, j - 1, 0)

        CheckSum = Nothing

    End Function

    ''' <summary>
    ''' Straight-line interpolation: x1 0, x2 10, y1 100, y2 200 and X 2.5 give 125. X outside
    ''' x1..x2 extrapolates. When x1 equals x2, Double division yields infinity or NaN rather than
    ''' an exception.
    ''' </summary>
    Public Function Interpolate_Y(ByVal X As Double,
                                  ByVal x1 As Double, ByVal x2 As Double,
                                  ByVal y1 As Double, ByVal y2 As Double) As Double

        Interpolate_Y = y1 + (X - x1) * (y2 - y1) / (x2 - x1)

    End Function

    ''' <summary>
    ''' Turns an invariant "." into the locale decimal symbol. When that symbol is already ".", the
    ''' early return in Replace leaves the text as is.
    ''' </summary>
    Friend Function CDecimalRead(ByVal MyData As String) As String

        CDecimalRead = Replace(MyData, ".", DecimalSymbol, True)
    End Function

    ''' <summary>
    ''' Late-bound comparison that returns Item1 on a tie. Unlike Minimum, it does no flag handling.
    ''' </summary>
    Public Function Maximum(ByVal Item1 As Object, ByVal Item2 As Object) As Object

        If (Item2 > Item1) Then
            Maximum = Item2

        Else
            Maximum = Item1


        End If
    End Function

    Public Function Minimum(ByVal Item1 As Object, ByVal Item2 As Object) As Object

        ' An operand at or below the type 0 flag (-1E29), which covers every normal flag, counts
        ' as missing and the other operand is returned. If both are flagged, Item2 comes back.
        If (Item1 <= GetSpecialOutputFlags(0)) Then
            Minimum = Item2

        ElseIf (Item2 <= GetSpecialOutputFlags(0)) Then
            Minimum = Item1

        ElseIf (Item2 < Item1) Then
            Minimum = Item2
        Else
            Minimum = Item1
        End If
    End Function

    ''' <summary>
    ''' Unlike CLong there is no Val fallback and no separator strip, so "12abc" gives 0 here but 12
    ''' from CLong.
    ''' </summary>
    Friend Function CInteger(ByVal InString As String, Optional SwitchDecimal As Boolean = False) As Integer

        If EXE_Mode Then On Error Resume Next

        Err().Number = 0

        If SwitchDecimal Then
            InString = CDecimalRead(InString)
        End If

        'Read a character substring and convert it to an integer output.
        'CInteger = 0 is returned for all nonvalid numeric data.

        If (Len(Trim(InString)) > 0) And (IsNumeric(InString)) Then
            CInteger = CInt(InString)
        Else
            CInteger = 0
        End If

        If Err().Number > 0 Then
            CInteger = 0
        End If

    End Function

    ''' <summary>
    ''' Parses a user entry in the current locale and returns 0 for blank or unconvertible text. The
    ''' steps run in a fixed order: trim, optionally switch an invariant "." to the locale decimal
    ''' symbol, optionally cut at the first comma, remove thousands separators, then convert.
    ''' </summary>
    Friend Function CDouble(ByVal InString As String, Optional SwitchDecimal As Boolean = False, Optional IgnoreStringAfterComma As Boolean = False) As Double

        If EXE_Mode Then On Error Resume Next

        Err().Clear()

        InString = Trim(InString)

        ' The decimal switch has to come before StripThousandSep. With decimal "," and grouping
        ' ".", the invariant text "1.5" becomes "1,5" and reads as 1.5. Stripping first would
        ' delete the point and give 15.
        If SwitchDecimal Then
            InString = CDecimalRead(InString)
        End If

        ' Added way to ignore all characters after a comma
        ' currently only used on the Echo Only print out page
        If IgnoreStringAfterComma Then
            ' The comma cut comes before the separator strip. In a locale that groups with ",",
            ' stripping first would merge "12,34" into 1234 instead of keeping 12.
            InString = GetStringBeforeComma(InString)
        End If

        InString = StripThousandSep(InString)

        If (Len(InString) > 0) Then
            If (IsNumeric(InString)) Then
                CDouble = CDbl(InString)
            Else
                ' Text that is not a number raises the conversion error, so "12abc" gives 0 and a
                ' caller that traps errors sees Err set.
                CDouble = CDbl(InString)
            End If
        Else
            CDouble = 0.0
        End If

        ' This trap only catches errors when EXE_Mode turned on Resume Next. Otherwise a
        ' conversion error is thrown to the caller instead of yielding 0.
        If Err().Number > 0 Then
            CDouble = 0.0
        End If

    End Function

    Friend Function CBoolean(ByVal InString As String) As Boolean

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Purpose: Convert InString to a boolean value.
        '   *
        '   *  NOTE: Return FALSE for any string that can not be converted to a
        '   *        boolean value.
        '   *

        Err().Clear()

        InString = Trim(InString)

        ' A numeric entry is False only when zero.
        If IsNumeric(InString) Then
            If Val(InString) = 0 Then
                Return False
            Else
                Return True
            End If
        ElseIf Len(InString) > 0 Then
            ' Text counts as False when it is any part of "FALSE", ignoring case, so "false", "F"
            ' and "AL" all give False, while "no" or "off" give True.
            If InStr("FALSE", UCase(InString)) > 0 Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Same steps, order and fallbacks as CDouble, ending in a Single. The decimal switch precedes
    ''' the separator strip for the same reason.
    ''' </summary>
    Friend Function CSingle(ByVal InString As String, Optional SwitchDecimal As Boolean = False, Optional IgnoreStringAfterComma As Boolean = False) As Single

        If EXE_Mode Then On Error Resume Next

        Err().Clear()

        InString = Trim(InString)

        If SwitchDecimal Then
            InString = CDecimalRead(InString)
        End If

        ' Added way to ignore all characters after a comma
        ' currently only used on the Echo Only print out page
        If IgnoreStringAfterComma Then
            InString = GetStringBeforeComma(InString)
        End If

        InString = StripThousandSep(InString)

        If (Len(InString) > 0) Then
            If (IsNumeric(InString)) Then
                CSingle = CSng(InString)
            Else
                ' Text that is not a number raises the conversion error, as in CDouble.
                CSingle = CSng(InString)
            End If
        Else
            CSingle = 0.0
        End If

        If Err().Number > 0 Then
            CSingle = 0.0
        End If

    End Function

    ''' <summary>
    ''' Reverse of CDecimalRead, used to write numbers with an invariant "." whatever the locale.
    ''' </summary>
    Friend Function CDecimalWrite(ByVal MyData As String) As String

        CDecimalWrite = Replace(MyData, DecimalSymbol, ".", True)
    End Function

    ' UpFlag = 1 rounds up, UpFlag = -1 rounds down, any other value rounds normally
    Friend Function RoundNumber(Number As Object, UpFlag As Integer, Optional NumSigFigs As Integer = 1)

        ' Returns rounded version of Number
        'If number to be rounded is not numeric then return a zero.
        'If Number=0 then return a zero.
        'return a zero for nan or infinity
        If Not IsNumeric(Number) Then
            ' Non-numeric, zero, NaN and infinite inputs return 0 before the logarithm, which has
            ' no finite value for them.
            Return 0
        Else
            If Number = 0 Then
                Return 0
            Else
                If Double.IsNaN(Number) OrElse Double.IsInfinity(Number) Then
                    Return 0
                End If
            End If
        End If

        Dim coeff As Double
        Dim powten As Double
        Dim sigfigs As Double
        Dim negative = False

        ' The magnitude is rounded and the sign restored afterwards, so rounding up moves away
        ' from zero: -1234 rounds up to -1300.
        If (Number < 0) Then
            negative = True
            Number = Math.Abs(Number)
        End If

        ' Worked example for 1234 at two significant figures: powten 1000, sigfigs 10, coeff
        ' 12.34. Up gives 1300, down gives 1200, and normal gives 1200 because the next digit, 3,
        ' is below 5.
        powten = 10 ^ Int(Math.Log(Number) / Math.Log(10)) ' get power of 10
        sigfigs = 10 ^ (NumSigFigs - 1)

        coeff = (Number / powten) * sigfigs ' Get coefficient of power of ten and multiply by number of significant figures (shift decimal to right)

        If UpFlag = 1 Then ' Round up
            ' A coefficient that is already whole, such as 1200 at two figures, is kept rather
            ' than pushed up.
            If Fix(coeff) - coeff = 0 Then ' if coeff is already integer then leave it alone
                coeff = Fix(coeff) * powten
            Else
                coeff = Fix(coeff + 1) * powten
            End If
        ElseIf UpFlag = -1 Then ' Round down
            coeff = Fix(coeff) * powten
        Else ' Round  (Normal rounding)
            ' Fix(coeff * 10) - Fix(coeff) * 10 is the first dropped digit. For coeff 12.34 it is
            ' 123 - 120 = 3.
            If Fix(coeff * 10) - (Fix(coeff) * 10) < 5 Then
                coeff = Fix(coeff) * powten ' round down
            Else
                coeff = Fix(coeff + 1) * powten ' round up
            End If
        End If

        If (negative) Then
            Return -coeff / sigfigs  ' shift decimal back to left and return as negative
        Else
            Return coeff / sigfigs  ' shift decimal back to left and return as positive
        End If

    End Function

    ''' <summary>
    ''' True when both values are finite, have the same sign, and |number1| lies within a factor of
    ''' criteria of |number2|. With the default 0.99999 this is a relative tolerance of about
    ''' 0.001%. E.g. 19.9999 matches 20 but 19.99 does not. Two zeros match. CDbl throws for values
    ''' it cannot convert, before the NaN and infinity checks run.
    ''' </summary>
    Friend Function NearRealNumbers(ByVal number1 As Object, ByVal number2 As Object, _
                                     Optional ByVal criteria As Double = 0.99999) As Boolean
        ' Determines if two real number values are indistinguishable graphically
        ' Accepts any data type and assumes the values are real numbers if convertable
        number1 = CDbl(number1)
        number2 = CDbl(number2)
        ' Make sure we can read the values
        If Double.IsNaN(number1) = True Then Return False
        If Double.IsInfinity(number1) = True Then Return False
        If Double.IsNaN(number2) = True Then Return False
        If Double.IsInfinity(number2) = True Then Return False
        ' Make sure the sign is the same
        If Math.Sign(number1) <> Math.Sign(number2) Then Return False
        ' Determine if they are indistinguishable from each other
        number1 = Math.Abs(number1)
        number2 = Math.Abs(number2)
        If number1 >= criteria * number2 AndAlso _
           number1 <= number2 / criteria Then
            Return True
        Else
            Return False
        End If
    End Function

End Module
