'MODULE TITLE:   Common Strings
'DESCRIPTION:    String helpers used throughout the program.
Partial Module CommonStrings

    ' Replaces every FindString in InString; MatchCase False ignores case.
    Friend Function ReplaceStringWithString(ByVal InString As String, ByVal FindString As String, ByVal ReplaceWith As String, Optional ByVal MatchCase As Boolean = True) As String
        If String.IsNullOrEmpty(InString) OrElse String.IsNullOrEmpty(FindString) Then Return InString
        If MatchCase Then
            Return Strings.Replace(InString, FindString, ReplaceWith, 1, -1, CompareMethod.Binary)
        Else
            Return Strings.Replace(InString, FindString, ReplaceWith, 1, -1, CompareMethod.Text)
        End If
    End Function

    Friend Function StripCharacter(ByVal InString As String, ByVal CharToStrip As String) As String
        Return ReplaceStringWithString(InString, CharToStrip, "")
    End Function

    Friend Function StripQuotes(ByVal InString As String) As String
        Return StripCharacter(InString, ControlChars.Quote)
    End Function

    ' Drops trailing zeros after the decimal symbol ("1.500" gives "1.5"); RemoveDecimalPoint also
    ' drops a decimal symbol left at the end ("100.000" gives "100").
    Friend Function RemoveDecimalZeroes(ByVal InString As String, Optional ByVal RemoveDecimalPoint As Boolean = False) As String
        Dim Symbol As String = DecimalSymbol
        If String.IsNullOrEmpty(Symbol) Then Symbol = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If String.IsNullOrEmpty(InString) OrElse InStr(InString, Symbol) = 0 Then Return InString
        ' Exponent forms ("1.50E+003") keep their digits.
        If InStr(UCase(InString), "E") > 0 Then Return InString
        Dim Result As String = InString.TrimEnd("0"c)
        If RemoveDecimalPoint AndAlso Result.EndsWith(Symbol) Then Result = Result.Substring(0, Result.Length - Symbol.Length)
        Return Result
    End Function

    Friend Function CountCharacterOccurence(ByVal InString As String, ByVal CharToCount As String) As Integer
        If String.IsNullOrEmpty(InString) OrElse String.IsNullOrEmpty(CharToCount) Then Return 0
        Return (InString.Length - InString.Replace(CharToCount, "").Length) \ CharToCount.Length
    End Function

    Friend Function AFTtoAsc(ByVal Character As String) As Integer
        Return AscW(Character)
    End Function

    ' A font as one line of text and back (name, size, style), independent of the language settings.
    Friend Function FontToString(ByVal TheFont As Font) As String
        If TheFont Is Nothing Then Return ""
        Return New FontConverter().ConvertToInvariantString(TheFont)
    End Function

    Friend Function FontFromString(ByVal FontText As String) As Font
        If String.IsNullOrEmpty(FontText) Then Return Nothing
        Try
            Return CType(New FontConverter().ConvertFromInvariantString(FontText), Font)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Module
