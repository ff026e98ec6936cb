' Rewrites single sections of the program's INI file: the recent-fluids list, model data
' preferences, output preferences and parameter preferences. Each writer copies the INI file into
' a temporary file, writes a new body in place of one section, closes both files, copies the
' temporary file back over the INI file and calls BackupFile. Lines before the section header are
' copied trimmed, and the header is appended at the end if it is missing. The old body is skipped
' up to the next line starting with "[", and the rest is copied trimmed. UpdateControlAFT writes
' one search path into Control.aft through the Windows profile API instead, and the two enums feed
' BuildFilePath. Option Compare Text makes the plain string comparisons below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.C1Report
Imports C1.Win.C1FlexGrid


Partial Module IOFILES

#Region "FileType=INI"

    ''' <summary>
    ''' Replaces the [Recent Fluids] section with the NumRecentFluids entries held in
    ''' RecentFluidList. It uses Try/Catch where the three preference writers use On Error, and any
    ''' failure is shown to the user and leaves the INI file as it was.
    ''' </summary>
    Private Sub Write_INI_RecentFulids()
        Dim LineNum As Integer
        Dim SaveFlag As Boolean

        Dim i As Integer
        Dim InFileNum As Integer
        Dim OutFileNum As Integer
        Dim OutFileName As String
        Dim Line As String
        Dim PathObjtype As CPathObj.pathtypeEnum
        Dim NumTries As Integer

' Re-entry point for the single retry. The exception filter only catches a missing INI file on the
' first pass (NumTries = 1), so a second failure falls to the general Catch.
RetryLoop:
        Try
            NumTries = NumTries + 1
            PathObjtype = CPathObj.pathtypeEnum.pathtypeINIFile
            ' All writing goes to this temporary file, so the INI file is only replaced after the
            ' whole new content has been written.
            OutFileName = GetTempFileName(PathObjtype)
            OutFileNum = FreeFile()
            FileOpen(OutFileNum, OutFileName, OpenMode.Output)
            InFileNum = FreeFile()
            ' The INI file is opened shared for reading, so other readers are not locked out while
            ' the copy is built.
            FileOpen(InFileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        Catch exFNF As System.IO.FileNotFoundException When Not NumTries > 1
            ' The INI file does not exist yet. Both handles are closed, the partial temporary file
            ' is deleted, and an empty INI file is created so the retry can open it for input.
            FileClose(InFileNum)
            FileClose(OutFileNum)
            If FileExists(OutFileName) Then
                Kill(OutFileName)
            End If
            ' Opening in Output mode creates an empty file, which is closed at once.
            FileOpen(InFileNum, INI_FileName, OpenMode.Output)
            FileClose(InFileNum)
            GoTo RetryLoop
        Catch ex As Exception
            Dim ErrString As String = "Error updating initialization file recent file list. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                WriteDebugLineToFile("INI File error: " & ToSTR(Err.Number) & ", " & Err.Description)
                WriteDebugLineToFile("INI File path: " & INI_FileName)
            End If
            MsgBox(ErrString, MsgBoxStyle.Information, AFTAppName)
            FileClose(OutFileNum)
            FileClose(InFileNum)
            Err.Clear()
            If FileExists(OutFileName) Then
                Kill(OutFileName)
            End If
            Exit Sub
        End Try

        Try
            Line = ""
            ' Copies each line, trimmed, until the header is found, and writes the header itself
            ' too. For example, "[General]", "A=1", "[recent fluids]" copies all three lines and
            ' stops, since Option Compare Text matches the header regardless of case.
            Do Until Line = "[Recent Fluids]" Or EOF(InFileNum)
                Line = LineInput(InFileNum)
                Line = Trim(Line)
                PrintLine(OutFileNum, Line)
            Loop
            'At this point, the line has been found or we are at the end of the database
            If Line <> "[Recent Fluids]" Then
                ' When the header was not found, a blank line and a new header are added at the end
                ' of the copy.
                PrintLine(OutFileNum, " ")
                ' The header was not found, so the whole file has already been copied and the new
                ' section goes at the end. An empty INI file gets just this section.
                PrintLine(OutFileNum, "[Recent Fluids]")
            End If
            'Save the data
            PrintLine(OutFileNum, "NumRecentFluids=" & NumRecentFluids)
            ' Each entry becomes "RecentN=" followed by six comma-joined fields, for example
            ' "Recent2=name,pressure,units,temperature,units,fluid". With NumRecentFluids = 0 only
            ' the count line is written. The list is read from index 1.
            For i = 1 To NumRecentFluids
                With RecentFluidList(i)
                    Line = "Recent" & i.ToString & "="
                    Line = Line & .Name
                    Line = Line & "," & .Pressure
                    Line = Line & "," & .PressureUnits
                    Line = Line & "," & .Temperature
                    Line = Line & "," & .TemperatureUnits
                    Line = Line & "," & .FluidString
                    PrintLine(OutFileNum, Line)
                End With
            Next i
            ' A blank separator line follows the new body.
            PrintLine(OutFileNum, " ")
            'Get to the next section of the file
            Line = ""
            ' Reads and drops the old section body. The raw, untrimmed line is tested, so only a
            ' line whose first character is "[" ends the skip.
            Do Until Left(Line, 1) = "[" Or EOF(InFileNum)
                Line = LineInput(InFileNum)
            Loop
            ' If no later section was found, the old section ran to the end of the file and
            ' nothing more is copied.
            If Left(Line, 1) = "[" Then
                PrintLine(OutFileNum, Line)
                Line = ""
                ' The remaining sections are copied trimmed, as the lines before the header were.
                Do Until EOF(InFileNum)
                    Line = LineInput(InFileNum)
                    Line = Trim(Line)
                    PrintLine(OutFileNum, Line)
                Loop
            End If
            ' Both handles are closed before FileCopy so the copy sees the fully flushed temporary
            ' file and the INI file is not held open.
            FileClose(OutFileNum)
            FileClose(InFileNum)
            Call FileCopy(OutFileName, INI_FileName)
            Call Kill(OutFileName)
            ' The backup is made from the INI file only after it has been replaced.
            Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Catch ex As Exception
            FileClose(InFileNum)
            ' Error 53 is Visual Basic's "file not found". An empty INI file is created here, but
            ' this path does not retry, and the update is still reported as not made.
            If Err.Number = 53 Then
                FileOpen(InFileNum, INI_FileName, OpenMode.Output)
                FileClose(InFileNum)
            End If
            Dim ErrString As String = "Error updating initialization file recent file list. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                WriteDebugLineToFile("INI File error: " & ToSTR(Err.Number) & ", " & Err.Description)
                WriteDebugLineToFile("INI File path: " & INI_FileName)
            End If
            MsgBox(ErrString, MsgBoxStyle.Information, AFTAppName)
            FileClose(OutFileNum)
            FileClose(InFileNum)
            Err.Clear()
            If FileExists(OutFileName) Then
                Kill(OutFileName)
            End If
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the fluid-model preferences section the same way as the recent-fluids list.
    ''' SaveMDPref writes the body. Errors raised in this method are handled and reported here, and
    ''' the update is not made.
    ''' </summary>
    Public Sub Write_INI_MDPref()
        Dim LineNum As Integer
        Dim SaveFlag As Boolean
        Dim OutFileNum As Integer
        Dim InFileNum As Integer
        Dim OutFileName As String
        Dim Line As String
        Dim SectionHeader As String
        Dim MsgString As String
        Dim PathObjtype As CPathObj.pathtypeEnum

        ' Any runtime error in the body jumps to ErrorHandler, which decides between retrying and
        ' giving up.
        On Error GoTo ErrorHandler

        PathObjtype = CPathObj.pathtypeEnum.pathtypeINIFile
        OutFileName = GetTempFileName(PathObjtype)
        OutFileNum = FreeFile()
        FileOpen(OutFileNum, OutFileName, OpenMode.Output)
        InFileNum = FreeFile()
        FileOpen(InFileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        Line = ""
        ' The section of the model data preferences (the heading does not depend on the database
        ' asked).
        SectionHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldModelDataPref, False)
        ' The uppercased line is compared with the header exactly as GetDBSectionHeader returns
        ' it.
        Do Until ToUpperAFT(Line) = SectionHeader Or EOF(InFileNum)
            Line = LineInput(InFileNum)
            Line = Trim(Line)
            PrintLine(OutFileNum, Line)
        Loop
        'At this point, the line has been found or we are at the end of the database
        If ToUpperAFT(Line) <> SectionHeader Then
            PrintLine(OutFileNum, " ")
            PrintLine(OutFileNum, SectionHeader)
        End If
        'Save the data
        SaveMDPref(OutFileNum)
        ' The blank line separates the new body from the next section.
        PrintLine(OutFileNum, " ")
        'Get to the next section of the file
        Line = ""
        ' Old preference lines are skipped, unwritten, up to the next raw line starting with "[".
        Do Until Left(Line, 1) = "[" Or EOF(InFileNum)
            Line = LineInput(InFileNum)
        Loop
        If Left(Line, 1) = "[" Then
            PrintLine(OutFileNum, Line)
            Line = ""
            Do Until EOF(InFileNum)
                Line = LineInput(InFileNum)
                Line = Trim(Line)
                PrintLine(OutFileNum, Line)
            Loop
        End If
        FileClose(OutFileNum)
        FileClose(InFileNum)
        ' Only at this point is the INI file overwritten, so an error before it leaves the INI
        ' file unchanged.
        Call FileCopy(OutFileName, INI_FileName)
        Call Kill(OutFileName)
        Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub
ErrorHandler:
        FileClose(InFileNum)
        ' A missing INI file is created empty, and Resume re-runs the statement that failed. The
        ' input open then succeeds, and the header is appended to the empty copy.
        If Err.Number = 53 Then
            FileOpen(InFileNum, INI_FileName, OpenMode.Output)
            FileClose(InFileNum)
            Resume
        End If
        ' For any other error the user is told, both handles are closed and the temporary file is
        ' deleted.
        MsgString = "Error updating initialization file model data preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
        FileClose(OutFileNum)
        FileClose(InFileNum)
        If FileExists(OutFileName) Then
            Kill(OutFileName)
        End If
        Exit Sub
    End Sub


    ''' <summary>
    ''' Replaces the output-model preferences section, with the body written by SaveOutputPref.
    ''' Errors are handled and reported here.
    ''' </summary>
    Public Sub Write_INI_OutputPref()
        Dim LineNum As Integer
        Dim SaveFlag As Boolean
        Dim OutFileNum As Integer
        Dim InFileNum As Integer
        Dim OutFileName As String
        Dim Line As String
        Dim SectionHeader As String
        Dim PathObjtype As CPathObj.pathtypeEnum
        Dim MsgString As String

        On Error GoTo ErrorHandler
        PathObjtype = CPathObj.pathtypeEnum.pathtypeINIFile
        OutFileName = GetTempFileName(PathObjtype)
        OutFileNum = FreeFile()
        FileOpen(OutFileNum, OutFileName, OpenMode.Output)
        InFileNum = FreeFile()
        FileOpen(InFileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        Line = ""
        ' Same procedure as the model data writer, but keyed on the output-control section header.
        SectionHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldOutputControl, False)
        Do Until ToUpperAFT(Line) = SectionHeader Or EOF(InFileNum)
            Line = LineInput(InFileNum)
            Line = Trim(Line)
            PrintLine(OutFileNum, Line)
        Loop
        'At this point, the line has been found or we are at the end of the database
        If ToUpperAFT(Line) <> SectionHeader Then
            PrintLine(OutFileNum, " ")
            PrintLine(OutFileNum, SectionHeader)
        End If
        'Save the data
        SaveOutputPref(OutFileNum)
        PrintLine(OutFileNum, " ")
        'Get to the next section of the file
        Line = ""
        Do Until Left(Line, 1) = "[" Or EOF(InFileNum)
            Line = LineInput(InFileNum)
        Loop
        ' When a later section exists, its header line is written untrimmed and everything after
        ' it is copied trimmed.
        If Left(Line, 1) = "[" Then
            PrintLine(OutFileNum, Line)
            Line = ""
            Do Until EOF(InFileNum)
                Line = LineInput(InFileNum)
                Line = Trim(Line)
                PrintLine(OutFileNum, Line)
            Loop
        End If
        FileClose(OutFileNum)
        FileClose(InFileNum)
        Call FileCopy(OutFileName, INI_FileName)
        Call Kill(OutFileName)
        Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub
ErrorHandler:
        FileClose(InFileNum)
        ' A missing INI file is created empty and the failing statement is retried through Resume.
        If Err.Number = 53 Then
            FileOpen(InFileNum, INI_FileName, OpenMode.Output)
            FileClose(InFileNum)
            Resume
        End If
        MsgString = "Error updating initialization file output preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        ' Unlike the model data handler, this one also logs the error and the INI path when debug
        ' output is redirected to a file.
        If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
            WriteDebugLineToFile("INI File error: " & ToSTR(Err.Number) & ", " & Err.Description)
            WriteDebugLineToFile("INI File path: " & INI_FileName)
        End If
        MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
        FileClose(OutFileNum)
        FileClose(InFileNum)
        If FileExists(OutFileName) Then
            Kill(OutFileName)
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Stores the full path of PathObj(UpdateParameter) under its keyword in the "SEARCH PATHS"
    ''' section of Control.aft. UpdateParameter is only read here.
    ''' </summary>
    Public Sub UpdateControlAFT(ByRef UpdateParameter As Integer)
        Dim FileHandle As Integer
        Dim MsgString As String
        Dim Retval As Integer
        Dim ControlAFTFilePath As String

        FileHandle = FreeFile()

        ' The user's own copy of Control.aft is tried first, then the copy in the program folder.
        ControlAFTFilePath = CodeBase.BuildFilePath("Control.aft", eFileScopeType.UserProject, eSearchScope.SearchTopDown)
        If (FileExists(ControlAFTFilePath) = False) Then ControlAFTFilePath = CodeBase.BuildFilePath("Control.aft", eFileScopeType.ProjectDirectory, eSearchScope.SearchTopDown)
        ' With neither copy present, an empty Control.aft is created in the program folder so the
        ' profile write has a target.
        If (FileExists(ControlAFTFilePath) = False) Then
            ControlAFTFilePath = CodeBase.BuildFilePath("Control.aft", eFileScopeType.ProjectDirectory, eSearchScope.SearchTopDown)
            FileOpen(FileHandle, ControlAFTFilePath, OpenMode.Output)
            FileClose(FileHandle)
        End If

        With PathObj(UpdateParameter)
            ' The Windows profile API returns zero when the write fails, which triggers the
            ' warning message.
            Retval = WritePrivateProfileString("SEARCH PATHS", .FileKeyWord, .FullPathString, ControlAFTFilePath)
            If Retval = 0 Then
                MsgString = "Updating CONTROL.AFT failed - this is typically caused by a write protected file."
                MsgBox(MsgString, MsgBoxStyle.Exclamation, AFTAppName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Replaces the parameter-model preferences section, with the body written by SaveParamPref.
    ''' Errors are handled and reported here.
    ''' </summary>
    Public Sub Write_INI_ParamPref()
        Dim LineNum As Integer
        Dim SaveFlag As Boolean
        Dim OutFileNum As Integer
        Dim InFileNum As Integer
        Dim OutFileName As String
        Dim Line As String
        Dim SectionHeader As String
        Dim PathObjtype As CPathObj.pathtypeEnum
        Dim MsgString As String

        On Error GoTo ErrorHandler

        PathObjtype = CPathObj.pathtypeEnum.pathtypeINIFile
        OutFileName = GetTempFileName(PathObjtype)
        OutFileNum = FreeFile()
        FileOpen(OutFileNum, OutFileName, OpenMode.Output)
        InFileNum = FreeFile()
        FileOpen(InFileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        Line = ""
        ' Same procedure as the model data writer, but keyed on the parameter-preferences section
        ' header.
        SectionHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldParameterPref, False)
        Do Until ToUpperAFT(Line) = SectionHeader Or EOF(InFileNum)
            Line = LineInput(InFileNum)
            Line = Trim(Line)
            PrintLine(OutFileNum, Line)
        Loop
        'At this point, the line has been found or we are at the end of the database
        If ToUpperAFT(Line) <> SectionHeader Then
            PrintLine(OutFileNum, " ")
            PrintLine(OutFileNum, SectionHeader)
        End If
        'Save the data
        SaveParamPref(OutFileNum)
        PrintLine(OutFileNum, " ")
        'Get to the next section of the file
        Line = ""
        ' Old parameter lines are skipped, unwritten, up to the next raw line starting with "[".
        Do Until Left(Line, 1) = "[" Or EOF(InFileNum)
            Line = LineInput(InFileNum)
        Loop
        If Left(Line, 1) = "[" Then
            PrintLine(OutFileNum, Line)
            Line = ""
            Do Until EOF(InFileNum)
                Line = LineInput(InFileNum)
                Line = Trim(Line)
                PrintLine(OutFileNum, Line)
            Loop
        End If
        FileClose(OutFileNum)
        FileClose(InFileNum)
        ' The INI file is replaced only after both handles are closed.
        Call FileCopy(OutFileName, INI_FileName)
        Call Kill(OutFileName)
        Call BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Exit Sub
ErrorHandler:
        FileClose(InFileNum)
        ' Error 53 means the file was not found. An empty INI file is created and Resume repeats
        ' the failing open.
        If Err.Number = 53 Then
            FileOpen(InFileNum, INI_FileName, OpenMode.Output)
            FileClose(InFileNum)
            Resume
        End If
        MsgString = "Error updating initialization file parameter preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
        ' This handler, like the model data one, does not write to the debug log.
        MsgBox(MsgString, MsgBoxStyle.Information, AFTAppName)
        FileClose(OutFileNum)
        FileClose(InFileNum)
        If FileExists(OutFileName) Then
            Kill(OutFileName)
        End If
        Exit Sub
    End Sub


#End Region
    ' Where BuildFilePath looks for a file: the user's own copy (the user's data folder) or the one
    ' beside the program.
    Public Enum eFileScopeType
        ''' <summary>
        ''' Each member takes its value from a PathsEnum root, so a scope value carries the same
        ''' number as that root.
        ''' </summary>
        UserProject = PathsEnum.UserAppDataRoot
        ProjectDirectory = PathsEnum.AppDirPath
    End Enum

    ' How the folders are searched: from the top folder down (BuildFilePath's plain folders).
    Public Enum eSearchScope
        ''' <summary>
        ''' The only search mode, with value zero.
        ''' </summary>
        SearchTopDown = 0
    End Enum

End Module
