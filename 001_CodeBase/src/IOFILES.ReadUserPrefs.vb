' Loads user preferences from the application's INI text file, and for some groups from a database
' file, into program settings, with one reader per INI section. Each reader opens the file with
' FreeFile and FileOpen, then positions it at a bracketed section heading, either by its own line
' scan or through LoadHeadingData. Shared helpers such as GetInputLine, MDPrefRead and
' ToolboxPrefRead then read the keys that follow. Defaults are loaded before values are read, so
' keys that are absent keep their default. The four readers that take SourceType try a database
' file first when SourceType is 1 and fall back to the INI file when that file lacks the section;
' their handlers warn with a message box only when the file is not at its end.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module IOFILES
#Region "INIFILE and REGISTRY CODE"
#Region "               DO NOT CHANGE ORDER OF SECTIONS AND KEYS IN INI FILE"
    ''' <summary>
    ''' LoadSpecifiedItems = 0, the default, resets every guide setting to its default first. Any
    ''' other value leaves the current values in place, so only keys present in the file overwrite
    ''' them. The ErrHandler label is reached only through the explicit GoTo statements below.
    ''' </summary>
    Public Sub Read_INI_GuideSettings(Optional ByRef LoadSpecifiedItems As Integer = 0) 'LoadSpecifiedItems: See Load_INI_File notes
        Dim LocalInputString As String
        Dim ErrMsg As String
        Dim LineNumb As Integer
        Dim ColName As String
        Dim Length As Integer
        Dim LineStatus As Integer
        Dim TmpVar As String
        Dim IntNumb As Integer
        Dim PosIntegerNotPossible As Boolean
        Dim Fnum As Integer
        Dim ErrMsg1 As String
        Dim NotFound As Integer
        Dim SearchString As String

        With GuideSettings

            If LoadSpecifiedItems = 0 Then LoadGuideSettingsDefaults(False)
            ErrMsg = "Opening " & INI_FileName
            Fnum = VB.FreeFile()
            FileOpen(Fnum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            SearchString = "[Guide Settings]"
            LoadHeadingData(Fnum, SearchString, NotFound, False, False)

            ' LoadHeadingData sets NotFound nonzero when it finds the heading. A value of 0 means
            ' the section is absent, and the handler takes over.
            If NotFound = 0 Then
                ErrMsg = "Can't find [Guide Settings] heading"
                GoTo ErrHandler
            End If

            ' Resetting NotFound to 0 makes every later test (LineStatus = 0) And NotFound
            ' evaluate to 0; for example True And 0 is -1 And 0, which is 0. A missing key
            ' therefore never jumps to ErrHandler: it is skipped, and the value loaded earlier
            ' stays.
            NotFound = 0

            'Checked Accuracy 4/4/07
            SearchString = "AutoShowGraphGuide"
            ' GetInputLine is given only the key name, not Fnum. LineStatus > 0 is taken to mean
            ' the key was found, with its value in LocalInputString.
            GetInputLine(SearchString, LineStatus, LocalInputString, ErrMsg)
            If (LineStatus = 0) And NotFound Then GoTo ErrHandler Else If LineStatus > 0 Then GuideSettings.AutoShowGraphGuide = CBoolean(LocalInputString)

            SearchString = "DirectionBubbleBackColor"
            GetInputLine(SearchString, LineStatus, LocalInputString, ErrMsg)
            ' Colours are stored as OLE colour integers, which FromOle turns into a Color. For
            ' example, 255 gives pure red, because red sits in the low byte.
            If (LineStatus = 0) And NotFound Then GoTo ErrHandler Else If LineStatus > 0 Then GuideSettings.DirectionBubbleBackColor = System.Drawing.ColorTranslator.FromOle(CInteger(LocalInputString, False))

            SearchString = "DirectionBubbleTextColor"
            GetInputLine(SearchString, LineStatus, LocalInputString, ErrMsg)
            If (LineStatus = 0) And NotFound Then GoTo ErrHandler Else If LineStatus > 0 Then GuideSettings.DirectionBubbleTextColor = System.Drawing.ColorTranslator.FromOle(CInteger(LocalInputString, False))

            SearchString = "DirectionBubbleArrowColor"
            GetInputLine(SearchString, LineStatus, LocalInputString, ErrMsg)
            If (LineStatus = 0) And NotFound Then GoTo ErrHandler Else If LineStatus > 0 Then GuideSettings.DirectionBubbleArrowColor = System.Drawing.ColorTranslator.FromOle(CInteger(LocalInputString, False))

            SearchString = "GuideFirstLevelTileBackColor"
            GetInputLine(SearchString, LineStatus, LocalInputString, ErrMsg)
            If (LineStatus = 0) And NotFound Then GoTo ErrHandler Else If LineStatus > 0 Then GuideSettings.GuideFirstLevelTileBackColor = System.Drawing.ColorTranslator.FromOle(CInteger(LocalInputString, False))

            SearchString = "GuideSecondLevelTileBackColor"
            GetInputLine(SearchString, LineStatus, LocalInputString, ErrMsg)
            If (LineStatus = 0) And NotFound Then GoTo ErrHandler Else If LineStatus > 0 Then GuideSettings.GuideSecondLevelTileBackColor = System.Drawing.ColorTranslator.FromOle(CInteger(LocalInputString, False))

            SearchString = "GuideThridLevelTileBackColor"
            GetInputLine(SearchString, LineStatus, LocalInputString, ErrMsg)
            If (LineStatus = 0) And NotFound Then GoTo ErrHandler Else If LineStatus > 0 Then GuideSettings.GuideThridLevelTileBackColor = System.Drawing.ColorTranslator.FromOle(CInteger(LocalInputString, False))

            ' On success the file is closed here and control jumps past the handler.
            FileClose(Fnum)
            GoTo NextText

ErrHandler:
            ' When the file is not at its end, defaults are restored and a warning is shown.
            ' ErrMsg is appended to it and names the step that failed.
            If Not EOF(Fnum) Then
                LoadGuideSettingsDefaults(False)
                '****   WINNT PORT   ****
                TmpVar = "Error reading " & INI_FileName & " Guide Settings. "
                TmpVar = TmpVar & AppName & " default preferences were used."
                If Len(ErrMsg) > 0 Then TmpVar = TmpVar & vbCrLf & ErrMsg
                MsgBox(TmpVar, MsgBoxStyle.Exclamation, AFTAppName)
                '****   WINNT END  ****
                FileClose(Fnum)
            Else
                ' At end of file, defaults are restored and the section is written back by
                ' Write_INI_GuideSettings. The read handle is closed first, so the writer does not
                ' run while this handle is still open.
                LoadGuideSettingsDefaults(False)
                FileClose(Fnum)
                Write_INI_GuideSettings()
            End If

NextText:
        End With
    End Sub

    Public Sub Read_INI_ForceSets()
        'Unimplemented (and useless) sub-routine
    End Sub

    ''' <summary>
    ''' Fills LastFile(1) to LastFile(4) from the [Last Files] section, then refreshes the menus
    ''' from them.
    ''' </summary>
    Public Sub Read_INI_LastFiles()
        Dim LocalInputString As String
        Dim Fnum As Integer

        Fnum = VB.FreeFile()
        FileOpen(Fnum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        LocalInputString = ""
        ' Lines are compared untrimmed, and Option Compare Text makes the comparison
        ' case-insensitive. So "[last files]" matches, but " [Last Files]" with a leading space
        ' does not. If the heading never appears, the loop stops at end of file and no entry
        ' changes.
        While Not (LocalInputString = "[Last Files]" Or EOF(Fnum))
            LocalInputString = LineInput(Fnum)
        End While


        If Not EOF(Fnum) Then
            LocalInputString = LineInput(Fnum)
            LocalInputString = Trim(LocalInputString)
            ' Entries must be in ascending order, because the next line is read only after a
            ' match. Lines numbered 1, 3 and 4 still fill LastFile(3) and LastFile(4), but a line
            ' out of order stops the later tests. The digit and the character after it are cut
            ' off, so "1=plan.dat" becomes "plan.dat". Numbers that do not match keep their
            ' previous LastFile value.
            If Left(LocalInputString, 1) = "1" Then
                LocalInputString = Right(LocalInputString, Len(LocalInputString) - 2)
                LastFile(1) = LocalInputString
                LocalInputString = LineInput(Fnum)
                LocalInputString = Trim(LocalInputString)
            End If
            If Left(LocalInputString, 1) = "2" Then
                LocalInputString = Right(LocalInputString, Len(LocalInputString) - 2)
                LastFile(2) = LocalInputString
                LocalInputString = LineInput(Fnum)
                LocalInputString = Trim(LocalInputString)
            End If
            If Left(LocalInputString, 1) = "3" Then
                LocalInputString = Right(LocalInputString, Len(LocalInputString) - 2)
                LastFile(3) = LocalInputString
                LocalInputString = LineInput(Fnum)
                LocalInputString = Trim(LocalInputString)
            End If
            If Left(LocalInputString, 1) = "4" Then
                LocalInputString = Right(LocalInputString, Len(LocalInputString) - 2)
                LastFile(4) = LocalInputString
                LocalInputString = LineInput(Fnum)
                LocalInputString = Trim(LocalInputString)
            End If
        End If

        FileClose(Fnum)
        ' The menus are refreshed even when the section was absent and nothing changed.
        Update_LastFileOnMenus()

    End Sub

    ''' <summary>
    ''' Rebuilds RecentFluidList from the [Recent Fluids] section. Any exception is swallowed once
    ''' the file is closed, so entries parsed before the failure stay in the list.
    ''' </summary>
    Public Sub Read_INI_RecentFluids()

        Dim Fnum As Integer
        Dim ErrMsg As String
        Dim ColName As String
        Dim Length As Integer
        Dim LineStatus As Integer
        Dim NotFound As Integer
        Dim LocalInteger As Integer
        Dim LocalString As String
        Dim SearchString As String
        Dim StrLoc As Integer
        Dim LocalSingle As Single
        Dim FluidListIndex As Integer

        Try
            Fnum = VB.FreeFile()
            FileOpen(Fnum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            SearchString = "[Recent Fluids]"
            LoadHeadingData(Fnum, SearchString, NotFound, False, False)

            If NotFound > 0 Then
                SearchString = "NumRecentFluids"
                GetInputLine(SearchString, LineStatus, LocalString, ErrMsg)
                If LineStatus > 0 Then
                    NumRecentFluids = CInteger(LocalString, False)
                    ' ReDim without Preserve discards the previous list. The array runs from 0 to
                    ' NumRecentFluids, and element 0 is never filled; a count of 0 gives one empty
                    ' element and no loop passes.
                    ReDim RecentFluidList(NumRecentFluids)
                    For FluidListIndex = 1 To NumRecentFluids
                        SearchString = "Recent" & FluidListIndex.ToString
                        GetInputLine(SearchString, LineStatus, LocalString, ErrMsg)
                        ' A missing RecentN key leaves that element at its default values.
                        If LineStatus > 0 Then
                            ' StrLoc is a cursor shared by the Get*Data calls, so the fields must
                            ' be read in this fixed order: name, pressure, pressure units,
                            ' temperature, temperature units. StrLoc and LocalInteger are reset
                            ' for each line.
                            StrLoc = 1
                            LocalInteger = 0
                            GetStringData(LocalString, StrLoc, LocalInteger, ColName, Length, True)
                            RecentFluidList(FluidListIndex).Name = ColName
                            GetSingleData(LocalString, StrLoc, LocalInteger, LocalSingle, Length)
                            RecentFluidList(FluidListIndex).Pressure = LocalSingle
                            GetStringData(LocalString, StrLoc, LocalInteger, ColName, Length, True)
                            RecentFluidList(FluidListIndex).PressureUnits = ColName
                            GetSingleData(LocalString, StrLoc, LocalInteger, LocalSingle, Length)
                            RecentFluidList(FluidListIndex).Temperature = LocalSingle
                            GetStringData(LocalString, StrLoc, LocalInteger, ColName, Length, True)
                            RecentFluidList(FluidListIndex).TemperatureUnits = ColName
                            ' Whatever RightX returns for StrLoc - 1, after the five fields have
                            ' been consumed, is kept as FluidString.
                            ColName = RightX(LocalString, StrLoc - 1)
                            RecentFluidList(FluidListIndex).FluidString = ColName
                        End If
                    Next
                End If
            End If

            FileClose(Fnum)
        Catch ex As Exception
            FileClose(Fnum)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' SourceType 1 asks for the database file that GetDBDefault reports for section index 9;
    ''' SourceType 0 reads the INI file directly.
    ''' </summary>
    Public Sub Read_INI_MDPref(ByVal SourceType As Integer)
        Dim DBFileName As String
        Dim DatabaseType As Integer
        Dim DatabaseObjectIndex As Integer
        Dim LocalSource As Integer
        Dim Result As String
        Dim ErrMsg As String
        Dim INIfnum As Integer

        LocalSource = SourceType
        If LocalSource = 1 Then
            GetDBDefault(9, DatabaseType, DatabaseObjectIndex)
            ' Database types 0 and 2 switch to the INI file, while type 1 falls through to open
            ' the database file.
            Select Case DatabaseType
                Case 0, 2
                    LocalSource = 0
                    GoTo SkipDBOpen
                Case 1
                Case Else
                    GoTo SkipDBOpen
            End Select
            DBFileName = DatabaseObj(DatabaseObjectIndex).CheckDBFileName
            ErrMsg = "Opening " & DBFileName & " file"
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, DBFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

SkipDBOpen:
        If LocalSource = 0 Then
            ErrMsg = "Opening " & INI_FileName
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If
        ' The heading text always comes from DatabaseObj(1), whichever file is open, so the same
        ' heading is searched for in either file.
        Result = DatabaseObj(1).GetDBSectionHeader(9, False)
        Dim NotFound As Integer
        LoadHeadingData(INIfnum, Result, NotFound, False, False)
        ' A missing heading is an error only in the INI file. In the database file, the file is
        ' closed, the source switches to 0 and the INI file is tried, so this retry happens at
        ' most once.
        If NotFound = 0 Then
            If LocalSource = 0 Then
                ErrMsg = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(9, False)
                GoTo ErrHandler
            End If
            FileClose(INIfnum)
            LocalSource = 0
            GoTo SkipDBOpen
        End If

        Dim FirstCritDataItem As Integer = 0
        ' Defaults go in first, so any item that MDPrefRead does not find keeps its default value.
        LoadMDDefaults()
        MDPrefRead(FirstCritDataItem, ErrMsg, appNumbers.appNumberCurrent, 0)
        ' Len(ErrMsg) > 0 gives True, which is -1, and -1 And FirstCritDataItem is
        ' FirstCritDataItem itself. For example True And 3 gives 3, so the handler runs only when
        ' ErrMsg is non-empty and FirstCritDataItem is nonzero.
        If (Len(ErrMsg) > 0) And FirstCritDataItem Then
            GoTo ErrHandler
        End If
        FileClose(INIfnum)
        Exit Sub
ErrHandler:
        'Input parameters right now  (and handling of missing data) was adapted
        '    directly from the point/pipe data, input version 2.7.
        '    Therefore, no alternate INI/registry files for preferences are used.
        If Not EOF(INIfnum) Then
            Dim TmpVar As String
            TmpVar = "Error reading " & INI_FileName & " custom model data preferences. "
            TmpVar = TmpVar & AppName & " default model data preferences were used."
            MsgBox(TmpVar, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        ' The file is closed and defaults are reloaded whether or not the warning was shown, so
        ' values read before the failure do not survive it.
        FileClose(INIfnum)
        LoadMDDefaults()
    End Sub

    ''' <summary>
    ''' Resets the local iteration variables with SetLocalIterationVars(2, -1, True), then lets
    ''' LocalIterationPreferenceRead read the lines that follow the heading.
    ''' </summary>
    Public Sub Read_INI_LocalIterationPreferences()

        Dim Fnum As Integer = VB.FreeFile()
        Dim TmpVar As String, LocalString As String
        SetLocalIterationVars(2, -1, True)
        ' Unlike the other readers, this call passes no OpenShare argument, so the default sharing
        ' mode applies.
        FileOpen(Fnum, INI_FileName, OpenMode.Input, OpenAccess.Default)
        'Find beginning of section in file
        LocalString = ""
        ' The scan is case-insensitive under Option Compare Text, but it does not trim, so the
        ' heading must fill the whole line.
        While Not (LocalString = "[Local Iteration Preferences]" Or EOF(Fnum))
            LocalString = LineInput(Fnum)
        End While

        ' Not being at end of file means the heading was found with more lines after it. A heading
        ' on the last line is treated as absent.
        If Not EOF(Fnum) Then
            LocalIterationPreferenceRead(Fnum)
            FileClose(Fnum)
            Exit Sub
        End If

        If Not EOF(Fnum) Then
            TmpVar = "Error reading ARROW.INI local iteration preferences. AFT Arrow default values"
            TmpVar = TmpVar & " were used."
            MsgBox(TmpVar, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        ' Reached when the heading scan ran to end of file. The variables get the same reset made
        ' on entry, and then the file is closed.
        SetLocalIterationVars(2, -1, True)
        FileClose(Fnum)
    End Sub

    ''' <summary>
    ''' Uses the same source selection and fallback as Read_INI_MDPref, with section index 4. The
    ''' results go into the caller's LocalOutputUDT.
    ''' </summary>
    Public Sub Read_INI_OutputPref(ByVal SourceType As Integer, ByRef LocalOutputUDT As OutputStyle)
        Dim DBFileName As String
        Dim DatabaseType As Integer
        Dim DatabaseObjectIndex As Integer
        Dim LocalSource As Integer
        Dim Result As String
        Dim ErrMsg As String
        Dim INIfnum As Integer

        LocalSource = SourceType
        If LocalSource = 1 Then
            GetDBDefault(4, DatabaseType, DatabaseObjectIndex)
            Select Case DatabaseType
                Case 0, 2
                    LocalSource = 0
                    GoTo SkipDBOpen
                Case 1
                Case Else
                    GoTo SkipDBOpen
            End Select
            DBFileName = DatabaseObj(DatabaseObjectIndex).CheckDBFileName
            ErrMsg = "Opening " & DBFileName & " file"
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, DBFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

SkipDBOpen:

        If LocalSource = 0 Then
            ErrMsg = "Opening " & INI_FileName
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If
        Result = DatabaseObj(1).GetDBSectionHeader(4, False)
        Dim NotFound As Integer
        LoadHeadingData(INIfnum, Result, NotFound, False, False)
        If NotFound = 0 Then
            If LocalSource = 0 Then
                ErrMsg = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(4, False)
                GoTo ErrHandler
            End If
            FileClose(INIfnum)
            LocalSource = 0
            GoTo SkipDBOpen
        End If

        Dim FirstCritDataItem As Integer = 0
        ' The caller's structure is reset to defaults for both object types before
        ' BuildOutputData(-1, ...) fills it.
        LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeBoth, True)
        BuildOutputData(-1, LocalOutputUDT, ErrMsg)
        If (Len(ErrMsg) > 0) And FirstCritDataItem Then
            GoTo ErrHandler
        End If
        FileClose(INIfnum)
        Exit Sub
ErrHandler:

        '//  THE BEHAVIOUR OF CREATION OF A DEFAULT TEXT FILE IF 4/5 HEADINGS ARE FOUND
        '   IN THE INI READ SECTION NEED MODIFYING.

        If Not EOF(INIfnum) Then
            Dim TmpVar As String
            TmpVar = "Error reading " & INI_FileName & " custom output preferences. "
            TmpVar = TmpVar & AppName & " default output preferences were used."
            MsgBox(TmpVar, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        ' Every handler path leaves the caller's structure at its defaults.
        LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeBoth, True)
        FileClose(INIfnum)
    End Sub


    ''' <summary>
    ''' Uses the same source selection and fallback as Read_INI_MDPref, with section index 6.
    ''' </summary>
    Public Sub Read_INI_ToolboxPref(ByVal SourceType As Integer)
        Dim DBFileName As String
        Dim DatabaseType As Integer
        Dim DatabaseObjectIndex As Integer
        Dim LocalSource As Integer
        Dim Result As String
        Dim ErrMsg As String
        Dim INIfnum As Integer

        LocalSource = SourceType
        If LocalSource = 1 Then
            GetDBDefault(6, DatabaseType, DatabaseObjectIndex)
            Select Case DatabaseType
                Case 0, 2
                    LocalSource = 0
                    GoTo SkipDBOpen
                Case 1
                Case Else
                    GoTo SkipDBOpen
            End Select
            DBFileName = DatabaseObj(DatabaseObjectIndex).CheckDBFileName
            ErrMsg = "Opening " & DBFileName & " file"
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, DBFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

SkipDBOpen:

        If LocalSource = 0 Then
            ErrMsg = "Opening " & INI_FileName
            ' Defaults are loaded only on the INI path. A read from a database file therefore
            ' starts from whatever toolbox values are current.
            LoadToolboxPrefDefaults(System.Drawing.Color.Empty)
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If
        Result = DatabaseObj(1).GetDBSectionHeader(6, False)
        Dim NotFound As Integer
        LoadHeadingData(INIfnum, Result, NotFound, False, False)
        If NotFound = 0 Then
            If LocalSource = 0 Then
                ErrMsg = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(6, False)
                GoTo ErrHandler
            End If
            FileClose(INIfnum)
            LocalSource = 0
            GoTo SkipDBOpen
        End If

        Dim FirstCritDataItem As Integer = 0
        ' Items that ToolboxPrefRead does not find keep the values present before the call.
        ToolboxPrefRead(FirstCritDataItem, ErrMsg)

        If (Len(ErrMsg) > 0) And FirstCritDataItem Then
            GoTo ErrHandler
        End If
        FileClose(INIfnum)
        Exit Sub
ErrHandler:

        '//  THE BEHAVIOUR OF CREATION OF A DEFAULT TEXT FILE IF 4/5 HEADINGS ARE FOUND
        '   IN THE INI READ SECTION NEED MODIFYING.

        If Not EOF(INIfnum) Then
            Dim TmpVar As String
            TmpVar = "Error reading " & INI_FileName & " custom Toolbox preferences. "
            TmpVar = TmpVar & AppName & " default Toolbox preferences were used."
            If Len(ErrMsg) > 0 Then TmpVar = TmpVar & vbCrLf & ErrMsg
            MsgBox(TmpVar, MsgBoxStyle.Exclamation, AFTAppName)
            ' Unlike the other handlers, this one reloads no defaults. Instead it rearranges the
            ' workspace toolbox, and only when the warning was shown.
            ArrangeWorkspaceToolbox()
        End If

        FileClose(INIfnum)
    End Sub

    ''' <summary>
    ''' Uses the same source selection and fallback as Read_INI_MDPref, with section index 7, and
    ''' ParamPrefRead reads the items.
    ''' </summary>
    Public Sub Read_INI_ParameterPref(ByVal SourceType As Integer)
        Dim DBFileName As String
        Dim DatabaseType As Integer
        Dim DatabaseObjectIndex As Integer
        Dim LocalSource As Integer
        Dim Result As String
        Dim ErrMsg As String
        Dim INIfnum As Integer

        LocalSource = SourceType
        If LocalSource = 1 Then
            GetDBDefault(7, DatabaseType, DatabaseObjectIndex)
            Select Case DatabaseType
                Case 0, 2
                    LocalSource = 0
                    GoTo SkipDBOpen
                Case 1
                Case Else
                    GoTo SkipDBOpen
            End Select
            DBFileName = DatabaseObj(DatabaseObjectIndex).CheckDBFileName
            ErrMsg = "Opening " & DBFileName & " file"
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, DBFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

SkipDBOpen:

        If LocalSource = 0 Then
            ErrMsg = "Opening " & INI_FileName
            INIfnum = VB.FreeFile()
            FileOpen(INIfnum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If
        Result = DatabaseObj(1).GetDBSectionHeader(7, False)
        Dim NotFound As Integer
        LoadHeadingData(INIfnum, Result, NotFound, False, False)
        If NotFound = 0 Then
            If LocalSource = 0 Then
                ErrMsg = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(7, False)
                GoTo ErrHandler
            End If
            FileClose(INIfnum)
            LocalSource = 0
            GoTo SkipDBOpen
        End If

        Dim FirstCritDataItem As Integer = 0
        ' Defaults go in first, so items missing from the section keep their default values.
        LoadParamPrefDefaults()
        ParamPrefRead(FirstCritDataItem, ErrMsg)
        If (Len(ErrMsg) > 0) And FirstCritDataItem Then
            GoTo ErrHandler
        End If
        FileClose(INIfnum)
        Exit Sub
ErrHandler:

        '//  THE BEHAVIOUR OF CREATION OF A DEFAULT TEXT FILE IF 4/5 HEADINGS ARE FOUND
        '   IN THE INI READ SECTION NEED MODIFYING.

        If Not EOF(INIfnum) Then
            Dim TmpVar As String
            TmpVar = "Error reading " & INI_FileName & " custom parameter preferences. "
            TmpVar = TmpVar & AppName & " default parameter preferences were used."
            ' ErrMsg is appended, so the user sees which step failed; for example "Can't find
            ' heading" followed by the heading text when the INI file lacks the section.
            If Len(ErrMsg) > 0 Then TmpVar = TmpVar & vbCrLf & ErrMsg
            MsgBox(TmpVar, MsgBoxStyle.Exclamation, AFTAppName)
        End If
        ' Defaults are reloaded on every handler path, including when the warning was suppressed
        ' at end of file.
        LoadParamPrefDefaults()
        FileClose(INIfnum)
    End Sub


#End Region 'INIFile and Registry code
End Module
