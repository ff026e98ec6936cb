' Keeps each scenario's groups of pipes and junctions in step with the workspace groups and turns
' them into change-management text lines. UpdateCurrentScenarioGroups rebuilds the current
' scenario's groups from WkspGroups. When general groups are not allowed, it also copies or
' removes general groups in the other scenarios. CompareAndBuildScenarioGroupStrings then compares
' a scenario with its parent and stores NEW, CHANGED, DELETED or DISCONNECT lines in parallel
' arrays, which WriteScenarioGroupSettings prints under a section header. The dirty flag ties
' edits to rebuilds: tag changes set it, the closing rebuild loop checks it, and setting it marks
' the model unsaved. The delete, purge and undelete helpers act on this scenario and then on its
' connected descendants.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario

    '-----scenario data for change management
    'Scenario Group data
    Public mvarScenarioGroupDataIsDirty As Boolean


    ''' <summary>
    ''' Rebuilds this scenario's groups from scratch, mirrors general groups across scenarios when
    ''' needed, and then refreshes the change-management lines. The order matters: the lines are
    ''' built only after every scenario's groups have been adjusted, so the comparisons see the
    ''' final group contents. ForceFullBuild is not read in this body.
    ''' </summary>
    Public Sub UpdateCurrentScenarioGroups(Optional ByRef ForceFullBuild As Boolean = False)

        Dim LocalScenarioNum As Integer
        Dim LocalGroupNameIndex As Integer
        Dim LocalScenarioGroupIndex As Integer
        Dim gg As Integer
        Dim LocalIndex As Integer
        Dim OtherScenarioNum As Integer
        Dim LocalGroupName As String
        Dim Success As Boolean


        '-----clear out all current scenario group info (except current pipe/jct selections)
        ClearAllScenarioGroups()

        '-----determine scenario index
        LocalScenarioNum = ScenarioMgr.GetScenarioIndex(FullPath)

        '-----add and update scenario groups
        For gg = 1 To WkspGroups.NumGroups
            ' Each workspace group is copied into this scenario, and the scenario's index (found
            ' from FullPath) is registered with the matching master-registry entry.
            Call AddScenarioGroup(WkspGroups.Item(gg))

            '-----update group master registry scenario data
            LocalGroupNameIndex = GroupMasterRegistry.GetGroupNameIndex(WkspGroups(gg).GroupName, WkspGroups(gg).GroupType)
            ' GetGroupNameIndex returning 0 means the name and type pair has no registry entry, so
            ' the scenario is not recorded anywhere for that group.
            If LocalGroupNameIndex > 0 Then
                GroupMasterRegistry(LocalGroupNameIndex).AddScenario(LocalScenarioNum)
            End If

        Next gg

        '-----IF general groups are not allowed (currently), then clean up the groups
        If AllowGeneralScenarioGroups = False And ScenarioMgr.CurrentNumber <> 1 Then

            '-----cycle thru the Scenario groups to remove General groups
            Success = False
            ' Runs only when the current scenario is not number 1. Every general workspace group
            ' is pushed into every other scenario. An existing copy is emptied and reloaded from
            ' BuildData, and a missing copy is added, so all scenarios end up holding the same
            ' general groups.
            For LocalScenarioGroupIndex = 1 To WkspGroups.NumGroups

                If WkspGroups(LocalScenarioGroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                    '---for each GENERAL group,
                    '     find the index for each other scenario
                    '     if it exists, clear all of the objects
                    '     if NOT, add the group
                    For OtherScenarioNum = 1 To ScenarioMgr.NumScenarios
                        If OtherScenarioNum <> ScenarioMgr.CurrentNumber Then
                            ' A result of 0 from GetScenarioGroupIndex means the other scenario
                            ' has no general group with this name.
                            LocalIndex = ScenarioMgr.Scenario(OtherScenarioNum).GetScenarioGroupIndex(WkspGroups(LocalScenarioGroupIndex).GroupName, CGroup.grouptypeEnum.grouptypeGeneral)
                            If LocalIndex > 0 Then
                                ScenarioMgr.Scenario(OtherScenarioNum).ScenarioGroup(LocalIndex).ClearAllObjs()
                                ScenarioMgr.Scenario(OtherScenarioNum).ScenarioGroup(LocalIndex).ParseData(WkspGroups(LocalScenarioGroupIndex).BuildData)
                            Else
                                ScenarioMgr.Scenario(OtherScenarioNum).AddScenarioGroup(WkspGroups(LocalScenarioGroupIndex))
                                Success = True
                            End If
                        End If
                    Next OtherScenarioNum

                End If

            Next LocalScenarioGroupIndex

            '-----update Change Management for the general groups
            For LocalScenarioGroupIndex = ScenarioMgr.Scenario(1).NumScenarioGroups To 1 Step -1
                ' Walks Scenario(1)'s groups from last to first. Scenario 1 is among those passed
                ' to DeleteScenarioGroup here, so if an entry is removed from its list, only
                ' entries already visited can shift.
                If ScenarioMgr.Scenario(1).ScenarioGroup(LocalScenarioGroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                    LocalGroupName = ScenarioMgr.Scenario(1).ScenarioGroup(LocalScenarioGroupIndex).GroupName
                    LocalGroupNameIndex = GetScenarioGroupIndex(LocalGroupName, CGroup.grouptypeEnum.grouptypeGeneral)
                    ' A general group that Scenario(1) has but the current scenario no longer has
                    ' is deleted from every other scenario. The current scenario is skipped
                    ' because it already lacks the group.
                    If LocalGroupNameIndex = 0 Then
                        For OtherScenarioNum = 1 To ScenarioMgr.NumScenarios
                            If OtherScenarioNum <> ScenarioMgr.CurrentNumber Then
                                ScenarioMgr.Scenario(OtherScenarioNum).DeleteScenarioGroup(LocalGroupName, CGroup.grouptypeEnum.grouptypeGeneral, True)
                            End If
                        Next OtherScenarioNum
                    End If

                End If
            Next LocalScenarioGroupIndex

            If Success = True Then
            End If


        End If

        '-----update current scenario group data 
        CompareAndBuildScenarioGroupStrings()

        '-----Set group Apply for Fluid Groups
        SetGroupApplyForFluidGroups()

        '-----update scenario group change management for all other scenarios
        For OtherScenarioNum = 1 To ScenarioMgr.NumScenarios
            ' Only scenarios whose group data was marked dirty are rebuilt. The current scenario's
            ' own rebuild just above clears its flag, so it is not rebuilt twice.
            If ScenarioMgr.Scenario(OtherScenarioNum).ScenarioGroupDataIsDirty Then ScenarioMgr.Scenario(OtherScenarioNum).CompareAndBuildScenarioGroupStrings()
        Next


    End Sub

    ''' <summary>
    ''' Fills the parallel arrays mvarScenarioGroupDataLineTitle, Line, Operation, GroupName and
    ''' GroupType (1-based, count in NumScenarioGroupDataLines) with the differences between this
    ''' scenario and its parent.
    ''' </summary>
    Public Sub CompareAndBuildScenarioGroupStrings()

        Dim LocalScenarioGroupIndex As Integer
        Dim ScenarioIndex As Integer
        '-----For compiler turn off warning
        Dim LSiArray() As Integer = Nothing
        '-----
        Dim JctChanged As Boolean
        Dim PipeChanged As Boolean
        Dim CommonCount As Integer
        Dim gg As Integer
        Dim pp As Integer, np As Integer
        Dim FoundPipeIndex As Integer

        Dim DGroup As CGroup
        Dim FoundGroup() As Boolean
        DGroup = New CGroup
        ' ReDim gives indices 0 to NumScenarioGroups, all False. An entry is set True when one of
        ' this scenario's groups is matched to a parent group, so that it is not later reported as
        ' NEW.
        ReDim FoundGroup(NumScenarioGroups)

        ' The arrays are not shrunk. Resetting the count is enough, because the writer and the
        ' later ReDim Preserve calls go only up to the count.
        NumScenarioGroupDataLines = 0
        ScenarioIndex = ScenarioMgr.GetScenarioIndex(Parent)

        ' There are three cases. With no parent (index 0), no lines are produced. A disconnected
        ' scenario lists all its own groups in full. Otherwise the scenario's groups are compared
        ' with the parent's.
        If ScenarioIndex = 0 Then
            '-----this is the top of the scenario hierarchy, nothing to compare
        ElseIf DisconnectedFlag = True Then
            '-----cycle thru all of its own groups and add all the information to data
            For LocalScenarioGroupIndex = 1 To NumScenarioGroups

                ' General groups are left out while AllowGeneralScenarioGroups is False. Every
                ' other group becomes a line like "DISCONNECT,<name>,<type>,<BuildData>".
                If mvarScenarioGroup(LocalScenarioGroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeGeneral And AllowGeneralScenarioGroups = False Then
                    '----leave it out IF general groups are not allowed
                Else
                    With mvarScenarioGroup(LocalScenarioGroupIndex)
                        '-----and update the data string info
                        NumScenarioGroupDataLines = NumScenarioGroupDataLines + 1
                        ReDim Preserve mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines)
                        ReDim Preserve mvarScenarioGroupDataLine(NumScenarioGroupDataLines)
                        ReDim Preserve mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                        ReDim Preserve mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                        ReDim Preserve mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
                        ' The title numbers run on across all operations. For example, if a parent
                        ' has A and B, A changed, B is gone and this scenario added C, the titles
                        ' are Group 1 (CHANGED A), Group 2 (DELETED B) and Group 3 (NEW C).
                        mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines) = "Group " & NumScenarioGroupDataLines.ToString
                        mvarScenarioGroupDataOperation(NumScenarioGroupDataLines) = "DISCONNECT"
                        mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines) = .GroupName
                        mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines) = .GroupType

                        ' The fields are joined with commas in the order operation, name, type and
                        ' then the group's BuildData text.
                        mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                        mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                        mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)

                        mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & .BuildData

                    End With
                End If
            Next LocalScenarioGroupIndex
        Else
            '-----cycle through all current and parent scenario groups and compare pipes and jcts
            For LocalScenarioGroupIndex = 1 To ScenarioMgr.Scenario(ScenarioIndex).NumScenarioGroups
                With ScenarioMgr.Scenario(ScenarioIndex).ScenarioGroup(LocalScenarioGroupIndex)

                    ' A skipped general group is still marked found, so the NEW pass below does
                    ' not report it either.
                    If .GroupType = CGroup.grouptypeEnum.grouptypeGeneral And AllowGeneralScenarioGroups = False Then
                        '----leave it out IF general groups are not allowed

                        gg = GetScenarioGroupIndex(.GroupName, .GroupType)
                        If gg > 0 Then
                            FoundGroup(gg) = True
                        End If

                    Else

                        ' The group is matched to this scenario's group by both name and type.
                        gg = GetScenarioGroupIndex(.GroupName, .GroupType)

                        '-----if this group still exists in the current scenario, then compare the objects
                        If gg > 0 Then

                            ' then compare this with the current scenario version
                            ' of the same scenario group.

                            Dim LSi As New SortedList(Of Integer, Integer)
                            Dim LSj As New SortedList(Of Integer, Integer)


                            '------load sorted list with pipes
                            For pp = 1 To .NumPipes
                                ' Keys are the tags and values are the 1-based positions.
                                ' SortedList.Add throws on a duplicate key, so each group must
                                ' hold each tag only once.
                                LSi.Add(.PipeTag(pp), pp)
                            Next pp

                            '------load sorted list with pipes
                            For pp = 1 To mvarScenarioGroup(gg).NumPipes
                                ' Only pipes that PipeIndexFromTag still resolves (result greater
                                ' than 0) go into this scenario's list. Parent tags are loaded
                                ' with no such filter.
                                FoundPipeIndex = PipeIndexFromTag(mvarScenarioGroup(gg).PipeTag(pp))
                                If FoundPipeIndex > 0 Then
                                    'ONLY LOAD IF IT STILL EXISTS
                                    LSj.Add(mvarScenarioGroup(gg).PipeTag(pp), pp)
                                End If
                            Next pp

                            '-----compare them
                            PipeChanged = False
                            ' Any nonzero count from CompareLists marks the group's pipes as
                            ' changed, and entries 1 to CommonCount of LSiArray are the tags
                            ' written for it.
                            CommonNumbers.CompareLists(LSi, LSj, CommonCount, LSiArray)

                            If CommonCount > 0 Then
                                PipeChanged = True
                                '-----rebuild the differential info here... for pipes
                                DGroup.ParseData(mvarScenarioGroup(gg).BuildData)
                                DGroup.ClearAllObjs()
                                For pp = 1 To CommonCount
                                    DGroup.AddPipe(LSiArray(pp))
                                Next pp

                            End If

                            '------clear the sortlist to re-use it
                            LSi.Clear()
                            LSj.Clear()

                            '------load sorted list with this.jct
                            For np = 1 To .NumJcts
                                ' The lists are cleared and reused for junctions, which are loaded
                                ' with no existence check.
                                LSi.Add(.JctTag(np), np)
                            Next np

                            '------load sorted list with mvarScenarioGroup(gg).Jct
                            For np = 1 To mvarScenarioGroup(gg).NumJcts
                                LSj.Add(mvarScenarioGroup(gg).JctTag(np), np)
                            Next np

                            '-----compare them
                            JctChanged = False
                            CompareLists(LSi, LSj, CommonCount, LSiArray)

                            If CommonCount > 0 Then
                                JctChanged = True
                                '-----rebuild the differential info here... for jcts
                                If PipeChanged = False Then
                                    ' DGroup is reloaded here only if the pipe step did not
                                    ' already load it for this group. Otherwise the junction tags
                                    ' are added next to the pipe tags already in it.
                                    DGroup.ParseData(mvarScenarioGroup(gg).BuildData)
                                    DGroup.ClearAllObjs()
                                End If

                                For np = 1 To CommonCount
                                    DGroup.AddJct(LSiArray(np))
                                Next np

                            End If

                            ' A group with neither a pipe nor a junction difference produces no
                            ' line, though it is still marked found.
                            If PipeChanged = True Or JctChanged = True Then
                                '-----add it to the scenario differences list

                                NumScenarioGroupDataLines = NumScenarioGroupDataLines + 1
                                ReDim Preserve mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines)
                                ReDim Preserve mvarScenarioGroupDataLine(NumScenarioGroupDataLines)
                                ReDim Preserve mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                                ReDim Preserve mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                                ReDim Preserve mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
                                mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines) = "Group " & NumScenarioGroupDataLines.ToString
                                mvarScenarioGroupDataOperation(NumScenarioGroupDataLines) = "CHANGED"
                                mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines) = DGroup.GroupName
                                mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines) = DGroup.GroupType

                                mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                                mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                                mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
                                mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & DGroup.BuildData

                            End If


                            ' Marking the match keeps this group out of the NEW pass.
                            FoundGroup(gg) = True

                        Else
                            '-----not found.
                            ' anything found in the differences gets added to them

                            NumScenarioGroupDataLines = NumScenarioGroupDataLines + 1
                            ReDim Preserve mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataLine(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
                            mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines) = "Group " & NumScenarioGroupDataLines.ToString
                            ' The group exists in the parent but not here. The line carries only
                            ' the operation, name and type, with no BuildData.
                            mvarScenarioGroupDataOperation(NumScenarioGroupDataLines) = "DELETED"
                            mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines) = .GroupName
                            mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines) = .GroupType
                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)

                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines)
                        End If

                    End If
                End With
            Next LocalScenarioGroupIndex

            '-----done with the sub scenario groups, now check for NEW groups

            For LocalScenarioGroupIndex = 1 To NumScenarioGroups

                ' Groups never matched to a parent group are reported as NEW with their full
                ' BuildData, subject to the same general-group exclusion.
                If FoundGroup(LocalScenarioGroupIndex) = False Then
                    If mvarScenarioGroup(LocalScenarioGroupIndex).GroupType = CGroup.grouptypeEnum.grouptypeGeneral And _
                        AllowGeneralScenarioGroups = False Then
                        '----leave it out IF general groups are not allowed
                    Else

                        With mvarScenarioGroup(LocalScenarioGroupIndex)

                            NumScenarioGroupDataLines = NumScenarioGroupDataLines + 1
                            ReDim Preserve mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataLine(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                            ReDim Preserve mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
                            mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines) = "Group " & NumScenarioGroupDataLines.ToString
                            mvarScenarioGroupDataOperation(NumScenarioGroupDataLines) = "NEW"
                            mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines) = .GroupName
                            mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines) = .GroupType
                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines) & "," & .BuildData
                        End With

                    End If
                End If
            Next LocalScenarioGroupIndex

        End If

        ' Clearing the flag goes through the property, whose setter changes ModelSavedFlag only
        ' when the value is True.
        ScenarioGroupDataIsDirty = False

    End Sub


    ''' <summary>
    ''' Writes this scenario's change-management section to an open file number. It relies on
    ''' CompareAndBuildScenarioGroupStrings having filled the line arrays first.
    ''' </summary>
    Public Sub WriteScenarioGroupSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)

        Dim ff As Integer
        Dim TitleString As String

        ' In EXE_Mode, errors inside this routine are passed over and writing goes on with the
        ' next statement.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' A scenario with no lines writes nothing, not even its header or the blank line.
        If NumScenarioGroupDataLines = 0 Then
            Exit Sub
        End If

        '-----print header for input to change mngt
        If ScenarioNum = 1 Then
            ' Scenario 1 gets a plain header. Any other scenario gets a header with its number
            ' (via ToSTR) and Name.
            TitleString = "[GROUP SETTINGS]"
        Else
            TitleString = "[GROUP SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, TitleString)

        For ff = 1 To NumScenarioGroupDataLines
            ' Each line is written as the title, "= " and the data line, for example "Group 2=
            ' DELETED,<name>,<type>".
            PrintLine(FileNum, mvarScenarioGroupDataLineTitle(ff) & "= " & mvarScenarioGroupDataLine(ff))
        Next ff

    End Sub

    ''' <summary>
    ''' Replaces everything in LocalGroupManager with copies of this scenario's groups. Every copy
    ''' is added with the general type, whatever type the scenario group has. ResetFluidGroupApply
    ''' is not read in this body.
    ''' </summary>
    Public Sub ResetGroupManagerToScenario(ByRef LocalGroupManager As CGroupManager, ByVal ResetFluidGroupApply As Boolean)

        Dim gg As Integer
        Dim GroupAdded As Boolean
        Dim datastr As String

        '-----clear current local group info
        LocalGroupManager.ClearAllGroups()

        '-----rebuild groups based on the scenario groups
        For gg = 1 To NumScenarioGroups

            datastr = mvarScenarioGroup(gg).BuildData
            ' BuildData is captured before AddGroup, then parsed into the new group only when
            ' AddGroup reports success. A group that is not added is skipped silently.
            GroupAdded = LocalGroupManager.AddGroup(mvarScenarioGroup(gg).GroupName, CGroup.grouptypeEnum.grouptypeGeneral, False)
            If GroupAdded = True Then
                ' The data is parsed into the item at index NumGroups, which relies on AddGroup
                ' putting the new group last.
                LocalGroupManager.Item(LocalGroupManager.NumGroups).ParseData(datastr)
            End If

        Next gg

    End Sub

    Private Sub SetGroupApplyForFluidGroups()


    End Sub

    ''' <summary>
    ''' The flag tells UpdateCurrentScenarioGroups which scenarios need their lines rebuilt.
    ''' </summary>
    Friend Property ScenarioGroupDataIsDirty As Boolean
        Get
            ScenarioGroupDataIsDirty = mvarScenarioGroupDataIsDirty
        End Get
        Set(value As Boolean)
            mvarScenarioGroupDataIsDirty = value
            If value = True Then
                ' Setting the flag to True also marks the model as unsaved. Setting it to False
                ' leaves ModelSavedFlag as it is.
                ModelSavedFlag = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Replaces OldTag with NewTag in every group of this scenario that holds the tag, for pipes or
    ''' junctions only. Other object types change nothing.
    ''' </summary>
    Friend Sub ChangeScenarioGroupTag(ByVal ObjType As objtypesEnum, ByVal OldTag As Integer, ByRef NewTag As Integer)

        '-----cycle thru the groups and find a match for OldTag
        Dim gg As Integer
        Dim FoundATag As Boolean

        FoundATag = False

        For gg = 1 To NumScenarioGroups

            Select Case ObjType
                Case objtypesEnum.objtypePipe
                    If mvarScenarioGroup(gg).IsPipeInGroup(OldTag) = True Then
                        mvarScenarioGroup(gg).RemovePipe(OldTag)
                        ' A NewTag of 0 or less removes OldTag without adding anything in its
                        ' place.
                        If NewTag > 0 Then
                            mvarScenarioGroup(gg).AddPipe(NewTag)
                        End If
                        FoundATag = True
                    End If
                Case objtypesEnum.objtypeJct
                    If mvarScenarioGroup(gg).IsJctInGroup(OldTag) = True Then
                        mvarScenarioGroup(gg).RemoveJct(OldTag)
                        If NewTag > 0 Then
                            mvarScenarioGroup(gg).AddJct(NewTag)
                        End If
                        FoundATag = True
                    End If
            End Select

        Next gg

        '-----if found, mark scenario group as dirty 
        If FoundATag = True Then
            ' The scenario is marked dirty only if at least one group held OldTag, so a tag that
            ' is in no group leaves the dirty flag and ModelSavedFlag untouched.
            ScenarioGroupDataIsDirty = True
        End If

    End Sub

    Friend Sub ClearScenarioGroupDataLines()

        ' Only the count is reset, which makes WriteScenarioGroupSettings write nothing for this
        ' scenario until the lines are rebuilt.
        NumScenarioGroupDataLines = 0

    End Sub

    ''' <summary>
    ''' Removes a deleted pipe or junction tag from this scenario's groups, and optionally from
    ''' connected descendants. DeletedIndex is not read in this body.
    ''' </summary>
    Friend Sub UpdateGroupsOnPipeJctDelete(ByVal ObjType As objtypesEnum, ByVal DeletedTag As Integer, ByVal DeletedIndex As Integer, ByVal RemoveFromChildren As Boolean)

        Dim gg As Integer, ii As Integer


        Select Case ObjType

            Case objtypesEnum.objtypePipe
                For gg = 1 To NumScenarioGroups
                    If Me.ScenarioGroup(gg).IsPipeInGroup(DeletedTag) = True Then
                        ' The second argument True is passed to RemovePipe and RemoveJct.
                        ' ClearDeletedScenarioGroupObjs and UnDeleteObj below then act on the same
                        ' groups afterwards.
                        Me.ScenarioGroup(gg).RemovePipe(DeletedTag, True)
                    End If
                Next gg
            Case objtypesEnum.objtypeJct
                For gg = 1 To NumScenarioGroups
                    If Me.ScenarioGroup(gg).IsJctInGroup(DeletedTag) = True Then
                        Me.ScenarioGroup(gg).RemoveJct(DeletedTag, True)
                    End If
                Next gg
        End Select

        '-----if we want to remove from children, do this...
        '     we should do children only
        '     parent's changes are transparent to the child...
        '     unless the parent removed from the group, the child should be unaffected.
        If RemoveFromChildren = True Then
            For ii = 1 To ScenarioMgr.NumScenarios
                ' Only scenarios that IsScenarioADescendantOf reports as descendants, and that are
                ' not disconnected, are updated. Each one is called with RemoveFromChildren True,
                ' so it also walks its own descendants.
                If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(ii).FullPath, Me.FullPath) = True And ScenarioMgr.Scenario(ii).DisconnectedFlag = False Then
                    ScenarioMgr.Scenario(ii).UpdateGroupsOnPipeJctDelete(ObjType, DeletedTag, DeletedIndex, True)
                End If
            Next ii
        End If


    End Sub

    ''' <summary>
    ''' Calls ClearDeletedObjs on each of this scenario's groups, then repeats for every connected
    ''' descendant.
    ''' </summary>
    Friend Sub ClearDeletedScenarioGroupObjs()

        '-----cycle thru the groups and clear all deleted objs
        Dim gg As Integer
        Dim ss As Integer

        For gg = 1 To NumScenarioGroups
            Me.ScenarioGroup(gg).ClearDeletedObjs()
        Next gg

        For ss = 1 To ScenarioMgr.NumScenarios
            ' Disconnected descendants are skipped, which keeps their groups as they are.
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(ss).FullPath, Me.FullPath) = True And ScenarioMgr.Scenario(ss).DisconnectedFlag = False Then
                ScenarioMgr.Scenario(ss).ClearDeletedScenarioGroupObjs()
            End If
        Next ss

    End Sub

    ''' <summary>
    ''' Undoes a deletion of the tagged object in all of this scenario's groups, then in every
    ''' descendant that is not disconnected.
    ''' </summary>
    Friend Sub UnDeleteObj(ByVal ObjType As objtypesEnum, ByVal UnDeletedTag As Integer)

        '-----cycle thru the groups and undelete the obj
        Dim gg As Integer
        Dim ss As Integer

        For gg = 1 To NumScenarioGroups
            Me.ScenarioGroup(gg).UnDeleteObj(ObjType, UnDeletedTag)
        Next gg

        For ss = 1 To ScenarioMgr.NumScenarios
            ' The recursive call repeats the same group pass and descendant scan for each matching
            ' scenario.
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(ss).FullPath, Me.FullPath) = True And ScenarioMgr.Scenario(ss).DisconnectedFlag = False Then
                ScenarioMgr.Scenario(ss).UnDeleteObj(ObjType, UnDeletedTag)
            End If
        Next ss

    End Sub


End Class
