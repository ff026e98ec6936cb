' Keeps a 1-based array of groups of pipe and junction tags and keeps it in step with model edits,
' scenario groups, goals and the project file. AddGroup appends a slot and DeleteGroup removes
' one, shifting the rest down and renumbering goals that point at group numbers. ChangeObjTag,
' DuplicateObject and the delete and undelete routines change group membership here and repeat the
' change in the matching scenario groups through ScenarioMgr. The Fill and Get methods build
' pickers filtered by group type, contents and current scenario. SaveAllGroups and ReadAllGroups
' move each group through its BuildData/ParseData string, and Changed marks unsaved edits.
Option Strict Off
Option Explicit On

Imports RENVEVIA
Imports RENVEVIA.CommonCode
Imports CodeBase.CommonCode
Imports CodeBase.CGroup

Friend Class CGroupManager

    ' The goal seek's goal kinds on groups (CgscGoal.ObjectType below that of a pipe), whose
    ' ObjectIndex1 is the group's number.
    Private NotInheritable Class GSCGoalsClass
        ''' <summary>
        ''' Values are taken from Optimization.ObjectTypeEnum so they compare directly with a goal's
        ''' ObjectType in DeleteGroup.
        ''' </summary>
        Public Enum goaltypeEnum
            grouparea_income = Optimization.ObjectTypeEnum.ObjectTypeGroup
            grouparea_expense = Optimization.ObjectTypeEnum.ObjectTypeGrouping
        End Enum
    End Class


    ''' <summary>
    ''' Number of live groups; valid slots in mvarGroup run from 1 to this value and slot 0 is never
    ''' used.
    ''' </summary>
    Dim mvarNumGroups As Integer 'local copy
    ''' <summary>
    ''' Sized by ReDim Preserve in AddGroup and DeleteGroup; ClearAllGroups only empties slots and
    ''' resets the count, so the upper bound can exceed mvarNumGroups until the next add.
    ''' </summary>
    Dim mvarGroup() As CGroup 'local copy
    ''' <summary>
    ''' Depth of the stack in mvarRecursiveGroup, shared across nested GetObjIndexInGroup calls.
    ''' </summary>
    Dim mvarNumRecursiveSteps As Integer
    ''' <summary>
    ''' Group numbers currently being searched with SearchSubGroups, in slots 1 to
    ''' mvarNumRecursiveSteps; a group found here ends that branch, so subgroup cycles cannot
    ''' recurse forever.
    ''' </summary>
    Dim mvarRecursiveGroup() As Integer
    ''' <summary>
    ''' Backing field for Changed; set by add, delete, rename and clear, and reset by
    ''' ClearChangeFlag.
    ''' </summary>
    Dim mvarChanged As Boolean

    ''' <summary>
    ''' Runs over every group, so AddGroup's call after each add refreshes the new group and all the
    ''' existing ones.
    ''' </summary>
    Public Sub SetObjectIndices()
        Dim I As Integer

        For I = 1 To NumGroups
            Group(I).SetObjectIndices()
        Next I
    End Sub

    ''' <summary>
    ''' Only pipes and junctions are handled; any other ObjType matches no Case, GroupObjNumber
    ''' stays 0 and no workspace group changes, though the scenario groups are still told.
    ''' </summary>
    Public Sub ChangeObjTag(ByVal ObjType As objtypesEnum, ByRef OldTag As Integer, ByRef NewTag As Integer)
        Dim CurGroupNumber As Integer
        Dim GroupObjNumber As Integer
        Dim OldGroupObjNumber As Integer

        ' In EXE mode a failing group is skipped and the loop carries on with the next one.
        If EXE_Mode Then On Error Resume Next

        For CurGroupNumber = 1 To mvarNumGroups
            Select Case ObjType
                Case objtypesEnum.objtypePipe
                    ' Subgroups are not searched, so only groups that list OldTag themselves are
                    ' retagged.
                    GroupObjNumber = GetObjIndexInGroup(CurGroupNumber, objtypesEnum.objtypePipe, OldTag, False, False)
                    If GroupObjNumber > 0 Then
                        ' Read before RemovePipe, while GroupObjNumber still points at the old
                        ' entry; afterwards that position may hold another pipe.
                        OldGroupObjNumber = mvarGroup(CurGroupNumber).PipeIndex(GroupObjNumber)
                        'now change the Tag
                        mvarGroup(CurGroupNumber).RemovePipe(OldTag, False)
                        mvarGroup(CurGroupNumber).AddPipe(NewTag)
                    End If
                Case objtypesEnum.objtypeJct
                    GroupObjNumber = GetObjIndexInGroup(CurGroupNumber, objtypesEnum.objtypeJct, OldTag, False, False)
                    If GroupObjNumber > 0 Then
                        OldGroupObjNumber = mvarGroup(CurGroupNumber).JctIndex(GroupObjNumber)
                        'now change the Tag
                        mvarGroup(CurGroupNumber).RemoveJct(OldTag, False)
                        mvarGroup(CurGroupNumber).AddJct(NewTag)
                    End If
            End Select
kNextGroup:
            ' Pairs the new tag with the index saved from the old entry, and only for groups where
            ' the tag was found.
            If GroupObjNumber > 0 Then mvarGroup(CurGroupNumber).UpdateGroupObjIndex(ObjType, NewTag, OldGroupObjNumber)
        Next CurGroupNumber

        'now handle the scenario groups (make same changes)
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ChangeScenarioGroupTag(ObjType, OldTag, NewTag)
        'also propagate to all other scenarios that are descendants of this one
        For CurGroupNumber = 1 To ScenarioMgr.NumScenarios
            ' CurGroupNumber is reused here as a scenario counter; every scenario under the active
            ' one gets the same tag change as the current scenario above.
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario(CurGroupNumber).FullPath, ScenarioMgr.ActiveScenario.FullPath) Then
                ScenarioMgr.Scenario(CurGroupNumber).ChangeScenarioGroupTag(ObjType, OldTag, NewTag)
            End If
        Next

    End Sub


    ''' <summary>
    ''' A pipe copy joins at most one common-size group, the first that holds the original, while a
    ''' junction copy joins every max-cost pump or valve group holding the original; each addition
    ''' is repeated in the same-named scenario group of the current scenario.
    ''' </summary>
    Friend Sub DuplicateObject(ByVal ObjType As objtypesEnum, ByVal NewObjTag As Integer, ByVal OrigObjTag As Integer)
        Dim GroupI As Integer
        Dim OrigIndex As Integer
        Dim StartJunction As Integer
        Dim JctIndex As Integer
        Dim FoundOne As Boolean
        Dim Index As Integer
        FoundOne = False

        Select Case ObjType
            Case objtypesEnum.objtypePipe
                'Look through all the groups and add this one to any group that has the orig one
                '   in it.
                For GroupI = 1 To mvarNumGroups
                    Select Case mvarGroup(GroupI).GroupType
                        Case grouptypeEnum.grouptypeCommonSize
                            If mvarGroup(GroupI).IsPipeInGroup(OrigObjTag) Then
                                mvarGroup(GroupI).AddPipe(NewObjTag)
                                ' The scenario group is found by name and type; 0 means the
                                ' current scenario has none, and only the workspace group gets the
                                ' pipe.
                                Index = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioGroupIndex(mvarGroup(GroupI).GroupName, mvarGroup(GroupI).GroupType)
                                If Index > 0 Then ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ScenarioGroup(Index).AddPipe(NewObjTag)
                                FoundOne = True
                                Exit For
                            End If
                    End Select
                Next GroupI

                'If didn't find in a group check if this is part of a pulled common size pair.
                '  if so Look through the groups and add this one to any group that has the pipe in it.
                If Not FoundOne Then
                    ' Fallback when no common-size group holds the original: the new pipe's
                    ' LinkData is read as a tag and the new pipe joins the first common-size group
                    ' holding that tag.
                    OrigIndex = PipeIndexFromTag(NewObjTag)
                    If OrigIndex > 0 Then
                        If PipeObj(OrigIndex).LinkData > 0 Then
                            StartJunction = PipeObj(OrigIndex).LinkData
                            JctIndex = PipeIndexFromTag(StartJunction)
                            ' When the linked tag no longer resolves, the Else branch zeroes
                            ' LinkData so the fallback is not tried again for this pipe.
                            If JctIndex > 0 Then

                                For GroupI = 1 To mvarNumGroups
                                    Select Case mvarGroup(GroupI).GroupType
                                        Case grouptypeEnum.grouptypeCommonSize
                                            If mvarGroup(GroupI).IsPipeInGroup(StartJunction) Then
                                                mvarGroup(GroupI).AddPipe(NewObjTag)
                                                Index = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioGroupIndex(mvarGroup(GroupI).GroupName, mvarGroup(GroupI).GroupType)
                                                If Index > 0 Then ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ScenarioGroup(Index).AddPipe(NewObjTag)
                                                FoundOne = True
                                                Exit For
                                            End If
                                    End Select
                                Next GroupI
                            Else
                                'if the linked pipe no longer exists, free the old search pipe
                                PipeObj(OrigIndex).LinkData = 0
                            End If
                        End If
                    End If
                End If

            Case objtypesEnum.objtypeJct
                '   Look through all the groups and add this one to any group that has the orig one
                '   in it.
                For GroupI = 1 To mvarNumGroups
                    Select Case mvarGroup(GroupI).GroupType
                        Case grouptypeEnum.grouptypeMaxCostPumpMaterial, grouptypeEnum.grouptypeMaxCostPumpInstall, grouptypeEnum.grouptypeMaxCostPumpMaint, grouptypeEnum.grouptypeMaxCostCVMaterial, grouptypeEnum.grouptypeMaxCostCVInstall, grouptypeEnum.grouptypeMaxCostCVMaint
                            If mvarGroup(GroupI).IsJctInGroup(OrigObjTag) Then
                                mvarGroup(GroupI).AddJct(NewObjTag)
                                Index = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioGroupIndex(mvarGroup(GroupI).GroupName, mvarGroup(GroupI).GroupType)
                                If Index > 0 Then ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).ScenarioGroup(Index).AddJct(NewObjTag)
                                ' No Exit For here, so all matching cost groups receive the
                                ' junction.
                                FoundOne = True
                            End If
                    End Select
                Next GroupI
        End Select
    End Sub

    ''' <summary>
    ''' Returns False without changing anything when the name is empty or already taken. With the
    ''' local check, adding fluid group "A" fails if general group "A" exists, but adding general
    ''' "A" alongside fluid "A" succeeds, because GetGroupNameIndex maps only a fluid query onto
    ''' general groups.
    ''' </summary>
    Public Function AddGroup(ByRef NewName As String, Optional ByVal NewGroupType As grouptypeEnum = grouptypeEnum.grouptypeGeneral, Optional ByVal CheckNameInMasterRegistry As Boolean = True) As Boolean
        Dim Index As Integer

        If CheckNameInMasterRegistry Then
            Index = GroupMasterRegistry.GetGroupNameIndex(NewName, NewGroupType)
        Else
            Index = GetGroupNameIndex(NewName, NewGroupType)
        End If
        If Index > 0 Then
            AddGroup = False
        ElseIf NewName = "" Then
            AddGroup = False
        Else
            mvarNumGroups = mvarNumGroups + 1
            ' Grows the array by one while keeping existing groups; the new group is always the
            ' last slot.
            ReDim Preserve mvarGroup(mvarNumGroups)
            mvarGroup(mvarNumGroups) = New CGroup
            With mvarGroup(mvarNumGroups)
                ' Stored trimmed because GetGroupNameIndex compares stored names against a trimmed
                ' query.
                .GroupName = Trim(NewName)
                .GroupType = NewGroupType
            End With
            SetObjectIndices()
            AddGroup = True
            Changed = True
        End If


    End Function

    ''' <summary>
    ''' Replaces this manager's groups with rebuilt copies of the other manager's groups, so no
    ''' CGroup object is shared between the two.
    ''' </summary>
    Public Sub CopyMeFrom(ByRef OtherGroupMgr As CGroupManager)
        Dim I As Integer
        Dim DataString As String
        Dim Result As Boolean

        If EXE_Mode Then On Error Resume Next

        ' ClearAllGroups also sets Changed, and each successful AddGroup sets it again.
        ClearAllGroups()
        With OtherGroupMgr
            For I = 1 To .NumGroups
                DataString = .Group(I).BuildData
                ' Names are checked only against this manager, not the master registry. A rejected
                ' group is skipped and later groups take lower numbers than in the source.
                Result = AddGroup(.Group(I).GroupName, .Group(I).GroupType, False)
                If Result Then
                    ' The group just added is always in the last slot.
                    mvarGroup(mvarNumGroups).ParseData(DataString)
                End If
            Next I
        End With

    End Sub

    Public Sub DeleteGroup(ByRef GroupName As String, ByVal LocalGroupType As grouptypeEnum)
        Dim I As Integer
        Dim GroupNumber As Integer

        If EXE_Mode Then On Error Resume Next
        'get group index
        GroupNumber = GetGroupNameIndex(GroupName, LocalGroupType)
        ' An unknown name or type leaves everything as it was, including Changed.
        If GroupNumber = 0 Then Exit Sub

        'see if this one is in sub groups for other groups
        For I = 1 To mvarNumGroups
            If mvarGroup(I).GroupType = LocalGroupType Then
                mvarGroup(I).RemoveSubGroup(GroupName)
            End If
        Next I

        ' With 5 groups and group 2 deleted, slots 3 to 5 move to 2 to 4, slot 5 is cleared, the
        ' count becomes 4 and the array shrinks.
        For I = GroupNumber + 1 To mvarNumGroups
            mvarGroup(I - 1) = mvarGroup(I)
        Next I
        mvarGroup(mvarNumGroups) = Nothing
        mvarNumGroups = mvarNumGroups - 1
        ReDim Preserve mvarGroup(mvarNumGroups)

        'special handling for goals assigned to this group and other groups that need to be shifted down
        For I = 1 To GSCManager.NumGoals
            If GSCManager.GoalObj(I).ObjectType = GSCGoalsClass.goaltypeEnum.grouparea_income Or GSCManager.GoalObj(I).ObjectType = GSCGoalsClass.goaltypeEnum.grouparea_expense Then
                If GSCManager.GoalObj(I).ObjectIndex1 = GroupNumber Then
                    GSCManager.GoalObj(I).ObjectIndex1 = 0
                ElseIf GSCManager.GoalObj(I).ObjectIndex1 > GroupNumber Then
                    GSCManager.GoalObj(I).ObjectIndex1 = GSCManager.GoalObj(I).ObjectIndex1 - 1
                End If
            End If
        Next I
        Changed = True

    End Sub

    ''' <summary>
    ''' Each item is added with its group number as its value. A general filter shows general and
    ''' fluid groups, a negative filter shows every type and any other value shows that type only,
    ''' and the working group is always left out by name.
    ''' </summary>
    Public Sub FillGroupNameList(ByRef LocalList As AFTListBox, Optional ByRef WorkingGroup As Integer = 0, Optional ByVal ShowOnlyGroupType As grouptypeEnum = grouptypeEnum.MultipleValues)
        'fills the local list with the groups, except workging group

        Dim I As Integer
        Dim J As Integer
        Dim WorkingGroupName As String

        If WorkingGroup > 0 Then
            WorkingGroupName = mvarGroup(WorkingGroup).GroupName
        Else
            WorkingGroupName = ""
        End If

        With LocalList
            .BindStart()
            For I = 1 To mvarNumGroups
                If mvarGroup(I).GroupName <> WorkingGroupName Then
                    If ShowOnlyGroupType = grouptypeEnum.grouptypeGeneral Then
                        If mvarGroup(I).GroupType = grouptypeEnum.grouptypeGeneral Or mvarGroup(I).GroupType = grouptypeEnum.grouptypeFluid Then
                            ' The general branch here tests GetScenarioListIndex for the current
                            ' scenario, where the other branch and the checked-list version test
                            ' IsGroupInCurrentScenario.
                            If mvarGroup(I).GetScenarioListIndex(ScenarioMgr.CurrentNumber) Then
                                .AFTListAdd(mvarGroup(I).GroupName, I)
                            End If
                        End If
                    Else
                        If ShowOnlyGroupType < 0 Or ShowOnlyGroupType = mvarGroup(I).GroupType Then
                            If mvarGroup(I).IsGroupInCurrentScenario Then
                                .AFTListAdd(mvarGroup(I).GroupName, I)
                            End If
                        End If
                    End If
                End If
            Next I
            .BindEnd()

            ' Selection is cleared first, so only the working group's subgroups end up selected.
            .ClearSelected()
            If WorkingGroup > 0 Then
                For J = 1 To mvarGroup(WorkingGroup).NumSubGroups
                    .AFTListSetSelectedItem(mvarGroup(WorkingGroup).SubGroupName(J).ToString(), True) 'sets the selected objects true for objects connected to this one
                Next J
            End If

        End With

    End Sub

    ''' <summary>
    ''' Same listing rules as the list-box version, except that the general branch also uses
    ''' IsGroupInCurrentScenario and the working group's subgroups are checked instead of selected.
    ''' </summary>
    Public Sub FillGroupNameList(ByRef LocalList As AFTCheckedListBox, Optional ByRef WorkingGroup As Integer = 0, Optional ByVal ShowOnlyGroupType As grouptypeEnum = grouptypeEnum.MultipleValues)
        'fills the Local list with the groups, except workging group

        Dim I As Integer
        Dim J As Integer
        Dim WorkingGroupName As String

        If WorkingGroup > 0 Then
            WorkingGroupName = mvarGroup(WorkingGroup).GroupName
        Else
            WorkingGroupName = ""
        End If

        With LocalList
            .BindStart()
            For I = 1 To mvarNumGroups
                If mvarGroup(I).GroupName <> WorkingGroupName Then
                    If ShowOnlyGroupType = grouptypeEnum.grouptypeGeneral Then
                        If mvarGroup(I).GroupType = grouptypeEnum.grouptypeGeneral Or mvarGroup(I).GroupType = grouptypeEnum.grouptypeFluid Then
                            If mvarGroup(I).IsGroupInCurrentScenario Then
                                .AFTListAdd(mvarGroup(I).GroupName, I)
                            End If
                        End If
                    Else
                        If ShowOnlyGroupType < 0 Or ShowOnlyGroupType = mvarGroup(I).GroupType Then
                            If mvarGroup(I).IsGroupInCurrentScenario Then
                                .AFTListAdd(mvarGroup(I).GroupName, I)
                            End If
                        End If
                    End If
                End If
            Next I
            .BindEnd()

            .ClearSelected()
            If WorkingGroup > 0 Then
                For J = 1 To mvarGroup(WorkingGroup).NumSubGroups
                    .AFTListSetCheckedItem(mvarGroup(WorkingGroup).SubGroupName(J).ToString(), True) 'sets the selected objects true for objects connected to this one
                Next J
            End If

        End With

    End Sub

    ''' <summary>
    ''' Lists every group except the working one, with no type or scenario filter, and selects the
    ''' item that is a subgroup of the working group.
    ''' </summary>
    Public Sub FillGroupNameCombo(ByRef LocalCombo As AFTComboBox, Optional ByRef WorkingGroup As Integer = 0)
        'fills the Local list with the groups, except workging group
        'sets the item for the current group (if connected)

        Dim I As Integer
        Dim J As Integer
        Dim WorkingGroupName As String
        ' Stays -1 when the working group has no subgroup among the listed names; if several
        ' match, the last one listed wins.
        Dim ConnectedIndex As Integer = -1

        If WorkingGroup > 0 Then
            WorkingGroupName = mvarGroup(WorkingGroup).GroupName
        Else
            WorkingGroupName = ""
        End If

        With LocalCombo
            .BindStart()
            For I = 1 To mvarNumGroups
                If mvarGroup(I).GroupName <> WorkingGroupName Then
                    .AFTListAdd(mvarGroup(I).GroupName, I)
                    If WorkingGroup > 0 Then
                        For J = 1 To mvarGroup(WorkingGroup).NumSubGroups
                            If mvarGroup(WorkingGroup).SubGroupName(J) = mvarGroup(I).GroupName Then
                                .BindEnd()
                                ConnectedIndex = .AFTListGetIndex(mvarGroup(I).GroupName)
                            End If
                        Next
                    End If
                End If
            Next I
            .BindEnd()
            ' Runs last, so only the group connected to the working group is left selected.
            .SelectedIndex = ConnectedIndex
        End With

    End Sub

    ''' <summary>
    ''' Tests run in order: groups with subgroups are dropped, then groups holding the other object
    ''' kind. A junction-type filter needs each resolvable junction to match, so junction types 5,
    ''' 5, 7 under filter 5 fail. RequiredObjNum needs the tag in the group itself, and then the
    ''' group-type and scenario tests are applied.
    ''' </summary>
    Public Sub FillGroupCombo(ByRef LocalCombo As ComboBox, Optional ByRef OnlyShowObjType As objtypesEnum = objtypesEnum.objtypeBoth, Optional ByRef RequiredObjNum As Integer = 0, Optional ByRef OnlyShowJctType As Integer = 0, Optional ByRef AddNone As Boolean = False, Optional ByVal ShowOnlyGroupType As grouptypeEnum = grouptypeEnum.MultipleValues)
        'fills the Local list with the groups, except workging group
        'sets the item for the current group (if connected)

        Dim GroupI As Integer
        Dim IsOK As Boolean
        Dim SubI As Integer
        Dim Index As Integer
        Dim JctIndex As Integer
        Dim JctTag As Integer

        If EXE_Mode Then On Error Resume Next

        LocalCombo.Items.Clear()
        If AddNone Then
            ' "None" is always the first item when requested.
            LocalCombo.Items.Add("None")
        End If
        For GroupI = 1 To mvarNumGroups
            IsOK = True
            With mvarGroup(GroupI)
                If .NumSubGroups > 0 Then
                    IsOK = False
                ElseIf OnlyShowObjType = objtypesEnum.objtypeJct And .NumPipes > 0 Then
                    IsOK = False
                ElseIf OnlyShowObjType = objtypesEnum.objtypePipe And .NumJcts > 0 Then
                    IsOK = False
                End If
                If IsOK And (RequiredObjNum > 0 Or OnlyShowJctType > 0) Then
                    If OnlyShowObjType = objtypesEnum.objtypeBoth Then WriteLog()
                    If OnlyShowJctType > 0 Then
                        For SubI = 1 To .NumJcts
                            JctTag = .JctTag(SubI)
                            JctIndex = JctIndexFromTag(JctTag)
                            ' Junction tags that no longer resolve are ignored rather than failing
                            ' the group.
                            If JctIndex > 0 Then
                                If JctObj(JctIndex).JctType <> OnlyShowJctType Then
                                    IsOK = False
                                    Exit For
                                End If
                            End If
                        Next SubI
                    End If
                    If RequiredObjNum > 0 Then
                        ' objtypeBoth matches neither list in GetObjIndexInGroup, so with
                        ' objtypeBoth and RequiredObjNum set every group is dropped.
                        Index = GetObjIndexInGroup(GroupI, OnlyShowObjType, RequiredObjNum, False, True)
                        If Index <= 0 Then IsOK = False
                    End If
                End If

                ' A fluid group under the general filter skips the current-scenario test; every
                ' other group that passes the type test must be in the current scenario.
                If ShowOnlyGroupType = grouptypeEnum.grouptypeGeneral And mvarGroup(GroupI).GroupType = grouptypeEnum.grouptypeFluid Then
                    'OK too
                ElseIf ShowOnlyGroupType >= 0 And ShowOnlyGroupType <> mvarGroup(GroupI).GroupType Then
                    IsOK = False
                ElseIf Not .IsGroupInCurrentScenario Then
                    IsOK = False
                End If

                If IsOK Then
                    LocalCombo.Items.Add(.GroupName)
                End If
            End With
        Next GroupI

    End Sub

    ''' <summary>
    ''' Applies the same filters as FillGroupCombo and returns the names joined by "|". With AddNone
    ''' and groups A and B passing, the result is "None|A|B"; with nothing passing and no AddNone it
    ''' is "".
    ''' </summary>
    Public Function GetGroupComboString(Optional ByRef OnlyShowObjType As objtypesEnum = objtypesEnum.objtypeBoth, Optional ByRef RequiredObjNum As Integer = 0, Optional ByRef OnlyShowJctType As Integer = 0, Optional ByRef AddNone As Boolean = False, Optional ByVal ShowOnlyGroupType As grouptypeEnum = grouptypeEnum.MultipleValues) As String
        'fills the Local list with the groups, except workging group
        'sets the item for the current group (if connected)

        Dim GroupI As Integer
        Dim IsOK As Boolean
        Dim SubI As Integer
        Dim Index As Integer
        Dim JctIndex As Integer
        Dim JctTag As Integer
        Dim Delim As String
        Dim ResultStr As String
        Dim AddDelim As Boolean

        If EXE_Mode Then On Error Resume Next

        Delim = "|"
        ResultStr = ""
        AddDelim = False

        If AddNone Then
            ResultStr = "None"
            AddDelim = True
        End If

        For GroupI = 1 To mvarNumGroups
            IsOK = True
            With mvarGroup(GroupI)
                If .NumSubGroups > 0 Then
                    IsOK = False
                ElseIf OnlyShowObjType = objtypesEnum.objtypeJct And .NumPipes > 0 Then
                    IsOK = False
                ElseIf OnlyShowObjType = objtypesEnum.objtypePipe And .NumJcts > 0 Then
                    IsOK = False
                End If
                If IsOK And (RequiredObjNum > 0 Or OnlyShowJctType > 0) Then
                    If OnlyShowObjType = objtypesEnum.objtypeBoth Then WriteLog()
                    If OnlyShowJctType > 0 Then
                        For SubI = 1 To .NumJcts
                            JctTag = .JctTag(SubI)
                            JctIndex = JctIndexFromTag(JctTag)
                            If JctIndex > 0 Then
                                If JctObj(JctIndex).JctType <> OnlyShowJctType Then
                                    IsOK = False
                                    Exit For
                                End If
                            End If
                        Next SubI
                    End If
                    If RequiredObjNum > 0 Then
                        Index = GetObjIndexInGroup(GroupI, OnlyShowObjType, RequiredObjNum, False, True)
                        If Index <= 0 Then IsOK = False
                    End If
                End If
                If ShowOnlyGroupType = grouptypeEnum.grouptypeGeneral And mvarGroup(GroupI).GroupType = grouptypeEnum.grouptypeFluid Then
                    'OK too
                ElseIf ShowOnlyGroupType >= 0 And ShowOnlyGroupType <> mvarGroup(GroupI).GroupType Then
                    IsOK = False
                ElseIf Not .IsGroupInCurrentScenario Then
                    IsOK = False
                End If
                If IsOK Then
                    ' AddDelim puts a separator before every name except the first.
                    If AddDelim Then ResultStr = ResultStr & Delim
                    ResultStr = ResultStr & .GroupName
                    AddDelim = True
                End If

            End With
        Next GroupI

        Return ResultStr

    End Function

    ''' <summary>
    ''' Returns the first slot whose trimmed name matches, or 0. A fluid query also matches general
    ''' groups, but a general query never matches fluid groups.
    ''' </summary>
    Public Function GetGroupNameIndex(ByRef CheckName As String, ByVal CheckGroupType As grouptypeEnum) As Integer
        Dim I As Integer

        GetGroupNameIndex = 0
        For I = 1 To mvarNumGroups
            If mvarGroup(I).GroupType = CheckGroupType Or (CheckGroupType = grouptypeEnum.grouptypeFluid And mvarGroup(I).GroupType = grouptypeEnum.grouptypeGeneral) Then
                If mvarGroup(I).GroupName = Trim(CheckName) Then
                    GetGroupNameIndex = I
                    Exit For
                End If
            End If
        Next I
    End Function

    ''' <summary>
    ''' Returns the object's 1-based position in the group's own pipe or junction list, -1 when it
    ''' is found only through a subgroup, and 0 when it is not found. objtypeBoth searches neither
    ''' list and always gives 0.
    ''' </summary>
    Public Function GetObjIndexInGroup(ByRef LocalGroupNumber As Integer, ByRef ObjType As objtypesEnum, ByRef ObjTag As Integer, ByRef SearchSubGroups As Boolean, ByRef ResetRecursiveStack As Boolean) As Integer
        Dim Index As Integer
        Dim SubGroupNumber As Integer
        Dim DownGroupNumber As Integer
        Dim SubIndex As Integer
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        ' Group 0, which comes from a subgroup name that does not resolve, returns 0.
        If LocalGroupNumber = 0 Then Exit Function
        'reset the group compare to 0
        If ResetRecursiveStack Then mvarNumRecursiveSteps = 0
        'now see if recursive calling has happened
        If SearchSubGroups Then
            'Lookfor my group on the recursive list
            For I = 1 To mvarNumRecursiveSteps
                If mvarRecursiveGroup(I) = LocalGroupNumber Then
                    Exit Function
                End If
            Next I
            'add me to the list
            mvarNumRecursiveSteps = mvarNumRecursiveSteps + 1
            ReDim Preserve mvarRecursiveGroup(mvarNumRecursiveSteps)
            mvarRecursiveGroup(mvarNumRecursiveSteps) = LocalGroupNumber
        End If

        Index = 0
        With mvarGroup(LocalGroupNumber)
            'see if this object is in this group, first
            If ObjType = objtypesEnum.objtypePipe Then
                For I = 1 To .NumPipes
                    If .PipeTag(I) = ObjTag Then
                        Index = I
                        Exit For
                    End If
                Next I
            ElseIf ObjType = objtypesEnum.objtypeJct Then
                For I = 1 To .NumJcts
                    If .JctTag(I) = ObjTag Then
                        Index = I
                        Exit For
                    End If
                Next I
            End If
            'if not in me, check all my sub groups for it
            If Index = 0 And SearchSubGroups Then
                For I = 1 To .NumSubGroups
                    ' Subgroups are resolved by name using the parent's group type.
                    SubGroupNumber = GetGroupNameIndex(.SubGroupName(I), .GroupType)
                    SubIndex = GetObjIndexInGroup(SubGroupNumber, ObjType, ObjTag, True, False)
                    ' Any nonzero result, including -1 from a deeper level, counts as found, so
                    ' the whole chain reports -1.
                    If SubIndex Then
                        Index = -1
                        Exit For
                    End If
                Next I
            End If
        End With

        'If subgroup checked and not found, then remove this group from the recursive list
        If SearchSubGroups Then
            ' Pops only when this group is on top; the early exit above never pushed, so it needs
            ' no pop.
            If mvarRecursiveGroup(mvarNumRecursiveSteps) = LocalGroupNumber Then
                mvarNumRecursiveSteps = mvarNumRecursiveSteps - 1
                ReDim Preserve mvarRecursiveGroup(mvarNumRecursiveSteps)
            End If
        End If

        GetObjIndexInGroup = Index

    End Function

    ''' <summary>
    ''' An index outside 1 to NumGroups returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Group(ByVal Index As Integer) As CGroup
        Get
            If (Index > 0 And Index <= mvarNumGroups) Then Group = mvarGroup(Index)
        End Get
    End Property

    ''' <summary>
    ''' The group in slot Index under the name the scenario and sizing code use; the same as Group.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Index As Integer) As CGroup
        Get
            Item = Group(Index)
        End Get
    End Property

    Public ReadOnly Property NumGroups() As Integer
        Get
            NumGroups = mvarNumGroups
        End Get
    End Property

    Public Property Changed() As Boolean
        Get
            Changed = mvarChanged
        End Get
        Set(ByVal Value As Boolean)
            mvarChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 on success, 1 if the new name is already taken, 2 if the old name is not found and
    ''' 3 if the user declines. Both rename paths rename the group and every subgroup reference to
    ''' it, then tell ScenarioMgr; they differ only in the code passed to RenameScenarioGroup.
    ''' </summary>
    Public Function RenameGroup(ByRef OldName As String, ByRef NewName As String, ByVal LocalGroupType As grouptypeEnum) As Integer
        Dim GroupI As Integer
        Dim OldIndex As Integer
        Dim NewIndex As Integer
        Dim Answer As MsgBoxResult
        Dim OK As Boolean
        Dim Index As Integer
        Dim CheckUsedInOtherScenariosMode As Boolean

        ' Always True, so the new name is always checked against the master registry.
        CheckUsedInOtherScenariosMode = True

        If EXE_Mode Then On Error Resume Next

        If CheckUsedInOtherScenariosMode Then
            NewIndex = GroupMasterRegistry.GetGroupNameIndex(NewName, LocalGroupType)
        Else
            NewIndex = GetGroupNameIndex(NewName, LocalGroupType)
        End If
        If NewIndex > 0 Then
            RenameGroup = 1
            Exit Function
        End If

        OldIndex = GetGroupNameIndex(OldName, LocalGroupType)
        If OldIndex = 0 Then
            RenameGroup = 2
            Exit Function
        End If

        'Now handle checking of scenarios and general scenario group permissions
        OK = True
        Index = ScenarioMgr.CurrentNumber
        ' General and fluid groups skip the parent-scenario check when AllowGeneralScenarioGroups
        ' is off; every other case checks whether the parent scenario has a scenario group with
        ' the old name.
        If (mvarGroup(OldIndex).GroupType = grouptypeEnum.grouptypeGeneral Or mvarGroup(OldIndex).GroupType = grouptypeEnum.grouptypeFluid) And Not AllowGeneralScenarioGroups Then
        Else
            ' NewIndex is reused here to hold the parent scenario's index.
            NewIndex = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(Index).Parent)
            If NewIndex > 0 Then
                If ScenarioMgr.Scenario(NewIndex).GetScenarioGroupIndex(OldName, LocalGroupType) > 0 Then
                    OK = False
                End If
            End If
        End If

        If OK Then
            mvarGroup(OldIndex).GroupName = NewName
            'now renames it in other groups too
            For GroupI = 1 To mvarNumGroups
                mvarGroup(GroupI).RenameSubGroups(OldName, NewName)
            Next GroupI

            ScenarioMgr.ChangeFluidGroupsOnGroupRename(OldName, NewName)

            'now do for the corresponding scenario group if this is not the current scenario
            ScenarioMgr.Scenario(Index).RenameScenarioGroup(OldName, NewName, LocalGroupType, 1)

        Else 'not OK

            ' Reached only when the parent scenario uses the old name; DefaultButton2 makes No the
            ' default.
            Answer = MsgBox("This group is being used in other scenarios. If you rename it here, it will be disconnected from them and any changes will not be propagated to this new group." & vbCrLf & vbCrLf & "Do you want to proceed to disconnect this group and rename it?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Rename Group")
            If Answer <> MsgBoxResult.Yes Then
                RenameGroup = 3
                Exit Function
            End If
            mvarGroup(OldIndex).GroupName = NewName
            'now renames it in other groups too
            For GroupI = 1 To mvarNumGroups
                mvarGroup(GroupI).RenameSubGroups(OldName, NewName)
            Next GroupI

            ScenarioMgr.ChangeFluidGroupsOnGroupRename(OldName, NewName)

            'now do for the corresponding scenario group if this is not the current scenario
            ScenarioMgr.Scenario(Index).RenameScenarioGroup(OldName, NewName, LocalGroupType, 3)

        End If

        RenameGroup = 0
        Changed = True

    End Function

    ''' <summary>
    ''' With two groups this writes " ", "[GROUPS]", "NumberOfGroups =2", "Group 1 =…" and "Group 2
    ''' =…". Nothing is written when there are no groups, so ReadAllGroups finds no count and leaves
    ''' the manager empty.
    ''' </summary>
    Public Sub SaveAllGroups(ByRef FileNum As Integer)
        Dim I As Integer
        Dim DataString As String

        If EXE_Mode Then On Error Resume Next

        'skip if not in use
        If mvarNumGroups = 0 Then Exit Sub

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[GROUPS]")
        PrintLine(FileNum, "NumberOfGroups =" & ToSTR(mvarNumGroups))
        For I = 1 To mvarNumGroups
            DataString = "Group " & ToSTR(I) & " =" & mvarGroup(I).BuildData
            PrintLine(FileNum, DataString)
        Next I

    End Sub
    ''' <summary>
    ''' Reads the layout written by SaveAllGroups; a missing "Group I" line is skipped, so later
    ''' groups take lower numbers.
    ''' </summary>
    Public Sub ReadAllGroups(ByRef FileNum As Integer, ByRef ErrLocation As String)
        Dim I As Integer
        Dim Result As Boolean
        Dim Found As Integer
        Dim DataString As String
        Dim InputDescripStr As String
        ' This local count hides the NumGroups property inside this method.
        Dim NumGroups As Integer

        If EXE_Mode Then On Error Resume Next

        'no need to rewind because this is section one

        Found = 0
        ErrLocation = ""
        NumGroups = 0

        'first clear all groups
        ClearAllGroups()

        'see if there are any for me, get the number
        InputDescripStr = "NumberOfGroups"
        GetInputLine(InputDescripStr, Found, DataString, ErrLocation)
        If Found > 0 Then
            NumGroups = CInteger(DataString, False)
        End If

        For I = 1 To NumGroups
            InputDescripStr = "Group " & ToSTR(I)
            GetInputLine(InputDescripStr, Found, DataString, ErrLocation)
            If Found > 0 Then
                ' The placeholder only lets AddGroup accept the slot before the stored data goes
                ' to ParseData; if an earlier group still held this name, AddGroup would find it
                ' and return False.
                Result = AddGroup("!!&&NewGroup&&!!", grouptypeEnum.grouptypeGeneral, False)
                If Result Then
                    mvarGroup(mvarNumGroups).ParseData(DataString)
                End If
            End If
        Next I

    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumGroups = 0
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Empties every slot before dropping the array itself.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        ClearAllGroups()
        'Definitely need to set variable to Nothing
        mvarGroup = Nothing

    End Sub


    ''' <summary>
    ''' Runs from the top slot down to 1; the array bound is left as it is, and the next AddGroup's
    ''' ReDim Preserve resizes it. Changed is set even when there were no groups.
    ''' </summary>
    Public Sub ClearAllGroups()
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next
        For I = mvarNumGroups To 1 Step -1
            mvarGroup(I) = Nothing
        Next I
        mvarNumGroups = 0
        Changed = True

    End Sub

    ''' <summary>
    ''' Also clears each group's own Changed flag, so the manager and its groups report unchanged
    ''' together.
    ''' </summary>
    Public Sub ClearChangeFlag()
        Dim I As Integer

        Changed = False
        For I = 1 To NumGroups
            mvarGroup(I).Changed = False
        Next I
    End Sub

    ''' <summary>
    ''' Each group adjusts its own scenario data for the deleted index.
    ''' </summary>
    Friend Sub DeleteAndShiftScenario(ByVal ScenarioIndex As Integer)
        'called when the master scenario list is edited to delete (or insert) a scenario
        'This version handles the deleted scenario index and shifts down the higher number i  scenarios by one
        'This one also handles changes to the fluids list inside the scenarios
        Dim I As Integer

        For I = 1 To NumGroups
            mvarGroup(I).DeleteAndShiftScenario(ScenarioIndex)
        Next

    End Sub

    ''' <summary>
    ''' Works on the WkspGroups groups rather than this instance's array. A deleted pipe leaves
    ''' common-size groups and a deleted junction leaves max-cost groups; then every group gets
    ''' UpdateGroupObjIndex with the number of the object in the top slot and the deleted index.
    ''' </summary>
    Friend Sub UpdateGroupsOnPipeJctDelete(ByVal ObjType As objtypesEnum, ByVal DeletedTag As Integer, ByVal DeletedIndex As Integer)
        Dim WkspGroupI As Integer

        For WkspGroupI = 1 To WkspGroups.NumGroups
            Select Case ObjType
                Case objtypesEnum.objtypePipe
                    Select Case WkspGroups.Group(WkspGroupI).GroupType
                        Case grouptypeEnum.grouptypeCommonSize
                            WkspGroups.Group(WkspGroupI).RemovePipe(DeletedTag, True)
                    End Select
                    'update all other group objects in the workspace and db for pipe indices above this pipe
                    WkspGroups.Group(WkspGroupI).UpdateGroupObjIndex(ObjType, PipeObj(MaxPipeIndex).Number, DeletedIndex)
                Case objtypesEnum.objtypeJct
                    Select Case WkspGroups.Group(WkspGroupI).GroupType
                        Case grouptypeEnum.grouptypeMaxCostPumpMaterial, grouptypeEnum.grouptypeMaxCostPumpInstall, grouptypeEnum.grouptypeMaxCostPumpMaint, grouptypeEnum.grouptypeMaxCostCVMaterial, grouptypeEnum.grouptypeMaxCostCVInstall, grouptypeEnum.grouptypeMaxCostCVMaint
                            WkspGroups.Group(WkspGroupI).RemoveJct(DeletedTag, True)
                    End Select
                    'update all other group objects in the workspace and db for jct indices above this jct
                    WkspGroups.Group(WkspGroupI).UpdateGroupObjIndex(ObjType, JctObj(MaxJctIndex).Number, DeletedIndex)
                Case Else
            End Select
        Next WkspGroupI

        'Now handle the Scenario groups on the active scenario that are not in the workspace
        ScenarioMgr.ActiveScenario.UpdateGroupsOnPipeJctDelete(ObjType, DeletedTag, DeletedIndex, True)
    End Sub

    ''' <summary>
    ''' Passes the clear to every group and then to the active scenario's own groups.
    ''' </summary>
    Friend Sub ClearDeletedObjs()
        'like above but this one does not shift indexes down, it just sets the indexes to zero and removes the pipe tags
        Dim I As Integer

        For I = 1 To NumGroups
            mvarGroup(I).ClearDeletedObjs()
        Next

        'Now handle the Scenario groups on the active scenario that are not in the workspace
        ScenarioMgr.ActiveScenario.ClearDeletedScenarioGroupObjs()

    End Sub

    ''' <summary>
    ''' Restores the tag in every group and then in the active scenario's groups.
    ''' </summary>
    Friend Sub UnDeleteObj(ByVal ObjType As objtypesEnum, ByVal UnDeletedTag As Integer)
        Dim I As Integer

        For I = 1 To NumGroups
            mvarGroup(I).UnDeleteObj(ObjType, UnDeletedTag)
        Next

        'Now handle the Scenario groups on the active scenario that are not in the workspace
        ScenarioMgr.ActiveScenario.UnDeleteObj(ObjType, UnDeletedTag)

    End Sub

End Class
