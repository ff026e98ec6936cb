' Translates the program's user-facing text into a selected language read from a sectioned
' language data file, and falls back to English whenever a file, heading or entry is missing.
' SetLanguageStrings is the loader: it opens the file through OpenLangFile, fills paired English
' and translated string tables with ReadSectionStrings, then rewrites the display texts of the
' global output parameter collections. GetLangString serves lookups from those tables at run time
' through GetNewString and fills lettered placeholders. UpdateLanguage ties this to the menus: it
' enables language choices by file presence, marks the current one, reloads and refreshes menu
' text. The file handle and file name are shared fields, so a second open replaces the handle of
' the first.
Option Strict Off
Option Explicit On
''' <summary>
''' One object holds the whole state: the current language code, the per-group lookup tables and the
''' handle of the file being read. Constructing it applies English at once (see New).
''' </summary>
Friend Class CLanguage 'holds language data - is created as a global class
    
    ''' <summary>
    ''' Name of the user-specified language file, used when the language code is 99; UpdateLanguage
    ''' checks that it is set and exists before offering it.
    ''' </summary>
    Public UserFileName As String 'name of user specified language file
    
    '--------------------------------------------------------------
    'private data holders
    Private mvarOutputLanguage As Integer
    ''' <summary>
    ''' Translated text tables, one per lookup group. After ReadSectionStrings redimensions them
    ''' they are 1-based; entry K translates English entry K of the matching mvarEng array, and the
    ''' matching mvarNum count tells GetNewString how many entries to scan.
    ''' </summary>
    Private mvarConstraints() As String
    Private mvarCostInfo() As String
    Private mvarGeneral() As String
    Private mvarGraphInfo() As String
    Private mvarHexInfo() As String
    Private mvarJctStatus() As String
    Private mvarJctType() As String
    Private mvarOptimization() As String
    Private mvarOverallValues() As String
    Private mvarPipeSpecs() As String
    Private mvarPumpInfo() As String
    Private mvarSolutionInfo() As String
    Private mvarSpecialValveInfo() As String
    Private mvarSystemChecks() As String
    Private mvarSystemProperties() As String
    Private mvarValveInfo() As String
    Private mvarTankInfo() As String
    Private mvarReservoirInfo() As String
    Private mvarPipeTransInfo() As String
    Private mvarPipeTransGraphInfo() As String
    Private mvarJctTransInfo() As String
    Private mvarEventMessages() As String
    Private mvarSlurryInfo() As String
    Private mvarStartupControl() As String
    Private mvarMenus() As String
    Private mvarResultsDiagram() As String
    Private mvarRightsMgmt() As String

    ''' <summary>
    ''' English keys, parallel to the translated arrays above; ReadSectionStrings redimensions both
    ''' arrays of a pair together so their indices line up.
    ''' </summary>
    Private mvarEngConstraints() As String
    Private mvarEngCostInfo() As String
    Private mvarEngGeneral() As String
    Private mvarEngGraphInfo() As String
    Private mvarEngHexInfo() As String
    Private mvarEngJctStatus() As String
    Private mvarEngJctType() As String
    Private mvarEngOptimization() As String
    Private mvarEngOverallValues() As String
    Private mvarEngPipeSpecs() As String
    Private mvarEngPumpInfo() As String
    Private mvarEngSolutionInfo() As String
    Private mvarEngSpecialValveInfo() As String
    Private mvarEngSystemChecks() As String
    Private mvarEngSystemProperties() As String
    Private mvarEngValveInfo() As String
    Private mvarEngTankInfo() As String
    Private mvarEngReservoirInfo() As String
    Private mvarEngPipeTransInfo() As String
    Private mvarEngJctTransInfo() As String
    Private mvarEngEventMessages() As String
    Private mvarEngSlurryInfo() As String
    Private mvarEngStartupControl() As String
    Private mvarEngMenus() As String
    Private mvarEngResultsDiagram() As String
    Private mvarEngRightsMgmt() As String

    ''' <summary>
    ''' Number of entries loaded per group. A missing section heading leaves it at 0, which turns
    ''' every lookup in that group into a trimmed echo of the English input.
    ''' </summary>
    Private mvarNumConstraints As Integer
    Private mvarNumCostInfo As Integer
    Private mvarNumGeneral As Integer
    Private mvarNumGraphInfo As Integer
    Private mvarNumHexInfo As Integer
    Private mvarNumJctStatus As Integer
    Private mvarNumJctType As Integer
    Private mvarNumOptimization As Integer
    Private mvarNumOverallValues As Integer
    Private mvarNumPipeSpecs As Integer
    Private mvarNumPumpInfo As Integer
    Private mvarNumSolutionInfo As Integer
    Private mvarNumSpecialValveInfo As Integer
    Private mvarNumSystemChecks As Integer
    Private mvarNumSystemProperties As Integer
    Private mvarNumValveInfo As Integer
    Private mvarNumTankInfo As Integer
    Private mvarNumReservoirInfo As Integer
    Private mvarNumPipeTransInfo As Integer
    Private mvarNumPipeTransGraphInfo As Integer
    Private mvarNumJctTransInfo As Integer
    Private mvarNumEventMessages As Integer
    Private mvarNumSlurryInfo As Integer
    Private mvarNumStartupControl As Integer
    Private mvarNumMenus As Integer
    Private mvarNumResultsDiagram As Integer
    Private mvarNumRightsMgmt As Integer

    '------------------------------------------------------------------------
    'local data
    Private FileName As String
    ''' <summary>
    ''' FileNum is the handle of the language file currently open and FileName, declared just above,
    ''' its resolved path; OpenLangFile, ReadSectionStrings, SetLanguageStrings, UpdateLanguage and
    ''' GetUserLanguage all read or replace them, and the warning messages quote FileName.
    ''' </summary>
    Private FileNum As Integer

    '------------------------------------------------------------------------
    'property procedures
    Public Property OutputLanguage() As Integer
        Get
            OutputLanguage = mvarOutputLanguage
        End Get
        Set(ByVal Value As Integer)
            ' Storing a new code reloads nothing; the tables and output texts change only when
            ' UpdateLanguage runs SetLanguageStrings.
            mvarOutputLanguage = Value
        End Set
    End Property

    '------------------------------------------------------------------------
    'private procedures
    Private Function GetNewString(ByRef EngString As String, ByRef EngLangString() As String, ByRef NewLangString() As String, ByRef NumStrings As Integer) As String

        'compares a string to the list of English long strings and returns the translated string if found
        Dim K As Integer

        ' Linear scan of entries 1 to NumStrings; index 0 of the tables is never used. With
        ' NumStrings 0 the body never runs and the input comes back trimmed.
        For K = 1 To NumStrings
            ' The comparison uses EngString exactly as passed, while the table keys were trimmed
            ' when loaded, so leading or trailing spaces from a caller prevent a match. When the
            ' same English key appears twice, the first one wins.
            If EngString = EngLangString(K) Then
                ' The translation was trimmed when loaded, so it is returned as stored; only the
                ' not-found path trims here.
                GetNewString = NewLangString(K)
                Exit Function
            End If
        Next K

        'not found, just return the input string
        GetNewString = Trim(EngString)

    End Function

    '------------------------------------------------------------------------
    'public procedures
    Public Function GetLangString(ByRef LangGroup As LangGroupEnum, ByRef EngString As String, Optional ByRef XXReplace As String = "", Optional ByRef YYReplace As String = "", Optional ByRef ZZReplace As String = "", Optional ByRef AAReplace As String = "", Optional ByRef BBReplace As String = "", Optional ByRef CCReplace As String = "") As String

        ' Looks up EngString in the table for LangGroup when a language other than English is
        ' active, then fills the placeholders xxxx, yyyy, zzzz and aaaa from the optional
        ' arguments (and bbbb, cccc). An empty argument leaves its placeholder in the text.
        Dim LangString As String

        ' Any positive code, 99 included, goes through the loaded tables. Example: with a language
        ' active and group GENERAL, "In" returns the entry whose key is "In", or "In" itself if
        ' the file has no such key.
        If mvarOutputLanguage > 0 Then
            ' Each group has its own pair of tables and count, so the group chooses which section
            ' of the language file answers and the same English word can translate differently in
            ' different groups.
            Select Case LangGroup
                Case LangGroupEnum.langgroupCONSTRAINTS
                    LangString = GetNewString(EngString, mvarEngConstraints, mvarConstraints, mvarNumConstraints)
                Case LangGroupEnum.langgroupCOST_INFO
                    LangString = GetNewString(EngString, mvarEngCostInfo, mvarCostInfo, mvarNumCostInfo)
                Case LangGroupEnum.langgroupGENERAL
                    LangString = GetNewString(EngString, mvarEngGeneral, mvarGeneral, mvarNumGeneral)
                Case LangGroupEnum.langgroupGRAPH_INFO
                    LangString = GetNewString(EngString, mvarEngGraphInfo, mvarGraphInfo, mvarNumGraphInfo)
                Case LangGroupEnum.langgroupHEX_INFO
                    LangString = GetNewString(EngString, mvarEngHexInfo, mvarHexInfo, mvarNumHexInfo)
                Case LangGroupEnum.langgroupJCT_STATUS
                    LangString = GetNewString(EngString, mvarEngJctStatus, mvarJctStatus, mvarNumJctStatus)
                Case LangGroupEnum.langgroupJCT_TYPE
                    LangString = GetNewString(EngString, mvarEngJctType, mvarJctType, mvarNumJctType)
                Case LangGroupEnum.langgroupOPTIMIZATION
                    LangString = GetNewString(EngString, mvarEngOptimization, mvarOptimization, mvarNumOptimization)
                Case LangGroupEnum.langgroupOVERALL_VALUES
                    LangString = GetNewString(EngString, mvarEngOverallValues, mvarOverallValues, mvarNumOverallValues)
                Case LangGroupEnum.langgroupPIPE_SPECS
                    LangString = GetNewString(EngString, mvarEngPipeSpecs, mvarPipeSpecs, mvarNumPipeSpecs)
                Case LangGroupEnum.langgroupPUMP_INFO
                    LangString = GetNewString(EngString, mvarEngPumpInfo, mvarPumpInfo, mvarNumPumpInfo)
                Case LangGroupEnum.langgroupSOLUTION_INFO
                    LangString = GetNewString(EngString, mvarEngSolutionInfo, mvarSolutionInfo, mvarNumSolutionInfo)
                Case LangGroupEnum.langgroupSPECIAL_VALVE_INFO
                    LangString = GetNewString(EngString, mvarEngSpecialValveInfo, mvarSpecialValveInfo, mvarNumSpecialValveInfo)
                Case LangGroupEnum.langgroupSYSTEM_CHECKS
                    LangString = GetNewString(EngString, mvarEngSystemChecks, mvarSystemChecks, mvarNumSystemChecks)
                Case LangGroupEnum.langgroupSYSTEM_PROPERTIES
                    LangString = GetNewString(EngString, mvarEngSystemProperties, mvarSystemProperties, mvarNumSystemProperties)
                Case LangGroupEnum.langgroupVALVE_INFO
                    LangString = GetNewString(EngString, mvarEngValveInfo, mvarValveInfo, mvarNumValveInfo)
                Case LangGroupEnum.langgroupTANK_INFO
                    LangString = GetNewString(EngString, mvarEngTankInfo, mvarTankInfo, mvarNumTankInfo)
                Case LangGroupEnum.langgroupEVENT_MESSAGES
                    LangString = GetNewString(EngString, mvarEngEventMessages, mvarEventMessages, mvarNumEventMessages)
                Case LangGroupEnum.langgroupSTARTUP_CONTROL
                    LangString = GetNewString(EngString, mvarEngStartupControl, mvarStartupControl, mvarNumStartupControl)
                Case LangGroupEnum.langgroupMENUS
                    LangString = GetNewString(EngString, mvarEngMenus, mvarMenus, mvarNumMenus)
                Case LangGroupEnum.langgroupRESULTS_DIAGRAM
                    LangString = GetNewString(EngString, mvarEngResultsDiagram, mvarResultsDiagram, mvarNumResultsDiagram)
                Case LangGroupEnum.langgroupRIGHTS_MANAGEMENT
                    LangString = GetNewString(EngString, mvarEngRightsMgmt, mvarRightsMgmt, mvarNumRightsMgmt)
            End Select
        Else
            ' English needs no table; trimming is the only change made to the input.
            LangString = Trim(EngString)
        End If

        'now do all possible substitutions
        If Len(XXReplace) > 0 Then LangString = ReplaceStringWithString(LangString, "xxxx", XXReplace, False)
        ' Substitutions run in the fixed order xxxx, yyyy, zzzz, aaaa, bbbb, cccc on the text
        ' built so far, so inserted text that contains a later placeholder is replaced too.
        ' Example: "Pipe xxxx connects to yyyy" with XXReplace "5" and YYReplace "J2" becomes
        ' "Pipe 5 connects to J2". Replacement happens after translation, so a translated string
        ' must keep the same placeholder codes.
        If Len(YYReplace) > 0 Then LangString = ReplaceStringWithString(LangString, "yyyy", YYReplace, False)
        If Len(ZZReplace) > 0 Then LangString = ReplaceStringWithString(LangString, "zzzz", ZZReplace, False)
        If Len(AAReplace) > 0 Then LangString = ReplaceStringWithString(LangString, "aaaa", AAReplace, False)
        If Len(BBReplace) > 0 Then LangString = ReplaceStringWithString(LangString, "bbbb", BBReplace, False)
        If Len(CCReplace) > 0 Then LangString = ReplaceStringWithString(LangString, "cccc", CCReplace, False)

        ' The result is exactly what the lookup and substitutions produced; nothing is trimmed
        ' after substitution.
        GetLangString = LangString

    End Function

    ''' <summary>
    ''' Runs from the constructor while mvarOutputLanguage still holds its default 0, so
    ''' SetLanguageStrings takes its English branch and resets the global output parameter
    ''' collections without touching any file.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        'set English as default language for strings
        Call SetLanguageStrings()

    End Sub

    Public Sub New()
        MyBase.New()
        ' Through SetLanguageStrings, construction dereferences PipeOutputParams and the other
        ' global output parameter collections, so they must already hold their objects when this
        ' class is created.
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Resolves the file for the current code and opens it on a fresh handle in FileNum.
    ''' ErrLocation doubles as the success signal: it is set first and cleared only after a
    ''' successful open, and SetLanguageStrings tests it. On either failure the user is warned, the
    ''' code goes back to 0 and the handle is closed.
    ''' </summary>
    Private Sub OpenLangFile(ByRef ErrLocation As String)

        Dim ErrString As String
        Dim Response As String

        ErrString = ""

        ' Set before anything else so that each early exit, a missing file included, leaves a
        ' non-empty value behind; the missing-file message also prints this text as its reason.
        ErrLocation = "Opening user language file"

        ' A handle is reserved even when the method returns for English just below.
        FileNum = newFreeFile()

        ' English has no file to open and ErrLocation stays non-empty; SetLanguageStrings calls
        ' this only for a non-zero code.
        If mvarOutputLanguage = 0 Then Return

        ' Each built-in code maps to a fixed data file name; code 99 takes UserFileName instead.
        If mvarOutputLanguage = 1 Then FileName = "FRENCH.DAT"
        If mvarOutputLanguage = 2 Then FileName = "SPANISH.DAT"
        If mvarOutputLanguage = 3 Then FileName = "GERMAN.DAT"
        If mvarOutputLanguage = 4 Then FileName = "ITALIAN.DAT"
        If mvarOutputLanguage = 5 Then FileName = "JAPANESE.DAT"
        If mvarOutputLanguage = 6 Then FileName = "CHINESE.DAT"
        If mvarOutputLanguage = 99 Then FileName = UserFileName

        ' The bare name becomes a full path here; that path is what the existence check and the
        ' warnings use.
        FileName = BuildFilePath(FileName, 1, 0)

        ' Existence is checked before opening so a missing file gets its own message rather than
        ' an open error.
        If FileExists(FileName) Then

            'file exists - try to open it
            ErrString = NewFileOpen(FileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, OpenAccess.Read)

            ' An empty result from NewFileOpen is treated as success; only then is ErrLocation
            ' cleared and the file left open for the readers.
            If Len(ErrString) = 0 Then
                ErrLocation = ""
            Else
                Response = "The following error occurred reading the file '" & FileName & "'" & vbNewLine
                Response = Response & ErrString & vbNewLine
                Response = Response & "English will be used."
                MsgBox(Response, MsgBoxStyle.Exclamation, AFTAppName)
                ' Dropping to English here makes the caller's ErrLocation check stop the load and
                ' restore the English texts.
                mvarOutputLanguage = 0
                NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
            End If

        Else
            'show error message if file does not exist
            Response = "The following error occurred reading the file '" & FileName & "'" & vbNewLine
            ' For a missing file the reason line is the ErrLocation text rather than an error
            ' returned by an open.
            Response = Response & ErrLocation & vbNewLine
            Response = Response & "English will be used."
            MsgBox(Response, MsgBoxStyle.Exclamation, AFTAppName)
            ' Same reset as for a failed open; the handle reserved above is released before
            ' returning.
            mvarOutputLanguage = 0
            NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Loads one "[Heading]" section of "English = translation" lines into a pair of parallel
    ''' tables and sets their count. NEWLoadHeadingData measures how many data lines the section
    ''' holds, NEWFindHeading positions the file at that heading, and exactly that many lines are
    ''' then read.
    ''' </summary>
    Private Sub ReadSectionStrings(ByRef Heading As String, ByRef EngLangString() As String, ByRef LangString() As String, ByRef NumDataLines As Integer)

        'reads translation strings for the desired section
        Dim ErrNumber As Integer
        Dim I As Integer
        Dim StringPos As Integer
        Dim ErrString As String
        Dim DataLine As String, LangTempString As String

        ' NumDataLines is ByRef, so the caller's count for the group is set here; a count of 0 is
        ' treated as a missing heading, and lookups in that group then fall back to English while
        ' the other groups stay translated.
        NEWLoadHeadingData(FileNum, Heading, NumDataLines, False, False, True)

        If NumDataLines = 0 Then
            ErrString = "Can't find " & Heading & " language file heading"
        Else
            ' Positions the read point at this heading so the line reads below take this section's
            ' lines.
            NEWFindHeading(FileNum, Heading, ErrNumber, False, False)
            StringPos = 0
            ' Both tables are resized together to the line count, discarding earlier contents;
            ' indices 1 to NumDataLines are filled and index 0 stays unused.
            ReDim EngLangString(NumDataLines)
            ReDim LangString(NumDataLines)
            For I = 1 To NumDataLines
                LangTempString = NewLineInput(FileNum)
                ' Only the first equals sign splits the line. Example: "Flow Rate = Debit" gives
                ' key "Flow Rate" and translation "Debit", while "a=b=c" gives key "a" and
                ' translation "b=c".
                StringPos = InStr(LangTempString, "=")
                ' A line with no equals sign, or one that starts with it, fills neither table slot
                ' but still counts toward the group's total.
                If StringPos > 1 Then
                    EngLangString(I) = Trim(Left(LangTempString, StringPos - 1))
                    ' Right takes the characters after the sign: for a 17-character line with the
                    ' sign at position 10 that is the last 7 characters.
                    LangString(I) = Trim(Right(LangTempString, Len(LangTempString) - StringPos))
                End If
            Next I
            ' Success returns here; the warning below is reached only when the heading is missing.
            Exit Sub
        End If

        ' The warning says English will be used, but only this group falls back; the language code
        ' is not changed here and the following sections are still read.
        DataLine = "The following error occurred reading the file '" & FileName & "'" & vbNewLine
        DataLine = DataLine & ErrString & vbNewLine
        DataLine = DataLine & "English will be used."
        MsgBox(DataLine, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    ''' <summary>
    ''' Returns the translation of EngString found through GetInputLine, or the trimmed English when
    ''' English is active, the entry is missing or its text is empty. LineNum is ByRef and receives
    ''' GetInputLine's line result, so a caller can also see whether the entry was found.
    ''' </summary>
    Private Function ReadLangString(ByRef EngString As String, ByRef LineNum As Integer) As String

        'returns translated string if available, otherwise return English string
        Dim LangTempString As String

        If mvarOutputLanguage > 0 Then
            Call GetInputLine(EngString, LineNum, LangTempString, "")
            ' A line number above 0 means the entry was found; an empty translation is handled the
            ' same as a missing one.
            If LineNum > 0 And Len(LangTempString) > 0 Then
                ReadLangString = LangTempString
            Else
                ReadLangString = Trim(EngString)
            End If
        Else
            ReadLangString = Trim(EngString)
        End If

    End Function

    ''' <summary>
    ''' Applies mvarOutputLanguage to everything at once. For English it copies the stored English
    ''' texts back into the ten global output parameter collections. For any other code it opens the
    ''' language file, loads the lookup groups, translates each output collection from its own
    ''' section, closes the file and returns. A failed open or a missing output heading resets the
    ''' code to 0 and calls this method again, so the English branch restores the texts.
    ''' </summary>
    Private Sub SetLanguageStrings()

        'called whenever the language changes and at program startup
        'default language is English
        Dim I, ErrNumber, NumData, NumArgs, ErrStatus As Integer
        Dim ErrString, LineIn, LineOut, DataLine As String
        Dim Args() As String
        Dim SVal As Object
        Dim TankName, TankNameEng As String
        Dim OutputParamObj As COutputParam

        ' The loop bounds below are the fixed sizes of each 1-based collection; the translation
        ' loops further down use the same bounds.
        If mvarOutputLanguage = 0 Then 'reset back to English

            ' For each parameter the control name, header, value-range text and description are
            ' copied back from their English copies; the header goes through SetHeaderText rather
            ' than a plain assignment.
            For I = 1 To 167
                OutputParamObj = PipeOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 66
                OutputParamObj = JctOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 46
                OutputParamObj = PumpSumOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 22
                OutputParamObj = HexSumOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 24
                OutputParamObj = ValveSumOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 14
                OutputParamObj = TankSumOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 16
                OutputParamObj = PipeOptOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 23
                OutputParamObj = CostReportOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            For I = 1 To 22
                OutputParamObj = PipeHTOutputParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .VRText = .VRTextENGLISH
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

            ' Internal pipe parameters carry no value-range text, so only three fields are
            ' restored.
            For I = 1 To 28
                OutputParamObj = PipeInternalParams(I)
                With OutputParamObj
                    .OutputCtrlName = .OutputCtrlNameENGLISH
                    Call .SetHeaderText(.HeaderTextENGLISH)
                    .Description = .DescriptionTextENGLISH
                End With
                OutputParamObj = Nothing
            Next I

        Else

            'read all data for this language
            Call OpenLangFile(ErrString)
            ' OpenLangFile clears ErrLocation only after a successful open. Any text left in it
            ' means the file is missing or failed to open, and nothing below may read from
            ' FileNum. OpenLangFile has then set the language back to English, whose output texts are
            ' restored, as after a missing output heading below.
            If Len(ErrString) > 0 Then
                ' The repeat call sees code 0 and takes the English branch, so it does not recurse
                ' again.
                If mvarOutputLanguage = 0 Then Call SetLanguageStrings()
                Exit Sub
            End If

            ' The lookup groups are loaded before any output section because the output loops
            ' below ask for "In", "Out", "Up", "Down", "Compressor/Fan" and "Tank" from the
            ' General and Junction Type groups. A missing group heading only warns; a missing
            ' output heading ends the load.
            Call ReadSectionStrings("[Constraints]", mvarEngConstraints, mvarConstraints, mvarNumConstraints)

            Call ReadSectionStrings("[Cost Info]", mvarEngCostInfo, mvarCostInfo, mvarNumCostInfo)

            Call ReadSectionStrings("[General]", mvarEngGeneral, mvarGeneral, mvarNumGeneral)

            Call ReadSectionStrings("[Graph Info]", mvarEngGraphInfo, mvarGraphInfo, mvarNumGraphInfo)

            Call ReadSectionStrings("[HEX Info]", mvarEngHexInfo, mvarHexInfo, mvarNumHexInfo)

            Call ReadSectionStrings("[Junction Status]", mvarEngJctStatus, mvarJctStatus, mvarNumJctStatus)

            Call ReadSectionStrings("[Junction Type]", mvarEngJctType, mvarJctType, mvarNumJctType)

            ' The [Sizing] heading fills the optimization group that GetLangString serves for
            ' langgroupOPTIMIZATION.
            Call ReadSectionStrings("[Sizing]", mvarEngOptimization, mvarOptimization, mvarNumOptimization)

            Call ReadSectionStrings("[Overall Values]", mvarEngOverallValues, mvarOverallValues, mvarNumOverallValues)

            Call ReadSectionStrings("[Pipe Specs]", mvarEngPipeSpecs, mvarPipeSpecs, mvarNumPipeSpecs)

            Call ReadSectionStrings("[Pump Info]", mvarEngPumpInfo, mvarPumpInfo, mvarNumPumpInfo)

            Call ReadSectionStrings("[Solution Info]", mvarEngSolutionInfo, mvarSolutionInfo, mvarNumSolutionInfo)

            Call ReadSectionStrings("[Special Valve Info]", mvarEngSpecialValveInfo, mvarSpecialValveInfo, mvarNumSpecialValveInfo)

            Call ReadSectionStrings("[System Checks]", mvarEngSystemChecks, mvarSystemChecks, mvarNumSystemChecks)

            Call ReadSectionStrings("[System Properties]", mvarEngSystemProperties, mvarSystemProperties, mvarNumSystemProperties)

            Call ReadSectionStrings("[Valve Info]", mvarEngValveInfo, mvarValveInfo, mvarNumValveInfo)

            Call ReadSectionStrings("[Tank Info]", mvarEngTankInfo, mvarTankInfo, mvarNumTankInfo)

            Call ReadSectionStrings("[Event Messages]", mvarEngEventMessages, mvarEventMessages, mvarNumEventMessages)

            Call ReadSectionStrings("[Startup Control]", mvarEngStartupControl, mvarStartupControl, mvarNumStartupControl)

            Call ReadSectionStrings("[Menus]", mvarEngMenus, mvarMenus, mvarNumMenus)

            Call ReadSectionStrings("[Results Diagram]", mvarEngResultsDiagram, mvarResultsDiagram, mvarNumResultsDiagram)

            Call ReadSectionStrings("[Rights Management]", mvarEngRightsMgmt, mvarRightsMgmt, mvarNumRightsMgmt)

            'read output params
            'junction output params
            NEWLoadHeadingData(FileNum, "[Junction Output]", NumData, False, False, True)

            ' Each output section sits inside the success branch of the one before, so a missing
            ' heading skips every later section and falls through to the warning at the end of the
            ' method.
            If NumData = 0 Then

                ErrString = "Can't find [Junction Output] language file heading"

            Else

                ' Each junction parameter is looked up by its English control name; GetInputLine
                ' reports a found entry through ErrNumber above 0 and returns its text in LineOut.
                For I = 1 To 66
                    OutputParamObj = JctOutputParams(I)
                    LineIn = OutputParamObj.OutputCtrlNameENGLISH
                    Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                    If ErrNumber > 0 Then
                        NumArgs = 4
                        ' ErrString is reset to a label naming the entry before the split, so a
                        ' parse problem reported by GetStringArray points at that entry.
                        ErrString = LineIn & " in language file"
                        ReDim Args(4)
                        ' GetStringArray splits LineOut into four fields, control name, header,
                        ' value-range text and description, in that order; ErrStatus 0 means the
                        ' split succeeded.
                        Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                        If ErrStatus = 0 Then
                            OutputParamObj.OutputCtrlName = Trim(Args(1))
                            'add the (+= In, - = out) to flows and allow for language files that have it
                            If I = 39 Then
                                ' Example: a header field "Flow" with no General translations for
                                ' In and Out gives "Flow", a new line, then "(+ = In, - = Out)".
                                ' The In and Out words come from the General group of LanguageObj.
                                OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                            Else
                                Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                            End If
                            OutputParamObj.VRText = Trim(Args(3))
                            OutputParamObj.Description = Trim(Args(4))
                        End If
                    End If
                    ' A parameter whose entry is missing or fails to split gets all its English
                    ' texts back, so a partial language file leaves a mix of translated and
                    ' English columns instead of text left over from an earlier language.
                    If ErrNumber = 0 Or ErrStatus > 0 Then
                        OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                        Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                        OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                        OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                    End If
                    OutputParamObj = Nothing
                Next I

                'pump output params
                NEWLoadHeadingData(FileNum, "[Pump Summary]", NumData, False, False, True)

                If NumData = 0 Then

                    ErrString = "Can't find [Pump Summary] language file heading"

                Else

                    For I = 1 To 46
                        OutputParamObj = PumpSumOutputParams(I)
                        LineIn = OutputParamObj.OutputCtrlNameENGLISH
                        Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                        If ErrNumber > 0 Then
                            NumArgs = 4
                            ErrString = LineIn & " in language file"
                            ReDim Args(4)
                            Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                            If ErrStatus = 0 Then
                                OutputParamObj.OutputCtrlName = Trim(Args(1))
                                'add the (+= In, - = out) to flows and allow for language files that have it
                                If I = 39 Then
                                    OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ =" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                                Else
                                    Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                End If
                                OutputParamObj.VRText = Trim(Args(3))
                                ' The "jjjj" marker in a pump description is filled with the
                                ' Junction Type translation of "Compressor/Fan", which is why that
                                ' group is loaded before the output sections.
                                SVal = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Compressor/Fan")
                                Args(4) = ReplaceStringWithString(Args(4), "jjjj", SVal, False)
                                OutputParamObj.Description = Trim(Args(4))
                            End If
                        End If
                        If ErrNumber = 0 Or ErrStatus > 0 Then
                            OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                            Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                            OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                            OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                        End If
                        OutputParamObj = Nothing
                    Next I

                    'hex output params
                    NEWLoadHeadingData(FileNum, "[HEX Summary]", NumData, False, False, True)

                    If NumData = 0 Then

                        ErrString = "Can't find [HEX Summary] language file heading"

                    Else

                        For I = 1 To 22
                            OutputParamObj = HexSumOutputParams(I)
                            LineIn = OutputParamObj.OutputCtrlNameENGLISH
                            Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                            If ErrNumber > 0 Then
                                NumArgs = 4
                                ErrString = LineIn & " in language file"
                                ReDim Args(4)
                                Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                If ErrStatus = 0 Then
                                    OutputParamObj.OutputCtrlName = Trim(Args(1))
                                    'add the (+= In, - = out) to flows and allow for language files that have it
                                    If I = 39 Then
                                        OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ =" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                                    Else
                                        Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                    End If
                                    OutputParamObj.VRText = Trim(Args(3))
                                    OutputParamObj.Description = Trim(Args(4))
                                End If
                            End If
                            If ErrNumber = 0 Or ErrStatus > 0 Then
                                OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                                OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                            End If
                            OutputParamObj = Nothing
                        Next I

                        'valve output params
                        NEWLoadHeadingData(FileNum, "[Valve Summary]", NumData, False, False, True)

                        If NumData = 0 Then

                            ErrString = "Can't find [Valve Summary] language file heading"

                        Else

                            For I = 1 To 24
                                OutputParamObj = ValveSumOutputParams(I)
                                LineIn = OutputParamObj.OutputCtrlNameENGLISH
                                Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                                If ErrNumber > 0 Then
                                    NumArgs = 4
                                    ErrString = LineIn & " in language file"
                                    ReDim Args(4)
                                    Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                    If ErrStatus = 0 Then
                                        OutputParamObj.OutputCtrlName = Trim(Args(1))
                                        'add the (+= In, - = out) to flows and allow for language files that have it
                                        If I = 39 Then
                                            OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ =" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                                        Else
                                            Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                        End If
                                        OutputParamObj.VRText = Trim(Args(3))
                                        OutputParamObj.Description = Trim(Args(4))
                                    End If
                                End If
                                If ErrNumber = 0 Or ErrStatus > 0 Then
                                    OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                    Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                    OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                                    OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                                End If
                                OutputParamObj = Nothing
                            Next I

                            'tank output params
                            NEWLoadHeadingData(FileNum, "[Tank Summary]", NumData, False, False, True)

                            If NumData = 0 Then

                                ErrString = "Can't find [Tank Summary] language file heading"

                            Else

                                For I = 1 To 14
                                    OutputParamObj = TankSumOutputParams(I)
                                    LineIn = OutputParamObj.OutputCtrlNameENGLISH
                                    Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                                    If ErrNumber > 0 Then
                                        NumArgs = 4
                                        ErrString = LineIn & " in language file"
                                        ReDim Args(4)
                                        Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                        If ErrStatus = 0 Then
                                            OutputParamObj.OutputCtrlName = Trim(Args(1))
                                            'add the (+= In, - = out) to flows and allow for language files that have it
                                            If I = 39 Then
                                                OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ =" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                                            Else
                                                Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                            End If
                                            OutputParamObj.VRText = Trim(Args(3))
                                            ' Same marker filling as for pumps, using the Junction
                                            ' Type word for "Tank".
                                            TankName = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Tank")
                                            Args(4) = ReplaceStringWithString(Args(4), "jjjj", TankName, False)
                                            OutputParamObj.Description = Trim(Args(4))
                                        End If
                                    End If
                                    If ErrNumber = 0 Or ErrStatus > 0 Then
                                        OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                        Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                        OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                                        ' TankNameEng is the English tank word, so this English
                                        ' description stays wholly English.
                                        TankNameEng = "Tank"
                                        OutputParamObj.Description = Trim(ReplaceStringWithString(OutputParamObj.DescriptionTextENGLISH, "jjjj", TankNameEng, False))
                                    End If
                                    OutputParamObj = Nothing
                                Next I

                                'costreport output params
                                NEWLoadHeadingData(FileNum, "[Cost Report]", NumData, False, False, True)

                                If NumData = 0 Then

                                    ErrString = "Can't find [Cost Report] language file heading"

                                Else

                                    ' Cost report parameters use the same four-field layout and
                                    ' English fallback as the sections above.
                                    For I = 1 To 23
                                        OutputParamObj = CostReportOutputParams(I)
                                        LineIn = OutputParamObj.OutputCtrlNameENGLISH
                                        Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                                        If ErrNumber > 0 Then
                                            NumArgs = 4
                                            ErrString = LineIn & " in language file"
                                            ReDim Args(4)
                                            Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                            If ErrStatus = 0 Then
                                                OutputParamObj.OutputCtrlName = Trim(Args(1))
                                                'add the (+= In, - = out) to flows and allow for language files that have it
                                                If I = 39 Then
                                                    OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ =" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                                                Else
                                                    Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                                End If
                                                OutputParamObj.VRText = Trim(Args(3))
                                                OutputParamObj.Description = Trim(Args(4))
                                            End If
                                        End If
                                        If ErrNumber = 0 Or ErrStatus > 0 Then
                                            OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                            Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                            OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                                            OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                                        End If
                                        OutputParamObj = Nothing
                                    Next I

                                    'pipe output params
                                    NEWLoadHeadingData(FileNum, "[Pipe Output]", NumData, False, False, True)

                                    If NumData = 0 Then

                                        ErrString = "Can't find [Pipe Output] language file heading"

                                    Else

                                        ' Pipe output has the largest collection, 167 parameters,
                                        ' all looked up in the [Pipe Output] section.
                                        For I = 1 To 167
                                            OutputParamObj = PipeOutputParams(I)
                                            LineIn = OutputParamObj.OutputCtrlNameENGLISH
                                            Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                                            If ErrNumber > 0 Then
                                                NumArgs = 4
                                                ErrString = LineIn & " in language file"
                                                ReDim Args(4)
                                                Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                                If ErrStatus = 0 Then
                                                    OutputParamObj.OutputCtrlName = Trim(Args(1))
                                                    'add the (Up, Down) to horizontal and vertical vent/drain flows and allow for language files that have it
                                                    If I = 110 Then
                                                        ' Example: a header field "Vent Flow" with
                                                        ' untranslated General words gives "Vent Flow", a
                                                        ' new line, then "(Up, Down)".
                                                        OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Up") & ", " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Down") & ")")
                                                    Else
                                                        Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                                    End If
                                                    OutputParamObj.VRText = Trim(Args(3))
                                                    OutputParamObj.Description = Trim(Args(4))
                                                End If
                                            End If
                                            If ErrNumber = 0 Or ErrStatus > 0 Then
                                                OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                                Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                                OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                                                OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                                            End If
                                            OutputParamObj = Nothing
                                        Next I

                                        'pipe sizing output params
                                        NEWLoadHeadingData(FileNum, "[Pipe Sizing]", NumData, False, False, True)

                                        If NumData = 0 Then

                                            ErrString = "Can't find [Pipe Sizing] language file heading"

                                        Else

                                            For I = 1 To 16
                                                OutputParamObj = PipeOptOutputParams(I)
                                                LineIn = OutputParamObj.OutputCtrlNameENGLISH
                                                Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                                                If ErrNumber > 0 Then
                                                    NumArgs = 4
                                                    ErrString = LineIn & " in language file"
                                                    ReDim Args(4)
                                                    Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                                    If ErrStatus = 0 Then
                                                        OutputParamObj.OutputCtrlName = Trim(Args(1))
                                                        'add the (+= In, - = out) to flows and allow for language files that have it
                                                        If I = 39 Then
                                                            OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ =" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                                                        Else
                                                            Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                                        End If
                                                        OutputParamObj.VRText = Trim(Args(3))
                                                        OutputParamObj.Description = Trim(Args(4))
                                                    End If
                                                End If
                                                If ErrNumber = 0 Or ErrStatus > 0 Then
                                                    OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                                    Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                                    OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                                                    OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                                                End If
                                                OutputParamObj = Nothing
                                            Next I

                                            'ht output params
                                            NEWLoadHeadingData(FileNum, "[HT Output]", NumData, False, False, True)

                                            If NumData = 0 Then

                                                ErrString = "Can't find [HT Output] language file heading"

                                            Else

                                                For I = 1 To 22
                                                    OutputParamObj = PipeHTOutputParams(I)
                                                    LineIn = OutputParamObj.OutputCtrlNameENGLISH
                                                    Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                                                    If ErrNumber > 0 Then
                                                        NumArgs = 4
                                                        ErrString = LineIn & " in language file"
                                                        ReDim Args(4)
                                                        Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                                        If ErrStatus = 0 Then
                                                            OutputParamObj.OutputCtrlName = Trim(Args(1))
                                                            'add the (+= In, - = out) to flows and allow for language files that have it
                                                            If I = 39 Then
                                                                OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(+ =" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "In") & ", - = " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Out") & ")")
                                                            Else
                                                                Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                                            End If
                                                            OutputParamObj.VRText = Trim(Args(3))
                                                            OutputParamObj.Description = Trim(Args(4))
                                                        End If
                                                    End If
                                                    If ErrNumber = 0 Or ErrStatus > 0 Then
                                                        OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                                        Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                                        OutputParamObj.VRText = OutputParamObj.VRTextENGLISH
                                                        OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                                                    End If
                                                    OutputParamObj = Nothing
                                                Next I

                                                'internal pipe parameters
                                                NEWLoadHeadingData(FileNum, "[Internal Pipes]", NumData, False, False, True)

                                                If NumData = 0 Then

                                                    ErrString = "Can't find [Internal Pipes] language file heading"

                                                Else

                                                    For I = 1 To 28
                                                        OutputParamObj = PipeInternalParams(I)
                                                        LineIn = OutputParamObj.OutputCtrlNameENGLISH
                                                        Call GetInputLine(LineIn, ErrNumber, LineOut, ErrString)
                                                        If ErrNumber > 0 Then
                                                            ' Internal pipe entries carry three fields, control
                                                            ' name, header and description, with no value-range
                                                            ' text.
                                                            NumArgs = 3
                                                            ErrString = LineIn & " in language file"
                                                            ReDim Args(4)
                                                            Call GetStringArray(LineOut, 1, NumArgs, Args, ErrStatus, ErrString)
                                                            If ErrStatus = 0 Then
                                                                OutputParamObj.OutputCtrlName = Trim(Args(1))
                                                                'add the (Up, down) to horizontal and vertical pipe names and allow for language files that have it
                                                                If I = 110 Then
                                                                    OutputParamObj.SetHeaderText(Trim(Args(2)) & vbNewLine & "(" & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Up") & ", " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Down") & ")")
                                                                Else
                                                                    Call OutputParamObj.SetHeaderText(Trim(Args(2)))
                                                                End If
                                                                OutputParamObj.Description = Trim(Args(3))
                                                            End If
                                                        End If
                                                        If ErrNumber = 0 Or ErrStatus > 0 Then
                                                            OutputParamObj.OutputCtrlName = OutputParamObj.OutputCtrlNameENGLISH
                                                            Call OutputParamObj.SetHeaderText(OutputParamObj.HeaderTextENGLISH)
                                                            OutputParamObj.Description = OutputParamObj.DescriptionTextENGLISH
                                                        End If
                                                        OutputParamObj = Nothing
                                                    Next I

                                                    ' Normal end of a non-English load: the file is
                                                    ' closed and the method returns before the warning
                                                    ' below.
                                                    Call NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
                                                    Exit Sub

                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            End If

                        End If

                    End If

                End If

            End If

            ' Reached only when an output section heading is missing; ErrString then holds the
            ' "Can't find" text set by that branch.
            DataLine = "The following error occurred reading the file '" & FileName & "'" & vbNewLine
            DataLine = DataLine & ErrString & vbNewLine
            DataLine = DataLine & "English will be used."
            MsgBox(DataLine, MsgBoxStyle.Exclamation, AFTAppName)

            'delete everything and set back into English
            mvarOutputLanguage = 0
            ' The code is reset before the repeat call so that call takes the English branch;
            ' tables already loaded are kept, but GetLangString does not consult them while the
            ' code is 0.
            NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
            Call SetLanguageStrings()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the language menu and then applies the current language. Built-in entries are
    ''' enabled only when their file exists, the user entry only when UserFileName is set and the
    ''' file exists, and a code of 99 without a usable user file becomes 0. The current code's entry
    ''' is checked, SetLanguageStrings loads the texts, and ResetMenus decides whether the main
    ''' form's menu text is refreshed. The status bar text is saved first and put back at the end.
    ''' </summary>
    Public Sub UpdateLanguage(Optional ByVal ResetMenus As Boolean = True)

        Dim I As Integer
        Dim FName As String

        'get current status bar text
        FName = FORMMDI.GetCurrentStatusBarText

        'update MDI form statubar text
        FORMMDI.displayStatus("Updating Language Information")

        'set allowed languages
        FORMMenus.tb_Options_language_English.Enabled = True
        ' All entries are unchecked first so that only the current code's entry ends up checked
        ' below.
        FORMMenus.tb_Options_language_English.Checked = False
        For I = 1 To 6
            Select Case I
                Case 1
                    FileName = "FRENCH.DAT"
                Case 2
                    FileName = "SPANISH.DAT"
                Case 3
                    FileName = "GERMAN.DAT"
                Case 4
                    FileName = "ITALIAN.DAT"
                Case 5
                    FileName = "JAPANESE.DAT"
                Case 6
                    FileName = "CHINESE.DAT"
            End Select
            ' The path is built the same way as in OpenLangFile, so an enabled entry matches a
            ' file the loader would find; this overwrites the FileName field.
            FileName = BuildFilePath(FileName, 1, 0)
            Select Case I
                Case 1
                    ' An entry whose file is missing is disabled but the code is not changed here;
                    ' if that code is current, OpenLangFile reports the missing file and switches
                    ' to English during SetLanguageStrings.
                    FORMMenus.tb_Options_language_French.Enabled = FileExists(FileName)
                    FORMMenus.tb_Options_language_French.Checked = False
                Case 2
                    FORMMenus.tb_Options_language_Spanish.Enabled = FileExists(FileName)
                    FORMMenus.tb_Options_language_Spanish.Checked = False
                Case 3
                    FORMMenus.tb_Options_language_German.Enabled = FileExists(FileName)
                    FORMMenus.tb_Options_language_German.Checked = False
                Case 4
                    FORMMenus.tb_Options_language_Italian.Enabled = FileExists(FileName)
                    FORMMenus.tb_Options_language_Italian.Checked = False
                Case 5
                    FORMMenus.tb_Options_language_Japanese.Enabled = FileExists(FileName)
                    FORMMenus.tb_Options_language_Japanese.Checked = False
                Case 6
                    FORMMenus.tb_Options_language_Chinese.Enabled = FileExists(FileName)
                    FORMMenus.tb_Options_language_Chinese.Checked = False
            End Select
        Next I

        'set user specified language button
        FORMMenus.tb_Options_language_UserSpecified.Checked = False
        FORMMenus.tb_Options_language_UserSpecified.Enabled = False
        ' The user entry's caption is the language name that GetUserLanguage reads from the file
        ' on FileNum; this runs before SetLanguageStrings opens the language file, so the two uses
        ' of the shared handle do not overlap.
        If Len(UserFileName) > 0 Then
            FileName = BuildFilePath(UserFileName, 1, 0)
            If FileExists(FileName) Then
                FORMMenus.tb_Options_language_UserSpecified.Enabled = True
                FORMMenus.tb_Options_language_UserSpecified.Text = GetUserLanguage()
                FORMMenus.tb_Options_language_UserSpecified.Checked = False
            ElseIf mvarOutputLanguage = 99 Then
                ' A named user file that cannot be found switches the user language to English.
                mvarOutputLanguage = 0
            End If
        ElseIf mvarOutputLanguage = 99 Then
            ' With no user file name at all, a code of 99 cannot be honoured either.
            mvarOutputLanguage = 0
        End If

        'check current language
        If mvarOutputLanguage = 99 Then
            FORMMenus.tb_Options_language_UserSpecified.Checked = True
        Else
            ' Codes outside 0 to 6 and 99 leave every entry unchecked.
            Select Case mvarOutputLanguage
                Case 0
                    FORMMenus.tb_Options_language_English.Checked = True
                Case 1
                    FORMMenus.tb_Options_language_French.Checked = True
                Case 2
                    FORMMenus.tb_Options_language_Spanish.Checked = True
                Case 3
                    FORMMenus.tb_Options_language_German.Checked = True
                Case 4
                    FORMMenus.tb_Options_language_Italian.Checked = True
                Case 5
                    FORMMenus.tb_Options_language_Japanese.Checked = True
                Case 6
                    FORMMenus.tb_Options_language_Chinese.Checked = True
            End Select
        End If

        'set the text strings
        Call SetLanguageStrings()

        'reset the menus
        If ResetMenus Then Call FORMMDI.UpdateMenuTextAndLanguage()

        'set back status bar
        FORMMDI.displayStatus(FName)

    End Sub

    ''' <summary>
    ''' Returns the display name of the user's language from the Language entry of the file's
    ''' [Language Info] section, with quotes stripped, or "User" when the heading or entry is
    ''' missing.
    ''' </summary>
    Public Function GetUserLanguage() As String

        'reads the user language file for the language name and returns the string 
        Dim ErrNumber, LineNum, NumData As Integer
        Dim ErrString, OpenErr, LineIn, LineOut, LangName As String

        ErrString = "Opening user language file"

        'open the file
        FileNum = newFreeFile()
        ' The file is opened by UserFileName as stored, on a freshly reserved FileNum, replacing
        ' whatever handle that field held.
        OpenErr = NewFileOpen(FileNum, UserFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)
        ' A data line count of 0 is taken as a missing heading, the only failure this method
        ' checks.
        NEWLoadHeadingData(FileNum, "[Language Info]", NumData, False, False, True)
        If NumData = 0 Then
            ErrString = "Can't find [Language Info] language heading"
        Else
            ErrNumber = 0
            ' Default name kept when the section exists but has no Language entry.
            LangName = "User"
            LineIn = "Language"
            Call GetInputLine(LineIn, LineNum, LineOut, ErrString)
            ' Example: a Language entry whose text is "Custom" in quotes yields Custom; spaces are
            ' trimmed first, then StripQuotes removes the quotes.
            If LineNum > 0 Then LangName = Trim(LineOut)
            GetUserLanguage = StripQuotes(LangName)
            Call NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
            Exit Function
        End If

        ' Returned when the [Language Info] heading is missing.
        GetUserLanguage = "User"
        FileClose(FileNum)

    End Function

End Class
