#Region "Imported Namespaces"

Imports System.Environment

#End Region ' Imported Namespaces

''' <summary>
''' Finds FileName in the comma-separated folder list in FullPathString, falling back to
''' DefaultPath. It records the chosen folder and its index: 1-based for list entries, 0 for the
''' default folder, -1 when nothing was found.
''' </summary>
Friend Class CPathObj

#Region "Public Enumerations"

    Public Enum pathtypeEnum
        pathtypeToken
        pathtypeUserData
        pathtypeDBLib
        pathtypeLocalDBConnect
        pathtypeInternalDB
        pathtypeINIFile
        pathtypeCustomTB
        pathtypeAppNetKey
        pathtypeChemPakNetKey
        pathtypeChemPakData
        pathtypeChemPak
        pathtypeOldINIFile
        pathtypeInternalTB
        pathtypeEXE
        pathtypeCrypKey
        pathtypeUsageLog
        pathtypeOldUserDB
        pathtypeJalbeliaDLL
        ''' <summary>
        ''' pathtypeMax is an alias of the last member, so keep it on the last member when adding
        ''' one.
        ''' </summary>
        pathtypeMax = pathtypeJalbeliaDLL
        ''' <summary>
        ''' The folder of the current user's files, as the root path type BuildFilePath takes.
        ''' </summary>
        pathtypeCurrentUserFile = PathsEnum.UserAppDataRoot
    End Enum

#End Region ' Public Enumerations

#Region "Properties Geared to UI"
    Public FileKeyWord As String
    Public FileName As String
    Public DefaultPath As String
    Public FullPathString As String       'full text of path

#End Region ' Properties Geard to UI

    Private mvarCurrentPath As String       'currently selected path
    ''' <summary>
    ''' Starts at -1 from New, becomes 0 after SetUpPathObj, then takes the result of the last
    ''' FindPathToFile.
    ''' </summary>
    Private mvarPathIndex As Integer        '-1 -> error; n/a
    Public DebugFileNum As Integer

    Public ReadOnly Property CurrentPath() As String
        Get
            ' Only this getter trims; FileNameAndPath joins the untrimmed value.
            CurrentPath = Trim(mvarCurrentPath)
        End Get
    End Property

    Public ReadOnly Property FileNameAndPath() As String
        Get
            ' An empty current path yields the bare file name, so it is resolved as a relative
            ' name.
            If Len(mvarCurrentPath) = 0 Then
                FileNameAndPath = FileName
            ElseIf Right(mvarCurrentPath, 1) = "\" Then
                FileNameAndPath = mvarCurrentPath & Trim(FileName)
            Else
                FileNameAndPath = mvarCurrentPath & "\" & Trim(FileName)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Counts comma-separated entries: "a,b" gives 2 and "" gives 0. A trailing comma adds nothing
    ''' ("a," gives 1), but a leading one counts (",a" gives 2).
    ''' </summary>
    Public ReadOnly Property NumPaths() As Integer
        Get
            'has to do more than count ","'
            If GlobalMod.EXE_Mode Then On Error Resume Next

            Dim location, locationold, Count As Integer
            Count = 0
            location = 0
            Do While location + 1 <= Len(FullPathString)
                locationold = location
                location = InStr(locationold + 1, FullPathString, ",", CompareMethod.Binary)
                Count = Count + 1
                ' At the last entry InStr returns 0; moving location to the end of the string ends
                ' the loop after that entry is counted.
                If location = 0 Then
                    'there are no more paths
                    location = Len(FullPathString)
                End If
            Loop
            'if there are 2 paths there will be 1 comma
            NumPaths = Count

        End Get
    End Property
    Public ReadOnly Property PathIndex() As Integer
        Get
            PathIndex = mvarPathIndex
        End Get
    End Property

    '=====================================================================
    ' 1) This function takes the existing list of paths and finds
    ' the first one in which the required file resides.  It returns
    ' the path number for the path that has the file, with 0 as the
    ' default path.  If no specific path is in the list that has
    ' the file, but the file exists on the default path, the return
    ' value is 0.
    ' 2) If the specific file can not be found on any path, including
    ' the default path, and specifying that the files does not have
    ' to exist on the default path, then the first path is returned,
    ' if the directory exist.
    ' 3) If AllowNonExistentFile is FALSE and the file can not be
    ' found on a path, then the return value is -1
    '
    ' Parameters:
    ' StartingIndex -  starting path in full paths list to start
    '                  looking for the file; if 0 starts with PathNum=1
    ' AllowNonExistentFile - if the file does not exist on Default
    '            path, then this is the path to use.
    '---------------------------------------------------------------------
    Public Function FindPathToFile(Optional ByRef StartingIndex As Integer = 1, Optional ByRef AllowNonExistentFile As Boolean = False) As Integer
        ' In EXE mode a runtime error is skipped and execution resumes at the next statement, so a
        ' failed step leaves its variables unchanged.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        Dim PathBuf As String, POTempIndex As Integer, Attr As Integer
        Dim POCheckPath As String, StoreDir As String
        If FullPathString = "" Then
            POTempIndex = -1    'no path specified
            ' Trace output is written only when DebugTokens is set and DebugFileNum is positive;
            ' DebugFileNum must then be an open file number.
            If DebugTokens And DebugFileNum > 0 Then PrintLine(DebugFileNum, "  No path specified, using default")
        Else
            'initialize this variable as is just "-1" is returned
            POTempIndex = StartingIndex - 1 ' this is so that am I don't need to do it below for every "Continue Do" statement
            ' Each pass tries the next entry. The loop ends when the file is found, or when
            ' GetPath runs out and the index becomes -1. A StartingIndex of 0 asks GetPath for
            ' entry 0, which yields no path, so the search goes straight to the default folder.
            Do
                POTempIndex = POTempIndex + 1
                POCheckPath = GetPath(POTempIndex)
                If POCheckPath = "" Then
                    ' -1 both ends the loop and sends control to the default-folder check below.
                    POTempIndex = -1 '  could not find path
                    If DebugTokens And DebugFileNum > 0 Then
                        PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                        PrintLine(DebugFileNum, "  No more paths specified")
                    End If
                Else
                    'set path buffer
                    If Right(POCheckPath, 1) = "\" Then
                        PathBuf = (POCheckPath & FileName)
                    Else
                        PathBuf = (POCheckPath & "\" & FileName)
                    End If
                    ' On a hit POTempIndex keeps the 1-based entry number that is returned.
                    If CommonFiles.FileExists(PathBuf) Then
                        If DebugTokens And DebugFileNum > 0 Then
                            PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                            PrintLine(DebugFileNum, "  POCheckPath = " & POCheckPath)
                            PrintLine(DebugFileNum, "  Path OK     = " & PathBuf)
                        End If
                        Exit Do
                    ElseIf AllowNonExistentFile Then
                        'check to see if default "problem" directory can even be accessed.
                        StoreDir = CurDir()
                        Attr = 0 'just in case, cuz we are about to check it.
                        If System.IO.Directory.Exists(POCheckPath) Then Attr = 1
                        If Attr = 0 Then
                            'This message probably should not appear as the related file does
                            'not have to exist.
                            If DebugTokens And DebugFileNum > 0 Then
                                PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                                PrintLine(DebugFileNum, "  POCheckPath does not exist to allow non-existent file creation.")
                                PrintLine(DebugFileNum, "  POCheckPath = " & POCheckPath)
                                PrintLine(DebugFileNum, "  Path not found: " & PathBuf)
                            End If
                        Else
                            Attr = 0
                            System.Environment.CurrentDirectory = StoreDir
                            If DebugTokens And DebugFileNum > 0 Then
                                PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                                PrintLine(DebugFileNum, "  POCheckPath exists, file will be created as needed.")
                                PrintLine(DebugFileNum, "  POCheckPath = " & POCheckPath)
                                PrintLine(DebugFileNum, "  Path OK     = " & PathBuf)
                            End If
                            Exit Do
                        End If
                    Else
                        If DebugTokens And DebugFileNum > 0 Then
                            PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                            PrintLine(DebugFileNum, "  POCheckPath = " & POCheckPath)
                            PrintLine(DebugFileNum, "  Path not found: " & PathBuf)
                            PrintLine(DebugFileNum, "  File Found  = No")
                        End If
                    End If
                End If
            Loop Until POTempIndex <= 0
        End If 'check to see if file name is blank

        '''Everything below this is for the 3 other cases
        If POTempIndex < 0 Then
            'path not found; check the default path
            If Right(DefaultPath, 1) = "\" Then
                PathBuf = (DefaultPath & FileName)
            Else
                PathBuf = (DefaultPath & "\" & FileName)
            End If
            ' A hit in the default folder is reported as index 0; a miss leaves -1.
            If CommonFiles.FileExists(PathBuf) Then
                POCheckPath = DefaultPath
                POTempIndex = 0
                If DebugTokens And DebugFileNum > 0 Then
                    PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                    PrintLine(DebugFileNum, "  POCheckPath = " & POCheckPath)
                    PrintLine(DebugFileNum, "  Def Path OK = " & PathBuf)
                End If
            Else
                If DebugTokens And DebugFileNum > 0 Then
                    PrintLine(DebugFileNum, "  POTempIndex = " & CStr(POTempIndex))
                    PrintLine(DebugFileNum, "  POCheckPath = " & POCheckPath)
                    PrintLine(DebugFileNum, "  Def Path not found: " & PathBuf)
                End If
            End If 'fileexists from default
        End If

        ' On failure only the index changes; CurrentPath keeps the folder from the last successful
        ' search or from SetUpPathObj.
        If POTempIndex >= 0 Then
            mvarCurrentPath = POCheckPath
            mvarPathIndex = POTempIndex
        ElseIf POTempIndex = (-1) Then
            mvarPathIndex = POTempIndex
        End If
        FindPathToFile = POTempIndex
        Exit Function
    End Function

    ' GetPath returns path number if specified, if 0, default path
    '-----------------------------------------------------------------------
    '   This function takes the full list of Paths, which may be 1 or more
    '   paths, and returns the path specified by the second parameter.
    '-----------------------------------------------------------------------
    Private Function GetPath(ByRef PathNum As Integer) As String
        ' Returns entry PathNum (1-based) of FullPathString, trimmed. PathNum of 0 or less sets no
        ' result, giving Nothing, which compares equal to "". Asking past the last entry gives "".
        If GlobalMod.EXE_Mode Then On Error Resume Next
        If FullPathString = "" Then
            GetPath = ""
            Exit Function
        End If

        Dim PathBuf As String
        Dim i As Integer, Tempstart As Integer, TempEnd As Integer
        Dim PathCount As Integer

        If PathNum > 0 Then
            'note, relative paths don't make sense for the dll
            TempEnd = -1 'so Instr will check from position 0
            ' Skips PathNum-1 commas. TempEnd starts at -1 to mark that no comma has been searched
            ' for yet.
            For i = 1 To PathNum - 1
                If TempEnd >= Len(FullPathString) Or TempEnd = 0 Then
                    GetPath = ""
                    Exit Function
                End If
                PathCount = PathCount + 1
                If TempEnd = -1 Then TempEnd = 0
                TempEnd = InStr(TempEnd + 1, FullPathString, ",", CompareMethod.Binary)
            Next
            'instr returns 0 if no more "," to be found
            If TempEnd = 0 Then
                GetPath = ""
                Exit Function
            Else
                'have already found a comma
                If TempEnd = -1 Then 'if not set from earlier loop
                    Tempstart = 1    '...  PathNum must be 1
                Else
                    Tempstart = TempEnd + 1
                End If

                ' The entry ends one character before the next comma, or at the string end.
                ' Example: "C:\A, .\B" entry 2 starts at 6 and runs to 9, giving " .\B", trimmed
                ' to ".\B".
                TempEnd = InStr(Tempstart + 1, FullPathString, ",", CompareMethod.Binary) - 1
                If TempEnd <= 0 Then
                    'these must be for the last path
                    TempEnd = Len(FullPathString)
                End If

                PathBuf = Trim(Mid(FullPathString, Tempstart, TempEnd - Tempstart + 1))
                'it could begin with a "."
                If Left(PathBuf, 1) = "." Then
                    PathBuf = My.Application.Info.DirectoryPath & "\" & PathBuf
                End If

                GetPath = PathBuf
                Exit Function
            End If

        End If
    End Function

    Public Sub SetUpPathObj(ByRef FileKey As String, ByRef FileNm As String, ByRef DefPath As String)
        FileKeyWord = FileKey
        FileName = FileNm
        DefaultPath = DefPath
        ' Before any search the default folder counts as the current path, with index 0.
        mvarCurrentPath = DefaultPath
        mvarPathIndex = 0
    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarCurrentPath = ""
        ' -1 until SetUpPathObj or a search picks a folder.
        mvarPathIndex = -1
        DebugFileNum = 0
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
