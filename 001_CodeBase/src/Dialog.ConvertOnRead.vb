' Converts a project file saved by an earlier version or a related application into the running
' application's model, and writes graph data, graph images and preference lines out to files.
' ConvertFileOnReadIn is the only reader here. It confirms with the user, then reads the file
' section by section. Optional sections are skipped, damaged preference sections fall back to
' defaults, and scenario or reference failures go through one shared error exit. The Save routines
' reuse the main form's shared save dialog or write "Key= value" lines to an already open file
' number.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports DevExpress.XtraEditors

Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Module Dialog

#Region "Open and Save Data Files"

    ''' <summary>
    ''' ErrorFlag tells the caller what happened: 0 means converted, 1 means the user declined, and
    ''' -1 means the load failed and the model was cleared. LoadReference may also set ErrorFlag.
    ''' FileNum must already be open with headings loadable. Each NEWLoadHeadingData call positions
    ''' the reader on a section, and GetInputLine or the section readers then pick values from it.
    ''' </summary>
    Private Sub ConvertFileOnReadIn(ByVal FileNum As Integer, ByVal OrigFileAppNum As appNumbers, ByVal OrigFileVer As Single, ByRef ErrorFlag As Integer)
        'Load and convert a file from an earlier version.
        Dim Done As Boolean, UseAlloySFR As Boolean, UseMetalSxn As Boolean
        Dim UseSSL As Boolean, UsePFAN As Boolean
        Dim UseANS As Boolean, UseCST As Boolean, UseGSC As Boolean, UseXTS As Boolean
        Dim InputVal As String, InputString As String
        Dim Message, Heading, ErrMsg As String
        Dim BlankPos As Integer
        Dim FilePos As Long, Length As Long
        Dim Response As MsgBoxResult
        Dim ScenarioTotal As Integer, TempScenarioMgr As CScenarioManager
        Dim RefStr As String, ErrorCode As Integer

        ErrorFlag = 0
        FilePos = 0

        ' The article is chosen by application, e.g. "an " for Arrow or Impulse and "a "
        ' otherwise. Format "##.0" turns version 7 into "7.0".
        If OrigFileAppNum = appNumbers.appNumberArrow Or OrigFileAppNum = appNumbers.appNumberImpulse Then
            Message = "You are trying to open an " & GetAppNameFromNumber(OrigFileAppNum)
        Else
            Message = "You are trying to open a " & GetAppNameFromNumber(OrigFileAppNum)
        End If
        Message = Message & " " & Trim(Format(OrigFileVer, "##.0")) & " file in " & GetAppNameFromNumber(GetAppNumber(""))
        Message = Message & ". Some data may not be able to be converted. Do you want to continue?"
        Response = MsgBox(Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
        If Response = MsgBoxResult.No Then
            ErrorFlag = 1
            Exit Sub
        Else
            ' Reading the Application Header
            Heading = "[APPLICATION]"
            ' Each GetInputLine below reports a key as found only when FilePos comes back above
            ' zero. A missing key leaves its flag False. "APS Use" feeds UseAlloySFR and "ANS Use"
            ' feeds UseMetalSxn.
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 7 Then
                Call GetInputLine("CST Use", FilePos, InputVal, ErrMsg)
                If FilePos > 0 Then
                    UseCST = CBoolean(InputVal)
                Else : UseCST = False
                End If
            End If
            Call GetInputLine("GSC Use", FilePos, InputVal, ErrMsg)
            If FilePos > 0 Then
                UseGSC = CBoolean(InputVal)
            Else : UseGSC = False
            End If
            Call GetInputLine("XTS Use", FilePos, InputVal, ErrMsg)
            If FilePos > 0 Then
                UseXTS = CBoolean(InputVal)
            Else : UseXTS = False
            End If
            Call GetInputLine("SSL Use", FilePos, InputVal, ErrMsg)
            If FilePos > 0 Then
                UseSSL = CBoolean(InputVal)
            Else : UseSSL = False
            End If
            Call GetInputLine("PFA Use", FilePos, InputVal, ErrMsg)
            If FilePos > 0 Then
                UsePFAN = CBoolean(InputVal)
            Else : UsePFAN = False
            End If
            Call GetInputLine("APS Use", FilePos, InputVal, ErrMsg)
            If FilePos > 0 Then
                UseAlloySFR = CBoolean(InputVal)
            Else : UseAlloySFR = False
            End If
            Call GetInputLine("ANS Use", FilePos, InputVal, ErrMsg)
            If FilePos > 0 Then
                UseMetalSxn = CBoolean(InputVal)
            Else : UseMetalSxn = False
            End If
            ' If the modules the file needs cannot be set up, the model is cleared and the file
            ' closed before returning -1, and no error dialog is shown here.
            If Not SetupNeededModules(UseGSC, UseXTS, UseSSL, UseAlloySFR, UseMetalSxn, UsePFAN) Then
                Call ClearModelObjects()
                Call NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
                ErrorFlag = -1
                Exit Sub
            End If
            ' Read Raw Data Sets
            ErrMsg = "Reading Raw Data Sets"
            RawDataManager.ReadAllRawDataSets(FileNum)
            ' Reading Project Workspace Preferences
            Heading = DatabaseObj(1).GetDBSectionHeader(5, False)
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            ' A Length of zero means the heading was not found. Any non-empty ErrMsg after this
            ' block, from the readers or from the missing heading, shows the message and loads the
            ' workspace defaults.
            If Length > 0 Then
                Call WorkspacePrefRead(BlankPos, ErrMsg)
                Call WorkspaceFlowSymbolRead(BlankPos, ErrMsg)
            Else
                ErrMsg = "Can't find " & Heading & " heading"
            End If
            If Len(ErrMsg) > 0 Then
                Call DispErrMsg(ErrMsg)
                Call LoadWorkspacePrefDefaults()
            End If
            ' Reading Parameter Preferences
            Heading = DatabaseObj(1).GetDBSectionHeader(7, False)
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If Length > 0 Then
                Call ParamPrefRead(BlankPos, ErrMsg)
            Else
                ErrMsg = "Can't find " & Heading & " heading"
            End If
            If Len(ErrMsg) > 0 Then
                Call DispErrMsg(ErrMsg)
                Call LoadParamPrefDefaults()
            End If
            ' Reading Units Preferences
            Heading = DatabaseObj(1).GetDBSectionHeader(8, False)
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If Length > 0 Then
                Call UnitPrefRead(BlankPos, ErrMsg, False)
                ' After the units are read, slot 24 is checked. If it names a unit that does not
                ' exist, it is forced to "seconds" so later lookups find a known unit.
                If UnitsExist(ParameterData.PreferredUnits(24)) = False Then
                    ParameterData.PreferredUnits(24) = "seconds"
                End If
            Else
                ErrMsg = "Can't find " & Heading & " heading"
            End If
            If Len(ErrMsg) > 0 Then
                Call DispErrMsg(ErrMsg)
                Call LoadUnitPrefDefaults()
            End If
            ' Reading Annotations
            ErrMsg = "Reading Annotations"
            Heading = "[ANNOTATIONS]"
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If Length > 0 Then
                Call AnnotationMgr.ReadAllAnnotations(FileNum, ErrMsg, OrigFileAppNum, OrigFileVer)
                If Len(ErrMsg) > 0 Then
                    Call DispErrMsg(ErrMsg)
                End If
            End If
            ' Reading Bookmarks
            ErrMsg = "Reading Bookmarks"
            Heading = "[BOOKMARKS]"
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If Length > 0 Then
                Call Bookmarks.ReadAllBookmarks(FileNum, ErrMsg)
                If Len(ErrMsg) > 0 Then
                    Call DispErrMsg(ErrMsg)
                End If
            End If
            ' Reading Group data
            ErrMsg = "Reading Groups"
            Heading = "[GROUPS]"
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If Length > 0 Then
                Call WkspGroups.ReadAllGroups(FileNum, ErrMsg)
                If Len(ErrMsg) > 0 Then
                    Call DispErrMsg(ErrMsg)
                End If
            End If
            ' Reading Design Alerts
            ErrMsg = "Reading Design Alerts"
            Heading = "[DESIGN ALERTS]"
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If Length > 0 Then
                Call DesignAlertMgr.ReadAllDesignAlerts(FileNum, ErrMsg)
                If Len(ErrMsg) > 0 Then
                    Call DispErrMsg(ErrMsg)
                End If
                ' Runs only when the design alert section exists, after the read, so every loaded
                ' set is adjusted for the running application.
                DesignAlertMgr.MakeAllDASetsValidForApp()
            End If
            ' Reading Optimization Parameters
            ErrMsg = "Reading Pipe Sizing Parameters"
            Heading = "[PIPE SIZE RANGES]"
            ' NEWFindHeading reports a found heading as ErrorCode 0. Whenever the heading is
            ' present, the project range count is zeroed before reading, so file data replaces
            ' ranges already in memory.
            Call NEWFindHeading(FileNum, Heading, ErrorCode, False, False)
            If ErrorCode = 0 Then
                'Clear the local pipe size ranges for Arrow project files only.
                NumberOfProjectPipeSizeRanges = 0
                Call ReadPipeSizeRangesFromFile(FileNum, OrigFileAppNum, OrigFileVer)
            End If
            ' ErrorCode is reset before each search so a nonzero value from the previous search or
            ' read cannot hide a present heading.
            ErrorCode = 0
            Heading = "[PIPE CONSTRAINT SETS]"
            Call NEWFindHeading(FileNum, Heading, ErrorCode, False, False)
            If ErrorCode = 0 Then
                With PipeConstraints
                    .ClearAllSets()
                    ' A positive ErrorCode from the constraint read shows the current ErrMsg
                    ' label, "Reading Pipe Sizing Parameters". The load continues after the
                    ' message.
                    Call .ReadConstraintSetsFromFile(FileNum, ErrorCode)
                    If ErrorCode > 0 Then Call DispErrMsg(ErrMsg)
                End With
            End If
            ErrMsg = "Reading Control Valve Sizing Parameters"
            ErrorCode = 0
            Heading = "[CONTROL VALVE LISTS]"
            Call NEWFindHeading(FileNum, Heading, ErrorCode, False, False)
            If ErrorCode = 0 Then
                'Clear the local CV Lists for Arrow project files only.
                NumberOfProjectCVLists = 0
                Call ReadCVListsFromFile(FileNum) 'V7 and later
            End If
            ErrorCode = 0
            Heading = "[CONTROL VALVE CONSTRAINT SETS]"
            Call NEWFindHeading(FileNum, Heading, ErrorCode, False, False)
            If ErrorCode = 0 Then
                With CVConstraints
                    .ClearAllSets()
                    Call .ReadConstraintSetsFromFile(FileNum, ErrorCode)
                    If ErrorCode > 0 Then Call DispErrMsg(ErrMsg)
                End With
            End If
            ErrMsg = "Reading Junction Sizing Parameters"
            ErrorCode = 0
            Heading = "[JUNCTION LISTS]"
            Call NEWFindHeading(FileNum, Heading, ErrorCode, False, False)
            If ErrorCode = 0 Then
                'Clear the local JctLists for Arrow project files only.
                NumberOfProjectJctLists = 0
                Call ReadJctListsFromFile(FileNum)
            End If
            ErrorCode = 0
            Heading = "[JUNCTION CONSTRAINT SETS]"
            Call NEWFindHeading(FileNum, Heading, ErrorCode, False, False)
            If ErrorCode = 0 Then
                With JctConstraints
                    .ClearAllSets()
                    Call .ReadConstraintSetsFromFile(FileNum, ErrorCode)
                    If ErrorCode > 0 Then Call DispErrMsg(ErrMsg)
                End With
            End If
            ' Reading Scenario Manager Parameters
            ErrMsg = "Reading Scenario Manager Parameters"
            Heading = "[SCENARIO MANAGER]"
            Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
            If Length > 0 Then
                ' Scenario data is the one section whose failures abort the load. A parameter
                ' error or a nonzero result from the scenario conversion jumps to the shared error
                ' exit.
                Call ScenarioMgr.ScenarioManagerRead(FileNum, OrigFileAppNum, OrigFileVer, BlankPos, ErrMsg)
                If Len(ErrMsg) > 0 Then
                    Call DispErrMsg(ErrMsg)
                    GoTo ReadErrorGUI
                Else
                    ErrorCode = ScenarioMgr.ReadAndConvertAllScenarios(FileNum, OrigFileAppNum, OrigFileVer)
                    If ErrorCode <> 0 Then
                        ErrMsg = "Reading Scenario Parameters"
                        GoTo ReadErrorGUI
                    End If
                    'Clear duplicate output files, if any.
                    ScenarioMgr.ClearDuplicateOutFiles()
                End If
            End If
            ' No scenario may exceed the maximum number of pipes allowed.
            For ScenarioTotal = 1 To ScenarioMgr.NumScenarios
                ' Any single scenario over MaxAllowedPipes rejects the whole file. The model is
                ' cleared before the jump, and the error exit clears it again.
                If ScenarioMgr.Scenario(ScenarioTotal).NumScenarioPipesTotal > MaxAllowedPipes Then
                    ErrMsg = "The file contains one or more scenarios which exceeds the maximum number of pipes allowed (Max = " & ToSTR(MaxAllowedPipes) & ")."
                    Call ClearModelObjects()
                    ErrorCode = -1
                    GoTo ReadErrorGUI
                End If
            Next
            ' Read Unconverted Raw Data References, if any.
            ErrMsg = "Reading Raw Data References"
            RawDataManager.ReadRawDataReferences(FileNum)
            ' Scenario(1) is the base scenario. SetScenario returns an empty string on success,
            ' and anything else routes to the error branch with that text as the detail.
            RefStr = ScenarioMgr.Scenario(1).FullPath 'First Scenario is the base scenario
            ErrMsg = ScenarioMgr.SetScenario(RefStr)
            If Len(ErrMsg) = 0 Then
                ErrMsg = "Reference Data"
                Call LoadReference(FileNum, ErrorFlag)
                ' LoadReference reports failure through the same ErrorFlag, so -1 here takes the
                ' shared error exit before the file is closed.
                If ErrorFlag = -1 Then GoTo ReadErrorGUI
                Call FileClose(FileNum)
                Cursor.Current = Cursors.Default
                Message = "When the file is saved it will be in " & AFTAppNameVer & " format. "
                Message = Message & "Do you want to rename the file with .ARO extension?"
                Response = MsgBox(Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
                If Response = MsgBoxResult.Yes Then
                    ' The rename swaps the last three characters of the name, e.g. "Model.fth"
                    ' becomes "Model.aro". This assumes a three-letter extension. ModelSavedFlag
                    ' is cleared so the renamed project counts as unsaved.
                    ProjectName = Left(ProjectName, Len(ProjectName) - 3) & "aro"
                    ProjectPathName = Left(ProjectPathName, Len(ProjectPathName) - 3) & "aro"
                    ModelSavedFlag = False
                End If
                OutputData.JustLoaded = True
            Else
' Shared error exit, reached either from the Else branch or by GoTo. It shows one message, clears
' the model, closes the file and returns -1.
ReadErrorGUI:
                Cursor.Current = Cursors.Default
                Message = "An error occurred reading file into " & AFTAppName & "."
                ' The runtime error description is added only when a VB error is pending. ErrMsg
                ' always follows as the detail for the step that failed.
                If Err.Number > 0 Then
                    Message = Message & vbCrLf & vbCrLf & Err.Description & vbCrLf
                End If
                ' Add in line details if available.
                Message = Message & vbCrLf & ErrMsg
                Call ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                Call ClearModelObjects()
                Call FileClose(FileNum)
                ErrorFlag = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes four "Key= value" font lines to the open file. The size goes through CDecimalWrite so
    ''' the number is written in the form the reader expects.
    ''' </summary>
    Private Sub SaveFontPref(ByVal FileNum As Integer)
        PrintLine(FileNum, "Font Name= " & PrintFontName)
        PrintLine(FileNum, "Font Size= " & CDecimalWrite(ToSTR(PrintFontSize)))
        PrintLine(FileNum, "Font Bold= " & ToSTR(PrintFontBold))
        PrintLine(FileNum, "Font Italic= " & ToSTR(PrintFontItalic))
    End Sub


    ''' <summary>
    ''' A comma separator offers CSV first with a .csv default. Any other separator, tab by default,
    ''' offers text and data files. The graph grid data is converted to one string and written only
    ''' when the user confirms the dialog.
    ''' </summary>
    Public Sub SaveGraphDataDialog(Optional ByVal Separator As String = vbTab)
        'Call shared common dialog box to get the name of the file.
        Dim DialogResult As Windows.Forms.DialogResult
        Dim FileOut As System.IO.StreamWriter
        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Graph Data As"
            If Separator = "," Then
                .Filter = "csv (*.csv)|*.csv|Data (*.dat)|*.dat|Text (*.txt)|*.txt"
                .DefaultExt = "csv"
                .FileName = "*.csv"
            Else
                .Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat"
                .DefaultExt = "txt"
                .FileName = "*.txt"
            End If
            .FilterIndex = 1
            DialogResult = .ShowDialog()
        End With
        If DialogResult = Windows.Forms.DialogResult.OK Then
            ' The StreamWriter replaces any existing file, and OverwritePrompt has already asked
            ' the user about that.
            FileOut = New System.IO.StreamWriter(FORMMDI.CMDialogSave.FileName)
            FileOut.Write(CopyGraphDataToStr(FORMGraph.GRA_Data, Nothing, Separator, False))
            FileOut.Close()
        End If
    End Sub

    ''' <summary>
    ''' Exports the graph as an image. The format comes from the chosen filter, not the typed
    ''' extension. FilterIndex 3 makes JPEG the default.
    ''' </summary>
    Public Sub SaveGraphDialog()
        'Call shared common dialog box to get the name of the file.
        Dim DialogResult As Windows.Forms.DialogResult
        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Graph As"
            .Filter = "MetaFile (*.wmf)|*.wmf|Bitmap (*.bmp)|*.bmp|JPEG (*.jpg)|*.jpg|GIF (*.gif)|*.gif"
            .FilterIndex = 3
            .DefaultExt = "jpg"
            .FileName = "*.jpg"
            DialogResult = .ShowDialog()
        End With
        If DialogResult = Windows.Forms.DialogResult.OK Then
            ' FilterIndex is 1-based, so subtracting one indexes the format array, whose order
            ' matches the filter list. For example, picking "Bitmap (*.bmp)" (index 2) selects
            ' ImageFormat.Bmp.
            FORMGraph.GRA_Data.ExportToImage(FORMMDI.CMDialogSave.FileName, New System.Drawing.Imaging.ImageFormat() {System.Drawing.Imaging.ImageFormat.Wmf, System.Drawing.Imaging.ImageFormat.Bmp, System.Drawing.Imaging.ImageFormat.Jpeg, System.Drawing.Imaging.ImageFormat.Gif}(FORMMDI.CMDialogSave.FilterIndex - 1))
        End If
    End Sub

    ''' <summary>
    ''' Writes the model data display preferences as "Key= value" lines to an open file. Pipe
    ''' parameters come first, then one junction line per type valid for this application.
    ''' </summary>
    Public Sub SaveMDPref(ByVal FileNum As Integer)
        Dim JctTypeID As Integer
        Dim SaveString As String

        PrintLine(FileNum, "Pipe Parameters= " & GeneralPipeDataObj.BuildMDParams)
        ' Junction type IDs run from 1 to 29. Invalid types are skipped entirely, so the file has
        ' gaps in the "Junction Parameters(n)" numbering.
        For JctTypeID = 1 To 29
            If IsJctTypeValidForApp(JctTypeID) Then
                SaveString = "Junction Parameters(" & ToSTR(JctTypeID) & ")"
                PrintLine(FileNum, SaveString & "= " & AllJctTypeObj.BuildMDParams(JctTypeID))
            End If
        Next
        PrintLine(FileNum, "MDDisplayType= " & ToSTR(MDPref.MDDisplayType))
        ' The colour count is written first, followed by each colour in OLE form. For example, red
        ' and green give "MDScenario Colors= 2,255,65280". JctTypeID is reused here as the colour
        ' index.
        SaveString = "MDScenario Colors= " & ToSTR(MDPref.NumScenarioColors)
        For JctTypeID = 1 To MDPref.NumScenarioColors
            SaveString = SaveString & "," & ToSTR(ColorTranslator.ToOle(MDPref.ScenarioColors(JctTypeID)))
        Next
        PrintLine(FileNum, SaveString)
        SaveString = "GridHeaderColor= " & ToSTR(ColorTranslator.ToOle(MDPref.HeaderColor))
        PrintLine(FileNum, SaveString)
        SaveString = "GridFixedColumnColor= " & ToSTR(ColorTranslator.ToOle(MDPref.FixedColColor))
        PrintLine(FileNum, SaveString)
        ' Only this boolean goes through CBooleanWrite. The other settings below are written with
        ' ToSTR.
        SaveString = "ShowGridsBW= " & CBooleanWrite(ToSTR(MDPref.ShowGridsBW))
        PrintLine(FileNum, SaveString)
        PrintLine(FileNum, "MDChangeType= " & ToSTR(MDPref.DataChangeType))
        PrintLine(FileNum, "MDChangeColor= " & ToSTR(ColorTranslator.ToOle(MDPref.DataChangeColor)))
        PrintLine(FileNum, "PipeElevStyle= " & ToSTR(MDPref.PipeElevStyle))
        PrintLine(FileNum, "ShowJctCurveData= " & ToSTR(MDPref.ShowJctRawData))
        PrintLine(FileNum, "ShowDesignAlerts= " & ToSTR(MDPref.ShowDesignAlerts))
    End Sub

#End Region

End Module
