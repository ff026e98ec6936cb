'MODULE TITLE:   Common Files
'DESCRIPTION:    File helpers shared by both programs.
'                Compiled by the viewer (002) and the main program (001).
Partial Module CommonFiles

    ''' <summary>
    ''' Always joins with exactly one backslash and trims the file name. An unmatched rootPathType
    ''' leaves the root empty, so the result is "\" plus the name.
    ''' </summary>
    Public Function BuildFilePath(ByVal fileName As String, Optional ByVal rootPathType As Integer = PathsEnum.AppDirPath, Optional ByVal pathType As Integer = 0) As String
        '''''' Build a file path for a file - choose root from rootPathType
        '''''' For rootPathType 5, choose path type from pathType - can now modify where log files are stored
        Dim LocalPath As String = ""
        Select Case rootPathType
            Case PathsEnum.AppDirPath
                LocalPath = AppDir ' EXE
            Case PathsEnum.CurrentDirPath
                LocalPath = Environment.CurrentDirectory
            Case PathsEnum.SystemDirPath
                LocalPath = Environment.SystemDirectory
            Case PathsEnum.DataDirPath
                Select Case pathType
                    Case 2 ' general text
                        ' Types 2 and 3 append "\Logs" to PathObj entries 0 and 2, and any other
                        ' pathType uses entry 7. For Special, pathType indexes PathObj directly.
                        LocalPath = PathObj(0).CurrentPath & "\Logs"
                    Case 3 'daily
                        LocalPath = PathObj(2).CurrentPath & "\Logs"
                    Case Else 'misc
                        LocalPath = PathObj(7).CurrentPath
                End Select
            Case PathsEnum.UserAppDataRoot
                LocalPath = GetSpecialFolder(CSIDL_APPDATA)
            Case 7 ' the model folder (the main program's MODEL_DIR)
                LocalPath = ProjectDir
            Case PathsEnum.Special 'Log file save path
                LocalPath = PathObj(pathType).CurrentPath
        End Select
        If Right(LocalPath, 1) <> "\" Then LocalPath = LocalPath & "\"
        LocalPath = LocalPath & Trim(fileName)
        Return LocalPath
    End Function

    ''' <summary>
    ''' All three folder ids map to one per-user APPDATA folder named after the application and
    ''' version. Other ids return "". If that folder cannot be created, a matching tree under
    ''' PROGRAMDATA is used, with each level checked and made in turn.
    ''' </summary>
    Private Function GetSpecialFolder(ByVal LocalCSIDL As Long) As String

        Dim SubAppDir As String

        Err().Clear()
        GetSpecialFolder = ""

        Select Case LocalCSIDL
            Case CSIDL_APPDATA, CSIDL_COMMON_APPDATA, CSIDL_LOCAL_APPDATA

                GetSpecialFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) _
               & "\BrimeRia\" & AFTAppName & "\" & AppVer

                Try
                    If Not IO.Directory.Exists(GetSpecialFolder) Then IO.Directory.CreateDirectory(GetSpecialFolder)
                Catch ex As Exception
                    'sometimes appdata folder is read only due to anti-virus
                    'use program data instead
                    Dim AllUsers As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    SubAppDir = "BrimeRia\" & AFTAppName & "\" & AppVer
                    GetSpecialFolder = AllUsers & "\" & SubAppDir
                    If Dir(GetSpecialFolder, vbDirectory) = "" Then
                        GetSpecialFolder = AllUsers & "\BrimeRia"
                        If Dir(GetSpecialFolder, vbDirectory) = "" Then
                            MkDir(GetSpecialFolder)
                        End If
                        GetSpecialFolder = AllUsers & "\BrimeRia\" & AFTAppName
                        If Dir(GetSpecialFolder, vbDirectory) = "" Then
                            MkDir(GetSpecialFolder)
                        End If
                        GetSpecialFolder = AllUsers & "\" & SubAppDir
                        If Dir(GetSpecialFolder, vbDirectory) = "" Then
                            MkDir(GetSpecialFolder)
                        End If
                    End If
                End Try
        End Select

        Return GetSpecialFolder

    End Function

    ''' <summary>
    ''' -1 and 0 are the integer forms of VB True and False.
    ''' </summary>
    Public Function FileExists(FileName As String) As Integer
        FileExists = If(IO.File.Exists(FileName), -1, 0)
    End Function

    ''' <summary>
    ''' Writes one timestamped line, "time &lt;-&gt; text", to a debug file. When EXE_Mode is set,
    ''' errors are skipped rather than raised, so a failed open or write silently drops the line.
    ''' FileNum 0 (the default) opens the file for this one line. Reserved is the sixth argument
    ''' of the main program's calls, which always pass False; it changes nothing.
    ''' </summary>
    Friend Sub WriteDebugLineToFile(ByRef DebugLine As String, Optional ByVal FileNum As Integer = 0, _
                                    Optional ByRef FileName As String = "", Optional ByRef PathType As Integer = 1, Optional ByVal WriteToLogFile As Integer = 0,
                                    Optional ByVal Reserved As Boolean = False)


        'This sub used to open, write and then close a debug file, but that could
        'slow down the program, so now we make sure we leave the file open until
        'the program closes

        If EXE_Mode Then On Error Resume Next

        ' DoClose is set only when this call opened the file itself. A nonzero FileNum from the
        ' caller is written to and left open for the caller to close. FileNum is ByVal, so a
        ' number chosen here never reaches the caller.
        Dim DoClose As Boolean = False

        ' Only modes 0 and 2 write anything; every other value makes the call do nothing.
        If CInt(WriteToLogFile) = 0 Or CInt(WriteToLogFile) = 2 Then
            If FileNum = 0 Then
                'Get a free file number and set a flag that file is open
                FileNum = FreeFile()

                Dim TempPath As String
                If FileName = "" Then
                    ' With no file name, the default log goes to the folder chosen by PathType,
                    ' which defaults to 1, the APP_DIR code.
                    TempPath = BuildFilePath("GeneralDebugFile.txt", CInt(PathType), 0)
                Else
                    TempPath = BuildFilePath(CStr(FileName), PathType, 0)
                End If

                'Open the debug file for later writing.  We pass a path object here
                'so we can try the INI, beginning directory, etc. path codes
                FileOpen(FileNum, TempPath, OpenMode.Append) 'No need to print extra date/time as WriteDebugLineToFile always adds this   Now() & " <-> ")
                ' A file opened here is closed again before returning; Append mode keeps earlier
                ' entries across calls.
                DoClose = True
            End If

            ' Now() is formatted with the current culture, so timestamps vary with the user's
            ' regional settings.
            Dim tempStr As String = CStr(Now()) + " <-> " + DebugLine
            PrintLine(CInt(FileNum), tempStr)

            If DoClose = True Then
                FileClose(FileNum)
            End If
        End If

    End Sub

End Module
