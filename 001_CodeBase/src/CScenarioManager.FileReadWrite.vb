Option Strict Off
Option Explicit On

Partial Friend Class CScenarioManager
	
    ''' <summary>
    ''' Fills the manager from keyed lines found by GetInputLine. Status 0 counts as a missing key:
    ''' when AllRequired is nonzero the sub returns at once, leaving ErrLocation as GetInputLine set
    ''' it. ErrLocation is cleared only when every key has been handled.
    ''' </summary>
    Public Sub ScenarioManagerRead(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef AllRequired As Integer, ByRef ErrLocation As String)
        ' In EXE_Mode a failing statement is skipped and parsing goes on with whatever values the
        ' variables already hold.
        If EXE_Mode Then On Error Resume Next

        Dim Scenario As Integer
        Dim ScenarioString As String
        Dim ScenarioName As String
        Dim Status As Integer
        Dim DataPos As Integer
        Dim Default_Renamed As Integer
        Dim ScenarioPath As String
        Dim i As Integer
        Dim sepType As Integer

        Dim SID As String
        Dim ScenID As String
        Dim NumScenIDs As Integer

        Dim InputString As String


        Dim ScenColor As System.Drawing.Color
        ' Every multi-field line below is split on commas.
        sepType = sepTypeEnum.septypeComma

        '************************
        Dim MaxErrorValue As Integer
        Dim ErrVal As Integer
        Dim NumSamplesChange As Boolean
        Dim NumAllowedBadOuterIterations As Integer
        Dim NumAllowedBadInnerIterations As Integer
        '*   Number of Scenarios
        GetInputLine("Number of Scenarios", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then
            ' If the key is absent, NumScenIDs stays 0 and both per-scenario loops that follow run
            ' no times.
            NumScenIDs = CInteger(ScenarioString, False)
        End If


        '**************************
        'create space for NumScenIDs
        ClearAllScenarios()

        ' Scenarios are added in file order, and the later "Outfile #n" and "KBasefile #n" loops
        ' index ScenarioMgr.Scenario(n) directly. They therefore assume the nth scenario added
        ' here sits at index n.
        For Scenario = 1 To NumScenIDs

            '* get the scenario ID and name
            InputString = "Scenario #" & ToSTR(Scenario)
            GetInputLine(InputString, Status, ScenarioString, ErrLocation)
            If Status = 0 And AllRequired Then Exit Sub
            If Status > 0 Then
                ' Field order: ID, path, a text length, that many characters of text, max error
                ' value, a boolean, then the outer and inner bad-iteration counts.
                DataPos = 1
                GetStringData(ScenarioString, DataPos, sepType, ScenID, Default_Renamed, True)
                GetStringData(ScenarioString, DataPos, sepType, ScenarioPath, Default_Renamed, True)
                ' The third field is a length prefix. This is the slot where SaveScenarioManager
                ' writes the trimmed notes length and then the notes, so this text may itself
                ' contain commas.
                GetIntegerData(ScenarioString, DataPos, sepType, ErrVal, Default_Renamed)
                ' The text is taken by length, not by separator. For example, with DataPos 10 and
                ' length 5, characters 10-14 are taken and DataPos jumps to 16, past the comma at
                ' 15. A zero length, or one running past the end, gives empty text and skips a
                ' single character.
                If ErrVal > 0 And DataPos + ErrVal - 1 <= Len(ScenarioString) Then
                    ScenarioName = Mid(ScenarioString, DataPos, ErrVal)
                    DataPos = DataPos + ErrVal + 1
                Else
                    ScenarioName = ""
                    DataPos = DataPos + 1
                End If
                GetIntegerData(ScenarioString, DataPos, sepType, ErrVal, Default_Renamed)
                ' Default_Renamed nonzero means the field fell back to its default; each such
                ' field is then forced to 0 or False here and in the three checks below.
                If Default_Renamed = 0 Then MaxErrorValue = ErrVal Else MaxErrorValue = 0 'MaxErrorValue
                GetBooleanData(ScenarioString, DataPos, sepType, NumSamplesChange, Default_Renamed)
                If Default_Renamed Then NumSamplesChange = False
                GetIntegerData(ScenarioString, DataPos, sepType, NumAllowedBadOuterIterations, Default_Renamed)
                If Default_Renamed Then NumAllowedBadOuterIterations = 0
                GetIntegerData(ScenarioString, DataPos, sepType, NumAllowedBadInnerIterations, Default_Renamed)
                If Default_Renamed Then NumAllowedBadInnerIterations = 0


                '*   For older files need to insert commas in the several strings
                ScenID = AddFluidComma(ScenID, True)
                ScenarioPath = AddFluidComma(ScenarioPath, True)
                ' For two older source formats (one at version 2, one at version 5 or below), a
                ' path equal to the ID means no path. Clearing it keeps the SID from repeating the
                ' ID.
                Select Case OrigFileAppNum
                    Case appNumbers.appNumberArrow
                        If OrigFileVer = 2 Then
                            If ScenID = ScenarioPath Then
                                ScenarioPath = ""
                            End If
                        End If

                    Case appNumbers.appNumberFathom
                        If OrigFileVer <= 5 Then
                            If ScenID = ScenarioPath Then
                                ScenarioPath = ""
                            End If
                        End If
                End Select

                ' The SID is the path, the separator set in Class_Initialize_Renamed and the ID.
                ' For example, path "Base Scenario" and ID "Child" give "Base Scenario", the
                ' separator and "Child"; a scenario with no path uses its ID alone.
                If Len(ScenarioPath) > 0 Then
                    SID = ScenarioPath & ScenarioPathSeparator & ScenID
                Else
                    SID = ScenID
                End If

                Default_Renamed = AddScenario(ScenID, SID, ScenarioPath, ScenarioName, MaxErrorValue, NumSamplesChange, False, NumAllowedBadOuterIterations, NumAllowedBadInnerIterations)
            End If
        Next Scenario

        GetInputLine("Starting Scenario", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        ' If the key is absent, InitialScenarioNum keeps its previous value.
        If Status > 0 Then InitialScenarioNum = CInteger(ScenarioString, False)

        ScenID = ""
        For Scenario = 1 To NumScenIDs
            '* get the scenario ID and name
            InputString = "Outfile #" & ToSTR(Scenario)
            ' One "Outfile #n" line per scenario. A missing line leaves that scenario's transient
            ' output name as it was.
            GetInputLine(InputString, Status, ScenarioString, ErrLocation)
            If Status = 0 And AllRequired Then Exit Sub
            If Status > 0 Then
                ScenID = ScenarioString
                If Len(ScenID) > 0 Then
                    ' A stored name is dropped to empty when OutputFileNameDifferentFromInput
                    ' returns True for it.
                    If OutputFileNameDifferentFromInput(ScenID) Then ScenID = ""
                End If
                ScenarioMgr.Scenario(Scenario).TransientOutputFileName = ScenID
            End If
        Next Scenario

        ' These lines are read only under ShowFullCostInfo, the same test SaveScenarioManager uses
        ' when writing them.
        If ShowFullCostInfo() Then
            ScenID = ""
            For Scenario = 1 To NumScenIDs
                '* get the scenario ID and name
                InputString = "KBasefile #" & ToSTR(Scenario)
                GetInputLine(InputString, Status, ScenarioString, ErrLocation)
                If Status = 0 And AllRequired Then Exit Sub
                If Status > 0 Then
                    ScenID = ScenarioString
                    ScenarioMgr.Scenario(Scenario).KBaseOutputFileName = ScenID
                    ' When the stored name has no file, the code tries a name built from the
                    ' suffix after the last underscore. The search starts six characters from the
                    ' end and never looks below position 2. For example, in a 12-character name
                    ' with "_" at position 4, DataPos starts at 7 and stops at 4.
                    If Not FileExists(ScenarioMgr.Scenario(Scenario).KBaseOutputFileNameFullPath) Then
                        'check name conventions
                        DataPos = Len(ScenarioMgr.Scenario(Scenario).KBaseOutputFileName) - 5
                        If DataPos < 2 Then DataPos = 2
                        Do Until DataPos = 2 Or Mid(ScenarioMgr.Scenario(Scenario).KBaseOutputFileName, DataPos, 1) = "_"
                            DataPos = DataPos - 1
                        Loop
                        ' The text from the underscore on, taken with RightX, is joined to
                        ' FileNameWithoutExtension(""). If that file is also missing, the name
                        ' becomes "None".
                        ScenID = RightX(ScenarioMgr.Scenario(Scenario).KBaseOutputFileName, DataPos - 1)
                        ScenID = FileNameWithoutExtension("") & ScenID
                        ScenarioMgr.Scenario(Scenario).KBaseOutputFileName = ScenID
                        If Not FileExists(ScenarioMgr.Scenario(Scenario).KBaseOutputFileNameFullPath) Then
                            ScenarioMgr.Scenario(Scenario).KBaseOutputFileName = "None"
                        End If
                    End If
                Else
                    ' A missing line also yields "None".
                    ScenarioMgr.Scenario(Scenario).KBaseOutputFileName = "None"
                End If
            Next Scenario

            GetInputLine("NextKBaseID", Status, ScenarioString, ErrLocation)
            If Status = 0 And AllRequired Then Exit Sub
            If Status > 0 Then
                ' Defaults to 1 when the key is absent.
                NextKBaseFileID = CInteger(ScenarioString, False)
            Else
                NextKBaseFileID = 1
            End If
        End If

        ' The line has a count, then scenario indices. Indices above mvarNumScenarios are skipped
        ' and the kept ones are packed from 1. For example, "3,2,9,1" with two scenarios keeps 2
        ' at position 1 and 1 at position 2, so mvarNumMSOutputScenarios becomes 2.
        GetInputLine("Output Scenario Order", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then
            DataPos = 1
            i = 0
            GetIntegerData(ScenarioString, DataPos, sepType, NumScenIDs, Default_Renamed)
            ' The arrays are sized by the listed count, which can exceed the number kept.
            ReDim mvarMSOutputScenarioOrder(NumScenIDs)
            ReDim mvarMSOutputScenarioError(NumScenIDs)
            For Scenario = 1 To NumScenIDs
                GetIntegerData(ScenarioString, DataPos, sepType, ErrVal, Default_Renamed)
                If Default_Renamed = 0 And ErrVal <= mvarNumScenarios Then
                    i = i + 1
                    mvarMSOutputScenarioOrder(i) = ErrVal
                    mvarScenario(ErrVal).OutputDisplayOrder = i
                End If
            Next Scenario
            mvarNumMSOutputScenarios = i
        End If

        ' This line must be read after the order line: the nth color that parses goes to the
        ' scenario at order position n, and colors beyond mvarNumMSOutputScenarios are ignored.
        GetInputLine("Output Scenario Color", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then
            DataPos = 1
            i = 0
            GetIntegerData(ScenarioString, DataPos, sepType, NumScenIDs, Default_Renamed)
            For Scenario = 1 To NumScenIDs
                GetLongData(ScenarioString, DataPos, sepType, ErrVal, Default_Renamed)
                ' Colors are stored as OLE integers, matching the ColorTranslator.ToOle call in
                ' SaveScenarioManager.
                ScenColor = System.Drawing.ColorTranslator.FromOle(ErrVal)
                If Default_Renamed = 0 And i < mvarNumMSOutputScenarios Then
                    i = i + 1
                    Default_Renamed = mvarMSOutputScenarioOrder(i)
                    mvarScenario(Default_Renamed).OutputDisplayColor = ScenColor
                End If
            Next Scenario
        End If

        GetInputLine("Output Name Format", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then MSOutputNameFormat = CInteger(ScenarioString, False)

        GetInputLine("Output Display Current", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then MSOutputDispCurrent = CInteger(ScenarioString, False)

        ErrLocation = ""

    End Sub

    ''' <summary>
    ''' Returns 0 after a full read or when the user cancels, and -1 whenever control reaches
    ''' ErrHandler. tempstring is never empty at any jump there: a reader reported text, or a
    ''' heading label was set just before the search.
    ''' </summary>
    Public Function ReadAndConvertAllScenarios(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single) As Integer
        Dim FoundID As Integer
        Dim tempstring As String

        If EXE_Mode Then On Error Resume Next

        Dim OutputString As String
        Dim Scenario As Integer, Jct As Integer, Pipe As Integer
        Dim ParentIndex As Integer, CmdNum As Integer
        Dim JctTags() As Integer, JctData() As String, PipeTags() As Integer

        Dim ScenarioNumOrder() As Integer
        Dim ScenarioStringFlag As Boolean
        Dim ScenarioNum As Integer
        Dim NumScenariosDone As Integer

        ReadAndConvertAllScenarios = 0
        
        ' The flag is True for either of two source/lookup app-number pairings. Together with a
        ' third source, it decides whether fluid data is read per scenario before the other
        ' sections.
        ScenarioStringFlag = (OrigFileAppNum = appNumbers.appNumberFathom) 'defines whether scenario string fields need commas
        ScenarioStringFlag = ScenarioStringFlag And GetAppNumber("New Format") = appNumbers.appNumberImpulse
        ScenarioStringFlag = ScenarioStringFlag Or (OrigFileAppNum = appNumbers.appNumberImpulse And GetAppNumber("Pre 2015") = appNumbers.appNumberFathom)
        ' Each kind of section is read for every scenario before the next kind starts, so these
        ' loops must keep the order in which the file holds them.
        If ScenarioStringFlag Or OrigFileAppNum = GetAppNumber("Arrow") Then
            For Scenario = 1 To mvarNumScenarios
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scenario) & " of " & ToSTR(mvarNumScenarios) & " -- Fluid Data")
                Call mvarScenario(Scenario).ReadScenarioFluids_Arrow(FileNum, Scenario, OrigFileAppNum, OrigFileVer, tempstring)
                If Len(tempstring) Then GoTo ErrHandler
            Next Scenario
        End If
        For Scenario = 1 To mvarNumScenarios
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scenario) & " of " & ToSTR(mvarNumScenarios) & " -- Visual Report Control")
            Call mvarScenario(Scenario).ReadScenarioVRControl(FileNum, Scenario, OrigFileAppNum, OrigFileVer, tempstring)
            If Len(tempstring) Then GoTo ErrHandler
        Next Scenario
        If OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan Then
            For Scenario = 1 To mvarNumScenarios
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scenario) & " of " & ToSTR(mvarNumScenarios) & " -- Databases")
                Call mvarScenario(Scenario).ReadScenarioDBConnections(FileNum, Scenario, OrigFileAppNum, OrigFileVer, tempstring)
                If Len(tempstring) Then GoTo ErrHandler
            Next Scenario
        End If

        '****loop for each scenario
        For Scenario = 1 To mvarNumScenarios

            ' DoEvents lets the cancel form's result update. A cancel returns the 0 set above, the
            ' same value a full read returns.
            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            tempstring = "Scenario Junctions"
            ' The heading must match exactly what WriteScenarioToFile writes, including the
            ' scenario number and the name read by ScenarioManagerRead.
            OutputString = "[JUNCTIONS -- SCENARIO #" & ToSTR(Scenario) & " -- " & mvarScenario(Scenario).Name & "]"
            Call NEWFindHeading(FileNum, OutputString, FoundID, False, False)
            ' A positive FoundID from NEWFindHeading is treated as failure. Because tempstring was
            ' just set, the function returns -1.
            If FoundID > 0 Then GoTo ErrHandler

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scenario) & " of " & ToSTR(mvarNumScenarios) & " -- Junction Data")


            FoundID = mvarScenario(Scenario).ReadScenarioJctData(FileNum, OrigFileAppNum, OrigFileVer)

            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            tempstring = "Scenario Pipes"
            OutputString = "[PIPES -- SCENARIO #" & ToSTR(Scenario) & " -- " & mvarScenario(Scenario).Name & "]"
            Call NEWFindHeading(FileNum, OutputString, FoundID, False, False)
            If FoundID > 0 Then GoTo ErrHandler

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scenario) & " of " & ToSTR(mvarNumScenarios) & " -- Pipe Data")

            FoundID = mvarScenario(Scenario).ReadScenarioPipeData(FileNum, OrigFileAppNum, OrigFileVer)


        Next Scenario

        '****Set FullTagRegisters
        FORMMDI.displayStatus("Setting Up Registries")
        ' The pipe register and then the junction register are rebuilt starting at scenario 1.
        ' Each call gets fresh one-element scratch arrays and CmdNum reset to 0.
        ReDim JctTags(1)
        ReDim JctData(1)
        ReDim PipeTags(1)
        CmdNum = 0
        Call SetTagRegisterOnReadIn(1, PIPE_BRANCH_TAG_REGISTER, CmdNum, JctTags, JctData, PipeTags)
        ReDim JctTags(1)
        ReDim JctData(1)
        ReDim PipeTags(1)
        CmdNum = 0
        Call SetTagRegisterOnReadIn(1, JCT_BRANCH_TAG_REGISTER, CmdNum, JctTags, JctData, PipeTags)


        '*****set parent junctions
        System.Windows.Forms.Application.DoEvents()
        If Not FormCancelGlobal Is Nothing Then
            If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                Exit Function
            End If
        End If

        ' Parent scratch arrays are reset to empty before the tree walk, which refills them for
        ' each parent that has children.
        NumParentJcts = 0
        ReDim mvarParentJctTags(1)
        ReDim mvarParentJctData(1)
        NumParentPipes = 0
        ReDim mvarParentPipeTags(1)
        ReDim mvarParentPipeData(1)

        ' Slots 1..mvarNumScenarios receive scenario indices in visiting order. PipeObj is reset
        ' to one element holding a new CPipe at index 0.
        ReDim ScenarioNumOrder(mvarNumScenarios)
        NumScenariosDone = 0
        ReDim PipeObj(1)
        PipeObj(0) = New CPipe

        ' The walk starts at index 1, the base scenario. A scenario whose Parent matches no
        ' visited path is not reached, so NumScenariosDone can be less than mvarNumScenarios and
        ' such scenarios skip both passes below.
        Call RecurseAndBuildFullDataStrings(1, OrigFileAppNum, OrigFileVer, NumScenariosDone, ScenarioNumOrder)

        ' Forward pass in parent-before-child order, so each parent's full strings are rebuilt
        ' before any of its children's.
        For Scenario = 1 To NumScenariosDone
            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            FORMMDI.displayStatus("Convert and Rebuild Full Data Strings - " & Scenario)

            ScenarioNum = ScenarioNumOrder(Scenario)
            mvarScenario(ScenarioNum).RebuildFullDataStrings(OrigFileAppNum, OrigFileVer)
        Next Scenario


        ' The reverse pass resets each child while its parent has not yet been reset in this pass.
        For Scenario = NumScenariosDone To 1 Step -1
            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            ScenarioNum = ScenarioNumOrder(Scenario)

            FORMMDI.displayStatus("Rebuild Changed Data Strings - " & Scenario)

            ' Index 1 is treated as the root. Every other scenario has its parent's full junction
            ' and pipe tags and data copied into the parent scratch arrays before
            ' ResetDataAsChildOf runs.
            If ScenarioNum > 1 Then

                ' The parent is found by its Parent path string, not by a stored index.
                ParentIndex = GetScenarioIndex(mvarScenario(ScenarioNum).Parent)

                NumParentJcts = mvarScenario(ParentIndex).NumScenarioJctsTotal

                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = mvarScenario(ParentIndex).NumScenarioPipesTotal
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)

                With mvarScenario(ParentIndex)
                    For Jct = 1 To NumParentJcts
                        mvarParentJctTags(Jct) = .GetJctTagAndName(Jct, 1)
                        mvarParentJctData(Jct) = .ScenarioJctData(Jct, True)
                    Next Jct
                    For Pipe = 1 To NumParentPipes
                        mvarParentPipeTags(Pipe) = .GetPipeTagAndName(Pipe, 1)
                        mvarParentPipeData(Pipe) = .ScenarioPipeData(Pipe, True)
                    Next Pipe
                End With

                '**this routine is now being run for all scenarios
                Call mvarScenario(ScenarioNum).ResetDataAsChildOf(ParentIndex, False, True)
            Else
                '**this routine is now being run for all scenarios
                NumParentJcts = 0
                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = 0
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)

                Call mvarScenario(ScenarioNum).ResetDataAsChildOf(0, False, True)

            End If
        Next Scenario

        Exit Function

ErrHandler:
        ' Any jump here carries non-empty tempstring, so FoundID is always set to -1 before being
        ' returned.
        If Len(tempstring) Then FoundID = -1
        ReadAndConvertAllScenarios = FoundID
    End Function

    ''' <summary>
    ''' Depth-first walk from CurrentScenarioNum: each scenario is appended to ScenarioNumOrder
    ''' before its children, so the list is always parent-before-child. Children are found by
    ''' matching their Parent string to this scenario's FullPath; a scenario whose Parent matches no
    ''' visited path is never added. DoConversion False builds the strings without converting
    ''' older data; PreventStatusUpdates keeps the progress out of the status bar.
    ''' </summary>
    Friend Sub RecurseAndBuildFullDataStrings(ByRef CurrentScenarioNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef NumScenariosDone As Integer, ByRef ScenarioNumOrder() As Integer, Optional ByVal DoConversion As Boolean = True, Optional ByVal PreventStatusUpdates As Boolean = False)

        Dim i, j As Integer
        Dim NumJcts As Integer
        Dim NumPipes As Integer
        Dim ParentIDNum As String

        ' Each visit takes the next slot, so ScenarioNumOrder needs at least as many slots as
        ' scenarios reached.
        NumScenariosDone = NumScenariosDone + 1
        ScenarioNumOrder(NumScenariosDone) = CurrentScenarioNum

        ' The children of this scenario are the scenarios whose Parent equals this FullPath.
        ParentIDNum = mvarScenario(CurrentScenarioNum).FullPath

        With mvarScenario(CurrentScenarioNum)
            ' Builds this scenario's full data strings and returns its junction and pipe counts
            ' through the ByRef arguments; these counts size the parent scratch arrays below.
            Call .SetFullDataStrings(NumJcts, NumPipes, DoConversion, OrigFileAppNum, OrigFileVer)

            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' Every scenario is scanned for children, so the walk costs scenarios squared
            ' comparisons.
            For j = 1 To mvarNumScenarios

                System.Windows.Forms.Application.DoEvents()
                If Not FormCancelGlobal Is Nothing Then
                    If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                        ' A cancel only leaves this loop. The recursion unwinds normally, and the
                        ' caller's next cancel check ends the read.
                        Exit For
                    End If
                End If

                If Not PreventStatusUpdates Then FORMMDI.displayStatus("Recurse and Build Full Data Strings - " & j)

                ' The parent arrays are reloaded before each child, not once per parent. A child
                ' with children of its own overwrites them with its data during its recursive
                ' call.
                If mvarScenario(j).Parent = ParentIDNum Then
                    '*set parent data
                    NumParentJcts = NumJcts
                    ReDim mvarParentJctTags(NumParentJcts)
                    ReDim mvarParentJctData(NumParentJcts)
                    NumParentPipes = NumPipes
                    ReDim mvarParentPipeTags(NumParentPipes)
                    ReDim mvarParentPipeData(NumParentPipes)
                    With mvarScenario(CurrentScenarioNum)
                        For i = 1 To NumParentJcts
                            mvarParentJctTags(i) = .GetJctTagAndName(i, 1)
                            mvarParentJctData(i) = .ScenarioJctData(i, True)
                        Next i
                        For i = 1 To NumParentPipes
                            mvarParentPipeTags(i) = .GetPipeTagAndName(i, 1)
                            mvarParentPipeData(i) = .ScenarioPipeData(i, True)
                        Next i
                    End With

                    Call RecurseAndBuildFullDataStrings(j, OrigFileAppNum, OrigFileVer, NumScenariosDone, ScenarioNumOrder, DoConversion, PreventStatusUpdates)

                End If
            Next j
        End With

    End Sub



    ''' <summary>
    ''' Writes the scenario list and data for the starting scenario and, when IncludeChildren is
    ''' True, its descendants. Each written scenario is renumbered from 1 in write order.
    ''' </summary>
    Public Sub WriteScenariosStartingAt(ByRef FileNum As Integer, ByRef StartingScenarioIndex As Integer, ByRef IncludeChildren As Boolean)

        '***** writes all scenarios to file including the one provided in the argument
        '*****      assumes that the base scenario has already been written

        Dim ScenarioCount As Integer
        Dim i As Integer, scenIndex As Integer
        Dim PrunedScenIndex As Integer
        Dim OutputString As String, JunkOutStr As String, TempOutputString As String
        Dim StartingScenPath As String
        Dim ParentPathLen As Integer
        Dim ScenIndexList() As Integer
        Dim ParentName() As String

        ReDim ScenIndexList(mvarNumScenarios)
        ReDim ParentName(mvarNumScenarios)

        If EXE_Mode Then On Error Resume Next

        StartingScenPath = mvarScenario(StartingScenarioIndex).FullPath
        ' Dropping this many leading characters removes the starting scenario's parent path and
        ' one separator, so descendants' parents are written relative to the start. For example, a
        ' parent of 4 characters gives 5, and the start itself gets an empty parent.
        ParentPathLen = Len(mvarScenario(StartingScenarioIndex).Parent) + 1

        '**prune branches
        For i = 1 To mvarNumScenarios
            ' PrunedScenarioIndex stays 0 for any scenario that is not written.
            mvarScenario(i).PrunedScenarioIndex = 0
        Next i

        '**this section of code figures out the order of the scenarios
        PrunedScenIndex = 1
        ScenIndexList(PrunedScenIndex) = StartingScenarioIndex
        ParentName(PrunedScenIndex) = ""
        If IncludeChildren Then
            For i = 1 To mvarNumScenarios
                ' The start is excluded here because slot 1 already holds it.
                If IsScenarioADescendantOf(mvarScenario(i).FullPath, StartingScenPath) And i <> StartingScenarioIndex Then
                    PrunedScenIndex = PrunedScenIndex + 1
                    ScenIndexList(PrunedScenIndex) = i
                    ParentName(PrunedScenIndex) = RightX(mvarScenario(i).Parent, ParentPathLen)
                End If
            Next i
        End If

        OutputString = "Number of Scenarios= " & ToSTR(PrunedScenIndex)
        ' In DemoType a trailing space is added to the count line.
        If DemoType Then OutputString = OutputString & " "
        PrintLine(FileNum, OutputString)

        For i = 1 To PrunedScenIndex
            OutputString = "Scenario #" & ToSTR(i) & "= "

            scenIndex = ScenIndexList(i)

            ' Both branches write the name with fluid commas removed.
            If mvarScenario(scenIndex).DisconnectedFlag Then
                ScenarioCount = FindDisconnectTagInName(mvarScenario(scenIndex).Name)
                If ScenarioCount > 0 Then
                    TempOutputString = Left(mvarScenario(scenIndex).Name, ScenarioCount - 1)
                End If
                JunkOutStr = RemoveFluidComma(mvarScenario(scenIndex).Name, "", True)
            Else
                JunkOutStr = RemoveFluidComma(mvarScenario(scenIndex).Name, "", True)
            End If
            OutputString = OutputString & JunkOutStr
            OutputString = OutputString & "," & RemoveFluidComma(ParentName(i), "", True)
            ' Notes are written trimmed and length-prefixed, so ScenarioManagerRead can read them
            ' by length even when they contain commas.
            OutputString = OutputString & "," & Len(Trim(mvarScenario(scenIndex).Notes))
            OutputString = OutputString & "," & Trim(mvarScenario(scenIndex).Notes)
            OutputString = OutputString & "," & CBooleanWrite(mvarScenario(scenIndex).DisconnectedFlag)
            OutputString = OutputString & "," & CBooleanWrite(mvarScenario(scenIndex).IncludeInBatchFile)
            OutputString = OutputString & "," & mvarScenario(scenIndex).ReadOnlyScenarioFlag.ToString
            OutputString = OutputString & "," & mvarScenario(scenIndex).ScenarioTypeFlag.ToString
            PrintLine(FileNum, OutputString)
        Next i

        ' All per-scenario writes sit between this call with False and the matching call with True
        ' after the loop.
        Call mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(False, False)

        For i = 1 To PrunedScenIndex

            scenIndex = ScenIndexList(i)

            ' i, not the stored index, becomes the number in each section heading, so the headings
            ' match the renumbered list written above.
            Call WriteScenarioToFile(FileNum, scenIndex, i)
            '**prune branches  -- not done at the moment since no scenario within a branch can
            '**     be selected for the batch file
            mvarScenario(scenIndex).PrunedScenarioIndex = i
        Next i

        Call mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(True, False)

    End Sub

    ''' <summary>
    ''' Releases scenarios from the highest index down, then erases the array.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        For i = mvarNumScenarios To 1 Step -1
            mvarScenario(i) = Nothing
        Next i

        Erase mvarScenario

    End Sub

    Private Sub Class_Initialize_Renamed()

        ' Starts with no scenarios, then adds one base scenario named "Base Scenario" as both ID
        ' and SID; it becomes index 1 and the current scenario.
        mvarNumScenarios = 0

        mvarCurrentPathName = "Base Scenario"
        mvarCurrentNumber = 1

        ' This separator joins path and ID into the SID in ScenarioManagerRead.
        ScenarioPathSeparator = GetSepTypeCharacter(sepTypeEnum.septypeForwardSlash)

        InitialScenarioNum = 1

        mvarNumMSOutputScenarios = 0
        ' The output order arrays start with only slot 0, matching a count of 0.
        ReDim mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios)
        ReDim mvarMSOutputScenarioError(mvarNumMSOutputScenarios)
        MSOutputNameFormat = outscenNameEnum.outscenNameShort
        MSOutputDispCurrent = outscenDispCurrentEnum.outscenDispCurrentInOrder

        Call AddScenario(mvarCurrentPathName, mvarCurrentPathName, "", "", 0, False, False, 0, 0)

        ' The pipe and junction tag registers are created here and later rebuilt by
        ' SetTagRegisterOnReadIn during reading.
        PipeTagRegister = New CTagRegister
        PipeTagRegister.RegisterType = PIPE_BRANCH_TAG_REGISTER

        JctTagRegister = New CTagRegister
        JctTagRegister.RegisterType = JCT_BRANCH_TAG_REGISTER

        mvarGeneration = 0

    End Sub

    Public Sub New()
        MyBase.New()
        ' All setup lives in Class_Initialize_Renamed, so New only calls it.
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' writes 1 scenario to file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WriteScenarioToFile(ByRef FileNum As Integer, ByRef ScenarioIndex As Integer, ByRef ScenarioNum As Integer)
        ' ScenarioIndex selects the scenario, while ScenarioNum goes into the headings. The two
        ' differ when WriteScenariosStartingAt renumbers a subtree.
        If EXE_Mode Then On Error Resume Next
        Dim F1 As String
        '
        'write database connection strings
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Library Connections")
        mvarScenario(ScenarioIndex).WriteScenarioDBConnects(FileNum, ScenarioNum)
        '
        'write solution control settings
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Solution Control")
        mvarScenario(ScenarioIndex).WriteScenarioSettings(FileNum, ScenarioNum)
        '
        'write transient solution control
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Transient Control")
        mvarScenario(ScenarioIndex).WriteScenarioTransientControl(FileNum, ScenarioNum)
        '
        'write fluid settings
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Fluid Data")
        mvarScenario(ScenarioIndex).WriteScenarioFluids(FileNum, ScenarioNum)
        '
        'write transient output settings
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Output Parameters")
        mvarScenario(ScenarioIndex).WriteScenarioOutput(FileNum, ScenarioNum)
        '
        'write output report (visual report in this version)
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Visual Report Parameters")
        mvarScenario(ScenarioIndex).WriteScenarioVRControl(FileNum, ScenarioNum)
        '
        'write optimization settings
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Sizing Control")
        mvarScenario(ScenarioIndex).WriteScenarioOptControl(FileNum, ScenarioNum)
        '
        'write cost information settings
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Cost Settings")
        mvarScenario(ScenarioIndex).WriteScenarioCostSettings(FileNum, ScenarioNum)
        '
        'write gsc information
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- GSC Control")
        mvarScenario(ScenarioIndex).WriteScenarioGSCControl(FileNum, ScenarioNum)
        '
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Groups")
        mvarScenario(ScenarioIndex).WriteScenarioGroupSettings(FileNum, ScenarioNum)
        '
        'write junction data
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Junction Data")
        ' Each section starts with a blank line and a heading made of the section name,
        ' ScenarioNum and the scenario name. ReadAndConvertAllScenarios searches for the junction
        ' and pipe headings in this same form.
        F1 = "[JUNCTIONS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        PrintLine(FileNum, "")
        PrintLine(FileNum, F1)
        mvarScenario(ScenarioIndex).WriteScenarioJctData(FileNum)
        '
        'write pipe data
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Pipe Data")
        F1 = "[PIPES -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        PrintLine(FileNum, "")
        PrintLine(FileNum, F1)
        mvarScenario(ScenarioIndex).WriteScenarioPipeData(FileNum)
        '
        'archived general data
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived General Data")
        F1 = "[ARCHIVE INFO -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        PrintLine(FileNum, "")
        PrintLine(FileNum, F1)
        mvarScenario(ScenarioIndex).WriteScenarioArchiveInfo(FileNum)
        '
        'archived transient solution data
        FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Transient Messages")
        F1 = "[ARCHIVE MESSAGES -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
        PrintLine(FileNum, "")
        PrintLine(FileNum, F1)
        mvarScenario(ScenarioIndex).WriteScenarioArchiveMessage(FileNum)
        '
        'archived junction data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Junction Data")
            F1 = "[JUNCTION ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            PrintLine(FileNum, "")
            PrintLine(FileNum, F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchiveJctData(FileNum)
        End If
        '
        'archived pipe data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Pipe Data")
            F1 = "[PIPE ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            PrintLine(FileNum, "")
            PrintLine(FileNum, F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchivePipeData(FileNum)
        End If
        '
        'archived leg data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Leg Data")
            F1 = "[LEG ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            PrintLine(FileNum, "")
            PrintLine(FileNum, F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchiveLegData(FileNum)
        End If
        '
        'archived GSC variable data
        If GSCEnabled Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived GSC Variable Data")
                F1 = "[GSC VARIABLE ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveGSCVariableData(FileNum)
            End If
        End If
        '
        'archived GSC goal data
        If GSCEnabled Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived GSC Goal Data")
                F1 = "[GSC GOAL ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveGSCGoalData(FileNum)
            End If
        End If
        '
        'sizing archive data
        If IsAutomatedSizingUsedAny() Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Pipe Sizing Data")
                F1 = "[PIPE SIZING ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveOptPipeData(FileNum)
            End If
        End If
        '
        'archived junction cost data
        If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
            FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Junction Cost Data")
            F1 = "[JUNCTION COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
            PrintLine(FileNum, "")
            PrintLine(FileNum, F1)
            mvarScenario(ScenarioIndex).WriteScenarioArchiveCostJctData(FileNum)
        End If
        '
        'archived pipe cost data
        If ShowFullCostInfo() Then
            If mvarScenario(ScenarioIndex).IsThereOutputDataAvailable() Then
                FORMMDI.displayStatus("Saving File - Scenario #" & ScenarioIndex.ToString & " of " & Me.mvarNumScenarios.ToString & " -- Archived Pipe Cost Data")
                F1 = "[PIPE COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.mvarScenario(ScenarioIndex).Name & "]"
                PrintLine(FileNum, "")
                PrintLine(FileNum, F1)
                mvarScenario(ScenarioIndex).WriteScenarioArchiveCostPipeData(FileNum)
            End If
        End If
    End Sub
    '
    ''' <summary>
    ''' saves common data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveScenarioManager(ByRef FileNum As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim I As Integer
        Dim S As String
        Dim I2 As Integer
        '
        PrintLine(FileNum, "Number of Scenarios= " & ToSTR(mvarNumScenarios))
        For I = 1 To mvarNumScenarios
            With mvarScenario(I)
                S = "Scenario #" & ToSTR(I) & "= "
                S &= RemoveFluidComma(.Name, "", True)
                S &= "," & RemoveFluidComma(.Parent, "", True)
                S &= "," & CStr(.Notes.Trim.Length)
                S &= "," & .Notes.Trim
                S &= "," & CBooleanWrite(.DisconnectedFlag)
                S &= "," & CBooleanWrite(.IncludeInBatchFile)
                S &= "," & .ReadOnlyScenarioFlag.ToString
                S &= "," & .ScenarioTypeFlag.ToString
                S &= "," & .ScenarioLayerPresetID.ToString
            End With
            '
            PrintLine(FileNum, S)
        Next I
        '
        If GeneralPref.SaveLastScenario Then
            PrintLine(FileNum, "Starting Scenario = " & ToSTR(mvarCurrentNumber))
        Else
            PrintLine(FileNum, "Starting Scenario = " & ToSTR(1))
        End If
        '
        'scenario transient output files
        For I = 1 To mvarNumScenarios
            With mvarScenario(I)
                S = "Outfile #" & ToSTR(I) & "= "
                If Not EmptyString(.TransientOutputFileName) Then 'in theory, should never be empty string
                    'check for duplicate output file names
                    'NOTE: input file name should be same as transient output file name (under most circumstances)
                    If OutputFileNameDifferentFromInput(.TransientOutputFileName) Or (ToUpperAFT(.TransientOutputFileNameFullPath) <> ToUpperAFT(BuildFilePath(.TransientOutputFileName, 7, 0))) Then
                        If FileExists(.TransientOutputFileNameFullPath) Then 'output file not unique
                            .TransientOutputFileName = RenameOutFile(.TransientOutputFileName, .TransientOutputFileNameFullPath, False)
                        Else 'input file path/name is now empty, will save as transient output file name in scenario transient output section
                            .TransientOutputFileName = ""
                        End If
                    End If
                End If
                'append the information to current line of saved text....
                S &= .TransientOutputFileName
                ' Set for every scenario, whether or not its output name changed.
                .ScenarioDataSavedFlag = True
            End With
            PrintLine(FileNum, S)
        Next I
        '
        If ShowFullCostInfo() Then
            For I = 1 To mvarNumScenarios
                With mvarScenario(I)
                    ' Only non-empty names get a line. On read, a missing "KBasefile #n" line is
                    ' treated as absent and gives "None", or ends the read when AllRequired is
                    ' set.
                    If Not EmptyString(.KBaseOutputFileName) Then
                        S = "KBasefile #" & ToSTR(I) & "= "
                        S &= .KBaseOutputFileName
                        PrintLine(FileNum, S)
                    End If
                End With
            Next I
            PrintLine(FileNum, "NextKBaseID= " & ToSTR(NextKBaseFileID))
        End If
        '
        'update scenario order prior to output
        UpdateScenarioOutputOrder()
        '
        S = "Output Scenario Order= " & ToSTR(mvarNumMSOutputScenarios)
        For I = 1 To mvarNumMSOutputScenarios
            S &= "," & ToSTR(mvarMSOutputScenarioOrder(I))
        Next I
        PrintLine(FileNum, S)
        '
        S = "Output Scenario Color= " & ToSTR(mvarNumMSOutputScenarios)
        For I = 1 To mvarNumMSOutputScenarios
            ' Colors are written in output order as OLE integers, matching how ScenarioManagerRead
            ' assigns them by order position.
            I2 = System.Drawing.ColorTranslator.ToOle(mvarScenario(mvarMSOutputScenarioOrder(I)).OutputDisplayColor)
            S &= "," & ToSTR(I2)
        Next I
        PrintLine(FileNum, S)
        '
        PrintLine(FileNum, "Output Name Format= " & ToSTR(MSOutputNameFormat))
        PrintLine(FileNum, "Output Display Current= " & ToSTR(MSOutputDispCurrent))
        '
        For I = 1 To mvarNumScenarios
            WriteScenarioToFile(FileNum, I, I)
        Next I
    End Sub
End Class
