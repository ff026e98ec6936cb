Option Compare Text

Imports System.IO
Imports C1.Win.C1List
Imports EGIS.ShapeFileLib
Imports EGIS.Projections.Core
Imports EGIS.Projections
Imports DevExpress.Utils.Frames
Imports DevExpress.Spreadsheet

Partial Module IOFILES

    ''' <summary>
    ''' The whole [Database Connections] section is rebuilt. Lines before it and sections after it
    ''' are copied, and its body comes only from SaveDBConnects.
    ''' </summary>
    Public Sub Write_INI_Database()

        'DESCRIPTION: save database preferences in the aft.ini file

        'LOGIC:
        '   Get INI file and create Temp.txt file
        '   If database preferences are not in the INI file, then
        '       just dump the Temp.txt to the aft.ini
        '   otherwise
        '       replace the default database preferences in the Temp file
        '       dump the Temp.txt to the aft.ini

        Dim Linecount As Integer
        Dim TempLinecount As Integer
        Dim ErrorMessage As String
        Dim Tempfilename As String
        Dim Datastring As String

        'Create a temp file name for analyst preferences
        Tempfilename = GetTempFileName(CodeBase.CPathObj.pathtypeEnum.pathtypeINIFile)

        'Find out next free filenumber for both files
        Linecount = FreeFile()
        ' FreeFile returns the same number until that number is opened, so each FileOpen must come
        ' before the next FreeFile call. Linecount is the temp file being written and
        ' TempLinecount reads the INI file.
        On Error GoTo ErrorTrap
        FileOpen(Linecount, Tempfilename, OpenMode.Output)
        TempLinecount = FreeFile()
        ' Shared mode lets other readers keep the INI file open while it is scanned.
        FileOpen(TempLinecount, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'find beginning of analyst preferences

        Datastring = ""
        ' Copies every line up to and including the section header into the temp file. Lines are
        ' trimmed, so indentation is lost, and Option Compare Text makes the header match
        ' case-insensitive.
        Do Until Datastring = "[Database Connections]" Or EOF(TempLinecount)
            Datastring = LineInput(TempLinecount)
            Datastring = Trim(Datastring)
            PrintLine(Linecount, Datastring)
        Loop

        ' When the header was not found, a new section is appended
        ' at the end after a blank line.
        If Datastring <> "[Database Connections]" Then
            'INI file has no analyst preferences
            PrintLine(Linecount, " ")
            PrintLine(Linecount, "[Database Connections]")
        End If

        'Save analyst preferences to temp INI file
        SaveDBConnects(Linecount)

        'Skip over the previously saved preferences

        PrintLine(Linecount, " ")
        Datastring = ""
        ' Drops the old section body, including any keys or comments that SaveDBConnects does not
        ' write again. A following header is recognised only when "[" is in the first column,
        ' because these lines are not trimmed.
        Do Until Left(Datastring, 1) = "[" Or EOF(TempLinecount)
            Datastring = LineInput(TempLinecount)
        Loop

        ' If no header ended the skip, the replaced section was the last one, so nothing remains to copy.
        ' Otherwise the header that ended the skip is written before the rest.
        If Left(Datastring, 1) = "[" Then
            'print out the next line in the INI file since it was a [sectionname]
            PrintLine(Linecount, Datastring)
            Datastring = ""

            Do Until EOF(TempLinecount)
                Datastring = LineInput(TempLinecount)
                Datastring = Trim(Datastring)
                PrintLine(Linecount, Datastring)
            Loop
        End If

        ' Both files must be closed before FileCopy. Closing flushes the temp output, and the copy
        ' overwrites the INI file that was open for reading.
        FileClose(Linecount)
        FileClose(TempLinecount)
        FileCopy(Tempfilename, INI_FileName)
        Kill(Tempfilename)
        ' The backup is taken only after the new INI file is in place.
        BackupFile(CodeBase.CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub


ErrorTrap:
        'Error trapping
        FileClose(TempLinecount)
        If Err.Number = 53 Then 'this means that the file did not exist
            FileOpen(TempLinecount, INI_FileName, OpenMode.Output)
            FileClose(TempLinecount)
            Resume
        End If

        ErrorMessage = "Error updating initialization file database connections. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        MsgBox(ErrorMessage, MsgBoxStyle.Information, AFTAppName)
        FileClose(Linecount)
        FileClose(TempLinecount)
        If FileExists(Tempfilename) Then
            Kill(Tempfilename)
        End If

    End Sub

    Public Sub Write_INI_Highlight()

        'DESCRIPTION: save analyst preferences in the aft.ini file

        Dim Evaluation As Integer
        Dim ErrorMessage As String

        ' WritePrivateProfileString adds the section and key if they are absent and otherwise
        ' replaces only this key. It returns 0 on failure.
        Evaluation = WritePrivateProfileString("General Preferences", "Highlight", CBooleanWrite(COMPDATA.GeneralPref.HighlightRequired), INI_FileName)
        If Evaluation = 0 Then
            ErrorMessage = "Updating Highlight in INI file failed - this is typically caused by a write protected file."
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
    End Sub

    Public Sub Write_INI_AutoShowGraphGuide()

        'DESCRIPTION: save analyst preferences in the aft.ini file

        Dim Evaluation As Integer
        Dim ErrorMessage As String

        Evaluation = WritePrivateProfileString("Guide Settings", "AutoShowGraphGuide", CBooleanWrite(COMPDATA.GuideSettings.AutoShowGraphGuide), INI_FileName)
        If Evaluation = 0 Then
            ErrorMessage = "Updating Show Grpah Guide in INI file failed - this is typically caused by a write protected file."
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
    End Sub

    Public Sub Write_INI_GuideColorsXX()

        'DESCRIPTION: save analyst preferences in the aft.ini file

        Dim Evaluation As Integer
        Dim ErrorMessage As String

        Try

            ' ToOle stores each colour as a decimal OLE integer in BGR order, so pure red is
            ' written as 255 and pure blue as 16711680. System colours are written as their OLE
            ' system-colour code rather than as RGB.
            Evaluation = WritePrivateProfileString("Guide Settings", "DirectionBubbleBackColor", CStr(System.Drawing.ColorTranslator.ToOle(COMPDATA.GuideSettings.DirectionBubbleBackColor)), INI_FileName)
            Evaluation = WritePrivateProfileString("Guide Settings", "DirectionBubbleTextColor", CStr(System.Drawing.ColorTranslator.ToOle(COMPDATA.GuideSettings.DirectionBubbleTextColor)), INI_FileName)
            Evaluation = WritePrivateProfileString("Guide Settings", "DirectionBubbleArrowColor", CStr(System.Drawing.ColorTranslator.ToOle(COMPDATA.GuideSettings.DirectionBubbleArrowColor)), INI_FileName)
            Evaluation = WritePrivateProfileString("Guide Settings", "GuideFirstLevelTileBackColor", CStr(System.Drawing.ColorTranslator.ToOle(COMPDATA.GuideSettings.GuideFirstLevelTileBackColor)), INI_FileName)
            Evaluation = WritePrivateProfileString("Guide Settings", "GuideSecondLevelTileBackColor", CStr(System.Drawing.ColorTranslator.ToOle(COMPDATA.GuideSettings.GuideSecondLevelTileBackColor)), INI_FileName)
            Evaluation = WritePrivateProfileString("Guide Settings", "GuideThridLevelTileBackColor", CStr(System.Drawing.ColorTranslator.ToOle(COMPDATA.GuideSettings.GuideThridLevelTileBackColor)), INI_FileName)
            If Evaluation = 0 Then
                ErrorMessage = "Updating Guide colors in INI file failed - this is typically caused by a write protected file."
                MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub
    Public Sub Write_INI_ShowSectioningDetails()

        'DESCRIPTION: save analyst preferences in the aft.ini file

        Dim Evaluation As Integer
        Dim ErrorMessage As String

        Evaluation = WritePrivateProfileString("General Preferences", "ShowSectioningDetails", CBooleanWrite(COMPDATA.GeneralPref.ShowSectioningDetails), INI_FileName)
        If Evaluation = 0 Then
            ErrorMessage = "Updating CONTROL.AFT failed - this is typically caused by a write protected file."
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
    End Sub

    Public Sub Write_INI_TankDefaultUseElevation()

        'DESCRIPTION: Write a true/false if if all new tanks should have elevation/grade or discreet interface properties

        Dim Evaluation As Integer
        Dim ErrorMessage As String

        ' The profile API matches section names case-insensitively, so "PARAMETER PREFERENCES"
        ' also updates an existing section spelled in another case.
        Evaluation = WritePrivateProfileString("PARAMETER PREFERENCES", "TankUseElev", CBooleanWrite(COMPDATA.ParameterData.TankDefaultUseElevation), INI_FileName)
        If Evaluation = 0 Then
            ErrorMessage = "Updating CONTROL.AFT failed - this is typically caused by a write protected file."
            MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole [Annotation Defaults] section with one AnnotDef line holding DataString
    ''' unchanged. Any other lines in that section are lost.
    ''' </summary>
    Public Sub Write_INI_AnnotDefault(ByRef DataString As String)

        'DESCRIPTION: Write annotation defaults to the INI file

        'LOGIC:
        '   Get INI file and create Temp.txt file
        '   If annotation defaults are not in the INI file, then
        '       add the [Annotation Defaults] section
        '   otherwise
        '       copy on up through the [Annotation Defaults] portion
        '   write out the annotation defaults
        '   copy the rest of the file out
        '   copy the temp over to the inifile name
        '   Kill the temp.txt file

        Dim Linecount As Integer
        Dim TempLinecount As Integer
        Dim ErrorMessage As String
        Dim Tempfilename As String
        Dim LineString As String


        'Create a temp file name for analyst preferences
        Tempfilename = GetTempFileName(CodeBase.CPathObj.pathtypeEnum.pathtypeINIFile)

        'Find out next free filenumber for both files
        Linecount = FreeFile()
        On Error GoTo ErrorTrap
        FileOpen(Linecount, Tempfilename, OpenMode.Output)
        TempLinecount = FreeFile()
        FileOpen(TempLinecount, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'find beginning of analyst preferences

        LineString = ""
        Do Until LineString = "[Annotation Defaults]" Or EOF(TempLinecount)
            LineString = LineInput(TempLinecount)
            LineString = Trim(LineString)
            PrintLine(Linecount, LineString)
        Loop

        If LineString <> "[Annotation Defaults]" Then
            'INI file has no analyst preferences
            PrintLine(Linecount, " ")
            PrintLine(Linecount, "[Annotation Defaults]")
        End If

        'Save analyst preferences to temp INI file
        PrintLine(Linecount, "AnnotDef= " & DataString)

        'Skip over the previously saved preferences

        PrintLine(Linecount, " ")
        LineString = ""
        Do Until Left(LineString, 1) = "[" Or EOF(TempLinecount)
            LineString = LineInput(TempLinecount)
        Loop

        If Left(LineString, 1) = "[" Then
            'print out the next line in the INI file since it was a [sectionname]
            PrintLine(Linecount, LineString)
            LineString = ""

            Do Until EOF(TempLinecount)
                LineString = LineInput(TempLinecount)
                LineString = Trim(LineString)
                PrintLine(Linecount, LineString)
            Loop
        End If

        FileClose(Linecount)
        FileClose(TempLinecount)
        FileCopy(Tempfilename, INI_FileName)
        Kill(Tempfilename)
        BackupFile(CodeBase.CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub


ErrorTrap:
        'Error trapping
        FileClose(TempLinecount)
        If Err.Number = 53 Then 'this means that the file did not exist
            FileOpen(TempLinecount, INI_FileName, OpenMode.Output)
            FileClose(TempLinecount)
            Resume
        End If

        ErrorMessage = "Error updating initialization file annotation defaults. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        MsgBox(ErrorMessage, MsgBoxStyle.Information, AFTAppName)
        FileClose(Linecount)
        FileClose(TempLinecount)
        If FileExists(Tempfilename) Then
            Kill(Tempfilename)
        End If

    End Sub

    Public Sub Write_INI_AddLoss()

        'DESCRIPTION: save column prefences in the aft.ini file

    End Sub
    ''' <summary>
    ''' Replaces the whole [Language Preferences] section with the output language and user language
    ''' file lines. Any other keys there are lost.
    ''' </summary>
    Public Sub Write_INI_Language()

        'DESCRIPTION: save language preferences in the aft.ini file

        'LOGIC:
        '   Get INI file and create Temp.txt file
        '   If language preferences are not in the INI file, then
        '       just dump the Temp.txt to the aft.ini
        '   otherwise
        '       replace the default language preferences in the Temp file
        '       dump the Temp.txt to the aft.ini

        Dim Linecount As Integer
        Dim TempLinecount As Integer
        Dim ErrorMessage As String
        Dim Tempfilename As String
        Dim Datastring As String

        'Create a temp file name for analyst preferences
        Tempfilename = GetTempFileName(CodeBase.CPathObj.pathtypeEnum.pathtypeINIFile)

        'Find out next free filenumber for both files
        Linecount = FreeFile()
        On Error GoTo ErrorTrap
        FileOpen(Linecount, Tempfilename, OpenMode.Output)
        TempLinecount = FreeFile()
        FileOpen(TempLinecount, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'find beginning of analyst preferences

        Datastring = ""
        Do Until Datastring = "[Language Preferences]" Or EOF(TempLinecount)
            Datastring = LineInput(TempLinecount)
            Datastring = Trim(Datastring)
            PrintLine(Linecount, Datastring)
        Loop

        If Datastring <> "[Language Preferences]" Then
            'INI file has no analyst preferences
            PrintLine(Linecount, " ")
            PrintLine(Linecount, "[Language Preferences]")
        End If

        'Save analyst preferences to temp INI file
        PrintLine(Linecount, "Output Language= " & LanguageObj.OutputLanguage)
        PrintLine(Linecount, "User Language File = " & LanguageObj.UserFileName)

        'Skip over the previously saved preferences

        PrintLine(Linecount, " ")
        Datastring = ""
        Do Until Left(Datastring, 1) = "[" Or EOF(TempLinecount)
            Datastring = LineInput(TempLinecount)
        Loop

        If Left(Datastring, 1) = "[" Then
            'print out the next line in the INI file since it was a [sectionname]
            PrintLine(Linecount, Datastring)
            Datastring = ""

            Do Until EOF(TempLinecount)
                Datastring = LineInput(TempLinecount)
                Datastring = Trim(Datastring)
                PrintLine(Linecount, Datastring)
            Loop
        End If

        FileClose(Linecount)
        FileClose(TempLinecount)
        FileCopy(Tempfilename, INI_FileName)
        Kill(Tempfilename)
        BackupFile(CodeBase.CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub


ErrorTrap:
        'Error trapping
        FileClose(TempLinecount)
        If Err.Number = 53 Then 'this means that the file did not exist
            FileOpen(TempLinecount, INI_FileName, OpenMode.Output)
            FileClose(TempLinecount)
            Resume
        End If

        ErrorMessage = "Error updating initialization file language preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        MsgBox(ErrorMessage, MsgBoxStyle.Information, AFTAppName)
        FileClose(Linecount)
        FileClose(TempLinecount)
        If FileExists(Tempfilename) Then
            Kill(Tempfilename)
        End If

    End Sub


End Module
