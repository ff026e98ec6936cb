' Reads and writes the application's INI settings and a few related files. Protection modes and
' the key type go through the Windows profile-string API, while transient-control and graph
' preferences are read by opening the file, locating a bracketed heading with LoadHeadingData and
' then pulling keyword lines with GetInputLine. Graph preferences are saved by rebuilding the INI
' file through a temporary copy that replaces only the graph section. The module also reads
' distributor text, parses a legacy iteration-mode format and rotates numbered backups of the
' model file. Option Compare Text makes every = and <> string test here case-insensitive,
' including the heading and "[" checks.
Option Compare Text

Partial Module IOFILES

    ''' <summary>
    ''' Maps the log-file type to its key under [PROTECTION TYPE] and reads it with a default of
    ''' "-1". A type not listed in the Select leaves the buffer empty. A stored value of 0 or more
    ''' is cast straight to protectmodeEnum, and -1 (missing key) becomes protectmodeNoProtection. A
    ''' non-numeric value makes CInt raise a conversion exception.
    ''' </summary>
    Function Get_INI_LastProtection(ByRef CheckType As logfileTypeEnum) As protectmodeEnum

        Dim rc As Integer
        Dim bufWork As New System.Text.StringBuilder(128)
        Dim protectHolder As Integer
        Select Case CheckType
            Case logfileTypeEnum.logfileApp
                rc = GetPrivateProfileString("PROTECTION TYPE", _
                    "App Protection", "-1", _
                    bufWork, bufWork.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileGSC
                rc = GetPrivateProfileString("PROTECTION TYPE", _
                    "GSC Protection", "-1", _
                    bufWork, bufWork.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileXTS
                rc = GetPrivateProfileString("PROTECTION TYPE", _
                    "XTS Protection", "-1", _
                    bufWork, bufWork.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileAPS
                rc = GetPrivateProfileString("PROTECTION TYPE", _
                    "APS Protection", "-1", _
                    bufWork, bufWork.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileANS
                rc = GetPrivateProfileString("PROTECTION TYPE", _
                    "ANS Protection", "-1", _
                    bufWork, bufWork.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileSSL
                rc = GetPrivateProfileString("PROTECTION TYPE", _
                    "SSL Protection", "-1", _
                    bufWork, bufWork.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileChempak
                rc = GetPrivateProfileString("PROTECTION TYPE", _
                    "Chempak Data Protection", "-1", _
                    bufWork, bufWork.Capacity, INI_FileName)
        End Select
        protectHolder = CInt(CStr(bufWork.ToString))
        If protectHolder > -1 Then
            Get_INI_LastProtection = CType(protectHolder, protectmodeEnum)
        Else
            Get_INI_LastProtection = protectmodeEnum.protectmodeNoProtection
        End If


    End Function

    ''' <summary>
    ''' Same pattern as Get_INI_LastProtection for the "App Key Type" key. Here the missing-key case
    ''' returns -1 cast to aftHASPKeyType rather than a named member, so callers must test for -1
    ''' themselves.
    ''' </summary>
    Function Get_INI_LastKeyType() As aftHASPKeyType
        Dim rc As Integer
        Dim bufWork As New System.Text.StringBuilder(128)
        Dim protectHolder As Integer
        rc = GetPrivateProfileString("PROTECTION TYPE", _
             "App Key Type", "-1", _
             bufWork, bufWork.Capacity, INI_FileName)
        protectHolder = CInt(CStr(bufWork.ToString))
        If protectHolder > -1 Then
            Get_INI_LastKeyType = CType(protectHolder, aftHASPKeyType)
        Else
            Get_INI_LastKeyType = -1
        End If
    End Function

    ''' <summary>
    ''' The transient control preferences of the INI file (heading [Transient Control Preferences],
    ''' read by ReadTransientControlFromFile); without the heading the settings keep their values.
    ''' </summary>
    Public Sub Read_INI_TransientControlPreferences(ByRef LocalTransientControlUDT As TransientControlStyle)

        Dim Heading As String = "[Transient Control Preferences]"
        Dim ErrText As String = ""
        Dim FileNum, FoundHeading As Integer

        ' The file is opened shared for input, so other readers are not locked out.
        ' ReadTransientControlFromFile runs only after the heading was found and before the file
        ' is closed.
        FileNum = FreeFile()
        FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Call LoadHeadingData(FileNum, Heading, FoundHeading, False, False)
        If FoundHeading <> 0 Then Call ReadTransientControlFromFile(LocalTransientControlUDT, ErrText)
        FileClose(FileNum)

    End Sub

    ''' <summary>
    ''' Reads each keyword in a fixed order with GetInputLine and stores it in the matching LocalUDT
    ''' field when present (KWLength &gt; 0). AllRequired is fixed at 0, so the early-exit tests
    ''' never fire. A missing keyword therefore just leaves that field's previous value in place.
    ''' </summary>
    Public Sub ReadTransientControlFromFile(ByRef LocalUDT As TransientControlStyle, ByRef ErrLocation As String)

        Dim InputString As String
        Dim AllRequired As Integer
        Dim Index As Integer
        Dim KWLength As Integer
        AllRequired = 0
        ErrLocation = ""
        GetInputLine("Start Time", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.StartTime = CSingle(InputString, True, False)

        GetInputLine("Stop Time", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.StopTime = CSingle(InputString, True, False)

        GetInputLine("Time Step", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.TimeStep = CSingle(InputString, True, False)

        GetInputLine("TimeUnits", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.TimeUnits = InputString

        GetInputLine("TimeStepUnits", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.TimeStepUnits = InputString

        ' The seconds fields are recomputed from whatever values are now in the structure, which
        ' is why both unit keywords must be read before this point. For example, StartTime 2 with
        ' a Convert_To_seconds factor of 60 gives StartTimeSeconds 120. These run even when none
        ' of the time keywords were found.
        LocalUDT.StartTimeSeconds = LocalUDT.StartTime * Convert_To_seconds(LocalUDT.TimeUnits)
        LocalUDT.StopTimeSeconds = LocalUDT.StopTime * Convert_To_seconds(LocalUDT.TimeUnits)
        LocalUDT.TimeStepSeconds = LocalUDT.TimeStep * Convert_To_seconds(LocalUDT.TimeStepUnits)

        GetInputLine("Frequency", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.Frequency = CInteger(InputString, False)

        GetInputLine("TotalSteps", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.TotalTimeSteps = CInteger(InputString, False)

        GetInputLine("DifferenceMethod", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.DifferenceMethod = CInteger(InputString, False)

        GetInputLine("RelativeTolerance", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.RelativeTolerance = CSingle(InputString, True, False)

        GetInputLine("AbsoluteTolerance", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.AbsoluteTolerance = CSingle(InputString, True, False)

        GetInputLine("AbsoluteToleranceUnits", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.AbsoluteToleranceUnits = InputString

        GetInputLine("MaxIterations", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.MaxIterations = CInteger(InputString, False)

        GetInputLine("Relaxation", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then LocalUDT.Relaxation = CSingle(InputString, True, False)

    End Sub

    ''' <summary>
    ''' Writes each protection mode that is not NoProtection to its [PROTECTION TYPE] key. A mode of
    ''' NoProtection therefore leaves any earlier value in the file untouched. The key type is
    ''' written only when the app mode is USB key. WritePrivateProfileString returns 0 on failure,
    ''' and the first failure skips all remaining writes and shows a single warning.
    ''' </summary>
    Private Sub Write_INI_LastProtection()

        Dim rc As Integer
        Dim msg As String
        If ProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
            rc = WritePrivateProfileString("PROTECTION TYPE", "App Protection", ToSTR(CInt(ProtectionMode)), INI_FileName)
            If rc = 0 Then GoTo FAILED_UPDATE
            If ProtectionMode = protectmodeEnum.protectmodeUSBKey Then
                rc = WritePrivateProfileString("PROTECTION TYPE", "App Key Type", ToSTR(CInt(AppKeyType)), INI_FileName)
                If rc = 0 Then GoTo FAILED_UPDATE
            End If
        End If
        If ProtectionModeGSC <> protectmodeEnum.protectmodeNoProtection Then
            rc = WritePrivateProfileString("PROTECTION TYPE", "GSC Protection", ToSTR(CInt(ProtectionModeGSC)), INI_FileName)
            If rc = 0 Then GoTo FAILED_UPDATE
        End If
        If ProtectionModeXTS <> protectmodeEnum.protectmodeNoProtection Then
            rc = WritePrivateProfileString("PROTECTION TYPE", "XTS Protection", ToSTR(CInt(ProtectionModeXTS)), INI_FileName)
            If rc = 0 Then GoTo FAILED_UPDATE
        End If
        If ProtectionModeAPS <> protectmodeEnum.protectmodeNoProtection Then
            rc = WritePrivateProfileString("PROTECTION TYPE", "APS Protection", ToSTR(CInt(ProtectionModeAPS)), INI_FileName)
            If rc = 0 Then GoTo FAILED_UPDATE
        End If
        If ProtectionModeANS <> protectmodeEnum.protectmodeNoProtection Then
            rc = WritePrivateProfileString("PROTECTION TYPE", "ANS Protection", ToSTR(CInt(ProtectionModeANS)), INI_FileName)
            If rc = 0 Then GoTo FAILED_UPDATE
        End If
        If ChempakProtectionMode <> protectmodeEnum.protectmodeNoProtection Then
            rc = WritePrivateProfileString("PROTECTION TYPE", "Chempak Data Protection", ToSTR(CInt(ChempakProtectionMode)), INI_FileName)
            If rc = 0 Then GoTo FAILED_UPDATE
        End If
        GoTo PROTECTOR_CONTINUE

FAILED_UPDATE:
        msg = "Updating INI file with last protection type failed - this is typically caused by a write protected file. " & _
              "Please contact your network administrator."
        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)

PROTECTOR_CONTINUE:

    End Sub

    ''' <summary>
    ''' SourceType 1 asks GetDBDefault where the graph section comes from. Source 1 opens the
    ''' database's check file, while sources 0 and 2 fall back to the INI file (SourceType 0).
    ''' </summary>
    Public Sub Read_INI_GraphPrefences(ByVal SourceType As Integer)

        Dim FileName As String
        Dim ErrLocation As String
        Dim FileNum As Integer
        Dim CheckInteger As Integer
        Dim DBSource As Integer
        Dim DBFileNum As Integer
        Dim AllRequired As Integer
        If SourceType = 1 Then
            GetDBDefault(21, DBSource, DBFileNum)
            Select Case DBSource
                Case 0, 2
                    ' Access database uses new system styles file
                    SourceType = 0
                    Exit Select
                Case 1
                    FileName = DatabaseObj(DBFileNum).CheckDBFileName
                    ErrLocation = "Opening " & FileName & " file"
                    FileNum = FreeFile()
                    FileOpen(FileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            End Select
        End If
        ' The loop tries the current source first. If the database file lacks the heading, it
        ' closes that file and retries with the INI file. If the INI file lacks it, control goes
        ' to READ_FAILED.
        Do
            If SourceType = 0 Then
                ErrLocation = "Opening " & INI_FileName
                ' Defaults are loaded before reading the INI file so that any keyword
                ' GraphPreferencesRead does not find keeps its default value.
                Call LoadGraphPreferenceDefaults()
                FileNum = FreeFile()
                FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            End If
            With DatabaseObj(1)
                Call LoadHeadingData(FileNum, .GetDBSectionHeader(21, False), CheckInteger, False, False)
            End With
            If CheckInteger = 0 Then
                If SourceType = 0 Then
                    ErrLocation = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(21, False)
                    GoTo READ_FAILED
                Else
                    FileClose(FileNum)
                    SourceType = 0
                End If
            Else
                Exit Do
            End If
        Loop
        ' With AllRequired at 0, the two READ_FAILED jumps below cannot be taken, so keyword
        ' errors are ignored.
        AllRequired = 0
        Call GraphPreferencesRead(AllRequired, ErrLocation)
        If Len(ErrLocation) > 0 And AllRequired Then GoTo READ_FAILED
        Call WorkspaceFlowSymbolRead(AllRequired, ErrLocation)
        If Len(ErrLocation) > 0 And AllRequired Then GoTo READ_FAILED
        FileClose(FileNum)
        Exit Sub

READ_FAILED:
        ' The warning and the reload of defaults happen only when the file was not at EOF. A
        ' heading search that ran off the end of the file fails silently, leaving the defaults
        ' loaded at the top of the loop.
        If EOF(FileNum) = False Then
            ' File reading error
            FileName = "Error reading " & INI_FileName & " custom graph preferences. "
            FileName = FileName & AppName & " default graph preferences were used."
            If Len(ErrLocation) > 0 Then FileName = FileName & vbCrLf & ErrLocation
            MsgBox(FileName, MsgBoxStyle.Exclamation, AFTAppName)
            Call LoadGraphPreferenceDefaults()
        End If
        FileClose(FileNum)

    End Sub

    ''' <summary>
    ''' Writes the keyword lines that GraphPreferencesRead expects. BackgroundColor is stored as an
    ''' OLE colour integer to match FromOle on read. The ten thickness values are each followed by a
    ''' comma, so the line ends with a trailing comma. In EXE_Mode, errors are skipped line by line
    ''' instead of raised.
    ''' </summary>
    Public Sub SaveGraphPreferences(ByRef FileNum As Integer)
        Dim Line1 As String
        Dim Index As Integer
        If EXE_Mode Then On Error Resume Next
        Line1 = "Palette=" & ToSTR(GraphPreference.Palette)
        PrintLine(FileNum, Line1)
        PrintLine(FileNum, "BackgroundColor=" & ToSTR(ColorTranslator.ToOle(GraphPreference.BackgroundColor)))
        Print(FileNum, "GraphLineThickness=")
        For Index = 1 To 10
            Print(FileNum, ToSTR(GraphPreference.GraphLineThickness(Index)) & ",")
        Next
        PrintLine(FileNum, "")
        Print(FileNum, "GraphLineColor=")
        PrintLine(FileNum, "")
    End Sub

    ''' <summary>
    ''' Reads the graph keywords written by SaveGraphPreferences into GraphPreference and
    ''' CurrentGraphFormat, skipping any that are absent.
    ''' </summary>
    Public Sub GraphPreferencesRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        Dim InputString As String
        Dim ErrorFlag As Integer
        Dim Index As Integer
        Dim KWLength As Integer
        Dim ColorType As Integer
        Dim Separator As Integer
        Dim Defaults(4) As Single

        KWLength = 0
        ErrLocation = ""
        Separator = 0
        GetInputLine("Palette", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then GraphPreference.Palette = CInteger(InputString, False)
        GetInputLine("BackgroundColor", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then GraphPreference.BackgroundColor = ColorTranslator.FromOle(CInteger(InputString, False))
        ' Index starts at 0 and is handed to GetIntegerData for each of the ten thickness slots (1
        ' to 10), walking the comma-separated list on the GraphLineThickness line. Separator 0 is
        ' cast to sepTypeEnum for each call.
        Index = 0
        GetInputLine("GraphLineThickness", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        If KWLength > 0 Then
            For ColorType = 1 To 10
                GetIntegerData(InputString, Index, CType(Separator, sepTypeEnum), GraphPreference.GraphLineThickness(ColorType), ErrorFlag)
            Next
        End If

        Index = 0
        GetInputLine("GraphLineColor", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub

        GetInputLine("CurrentGraphFormat", KWLength, InputString, ErrLocation)
        If (KWLength = 0 And AllRequired) Then Exit Sub
        ' The format text is stored on one line with line breaks encoded as Chr(21); this turns
        ' them back into vbCrLf.
        If KWLength > 0 Then CurrentGraphFormat = InputString.Replace(Chr(21), vbCrLf)
        ' Not 0 is True, so when keywords are optional any leftover error text is cleared and the
        ' caller sees success.
        If Not AllRequired Then ErrLocation = ""

    End Sub

    ''' <summary>
    ''' Rebuilds the INI file in a temp file. It copies everything up to and including the graph
    ''' heading, writes fresh preferences through Dialog.SaveGraphConfig, skips the old section
    ''' body, and copies the rest. Then it copies the temp file over the INI file and makes a
    ''' backup. Copied lines are trimmed, so indentation in the file is not preserved.
    ''' </summary>
    Sub Write_INI_Graph()

        Dim NewFile As Integer
        Dim TestFile As Integer
        Dim TempFile As String
        Dim TestLine As String
        Dim CheckHead As String
        Dim RCFlag As Boolean
        Dim RC As Integer
        Dim Line As String

        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        On Error GoTo ErrHand
        NewFile = FreeFile()
        FileOpen(NewFile, TempFile, OpenMode.Output)
        TestFile = FreeFile()
        FileOpen(TestFile, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        TestLine = ""
        With DatabaseObj(1)
            CheckHead = .GetDBSectionHeader(21, False)
        End With
        ' The heading line itself is printed before the loop stops. If it is never found, every
        ' line is copied and TestLine ends as the last line of the file.
        Do Until ToUpperAFT(TestLine) = CheckHead Or EOF(TestFile)
            TestLine = LineInput(TestFile)
            TestLine = Trim(TestLine)         ' remove any extra junk
            PrintLine(NewFile, TestLine)
        Loop
        ' When the graph header was never found, it is appended after a
        ' blank line so the new preferences still sit under their section.
        If ToUpperAFT(TestLine) <> CheckHead Then
            PrintLine(NewFile, " ")             ' create a seperation blank
            PrintLine(NewFile, CheckHead)       ' and re-add the header
        End If

        Dialog.SaveGraphConfig(NewFile)       ' pass to normal preferences save routine

        PrintLine(NewFile, " ")             ' create a separation blank
        TestLine = ""
        ' Discards the old section's lines up to the next heading. If the graph section is last in
        ' the file, this loop reaches EOF and nothing further is copied.
        Do Until Left(TestLine, 1) = "[" Or EOF(TestFile)
            TestLine = LineInput(TestFile)
        Loop
        If Left(TestLine, 1) = "[" Then
            PrintLine(NewFile, TestLine)        ' this is the new header from the source file  
            TestLine = ""
            Do Until EOF(TestFile)
                TestLine = LineInput(TestFile)
                TestLine = Trim(TestLine)
                PrintLine(NewFile, TestLine)
            Loop
        End If
        FileClose(NewFile)
        FileClose(TestFile)

        ' The INI file is replaced only after both files are closed. Any error before this point
        ' leaves the original file unchanged.
        FileCopy(TempFile, INI_FileName)
        Kill(TempFile)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub

ErrHand:
        FileClose(TestFile)
        ' Error 53 is VB's file-not-found. An empty INI file is created and Resume retries the
        ' failing statement, so a first run with no INI file still succeeds.
        If Err.Number = 53 Then
            FileOpen(TestFile, INI_FileName, OpenMode.Output)
            FileClose(TestFile)
            Resume
        Else
            Line = "Error updating initialization file graph preferences. User updates not made. "
            Line = Line & "Error #" & ToSTR(Err.Number) & ": " & Err.Description
            MsgBox(Line, MsgBoxStyle.Information, AFTAppName)
            ' On any other error, both handles are closed and the temp file is deleted. The INI
            ' file is left as it was.
            FileClose(NewFile)
            FileClose(TestFile)
            If FileExists(TempFile) Then Kill(TempFile)
        End If


    End Sub

    ''' <summary>
    ''' Returns at most the first nine lines of support.fil, each ending in vbCrLf. Any exception
    ''' returns an empty string. An existing but empty file returns Nothing, because OutputString is
    ''' never assigned.
    ''' </summary>
    Function Get_DistributorText() As String

        Dim SupportFileName As String
        Dim FileNum As Integer
        Dim InputString As String
        Dim OutputString As String
        Dim LineCount As Integer
        Dim ErrLocation As String
        SupportFileName = BuildFilePath("support.fil", 1, 0)
        FileNum = FreeFile()

        Try
            FileOpen(FileNum, SupportFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            LineCount = 0
            Do While EOF(FileNum) = False
                InputString = LineInput(FileNum)
                OutputString = OutputString & InputString & vbCrLf
                LineCount = LineCount + 1
                If LineCount >= 9 Then Exit Do
            Loop
            Get_DistributorText = OutputString
            FileClose(FileNum)
        Catch EX As Exception
            Get_DistributorText = ""

        End Try

    End Function

    Public Sub LocateToolboxShortcutLabel_DEAD()

    End Sub

    Public Sub LocalIterationPreferenceRead(FileNum As Integer)
        Dim InputString As String
        Dim KeyWordLength As Integer
        Dim Separator As Integer
        Dim LocalIterationMode As Integer
        Dim AutoDetectLocal As Integer
        Dim ValueHolder As Object

        '  This code is used for backward compatibility only & is no longer
        ' part of the INI save code
        Input(FileNum, InputString)
        InputString = Trim(InputString)
        If Left(InputString, 18) <> "LocalIterationMode" Then
            GoTo C2800_Try2
        End If
        InputString = Right(InputString, Len(InputString) - 19)
        LocalIterationMode = Val(InputString)
        Input(FileNum, InputString)
        InputString = Trim(InputString)
        ' The same check for the 15-character "AutoDetectLocal" keyword, dropping 16 characters.
        ' Either mismatch jumps to C2800_Try2, which passes True instead of False as the last
        ' argument.
        If Left(InputString, 15) <> "AutoDetectLocal" Then
            GoTo C2800_Try2
        End If
        InputString = Right(InputString, Len(InputString) - 16)
        AutoDetectLocal = Val(InputString)
        AutoDetectLocal = -1
        Call SetLocalIterationVars(2, AutoDetectLocal, False)
        Exit Sub

C2800_Try2:
        Call SetLocalIterationVars(2, -1, True)

    End Sub

    ''' <summary>
    ''' Keeps up to NumBackups rotating copies named .bak001, .bak002, and so on, with 001 always
    ''' the newest. Nothing is done when the project file is missing or NumBackups is 0.
    ''' </summary>
    Sub BackupModelFile()

        Try
            Dim FileNum As Integer
            Dim StarList() As Integer
            Dim BackupExt As String
            Dim BackupFileName As String
            Dim NewBackupName As String
            Dim Index As Integer

            If Not FileExists(ProjectPathName) Then Exit Sub
            If GeneralPref.NumBackups = 0 Then Exit Sub

            BackupExt = ".bak"
            Dim BackupFileNamePart = ProjectPathNameNoExt()
            ' Format with "00#" pads to three digits, so 3 becomes "003". With NumBackups 3:
            ' .bak003 is deleted, .bak002 is renamed to .bak003, .bak001 to .bak002, and the
            ' project is copied to .bak001.
            BackupFileName = BackupFileNamePart & BackupExt & Format(GeneralPref.NumBackups, "00#")
            If FileExists(BackupFileName) Then Kill(BackupFileName)

            ' Renaming from the highest index down ensures each target name is already free before
            ' a file moves onto it.
            For Index = GeneralPref.NumBackups - 1 To 1 Step -1
                BackupFileName = BackupFileNamePart & BackupExt & Format(Index, "00#")
                If FileExists(BackupFileName) Then
                    NewBackupName = BackupFileNamePart & BackupExt & Format(Index + 1, "00#")
                    Rename(BackupFileName, NewBackupName)
                End If
            Next

            NewBackupName = BackupFileNamePart & BackupExt & Format(1, "00#")
            FileCopy(ProjectPathName, NewBackupName)


        Catch ex As Exception
            ' Any failure during deletion, renaming or copying shows one generic message. Files
            ' already rotated stay renamed.
            MsgBox("An error occurred creating a backup of the model file.", MsgBoxStyle.Exclamation, AFTAppName)
            Err.Clear()
        End Try

    End Sub

End Module
