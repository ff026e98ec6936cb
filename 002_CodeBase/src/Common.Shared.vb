'MODULE TITLE:   Common (shared piece)
'DESCRIPTION:    The members of Common that both programs use.
'                Compiled by the viewer (002) and the main program (001).
Partial Module Common

    ''' <summary>
    ''' Leading commas are skipped and the rest re-examined. ",,5,6" gives "5", a lone "," gives "",
    ''' and text with no comma returns unchanged.
    ''' </summary>
    Friend Function GetStringBeforeComma(ByVal InString As String) As String

        ' Return only the beginning section of the input string up to a comma, null char if starts with comma
        ' Get rid of everything after and including a comma 

        Dim CPos As Long
        CPos = InStr(InString, ",")

        Select Case CPos
            Case 1  ' String begins with comma
                If Len(InString) > 1 Then
                    InString = CStr(RightX(InString, 1))
                    InString = GetStringBeforeComma(InString)
                Else
                    InString = ""
                End If
            Case Is > 1 ' A comma exists, but not as first char
                InString = Left(InString, CPos - 1)
        End Select

        GetStringBeforeComma = InString

    End Function

    Friend Sub Swap(ByRef item1 As Object, ByRef item2 As Object)


        Dim Temp As Object

        Temp = item1
        item1 = item2
        item2 = Temp

    End Sub

    ''' <summary>
    ''' Removes every occurrence of the separator wherever it sits: "1,234,567" gives "1234567", and
    ''' ",5" gives "5".
    ''' </summary>
    Public Function StripThousandSep(ByVal InString As String) As String
        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Goal: This function removes thousand separators from an input string.
        '   *

        Dim FirstCharLoc As Integer
        Dim LocalString As String

        ' Exit if no thousand separator exists
        If Len(ThousandSepSymbol) = 0 Then
            StripThousandSep = InString
            Exit Function
        End If

        LocalString = InString
        FirstCharLoc = InStr(LocalString, ThousandSepSymbol)
        Do While (FirstCharLoc <> 0)
            If (FirstCharLoc = 1) Then
                LocalString = RightX(LocalString, FirstCharLoc)
            Else
                LocalString = Left(LocalString, FirstCharLoc - 1) & RightX(LocalString, FirstCharLoc)
            End If
            FirstCharLoc = InStr(LocalString, ThousandSepSymbol)
        Loop

        StripThousandSep = LocalString

    End Function

    ''' <summary>
    ''' Output flag types for GetSpecialOutputFlags. TP_NOVALS is type 0, whose plotting threshold
    ''' lies above the other flag values.
    ''' </summary>
    Friend Enum ErrorFlags
        TP_NOVALS = 0
    End Enum

    Public Function Avg_S(ByVal Value1 As Double, ByVal Value2 As Double) As Double
        '   *

        '   *  Purpose: This SUB is generically used to find the average of two
        '   *           input variables.
        '   *

        Avg_S = 0.5 * (Value1 + Value2)

    End Function

    Friend Sub Find_MaxMin_AbsoluteValues_In_Array(ByVal Array() As Double, ByVal MinIndex As Integer, ByVal MaxIndex As Integer, ByRef MaxValue As Double, ByRef MinValue As Double)

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Purpose: Find the MaxMin absolute values in an array from MinIndex to
        '   *           MaxIndex.  Variables 'MaxValue' and 'MinValue' are REAL values.
        '   *

        Dim i As Integer
        Dim Seeded As Boolean

        ' The seed is the first entry the flag test below keeps (Array(MinIndex) when it keeps none).
        MaxValue = Math.Abs(Array(MinIndex))
        MinValue = Math.Abs(Array(MinIndex))

        For i = MinIndex To MaxIndex

            ' Skips entries at or below the type 3 flag (-9E29), which covers types 1 and 3.
            ' Entries holding the type 0, 2 or 4 flags are not skipped.
            If Array(i) <= GetSpecialOutputFlags(3) Then Continue For
            If Not Seeded Then MaxValue = Math.Abs(Array(i)) : MinValue = MaxValue : Seeded = True

            MaxValue = If(Math.Abs(Array(i)) > MaxValue, Math.Abs(Array(i)), MaxValue)

            ' Zeros never lower MinValue, so the minimum is the smallest non-zero magnitude unless
            ' the seed itself is 0.
            If (Math.Abs(Array(i)) < MinValue) And (Math.Abs(Array(i)) > 0) Then
                MinValue = Math.Abs(Array(i))
            End If


        Next i

    End Sub

    ''' <summary>
    ''' Drops the two-character drive and returns the folder part. "c:\a\b\file.txt" gives "\a\b",
    ''' and a file in the root gives "\". DropDrive False keeps the drive: "c:\a\b".
    ''' </summary>
    Public Function GetDir(Path1 As String, Optional ByVal DropDrive As Boolean = True) As String
        Dim Drive As String = Left(Path1, 2)

        Path1 = Right(Path1, Len(Path1) - 2)
        If Mid(Path1, Len(Path1), 1) = "\" Then Path1 = Left(Path1, Len(Path1) - 1)
        Dim position As Integer = Len(Path1)
        While Mid(Path1, position, 1) <> "\"
            position -= 1
            If position = 1 Then Exit While
        End While
        If position = 1 Then
            Path1 = "\"
        Else
            Path1 = Left(Path1, position - 1)
        End If
        If Not DropDrive Then Path1 = Drive & Path1
        GetDir = Path1

    End Function

    ''' <summary>
    ''' Trims by default and returns "" for blank input. An empty ReplaceWithChar is swapped for
    ''' ChrW(21), so matches are marked rather than deleted.
    ''' </summary>
    Friend Function Replace(OrigString As String, RemoveChar As String, Optional ReplaceWithChar As String = "", Optional TrimString As Boolean = True) As String

        'Searches a string for a character (or character string) to
        'remove.  Remove it and replace it with an optional string.
        'Either RemoveChar or ReplaceWithChar can be zero length or both
        'could be non-zero in length

        If RemoveChar = ReplaceWithChar Then Return OrigString

        Dim idx, pos As Integer
        Dim Result, rep As String

        pos = 1

        If TrimString Then
            Result = Trim(OrigString)
        Else
            Result = OrigString
        End If

        If Len(Result) = 0 Then Return ""

        If Len(ReplaceWithChar) = 0 Then
            rep = ChrW(21)
        Else
            rep = ReplaceWithChar
        End If

        ' The search always restarts at position 1, so the replacement must not contain RemoveChar
        ' or the loop never ends. Example: "1.5" with "." to "," gives "1,5".
        Do
            idx = InStr(pos, Result, RemoveChar)
            If idx > 1 Then
                ' RightX(Result, idx + Len(RemoveChar) - 1) is the text after the match. For
                ' "ab.cd" with idx 3 it is "cd".
                Result = Left(Result, idx - 1) & rep & RightX(Result, idx + Len(RemoveChar) - 1)
            ElseIf idx = 1 Then
                Result = rep & RightX(Result, idx + Len(RemoveChar) - 1)
            End If
        Loop Until idx = 0

        Return Result

    End Function

    ''' <summary>
    ''' Bubble sort over elements 1 to Size that moves BLong in step so pairs stay matched. Element
    ''' 0 is never touched, and a pass with no swap ends early. Arrays are reference types, so the
    ''' caller sees the new order despite ByVal.
    ''' </summary>
    Friend Sub Sort_String_Array_With_LongData(ByVal AString() As String, ByVal BLong() As Long, ByVal Size As Integer)

        '   *
        '   *  Discussion: Sort the string array AString converting along the
        '   *              the long 'BLong'.
        '   *

        If EXE_Mode Then On Error Resume Next

        Dim i As Object, j As Object
        Dim Flag As Integer
        Dim LTemp As Long
        Dim STemp As String
        Dim LStart As Object, LFinish As Object

        For i = 1 To Size
            Flag = 0
            For j = Size To (i + 1) Step -1
                If AString(j) < AString(j - 1) Then
                    STemp = AString(j)
                    AString(j) = AString(j - 1)
                    AString(j - 1) = STemp
                    LTemp = BLong(j)
                    BLong(j) = BLong(j - 1)
                    BLong(j - 1) = LTemp
                    Flag = 1
                End If
            Next j
            If Flag = 0 Then GoTo ExitSubroutine
        Next i

ExitSubroutine:

    End Sub

    ''' <summary>
    ''' ("a,b,c", ",", 2) gives 4. Fewer than NumToFind matches, or a NumToFind below 1, gives 0.
    ''' </summary>
    Friend Function GetPosOfNthCharacter(ByVal InString As String, ByVal CharToFind As String, ByVal NumToFind As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Goal: Function returns the position of the 'NumToFind' character of type
        '   *        'CharToFind' in the string 'InString'.
        '   *

        Dim i As Integer
        Dim Loc As Integer

        GetPosOfNthCharacter = 0
        Loc = 0

        For i = 1 To NumToFind

            Loc = InStr((Loc + 1), InString, CharToFind)

            If Loc = 0 Then
                GetPosOfNthCharacter = 0
                Exit For
            End If

        Next i


        GetPosOfNthCharacter = Loc

    End Function

    Friend Sub CenterForm(ByVal Form As Form)


        Dim winWidth As Double
        Dim winHeight As Double

        winWidth = My.Computer.Screen.Bounds.Width / 2 - Form.Width
        winHeight = My.Computer.Screen.Bounds.Height / 2 - Form.Height
        Form.SetDesktopLocation(CInt(winWidth), CInt(winHeight))

    End Sub

    ''' <summary>
    ''' Details are shown only when EXE_Mode is False. Otherwise the exception is dropped here.
    ''' </summary>
    ''' <summary>
    ''' Reports the error trapped by an On Error handler in ClassName.ProcName.
    ''' </summary>
    Friend Sub HandleError(ByVal ProcName As String, ByVal ClassName As String)
        Dim msgText As String

        msgText = "The following error has occurred in " & ClassName & "." & ProcName & ":" & vbCrLf
        msgText = msgText & Space(6) & Err.Description
        Beep()
        MsgBox(msgText, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    Friend Sub ShowErrorMessage(ByVal ex As System.Exception, ByVal className As String, ByVal functionName As String)
        If Not EXE_Mode Then
            Dim errorTitle As String = "Error in " & className & "." & functionName & "()"
            MsgBox(ex.ToString(), vbExclamation, errorTitle)
        End If
    End Sub

    ''' <summary>
    ''' A missing file and a failed open each give a message. A non-null parameter opens the file at
    ''' that topic.
    ''' </summary>
    Friend Sub GetHelp(ByVal parent As Control, Optional ByVal parameter As Object = Nothing)

        If IO.File.Exists(HelpFilePath) Then
            Try
                If (parameter Is Nothing) Then
                    Help.ShowHelp(parent, HelpFilePath)
                Else
                    Help.ShowHelp(parent, HelpFilePath, HelpNavigator.Topic, parameter)
                End If
            Catch ex As Exception
                ShowErrorMessage(ex, "Common", "GetHelp")
                Dim helpFile As String = IO.Path.GetFileName(HelpFilePath)
                Dim msg As String = "An error occurred while opening " & helpFile & "."
                System.Media.SystemSounds.Beep.Play()
                MsgBox(msg, vbExclamation, AFTAppName)
            End Try
        Else
            Dim helpFile As String = IO.Path.GetFileName(HelpFilePath)
            Dim msg As String = "Could not find a " & helpFile & " file in your installation directory."
            System.Media.SystemSounds.Beep.Play()
            MsgBox(msg, vbExclamation, AFTAppName)
        End If

    End Sub

    ''' <summary>
    ''' Chooses a tick-label format from the axis span. Spans of 100000 or more use scientific
    ''' notation, 10 up to that use grouped whole numbers, then one, two or three decimals down to
    ''' 0.01. Anything smaller, including 0 and negatives, uses scientific notation again.
    ''' </summary>
    Friend Function FindAxisNumberFormat(ByVal range As Double) As String

        Select Case range
            Case Is >= 100000
                Return "0.00E+00"
            Case Is >= 10
                Return "###,###,##0"
            Case Is >= 1
                Return "#0.0"
            Case Is >= 0.1
                Return "#0.00"
            Case Is >= 0.01
                Return "#0.000"
            Case Else
                Return "0.00E-00"
        End Select

    End Function

End Module
