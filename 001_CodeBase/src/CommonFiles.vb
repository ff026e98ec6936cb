'MODULE TITLE:   Common Files
'DESCRIPTION:    File helpers used throughout the program.
Partial Module CommonFiles

    ' Notes in the debug log that the calling routine met an unexpected case or an error.
    Friend Sub WriteLog(Optional ByVal ex As Exception = Nothing)
        Dim Caller As String = ""
        Try
            Dim Method As Reflection.MethodBase = New StackTrace().GetFrame(1).GetMethod()
            Caller = Method.DeclaringType.Name & "." & Method.Name
        Catch
        End Try
        Dim LogLine As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Caller
        If ex IsNot Nothing Then LogLine = LogLine & ": " & ex.Message
        WriteDebugLineToFile(LogLine, 0)
    End Sub

    ' Shortens a path for display to at most MaxLength characters, keeping its start and the file
    ' name and putting "..." between them.
    Friend Function TrimFileName(ByVal FileName As String, Optional ByVal MaxLength As Integer = 100) As String
        If FileName Is Nothing OrElse FileName.Length <= MaxLength Then Return FileName
        Dim Cut As Integer = System.Math.Max(FileName.LastIndexOf("\"c), FileName.LastIndexOf("/"c))
        Dim NamePart As String = FileName.Substring(Cut + 1)
        Dim KeepStart As Integer = MaxLength - NamePart.Length - 4
        If Cut < 0 OrElse KeepStart <= 0 Then Return "..." & Right(FileName, MaxLength - 3)
        Return FileName.Substring(0, KeepStart) & "..." & FileName.Substring(Cut)
    End Function

    ' The text with the characters a file name may not hold taken out.
    Friend Function ReturnValid(ByVal FileName As String) As String
        If FileName Is Nothing Then Return ""
        For Each Ch As Char In System.IO.Path.GetInvalidFileNameChars()
            FileName = FileName.Replace(Ch.ToString(), "")
        Next
        Return FileName
    End Function

End Module
