Option Strict Off
Option Explicit On

Imports System.Text
Imports System.IO

Imports CodeBase.Scenario_Manager_Module
Imports CodeBase.Stormwater_Module
Imports CodeBase.Workspace_Layers_Module

Partial Friend Class ScenarioManager

    ''' <summary>
    ''' Maps a scenario's FullPath to its slot in mvarScenario. Keys are case-sensitive here, but
    ''' AddScenario rejects names case-insensitively with its own scan before adding.
    ''' </summary>
    Private mvarScenarioNameIndexDictionary As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Maps a scenario path to every descendant path below it, not only its direct children,
    ''' because AddDescendantsToHeirarchyDictionary climbs to each ancestor.
    ''' </summary>
    Private mvarScenarioHierarchyDictionary As New Dictionary(Of String, List(Of String))
    Friend DisplayInterval As Integer = 1

    '-----------------------------------------------------------------------------------------------
    Friend Sub dbgRecurseAllSceanrios()
        ' Debug walk that loads and updates every scenario depth-first from scenario 1, the base
        ' scenario, which is always registered first.
        Dim NumScenariosDone As Integer
        Dim ScenarioNumOrder() As Integer
        Dim i As Integer

        ' Upper bound N gives slots 0..N. Slot 0 stays unused because the count is raised before
        ' each store, so no scenario may be reached twice.
        ReDim ScenarioNumOrder(mvarNumScenarios)
        NumScenariosDone = 0
        i = 1
        dbgRecurseAllSceanrios(i, NumScenariosDone, ScenarioNumOrder)
    End Sub

    '-----------------------------------------------------------------------------------------------
    Friend Sub dbgRecurseAllSceanrios(ByRef CurrentScenarioNum As Integer, ByRef NumScenariosDone As Integer, ByRef ScenarioNumOrder() As Integer)
        ' we have the CurrentScenarioNum as an INPUT to this argument, BUT the other scenarios are assumed to be in the order
        ' they were in the original file).

        Dim ScenPathName As String
        Dim i As Integer

        NumScenariosDone = NumScenariosDone + 1
        ScenarioNumOrder(NumScenariosDone) = CurrentScenarioNum

        ' do the CurrentScenarioNum
        ScenPathName = mvarScenario(CurrentScenarioNum).FullPath
        ' switch the current scenario
        BatchMode = True
        ScenarioMgr.CurrentPathName = ScenPathName 'sets current path
        mvarCurrentNumber = CurrentScenarioNum
        ScenarioMgr.LoadNewScenario(ScenPathName, False, True)
        Call ScenarioMgr.UpdateCurrentScenario(True, True)
        BatchMode = False

        For i = 1 To mvarNumScenarios
            ' Children are matched by exact, case-sensitive string equality of Parent with this
            ' FullPath. The visit order is depth-first pre-order with children in array order.
            If mvarScenario(i).Parent = ScenPathName Then
                Call dbgRecurseAllSceanrios(i, NumScenariosDone, ScenarioNumOrder)
            End If
        Next i

    End Sub

    '-----------------------------------------------------------------------------------------------
    Friend Sub RecurseAndBuildFullDataStrings(ByRef CurrentScenarioNum As Integer,
                                              ByRef OrigFileAppNum As appNumbers,
                                              ByRef OrigFileVer As Single,
                                              ByRef NumScenariosDone As Integer,
                                              ByRef ScenarioNumOrder() As Integer,
                                              Optional ByVal DoConversion As Boolean = True,
                                              Optional ByVal PreventStatusUpdates As Boolean = False)
        ' we have the CurrentScenarioNum as an INPUT to this argument, BUT the other scenarios are assumed to be in the order
        ' they were in the original file).

        Dim ScenPathName As String
        ' Rebuilds a scenario's full data, then its children's, passing the parent's data down. It
        ' must be called on a parent before any child, because each child is built on top of it.
        Dim i As Integer
        Dim j As Integer
        ' These start at zero and are set only through SetFullDataStrings. They size the parent
        ' arrays for every child of this scenario.
        Dim tmpParentNumJcts As Integer, tmpParentNumPipes As Integer

        NumScenariosDone = NumScenariosDone + 1
        ScenarioNumOrder(NumScenariosDone) = CurrentScenarioNum

        ' do the CurrentScenarioNum
        ScenPathName = mvarScenario(CurrentScenarioNum).FullPath

        ' error check #29 will once again be done in LookUpJunctions
        With mvarScenario(CurrentScenarioNum)
            Call .SetFullDataStrings(tmpParentNumJcts, tmpParentNumPipes, DoConversion, OrigFileAppNum, OrigFileVer, PreventStatusUpdates)
        End With

        ' DoEvents lets the cancel form register a click. Cancelling leaves the scenarios already
        ' built in place, and NumScenariosDone tells how many of ScenarioNumOrder are filled.
        Application.DoEvents()
        If FormCancelGlobal IsNot Nothing Then
            If FormCancelGlobal.DialogResult = DialogResult.Cancel Then Exit Sub
        End If

        ' then go to all "children" of this scenario
        '   and CARRY THE DATA down to the children ...
        '   well, basically the DELTAS carry down!
        For i = 1 To mvarNumScenarios
            ' do we have a match? (4 parts to the highest scenario??)
            Application.DoEvents()
            If FormCancelGlobal IsNot Nothing Then
                If FormCancelGlobal.DialogResult = DialogResult.Cancel Then Exit Sub
            End If
            If Not PreventStatusUpdates Then FORMMDI.displayStatus("Recurse and Build Full Data Strings - " & i)
            If mvarScenario(i).Parent = ScenPathName Then
                ' if we've reached this new scenario, fill in the parent's values
                '   note: we're ALREADY on the parent scenario, so we can just DO it:
                NumParentJcts = tmpParentNumJcts
                ' The shared parent arrays are rebuilt for each child, not once before the loop,
                ' because the recursive call for an earlier child overwrites them with that
                ' child's data for its own children.
                ReDim mvarParentJctTags(NumParentJcts)
                ReDim mvarParentJctData(NumParentJcts)
                NumParentPipes = tmpParentNumPipes
                ReDim mvarParentPipeTags(NumParentPipes)
                ReDim mvarParentPipeData(NumParentPipes)

                With mvarScenario(CurrentScenarioNum)
                    ' revert back to PARENT's values while we perform set ftn
                    For j = 1 To NumParentJcts
                        ' The scenario list accessors are 0-based and the parent arrays 1-based,
                        ' so element j comes from list position j-1.
                        mvarParentJctTags(j) = .GetJctTagAndNameFromList(j - 1, 1) 'first element
                        mvarParentJctData(j) = .ScenarioJctListData(j - 1, True)
                    Next j

                    For j = 1 To NumParentPipes
                        mvarParentPipeTags(j) = .GetPipeTagAndNameFromList(j - 1, 1) 'first element
                        mvarParentPipeData(j) = .ScenarioPipeListData(j - 1, True)
                    Next j
                End With
                ' then go update this child scenario:
                Call RecurseAndBuildFullDataStrings(i, OrigFileAppNum, OrigFileVer,
                                                NumScenariosDone, ScenarioNumOrder, DoConversion, PreventStatusUpdates)
            End If

        Next i

    End Sub

    '-----------------------------------------------------------------------------------------------
    Friend Sub WriteScenariosStartingAt(ByRef StreamWriter As StreamWriter, ByRef StartingScenarioIndex As Integer, ByRef IncludeChildren As Boolean, ByVal ShowStatusMsgs As Boolean)
        Dim NumScensOK As Integer
        ' Index 0 is unused; entries 1..NumScensOK hold the scenario indices to write and their
        ' parent names.
        Dim PathArray(mvarNumScenarios) As Integer
        Dim NameArray(mvarNumScenarios) As String
        Dim i As Integer
        Dim parentStr As String
        Dim ScenPath As String
        Dim LineOfData As String
        Dim ScenLen As Integer
        Dim PrunedScenarioIndex As Integer

        If EXE_Mode Then
            ' In EXE_Mode a failing statement is skipped, so the file can be written only in part
            ' with no error raised.
            On Error Resume Next
        End If

        ScenPath = mvarScenario(StartingScenarioIndex).FullPath
        ' The length of the starting scenario's parent plus one for the separator. For example, a
        ' parent of "Base Scenario" gives 14.
        ScenLen = mvarScenario(StartingScenarioIndex).Parent.Length + 1

        ' init all our index numbers to ZERO so we can go thru when WRITING only those
        '   that have been OK'd
        For i = 1 To mvarNumScenarios
            ' After writing, PrunedScenarioIndex is nonzero only for scenarios in this file and
            ' holds their 1-based position in it.
            mvarScenario(i).PrunedScenarioIndex = 0
        Next i

        NumScensOK = 1
        PathArray(NumScensOK) = StartingScenarioIndex
        ' The starting scenario is written with an empty parent, so it becomes the root of the
        ' written branch.
        NameArray(NumScensOK) = "" ' base scenario has no parent name
        ' note: we'll write out in ANY order so that we are written to the
        '   y_scnro.txt in the hierarchical order
        If IncludeChildren Then
            ' mark all with this parent:
            For i = 1 To mvarNumScenarios
                ' The start is excluded because it already holds slot 1. Descendants follow in
                ' mvarScenario order, not tree order.
                If IsScenarioADescendantOf(mvarScenario(i).FullPath, ScenPath) And (i <> StartingScenarioIndex) Then
                    NumScensOK = NumScensOK + 1
                    PathArray(NumScensOK) = i
                    NameArray(NumScensOK) = CommonStrings.RightX(mvarScenario(i).Parent, ScenLen)
                End If
            Next i
        End If
        ' write header column
        LineOfData = "Number of Scenarios= " & CommonStrings.ToSTR(NumScensOK)
        ' A nonzero DemoType only adds a trailing space to the header line.
        If DemoType <> 0 Then
            LineOfData = LineOfData & " "
        End If

        Call StreamWriter.WriteLine(LineOfData)

        For i = 1 To NumScensOK
            LineOfData = "Scenario #" & CommonStrings.ToSTR(i) & "= "
            PrunedScenarioIndex = PathArray(i)
            If mvarScenario(PrunedScenarioIndex).DisconnectedFlag Then
                Dim parentPos As Integer = FindDisconnectTagInName(mvarScenario(PrunedScenarioIndex).Name)
                If parentPos >= 0 Then
                    parentStr = mvarScenario(PrunedScenarioIndex).Name.Substring(0, parentPos)
                End If
                parentStr = CommonStrings.RemoveFluidComma(mvarScenario(PrunedScenarioIndex).Name, "", True)
            Else
                parentStr = CommonStrings.RemoveFluidComma(mvarScenario(PrunedScenarioIndex).Name, "", True)
            End If

            LineOfData = LineOfData & parentStr

            ' have to eliminate the extra comma from a PARENT Name we're removing to get merged
            LineOfData = LineOfData & "," & CommonStrings.RemoveFluidComma(NameArray(i), "", True)
            ' The note's length is written before the note itself, both from the trimmed text, so
            ' the reader can take a note that contains commas.
            LineOfData = LineOfData & "," & CStr(mvarScenario(PrunedScenarioIndex).Notes.Trim.Length())
            LineOfData = LineOfData & "," & mvarScenario(PrunedScenarioIndex).Notes.Trim()
            LineOfData = LineOfData & "," & CommonNumbers.CBooleanWrite(mvarScenario(PrunedScenarioIndex).DisconnectedFlag)
            LineOfData = LineOfData & "," & CommonNumbers.CBooleanWrite(mvarScenario(PrunedScenarioIndex).IncludeInBatchFile)
            ' The field order here is the record layout and must match whatever reads this file.
            LineOfData = LineOfData & "," & mvarScenario(PrunedScenarioIndex).ReadOnlyScenarioFlag.ToString 'so far only 0 or 1 possible

            LineOfData = LineOfData & "," & mvarScenario(PrunedScenarioIndex).ScenarioTypeFlag.ToString 'should be 0-2
            LineOfData = LineOfData & "," & mvarScenario(PrunedScenarioIndex).ScenarioLayerPresetID.ToString 'should be >= 0
            Call StreamWriter.WriteLine(LineOfData)
        Next i


        ' ok ... now write the scenario data
        mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(False, False)

        For i = 1 To NumScensOK
            PrunedScenarioIndex = PathArray(i)
            Call WriteScenarioToFile(StreamWriter, PrunedScenarioIndex, i, ShowStatusMsgs)
            ' It is set only after each scenario is written, so while scenario i is written, the
            ' later ones still read 0.
            mvarScenario(PrunedScenarioIndex).PrunedScenarioIndex = i
        Next i

        mvarScenario(StartingScenarioIndex).GetDataToWriteToFile(True, False) ' reset data vars

    End Sub

    '-----------------------------------------------------------------------------------------------
    Private Sub Class_Terminate_Renamed()

        Dim i As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Each scenario is released from the last to the first, and then the array itself.
        For i = mvarNumScenarios To 1 Step -1
            mvarScenario(i) = Nothing
        Next i

        mvarScenario = Nothing

    End Sub

    '-----------------------------------------------------------------------------------------------
    Private Sub Class_Initialize_Renamed()
        ' this routine is to be called when the user starts to add scenario's to the Collection/manager
        ' set the Base Scenario data and what its parent name is ("")

        mvarNumScenarios = 0
        ' The base scenario's name and path are the same and its parent is "", which is what ends
        ' the ancestor climb when registering descendants.
        mvarCurrentPathName = "Base Scenario"
        mvarCurrentNumber = 1


        ScenarioPathSeparator = CommonStrings.GetSepTypeCharacter(sepTypeEnum.septypeForwardSlash)

        ' set multiple-scenario output to default to scenario 1
        InitialScenarioNum = 1

        ' init multiple scenario printout settings:
        mvarNumMSOutputScenarios = 0
        ' Upper bound 0 leaves one unused element while no output scenarios are chosen.
        ReDim mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios)
        ReDim mvarMSOutputScenarioError(mvarNumMSOutputScenarios)

        MSOutputNameFormat = outscenNameEnum.outscenNameShort
        MSOutputDispCurrent = outscenDispCurrentEnum.outscenDispCurrentInOrder 'initial value


        ' register base scenario
        AddScenario(mvarCurrentPathName, mvarCurrentPathName, "", "", 0, False, False, 0, 0, False, 0)
        PipeTagRegister = New TagRegistry
        PipeTagRegister.RegisterType = ObjectTypes.objtPipe
        JctTagRegister = New TagRegistry
        JctTagRegister.RegisterType = ObjectTypes.objtJunction
        mvarGeneration = 0 '0 means it's never been set by a call to EN function
    End Sub

    ''' <summary>
    ''' The constructor registers the base scenario at index 1, so an empty manager never exists.
    ''' </summary>
    Friend Sub New()
        'constructor
        MyBase.New()
        Call Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Returns -1 with nothing changed when the name is taken, and 0 on success. ForceAddingName
    ''' skips the check, but Dictionary.Add still throws on an exact duplicate path.
    ''' </summary>
    Friend Overloads Function AddScenario(ByRef NewName As String, ByRef NewPath As String, ByRef ParentPath As String,
                                          Optional ByRef NewNotes As String = "", Optional ByRef DisconnectedScenarioFlag As Integer = 0,
                                          Optional ByRef NewBatch As Boolean = False, Optional ByRef ForceAddingName As Boolean = False,
                                          Optional ByVal TempReadOnlyFlag As Integer = 0, Optional ByVal TempScenarioType As Integer = 0, Optional ByVal ReadingFromFile As Boolean = False, Optional ByVal ScenarioLayerPresetID As Integer = 0) As Integer
        ' created 4/18/2001
        ' adds a scenario off the current one in memory - TO THE END of the collection/array of scenarios
        '----------------------------------------------------------------------------------------------------
        Dim RetVal As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        RetVal = 0
        If Not ForceAddingName Then
            ' let's first introduce this name to the current name set:
            For Each path As String In mvarScenarioNameIndexDictionary.Keys.ToList()
                ' The scan is linear over every path. Comparing upper-cased copies makes, for
                ' example, "a/B" and "A/b" count as the same name.
                If path.ToUpper() = NewPath.ToUpper Then
                    ' not unique!
                    Dim strMsg = New StringBuilder()
                    strMsg.AppendLine("The scenario name """ & NewName & """ cannot be used because another child scenario has that name. Note that names are not case-sensitive.")
                    strMsg.AppendLine()
                    strMsg.AppendLine("Please choose another name.")
                    ShowMessage(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing)
                    RetVal = -1
                    Return RetVal
                End If
            Next
        End If

        ' Scenarios are 1-based, and ReDim Preserve keeps the existing entries while it grows the
        ' array by one.
        mvarNumScenarios = mvarNumScenarios + 1 ' and add to count
        ReDim Preserve mvarScenario(mvarNumScenarios)
        mvarScenario(mvarNumScenarios) = New Scenario

        With mvarScenario(mvarNumScenarios)
            .Name = NewName
            ' built the FULL PathName (for easy access later)
            .FullPath = NewPath
            ' the built ParentPath
            .Parent = ParentPath
            .Notes = NewNotes

            .DisconnectedFlag = DisconnectedScenarioFlag <> 0
            .IncludeInBatchFile = NewBatch
            .ReadOnlyScenarioFlag = TempReadOnlyFlag
            .ScenarioTypeFlag = TempScenarioType
            .ScenarioLayerPresetID = ScenarioLayerPresetID

        End With

        ' register name change in dictionary
        mvarScenarioNameIndexDictionary.Add(NewPath, mvarNumScenarios)
        ' The new scenario must already be in mvarScenario and the name dictionary, because the
        ' hierarchy step looks up its index and then its ancestors.
        AddRootScenarioToHeirarchyDictionary(NewPath, ReadingFromFile)
        RetVal = 0

        Return RetVal

    End Function
    ''' <summary>
    ''' Gives every path its own, possibly empty, descendant list. When reading from a file, only
    ''' that empty list is made here.
    ''' </summary>
    Private Sub AddRootScenarioToHeirarchyDictionary(ByVal RootPath As String, ByVal ReadingFromFile As Boolean)
        ' create the root path entry
        If Not mvarScenarioHierarchyDictionary.ContainsKey(RootPath) Then
            mvarScenarioHierarchyDictionary.Add(RootPath, New List(Of String))
        End If

        ' don't add descendants to the dictionary if we are reading from the file (this happens during qcf file load) because the hierarchy won't be established yet
        If Not ReadingFromFile Then
            Dim ScenIndex As Integer = GetScenarioIndex(RootPath)
            If ScenIndex > 0 Then
                ' Only the base scenario has an empty parent, so it is never added as anyone's
                ' descendant.
                If Me.Scenario(ScenIndex).Parent <> "" Then ' root scenario IS the base scenario ... no need to add to dictionary
                    ' we can add it to the dictionary
                    AddDescendantsToHeirarchyDictionary(Me.Scenario(ScenIndex).Parent, Me.Scenario(ScenIndex).FullPath)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds DescendantPath to the list of ParentPath and of each ancestor above it. For a chain
    ''' Base -&gt; A -&gt; B, adding B puts it in A's list and in Base's list.
    ''' </summary>
    Private Sub AddDescendantsToHeirarchyDictionary(ByVal ParentPath As String, ByVal DescendantPath As String)
        ' create the root-based path entry if it doesn't currently exist
        If ParentPath <> "" Then
            If Not mvarScenarioHierarchyDictionary.ContainsKey(ParentPath) Then
                mvarScenarioHierarchyDictionary.Add(ParentPath, New List(Of String))
            End If

            If Not mvarScenarioHierarchyDictionary(ParentPath).Contains(DescendantPath) Then
                mvarScenarioHierarchyDictionary(ParentPath).Add(DescendantPath)
            End If
            ' Each ancestor path must already be a key of the name dictionary, or the lookup
            ' throws. The climb stops at the parent that is "".
            AddDescendantsToHeirarchyDictionary(mvarScenario(mvarScenarioNameIndexDictionary(ParentPath)).Parent, DescendantPath)
        End If
    End Sub

End Class
