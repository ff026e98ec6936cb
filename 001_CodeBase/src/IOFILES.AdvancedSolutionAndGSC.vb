Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module IOFILES


#Region "Ini Files - Read - Advanced Solution Control"
    '========================================================================================
    ' Procedure:    Read_INI_AdvancedSolutionParameters
    ' 
    ' Description:  Reads RENVEVIA Arrow's default io file to get the advanced solution parameters
    '               data.
    ' Called By:    Mainform_Load in frmMain.frm
    '               IOMODEL.Read_ProblemSetupFile
    '               IOMODEL.LoadProblemSolutionDefaults
    '========================================================================================
    Public Sub Read_INI_AdvancedSolutionParameters(ByRef LocalUDT As SolutionInfo)

        Dim j As Integer
        Dim k As Integer
        Dim Heading As String 'heading to look for
        Dim ErrLocation As String
        Dim ErrString As String
        Dim FileNum As Integer
        Dim Found As Integer
        Dim ErrMsg As String
        Dim DoRewind As Boolean
        Dim NoErrorReported As Boolean

        Heading = "[Advanced Solution Parameters]"
        ErrLocation = "Opening " & INI_FileName
        FileNum = FreeFile()
        ' Shared access lets other readers and writers open the file while this one reads it.
        FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Look for the heading
        DoRewind = False 'start from here
        NoErrorReported = False 'look forever
        LoadHeadingData(FileNum, Heading, Found, DoRewind, NoErrorReported)
        If Found = 0 Then
            ErrLocation = "Can't find heading " & Heading
        Else ' Read the heading parameters
            k = 0 ' no errors
            ReadAdvancedSolutionControlFromFile(LocalUDT, ErrLocation)
            If (Len(ErrLocation) > 0) And k Then
                GoTo ErrHandler
            End If

            'Correctly finished section reading - close the file and exit
            FileClose(FileNum)
            Exit Sub

        End If
ErrHandler:
        ' When the heading search ended at end of file, no warning is shown and LocalUDT keeps the
        ' values it came in with.
        If Not EOF(FileNum) Then
            'Report on the error and use default values
            ErrMsg = "Error reading " & INI_FileName & " custom advanced solution control parameters. "
            ErrMsg = ErrMsg & AFTAppName & " default advanced solution control parameters were used."
            If Len(ErrLocation) > 0 Then
                ErrMsg = ErrMsg & vbNewLine & ErrLocation
            End If
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
            LoadSolutionCtrlPrefDefaults(LocalUDT)
        End If
        FileClose(FileNum)

    End Sub
      
    ' Procedure:    ReadAdvancedSolutionControlFromFile
    ' 
    ' Description:  Reads INI File's advanced solution control data values for one input
    '               value in a heading section.
    ' Called By:    Read_INI_AdvancedSolutionControl
    Private Sub ReadAdvancedSolutionControlFromFile(ByRef LocalUDT As SolutionInfo, ByRef ErrLocation As String)

        Dim dummy As Integer
        Dim iFound As Integer
        Dim sFind As String
        Dim sValue As String

        Dim Err_Renamed As Integer

        Err_Renamed = 0
        iFound = 0
        ErrLocation = ""

        '-------------------------Variable Name - CheckRelaxResistance----------------------
        sFind = "CheckRelaxResistance"
        GetInputLine(sFind, iFound, sValue, ErrLocation) 'go to next line in file and get
        'value of Variable Name = Valye data.
        If (iFound = 0) And Err_Renamed Then Exit Sub
        ' Only a found key overwrites the field. A missing key keeps the value LocalUDT already
        ' had.
        If iFound > 0 Then
            LocalUDT.CheckRelaxResistance = CBoolean(sValue)
        End If

        '-------------------------Variable Name - ResistanceTol----------------------
        sFind = "ResistanceTol"
        GetInputLine(sFind, iFound, sValue, ErrLocation) 'go to next line in file and get
        'value of Variable Name = Valye data.
        If (iFound = 0) And Err_Renamed Then Exit Sub
        If iFound > 0 Then
            ' CSingle parses using the current culture's decimal separator and throws on text that
            ' is not a number.
            LocalUDT.ResistanceTol = CSingle(sValue)
        End If


        '-------------------------Variable Name - DisableEnthalpyMatchLogic----------------------

        sFind = "DisableEnthalpyMatchLogic"
        GetInputLine(sFind, iFound, sValue, ErrLocation) 'go to next line in file and get
        'value of Variable Name = Valye data.
        If (iFound = 0) And Err_Renamed Then Exit Sub
        If iFound > 0 Then
            LocalUDT.DisableEnthalpyMatchLogic = CBoolean(sValue)
        End If

        '-------------------------Variable Name - UseImprovedStagStaticMethod
        sFind = "UseImprovedStagStaticMethod"

        GetInputLine(sFind, iFound, sValue, ErrLocation) 'go to next line in file and get
        'value of Variable Name = Valye data.
        If (iFound = 0) And Err_Renamed Then Exit Sub
        If iFound > 0 Then
            LocalUDT.UseImprovedStagStaticMethod = CBoolean(sValue)
        End If

        '-------------------------Variable Name - Pressure Min Allowed============================
        sFind = "PressureMinAllowed"

        GetInputLine(sFind, iFound, sValue, ErrLocation) 'go to next line in file and get
        'value of Variable Name = Valye data.
        If (iFound = 0) And Err_Renamed Then Exit Sub
        If iFound > 0 Then
            ' CSingle parses using the current culture's decimal separator and throws on text that
            ' is not a number.
            LocalUDT.PressureMinAllowed = CSingle(sValue)
        End If


    End Sub
    '========================================================================================
    ' Procedure:    Read_INI_AdvancedSolutionParameters_Impulse
    ' 
    ' Description:  Reads RENVEVIA Arrow's default io file to get the advanced solution parameters
    '               data, only for Impulse Spectrum Solutions
    ' Called By:    Read_ImpulseSolutionParameters in ImpulseModelIO.VB
    '               
    '========================================================================================
    Public Sub Read_INI_AdvancedSolutionParameters_Impulse(ByRef LocalUDT As TransientControlStyle)

        Dim j As Integer
        Dim k As Integer
        Dim Heading As String 'heading to look for
        Dim ErrLocation As String
        Dim ErrString As String
        Dim FileNum As Integer
        Dim Found As Integer
        Dim ErrMsg As String
        Dim DoRewind As Boolean
        Dim NoErrorReported As Boolean

        Heading = "[Advanced Solution Parameters]"
        ErrLocation = "Opening " & INI_FileName
        FileNum = FreeFile()
        FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Look for the heading
        DoRewind = False 'start from here
        NoErrorReported = False 'look forever
        LoadHeadingData(FileNum, Heading, Found, DoRewind, NoErrorReported)
        If Found = 0 Then
            ErrLocation = "Can't find heading " & Heading
        Else ' Read the heading parameters
            k = 0 ' no errors
            ReadAdvancedSolutionControlFromFile_Impulse(LocalUDT, ErrLocation)
            If (Len(ErrLocation) > 0) And k Then
                GoTo ErrHandler
            End If

            'Correctly finished section reading - close the file and exit
            FileClose(FileNum)
            Exit Sub

        End If
ErrHandler:
        If Not EOF(FileNum) Then
            'Report on the error and use default values
            ErrMsg = "Error reading " & INI_FileName & " custom advanced solution control parameters. "
            ErrMsg = ErrMsg & AFTAppName & " default advanced solution control parameters were used."
            If Len(ErrLocation) > 0 Then
                ErrMsg = ErrMsg & vbNewLine & ErrLocation
            End If
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)

        End If
        FileClose(FileNum)

    End Sub

    Private Sub ReadAdvancedSolutionControlFromFile_Impulse(ByRef LocalUDT As TransientControlStyle, ByRef ErrLocation As String)

        Dim dummy As Integer
        Dim iFound As Integer


        Dim Err_Renamed As Integer

        Err_Renamed = 0
        iFound = 0
        ErrLocation = ""


    End Sub

#End Region
#Region "GSC - Write"


    ''' <summary>
    ''' Rewrites the whole file through a temporary file, replacing only the [GSC Preferences]
    ''' section with GSCData's values. Other sections are copied trimmed.
    ''' </summary>
    Public Sub Write_INI_GSCPreferences()
        Dim i As Integer
        Dim InFileNum As Integer
        Dim OutFileNum As Integer
        Dim Temp As String
        Dim RecLoc As String
        Dim TempFileName As String
        Dim sData As String
        Dim PathType As CPathObj.pathtypeEnum

        PathType = CPathObj.pathtypeEnum.pathtypeINIFile
        TempFileName = GetTempFileName(PathType)
        RecLoc = "[GSC Preferences]"
        OutFileNum = FreeFile()
        ' Output mode creates the temporary file or empties it if it already exists.
        FileOpen(OutFileNum, TempFileName, OpenMode.Output)
        ' FreeFile is called only after the output file is open, so it returns a different number
        ' from OutFileNum.
        InFileNum = FreeFile()
        FileOpen(InFileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'copy the hole file until you get to the heading, then insert the heading first.
        Temp = ""
        ' Option Compare Text makes this comparison case-insensitive, and the line is trimmed
        ' first, so " [gsc preferences] " also ends the copy. The heading line itself is copied
        ' before the loop stops.
        Do Until Temp = RecLoc Or EOF(InFileNum)
            Temp = LineInput(InFileNum)
            Temp = Trim(Temp)
            PrintLine(OutFileNum, Temp)
        Loop
        ' If the heading never matched, the whole file has been copied. A blank line and the
        ' heading are then appended so the new values start their own section.
        If EOF(InFileNum) Then PrintLine(OutFileNum, " ") : PrintLine(OutFileNum, RecLoc)

        'write the data for the heading, skip what was in the old file
        WriteGSCPrefToFile(OutFileNum)

        ' put space between headings just like in the master
        PrintLine(OutFileNum, " ")
        ' Temp still holds the heading here, and the heading starts with "[". Without this reset
        ' the skip loop would stop at once and the old values would be copied after the new ones.
        Temp = ""
        ' This skips the old section's lines up to the next line starting with "[". Lines are not
        ' trimmed here, so an indented heading does not end the skip.
        Do Until (Left(Temp, 1)) = "[" Or EOF(InFileNum)
            Temp = LineInput(InFileNum)
        Loop

        If Not EOF(InFileNum) Then 'if the rest of the file has more headings and data in it add that.
            PrintLine(OutFileNum, Temp)

            'copy the rest of the old file
            Temp = ""
            Do Until EOF(InFileNum)
                ' Lines after the section are trimmed, so their indentation is not kept.
                Temp = LineInput(InFileNum)
                Temp = Trim(Temp)
                PrintLine(OutFileNum, Temp)
            Loop
        End If

        ' Both files are closed before FileCopy overwrites INI_FileName with the temporary copy.
        FileClose(OutFileNum)
        FileClose(InFileNum)

        'erase the original INI file and replace it with the new one
        FileCopy(TempFileName, INI_FileName)
        Kill(TempFileName)

        ' Make sure first backup copy of IO file occurs
        PathType = CPathObj.pathtypeEnum.pathtypeINIFile
        ' The backup is taken after the rewrite, so it holds the new preferences.
        BackupFile(PathType)
        Exit Sub
        'if the file doesn't exist no big deal
        FileClose(InFileNum)
        If Err.Number = 53 Then FileOpen(InFileNum, INI_FileName, OpenMode.Output) : FileClose(InFileNum) : Resume
        Cursor.Current = Cursors.Default
        sData = "Error updating initialization file GSC preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        MsgBox(sData, MsgBoxStyle.Information, AFTAppName)
        FileClose(OutFileNum)
        FileClose(InFileNum)
        If FileExists(TempFileName) = True Then Kill(TempFileName)

    End Sub


    Private Sub WriteGSCPrefToFile(ByRef FileNum As Integer)
        Dim indx As Integer

        For indx = 1 To GSCData.NumDOTCtrlData
            ' The keys are numbered from 1 to match the reader. With NumDOTCtrlData = 3, this
            ' writes "GSC Data1=", "GSC Data2=" and "GSC Data3=". With 0, the section gets only
            ' its heading.
            PrintLine(FileNum, "GSC Data" & ToSTR(indx) & "=" & CDecimalWrite(ToSTR(GSCData.DOTCtrlData(indx).ParamVal)))
        Next

    End Sub
#End Region
#Region " GSC PREFERENCES - Read"


    ''' <summary>
    ''' Fills LocalUDT from the [GSC Preferences] section. On a read problem away from end of file,
    ''' it warns and loads default optimization settings.
    ''' </summary>
    Public Sub Read_INI_GSCPreferences(ByRef LocalUDT As OptimizationInfo)
        Dim j As Integer
        Dim k As Integer
        Dim Heading As String 'heading to look for
        Dim ErrLocation As String
        Dim ErrString As String
        Dim FileNum As Integer
        Dim Found As Integer
        Dim ErrMsg As String
        Dim DoRewind As Boolean
        Dim NoErrorReported As Boolean

        Heading = "[GSC Preferences]"
        ErrLocation = "Opening " & INI_FileName
        FileNum = FreeFile()
        FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Look for the heading
        DoRewind = False 'start from here
        NoErrorReported = False 'look forever
        LoadHeadingData(FileNum, Heading, Found, DoRewind, NoErrorReported)
        If Found = 0 Then
            ErrLocation = "Can't find heading " & Heading
        Else ' Read the heading parameters
            k = 0 ' no errors
            ReadGSCPreferencesFromFile(LocalUDT, ErrLocation)
            If (Len(ErrLocation) > 0) And k Then
                GoTo ErrHandler
            End If

            'Correctly finished section reading - close the file and exit
            FileClose(FileNum)
            Exit Sub

        End If
ErrHandler:
        ' As above, reaching end of file skips both the warning and the defaults.
        If Not EOF(FileNum) Then
            'Report on the error and use default values
            ErrMsg = "Error reading " & INI_FileName & " custom GSC preferences. "
            ErrMsg = ErrMsg & AFTAppName & " default GSC preferences were used."
            If Len(ErrLocation) > 0 Then
                ErrMsg = ErrMsg & vbNewLine & ErrLocation
            End If
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
            LoadOptControlDefaults(GSCData, True, False, True)
        End If
        FileClose(FileNum)

    End Sub

    Private Sub ReadGSCPreferencesFromFile(ByRef LocalUDT As OptimizationInfo, ByRef ErrLocation As String)
        Dim Err_Renamed As Integer
        Dim sValue As String
        Dim indx As Integer
        
        Dim GSCHeading As String
        Dim iFound As Integer

        Err_Renamed = 0
        ErrLocation = ""

        'Read in NumDOTCtrlData GSC preference values.
        iFound = 0
        ' The count comes from LocalUDT, while the writer uses GSCData's count. Keys beyond this
        ' count are not read, and a count of 0 reads nothing.
        For indx = 1 To LocalUDT.NumDOTCtrlData
            GSCHeading = "GSC Data" & ToSTR(indx)
            GetInputLine(GSCHeading, iFound, sValue, ErrLocation) 'go to next line in file 
            If (iFound = 0) And Err_Renamed Then Exit Sub
            'and get value of Variable Name = Value data.
            If iFound > 0 Then
                LocalUDT.DOTCtrlData(indx).ParamVal = CDecimalRead(sValue)
            End If
        Next indx

    End Sub

#End Region

End Module
