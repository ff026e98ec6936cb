Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Module IOFILES

    Public Sub BackupFile(ByRef FileType As CPathObj.pathtypeEnum)

        '******************************************************************
        '** Procedure to backup the file defined by FileType.
        '** Locations that cannot be written to are removed from the
        '** backup settings.
        '*******************************************************************

        Dim BackupFile As String
        Dim Invalid_Locations As String
        Dim TempMsg As String
        Dim LastLocation As Single
        Dim I As Integer

        On Error Resume Next
        Err.Clear()
        Invalid_Locations = ""
        With COMPDATA.GeneralPref
            LastLocation = .NumBackupLocations
            For I = CInt(LastLocation) To 1 Step -1
                BackupFile = .BackupLocations(I) & "\" & PathObj(FileType).FileName

                ' An existing copy is removed first so that the copy below replaces it.
                If CommonFiles.FileExists(BackupFile) Then Kill(BackupFile)

                FileCopy(PathObj(FileType).FileNameAndPath, BackupFile)

                If Err.Number > 0 Then
                    'Save locations that don't exist
                    If Len(Invalid_Locations) = 0 Then
                        Invalid_Locations = .BackupLocations(I)
                    Else
                        Invalid_Locations = Invalid_Locations & vbCrLf & .BackupLocations(I)
                    End If

                    Swap(.BackupLocations(.NumBackupLocations), .BackupLocations(I))
                    .NumBackupLocations = .NumBackupLocations - 1

                    ' The array is erased rather than shrunk to zero because ReDim to an upper
                    ' bound of 0 still leaves one element. The locations are used from index 1.
                    If .NumBackupLocations = 0 Then
                        Erase .BackupLocations
                    Else
                        ReDim Preserve .BackupLocations(.NumBackupLocations)
                    End If

                    ' Err is cleared so the next location is not also treated as failed. With On
                    ' Error Resume Next, Err keeps its value until it is cleared.
                    Err.Clear()
                End If
            Next
        End With
        ' All removed locations are reported in one message after the loop, not one message for
        ' each failure.
        If Len(Invalid_Locations) > 0 Then
            TempMsg = "The following backup locations were not found and were removed from your backup settings."
            TempMsg = TempMsg & " Select User Options under the Tools menu, then select Files/File Locations to reset the backup locations."
            TempMsg = TempMsg & vbCrLf & Invalid_Locations
            MsgBox(TempMsg, MsgBoxStyle.Information, AFTAppName)
        End If

    End Sub

    Public Sub Read_INI_ActivateModules()

        Dim InitFileUnit As Integer
        Dim ErrMessage As String
        Dim MsgText As String
        Dim LineInputString As String
        Dim Entry As String
        Dim LinePosn As Integer
        Dim HeadingFound As Integer
        Dim TestVal As Integer

        ' Defaults are loaded before anything is read, so any entry that is missing or not set
        ' keeps its default value.
        COMPDATA.LoadModuleStartDefaults()

        ' In this case the file is not read at all and the defaults stay in effect.
        If MaxAllowedPipes = 25 And DemoType = 0 Then Exit Sub

        ErrMessage = "Opening " & INI_FileName
        InitFileUnit = FreeFile()
        FileOpen(InitFileUnit, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        LineInputString = "[Module Startup]"
        Call LoadHeadingData(InitFileUnit, LineInputString, HeadingFound, False, False)

        If HeadingFound = 0 Then
            ErrMessage = "Can't find [Module Startup] heading"
            GoTo readminimumerror
        End If

        ' TestVal stays 0, so a missing entry never counts as an error. A missing entry only
        ' leaves that module's default in place.
        TestVal = 0

        ' Read GSC start activation state
        LineInputString = "GSCStart"
        Call GetInputLine(LineInputString, LinePosn, Entry, ErrMessage)
        If LinePosn = 0 And TestVal Then GoTo readminimumerror

        If LinePosn > 0 And CBoolean(Entry) Then
            GSCTotkenState = copyproStateEnum.copyproStateRequested
        End If

        ' Read APS start activation state
        LineInputString = "APSStart"
        Call GetInputLine(LineInputString, LinePosn, Entry, ErrMessage)
        If LinePosn = 0 And TestVal Then GoTo readminimumerror

        If LinePosn > 0 And CBoolean(Entry) Then
            APSTotkenState = copyproStateEnum.copyproStateRequested
        End If

        ' Read ANS start activation state
        LineInputString = "ANSStart"
        Call GetInputLine(LineInputString, LinePosn, Entry, ErrMessage)
        If LinePosn = 0 And TestVal Then GoTo readminimumerror

        If LinePosn > 0 And CBoolean(Entry) Then
            ANSTotkenState = copyproStateEnum.copyproStateRequested
        End If

        FileClose(InitFileUnit)
        Exit Sub

readminimumerror:

        If Not EOF(InitFileUnit) Then
            'There are more entries than are expected from a newer version of the program, continue processing the file.
            Call COMPDATA.LoadModuleStartDefaults()
            MsgText = "Error reading " & INI_FileName & " Module Startup Preferences. "
            If Len(ErrMessage) > 0 Then
                MsgText = MsgText & vbCrLf & ErrMessage
            End If
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
            FileClose(InitFileUnit)
        Else
            'There are less entries than are expected in this version of the program, continue to read what is there and exit. Default values will be used.
            Call COMPDATA.LoadModuleStartDefaults()
            FileClose(InitFileUnit)
            ' When the heading is missing at the end of the file, the section is written with
            ' every module set to 0.
            Call Write_INI_ActivateModules(0, 0, 0, 0, 0, 0)
        End If

    End Sub
    Public Sub Read_INI_AddLoss()
    End Sub

    Public Sub Write_INI_ActivateModules(ByRef GSCSetting As Integer, _
    ByRef XTSSetting As Integer, _
    ByRef SSLSetting As Integer, _
    ByRef PFASetting As Integer, _
    ByRef APSSetting As Integer, _
    ByRef ANSSetting As Integer)

        Dim TempFileUnit As Integer, InitFileUnit As Integer
        Dim ErrMessage As String
        Dim TempFile As String
        Dim TempString As String

        On Error GoTo err_Renamed

        Dim PathType As CPathObj.pathtypeEnum = CPathObj.pathtypeEnum.pathtypeINIFile
        ' The whole file is written to a temp file and copied over the original only at the end. A
        ' failure partway leaves the original file unchanged.
        TempFile = GetTempFileName(PathType)

        TempFileUnit = FreeFile()
        FileOpen(TempFileUnit, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        InitFileUnit = FreeFile()
        FileOpen(InitFileUnit, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        TempString = ""
        Do Until TempString = "[Module Startup]" Or EOF(InitFileUnit)
            TempString = LineInput(InitFileUnit)
            TempString = Trim(TempString)
            PrintLine(TempFileUnit, TempString) ' Write to the temp file.
        Loop

        ' When the heading was not found, the section is added at the end of the file.
        If TempString <> "[Module Startup]" Then
            PrintLine(TempFileUnit, " ") ' Write to the temp file.
            PrintLine(TempFileUnit, "[Module Startup]") ' Write to the temp file.
        End If

        PrintLine(TempFileUnit, "GSCStart= " & GSCSetting)
        PrintLine(TempFileUnit, "APSStart= " & APSSetting)
        PrintLine(TempFileUnit, "ANSStart= " & ANSSetting)
        PrintLine(TempFileUnit, " ")

        TempString = ""
        ' The old lines of this section are read and dropped, up to the next heading or the end of
        ' the file.
        Do Until Left(TempString, 1) = "[" Or EOF(InitFileUnit)
            TempString = LineInput(InitFileUnit)
        Loop

        If Left(TempString, 1) = "[" Then
            ' The heading that stopped the skip loop has already been read, so it is written here
            ' before the remaining lines are copied.
            PrintLine(TempFileUnit, TempString) ' Write to the temp file.
            TempString = ""
            Do While Not EOF(InitFileUnit)
                TempString = LineInput(InitFileUnit)
                TempString = Trim(TempString)
                PrintLine(TempFileUnit, TempString) ' Write to the temp file.
            Loop
        End If

        FileClose(TempFileUnit)
        FileClose(InitFileUnit)

        FileCopy(TempFile, INI_FileName)

        Kill(TempFile)
        PathType = CPathObj.pathtypeEnum.pathtypeINIFile
        ' The backup is made only after the new file has replaced the original.
        Call BackupFile(PathType)
        Exit Sub

err_Renamed:
        ' The unit is closed first so it can be reopened to create the file.
        FileClose(InitFileUnit)
        ' Error 53 is file not found. An empty file is created and Resume runs the failing
        ' statement again.
        If Err.Number = 53 Then
            ' **************** Problem writing to old initialize file. Suddenly
            ' init file is not there. If it gets recreated the screen and window
            ' state and pipe data will be lost. The current pipe data is written
            ' into the init file when the program is closed so a close, compress
            ' collect, and restart will return to its current state if the error
            ' persists. ****************
            FileOpen(InitFileUnit, INI_FileName, OpenMode.Output)
            FileClose(InitFileUnit)
            Resume
        End If

        ErrMessage = "Error updating initialization file module startup options. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        MsgBox(ErrMessage, MsgBoxStyle.Information, AFTAppName)

        FileClose(TempFileUnit)
        FileClose(InitFileUnit)
        If CommonFiles.FileExists(TempFile) Then
            Kill(TempFile)
        End If
    End Sub

    Public Sub Read_INI_PrintPageConfig()

        Dim InitFileUnit As Integer
        Dim ErrMessage As String
        Dim MsgText As String
        Dim LineInputString As String
        Dim HeadingFound As Integer
        Dim TestVal As Integer

        ErrMessage = "Opening " & INI_FileName
        InitFileUnit = FreeFile()
        FileOpen(InitFileUnit, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Initialize these values to the defaults in the PrinPageConfigWrite Proc
        Call PrinterMod.PrintPageConfigsInitialize(True)

        LineInputString = "[PrintPageConfig]"
        Call LoadHeadingData(InitFileUnit, LineInputString, HeadingFound, False, False)

        If HeadingFound = 0 Then
            ErrMessage = "Can't find [PrintPageConfig] heading"
            GoTo readdefault
        End If

        TestVal = 0
        Call PrintPageConfigRead(ErrMessage)
        FileClose(InitFileUnit)
        Exit Sub

readdefault:
        'This is a add-in to the ini file sometimes it does not exist
        If Not EOF(InitFileUnit) Then
            'There are more entries than are expected from a newer version of the program, continue processing the file.
            Call PrinterMod.PrintPageConfigsInitialize(True)
            MsgText = "Error reading " & INI_FileName & "  PrinPageConfig. "
            MsgText = MsgText & AppName & " default preferences were used."
            If Len(ErrMessage) > 0 Then
                MsgText = MsgText & vbCrLf & ErrMessage
            End If
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
            FileClose(InitFileUnit)
        Else
            'There are less entries than are expected in this version of the program, continue to read what is there and exit. Default values will be used.
            Call PrinterMod.PrintPageConfigsInitialize(True)
            FileClose(InitFileUnit)
            ' A missing section at the end of the file is written out with the default values.
            Write_INI_PrintPageConfig()
        End If

    End Sub

End Module
