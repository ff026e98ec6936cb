Option Compare Text

Partial Module IOFILES


    ''' <summary>
    ''' Rewrites only the favorites section by streaming the settings file into a temporary file,
    ''' and copies the result back over the original only after every write has succeeded.
    ''' </summary>
    Public Sub Write_INI_FittingAndLossesFavorites() ' NOTE!!!! If this subroutine is changed, make sure the function "UserUpdateHasOccurred" is still valid

        Dim NewFID As Integer, OldFID As Integer
        Dim STR As String
        Dim FileName As String
        Dim DoneStr As String
        Dim ErrorString As String

        On Error GoTo ErrHandler

        '** Set the Fittings file name (using the temp file)
        FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        '** Open the original ini file
        NewFID = FreeFile
        FileOpen(NewFID, FileName, OpenMode.Output)
        ' FreeFile must be called only after NewFID has been opened, or it would return the same
        ' number again.
        OldFID = FreeFile
        ' A shared open lets other readers keep the settings file open while this copy runs.
        FileOpen(OldFID, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        ' STR starts empty so the first loop test cannot match the header before any line is read.
        STR = ""
        'NOTE: RCM write is not controled by user, so don't check for user updates
        DoneStr = DatabaseObj(DB_FPLLib).GetDBSectionHeader(22)

        ' Option Compare Text makes "=" case-insensitive here, so the header matches whatever its
        ' case in the file. Every line up to and including the header is copied with surrounding
        ' spaces trimmed.
        Do Until (UCase(STR) = DoneStr Or EOF(OldFID) = True)
            STR = LineInput(OldFID)
            STR = Trim(STR)
            PrintLine(NewFID, STR)
        Loop
        ' If the header is never found, the whole file has been copied, so a new section is
        ' appended at the end.
        If UCase(STR) <> DoneStr Then 'Section header didn't exist, so add it
            PrintLine(NewFID, " ")
            PrintLine(NewFID, DoneStr)
        End If

        '** Write the information
        SaveFittingAndLossesFavorites(NewFID)
        ' The blank line separates the rewritten section from the next header.
        PrintLine(NewFID, " ")

        '** Write out the rest of the original file
        STR = ""
        ' Lines of the old section are read and dropped until the next "[" header, so the old
        ' entries are replaced rather than merged.
        Do Until Left(STR, 1) = "[" Or EOF(OldFID) = True
            STR = LineInput(OldFID)
        Loop
        If Left(STR, 1) = "[" Then
            ' The header that ended the skip loop was already consumed, so it has to be written
            ' here or the following section would lose its header.
            PrintLine(NewFID, STR)
            STR = ""
            Do Until EOF(OldFID) = True
                STR = LineInput(OldFID)
                STR = Trim(STR)
                PrintLine(NewFID, STR)
            Loop
        End If

        '** Close the original and the new
        FileClose(NewFID)
        FileClose(OldFID)

        ' The original is overwritten only after both files are closed, so an error before this
        ' point leaves it unchanged.
        FileCopy(FileName, INI_FileName)
        Kill(FileName)
        ' The backup is taken only after a successful rewrite.
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

ErrHandler:
        FileClose(OldFID)
        ' Error 53 is "File not found". An empty settings file is created and Resume retries the
        ' statement that failed. With an empty file the copy loop ends at once and the section is
        ' written with a new header.
        If Err.Number = 53 Then
            FileOpen(OldFID, INI_FileName, OpenMode.Output)
            FileClose(OldFID)
            Resume
        Else
            ' Any other error ends the save with a message. The error is not raised again to the
            ' caller.
            ErrorString = "Error updating initialization file fitting and losses favorites. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            FileClose(NewFID)
            FileClose(OldFID)
            ' The temporary file may not exist yet if the failure came before it was opened.
            If FileExists(FileName) Then
                Kill(FileName)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Same scheme as the favorites writer. The header is a literal here, and this writer takes no
    ''' backup afterwards.
    ''' </summary>
    Public Sub Write_INI_LocalIterationPreferences() ' NOTE!!!! If this subroutine is changed, make sure the function "UserUpdateHasOccurred" is still valid

        Dim NewFID As Integer, OldFID As Integer
        Dim STR1 As String
        Dim FileName As String
        Dim ErrorString As String
        Dim LIMode As Integer
        Dim LIAutoDetect As Boolean

        On Error GoTo ErrHandler

        '** Set the Fittings file name (using the temp file)
        FileName = BuildFilePath("arotemp.fil", FilePathTypeEnum.FilePath)

        '** Open the original ini file
        NewFID = FreeFile()
        FileOpen(NewFID, FileName, OpenMode.Output)
        OldFID = FreeFile()
        FileOpen(OldFID, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        STR1 = ""
        Do Until STR1 = "[Local Iteration Preferences]" Or EOF(OldFID) = True
            STR1 = LineInput(OldFID)
            STR1 = Trim(STR1)
            PrintLine(NewFID, STR1)
        Loop
        If STR1 <> "[Local Iteration Preferences]" Then 'Section header didn't exist, so add it
            PrintLine(NewFID, " ")
            PrintLine(NewFID, "[Local Iteration Preferences]")
        End If

        '** Write the information
        GetLocalIterationVars(LIMode, LIAutoDetect) ' Get most recent values.
        PrintLine(NewFID, "LocalIterationMode=" + ToSTR(LIMode))
        PrintLine(NewFID, "AutoDetectLocal=" + ToSTR(LIAutoDetect))

        PrintLine(NewFID, " ")

        '** Write out the rest of the original file
        STR1 = ""
        Do Until Left(STR1, 1) = "[" Or EOF(OldFID) = True
            STR1 = LineInput(OldFID)
        Loop
        If Left(STR1, 1) = "[" Then
            PrintLine(NewFID, STR1)
            STR1 = ""
            Do Until EOF(OldFID) = True
                STR1 = LineInput(OldFID)
                STR1 = Trim(STR1)
                PrintLine(NewFID, STR1)
            Loop
        End If

        '** Close the original and the new
        FileClose(NewFID)
        FileClose(OldFID)

        FileCopy(FileName, INI_FileName)
        Kill(FileName)

        Exit Sub

ErrHandler:
        FileClose(OldFID)
        If Err.Number = 53 Then
            FileOpen(OldFID, INI_FileName, OpenMode.Output)
            FileClose(OldFID)
            Resume
        Else
            ' This message leaves out the error number and description.
            ErrorString = "Error updating initialization file. User updates not made."
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            FileClose(NewFID)
            FileClose(OldFID)
            If FileExists(FileName) Then
                Kill(FileName)
            End If
        End If
    End Sub
    Public Sub Write_INI_UnitPref() ' NOTE!!!! If this subroutine is changed, make sure the function "UserUpdateHasOccurred" is still valid

        Dim NewFID As Integer, OldFID As Integer
        Dim STR As String
        Dim FileName As String
        Dim DoneStr As String
        Dim ErrorString As String

        On Error GoTo ErrHandler

        '** Set the Fittings file name (using the temp file)
        FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        '** Open the original ini file
        NewFID = FreeFile
        FileOpen(NewFID, FileName, OpenMode.Output)
        OldFID = FreeFile
        FileOpen(OldFID, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        STR = ""

        'NOTE: RCM write is not controled by user, so don't check for user updates
        DoneStr = DatabaseObj(DB_US_Unit).GetDBSectionHeader(8)
        ' The header returned by GetDBSectionHeader is compared directly against the uppercased
        ' line. Option Compare Text makes the comparison ignore case.
        Do Until (UCase(STR) = DoneStr Or EOF(OldFID) = True)
            STR = LineInput(OldFID)
            STR = Trim(STR)
            PrintLine(NewFID, STR)
        Loop
        If UCase(STR) <> DoneStr Then 'Section header didn't exist, so add it
            PrintLine(NewFID, " ")
            PrintLine(NewFID, DoneStr)
        End If

        '** Write the information
        SaveUnitPref(NewFID)
        PrintLine(NewFID, " ")

        '** Write out the rest of the original file
        STR = ""
        Do Until Left(STR, 1) = "[" Or EOF(OldFID) = True
            STR = LineInput(OldFID)
        Loop
        If Left(STR, 1) = "[" Then
            PrintLine(NewFID, STR)
            STR = ""
            Do Until EOF(OldFID) = True
                STR = LineInput(OldFID)
                STR = Trim(STR)
                PrintLine(NewFID, STR)
            Loop
        End If

        '** Close the original and the new
        FileClose(NewFID)
        FileClose(OldFID)

        FileCopy(FileName, INI_FileName)
        Kill(FileName)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

ErrHandler:
        FileClose(OldFID)
        If Err.Number = 53 Then
            FileOpen(OldFID, INI_FileName, OpenMode.Output)
            FileClose(OldFID)
            Resume
        Else
            ErrorString = "Error updating initialization file unit preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            FileClose(NewFID)
            FileClose(OldFID)
            If FileExists(FileName) Then
                Kill(FileName)
            End If
        End If

    End Sub
    Public Sub Write_INI_VisualPreferences() ' NOTE!!!! If this subroutine is changed, make sure the function "UserUpdateHasOccurred" is still valid

        Dim OldFID As Integer, NewFID As Integer, STR As String
        Dim FileName As String
        Dim DoneStr As String
        Dim ErrorString As String

        On Error GoTo ErrHandler

        '** Set the Fittings file name (using the temp file)
        FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        NewFID = FreeFile
        FileOpen(NewFID, FileName, OpenMode.Output)

        '** Open the original ini file
        OldFID = FreeFile
        FileOpen(OldFID, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        STR = ""

        'NOTE: RCM write is not controled by user, so don't check for user updates
        DoneStr = DatabaseObj(DB_US_Visual).GetDBSectionHeader(10)
        ' Both sides are uppercased, although Option Compare Text already ignores case.
        Do Until (UCase(STR) = UCase(DoneStr) Or EOF(OldFID) = True)
            STR = LineInput(OldFID)
            STR = Trim(STR)
            PrintLine(NewFID, STR)
        Loop
        If UCase(STR) <> UCase(DoneStr) Then 'Section header didn't exist, so add it
            PrintLine(NewFID, " ")
            PrintLine(NewFID, DoneStr)
        End If

        '** Write the information
        SaveVisualPref(NewFID)
        PrintLine(NewFID, " ")

        '** Write out the rest of the original file
        STR = ""
        Do Until Left(STR, 1) = "[" Or EOF(OldFID) = True
            STR = LineInput(OldFID)
        Loop
        If Left(STR, 1) = "[" Then
            PrintLine(NewFID, STR)
            STR = ""
            Do Until EOF(OldFID) = True
                STR = LineInput(OldFID)
                STR = Trim(STR)
                PrintLine(NewFID, STR)
            Loop
        End If

        '** Close the original and the new
        FileClose(NewFID)
        FileClose(OldFID)

        FileCopy(FileName, INI_FileName)
        Kill(FileName)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

ErrHandler:
        FileClose(OldFID)
        If Err.Number = 53 Then
            FileOpen(OldFID, INI_FileName, OpenMode.Output)
            FileClose(OldFID)
            Resume
        Else
            ErrorString = "Error updating initialization file. User updates not made."
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            FileClose(NewFID)
            FileClose(OldFID)
            If FileExists(FileName) Then
                Kill(FileName)
            End If
        End If

    End Sub


    Public Sub Write_INI_WorkspacePref() ' NOTE!!!! If this subroutine is changed, make sure the function "UserUpdateHasOccurred" is still valid

        Dim NewFID As Integer, OldFID As Integer
        Dim STR As String
        Dim FileName As String
        Dim DoneStr As String
        Dim ErrorString As String

        On Error GoTo ErrHandler

        '** Set the Fittings file name (using the temp file)
        FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        '** Open the original ini file
        NewFID = FreeFile
        FileOpen(NewFID, FileName, OpenMode.Output)
        OldFID = FreeFile
        FileOpen(OldFID, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        STR = ""

        'NOTE: This is a RCM write, so don't check for user updates
        DoneStr = DatabaseObj(DB_WorkspacePref).GetDBSectionHeader(5)
        Do Until (UCase(STR) = DoneStr Or EOF(OldFID) = True)
            STR = LineInput(OldFID)
            STR = Trim(STR)
            PrintLine(NewFID, STR)
        Loop
        If UCase(STR) <> DoneStr Then 'Section header didn't exist, so add it
            PrintLine(NewFID, " ")
            PrintLine(NewFID, DoneStr)
        End If

        '** Write the information
        SaveWorkspacePref(NewFID)
        ' Both writers add to the same section, in this order, before the blank separator line.
        SaveWorkspaceSymbPref(NewFID)
        PrintLine(NewFID, " ")

        '** Write out the rest of the original file
        STR = ""
        Do Until Left(STR, 1) = "[" Or EOF(OldFID) = True
            STR = LineInput(OldFID)
        Loop
        If Left(STR, 1) = "[" Then
            PrintLine(NewFID, STR)
            STR = ""
            Do Until EOF(OldFID) = True
                STR = LineInput(OldFID)
                STR = Trim(STR)
                PrintLine(NewFID, STR)
            Loop
        End If

        '** Close the original and the new
        FileClose(NewFID)
        FileClose(OldFID)

        FileCopy(FileName, INI_FileName)
        Kill(FileName)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

ErrHandler:
        FileClose(OldFID)
        If Err.Number = 53 Then
            FileOpen(OldFID, INI_FileName, OpenMode.Output)
            FileClose(OldFID)
            Resume
        Else
            ErrorString = "Error updating initialization file workspace preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            FileClose(NewFID)
            FileClose(OldFID)
            If FileExists(FileName) Then
                Kill(FileName)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses Try/Catch instead of On Error. The first block finds or adds the section header, and
    ''' the second writes the section and replaces the file.
    ''' </summary>
    Friend Sub Write_INI_VisualStyle() ' NOTE!!!! If this subroutine is changed, make sure the function "UserUpdateHasOccurred" is still valid
        Dim OldFID As Integer, NewFID As Integer, STR As String
        Dim FileName As String

        Try
            'Set the INI file name (using the temp file)
            FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
            NewFID = FreeFile
            FileOpen(NewFID, FileName, OpenMode.Output)
            'Open the original ini file
            OldFID = FreeFile
            FileOpen(OldFID, INI_FileName, OpenMode.Input, , OpenShare.Shared)
            STR = ""
            ' The literal header is matched without regard to case because of Option Compare Text.
            Do Until (STR = "[Tab Style Preferences]" Or EOF(OldFID) = True)
                STR = LineInput(OldFID)
                STR = Trim(STR)
                PrintLine(NewFID, STR)
            Loop
            If STR <> "[Tab Style Preferences]" Then 'Section header didn't exist
                PrintLine(NewFID, " ")
                PrintLine(NewFID, "[Tab Style Preferences]")
            End If
        Catch ex As Exception
            FileClose(OldFID)
            ' Err is filled in when an exception is caught, so the file-not-found number can still
            ' be tested. Only that case creates the file, reopens it for reading and adds the header.
            If Err.Number = 53 Then
                'Orig file didn't exits, so create new one
                FileOpen(OldFID, INI_FileName, OpenMode.Output)
                FileClose(OldFID)
                FileOpen(OldFID, INI_FileName, OpenMode.Input, , OpenShare.Shared)
                PrintLine(NewFID, " ")
                PrintLine(NewFID, "[Tab Style Preferences]")
            End If
        End Try

        Try
            'Write the information
            FORMMenus.WriteMDIStyle(NewFID)
            PrintLine(NewFID, " ")
            STR = ""
            Do Until Left(STR, 1) = "[" Or EOF(OldFID) = True
                STR = LineInput(OldFID)
            Loop
            If Left(STR, 1) = "[" Then
                PrintLine(NewFID, STR)
                STR = ""
                Do Until EOF(OldFID) = True
                    STR = LineInput(OldFID)
                    STR = Trim(STR)
                    PrintLine(NewFID, STR)
                Loop
            End If
            'Close the original and the new
            FileClose(NewFID)
            FileClose(OldFID)

            FileCopy(FileName, INI_FileName)
            Kill(FileName)
            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Catch ex As Exception
            ' Any failure in writing or replacing the file lands here. The original is unchanged
            ' unless FileCopy had already started.
            Dim ErrorString As String = "Error updating initialization file general preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            MsgBox(ErrorString, MsgBoxStyle.Information, AFTAppName)
            FileClose(NewFID)
            FileClose(OldFID)
            If FileExists(FileName) Then
                Kill(FileName)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' All writers share the fixed name "arotemp.fil", so each save opens it for Output, which
    ''' empties it, and two saves must not run at the same time.
    ''' </summary>
    Public Function GetTempFileName(ByRef PathObjType As CPathObj.pathtypeEnum) As String

        ' Purpose: Return a string that contains the full path and filename for the arotemp.fil file.  To be used as a temporary file to
        '   make changes to files.

        Dim FileName As String
        FileName = BuildFilePath("arotemp.fil", 99, CInt(PathObjType))

        ' The path is logged only when debug output is redirected to a file.
        If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then _
            WriteDebugLineToFile("Temp File: " & FileName, 0, "", 1, 0, False)

        GetTempFileName = FileName

    End Function

    ' The database objects the RCM writes take their section headings from (a heading does not
    ' depend on the database it is asked of).
    Public Const DB_FPLLib As Integer = 1
    Public Const DB_US_Unit As Integer = 1
    Public Const DB_US_Visual As Integer = 1
    Public Const DB_WorkspacePref As Integer = 1

    ' The folder BuildFilePath puts the program's work files in: the user's data folder.
    Public Enum FilePathTypeEnum
        FilePath = PathsEnum.UserAppDataRoot
    End Enum

    ' The local iteration preferences (mode and automatic detection), as read from the INI file or
    ' set to their defaults (LocalIterationDefaults True).
    Private mvarLocalIterationMode As Integer = 2
    Private mvarLocalIterationAutoDetect As Integer = -1
    Private mvarLocalIterationDefaults As Boolean = True

    Public Sub SetLocalIterationVars(ByVal Mode As Integer, ByVal AutoDetect As Integer, Optional ByVal AreDefaults As Boolean = False)
        mvarLocalIterationMode = Mode
        mvarLocalIterationAutoDetect = AutoDetect
        mvarLocalIterationDefaults = AreDefaults
    End Sub

    Public Sub GetLocalIterationVars(ByRef Mode As Integer, ByRef AutoDetect As Integer)
        Mode = mvarLocalIterationMode
        AutoDetect = mvarLocalIterationAutoDetect
    End Sub

End Module
