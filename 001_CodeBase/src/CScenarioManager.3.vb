Option Strict Off
Option Explicit On

Partial Friend Class CScenarioManager
	
    ''' <summary>
    ''' Reads keyed lines from the model file. A Status of 0 means the line is absent, and when
    ''' AllRequired is set the read stops there with earlier state kept. ErrLocation is cleared only
    ''' when every section has been read.
    ''' </summary>
    Public Sub ScenarioManagerRead(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef AllRequired As Integer, ByRef ErrLocation As String)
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
            ' If the line is absent and not required, NumScenIDs stays 0, so every scenario is
            ' cleared and none is added.
            NumScenIDs = CInteger(ScenarioString, False)
        End If


        '**************************
        'create space for NumScenIDs
        ClearAllScenarios()

        For Scenario = 1 To NumScenIDs

            '* get the scenario ID and name
            InputString = "Scenario #" & ToSTR(Scenario)
            GetInputLine(InputString, Status, ScenarioString, ErrLocation)
            If Status = 0 And AllRequired Then Exit Sub
            If Status > 0 Then
                DataPos = 1
                GetStringData(ScenarioString, DataPos, sepType, ScenID, Default_Renamed, True)
                GetStringData(ScenarioString, DataPos, sepType, ScenarioPath, Default_Renamed, True)
                GetIntegerData(ScenarioString, DataPos, sepType, ErrVal, Default_Renamed)
                ' The third field is a character count, and the name is taken as that many raw
                ' characters, so separators inside it survive. The writer emits the length of the
                ' trimmed notes right before them. With count 5 and "Hello" at DataPos, DataPos
                ' then skips the 5 characters plus the comma after them. A zero count, or one
                ' running past the end, gives an empty name and skips only the empty field's
                ' comma.
                If ErrVal > 0 And DataPos + ErrVal - 1 <= Len(ScenarioString) Then
                    ScenarioName = Mid(ScenarioString, DataPos, ErrVal)
                    DataPos = DataPos + ErrVal + 1
                Else
                    ScenarioName = ""
                    DataPos = DataPos + 1
                End If
                GetIntegerData(ScenarioString, DataPos, sepType, ErrVal, Default_Renamed)
                ' Default_Renamed is 0 only when the field was actually read; a defaulted field
                ' gives 0.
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
                Select Case OrigFileAppNum
                    Case appNumbers.appNumberArrow
                        ' Older files of these formats store the path equal to the ID for a
                        ' top-level scenario; clearing it keeps SID from repeating the ID.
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

                ' SID is the path joined to the ID with ScenarioPathSeparator. For example, path
                ' "Base Scenario" and ID "Case1" give "Base Scenario" & separator & "Case1".
                If Len(ScenarioPath) > 0 Then
                    SID = ScenarioPath & ScenarioPathSeparator & ScenID
                Else
                    SID = ScenID
                End If

                ' The index returned by AddScenario is not kept; the next parse overwrites
                ' Default_Renamed.
                Default_Renamed = AddScenario(ScenID, SID, ScenarioPath, ScenarioName, MaxErrorValue, NumSamplesChange, False, NumAllowedBadOuterIterations, NumAllowedBadInnerIterations)
            End If
        Next Scenario

        GetInputLine("Starting Scenario", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then InitialScenarioNum = CInteger(ScenarioString, False)

        ScenID = ""
        For Scenario = 1 To NumScenIDs
            '* get the scenario ID and name
            InputString = "Outfile #" & ToSTR(Scenario)
            GetInputLine(InputString, Status, ScenarioString, ErrLocation)
            If Status = 0 And AllRequired Then Exit Sub
            If Status > 0 Then
                ScenID = ScenarioString
                If Len(ScenID) > 0 Then
                    ' The stored output file name is kept only when
                    ' OutputFileNameDifferentFromInput returns False; otherwise it is blanked.
                    If OutputFileNameDifferentFromInput(ScenID) Then ScenID = ""
                End If
                ScenarioMgr.Scenario(Scenario).TransientOutputFileName = ScenID
            End If
        Next Scenario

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
                    If Not FileExists(ScenarioMgr.Scenario(Scenario).KBaseOutputFileNameFullPath) Then
                        'check name conventions
                        DataPos = Len(ScenarioMgr.Scenario(Scenario).KBaseOutputFileName) - 5
                        Do Until DataPos = 2 Or Mid(ScenarioMgr.Scenario(Scenario).KBaseOutputFileName, DataPos, 1) = "_"
                            DataPos = DataPos - 1
                        Loop
                        ScenID = RightX(ScenarioMgr.Scenario(Scenario).KBaseOutputFileName, DataPos - 1)
                        ScenID = FileNameWithoutExtension("") & ScenID
                        ScenarioMgr.Scenario(Scenario).KBaseOutputFileName = ScenID
                        If Not FileExists(ScenarioMgr.Scenario(Scenario).KBaseOutputFileNameFullPath) Then
                            ScenarioMgr.Scenario(Scenario).KBaseOutputFileName = "None"
                        End If
                    End If
                Else
                    ' A missing line gives "None", the same value used when no file is found.
                    ScenarioMgr.Scenario(Scenario).KBaseOutputFileName = "None"
                End If
            Next Scenario

            GetInputLine("NextKBaseID", Status, ScenarioString, ErrLocation)
            If Status = 0 And AllRequired Then Exit Sub
            If Status > 0 Then
                NextKBaseFileID = CInteger(ScenarioString, False)
            Else
                ' Without a stored value, IDs restart at 1.
                NextKBaseFileID = 1
            End If
        End If

        GetInputLine("Output Scenario Order", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then
            DataPos = 1
            i = 0
            ' The count on this line overwrites NumScenIDs. Entries that defaulted or exceed
            ' mvarNumScenarios are dropped and the rest are packed from index 1. For example,
            ' "3,2,9,1" with 2 scenarios gives order {2,1} and a count of 2.
            GetIntegerData(ScenarioString, DataPos, sepType, NumScenIDs, Default_Renamed)
            ' Both arrays are sized to the count with index 0 unused.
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

        GetInputLine("Output Scenario Color", Status, ScenarioString, ErrLocation)
        If Status = 0 And AllRequired Then Exit Sub
        If Status > 0 Then
            DataPos = 1
            i = 0
            GetIntegerData(ScenarioString, DataPos, sepType, NumScenIDs, Default_Renamed)
            For Scenario = 1 To NumScenIDs
                GetLongData(ScenarioString, DataPos, sepType, ErrVal, Default_Renamed)
                ScenColor = System.Drawing.ColorTranslator.FromOle(ErrVal)
                ' Colors follow the packed output order from the previous line, so the i-th color
                ' read goes to the i-th kept output scenario. Colors beyond
                ' mvarNumMSOutputScenarios are ignored. Each value is an OLE color number.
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
        
        ' Decides whether the file has a per-scenario fluid section to read before the visual
        ' report control data.
        ScenarioStringFlag = (OrigFileAppNum = appNumbers.appNumberFathom) 'defines whether scenario string fields need commas
        ScenarioStringFlag = ScenarioStringFlag And GetAppNumber("New Format") = 9
        ScenarioStringFlag = ScenarioStringFlag Or (OrigFileAppNum = appNumbers.appNumberImpulse And GetAppNumber("Pre 2015") = 1)
        If ScenarioStringFlag Or OrigFileAppNum = GetAppNumber("Arrow") Then
            For Scenario = 1 To mvarNumScenarios
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(Scenario) & " of " & ToSTR(mvarNumScenarios) & " -- Fluid Data")
                Call mvarScenario(Scenario).ReadScenarioFluids_Arrow(FileNum, Scenario, OrigFileAppNum, OrigFileVer, tempstring)
                ' Any text returned in tempstring by a scenario reader aborts the whole read.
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

            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    ' A cancel returns 0, the same as success, and leaves the scenarios partly
                    ' read.
                    Exit Function
                End If
            End If

            ' tempstring is set before each heading search so that a missing heading reaches
            ' ErrHandler with a non-empty tempstring and returns -1.
            tempstring = "Scenario Junctions"
            ' The heading text embeds both the scenario number and its name, so it must match the
            ' writer's heading exactly for that scenario.
            OutputString = "[JUNCTIONS -- SCENARIO #" & ToSTR(Scenario) & " -- " & mvarScenario(Scenario).Name & "]"
            Call NEWFindHeading(FileNum, OutputString, FoundID, False, False)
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
        ' Each register call gets fresh one-element arrays and a zero command count, so the pipe
        ' pass leaves nothing for the junction pass.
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

        NumParentJcts = 0
        ReDim mvarParentJctTags(1)
        ReDim mvarParentJctData(1)
        NumParentPipes = 0
        ReDim mvarParentPipeTags(1)
        ReDim mvarParentPipeData(1)

        ReDim ScenarioNumOrder(mvarNumScenarios)
        NumScenariosDone = 0
        ReDim PipeObj(1)
        PipeObj(0) = New CPipe

        ' Scenario 1 is the root of the walk. NumScenariosDone ends at the number of scenarios
        ' reached from it.
        Call RecurseAndBuildFullDataStrings(1, OrigFileAppNum, OrigFileVer, NumScenariosDone, ScenarioNumOrder)

        ' Full data strings are rebuilt in parent-before-child order.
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


        ' Walks the order backwards, so every child is reset against its parent before that parent
        ' is itself reset.
        For Scenario = NumScenariosDone To 1 Step -1
            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            ScenarioNum = ScenarioNumOrder(Scenario)

            FORMMDI.displayStatus("Rebuild Changed Data Strings - " & Scenario)

            ' Scenario 1 is treated as the root: it gets empty parent arrays and a parent index of
            ' 0.
            If ScenarioNum > 1 Then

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
        ' Return values: 0 on success or on cancel, -1 when a sub-reader reports text in
        ' tempstring or a heading is missing, otherwise FoundID.
        If Len(tempstring) Then FoundID = -1
        ReadAndConvertAllScenarios = FoundID
    End Function

    ''' <summary>
    ''' Depth-first walk from CurrentScenarioNum: each scenario is appended to ScenarioNumOrder
    ''' before its children, so the list is always parent-before-child. Children are found by
    ''' matching their Parent string to this scenario's FullPath; a scenario whose Parent matches no
    ''' visited path is never added.
    ''' </summary>
    Private Sub RecurseAndBuildFullDataStrings(ByRef CurrentScenarioNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef NumScenariosDone As Integer, ByRef ScenarioNumOrder() As Integer)

        Dim i, j As Integer
        Dim NumJcts As Integer
        Dim NumPipes As Integer
        Dim ParentIDNum As String

        NumScenariosDone = NumScenariosDone + 1
        ScenarioNumOrder(NumScenariosDone) = CurrentScenarioNum

        ParentIDNum = mvarScenario(CurrentScenarioNum).FullPath

        With mvarScenario(CurrentScenarioNum)
            ' Supplies NumJcts and NumPipes, which size the parent arrays for this scenario's
            ' children.
            Call .SetFullDataStrings(NumJcts, NumPipes, True, OrigFileAppNum, OrigFileVer)

            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                    ' A cancel here leaves this scenario counted while its children are never
                    ' visited.
                    Exit Sub
                End If
            End If

            For j = 1 To mvarNumScenarios

                System.Windows.Forms.Application.DoEvents()
                If Not FormCancelGlobal Is Nothing Then
                    If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                        Exit For
                    End If
                End If

                FORMMDI.displayStatus("Recurse and Build Full Data Strings - " & j)

                ' The parent arrays are class fields and the recursive call below refills them for
                ' its own children, so they are rebuilt from this scenario before every child, not
                ' once before the loop.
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

                    Call RecurseAndBuildFullDataStrings(j, OrigFileAppNum, OrigFileVer, NumScenariosDone, ScenarioNumOrder)

                End If
            Next j
        End With

    End Sub



    ''' <summary>
    ''' Writes the starting scenario as #1 with an empty parent. When IncludeChildren is set, its
    ''' descendants follow in index order.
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
        ' Covers the starting scenario's parent path plus one separator character; for example, a
        ' parent "Base Scenario" gives 14. Descendant parent paths are cut by this length so they
        ' are written relative to the starting scenario.
        ParentPathLen = Len(mvarScenario(StartingScenarioIndex).Parent) + 1

        '**prune branches
        For i = 1 To mvarNumScenarios
            ' Cleared for all scenarios so that only the ones written below end with a non-zero
            ' index.
            mvarScenario(i).PrunedScenarioIndex = 0
        Next i

        '**this section of code figures out the order of the scenarios
        PrunedScenIndex = 1
        ScenIndexList(PrunedScenIndex) = StartingScenarioIndex
        ParentName(PrunedScenIndex) = ""
        If IncludeChildren Then
            For i = 1 To mvarNumScenarios
                ' The starting scenario is excluded here because it already holds slot 1.
                If IsScenarioADescendantOf(mvarScenario(i).FullPath, StartingScenPath) And i <> StartingScenarioIndex Then
                    PrunedScenIndex = PrunedScenIndex + 1
                    ScenIndexList(PrunedScenIndex) = i
                    ParentName(PrunedScenIndex) = RightX(mvarScenario(i).Parent, ParentPathLen)
                End If
            Next i
        End If

        OutputString = "Number of Scenarios= " & ToSTR(PrunedScenIndex)
        If DemoType Then OutputString = OutputString & " "
        PrintLine(FileNum, OutputString)

        For i = 1 To PrunedScenIndex
            OutputString = "Scenario #" & ToSTR(i) & "= "

            scenIndex = ScenIndexList(i)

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
            ' The notes are written with their trimmed length first, matching the length-prefixed
            ' field the reader takes, so commas inside the notes are preserved.
            OutputString = OutputString & "," & Len(Trim(mvarScenario(scenIndex).Notes))
            OutputString = OutputString & "," & Trim(mvarScenario(scenIndex).Notes)
            OutputString = OutputString & "," & CBooleanWrite(mvarScenario(scenIndex).DisconnectedFlag)
            OutputString = OutputString & "," & CBooleanWrite(mvarScenario(scenIndex).IncludeInBatchFile)
            OutputString = OutputString & "," & mvarScenario(scenIndex).ReadOnlyScenarioFlag.ToString
            OutputString = OutputString & "," & mvarScenario(scenIndex).ScenarioTypeFlag.ToString
            PrintLine(FileNum, OutputString)
        Next i

        ' This call and the matching one after the loop, with True, bracket the writing of the
        ' scenario blocks; keep them paired.
        Call mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(False, False)

        For i = 1 To PrunedScenIndex

            scenIndex = ScenIndexList(i)

            Call WriteScenarioToFile(FileNum, scenIndex, i)
            '**prune branches  -- not done at the moment since no scenario within a branch can
            '**     be selected for the batch file
            mvarScenario(scenIndex).PrunedScenarioIndex = i
        Next i

        Call mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(True, False)

    End Sub

    Private Sub Class_Terminate_Renamed()
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' Scenarios are released from last to first before the array is erased.
        For i = mvarNumScenarios To 1 Step -1
            mvarScenario(i) = Nothing
        Next i

        Erase mvarScenario

    End Sub

    Private Sub Class_Initialize_Renamed()

        mvarNumScenarios = 0

        mvarCurrentPathName = "Base Scenario"
        mvarCurrentNumber = 1

        ' This separator joins path and ID when scenario SIDs are built on read.
        ScenarioPathSeparator = GetSepTypeCharacter(sepTypeEnum.septypeForwardSlash)

        InitialScenarioNum = 1

        mvarNumMSOutputScenarios = 0
        ReDim mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios)
        ReDim mvarMSOutputScenarioError(mvarNumMSOutputScenarios)
        MSOutputNameFormat = outscenNameEnum.outscenNameShort
        MSOutputDispCurrent = outscenDispCurrentEnum.outscenDispCurrentInOrder

        ' Construction always creates the base scenario with an empty parent path, so a new
        ' manager starts with one scenario.
        Call AddScenario(mvarCurrentPathName, mvarCurrentPathName, "", "", 0, False, False, 0, 0)

        PipeTagRegister = New CTagRegister
        PipeTagRegister.RegisterType = PIPE_BRANCH_TAG_REGISTER

        JctTagRegister = New CTagRegister
        JctTagRegister.RegisterType = JCT_BRANCH_TAG_REGISTER

        mvarGeneration = 0

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
