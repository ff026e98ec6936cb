Option Compare Text
Option Strict Off
Option Explicit On


Imports DevExpress
Imports DevExpress.XtraSpreadsheet.Forms
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Services
Imports Microsoft.VisualBasic
Imports C1.C1Report
Imports C1.Win.C1Report


Partial Module IOFILES
#Region "INI file modules"

    ''' <summary>
    ''' This rewrites only the [General Preferences] section through a temp file and keeps the other
    ''' sections as they were. If the section is missing, it is added at the end.
    ''' </summary>
    Public Sub Write_INI_GeneralPref()
        Dim Filewritten As Integer
        Dim Fileread As Integer
        Dim errstring As String 'long error string to write out to the user
        Dim templine As String 'a single line of the initialization file read in
        Dim i As Integer 'array index
        Dim tempfilename As String
        Dim q As Integer
        Try
            ' Open a temp file to write out the information
            tempfilename = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
            Filewritten = FreeFile()
            FileOpen(Filewritten, tempfilename, OpenMode.Output)

            'Open the initialization file for reading
            Fileread = FreeFile()
            FileOpen(Fileread, INI_FileName, OpenMode.Input,,, OpenShare.Shared)

            'find the General Preferences section of the file
            templine = ""
            ' This copies every line up to and including the section header, so earlier sections
            ' are kept. Option Compare Text makes the header match case-insensitive, and the Trim
            ' lets an indented header still match.
            Do Until templine = "[General Preferences]" Or EOF(Fileread) = True
                'read in the next available line in a new textfile
                templine = LineInput(Fileread)
                templine = Microsoft.VisualBasic.Trim(templine)
                'write to the temp file
                PrintLine(Filewritten, templine)
                'Loop until we've come to the general preferences, or until we've reached the end of the file
            Loop

            'if the header was not found, the general preferences info isn't present
            If templine <> "[General Preferences]" Then
                'spew a line to the temp file
                PrintLine(Filewritten, " ")
                PrintLine(Filewritten, "[General Preferences]")
            End If

            'write the general preferences section

            PrintLine(Filewritten, "AutoSave= " & COMPDATA.GeneralPref.AutoSave)
            PrintLine(Filewritten, "AutoSaveTime= " & COMPDATA.GeneralPref.AutoSaveMinutes)
            PrintLine(Filewritten, "NumberOfBackups= " & COMPDATA.GeneralPref.NumBackups)

            PrintLine(Filewritten, "DefaultFolder= " & COMPDATA.GeneralPref.DefaultFolder)
            PrintLine(Filewritten, "NumDefaultFolders= " & COMPDATA.GeneralPref.NumDefaultFolders)
            ' The count is written before its entries so a reader knows how many numbered keys
            ' follow. The keys start at 1, and a count of 0 writes none.
            For i = 1 To COMPDATA.GeneralPref.NumDefaultFolders
                PrintLine(Filewritten, "DefaultFolders" & ToSTR(i) & "= " & COMPDATA.GeneralPref.DefaultFolders(i))
            Next

            PrintLine(Filewritten, "SaveLastScenario= " & COMPDATA.GeneralPref.SaveLastScenario)
            PrintLine(Filewritten, "PromptForScenario= " & COMPDATA.GeneralPref.PromptWhenOpening)

            PrintLine(Filewritten, "NumDatabases= " & COMPDATA.GeneralPref.NumDatabaseLocations)
            For i = 1 To COMPDATA.GeneralPref.NumDatabaseLocations
                PrintLine(Filewritten, "Database" & ToSTR(i) & "= " & COMPDATA.GeneralPref.DatabaseLocations(i))
            Next

            PrintLine(Filewritten, "NumBackupLocations= " & COMPDATA.GeneralPref.NumBackupLocations)
            For i = 1 To COMPDATA.GeneralPref.NumBackupLocations
                PrintLine(Filewritten, "BackupLocation" & ToSTR(i) & "= " & COMPDATA.GeneralPref.BackupLocations(i))
            Next

            PrintLine(Filewritten, "TipAtStartUp= " & COMPDATA.GeneralPref.ShowTipAtStartup)

            PrintLine(Filewritten, "NextTip= " & COMPDATA.GeneralPref.NextTip)

            ' Adds MaxDataPointsInTables to INI file
            If COMPDATA.GeneralPref.MaxDataPointsInTables <= 0 Then
                ' A zero or negative limit is replaced with 5 in the live preferences as well, not
                ' only in the file.
                COMPDATA.GeneralPref.MaxDataPointsInTables = 5
            End If
            PrintLine(Filewritten, "MaxDataPointsInTables= " & COMPDATA.GeneralPref.MaxDataPointsInTables)

            PrintLine(Filewritten, "ConfirmClear= " & COMPDATA.GeneralPref.ConfirmClearOutput)
            'save the highlight required field and extrapolate field
            PrintLine(Filewritten, "Highlight= " & CBooleanWrite(COMPDATA.GeneralPref.HighlightRequired))
            PrintLine(Filewritten, "Extrapolate= " & COMPDATA.GeneralPref.ExtrapolateData)
            PrintLine(Filewritten, "NumFlashes= " & COMPDATA.GeneralPref.NumFlashes)

            PrintLine(Filewritten, "ShowStartupWindow= " & COMPDATA.GeneralPref.ShowStartUpWindow)
            PrintLine(Filewritten, "ActivateModulesStartup= " & CBooleanWrite(COMPDATA.GeneralPref.ShowActivateModulesStartup))

            PrintLine(Filewritten, "ShowOrthoTips= " & CBooleanWrite(COMPDATA.GeneralPref.ShowOrthoTips))

            PrintLine(Filewritten, "GraphAnimationFilePreference= " & COMPDATA.GeneralPref.GraphAnimationFilePreference)

            ' A single-space line separates this section from the next header.
            PrintLine(Filewritten, " ")

            'find the next definition (save the last line read in)
            templine = ""
            ' This skips the old section's keys. Lines are dropped until one starts with "[", and
            ' that header stays in templine to be copied next. If the old section is the last one,
            ' the rest of the file is dropped and EOF ends the copy.
            Do Until Microsoft.VisualBasic.Left(templine, 1) = "[" Or EOF(Fileread) = True
                'read in the next line
                templine = LineInput(Fileread)
            Loop

            'Write out everything after this line
            If Microsoft.VisualBasic.Left(templine, 1) = "[" Then
                'write to the file
                PrintLine(Filewritten, templine)
                'read to the end of the file
                templine = ""
                ' The sections after this one are copied trimmed, so they lose indentation while
                ' blank lines stay.
                Do Until EOF(Fileread) = True
                    'read in the remainder of the file and write it out
                    templine = LineInput(Fileread)
                    templine = Microsoft.VisualBasic.Trim(templine)
                    PrintLine(Filewritten, templine)
                Loop
            End If
            ' We're done reading and writing.
            ' Close the file for writing (to ensure it's written).
            FileClose(Filewritten)
            ' Both handles must be closed before the copy so the temp file is flushed and the INI
            ' file is not still open.
            FileClose(Fileread)

            ' Just write the file.
            FileCopy(tempfilename, INI_FileName)

            ' Kill the temp file name
            Kill(tempfilename)

            ' The backup runs only after the new content is in place. A failure earlier skips it.
            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Catch ex As Exception

            FileClose(Fileread)

            ' Error 53 is the runtime's "file not found". Opening the INI file for Output creates
            ' it empty so the next save has a file to read, but this call's values are still not
            ' saved.
            If Err.Number = 53 Then
                FileOpen(Fileread, INI_FileName, OpenMode.Output)
                FileClose(Fileread)
            End If
            'display an error
            errstring = "Error updating initialization file general preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            ' The exception is not rethrown, so the caller cannot tell the save failed.
            MsgBox(errstring, MsgBoxStyle.Information, AFTAppName)
            FileClose(Filewritten)
            FileClose(Fileread)
            ' This covers a failure that came before any temp file existed.
            If FileExists(tempfilename) Then
                Kill(tempfilename)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' This works the same way as Write_INI_GeneralPref, but for the [Guide Settings] section. The
    ''' colours are stored as OLE colour integers.
    ''' </summary>
    Public Sub Write_INI_GuideSettings()
        Dim Filewritteed As Integer
        Dim Fileread As Integer
        Dim errstring As String 'long error string to write out to the user
        Dim templine As String 'a single line of the initialization file read in
        Dim i As Integer 'array index
        Dim varray(,) As Object
        Dim tempfilename As String
        Try
            ' Open a temp file to write out the information
            tempfilename = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
            Filewritteed = FreeFile()
            FileOpen(Filewritteed, tempfilename, OpenMode.Output)

            'Open the initialization file for reading
            Fileread = FreeFile()
            FileOpen(Fileread, INI_FileName, OpenMode.Input,,, OpenShare.Shared)

            'find the Guide Settings section of the file
            templine = ""
            Do Until templine = "[Guide Settings]" Or EOF(Fileread) = True
                'read in the next available line in a new textfile
                templine = LineInput(Fileread)
                templine = Microsoft.VisualBasic.Trim(templine)
                'write to the temp file
                PrintLine(Filewritteed, templine)
                'Loop until we've come to the guide settings, or until we've reached the end of the file
            Loop

            'if the header was not found, the guide settings info isn't present
            If templine <> "[Guide Settings]" Then
                'spew a line to the temp file
                PrintLine(Filewritteed, " ")

                PrintLine(Filewritteed, "[Guide Settings]")
            End If

            PrintLine(Filewritteed, "AutoShowGraphGuide= " & CBooleanWrite(COMPDATA.GuideSettings.AutoShowGraphGuide))
            ' ColorTranslator.ToOle drops alpha and writes red in the low byte. For example, pure
            ' red (255,0,0) is saved as 255 and pure blue as 16711680.
            PrintLine(Filewritteed, "DirectionBubbleBackColor= " & ColorTranslator.ToOle(COMPDATA.GuideSettings.DirectionBubbleBackColor))
            PrintLine(Filewritteed, "DirectionBubbleTextColor= " & ColorTranslator.ToOle(COMPDATA.GuideSettings.DirectionBubbleTextColor))
            PrintLine(Filewritteed, "DirectionBubbleArrowColor= " & ColorTranslator.ToOle(COMPDATA.GuideSettings.DirectionBubbleArrowColor))
            PrintLine(Filewritteed, "GuideFirstLevelTileBackColor= " & ColorTranslator.ToOle(COMPDATA.GuideSettings.GuideFirstLevelTileBackColor))
            PrintLine(Filewritteed, "GuideSecondLevelTileBackColor= " & ColorTranslator.ToOle(COMPDATA.GuideSettings.GuideSecondLevelTileBackColor))
            PrintLine(Filewritteed, "GuideThridLevelTileBackColor= " & ColorTranslator.ToOle(COMPDATA.GuideSettings.GuideThridLevelTileBackColor))


            PrintLine(Filewritteed, " ")

            'find the next definition (save the last line read in)
            templine = ""
            Do Until Microsoft.VisualBasic.Left(templine, 1) = "[" Or EOF(Fileread) = True
                'read in the next line
                templine = LineInput(Fileread)
            Loop

            'Write out everything after this line
            If Microsoft.VisualBasic.Left(templine, 1) = "[" Then
                'write to the file
                PrintLine(Filewritteed, templine)
                'read to the end of the file
                templine = ""
                Do Until EOF(Fileread) = True
                    'read in the remainder of the file and write it out
                    templine = LineInput(Fileread)
                    templine = Microsoft.VisualBasic.Trim(templine)
                    PrintLine(Filewritteed, templine)
                Loop
            End If
            ' We're done reading and writing.
            ' Close the file for writing (to ensure it's written).
            FileClose(Filewritteed)
            FileClose(Fileread)

            ' Just write the file.
            FileCopy(tempfilename, INI_FileName)

            ' Kill the temp file name
            Kill(tempfilename)

            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Catch ex As Exception

            FileClose(Fileread)

            If Err.Number = 53 Then
                FileOpen(Fileread, INI_FileName, OpenMode.Output)
                FileClose(Fileread)
            End If
            'display an error
            errstring = "Error updating initialization file guide settings. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            MsgBox(errstring, MsgBoxStyle.Information, AFTAppName)
            FileClose(Filewritteed)
            FileClose(Fileread)
            If FileExists(tempfilename) Then
                Kill(tempfilename)
            End If
        End Try
    End Sub

    Public Sub Write_INI_ForceSets()

    End Sub

    ''' <summary>
    ''' This writer has no Try block; an On Error handler shows a message box for file errors
    ''' instead.
    ''' </summary>
    Public Sub Write_INI_Lastfiles()
        Dim Filewritteed As Integer
        Dim Fileread As Integer
        Dim errstring As String 'long error string to write out to the user
        Dim templine As String 'a single line of the initialization file read in
        Dim i As Integer 'array index
        Dim tempfilename As String
        On Error GoTo ErrorHandler
        ' Open a temp file to write out the information
        tempfilename = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        Filewritteed = FreeFile()
        FileOpen(Filewritteed, tempfilename, OpenMode.Output)

        'Open the initialization file for reading
        Fileread = FreeFile()
        FileOpen(Fileread, INI_FileName, OpenMode.Input,,, OpenShare.Shared)

        'find the Last Files section of the file
        templine = ""
        Do Until templine = "[Last Files]" Or EOF(Fileread) = True
            'read in the next available line in a new textfile
            templine = LineInput(Fileread)
            templine = Microsoft.VisualBasic.Trim(templine)
            'write to the temp file
            PrintLine(Filewritteed, templine)
            'Loop until we've come to the last files, or until we've reached the end of the file
        Loop

        'if the header was not found, the last files info isn't present
        If templine <> "[Last Files]" Then
            'spew a line to the temp file
            PrintLine(Filewritteed, " ")

            PrintLine(Filewritteed, "[Last Files]")
        End If

        'write the four most recent files
        If Len(LastFile(1)) > 0 Then PrintLine(Filewritteed, "1=" & LastFile(1))
        If Len(LastFile(2)) > 0 Then PrintLine(Filewritteed, "2=" & LastFile(2))
        If Len(LastFile(3)) > 0 Then PrintLine(Filewritteed, "3=" & LastFile(3))
        If Len(LastFile(4)) > 0 Then PrintLine(Filewritteed, "4=" & LastFile(4))

        ' This is the process's current directory at save time, not a stored setting.
        PrintLine(Filewritteed, "LastWorkingDir=" & Microsoft.VisualBasic.Trim(CurDir()))

        PrintLine(Filewritteed, " ")

        'find the next definition (save the last line read in)
        templine = ""
        Do Until Microsoft.VisualBasic.Left(templine, 1) = "[" Or EOF(Fileread) = True
            'read in the next line
            templine = LineInput(Fileread)
        Loop

        'Write out everything after this line
        If Microsoft.VisualBasic.Left(templine, 1) = "[" Then
            'write to the file
            PrintLine(Filewritteed, templine)
            'read to the end of the file
            templine = ""
            Do Until EOF(Fileread) = True
                'read in the remainder of the file and write it out
                templine = LineInput(Fileread)
                templine = Microsoft.VisualBasic.Trim(templine)
                PrintLine(Filewritteed, templine)
            Loop
        End If
        ' We're done reading and writing.
        ' Close the file for writing (to ensure it's written).
        FileClose(Filewritteed)
        FileClose(Fileread)

        ' Just write the file.
        FileCopy(tempfilename, INI_FileName)

        ' Kill the temp file name
        Kill(tempfilename)

        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)


        Exit Sub
ErrorHandler:
        FileClose(Fileread)

        If Err.Number = 53 Then
            FileOpen(Fileread, INI_FileName, OpenMode.Output)
            FileClose(Fileread)
            Resume
        End If

        'display an error
        errstring = "Error updating initialization file recent file list. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
            WriteDebugLineToFile("INI File error: " & ToSTR(Err.Number) & ", " & Err.Description, 0, "", 1, 0, False)
            WriteDebugLineToFile("INI File path: " & INI_FileName, 0, "", 1, 0, False)
        End If


        MsgBox(errstring, MsgBoxStyle.Information, AFTAppName)
        FileClose(Filewritteed)
        FileClose(Fileread)
        Err.Clear()
        If FileExists(tempfilename) Then
            Kill(tempfilename)
        End If
    End Sub


#End Region

End Module
