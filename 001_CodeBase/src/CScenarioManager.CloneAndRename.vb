' Keeps a tree of scenarios in the 1-based array mvarScenario, filled up to mvarNumScenarios, and
' clones, renames, inserts, walks and updates entries in it. Each scenario is known by its
' FullPath, the parent path, ScenarioPathSeparator and its own name. A child points to its parent
' only through its Parent string, so children are always found by scanning every entry for Parent
' equal to a FullPath. Cloning, tag-registry setup and recursive updates all walk subtrees this
' way. A rename must therefore carry the old and the new path to every structure keyed by path, or
' those links go stale.
#Region " Imports "

Imports System.Math
Imports System.Data.SqlClient
Imports DevExpress.XtraTreeList.Nodes
Imports System.Runtime.InteropServices

Imports DevExpress.XtraCharts

#End Region

Partial Friend Class CScenarioManager

    ''' <summary>
    ''' Copies one scenario under NewParentPathName and returns the clone's index, or 0 when
    ''' AddScenario reports a nonzero code or the new path cannot be found. The sign of
    ''' ChildScenarioIndex picks the name. A positive index clones that scenario under its own name.
    ''' A negative one, such as -4, clones scenario 4 under NewCloneName, and CopyChildName is False
    ''' so the source name is not copied over.
    ''' </summary>
    Function CloneScenario( _
                ByVal ChildScenarioIndex As Integer, _
                ByRef NewParentPathName As String, _
                ByRef IncludeChildren As Boolean, _
                Optional ByRef NewCloneName As String = "") As Integer

        ' In EXE_Mode a failing statement is skipped and execution goes on with the next one, so
        ' errors never leave the method.
        If EXE_Mode Then On Error Resume Next

        Dim i, CloneIndex, NewCode As Integer
        Dim CloneName, NewFullPath, SourceName As String
        Dim CopyChildName As Boolean

        If ChildScenarioIndex > 0 Then
            SourceName = mvarScenario(ChildScenarioIndex).Name
            CopyChildName = True
        Else 'do not copy child name
            ChildScenarioIndex = -ChildScenarioIndex
            SourceName = NewCloneName
            CopyChildName = False
        End If
        'NOTE all ParentPathNames will be = "" since we are in Low Level Scenario Manager
        CloneName = GetNonDupName(SourceName, NewParentPathName)
        ' CloneName has already been made unique under the parent, so if "Design" is taken the
        ' clone becomes "Design(2)". The full path is only prefixed when a parent path exists.
        If Len(NewParentPathName) > 0 Then
            NewFullPath = NewParentPathName & ScenarioPathSeparator & CloneName
        Else
            NewFullPath = CloneName
        End If
        'Next add this scenario to the manager
        NewCode = Me.AddScenario(CloneName, NewFullPath, NewParentPathName, "", 0, False, False, 0, 0)

        'NOW WE HAVE TO COPY THE DATA FROM THE
        'CHILD INTO THE NEW CLONE
        CloneIndex = GetScenarioIndex(NewFullPath)
        ' Failure is either a nonzero return from AddScenario or the new path not being found. The
        ' cursor is put back to default before giving up.
        If NewCode <> 0 Or CloneIndex = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Return 0
        End If
        ' The source's scenario data and archive data go into the new entry, and then its raw data
        ' reference is set.
        mvarScenario(CloneIndex).CopyMeFrom(mvarScenario(ChildScenarioIndex), CopyChildName)
        mvarScenario(CloneIndex).CopyArchiveDataFrom(ChildScenarioIndex)
        Call SetRawDataRefForScenarios(CloneIndex)
        ' Each scenario whose Parent equals the source's FullPath is cloned under the new path.
        ' The recursive call passes a positive index, so children keep their own names, and it
        ' passes IncludeChildren on, so the whole subtree is copied.
        If IncludeChildren Then
            For i = 1 To mvarNumScenarios
                If mvarScenario(i).Parent = mvarScenario(ChildScenarioIndex).FullPath Then
                    NewCode = Me.CloneScenario(i, NewFullPath, IncludeChildren)
                End If
            Next i
        End If 'IF IncludeChildren
        Return CloneIndex

    End Function

    'Private to access only from Scenario Manager Class
    Private Function GetNonDupName(ByRef NewName As String, ByRef ParentPath As String, Optional ByRef ScenarioIndex As Integer = 0) As String

        If EXE_Mode Then On Error Resume Next

        ' Returns a name whose full path under ParentPath matches no scenario except
        ' ScenarioIndex. The default 0 excludes nothing, because indexes start at 1, while a
        ' rename passes its own index so the scenario does not clash with itself.
        Dim i, DupNum As Integer
        Dim FullPath As String
        Dim NoDupName As String

        Dim foundMatch, IsDisconnected As Boolean
        Dim disconnectIndex As Integer = FindDisconnectTagInName(NewName)
        Dim NameWithoutTag As String
        ' FindDisconnectTagInName gives the tag's position, or 0 if there is no tag. Left keeps
        ' everything before the tag, so any number is inserted between the base name and the tag
        ' rather than after the tag.
        If disconnectIndex > 0 Then
            NameWithoutTag = Left(NewName, disconnectIndex - 1)
            IsDisconnected = True
        Else
            NameWithoutTag = NewName
            IsDisconnected = False
        End If

        ' The plain name is tried first, and DupNum starts at 1 so the first clash produces "(2)".
        DupNum = 1
        NoDupName = NameWithoutTag
        If IsDisconnected Then
            NoDupName &= DisconnectedScenarioTag
        End If
        Do

            If Len(ParentPath) > 0 Then
                FullPath = ParentPath & ScenarioPathSeparator & NoDupName
            Else
                FullPath = NoDupName
            End If
            'CHeck for duplicates
            foundMatch = True
            For i = 1 To mvarNumScenarios
                If mvarScenario(i).FullPath = FullPath And i <> ScenarioIndex Then
                    foundMatch = False
                    DupNum += 1
                    NoDupName = NameWithoutTag & "(" & ToSTR(DupNum) & ")"
                    If IsDisconnected Then
                        NoDupName &= DisconnectedScenarioTag
                    End If
                    Exit For
                End If
            Next i
        Loop Until foundMatch

        Return NoDupName

    End Function

    ''' <summary>
    ''' Asks the scenario at mvarCurrentNumber whether it has output data, using that index as it
    ''' stands.
    ''' </summary>
    Public Function DoesCurrentHaveDataAvailable() As Boolean

        If EXE_Mode Then On Error Resume Next
        Return mvarScenario(mvarCurrentNumber).IsThereOutputDataAvailable

    End Function

    ''' <summary>
    ''' Acts only when the renamed path is the current scenario's path. It rewrites ScenarioName on
    ''' every junction and pipe object still holding OldPath, then stores NewPath as the current
    ''' path. The status bar is refreshed only for calls from the scenario manager form.
    ''' </summary>
    Private Sub UpdateCurrentName(ByRef OldPath As String, ByRef NewPath As String, ByRef CalledFromScenarioManagerForm As Boolean)

        If EXE_Mode Then On Error Resume Next

        'Update the current pane name!
        Dim i As Integer

        If mvarCurrentPathName = OldPath Then
            For i = 1 To MaxJctIndex
                If JctObj(i).ScenarioName = OldPath Then
                    JctObj(i).ScenarioName = NewPath
                End If
            Next i
            For i = 1 To MaxPipeIndex
                If PipeObj(i).ScenarioName = OldPath Then
                    PipeObj(i).ScenarioName = NewPath
                End If
            Next i
            CurrentPathName = NewPath
            If CalledFromScenarioManagerForm = True Then
                FORMMDI.displayStatus(GetTrimmedScenarioName(mvarCurrentPathName, "Scenario: "))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the tag and data of parent junction Index, valid from 1 to NumParentJcts, into the
    ''' ByRef arguments. An index out of range leaves the caller's values unchanged.
    ''' </summary>
    Public Sub GetParentJctInfo(ByRef Index As Integer, ByRef Tag As Integer, ByRef DataString As String)

        If EXE_Mode Then On Error Resume Next

        If Index > 0 And Index <= NumParentJcts Then
            Tag = mvarParentJctTags(Index)
            DataString = mvarParentJctData(Index)
        End If

    End Sub

    ''' <summary>
    ''' Does the same as GetParentJctInfo for parent pipes, with valid indexes from 1 to
    ''' NumParentPipes; other indexes change nothing.
    ''' </summary>
    Public Sub GetParentPipeInfo(ByRef Index As Integer, ByRef Tag As Integer, ByRef DataString As String)

        If EXE_Mode Then On Error Resume Next

        If Index > 0 And Index <= NumParentPipes Then
            Tag = mvarParentPipeTags(Index)
            DataString = mvarParentPipeData(Index)
        End If

    End Sub

    ''' <summary>
    ''' Climbs AncestorPosition steps through Parent paths, turning each path back into an index
    ''' with GetScenarioIndex. Position 1 gives the direct parent and 2 the grandparent. If the top
    ''' is reached early or a parent path is not found, it returns an empty path and index 0.
    ''' </summary>
    Public Sub GetScenarioAncestor(ByRef RefScenarioIndex As Integer, ByRef AncestorPosition As Integer, ByRef AncestorPath As String, ByRef AncestorIndex As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer = RefScenarioIndex
        Dim j As Integer = 0
        Dim CurrentScenProgression As String
        While j < AncestorPosition
            CurrentScenProgression = mvarScenario(i).Parent
            ' A blank or all-space Parent marks a top-level scenario, so the requested depth
            ' cannot be reached.
            If Len(Trim(CurrentScenProgression)) = 0 Then
                AncestorPath = ""
                AncestorIndex = 0
                Exit Sub
            Else
                i = GetScenarioIndex(CurrentScenProgression)
                j += 1
                If i <= 0 Then
                    AncestorPath = ""
                    AncestorIndex = 0
                    Exit Sub
                End If
            End If
        End While
        AncestorPath = CurrentScenProgression
        AncestorIndex = i

    End Sub

    ''' <summary>
    ''' A linear search for an exact FullPath match that returns the first index found, or 0 when
    ''' there is none. Callers rely on 0 meaning not found.
    ''' </summary>
    Public Function GetScenarioIndex(ByRef ScenarioPathName As String) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        For i = 1 To mvarNumScenarios
            If mvarScenario(i).FullPath = ScenarioPathName Then
                GetScenarioIndex = i
                Exit Function
            End If
        Next i
        GetScenarioIndex = 0

    End Function

    ''' <summary>
    ''' Looks two levels up, so ParentIndex actually holds the grandparent's index, and passes it to
    ''' ResetDataAsChildOf. A scenario with no grandparent is left untouched.
    ''' </summary>
    Public Sub PromoteChild(ByRef ChildScenarioIndex As Integer, ByRef CalledFromScenarioManagerForm As Boolean)

        If EXE_Mode Then On Error Resume Next

        Dim ParentIndex As Integer
        Dim GrandParentPath As String
        Call Me.GetScenarioAncestor(ChildScenarioIndex, 2, GrandParentPath, ParentIndex)
        If ParentIndex = 0 Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Call mvarScenario(ChildScenarioIndex).ResetDataAsChildOf(ParentIndex, CalledFromScenarioManagerForm, False)
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Does not move the selected scenario. It renames that entry in place to NewScenarioName, so
    ''' it becomes the new parent, then adds a child under it with the old name, notes, disconnected
    ''' flag and batch flag, and copies the selected scenario's data into that child. It returns the
    ''' child's index, or 0 on a bad index or a failed add.
    ''' </summary>
    Public Function InsertScenaroAbove(ByRef SelectedScenarioIndex As Integer, ByVal NewScenarioName As String) As Integer

        If SelectedScenarioIndex < 1 Or SelectedScenarioIndex > mvarNumScenarios Then
            Return 0
        End If
        Dim OldName As String = Scenario(SelectedScenarioIndex).Name
        Dim OldParent As String = Scenario(SelectedScenarioIndex).FullPath
        ' ForceRename makes the name unique instead of rejecting it, which is why newParent is
        ' read back from FullPath. UpdateChildren False leaves the old children pointing at
        ' OldParent until the path change below moves them.
        Call Me.RenameScenario(SelectedScenarioIndex, NewScenarioName, False, True, False)
        Dim newParent As String = Scenario(SelectedScenarioIndex).FullPath
        Dim newIndex As Integer = SelectedScenarioIndex
        Dim newPath As String = newParent & ScenarioPathSeparator & OldName
        Dim newNumber As Integer = AddScenario(OldName, newPath, newParent, Scenario(newIndex).Notes, Scenario(newIndex).DisconnectedFlag, Scenario(newIndex).IncludeInBatchFile, True, 0, 0)
        Dim indexOfNew As Integer = GetScenarioIndex(newPath)
        If newNumber <> 0 Or indexOfNew = 0 Then
            Cursor.Current = System.Windows.Forms.Cursors.Default
            Return 0
        Else
            ' False is the flag CloneScenario uses when the copy takes a name other than its
            ' source's, so the old name given to AddScenario is kept.
            mvarScenario(indexOfNew).CopyMeFrom(mvarScenario(newIndex), False)
            mvarScenario(indexOfNew).CopyArchiveDataFrom(newIndex)
            Call SetRawDataRefForScenarios(indexOfNew)
            ' References to the selected scenario's old full path are moved to the new child's
            ' path, so the original subtree ends up under the new child.
            Call Me.ChangePathsOnRename(OldParent, newPath, True, indexOfNew)
            ' The offer to rename applies only when inserting above index 1 and the moved scenario
            ' is called "Base Scenario". The dialog rejects the path separator and purely numeric
            ' names, and Cancel keeps the name.
            If SelectedScenarioIndex = 1 And mvarScenario(indexOfNew).Name = "Base Scenario" Then
                Dim response As MsgBoxResult = MsgBox("A new scenario was inserted above the original Base Scenario. Would you like to change the name of the original Base Scenario?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Change Base Scenario Name")
                If response = MsgBoxResult.Yes Then
                    Dim LocNameForm As NameForm = New NameForm
                    With LocNameForm
                        .Text = "Rename Original Base Scenario"
                        .LBL_Header.Text = "New Name for Original Base Scenario"
                        .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
                        If SelectedScenarioIndex = 1 Then .DontAllowOnlyNumeric = True
                        Dim result As DialogResult = .ShowDialog
                        If result = Windows.Forms.DialogResult.OK Then
                            Dim newLocName As String = .TXT_Name.Text.Trim()
                            ' This rename is not forced, so a duplicate name is refused with a
                            ' message. It does update children, so their paths follow the renamed
                            ' scenario.
                            Call Me.RenameScenario(indexOfNew, newLocName, False, False, True)
                        End If
                    End With
                End If
            End If
            Return indexOfNew
        End If

    End Function

    ''' <summary>
    ''' Returns 0 after renaming, or -1 for a bad index, an unchanged or empty name without
    ''' ForceRename, or a name already in use. With ForceRename the duplicate check is replaced by
    ''' GetNonDupName, which excludes this scenario, so a clash gives a numbered name instead of a
    ''' refusal.
    ''' </summary>
    Public Function RenameScenario(ByRef Index As Integer, ByVal NewName As String, ByRef CalledFromScenarioManagerForm As Boolean, Optional ByRef ForceRename As Boolean = False, Optional ByRef UpdateChildren As Boolean = True) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim OldPath, NewPath, SuggestedNewName As String
        If Index < 1 Or Index > mvarNumScenarios Then
            'Make sure valid index
            Return -1
        End If
        If (mvarScenario(Index).Name = NewName Or (Len(NewName) = 0)) And Not ForceRename Then
            'Not changing
            Return -1
        End If
        ' A disconnected scenario always keeps its tag: it is appended when the new name lacks it,
        ' so the user does not have to type it.
        If mvarScenario(Index).DisconnectedFlag Then
            If FindDisconnectTagInName(NewName) = 0 Then
                NewName &= DisconnectedScenarioTag
            End If
        End If

        SuggestedNewName = NewName
        If ForceRename Then
            'must force rename bc dup name during paste
            SuggestedNewName = GetNonDupName(NewName, mvarScenario(Index).Parent, Index)
        End If

        'Update the scenario
        With mvarScenario(Index)
            If Len(.Parent) > 0 Then
                NewPath = .Parent & ScenarioPathSeparator & SuggestedNewName
            Else
                NewPath = SuggestedNewName
            End If
        End With
        ' The scan compares full paths, so only siblings under the same parent can clash. The
        ' unchanged-name case has already returned, so the scenario cannot match itself here.
        If Not ForceRename Then
            For i = 1 To mvarNumScenarios
                If mvarScenario(i).FullPath = NewPath Then
                    If Not ForceRename Then 'already rejected this idea
                        'Check for duplicate name otherwise
                        MsgBox("The scenario name: " & NewName & " is already in use." & vbCrLf & "Please choose another name", vbExclamation, "")
                        Return -1
                    End If
                End If
            Next i
        End If
        ' The old path must be saved before FullPath is overwritten, because every step below maps
        ' the old path to the new one.
        With mvarScenario(Index)
            OldPath = .FullPath
            .Name = SuggestedNewName
            .FullPath = NewPath
        End With

        ' The current objects, children, junction and pipe tag registries and annotations are all
        ' keyed by path text. Any of them not given the new path would keep pointing at a path
        ' that no longer exists.
        Call UpdateCurrentName(OldPath, NewPath, CalledFromScenarioManagerForm)
        If UpdateChildren Then
            Call Me.ChangePathsOnRename(OldPath, NewPath, CalledFromScenarioManagerForm, 0)
        End If
        'Change references on tag registries
        Call JctTagRegister.ChangeScenarioName(OldPath, NewPath)
        Call PipeTagRegister.ChangeScenarioName(OldPath, NewPath)
        Call AnnotationMgr.ChangeScenarioName(OldPath, NewPath)

        Return 0

    End Function

    ''' <summary>
    ''' For one scenario and one object type, 1 for junctions or 2 for pipes, it builds the
    ''' effective tag list. That list holds the scenario's own non-deleted objects plus inherited
    ''' parent tags that are neither deleted nor overridden here. It registers each tag against the
    ''' scenario's FullPath, adds the names to the scenario, and passes the list to each child as
    ''' the parent list. The arrays are 1-based and element 0 is unused.
    ''' </summary>
    Private Sub SetTagRegisterOnReadIn(ByRef ScenarioNum As Integer, ByRef ObjType As Integer, ByRef NumParentTags As Integer, ByRef ParentTagArray() As Integer, ByRef ParentNameArray() As String, ByRef ParentJctTypeArray() As Integer)

        Dim TagArray() As Integer = New Integer() {0, 0}
        Dim NameArray() As String = New String(1) {}
        Dim JctTypeArray() As Integer = New Integer() {0, 0}
        Dim DeletedTagArray() As Integer = New Integer() {0, 0}

        If EXE_Mode Then On Error Resume Next

        Dim i, j As Integer
        Dim ScenNumTags, ScenNumDel, ScenNumObjs As Integer
        Dim LocScen As CScenario
        Dim LocDeleted As Boolean
        Dim ObjData As String

        ScenNumTags = 0 'counters for number tags added
        ScenNumDel = 0 'counters for number of deleted object tags
        LocScen = mvarScenario(ScenarioNum)
        If ObjType = 1 Then
            FORMMDI.displayStatus("Setting Up Junction Tag Registries - Scenario #" _
            & ScenarioNum.ToString & " (recursive and not in numerical order)")

            ScenNumObjs = LocScen.NumScenarioJcts
        ElseIf ObjType = 2 Then
            FORMMDI.displayStatus("Setting Up Pipe Tag Registries - Scenario #" _
            & ScenarioNum.ToString & " (recursive and not in numerical order)")
            ScenNumObjs = LocScen.NumScenarioPipes
        Else
            Exit Sub
        End If

        For i = 1 To ScenNumObjs
            If ObjType = 1 Then
                ObjData = LocScen.ScenarioJctData(i, False)
            ElseIf ObjType = 2 Then
                ObjData = LocScen.ScenarioPipeData(i, False)
            End If
            ' Object data starting with "DELETED" marks an object removed in this scenario. Its
            ' tag is kept only to suppress the same tag inherited from the parent.
            If Left$(ObjData, 7) = "DELETED" Then
                ScenNumDel = ScenNumDel + 1
                ReDim Preserve DeletedTagArray(ScenNumDel)
                DeletedTagArray(ScenNumDel) = GetObjTag(ObjType, ObjData)
            Else
                ScenNumTags = ScenNumTags + 1
                ReDim Preserve TagArray(ScenNumTags)
                ReDim Preserve NameArray(ScenNumTags)
                ReDim Preserve JctTypeArray(ScenNumTags)
                TagArray(ScenNumTags) = GetObjTag(ObjType, ObjData)
                NameArray(ScenNumTags) = GetObjName(ObjType, ObjData)
                If ObjType = 1 Then
                    JctTypeArray(ScenNumTags) = GetObjJctType(ObjData)
                End If
            End If
        Next i

        'Now Process the parent tags, add the tag to the list of undeleted tags
        'if we did not add it in the above logic, BUT only if not deleted
        'in the parent scenario!!
        For i = 1 To NumParentTags
            ' LocDeleted also covers tags already added from this scenario's own data. With parent
            ' tags {1,2,3}, an own object 2 and a DELETED 3, the result is [2,1].
            LocDeleted = False
            For j = 1 To ScenNumDel
                If DeletedTagArray(j) = ParentTagArray(i) Then
                    LocDeleted = True
                    Exit For
                End If
            Next j
            For j = 1 To ScenNumTags
                If TagArray(j) = ParentTagArray(i) Then
                    LocDeleted = True
                    Exit For
                End If
            Next j
            If Not LocDeleted Then
                ScenNumTags = ScenNumTags + 1
                ReDim Preserve TagArray(ScenNumTags)
                ReDim Preserve NameArray(ScenNumTags)
                ReDim Preserve JctTypeArray(ScenNumTags)
                TagArray(ScenNumTags) = ParentTagArray(i)
                NameArray(ScenNumTags) = ParentNameArray(i)
                If ObjType = 1 Then
                    JctTypeArray(ScenNumTags) = ParentJctTypeArray(i)
                End If
            End If
        Next i

        'Now Set Up Registry using correct arrays for tags, names, and types
        For i = 1 To ScenNumTags
            ' Pipes register type 0, and their JctTypeArray entries stay 0 because types are
            ' filled only for junctions.
            If ObjType = 1 Then
                JctTagRegister.AddTag(TagArray(i), LocScen.FullPath, JctTypeArray(i))
            Else
                PipeTagRegister.AddTag(TagArray(i), LocScen.FullPath, 0)
            End If
        Next i
        For i = 1 To ScenNumTags
            LocScen.AddTagNameToList(ObjType, TagArray(i), NameArray(i), JctTypeArray(i))
        Next i

        'Recursively call for children
        For i = 1 To mvarNumScenarios
            ' Checking that i differs from ScenarioNum stops a scenario whose Parent equals its
            ' own path from recursing into itself.
            If mvarScenario(i).Parent = LocScen.FullPath And i <> ScenarioNum Then
                Call SetTagRegisterOnReadIn(i, ObjType, ScenNumTags, TagArray, NameArray, JctTypeArray)
            End If 'PARENT CHECK
        Next i

    End Sub

    ''' <summary>
    ''' Updates only the current scenario, and only when mvarCurrentNumber is above 0. It then
    ''' copies ModelSavedFlag into the scenario's saved flag so the two agree.
    ''' </summary>
    Public Sub UpdateCurrentScenario(ByRef UpdateChildren As Boolean, Optional ByVal UpdateStatus As Boolean = True)
        If EXE_Mode Then On Error Resume Next
        'Updates only current scenario
        If mvarCurrentNumber > 0 Then
            Scenario(mvarCurrentNumber).UpdateScenario(True, UpdateStatus)
            Scenario(mvarCurrentNumber).ScenarioDataSavedFlag = ModelSavedFlag
        End If
    End Sub

    ''' <summary>
    ''' A depth-first walk that updates each scenario before its children, finding the children by
    ''' Parent matching the scenario's FullPath.
    ''' </summary>
    Private Sub UpdateScenariosRecursive(ByRef StartScenarioIndex As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        'Updates this scenario and then the children!
        Scenario(StartScenarioIndex).UpdateScenario(True)
        For i = 1 To mvarNumScenarios
            If mvarScenario(i).Parent = mvarScenario(StartScenarioIndex).FullPath Then
                Call UpdateScenariosRecursive(i)
            End If
        Next i

    End Sub

End Class
