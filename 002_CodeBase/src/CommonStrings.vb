'MODULE TITLE:   Common Strings
'DESCRIPTION:    String helpers shared by both programs.
'                Compiled by the viewer (002) and the main program (001).
Partial Module CommonStrings

    ''' <summary>
    ''' A "/" takes priority over spaces: the first part ends with the "/" and the second holds
    ''' everything after it.
    ''' </summary>
    Friend Sub SplitTextInTwo(ByVal InString As String, ByRef Outstring1 As String, ByRef Outstring2 As String)

        Dim BreakChar As String
        Dim BreakPos As Integer
        Dim FirstDelimPos As Integer
        Dim SecondDelimPos As Integer
        Dim SpaceBreakDifference As Integer
        Dim CharLength As Integer

        'Character used to break the String
        BreakChar = " "

        'Break at "/" if we can
        If InStr(InString, "/") > 0 Then
            BreakPos = InStr(InString, "/")
            Outstring1 = Trim(Left(InString, BreakPos))

            If BreakPos < Len(InString) Then
                Outstring2 = Right(InString, (Len(InString) - BreakPos))
            Else
                Outstring2 = ""
            End If

            Exit Sub

        End If

        'Is there a break character?

        If InStr(InString, BreakChar) = 0 Then
            Outstring1 = InString
            Outstring2 = ""
            Exit Sub
        End If

        CharLength = Len(InString)

        ' Assigning the halved length to an Integer rounds halves to even, so lengths 7 and 9 both
        ' give 4.
        BreakPos = (CharLength / 2)

        SecondDelimPos = BreakPos

        ' If no space lies right of the midpoint, the scan stops at the last character. The left
        ' scan below stops at 0.
        Do While (Mid(InString, SecondDelimPos, 1) <> BreakChar)
            SecondDelimPos = SecondDelimPos + 1
            If SecondDelimPos = CharLength Then
                Exit Do
            End If
        Loop

        FirstDelimPos = BreakPos

        Do While (Mid(InString, FirstDelimPos, 1) <> BreakChar)
            FirstDelimPos = FirstDelimPos - 1
            If FirstDelimPos = 0 Then
                Exit Do
            End If
        Loop

        ' Picks the space nearest the midpoint, taking the later one on a tie. For "ab cd ef" the
        ' midpoint is 4 and the spaces are at 3 and 6, so the break at 3 gives "ab" and "cd ef".
        If Math.Abs(BreakPos - FirstDelimPos) >= Math.Abs(BreakPos - SecondDelimPos) Then
            BreakPos = SecondDelimPos
        Else
            BreakPos = FirstDelimPos
        End If

        Outstring1 = Trim(Left(InString, BreakPos))

        Outstring2 = Right(InString, (Len(InString) - BreakPos))

    End Sub

    ''' <summary>
    ''' CR, LF and comma are each replaced by a space in place, so "a,b" becomes "a b" and a CR LF
    ''' becomes two spaces. Leading and trailing blanks are trimmed first.
    ''' </summary>
    Public Function Clean_String(ByVal InString As String) As String

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Delete a carriage return in a long edit string
        '   *

        Dim i As Integer
        Dim LocalString As String
        LocalString = Trim(InString)

        For i = 1 To Len(InString)
            If Mid(LocalString, i, 1) = vbCr Then
                Mid(LocalString, i, 1) = " "
            Else
                If Mid(LocalString, i, 1) = vbLf Then
                    Mid(LocalString, i, 1) = " "
                Else
                    If Mid(LocalString, i, 1) = "," Then
                        Mid(LocalString, i, 1) = " "
                    End If
                End If
            End If
        Next i

        Return LocalString

    End Function

    ''' <summary>
    ''' Swaps every comma in a trimmed fluid name for a marker, ChrW(21) by default. AddFluidComma
    ''' turns only that default marker back into commas. Reserved (here and in AddFluidComma) takes
    ''' the flag that the main program's calls add; it changes nothing.
    ''' </summary>
    Public Function RemoveFluidComma(origFluid As String, Optional replaceWithChar As String = ChrW(21), Optional ByVal Reserved As Boolean = False) As String

        Dim Tmp As String = Trim(origFluid)
        If Tmp.Length = 0 Then Return ""

        Dim rep As Char = ChrW(21)
        ' Only the first character of replaceWithChar is used. It must not be "," or the loop,
        ' which always restarts at pos 1, never ends.
        If replaceWithChar.Length > 0 Then rep = CChar(replaceWithChar)
        Dim idx As Integer
        Dim pos As Integer = 1

        Do
            idx = InStr(pos, Tmp, ",")
            If idx > 1 Then
                Tmp = Left(Tmp, idx - 1) & rep & Mid(Tmp, idx + 1, Tmp.Length - idx)
            ElseIf idx = 1 Then
                Tmp = rep & Mid(Tmp, idx + 1, Tmp.Length - idx)
            End If
        Loop Until idx = 0

        Return Trim(Tmp)

    End Function

    Public Function AddFluidComma(origFluid As String, Optional ByVal Reserved As Boolean = False) As String

        Dim Tmp As String = Trim(origFluid)
        If Tmp.Length = 0 Then Return ""

        Dim ind As Char = ChrW(21)
        Dim idx As Integer
        Dim pos As Integer = 1

        Do
            idx = InStr(pos, Tmp, ind)
            If idx > 1 Then
                Tmp = Left(Tmp, idx - 1) & "," & Mid(Tmp, idx + 1, Tmp.Length - idx)
            ElseIf idx = 1 Then
                Tmp = "," & Mid(Tmp, idx + 1, Tmp.Length - idx)
            End If
        Loop Until idx = 0

        Return Trim(Tmp)

    End Function

    ''' <summary>
    ''' Cuts at the last "(", so "12.5 (kJ/kg K)" gives "12.5" and text starting with "(" gives "".
    ''' </summary>
    Friend Function RemoveEndParentheticalString(ByVal inString As String) As String
        'THIS SUB removes a (units) string which usually follows
        'values in the Food Thermo specific heat form.
        'THE UNITS are optional, but if present at all
        'in one set of values, must be present in all sets.
        Dim idx As Integer
        Dim ParenString As String = "("
        If InStr(inString, ParenString) = 0 Then Return inString
        idx = inString.Length
        Do
            If Mid(inString, idx, 1) = ParenString Then Exit Do
            idx -= 1
        Loop
        If idx > 1 Then Return Trim(Left(inString, idx - 1))
        Return ""
    End Function

    ''' <summary>
    ''' Drops the first Cutoff characters: RightX("abcdef", 2) is "cdef". A Cutoff above the length
    ''' hands Right a negative length, which raises an error.
    ''' </summary>
    Friend Function RightX(ByVal InString As String, ByVal Cutoff As Long)

        ' Returns the Right() function but adjusts for a cutoff from the left.

        RightX = Right(InString, Len(InString) - Cutoff)

    End Function

    Friend Function EmptyString(ByVal InString As String) As Boolean

        'This function returns TRUE when the contents of variable is
        'either EMPTY_VALUE or "".
        EmptyString = Not (UnitsExist(InString))

    End Function

    ''' <summary>
    ''' EMPTY_VALUE and "" count as absent. Text is not trimmed, so a lone space counts as present.
    ''' </summary>
    Friend Function UnitsExist(ByVal Units As String) As Boolean

        Select Case Units
            Case EMPTY_VALUE
                UnitsExist = False
            Case Else
                UnitsExist = If(Len(Units) > 0, True, False)
        End Select

    End Function

    ''' <summary>
    ''' "kPa" gives "(kPa)", or " (kPa) " with AddSpaces.
    ''' </summary>
    Friend Function AddParen(ByVal InString As String, Optional ByVal AddSpaces As Boolean = False) As String

        '   *
        '   *  Purpose: Function adds space parentheses to input string.
        '   *
        '   *  Input:   1) ------> InString The string to be parenthesized
        '   *           2) ------> AddSpaces If vbYes, then add spaces at each end.
        '   *
        '   *  Output:  1.  ------> InString is returned in between parentheses.
        '   *

        Dim LocalString As String

        LocalString = "(" + InString + ")"

        If AddSpaces Then LocalString = " " + LocalString + " "

        AddParen = LocalString
    End Function

    ''' <summary>
    ''' Type 4 is two spaces, and unknown types fall back to a comma.
    ''' </summary>
    Friend Function GetSepTypeCharacter(ByVal SepType As Integer) As String

        '   *
        '   *  Purpose: Return the character used  as an information separator in binary files to
        '   *           parse information between fields.
        '   *

        Select Case SepType
            Case 0
                GetSepTypeCharacter = ","
            Case 1
                GetSepTypeCharacter = " "
            Case 2
                GetSepTypeCharacter = vbTab
            Case 3
                GetSepTypeCharacter = "\"
            Case 4
                GetSepTypeCharacter = "  "
            Case 5
                GetSepTypeCharacter = "/"
            Case Else
                GetSepTypeCharacter = ","

        End Select

    End Function

    ' An enumeration value is written as its number, as the files and connection strings read it back.
    Friend Function ToSTR(ByVal Value As Integer) As String
        Return Value.ToString
    End Function

    Friend Function ToSTR(ByVal obj As Object) As String
        Dim Ans As String
        Try
            ' A Nothing argument throws here and is turned into an empty string.
            Ans = obj.ToString
        Catch ex As Exception
            Ans = ""
        End Try

        Return Ans
    End Function

    Friend Function ToUpperAFT(ByVal str As String) As String
        Dim Ans As String
        Try
            ' Nothing and empty both return "", so callers never get Nothing back.
            If String.IsNullOrEmpty(str) Then Return ""
            ' The fixed en-US culture keeps case mapping the same whatever the user's locale, so
            ' the same input gives the same result on every machine.
            Ans = str.ToUpper(CultureInfoObj)
        Catch ex As Exception
            Ans = str
        End Try

        Return Ans
    End Function

    Friend Function ToLowerAFT(ByVal str As String) As String
        Dim Ans As String
        Try
            If String.IsNullOrEmpty(str) Then Return ""
            ' Same culture rule as ToUpperAFT; Nothing and empty return "".
            Ans = str.ToLower(CultureInfoObj)
        Catch ex As Exception
            Ans = str
        End Try

        Return Ans
    End Function

End Module
