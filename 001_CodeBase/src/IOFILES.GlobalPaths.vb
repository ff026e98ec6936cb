' Builds the table of file locations the program relies on, then reads a control file that can
' change protection and debug settings and redirect any of those locations. It also rewrites one
' section of the INI file through a temporary copy, and registers pipe material library files as
' extra database connections. SetupGlobalPaths must run before any code reads PathObj, and the INI
' rewrite depends on DatabaseObj(1) already existing. Option Compare Text makes every string
' comparison with = or <> in this module case-insensitive, including the section-header matches
' and the "201" prefix test.
Option Compare Text

Partial Module IOFILES

    ''' <summary>
    ''' Fills PathObj with defaults first and only then opens the control file, so any key found
    ''' under [SEARCH PATHS] overrides a default. If no control file exists in either folder, the
    ''' sub returns early. In that case the protection and debug globals keep whatever values they
    ''' held on entry.
    ''' </summary>
    Public Sub SetupGlobalPaths()
        Dim ProtectionString As String
        Dim ProtectText, ProtectTextVal As String
        Dim IOFileNum, ProtectValue As Integer
        Dim iProtectLen As Integer
        Dim i, InputLineLen As Integer
        Dim EXEFilePath, INIFilePathOldVers As String

        ReDim PathObj(17) 'Re-dim for all possible paths
        PathObj(0) = New CPathObj 'for temporary paths for backups, etc.
        PathObj(7) = New CPathObj 'For Temporary paths for Protection Checks

        ' Entries 11 and 16 look for their files in this folder. It is whatever GetFolderPathOnly
        ' returns for the user application-data folder, with "\5" appended.
        INIFilePathOldVers = GetFolderPathOnly(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData)
        INIFilePathOldVers &= "\5"

        'Create a class to handle most all of the required paths
        PathObj(1) = New CPathObj
        ' SetUpPathObj takes a keyword, a file name and a folder. The keyword is what the [SEARCH
        ' PATHS] loop later looks up to redirect this entry.
        PathObj(1).SetUpPathObj("LocalUserDataPath", "Aro_User6.DAT", BuildFilePath("", CPathObj.pathtypeEnum.pathtypeCurrentUserFile, 0))
        PathObj(16) = New CPathObj
        PathObj(16).SetUpPathObj("LocalUserDBOPathOld", "Aro_User5.DAT", INIFilePathOldVers)

        PathObj(2) = New CPathObj
        PathObj(2).SetUpPathObj("DatabaseLibPath", "DATABASE.LIB", My.Application.Info.DirectoryPath)

        PathObj(3) = New CPathObj
        PathObj(3).SetUpPathObj("LocalDBConnectPath", "ARO_DBUSER.LIB", BuildFilePath("", CPathObj.pathtypeEnum.pathtypeCurrentUserFile, 0))

        PathObj(4) = New CPathObj
        PathObj(4).SetUpPathObj("InternalDBPath", "Arrow6.dat", My.Application.Info.DirectoryPath)

        PathObj(5) = New CPathObj
        PathObj(5).SetUpPathObj("INIFilePath", "Arrow6.ini", BuildFilePath("", CPathObj.pathtypeEnum.pathtypeCurrentUserFile, 0))

        PathObj(11) = New CPathObj
        PathObj(11).SetUpPathObj("INIFilePathOld", "Arrow5.ini", INIFilePathOldVers)

        PathObj(6) = New CPathObj()
        PathObj(6).SetUpPathObj("CustomTBPath", "AroUser6.tb", BuildFilePath("", CPathObj.pathtypeEnum.pathtypeCurrentUserFile, 0))

        PathObj(12) = New CPathObj()
        PathObj(12).SetUpPathObj("InternalTBPath", "Arrow6.tb", BuildFilePath("", CPathObj.pathtypeEnum.pathtypeINIFile, 0))

        'Note EXE name could vary if it is a debug landing or if the version was loaded via ClickOnce and has a long funky name.
        PathObj(13) = New CPathObj()
        ' EXE_Mode chooses between the running assembly's name and AppName as the file name for
        ' entry 13. Entry 13 is registered under the keyword "None", and the search-path loop
        ' looks it up under that keyword.
        If EXE_Mode Then
            EXEFilePath = My.Application.Info.AssemblyName & ".exe"
        Else
            EXEFilePath = AppName & ".exe"
        End If
        PathObj(13).SetUpPathObj("None", EXEFilePath, BuildFilePath("", CPathObj.pathtypeEnum.pathtypeINIFile, 0))

        ' The control file is read further down, so this test sees the value GeneralDebugFlag held
        ' on entry, not one set by the control file.
        If GeneralDebugFlag = gendebugEnum.gendebugMatLib Then
            WriteDebugLineToFile("EXEFileName = " & EXEFilePath, 0, "", 1, 0, False)
        End If

        ' Both branches register the same three keywords and files. Only the folder differs: a
        ' sibling folder one level above the install directory, or a subfolder inside it.
        If DemoType = 0 And ViewerVersion = False Then 'Find the CPAK Netkey path in the prescribed location
            PathObj(9) = New CPathObj
            PathObj(9).SetUpPathObj("ChempakDataPath", "CP0.DTR", My.Application.Info.DirectoryPath & "\..\Chempak Data")
            PathObj(10) = New CPathObj
            PathObj(10).SetUpPathObj("ChempakTokenPath", "ccpk.dll", My.Application.Info.DirectoryPath & "\..\Chempak Data")
            PathObj(8) = New CPathObj
            PathObj(8).SetUpPathObj("ChempakNetKeyPath", "dcpk.dll", My.Application.Info.DirectoryPath & "\..\Chempak Data")

        Else 'Find the CPAK netkey in the directory where the EXE was copied to since we don't have an installer for CPAK or the Viewer
            PathObj(9) = New CPathObj
            PathObj(9).SetUpPathObj("ChempakDataPath", "CP0.DTR", My.Application.Info.DirectoryPath & "\cp data files")
            PathObj(10) = New CPathObj
            PathObj(10).SetUpPathObj("ChempakTokenPath", "ccpk.dll", My.Application.Info.DirectoryPath & "\cp data files")
            PathObj(8) = New CPathObj
            PathObj(8).SetUpPathObj("ChempakNetKeyPath", "dcpk.dll", My.Application.Info.DirectoryPath & "\cp data files")
        End If

        PathObj(14) = New CPathObj
        PathObj(14).SetUpPathObj("CrypKeyPath", "aft_ck.lic", My.Application.Info.DirectoryPath & "\..\CrypKey")

        PathObj(15) = New CPathObj
        PathObj(15).SetUpPathObj("UsageLogPath", "None", My.Application.Info.DirectoryPath & "\Logs")

        PathObj(17) = New CPathObj
        ' This is a fixed absolute folder under the public profile, not one derived from the
        ' install directory.
        PathObj(17).SetUpPathObj("JalbeliaDLLPath", "AHEAProps.dll", "C:\Users\Public\Models\AWAProps")

        ' The handle is taken before the existence checks. If no control file is found, the sub
        ' exits before FileOpen, so no handle is left open.
        IOFileNum = FreeFile()
        ' A copy in the user folder wins; the INI folder copy is tried only when the user copy is
        ' missing.
        ProtectionString = BuildFilePath("Control.aft", CPathObj.pathtypeEnum.pathtypeCurrentUserFile, 0)
        If Not FileExists(ProtectionString) Then ProtectionString = BuildFilePath("Control.aft", CPathObj.pathtypeEnum.pathtypeINIFile, 0)

        If Not FileExists(ProtectionString) Then Exit Sub

        FileOpen(IOFileNum, ProtectionString, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' A positive InputLineLen is taken to mean the section was found. Every GetInputLine below
        ' reports a found key through ProtectValue > 0 and its value through ProtectText, and each
        ' setting falls back to a default when its key is absent.
        LoadHeadingData(IOFileNum, "[CONTROL FLAGS]", InputLineLen, False, False)
        If InputLineLen > 0 Then
            GetInputLine("ProtectionType", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                ProtectionCheckType = CInteger(ProtectText, False)
            Else
                ProtectionCheckType = protectmodeEnum.protectmodeNoProtection
            End If
            GetInputLine("ChempakProtectionType", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                ChempakProtectionCheckType = CInteger(ProtectText, False)
            Else
                ' When no separate key is given, this type inherits ProtectionCheckType, so one
                ' entry in the file can drive both.
                ChempakProtectionCheckType = ProtectionCheckType
            End If
            GetInputLine("DebugTokens", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                DebugTokens = CBoolean(ProtectText)
            Else
                DebugTokens = False
            End If
            'protection token usb network minutes will default to 720 Min (12hrs)
            GetInputLine("USBIdleTime", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                USBNetworkIdleTimeMin = CInteger(ProtectText, False)
            Else
                USBNetworkIdleTimeMin = 720 '12hrs between token checks
            End If
            GetInputLine("DebugCheckTime", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                DebugCheckTime = CBoolean(ProtectText)
            Else
                DebugCheckTime = False
            End If
            GetInputLine("GeneralDebugFlag", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                ' This is where the file's value replaces GeneralDebugFlag. The redirect logging
                ' below and in the path loop uses the updated value.
                GeneralDebugFlag = CInteger(ProtectText, False)
            Else
                GeneralDebugFlag = gendebugEnum.gendebugNone
            End If
            GetInputLine("GeneralDebugValue", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                GeneralDebugValue = CSingle(ProtectText, False, False)
            Else
                GeneralDebugValue = 0
            End If
            GetInputLine("CheckTokenOnlyAtStart", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                CheckTokenOnlyAtStart = CBoolean(ProtectText)
            Else
                CheckTokenOnlyAtStart = False
            End If
            ' These are reset before the key is read, so a missing key or a failed test leaves
            ' SeminarInstall False and SemRD at its fixed default.
            SeminarInstall = False
            SemRD = "00000000"
            GetInputLine("SeminarCode", ProtectValue, ProtectText, ProtectTextVal)
            If ProtectValue > 0 Then
                ' The text is passed through Crypt in "D" mode with the "SEMRD1" argument.
                ' SeminarInstall is set only if the result has exactly 8 characters and its first
                ' three are "201".
                SemRD = Crypt("D", "SEMRD1", ProtectText)
                If Len(SemRD) = 8 Then If Left(SemRD, 3) = "201" Then SeminarInstall = True
            End If
        End If

        'Here if the general debug flag is set
        If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then WriteDebugLineToFile("Using" & ProtectionString, 0, "", 1, 0, False)

        'Here to look for other path statements
        LoadHeadingData(IOFileNum, "[SEARCH PATHS]", InputLineLen, False, False)
        ' The loop visits each allocated entry from 0 to 17 and skips slots left Nothing. A found
        ' key replaces FullPathString with the trimmed text and then calls FindPathToFile. It
        ' passes True for indices 1, 2, 3, 5, 6, 14 and 15, and False for every other index.
        If InputLineLen > 0 Then
            For i = 0 To 17 'Yes, the is the last of the paths check this code to find them!
                If PathObj(i) IsNot Nothing Then
                    GetInputLine(PathObj(i).FileKeyWord, ProtectValue, ProtectText, ProtectTextVal)
                    If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                        If ProtectValue > 0 Then
                            WriteDebugLineToFile("Found Key: " & PathObj(i).FileKeyWord, 0, "", 1, 0, False)
                        Else
                            WriteDebugLineToFile("Key Not Found: " & PathObj(i).FileKeyWord, 0, "", 1, 0, False)
                        End If
                    End If
                    If ProtectValue > 0 Then
                        With PathObj(i)
                            .FullPathString = Trim(ProtectText)
                            'For Mlib, AFT.dll this will trigger a return to the primary installation paths except for monitor version (not checked here)
                            Select Case i
                                Case 1, 2, 3, 5, 6, 14, 15
                                    iProtectLen = .FindPathToFile(1, True)
                                Case Else
                                    iProtectLen = .FindPathToFile(1, False)
                            End Select
                            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                                WriteDebugLineToFile("Full Path: " & .FullPathString, 0, "", 1, 0, False)
                                WriteDebugLineToFile("Obj Path Index: " & CStr(.PathIndex), 0, "", 1, 0, False)
                                WriteDebugLineToFile("Local Path Index: " & CStr(iProtectLen), 0, "", 1, 0, False)
                            End If
                        End With
                    End If
                End If
            Next i
        End If

        ' Reached only when the file was opened, so the handle is closed after both sections have
        ' been read.
        FileClose(IOFileNum)
    End Sub

    '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Sub Write_INI_ToolboxPreferences() 'Updates INI [TOOLBOX PREFERENCES]
        ' Streams the INI into a temporary file, swapping in freshly written toolbox preferences,
        ' then copies the temp file over the INI and backs it up. The INI is overwritten only
        ' after both copy loops finish.
        Dim TheFileNumber, INIFileNum As Integer
        Dim Comment As String
        Dim TempFile, InputBuffer, CommonErr As String
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        On Error GoTo ErrHandler

        TheFileNumber = FreeFile()
        FileOpen(TheFileNumber, TempFile, OpenMode.Output)

        INIFileNum = FreeFile()
        FileOpen(INIFileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        InputBuffer = "" 'save and re-write lines up to the toolbox preferences file
        ' Copies lines up to and including the toolbox section header; every copied line is
        ' trimmed, so leading indentation is dropped. If the header is never found, the loop runs
        ' to EOF and the whole file has already been copied.
        Do Until (InputBuffer = DatabaseObj(1).GetDBSectionHeader(6, False) Or EOF(INIFileNum))
            InputBuffer = LineInput(INIFileNum)
            InputBuffer = Trim(InputBuffer)
            PrintLine(TheFileNumber, InputBuffer)
        Loop

        'Here where the INI file does not have [TOOLBOX PREFERENCES] set up
        If InputBuffer <> DatabaseObj(1).GetDBSectionHeader(6, False) Then
            PrintLine(TheFileNumber, " ")
            PrintLine(TheFileNumber, DatabaseObj(1).GetDBSectionHeader(6, False)) 'otherwise write another one
        End If

        SaveToolboxPref(TheFileNumber)

        PrintLine(TheFileNumber, " ")

        'here to write the rest of the file (after toolbox preferences)
        InputBuffer = "" 'rewrite rest of file after toolbox preferences
        ' Skips the old section body without writing it, stopping at the next line that starts
        ' with "[". Example: "[A]", header, "x=1", "[B]", "y=2" becomes "[A]", header, the new
        ' preferences, " ", "[B]", "y=2".
        Do While (Left(InputBuffer, 1) <> "[") And (Not EOF(INIFileNum))
            InputBuffer = LineInput(INIFileNum)
        Loop
        ' The header that ended the skip is written untrimmed. Everything after it is copied
        ' trimmed.
        If Left(InputBuffer, 1) = "[" Then
            PrintLine(TheFileNumber, InputBuffer)
            InputBuffer = ""
            Do Until EOF(INIFileNum)
                InputBuffer = LineInput(INIFileNum)
                InputBuffer = Trim(InputBuffer)
                PrintLine(TheFileNumber, InputBuffer)
            Loop
        End If

        FileClose(TheFileNumber)
        FileClose(INIFileNum)
        FileCopy(TempFile, INI_FileName)

        Kill(TempFile)

        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

ErrHandler:
        FileClose(INIFileNum)

        ' Error 53 means the INI could not be found, typically at its FileOpen. An empty INI is
        ' created and Resume retries the statement that failed, so the first loop then sees
        ' immediate EOF and writes a fresh header.
        If Err.Number = 53 Then 'File Not Found
            FileOpen(INIFileNum, INI_FileName, OpenMode.Output)
            FileClose(INIFileNum)
            Resume
        End If

        ' Any other error leaves the INI as it was, because FileCopy had not yet run, and the temp
        ' file is removed.
        Comment = "Error updating initialization file toolbox preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        MsgBox(Comment, MsgBoxStyle.Information, AFTAppName)

        FileClose(TheFileNumber)
        FileClose(INIFileNum)
        If FileExists(TempFile) Then Kill(TempFile)

    End Sub

    ''' <summary>
    ''' Grows DatabaseObj to hold every library found, adds one entry for each file whose own
    ''' settings ask for auto-connect, then shrinks the array back. Example: NumDatabases = 3 and
    ''' two files, one auto-connecting: the array is resized to 5, the new entry goes in 4,
    ''' NumDatabases becomes 4, and the array is resized to 4.
    ''' </summary>
    Friend Sub SetPipeMaterialDBConnect(ByRef NumPipeMatDBsConnected As Integer)
        Dim i, NumPipeDBFiles As Integer
        Dim PipeDBFilenames, PipeDBDescripts As String()
        Dim PipeDBType As CDatabaseObject.dbsourcetypeEnum()
        Dim NewDBInfo As String

        ' This is a ByRef count, reset so the caller receives only connections made in this call.
        NumPipeMatDBsConnected = 0

        'This will find pipe materials libraries, name, path, and type
        FindMaterialDBs(NumPipeDBFiles, PipeDBFilenames, PipeDBDescripts, PipeDBType)

        If NumPipeDBFiles = 0 Then Exit Sub 'the lib files are not present

        ReDim Preserve DatabaseObj(NumPipeDBFiles + NumDatabases)
        ' The loop runs from 1, so FindMaterialDBs is expected to fill its arrays from index 1.
        For i = 1 To NumPipeDBFiles
            If CheckDatbaseAutoConnect(PipeDBFilenames(i)) Then
                NumPipeMatDBsConnected = NumPipeMatDBsConnected + 1
                NumDatabases = NumDatabases + 1
                DatabaseObj(NumDatabases) = New CDatabaseObject

                ' Builds the comma-separated line that ParseDBInfo reads: "1", the material class,
                ' "1", the name from GetDBName, "1", the append-materials type and "None". The
                ' class and type come from the enums below.
                NewDBInfo = "1" & "," & dbclassEnum.dbclassMaterial & "," & "1"
                NewDBInfo = NewDBInfo & "," & GetDBName(PipeDBFilenames(i), False) & "," & ToSTR(1) & "," & ToSTR(dbsectypeEnum.dbsectypeAppendMats)
                NewDBInfo = NewDBInfo & ",None"

                DatabaseObj(NumDatabases).ParseDBInfo(NewDBInfo, PipeDBFilenames(i))
                ' The read-only flag comes from the library file's own [Reference Info] section,
                ' not from the connection line.
                DatabaseObj(NumDatabases).DBReadOnly = CheckDatbaseReadOnly(PipeDBFilenames(i))
            End If
        Next i

        If NumPipeDBFiles <> NumPipeMatDBsConnected Then ReDim Preserve DatabaseObj(NumDatabases)

    End Sub

    ''' <summary>
    ''' Reads the "Read Only" key of [Reference Info] through the Windows GetPrivateProfileString
    ''' call into a 128-character buffer, with "FALSE" as the default. Only a value that upper-cases
    ''' to exactly "TRUE" returns True; "yes", "1", a missing file or any exception give False.
    ''' </summary>
    Friend Function CheckDatbaseReadOnly(ByRef FilePathName As String) As Boolean
        Dim DumRtn As Integer
        Dim buffer As New System.Text.StringBuilder(128)

        Try
            If FileExists(FilePathName) Then
                DumRtn = GetPrivateProfileString("Reference Info", "Read Only", "FALSE", buffer, buffer.Capacity, FilePathName)
                If ToUpperAFT(buffer.ToString) = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Uses the same rules as CheckDatbaseReadOnly, applied to the "Auto Connect" key. Any value
    ''' other than "TRUE" in any letter case, a missing file or an exception means the library is
    ''' not connected.
    ''' </summary>
    Friend Function CheckDatbaseAutoConnect(ByRef FilePathName As String) As Boolean
        Dim DumRtn As Integer
        Dim buffer As New System.Text.StringBuilder(128)

        Try
            If FileExists(FilePathName) Then
                DumRtn = GetPrivateProfileString("Reference Info", "Auto Connect", "FALSE", buffer, buffer.Capacity, FilePathName)
                If ToUpperAFT(buffer.ToString) = "TRUE" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ' The fields of a pipe material database's connection line: the section it gives (pipe
    ' materials) and the kind of database (an external file whose materials are appended).
    Public Enum dbclassEnum
        ''' <summary>
        ''' Its numeric value is taken from CDatabaseObject.dbFieldTypes, so the class field written
        ''' in SetPipeMaterialDBConnect follows that enum.
        ''' </summary>
        dbclassMaterial = CDatabaseObject.dbFieldTypes.dbFieldMaterial
    End Enum

    Public Enum dbsectypeEnum
        ''' <summary>
        ''' Its numeric value is taken from CDatabaseObject.dbsourcetypeEnum, so the source-type
        ''' field written in SetPipeMaterialDBConnect follows that enum.
        ''' </summary>
        dbsectypeAppendMats = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeExternal
    End Enum

End Module
