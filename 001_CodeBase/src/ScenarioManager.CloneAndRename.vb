' Clones, renames, inserts and promotes scenarios in a tree whose full paths join a parent path
' and a name with ScenarioPathSeparator, and rebuilds the pipe and junction tag registers on
' read-in. Scenarios sit in mvarScenario at indexes 1 to mvarNumScenarios, and GetScenarioIndex
' maps a full path to its index through mvarScenarioNameIndexDictionary, with 0 meaning not found.
' CloneScenario and InsertScenaroAbove both create an empty scenario with AddScenario, look it up
' by path, and then copy data, archive data and raw-data references into it. RenameScenario
' changes a path and then pushes the old-to-new change into the name dictionary, the current
' scenario, descendants and the tag registers. The read-in routines walk the hierarchy from the
' top down, and each scenario hands its active tags to its direct children.
Imports DevExpress.XtraNavBar
Imports DevExpress.Utils.Drawing
Imports System.Windows.Forms

Partial Friend Class ScenarioManager

    ''' <summary>
    ''' The sign of ChildScenarioIndex picks the mode: a positive index copies that saved scenario
    ''' with its notes, and a negative one, such as -5, copies scenario 5 under NewCloneName without
    ''' notes. The function returns the clone's index, or 0 if it could not be added.
    ''' </summary>
    Friend Function CloneScenario(ByVal ChildScenarioIndex As Integer, ByRef NewParentPathName As String,
               ByRef IncludeChildren As Boolean, Optional ByRef NewCloneName As String = "") As Integer
        'This function clones a scenario under the new parent and returns the index of the clone.
        If EXE_Mode Then
            ' When EXE_Mode is set, a runtime error skips the failing statement and execution goes
            ' on with the next one, so the caller gets whatever result was reached rather than an
            ' exception. The same switch opens most procedures below.
            On Error Resume Next
        End If

        Dim NewName As String
        Dim NewScenarioIndex As Integer
        Dim NewFullPath As String
        Dim CopyNotes As Boolean
        Dim ErrorNumber As Integer

        'NOTE: A dummy scenario is passed to the add scenario function, then the
        'CopyMeFrom function is used to copy the child to the new scenario.
        If ChildScenarioIndex > 0 Then
            'Saved Scenario is being cloned.
            If NewCloneName.Length = 0 Then
                ' An empty NewCloneName reuses the source name, and GetNonDupName below makes it
                ' unique under the new parent, for example "Alt" becoming "Alt(2)".
                NewName = mvarScenario(ChildScenarioIndex).Name
            Else
                NewName = NewCloneName
            End If
            CopyNotes = True
        Else
            'Unsaved Scenario being saved with a different name
            ChildScenarioIndex = -ChildScenarioIndex
            ' The index has already been made positive so it can address the array; in this mode
            ' the name must come from NewCloneName, because the unsaved scenario's own name is not
            ' used.
            NewName = NewCloneName
            CopyNotes = False
        End If

        ' The unique name is settled before the full path is built, so AddScenario never receives
        ' a path that already exists.
        NewName = GetNonDupName(NewName, NewParentPathName)
        If Not String.IsNullOrEmpty(NewParentPathName) Then
            ' A top-level scenario has no parent, so its full path is just its name. Otherwise the
            ' full path is the parent path, the separator and the name.
            NewFullPath = NewParentPathName & ScenarioPathSeparator & NewName
        Else
            NewFullPath = NewName
        End If
        ' The new scenario starts as an empty placeholder with blank notes and default flags; all
        ' of its content comes from the copy calls below.
        ErrorNumber = AddScenario(NewName, NewFullPath, NewParentPathName, "", 0, False, False, 0, 0, False, 0)
        ' AddScenario returns an error code and not an index, so the new scenario is found again
        ' through its path.
        NewScenarioIndex = GetScenarioIndex(NewFullPath)
        ' On failure the cursor is reset and 0 is returned before anything is copied, so callers
        ' must treat 0 as "no clone".
        If ErrorNumber <> 0 Or NewScenarioIndex = 0 Then
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Return 0
        End If

        'Now copy the make data from the child scenario.
        mvarScenario(NewScenarioIndex).CopyMeFrom(mvarScenario(ChildScenarioIndex), CopyNotes)
        ' The archive copy takes the source index rather than the object, unlike CopyMeFrom.
        mvarScenario(NewScenarioIndex).CopyArchiveDataFrom(ChildScenarioIndex)

        'Make sure the new scenario is set to reference the correct raw data.
        SetRawDataRefForScenarios(NewScenarioIndex)

        Dim i As Integer
        ' Each scenario whose Parent equals the source's full path is cloned under NewFullPath.
        ' The recursive call passes no clone name and a positive index, so each child keeps its
        ' own name and notes, and whole subtrees are copied depth first.
        If IncludeChildren Then
            For i = 1 To mvarNumScenarios
                If mvarScenario(i).Parent = mvarScenario(ChildScenarioIndex).FullPath Then
                    ErrorNumber = CloneScenario(i, NewFullPath, IncludeChildren)
                End If
            Next i
        End If

        ' Returns only the top clone's index; the indexes of cloned descendants are not passed
        ' back.
        Return NewScenarioIndex
    End Function

    ''' <summary>
    ''' Returns a name whose full path under ParentPath matches no scenario other than
    ''' ScenarioIndex, so a scenario being renamed is not counted as its own duplicate. Example: if
    ''' "Case" and "Case(2)" already exist under the parent, the result is "Case(3)".
    ''' </summary>
    Friend Function GetNonDupName(ByRef NewName As String, ByRef ParentPath As String,
                                  Optional ByRef ScenarioIndex As Integer = 0) As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim I As Integer
        Dim TestName As String
        Dim baseName As String
        Dim TestFullPathName As String
        Dim ID As Integer
        Dim isDisconnected As Boolean

        ' A non-negative result is where the disconnect tag starts. The text before it becomes the
        ' base, and the tag is put back after any numeric suffix, giving for example "Case(2)"
        ' followed by the tag.
        I = FindDisconnectTagInName(NewName)
        If I >= 0 Then
            baseName = NewName.Substring(0, I)
            isDisconnected = True
        Else
            baseName = NewName
            isDisconnected = False
        End If
        ID = 1
        TestName = baseName

        If isDisconnected Then TestName = TestName & DisconnectedScenarioTag

        ' Each pass rebuilds the candidate path and scans every scenario. A collision raises ID
        ' and starts a new scan, and the loop ends only after a scan finds no match.
        Do
            If Not String.IsNullOrEmpty(ParentPath) Then
                TestFullPathName = ParentPath & ScenarioPathSeparator & TestName
            Else
                TestFullPathName = TestName
            End If

            Dim NoDups As Boolean = True
            For I = 1 To mvarNumScenarios
                If mvarScenario(I).FullPath = TestFullPathName And I <> ScenarioIndex Then
                    NoDups = False
                    ID = ID + 1
                    ' ID starts at 1 and is raised before use, so numbering begins at "(2)" and
                    ' the plain base name counts as the first copy.
                    TestName = baseName & "(" & ToSTR(ID) & ")"
                    If isDisconnected Then TestName = TestName & DisconnectedScenarioTag
                    Exit For
                End If
            Next
            If NoDups Then Exit Do
        Loop
        Return TestName
    End Function

    ''' <summary>
    ''' Asks only the current scenario, mvarCurrentNumber, whether it has output data.
    ''' </summary>
    Friend Function DoesCurrentHaveDataAvailable() As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If
        Return mvarScenario(mvarCurrentNumber).IsThereOutputDataAvailable()
    End Function

    ''' <summary>
    ''' Nothing happens unless the renamed path is the current scenario's path. In that case, every
    ''' loaded junction and pipe object still carrying the old path is moved to the new path so that
    ''' it stays tied to the current scenario.
    ''' </summary>
    Private Sub UpdateCurrentName(ByRef OldPath As String, ByRef NewPath As String, ByRef CalledFromScenarioManagerForm As Boolean)
        'If the current scenario was renamed, this sub updates the
        'name in the scenario manager form.

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        If mvarCurrentPathName = OldPath Then
            'Change the ScenarioName of any loaded Junctions
            For I = 1 To MaxJctIndex
                If JctObj(I).ScenarioName = OldPath Then JctObj(I).ScenarioName = NewPath
            Next

            'Change the ScenarioName of any loaded pipes
            For I = 1 To MaxPipeIndex
                If PipeObj(I).ScenarioName = OldPath Then PipeObj(I).ScenarioName = NewPath
            Next

            CurrentPathName = NewPath
            'Change the name in the scenario manager form
            If CalledFromScenarioManagerForm Then
                ' The status bar is refreshed only when the scenario manager form asked for the
                ' rename.
                FORMMDI.displayStatus(GetTrimmedScenarioName(mvarCurrentPathName, "Scenario: "))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index is 1-based; outside 1 to NumParentJcts the ByRef Tag and DataString are left exactly
    ''' as the caller passed them.
    ''' </summary>
    Friend Sub GetParentJctInfo(ByRef Index As Integer, ByRef Tag As Integer, ByRef DataString As String)
        If EXE_Mode Then
            On Error Resume Next
        End If

        If Index > 0 And Index <= NumParentJcts Then
            Tag = mvarParentJctTags(Index)
            DataString = mvarParentJctData(Index)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the junction version: an out-of-range index leaves Tag and DataString
    ''' unchanged.
    ''' </summary>
    Friend Sub GetParentPipeInfo(ByRef Index As Integer, ByRef Tag As Integer, ByRef DataString As String)
        If EXE_Mode Then
            On Error Resume Next
        End If

        If Index > 0 And Index <= NumParentPipes Then
            Tag = mvarParentPipeTags(Index)
            DataString = mvarParentPipeData(Index)
        End If
    End Sub

    ''' <summary>
    ''' Walks up AncestorPosition generations by following Parent paths; 1 gives the parent and 2
    ''' the grandparent. Example: starting from "A/B/C" with position 2, the first step reaches
    ''' "A/B" and the second reaches "A", which is returned with its index.
    ''' </summary>
    Friend Sub GetScenarioAncestor(ByRef RefScenarioIndex As Integer, ByRef AncestorPosition As Integer, ByRef AncestorPath As String, ByRef AncestorIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim TestIndex As Integer = RefScenarioIndex
        Dim iGen As Integer = 0
        Dim AncestorName As String = Nothing
        Do While iGen < AncestorPosition
            AncestorName = mvarScenario(TestIndex).Parent
            ' A missing parent means the chain ended before the requested generation, so the
            ' ancestor is reported as an empty path and index 0.
            If String.IsNullOrWhiteSpace(AncestorName) Then
                AncestorPath = ""
                AncestorIndex = 0
                Exit Sub
            End If
            TestIndex = GetScenarioIndex(AncestorName)
            iGen = iGen + 1
            ' A parent path that is not in the name dictionary also ends the walk with "" and 0.
            If TestIndex <= 0 Then
                AncestorPath = ""
                AncestorIndex = 0
                Exit Sub
            End If
        Loop

        ' If AncestorPosition is 0 or less the loop never runs, so the path comes back as Nothing
        ' and the index as the reference scenario itself.
        AncestorPath = AncestorName
        AncestorIndex = TestIndex
    End Sub

    ''' <summary>
    ''' Scenarios are used from index 1 throughout this class, so 0 serves as "not found" for any
    ''' unknown path.
    ''' </summary>
    Friend Function GetScenarioIndex(ByRef ScenarioPathName As String) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarScenarioNameIndexDictionary.ContainsKey(ScenarioPathName) Then
            GetScenarioIndex = mvarScenarioNameIndexDictionary(ScenarioPathName)
        Else
            GetScenarioIndex = 0
        End If
    End Function
    ''' <summary>
    ''' Matches the bare Name rather than the full path. It returns 0 when nothing matches, the
    ''' index when exactly one scenario has the name, and -1 as soon as a second one turns up under
    ''' another parent.
    ''' </summary>
    Friend Function GetScenarioIndexFromSimpleName(ByVal ScenarioNameOnly As String) As Integer
        Dim I As Integer
        Dim ID As Integer

        ID = 0
        For I = 1 To mvarNumScenarios
            If mvarScenario(I).Name = ScenarioNameOnly Then
                If ID = 0 Then
                    ID = I
                Else
                    Return -1
                End If
            End If
        Next

        Return ID
    End Function

    ''' <summary>
    ''' Counts generations by splitting on the literal '/': "A/B/C" gives three parts and so 2, and
    ''' a top-level name gives 0.
    ''' </summary>
    Friend Function GetScnearioGeneration(ByVal ScenarioPathName As String) As Integer
        Dim Paths() As String = ScenarioPathName.Split("/"c)
        Return Paths.Length - 1
    End Function

    ''' <summary>
    ''' Moves a scenario up to sit under its grandparent. A scenario whose parent is top level has
    ''' no grandparent, so it is left untouched.
    ''' </summary>
    Friend Sub PromoteChild(ByRef ChildScenarioIndex As Integer, ByRef CalledFromScenarioManagerForm As Boolean)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim GrandParentFullPath As String = Nothing
        Dim GrandParentIndex As Integer

        'find the parent's parent scenario
        GetScenarioAncestor(ChildScenarioIndex, 2, GrandParentFullPath, GrandParentIndex)

        'if the parent has no parent, EXIT SUB
        If GrandParentIndex = 0 Then Exit Sub

        'remove child reference from old parent
        mvarScenarioHierarchyDictionary.Item(mvarScenario(ChildScenarioIndex).Parent).Remove(mvarScenario(ChildScenarioIndex).FullPath)

        'promote descentants of child scenario as well
        For Each d As String In mvarScenarioHierarchyDictionary.Item(mvarScenario(ChildScenarioIndex).FullPath)
            ' The old parent's hierarchy entry lists descendants and not only direct children, so
            ' every path below the promoted child is removed from it as well.
            mvarScenarioHierarchyDictionary.Item(mvarScenario(ChildScenarioIndex).Parent).Remove(d)
        Next

        'for the child: remove all variables that do not correspond to the parent
        'and reset all variables that use the parent's variables
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' Reparenting the data onto the grandparent is done by ResetDataAsChildOf. The wait cursor
        ' covers it because it may be slow.
        mvarScenario(ChildScenarioIndex).ResetDataAsChildOf(GrandParentIndex, CalledFromScenarioManagerForm, False)
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Inserts a new level. The selected scenario is renamed to NewScenarioName, and a new child
    ''' with the original name and a copy of the data is created under it. Example: "Base/Alt"
    ''' becomes "Base/Mid" with a new "Base/Mid/Alt". The function returns the new child's index, or
    ''' 0 on any failure.
    ''' </summary>
    Friend Function InsertScenaroAbove(ByRef SelectedScenarioIndex As Integer, ByVal NewScenarioName As String) As Integer

        ' A function that exits without a value returns 0, so an invalid index yields 0.
        If SelectedScenarioIndex < 1 Or SelectedScenarioIndex > mvarNumScenarios Then Exit Function

        Dim SelectedScenarioName As String = Scenario(SelectedScenarioIndex).Name
        ' Despite its name, this holds the selected scenario's full path before the rename, which
        ' the path remapping below needs.
        Dim SelectedParentFullPath As String = Scenario(SelectedScenarioIndex).FullPath
        Dim SelectedScenarioNewParentPath As String
        Dim NewFullPath As String
        Dim SelectedScenarioNewParentIndex As Integer
        Dim SelectedScenarioNewIndex As Integer

        Dim error_number As Integer

        'Rename the selected scenario to the new name
        Call RenameScenario(SelectedScenarioIndex, NewScenarioName, CalledFromScenarioManagerForm:=False, ForceRename:=True, UpdateChildren:=False)

        ' The path is read back after the rename because a forced rename may have added a "(n)"
        ' suffix to keep it unique.
        SelectedScenarioNewParentPath = Scenario(SelectedScenarioIndex).FullPath
        SelectedScenarioNewParentIndex = SelectedScenarioIndex

        NewFullPath = SelectedScenarioNewParentPath & ScenarioPathSeparator & SelectedScenarioName

        'Add a new scenario with the original name
        With Scenario(SelectedScenarioNewParentIndex)
            ' The new child takes its notes, disconnected flag and batch-file flag from the
            ' renamed scenario, which is now its parent.
            error_number = AddScenario(SelectedScenarioName,
                                   NewFullPath,
                                   SelectedScenarioNewParentPath,
                                   .Notes,
                                   .DisconnectedFlag,
                                   .IncludeInBatchFile,
                                   True, 0, 0, False, 0)
        End With

        'get the scenario index of the new scenario
        SelectedScenarioNewIndex = GetScenarioIndex(NewFullPath)

        If error_number <> 0 Or SelectedScenarioNewIndex = 0 Then
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Exit Function

        Else
            'Now copy the data from the renamed parent scenario.
            mvarScenario(SelectedScenarioNewIndex).CopyMeFrom(mvarScenario(SelectedScenarioNewParentIndex), False)
            mvarScenario(SelectedScenarioNewIndex).CopyArchiveDataFrom(SelectedScenarioNewParentIndex)

            'Make sure the new scenario is set to reference the correct raw data.
            SetRawDataRefForScenarios(SelectedScenarioNewIndex)

            ' The rename above ran with UpdateChildren False, so descendant paths were not touched
            ' there. They are remapped here from the old path to NewFullPath, which keeps them
            ' under the child that now holds the original name.
            Call ChangePathsOnRename(SelectedParentFullPath, NewFullPath, True, SelectedScenarioNewIndex)

            'update the child descendants of the new node
            For Each ChildPath As String In mvarScenarioHierarchyDictionary(SelectedScenarioNewParentPath)
                If ChildPath <> NewFullPath Then
                    AddDescendantsToHeirarchyDictionary(NewFullPath, ChildPath)
                End If
            Next ChildPath

            'Check if the new scenario is the new "Base Scenario"
            If SelectedScenarioIndex = 1 And mvarScenario(SelectedScenarioNewIndex).Name = "Base Scenario" Then

                ' The new child now holds the original name "Base Scenario" and its data. The
                ' prompt therefore offers to rename that child, and No is the default button.
                Dim s As String = "A new scenario was inserted above the original Base Scenario. Would you like to change the name of the original Base Scenario?"
                Dim dr As System.Windows.Forms.DialogResult
                Dim nameform As General_Textbox_Form
                Dim ans As System.Windows.Forms.DialogResult
                Dim name As String

                dr = CodeBase.ShowMessage(s, Windows.Forms.MessageBoxButtons.YesNo,
                                                   Windows.Forms.MessageBoxIcon.Exclamation,
                                                   Nothing,
                                                   HelpSource.HelpEnum.NONE,
                                                   Windows.Forms.MessageBoxDefaultButton.Button2,
                                                   Nothing)
                If dr = Windows.Forms.DialogResult.Yes Then
                    'Get a new name for the original Base Scenario
                    nameform = New CodeBase.General_Textbox_Form
                    With nameform
                        .Text = "Rename Original Base Scenario"
                        .LBL_Header.Text = "New Name for Original Base Scenario"
                        .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
                        ' This branch is reached only when SelectedScenarioIndex is 1, so
                        ' numeric-only names are always refused here.
                        If SelectedScenarioIndex = 1 Then
                            .DontAllowOnlyNumericNames = True
                        End If

                        ans = .ShowDialog()
                        If ans = Windows.Forms.DialogResult.OK Then
                            name = .TXT_Name.Text.Trim
                            ' The rename is not forced, so a name already in use shows a message
                            ' and is refused, and an empty name is dropped silently with -1.
                            Call RenameScenario(SelectedScenarioNewIndex, name, False, False, True)
                        End If
                    End With
                End If
            End If

            Return SelectedScenarioNewIndex

        End If
    End Function

    ''' <summary>
    ''' Returns 0 on success and -1 for a bad index, an unchanged or empty name without ForceRename,
    ''' or a path already in use. ForceRename skips those checks and instead makes the name unique
    ''' with GetNonDupName, ignoring this scenario's own path.
    ''' </summary>
    Friend Function RenameScenario(ByRef Index As Integer,
                    ByVal NewName As String,
                    ByRef CalledFromScenarioManagerForm As Boolean,
                    Optional ByRef ForceRename As Boolean = False,
                    Optional ByRef UpdateChildren As Boolean = True) As Integer
        'Changes the name of the selected scenario, provided the new name has not been used.

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim OldPath As String
        Dim NewPath As String

        RenameScenario = 0

        If Index < 1 Or Index > mvarNumScenarios Then
            RenameScenario = -1
            Exit Function
        End If

        If (mvarScenario(Index).Name = NewName Or String.IsNullOrEmpty(NewName)) And Not ForceRename Then
            RenameScenario = -1
            Exit Function
        End If

        ' A disconnected scenario must keep its disconnect tag, so the tag is added when the new
        ' name lacks one.
        If mvarScenario(Index).DisconnectedFlag Then
            If FindDisconnectTagInName(NewName) = -1 Then
                NewName = NewName & DisconnectedScenarioTag
            End If
        End If

        Dim newFinalName As String = NewName

        If ForceRename Then
            newFinalName = GetNonDupName(NewName, mvarScenario(Index).Parent, Index)
        End If

        With mvarScenario(Index)
            If Not String.IsNullOrEmpty(.Parent) Then
                NewPath = .Parent & ScenarioPathSeparator & newFinalName
            Else
                NewPath = newFinalName
            End If

            ' Without ForceRename the new name is used as given, so any scenario already at
            ' NewPath makes the rename fail with a message.
            If Not ForceRename Then
                For I = 1 To mvarNumScenarios
                    If mvarScenario(I).FullPath = NewPath Then
                        If Not ForceRename Then
                            Dim s As New System.Text.StringBuilder
                            s.Append("The scenario name: ").Append(NewName).AppendLine(" is already in use.")
                            s.AppendLine("Please choose another name.")
                            ShowMessage(s,
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation,
                                                Nothing, HelpSource.HelpEnum.NONE,
                                                MessageBoxDefaultButton.Button1,
                                                Nothing)
                            RenameScenario = -1
                            Exit Function
                        End If
                    End If
                Next
            End If

            ' OldPath is captured before the overwrite because every update below works by mapping
            ' the old path onto the new one.
            OldPath = .FullPath
            .Name = newFinalName
            .FullPath = NewPath

        End With

        ' The name dictionary is updated first so that GetScenarioIndex finds NewPath. The
        ' current-scenario, descendant and tag-register updates that follow all work on paths.
        Call RenameScenarioDictionaryName(Index, OldPath, NewPath)
        Call UpdateCurrentName(OldPath, NewPath, CalledFromScenarioManagerForm)

        If UpdateChildren Then
            ChangePathsOnRename(OldPath, NewPath, CalledFromScenarioManagerForm, 0)
        End If

        'Rename The scenario for all lists so the information is preserved
        JctTagRegister.ChangeScenarioName(OldPath, NewPath)
        PipeTagRegister.ChangeScenarioName(OldPath, NewPath)
        AnnotationMgr.ChangeScenarioName(OldPath, NewPath)

        RenameScenario = 0
    End Function

    ''' <summary>
    ''' Pipe entry point of the read-in walk, chosen by overload because the parent info is a
    ''' Dictionary(Of Integer, String). Each scenario gets fresh active and deleted collections, and
    ''' the parent's active pipes are passed in.
    ''' </summary>
    Private Sub SetTagRegisterOnReadIn(ByRef ScenarioNum As Integer, ByRef ParentPipeTagInfo As Dictionary(Of Integer, String))

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ActivePipeTagInfo As New Dictionary(Of Integer, String)
        Dim DeletedPipeTags As New List(Of Integer)

        FORMMDI.displayStatus("Setting Up Pipe Tag Registries - Scenario #" & ScenarioNum.ToString & " (recursive and not in numerical order)")

        SetPipeTagRegisterOnReadIn(ScenarioNum, mvarScenario(ScenarioNum).NumScenarioPipes, ActivePipeTagInfo, DeletedPipeTags, ParentPipeTagInfo)
    End Sub
    ''' <summary>
    ''' Junction entry point of the read-in walk; here each tag maps to a tuple of name and junction
    ''' type.
    ''' </summary>
    Private Sub SetTagRegisterOnReadIn(ByRef ScenarioNum As Integer, ByVal ParentJctTagInfo As Dictionary(Of Integer, System.Tuple(Of String, Integer)))

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ActiveJctTagInfo As New Dictionary(Of Integer, System.Tuple(Of String, Integer))
        Dim DeletedJctTags As New List(Of Integer)

        FORMMDI.displayStatus("Setting Up Junction Tag Registries - Scenario #" & ScenarioNum.ToString & " (recursive and not in numerical order)")

        SetJctTagRegisterOnReadIn(ScenarioNum, mvarScenario(ScenarioNum).NumScenarioJcts, ActiveJctTagInfo, DeletedJctTags, ParentJctTagInfo)
    End Sub

    ''' <summary>
    ''' Builds this scenario's active pipes from its own entries, adds inherited parent pipes that
    ''' it neither deleted nor redefined, and registers them. It then recurses into each direct
    ''' child, passing this active set as the child's parent set. Example: with parent {1, 2}, a
    ''' child that deleted 2 and added 3 gets {3, 1}.
    ''' </summary>
    Private Sub SetPipeTagRegisterOnReadIn(ScenarioNum As Integer, NumScenarioPipes As Integer, ByRef ActivePipeTagInfo As Dictionary(Of Integer, String),
                                            ByRef DeletedPipeTags As List(Of Integer), ParentPipeTagInfo As Dictionary(Of Integer, String))
        With mvarScenario(ScenarioNum)

            Dim duplicatePipes As New List(Of String)

            Dim i As Integer
            Dim ListString As String
            'Loop through all the pipes in the scenario
            For i = 0 To NumScenarioPipes - 1
                ListString = .ScenarioPipeListData(i, False)
                ' A "DELETED" entry records the tag so that the parent's pipe with that tag is not
                ' inherited below.
                If ListString.StartsWith("DELETED") Then
                    'The pipe has been deleted previously so we cannot reuse the tag number
                    DeletedPipeTags.Add(ComponentData.GetObjTag(2, ListString)) 'In case pipe was originally added to this scenario
                Else
                    ' Both branches keep the first entry for a tag and collect later repeats; they
                    ' differ only in how the repeats are reported afterwards.
                    If IgnoreDuplicateOjects Then
                        Dim tag As Integer = GetObjTag(2, ListString)
                        If ActivePipeTagInfo.ContainsKey(tag) Then
                            duplicatePipes.Add(tag.ToString)
                        Else
                            ActivePipeTagInfo.Add(GetObjTag(2, ListString), GetObjName(2, ListString))
                        End If
                    Else
                        Dim tag As Integer = GetObjTag(2, ListString)
                        If ActivePipeTagInfo.ContainsKey(tag) Then
                            duplicatePipes.Add(tag)
                        Else
                            ActivePipeTagInfo.Add(tag, GetObjName(2, ListString))
                        End If
                    End If
                End If
            Next

            If IgnoreDuplicateOjects Then
                ' With IgnoreDuplicateOjects set, duplicates halt in the debugger only when
                ' EXE_Mode is off and are otherwise ignored. Without the flag they are listed in a
                ' dialog.
                If duplicatePipes.Count > 0 And Not EXE_Mode Then Stop
            Else
                If duplicatePipes.Count > 0 Then
                    Dim informationForm As New General_Info_Form
                    With informationForm
                        .HideHelp()
                        .Text = "The following pipes had duplicate numbers."
                        .LBL_Header.Text = "Duplicate Pipe Numbers:"
                        .ShowDataWithList(0, 0, duplicatePipes, True, True)
                    End With
                    informationForm.StartPosition = FormStartPosition.CenterParent
                    informationForm.ShowDialog(FORMWorkspace)
                End If
            End If

            'Add Pipes from the Parent.
            For Each ParentTag As Integer In ParentPipeTagInfo.Keys
                ' Because of the ContainsKey check, a scenario's own entry wins over the parent's
                ' entry for the same tag.
                If DeletedPipeTags.Contains(ParentTag) Then
                    'Pipe was deleted in the current scenario, don't add it
                Else
                    If Not ActivePipeTagInfo.ContainsKey(ParentTag) Then
                        ActivePipeTagInfo.Add(ParentTag, ParentPipeTagInfo(ParentTag))
                    End If
                End If

            Next

            'Add Pipes to the tag register
            For Each tag As Integer In ActivePipeTagInfo.Keys
                ' Pipes are registered with 0 as the third argument, where junctions pass their
                ' junction type.
                PipeTagRegister.AddTag(tag, .FullPath, 0)
                'Add Pipes to the Pipe List
                Dim pipename = ActivePipeTagInfo(tag)
                .AddPipeTagNameToList(tag, pipename)
            Next

            ' The hierarchy entry can list deeper descendants, so the Parent test limits recursion
            ' to direct children. Each grandchild is then reached through its own parent with that
            ' parent's active set, in collection order rather than index order.
            For Each s As String In mvarScenarioHierarchyDictionary.Item(.FullPath)
                If mvarScenario(GetScenarioIndex(s)).Parent = .FullPath Then
                    SetTagRegisterOnReadIn(GetScenarioIndex(s), ActivePipeTagInfo)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Mirrors the pipe routine: deleted tags block inheritance, own entries win over the parent's,
    ''' and the result is registered and then passed to direct children. The stored tuple carries
    ''' the junction name and type into both JctTagRegister and the junction list.
    ''' </summary>
    Private Sub SetJctTagRegisterOnReadIn(ScenarioNum As Integer, NumScenarioJcts As Integer, ByRef ActiveJctTagInfo As Dictionary(Of Integer, System.Tuple(Of String, Integer)), ByRef DeletedJctTags As List(Of Integer), ParentJctTagInfo As Dictionary(Of Integer, System.Tuple(Of String, Integer)))
        With mvarScenario(ScenarioNum)

            Dim duplicateJcts As New List(Of String)

            Dim i As Integer
            Dim ListString As String
            'Loop through all the junctions in the scenario
            For i = 0 To NumScenarioJcts - 1
                ListString = .ScenarioJctListData(i, False)
                If ListString.StartsWith("DELETED") Then
                    'The junction has been deleted previously so we cannot reuse the tag number
                    DeletedJctTags.Add(ComponentData.GetObjTag(1, ListString))
                Else
                    If IgnoreDuplicateOjects Then
                        Dim tag As Integer = GetObjTag(1, ListString)
                        If ActiveJctTagInfo.ContainsKey(tag) Then
                            duplicateJcts.Add(tag)
                        Else
                            ActiveJctTagInfo.Add(GetObjTag(1, ListString), System.Tuple.Create(Of String, Integer)(GetObjName(1, ListString), GetObjJctType(ListString)))
                        End If
                    Else
                        Dim tag As Integer = GetObjTag(1, ListString)
                        If ActiveJctTagInfo.ContainsKey(tag) Then
                            duplicateJcts.Add(tag)
                        Else
                            ActiveJctTagInfo.Add(tag, System.Tuple.Create(Of String, Integer)(GetObjName(1, ListString), GetObjJctType(ListString)))
                        End If
                    End If
                End If
            Next

            If IgnoreDuplicateOjects Then
                If duplicateJcts.Count > 0 And Not EXE_Mode Then Stop
            Else
                If duplicateJcts.Count > 0 Then
                    Dim informationForm As New General_Info_Form
                    With informationForm
                        .HideHelp()
                        .Text = "The following junctions had duplicate numbers."
                        .LBL_Header.Text = "Duplicate Junction Numbers:"
                        .ShowDataWithList(0, 0, duplicateJcts, True, True)
                    End With
                    informationForm.StartPosition = FormStartPosition.CenterParent
                    informationForm.ShowDialog(FORMWorkspace)
                End If
            End If

            'Add Junctions from the Parent.
            For Each ParentTag As Integer In ParentJctTagInfo.Keys
                If DeletedJctTags.Contains(ParentTag) Then
                    'Junction was deleted in the current scenario, don't add it
                Else
                    ' A new tuple with the same name and type is stored, so parent and child do
                    ' not share one tuple object.
                    If Not ActiveJctTagInfo.ContainsKey(ParentTag) Then
                        ActiveJctTagInfo.Add(ParentTag, System.Tuple.Create(Of String, Integer)(
                                                        ParentJctTagInfo(ParentTag).Item1, ParentJctTagInfo(ParentTag).Item2))
                    End If
                End If
            Next

            'Add Junctions to the tag register
            For Each tag As Integer In ActiveJctTagInfo.Keys
                JctTagRegister.AddTag(tag, .FullPath, ActiveJctTagInfo(tag).Item2)
                'Add Junctions to the Junction List
                Dim jctNAme = ActiveJctTagInfo(tag).Item1
                .AddJctTagNameToList(tag, jctNAme, ActiveJctTagInfo(tag).Item2)
            Next

            ' As with pipes, only direct children are recursed into, each with this scenario's
            ' active junction set.
            For Each s As String In mvarScenarioHierarchyDictionary.Item(.FullPath)
                If mvarScenario(GetScenarioIndex(s)).Parent = .FullPath Then
                    SetTagRegisterOnReadIn(GetScenarioIndex(s), ActiveJctTagInfo)
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Does nothing when mvarCurrentNumber is 0. Otherwise it updates the current scenario, copies
    ''' the model's saved flag onto it, and unarchives variable data only when there is output and
    ''' gscAccess is set to use.
    ''' </summary>
    Friend Sub UpdateCurrentScenario(ByRef UpdateChildren As Boolean, Optional UpdateStatus As Boolean = True)

        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarCurrentNumber > 0 Then
            Scenario(mvarCurrentNumber).UpdateScenario(True, UpdateStatus)

            Scenario(mvarCurrentNumber).ScenarioDataSavedFlag = ModelSavedFlag

            If OutputData.IsThereOutput Then
                If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                    ActiveScenario.UnarchiveGSCVariableData(1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the starting scenario and then, depth first, every scenario whose Parent is its full
    ''' path, so the whole subtree is refreshed. Each level scans all scenarios to find the
    ''' children.
    ''' </summary>
    Private Sub UpdateScenariosRecursive(ByRef StartScenarioIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim testNumber As Integer

        Scenario(StartScenarioIndex).UpdateScenario(UpdateChildren:=True, UpdateStatus:=True)

        For testNumber = 1 To mvarNumScenarios
            If mvarScenario(testNumber).Parent = mvarScenario(StartScenarioIndex).FullPath Then
                UpdateScenariosRecursive(testNumber)
            End If
        Next testNumber
    End Sub

End Class
