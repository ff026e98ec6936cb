' Stand-in for kernel32.dll calls (profile-string INI functions, SetCurrentDirectory, SetDllDirectory), done in managed code so they run on Mono.
Option Strict On
Option Explicit On

''' <summary>
''' Managed replacements for the kernel32 Declares of the program's Common module. The INI
''' functions read and rewrite the file on each call: sections and keys match without regard to
''' case, the first of repeated sections or keys counts, lines starting with ";" are comments.
''' </summary>
Partial Module Common

    ''' <summary>
    ''' Folder given to the last SetDllDirectory call; Nothing means the default search order.
    ''' </summary>
    Private mDllDirectory As String

    ''' <summary>
    ''' Copies into lpReturnedString the value of lpKeyName in section lpAppName of lpFileName,
    ''' or lpDefault (trailing blanks removed) when the file, section or key is missing. Values
    ''' lose surrounding blanks and one pair of enclosing quotes. A Nothing lpAppName lists the
    ''' section names and a Nothing lpKeyName the keys of the section, each name followed by
    ''' vbNullChar. At most nSize - 1 characters are returned; the return value is the number of
    ''' characters copied (nSize - 2 for a list cut short).
    ''' </summary>
    Friend Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                            ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer,
                                            ByVal lpFileName As String) As Integer
        Dim Result As String = ""
        Dim Count As Integer = ProfileLookup(lpAppName, lpKeyName, lpDefault, nSize, lpFileName, Result)

        If lpReturnedString IsNot Nothing Then
            lpReturnedString.Length = 0
            lpReturnedString.Append(Result)
        End If
        Return Count
    End Function

    ''' <summary>
    ''' GetPrivateProfileString on WIN.INI of the Windows folder. The result and a vbNullChar are
    ''' written over the start of the lpReturnedString buffer, which keeps its length.
    ''' </summary>
    Friend Function GetProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String,
                                     ByRef lpReturnedString As String, ByVal nSize As Integer) As Integer
        Dim WinIni As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Windows), "win.ini")
        Dim Result As String = ""
        Dim Count As Integer = ProfileLookup(lpAppName, lpKeyName, lpDefault, nSize, WinIni, Result)
        Dim Buffer As String = If(lpReturnedString, "")
        Dim Written As String = Result & vbNullChar

        If Written.Length > Buffer.Length Then Written = Written.Substring(0, Buffer.Length)
        lpReturnedString = Written & Buffer.Substring(Written.Length)
        Return Count
    End Function

    ''' <summary>
    ''' Sets lpKeyName=lpString in section lpAppName of lpFileName, creating the file, the section
    ''' (at the end of the file) or the key (after the last line of the section) as needed. A
    ''' Nothing lpString deletes the key and a Nothing lpKeyName deletes the whole section.
    ''' Returns 0 when the file cannot be written, else 1.
    ''' </summary>
    Friend Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String,
                                              ByVal lpFileName As String) As Integer
        Dim Lines As List(Of String)
        Dim Preamble() As Byte = Nothing
        Dim Enc As System.Text.Encoding = Nothing
        Dim SectionStart, SectionEnd, KeyLine, LastLine As Integer

        If lpApplicationName Is Nothing OrElse String.IsNullOrEmpty(lpFileName) Then Return 0

        Try
            Lines = ReadProfileLines(lpFileName, Preamble, Enc)
            FindProfileSection(Lines, lpApplicationName, SectionStart, SectionEnd)

            If lpKeyName Is Nothing Then
                ' Delete the section, heading included.
                If SectionStart < 0 Then Return 1
                Lines.RemoveRange(SectionStart, SectionEnd - SectionStart)
            ElseIf SectionStart < 0 Then
                If lpString Is Nothing Then Return 1
                Lines.Add("[" & lpApplicationName & "]")
                Lines.Add(lpKeyName & "=" & lpString)
            Else
                KeyLine = FindProfileKey(Lines, SectionStart, SectionEnd, lpKeyName)
                If lpString Is Nothing Then
                    If KeyLine < 0 Then Return 1
                    Lines.RemoveAt(KeyLine)
                ElseIf KeyLine >= 0 Then
                    Lines(KeyLine) = lpKeyName & "=" & lpString
                Else
                    ' New keys follow the last non-blank line of the section.
                    LastLine = SectionStart
                    For i As Integer = SectionStart + 1 To SectionEnd - 1
                        If Lines(i).Trim() <> "" Then LastLine = i
                    Next i
                    Lines.Insert(LastLine + 1, lpKeyName & "=" & lpString)
                End If
            End If

            WriteProfileLines(lpFileName, Lines, Preamble, Enc)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Makes lpPathName the current directory. Returns 0 when it cannot (a missing folder), else 1.
    ''' </summary>
    Friend Function SetCurrentDirectory(ByVal lpPathName As String) As Integer
        Try
            System.IO.Directory.SetCurrentDirectory(lpPathName)
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Records lpPathName as the folder searched for DLLs; Nothing restores the default order.
    ''' Returns False for a folder that does not exist.
    ''' </summary>
    Friend Function SetDllDirectory(ByVal lpPathName As String) As Boolean
        If Not String.IsNullOrEmpty(lpPathName) AndAlso Not System.IO.Directory.Exists(lpPathName) Then Return False
        mDllDirectory = lpPathName
        Return True
    End Function

#Region "INI file helpers"

    ''' <summary>
    ''' Looks up one value, or the section or key list, and returns it cut to nSize as the API
    ''' would copy it; the return value is the API's character count.
    ''' </summary>
    Private Function ProfileLookup(ByVal AppName As String, ByVal KeyName As String, ByVal DefaultValue As String,
                                   ByVal nSize As Integer, ByVal FileName As String, ByRef Result As String) As Integer
        Dim Lines As List(Of String) = Nothing
        Dim Names As New List(Of String)
        Dim SectionStart As Integer = -1
        Dim SectionEnd, KeyLine As Integer
        Dim Value As String = Nothing
        Dim ListText As String

        Result = ""
        If nSize <= 0 Then Return 0

        If Not String.IsNullOrEmpty(FileName) AndAlso System.IO.File.Exists(FileName) Then
            Try
                Lines = ReadProfileLines(FileName, Nothing, Nothing)
            Catch ex As Exception
                Lines = Nothing
            End Try
        End If
        If Lines IsNot Nothing AndAlso AppName IsNot Nothing Then FindProfileSection(Lines, AppName, SectionStart, SectionEnd)

        If AppName Is Nothing OrElse KeyName Is Nothing Then
            If Lines IsNot Nothing Then
                If AppName Is Nothing Then
                    For Each Line As String In Lines
                        If IsProfileSectionLine(Line) Then Names.Add(ProfileSectionName(Line))
                    Next
                ElseIf SectionStart >= 0 Then
                    For i As Integer = SectionStart + 1 To SectionEnd - 1
                        If ProfileKeyName(Lines(i)) IsNot Nothing Then Names.Add(ProfileKeyName(Lines(i)))
                    Next i
                End If
            End If
            ListText = ""
            For Each Name As String In Names
                ListText &= Name & vbNullChar
            Next
            If ListText.Length + 1 > nSize Then
                ' Cut short: the last name is truncated and two nulls end the buffer.
                If nSize < 2 Then Return 0
                Result = ListText.Substring(0, nSize - 2) & vbNullChar
                Return nSize - 2
            End If
            Result = ListText
            Return ListText.Length
        End If

        If SectionStart >= 0 Then
            KeyLine = FindProfileKey(Lines, SectionStart, SectionEnd, KeyName)
            If KeyLine >= 0 Then Value = ProfileValue(Lines(KeyLine))
        End If
        If Value Is Nothing Then Value = If(DefaultValue, "").TrimEnd(" "c)

        If Value.Length > nSize - 1 Then Value = Value.Substring(0, nSize - 1)
        Result = Value
        Return Value.Length
    End Function

    ''' <summary>
    ''' The file's lines without their line ends. A UTF-8 or UTF-16 byte-order mark is returned in
    ''' Preamble and the file read with that encoding; otherwise the system default is used.
    ''' </summary>
    Private Function ReadProfileLines(ByVal FileName As String, ByRef Preamble() As Byte, ByRef Enc As System.Text.Encoding) As List(Of String)
        Dim Lines As New List(Of String)
        Dim Raw() As Byte
        Dim Skip As Integer = 0
        Dim Text As String

        Enc = System.Text.Encoding.Default
        Preamble = New Byte() {}
        If Not System.IO.File.Exists(FileName) Then Return Lines

        Raw = System.IO.File.ReadAllBytes(FileName)
        If Raw.Length >= 3 AndAlso Raw(0) = &HEF AndAlso Raw(1) = &HBB AndAlso Raw(2) = &HBF Then
            Enc = New System.Text.UTF8Encoding(False)
            Skip = 3
        ElseIf Raw.Length >= 2 AndAlso Raw(0) = &HFF AndAlso Raw(1) = &HFE Then
            Enc = New System.Text.UnicodeEncoding(False, False)
            Skip = 2
        End If
        ReDim Preamble(Skip - 1)
        Array.Copy(Raw, Preamble, Skip)

        Text = Enc.GetString(Raw, Skip, Raw.Length - Skip)
        If Text = "" Then Return Lines
        For Each Line As String In Text.Split(ChrW(10))
            Lines.Add(Line.TrimEnd(ChrW(13)))
        Next
        ' A final line end leaves one empty piece after the split.
        If Lines(Lines.Count - 1) = "" Then Lines.RemoveAt(Lines.Count - 1)
        Return Lines
    End Function

    ''' <summary>
    ''' Writes the lines back with CR-LF line ends, in the encoding and with the mark they were read with.
    ''' </summary>
    Private Sub WriteProfileLines(ByVal FileName As String, ByVal Lines As List(Of String), ByVal Preamble() As Byte, ByVal Enc As System.Text.Encoding)
        Dim Text As New System.Text.StringBuilder

        For Each Line As String In Lines
            Text.Append(Line).Append(vbCrLf)
        Next
        Using Stream As New System.IO.FileStream(FileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            Stream.Write(Preamble, 0, Preamble.Length)
            Dim Body() As Byte = Enc.GetBytes(Text.ToString())
            Stream.Write(Body, 0, Body.Length)
        End Using
    End Sub

    ''' <summary>
    ''' SectionStart is the heading line of the first section named Section (-1 if none) and
    ''' SectionEnd the line after its last line.
    ''' </summary>
    Private Sub FindProfileSection(ByVal Lines As List(Of String), ByVal Section As String, ByRef SectionStart As Integer, ByRef SectionEnd As Integer)
        SectionStart = -1
        SectionEnd = -1
        For i As Integer = 0 To Lines.Count - 1
            If IsProfileSectionLine(Lines(i)) Then
                If SectionStart >= 0 Then
                    SectionEnd = i
                    Exit Sub
                End If
                If String.Equals(ProfileSectionName(Lines(i)), Section.Trim(), StringComparison.OrdinalIgnoreCase) Then SectionStart = i
            End If
        Next i
        If SectionStart >= 0 Then SectionEnd = Lines.Count
    End Sub

    ''' <summary>
    ''' The line of the first key named KeyName between the section heading and SectionEnd, or -1.
    ''' </summary>
    Private Function FindProfileKey(ByVal Lines As List(Of String), ByVal SectionStart As Integer, ByVal SectionEnd As Integer, ByVal KeyName As String) As Integer
        For i As Integer = SectionStart + 1 To SectionEnd - 1
            If String.Equals(ProfileKeyName(Lines(i)), KeyName.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next i
        Return -1
    End Function

    Private Function IsProfileSectionLine(ByVal Line As String) As Boolean
        Return Line.TrimStart().StartsWith("[")
    End Function

    ''' <summary>
    ''' The text between "[" and "]" (or the end of the line), trimmed.
    ''' </summary>
    Private Function ProfileSectionName(ByVal Line As String) As String
        Dim Name As String = Line.TrimStart().Substring(1)
        Dim Close As Integer = Name.IndexOf("]"c)

        If Close >= 0 Then Name = Name.Substring(0, Close)
        Return Name.Trim()
    End Function

    ''' <summary>
    ''' The trimmed text before "=" (the whole line when there is none); Nothing for blank and
    ''' comment lines.
    ''' </summary>
    Private Function ProfileKeyName(ByVal Line As String) As String
        Dim Text As String = Line.Trim()
        Dim Equal As Integer

        If Text = "" OrElse Text.StartsWith(";") OrElse Text.StartsWith("[") Then Return Nothing
        Equal = Text.IndexOf("="c)
        If Equal >= 0 Then Text = Text.Substring(0, Equal).Trim()
        Return Text
    End Function

    ''' <summary>
    ''' The trimmed text after "=", without one pair of enclosing double or single quotes.
    ''' </summary>
    Private Function ProfileValue(ByVal Line As String) As String
        Dim Equal As Integer = Line.IndexOf("="c)
        Dim Value As String

        If Equal < 0 Then Return ""
        Value = Line.Substring(Equal + 1).Trim()
        If Value.Length >= 2 AndAlso (Value(0) = """"c OrElse Value(0) = "'"c) AndAlso Value(Value.Length - 1) = Value(0) Then
            Value = Value.Substring(1, Value.Length - 2)
        End If
        Return Value
    End Function

#End Region

End Module
