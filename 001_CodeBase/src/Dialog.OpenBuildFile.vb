' Loads a saved model text file into the application one section at a time, in a fixed order,
' while the status bar shows each step. The [APPLICATION] header is read first and decides the
' path taken: a file from another application is handed to ConvertFileOnReadIn, a file from a
' later version asks the user first, and a file of this application is read here. The header, the
' scenario manager and the starting scenario are required, and any failure in them jumps to
' ReadError, which clears the model. Preferences, annotations, sizing lists and similar sections
' are optional, and their read errors are reported without stopping the load. GetInputLine and
' ReadHeaderFlag look up keys in whatever section NEWLoadHeadingData loaded last, so each lookup
' must come right after its section is loaded.
Option Strict Off
Option Explicit On

Partial Module Dialog

    ''' <summary>
    ''' Reads the model file ProjectPathName into the (cleared) model: the counterpart of
    ''' SaveBuildFile, section by section. Files of another application go to
    ''' ConvertFileOnReadIn; older files of this application are converted by the scenario reader.
    ''' ErrorNum is 0 when the model was loaded, 1 when the user declined to open the file, and -1
    ''' when the file could not be read and the model has been cleared.
    ''' </summary>
    Public Sub OpenBuildFile(ByRef ErrorNum As Integer)
        Dim FileNum As Integer
        Dim OpenErr As String
        Dim FirstLine As String
        Dim InputVal As String = ""
        Dim ErrMsg As String = ""
        Dim Heading As String
        Dim Message As String
        Dim VersionString As String = ""
        Dim LinePos As Integer
        Dim Length As Integer
        Dim AllRequired As Integer
        Dim OrigFileAppNum As appNumbers
        Dim OrigFileVer As Single
        Dim UseGSC, UseXTS, UseAPS, UseANS As Boolean
        Dim ErrorCode As Integer
        Dim ScenarioIndex As Integer
        Dim RefStr As String
        Dim Response As MsgBoxResult

        ' ErrorNum starts at 0 and keeps that value only if the load reaches the normal end; every
        ' early exit sets it to 1 or -1.
        ErrorNum = 0
        Cursor.Current = Cursors.WaitCursor

        FileNum = newFreeFile()
        ' NewFileOpen reports failure through a non-empty string rather than an exception, so the
        ' length check below decides the outcome.
        OpenErr = NewFileOpen(FileNum, ProjectPathName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)
        If Len(OpenErr) > 0 Then
            Cursor.Current = Cursors.Default
            Message = "Cannot open file " & ProjectPathName & "." & vbCrLf & vbCrLf & OpenErr
            Call ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            ErrorNum = -1
            Exit Sub
        End If

        ' The first line is "<APP> <VERSION> INPUT FILE".
        FirstLine = ""
        ' An empty file leaves FirstLine as "" and fails the test below. For a first line such as
        ' "<APP> 3.0 input file", the upper-cased last ten characters are "INPUT FILE", so the
        ' file passes.
        If Not NewEOF(FileNum) Then FirstLine = Trim(NewLineInput(FileNum))
        If Right(ToUpperAFT(FirstLine), 10) <> "INPUT FILE" Then
            Cursor.Current = Cursors.Default
            Message = "Input file is not an " & AFTAppName & " input file."
            Call ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Call NewFileClose(FileNum)
            ErrorNum = -1
            Exit Sub
        End If

        ' Application header: the version string tells the application and version that wrote
        ' the file, the flags the modules it used.
        Heading = "[APPLICATION]"
        Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
        ' A Length of 0 means the heading was not found. The header is required, so its absence
        ' goes to ReadError.
        If Length = 0 Then
            ErrMsg = "Can't find " & Heading & " heading"
            GoTo ReadError
        End If
        ' LinePos is reset to 0 before each key lookup, and GetInputLine leaves it at 0 when the
        ' key is absent. That is how a missing key is detected here and below.
        LinePos = 0
        Call GetInputLine("Version", LinePos, VersionString, ErrMsg)
        If LinePos = 0 Then GoTo ReadError
        OrigFileAppNum = GetAppNumber(VersionString)
        OrigFileVer = GetAppVersion(VersionString)
        ' The layer conversion of older models reads the file's version from these.
        OriginalFileAppNum = OrigFileAppNum
        OriginalFileVersion = OrigFileVer
        LinePos = 0
        Call GetInputLine("Original Version", LinePos, InputVal, ErrMsg)
        ' A file that has no "Original Version" key records its own version string as the
        ' original.
        If LinePos > 0 Then ProjectOrigAppVer = InputVal Else ProjectOrigAppVer = VersionString
        ' Clearing ErrMsg here stops a missing optional key from being reported later at
        ' ReadError.
        ErrMsg = ""
        UseGSC = ReadHeaderFlag("GSC Use")
        UseXTS = ReadHeaderFlag("XTS Use")
        UseAPS = ReadHeaderFlag("APS Use")
        UseANS = ReadHeaderFlag("ANS Use")

        If OrigFileAppNum <> GetAppNumber("") Then
            ' ErrorNum is passed on to ConvertFileOnReadIn, so for such files the result comes
            ' from that call; none of the later sections are read here.
            Call ConvertFileOnReadIn(FileNum, OrigFileAppNum, OrigFileVer, ErrorNum)
            Call NewFileClose(FileNum)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If OrigFileVer > GetAppVersion("") Then
            Cursor.Current = Cursors.Default
            Message = "Input file is from a later version of " & AFTAppName & " than " & Format(GetAppVersion(""), "#.0") & ", which you are currently running."
            Message = Message & " Thus the file format may not be consistent with " & AFTAppName & " " & Format(GetAppVersion(""), "#.0") & ". Do you want to try to open the file anyway?"
            Response = MsgBox(Message, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
            ' Declining to open counts as a user choice (1), not a read failure (-1), and the
            ' model is not cleared. Choosing Yes continues with the wait cursor restored.
            If Response = MsgBoxResult.No Then
                Call NewFileClose(FileNum)
                ErrorNum = 1
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
        End If

        ' A file written by the demo has "[SCENARIO  MANAGER]" (two blanks).
        If CheckForDemo2File(FileNum) > 0 Then
            Cursor.Current = Cursors.Default
            Message = "Cannot open file created in the " & AFTAppName & " Demo."
            Call ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Call NewFileClose(FileNum)
            ErrorNum = 1
            Exit Sub
        End If

        ' When the modules the file used cannot be set up, the model is cleared and -1 is returned
        ' without a message from this routine.
        If Not SetupNeededModules(UseGSC, UseXTS, False, UseAPS, UseANS, False) Then
            Call ClearModelObjects()
            Call NewFileClose(FileNum)
            Cursor.Current = Cursors.Default
            ErrorNum = -1
            Exit Sub
        End If

        ' Raw data sets come first because junctions and fluids refer to them.
        FORMMDI.displayStatus("Opening File - Raw Data Sets")
        RawDataManager.ReadAllRawDataSets(FileNum)

        FORMMDI.displayStatus("Opening File - Toolbox Preferences")
        Call ReadPrefSection(FileNum, 6)
        FORMMDI.displayStatus("Opening File - Print Page Config")
        Call ReadPrefSection(FileNum, 23)
        FORMMDI.displayStatus("Opening File - Graph Format")
        Call ReadPrefSection(FileNum, 21)
        FORMMDI.displayStatus("Opening File - Workspace Preferences")
        Call ReadPrefSection(FileNum, 5)
        FORMMDI.displayStatus("Opening File - Parameter Preferences")
        Call ReadPrefSection(FileNum, 7)
        FORMMDI.displayStatus("Opening File - Unit Preferences")
        Call ReadPrefSection(FileNum, 8)
        FORMMDI.displayStatus("Opening File - Model Data Preferences")
        ' Only the model data preferences receive the file's application and version, so that
        ' MDPrefRead can adapt values written by older files.
        Call ReadPrefSection(FileNum, 9, OrigFileAppNum, OrigFileVer)

        FORMMDI.displayStatus("Opening File - Annotations")
        ErrMsg = ""
        ' Optional sections follow a common pattern. A missing heading is skipped silently, and a
        ' read error is shown but the load continues.
        Call NEWLoadHeadingData(FileNum, "[ANNOTATIONS]", Length, False, False, True)
        If Length > 0 Then
            Call AnnotationMgr.ReadAllAnnotations(FileNum, ErrMsg, OrigFileAppNum, OrigFileVer)
            If Len(ErrMsg) > 0 Then Call DispErrMsg(ErrMsg)
        End If

        FORMMDI.displayStatus("Opening File - Bookmarks")
        ErrMsg = ""
        Call NEWLoadHeadingData(FileNum, "[BOOKMARKS]", Length, False, False, True)
        If Length > 0 Then
            Call Bookmarks.ReadAllBookmarks(FileNum, ErrMsg)
            If Len(ErrMsg) > 0 Then Call DispErrMsg(ErrMsg)
        End If

        FORMMDI.displayStatus("Opening File - Groups")
        ErrMsg = ""
        Call NEWLoadHeadingData(FileNum, "[GROUPS]", Length, False, False, True)
        If Length > 0 Then
            Call WkspGroups.ReadAllGroups(FileNum, ErrMsg)
            If Len(ErrMsg) > 0 Then Call DispErrMsg(ErrMsg)
        End If

        FORMMDI.displayStatus("Opening File - Design Alerts")
        ErrMsg = ""
        Call NEWLoadHeadingData(FileNum, "[DESIGN ALERTS]", Length, False, False, True)
        If Length > 0 Then
            Call DesignAlertMgr.ReadAllDesignAlerts(FileNum, ErrMsg)
            If Len(ErrMsg) > 0 Then Call DispErrMsg(ErrMsg)
        End If

        FORMMDI.displayStatus("Opening File - Graph Groups")
        CGraphGroup.ReadAllGraphGroups(FileNum)

        FORMMDI.displayStatus("Opening File - Graph List Items")
        CGraphSet.ReadAllGraphSets(FileNum)
        FORMMDI.GraphList.GraphStateLoadList(-1)

        ' The [GSC DATA] section is read only when GSCEnabled is set; otherwise it is left unread.
        If GSCEnabled Then
            FORMMDI.displayStatus("Opening File - GSC Data")
            ErrMsg = ""
            Call NEWLoadHeadingData(FileNum, "[GSC DATA]", Length, False, False, True)
            If Length > 0 Then
                Call GSCManager.ReadAllData(FileNum, ErrMsg)
                If Len(ErrMsg) > 0 Then Call DispErrMsg(ErrMsg)
            End If
        End If

        FORMMDI.displayStatus("Opening File - Pipe Sizing Parameters")
        ' ErrMsg is set to a description of the step before the read. ReadConstraintSection shows
        ' that text if the constraint sets fail to read.
        ErrMsg = "Reading Pipe Sizing Parameters"
        ErrorCode = 0
        Call NEWFindHeading(FileNum, "[PIPE SIZE RANGES]", ErrorCode, False, False)
        If ErrorCode = 0 Then
            ' The count is reset before reading, so the file's size ranges replace the project's
            ' ranges instead of being added to them. When the heading is absent, the current
            ' ranges are kept.
            NumberOfProjectPipeSizeRanges = 0
            Call ReadPipeSizeRangesFromFile(FileNum, OrigFileAppNum, OrigFileVer)
        End If
        Call ReadConstraintSection(FileNum, "[PIPE CONSTRAINT SETS]", PipeConstraints, ErrMsg)

        FORMMDI.displayStatus("Opening File - Control Valve Sizing Parameters")
        ErrMsg = "Reading Control Valve Sizing Parameters"
        ErrorCode = 0
        Call NEWFindHeading(FileNum, "[CONTROL VALVE LISTS]", ErrorCode, False, False)
        If ErrorCode = 0 Then
            NumberOfProjectCVLists = 0
            Call ReadCVListsFromFile(FileNum)
        End If
        Call ReadConstraintSection(FileNum, "[CONTROL VALVE CONSTRAINT SETS]", CVConstraints, ErrMsg)

        FORMMDI.displayStatus("Opening File - Pump Sizing Parameters")
        ErrMsg = "Reading Pump Sizing Parameters"
        ErrorCode = 0
        Call NEWFindHeading(FileNum, "[PUMP LISTS]", ErrorCode, False, False)
        If ErrorCode = 0 Then
            NumberOfProjectPumpLists = 0
            Call ReadPumpListsFromFile(FileNum)
        End If
        Call ReadConstraintSection(FileNum, "[PUMP CONSTRAINT SETS]", PumpConstraints, ErrMsg)

        FORMMDI.displayStatus("Opening File - Junction Sizing Parameters")
        ErrMsg = "Reading Junction Sizing Parameters"
        ErrorCode = 0
        Call NEWFindHeading(FileNum, "[JUNCTION LISTS]", ErrorCode, False, False)
        If ErrorCode = 0 Then
            NumberOfProjectJctLists = 0
            Call ReadJctListsFromFile(FileNum)
        End If
        Call ReadConstraintSection(FileNum, "[JUNCTION CONSTRAINT SETS]", JctConstraints, ErrMsg)

        ' The scenario manager holds the scenarios with their pipes and junctions.
        FORMMDI.displayStatus("Opening File - Scenario Manager Parameters")
        ErrMsg = "Reading Scenario Manager Parameters"
        Heading = "[SCENARIO MANAGER]"
        Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
        ' The scenario manager is required. Without it the load fails and the model is cleared.
        If Length = 0 Then
            ErrMsg = "Can't find " & Heading & " heading"
            GoTo ReadError
        End If
        AllRequired = 0
        ErrMsg = ""
        Call ScenarioMgr.ScenarioManagerRead(FileNum, OrigFileAppNum, OrigFileVer, AllRequired, ErrMsg)
        If Len(ErrMsg) > 0 Then GoTo ReadError
        ErrorCode = ScenarioMgr.ReadAllScenarios(FileNum, OrigFileAppNum, OrigFileVer)
        ' A cancel during the scenario read is treated like declining the file (ErrorNum 1), but
        ' the partly read model is cleared. Any other non-zero code is a read failure.
        If ErrorCode = ERROR_CANCELLED_OPENING_IMPORT Then
            Call ClearModelObjects()
            Call NewFileClose(FileNum)
            Cursor.Current = Cursors.Default
            ErrorNum = 1
            Exit Sub
        ElseIf ErrorCode <> 0 Then
            ErrMsg = "Reading Scenario Parameters"
            GoTo ReadError
        End If
        ScenarioMgr.ClearDuplicateOutFiles()

        ' No scenario may hold more pipes than allowed.
        For ScenarioIndex = 1 To ScenarioMgr.NumScenarios
            If ScenarioMgr.Scenario(ScenarioIndex).NumScenarioPipesTotal > MaxAllowedPipes Then
                ErrMsg = "The file contains one or more scenarios which exceeds the maximum number of pipes allowed (Max = " & ToSTR(MaxAllowedPipes) & ")."
                GoTo ReadError
            End If
        Next

        FORMMDI.displayStatus("Opening File - User Fittings & Losses")
        COMPDATA.AddLossMgr.ReadUsedLosses(FileNum)

        FORMMDI.displayStatus("Opening File - Raw Data References")
        RawDataManager.ReadRawDataReferences(FileNum)

        ' The scenario current at saving (the file's Starting Scenario) is the one shown after
        ' opening; the base scenario (the first) when the file names none.
        With ScenarioMgr
            ' For example, with 5 scenarios, an InitialScenarioNum of 0 or 7 falls back to
            ' Scenario(1), while 3 selects Scenario(3).
            If .InitialScenarioNum >= 1 And .InitialScenarioNum <= .NumScenarios Then RefStr = .Scenario(.InitialScenarioNum).FullPath Else RefStr = .Scenario(1).FullPath
        End With
        ' SetScenario returns an error text instead of raising an error. A non-empty result means
        ' the starting scenario could not be made current.
        ErrMsg = ScenarioMgr.SetScenario(RefStr)
        If Len(ErrMsg) > 0 Then GoTo ReadError

        ' Read once the objects are in, without the last model's label, colour map and preset
        ' settings; a file without layers gets the base layer.
        FORMMDI.displayStatus("Opening File - Layers")
        Call LayerClearSettingsObjects()
        Call NEWLoadHeadingData(FileNum, "[Layer]", Length, False, False, True)
        ' Layers are read only after SetScenario, because the existing comment ties them to the
        ' objects already being loaded.
        If Length > 0 Then Call ReadAllLayers(FileNum, ErrMsg) Else Call InitializeLayers(False)
        FORMMDI.WorkspaceLayers.LoadNodes()

        ErrMsg = "Reference Data"
        ErrorCode = 0
        Call LoadReference(FileNum, ErrorCode)

        Call NewFileClose(FileNum)
        ' The just-loaded model is marked as saved, so nothing is yet treated as changed since the
        ' file.
        OutputData.JustLoaded = True
        ModelSavedFlag = True
        ' The checklist shows whether the loaded model is defined.
        Call SetModelStatus(True, True, False)
        Cursor.Current = Cursors.Default
        ' The status bar ends the load by showing the name of the current scenario.
        FORMMDI.displayStatus(GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
        Exit Sub

' Every jump here happens after the file was opened, so the file is closed here. The model is
' cleared, so a partly read model never stays loaded.
ReadError:
        Cursor.Current = Cursors.Default
        Message = "An error occurred reading file into " & AFTAppName & "."
        ' A pending runtime error adds its description. The step text in ErrMsg is always
        ' appended, and it is empty when no step set it.
        If Err.Number > 0 Then
            Message = Message & vbCrLf & vbCrLf & Err.Description & vbCrLf
        End If
        Message = Message & vbCrLf & ErrMsg
        Call ShowMessage(Message, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Call ClearModelObjects()
        Call NewFileClose(FileNum)
        ErrorNum = -1
    End Sub

    ''' <summary>
    ''' A module flag ("GSC Use= -1") of the [APPLICATION] section, which must be the section last
    ''' loaded by NEWLoadHeadingData; False when absent.
    ''' </summary>
    Private Function ReadHeaderFlag(ByVal Name As String) As Boolean
        Dim LinePos As Integer = 0
        Dim InputVal As String = ""
        Dim ErrMsg As String = ""

        ' GetInputLine searches the section loaded last. Calling this after another section has
        ' been loaded would read the wrong data.
        Call GetInputLine(Name, LinePos, InputVal, ErrMsg)
        ' An absent key leaves LinePos at 0 and returns False. The error text from GetInputLine is
        ' discarded, so a missing flag is never reported.
        If LinePos > 0 Then Return CBoolean(InputVal)
        Return False
    End Function

    ''' <summary>
    ''' Reads one preference section written by SaveBuildFile (section ids of
    ''' CDatabaseObject.GetDBSectionHeader). A missing or unreadable section takes the defaults.
    ''' </summary>
    Private Sub ReadPrefSection(ByVal FileNum As Integer, ByVal SectionID As Integer, Optional ByVal OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByVal OrigFileVer As Single = 0)
        Dim Heading As String
        Dim Length As Integer
        Dim AllRequired As Integer
        Dim ErrMsg As String = ""

        ' The heading text comes from DatabaseObj(1), so the file's section names match those
        ' written by the save code.
        Heading = DatabaseObj(1).GetDBSectionHeader(SectionID, False)
        Call NEWLoadHeadingData(FileNum, Heading, Length, False, False, True)
        ' A missing heading only sets ErrMsg and does not return early, so sections 5, 7 and 8
        ' still fall into the defaults handling below.
        If Length = 0 Then
            ErrMsg = "Can't find " & Heading & " heading"
        Else
            AllRequired = 0
            Select Case SectionID
                Case 5
                    Call WorkspacePrefRead(AllRequired, ErrMsg)
                    Call WorkspaceFlowSymbolRead(AllRequired, ErrMsg)
                Case 6
                    Call ToolboxPrefRead(AllRequired, ErrMsg)
                Case 7
                    Call ParamPrefRead(AllRequired, ErrMsg)
                Case 8
                    Call UnitPrefRead(AllRequired, ErrMsg, False)
                    ' When the unit read for PreferredUnits(24) is not a known unit, "seconds" is
                    ' used instead, so the parameter never keeps an unknown unit.
                    If UnitsExist(ParameterData.PreferredUnits(24)) = False Then
                        ParameterData.PreferredUnits(24) = "seconds"
                    End If
                Case 9
                    Call MDPrefRead(AllRequired, ErrMsg, OrigFileAppNum, OrigFileVer)
                Case 21
                    Call GraphPreferencesRead(AllRequired, ErrMsg)
                Case 23
                    Call PrintPageConfigRead(ErrMsg)
            End Select
        End If

        ' Only the workspace (5), parameter (7) and unit (8) sections show the error and reload
        ' their defaults. Errors in sections 6, 9, 21 and 23 are not reported, and their settings
        ' stay as far as they were read. For example, a file without the workspace heading shows
        ' "Can't find ... heading" and then uses the workspace defaults.
        If Len(ErrMsg) > 0 Then
            Select Case SectionID
                Case 5
                    Call DispErrMsg(ErrMsg)
                    Call LoadWorkspacePrefDefaults()
                Case 7
                    Call DispErrMsg(ErrMsg)
                    Call LoadParamPrefDefaults()
                Case 8
                    Call DispErrMsg(ErrMsg)
                    Call LoadUnitPrefDefaults()
            End Select
        End If
    End Sub

    ''' <summary>Reads one set of sizing constraint sets when the file has its heading.</summary>
    Private Sub ReadConstraintSection(ByVal FileNum As Integer, ByVal Heading As String, ByVal Constraints As CConstraintManager, ByVal ErrMsg As String)
        Dim ErrorCode As Integer = 0

        ' A non-zero ErrorCode from NEWFindHeading means the heading is absent. In that case the
        ' existing constraint sets are kept untouched.
        Call NEWFindHeading(FileNum, Heading, ErrorCode, False, False)
        If ErrorCode = 0 Then
            ' The sets are cleared first, so the sets in the file replace the current ones instead
            ' of being added to them.
            Constraints.ClearAllSets()
            Call Constraints.ReadConstraintSetsFromFile(FileNum, ErrorCode)
            ' A read failure shows the caller's description text but does not stop the load.
            ' Whatever sets were read before the failure are kept.
            If ErrorCode > 0 Then Call DispErrMsg(ErrMsg)
        End If
    End Sub

End Module
