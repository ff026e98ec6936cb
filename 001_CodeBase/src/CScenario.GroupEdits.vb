Option Strict Off
Option Explicit On

Partial Friend Class CScenario
    '****************************************************************************************************
    'This class contains data that can be grouped into Scenarios. The CScenarioManager class, contains
    'an array of CScenarios as a member and is used as the parent set of scenarios. Users can define
    'and delete scenarios as needed to modify the project definition. The entire object structure
    'supports the scenario concept for those classes that have scenario dependent data.
    'JCTs, LINKs and PSUADOs use the scenarios to track changes in jct, link, psuado types, costs
    '(and dz schedules in the case of JUNCTION CTRL DATAs, links, pumps and psuados) and operational
    'data (and operational schedules in the case of JUNCTION CTRLs, and links).
    '****************************************************************

    ' Contains the definition of the scenarios

    'Contains data describing if the scenario owned changes to the object, for
    'JCTs, LINKs and PSUADOs

    Public NumScenarioGroups As Integer
    Private mvarScenarioGroup() As CGroup

    'Contains the text data for the GSC control line(s)

    Public Sub UpdateCurrentScenarioGSCCtrl(Optional ByRef ForceFullBuild As Boolean = False)

        ' In EXE mode errors are ignored and execution continues with the next statement.
        ' Otherwise they propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' NumOrigCtrlDataItems starts at 0 on each call, so the name and line arrays are rebuilt
        ' from index 1. Slot 0 is unused.
        Dim i As Integer, NumOrigCtrlDataItems As Integer
        Dim tempstr As String, AllCtrlDataLinesDefined As Boolean
        Dim ALLDOTCodesDefined As Boolean

        AllCtrlDataLinesDefined = False

        ' Scenario index 1, a forced build or a disconnected scenario writes every control line
        ' instead of only those that differ from the parent.
        If ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            AllCtrlDataLinesDefined = True
        ElseIf ForceFullBuild = True Then
            AllCtrlDataLinesDefined = True
        ElseIf DisconnectedFlag = True Then
            AllCtrlDataLinesDefined = True
        End If

        ' Once the OptimizationLevel line is written, AllCtrlDataLinesDefined becomes True, so
        ' NumGradientInfo and GradientInfo are written with it.
        If (ScenarioGSCCtrl.OptimizeLevel <> mvarParentGSCCtrl.OptimizeLevel) Or AllCtrlDataLinesDefined Then
            NumOrigCtrlDataItems = NumOrigCtrlDataItems + 1
            ReDim Preserve mvarGSCCtrlDataName(NumOrigCtrlDataItems)
            ReDim Preserve mvarGSCCtrlDataLine(NumOrigCtrlDataItems)
            mvarGSCCtrlDataName(NumOrigCtrlDataItems) = "OptimizationLevel"
            mvarGSCCtrlDataLine(NumOrigCtrlDataItems) = ToSTR(ScenarioGSCCtrl.OptimizeLevel)
            AllCtrlDataLinesDefined = True
        End If

        If (ScenarioGSCCtrl.NumDOTCtrlData <> mvarParentGSCCtrl.NumDOTCtrlData) Or AllCtrlDataLinesDefined Then
            NumOrigCtrlDataItems = NumOrigCtrlDataItems + 1
            ReDim Preserve mvarGSCCtrlDataName(NumOrigCtrlDataItems)
            ReDim Preserve mvarGSCCtrlDataLine(NumOrigCtrlDataItems)
            mvarGSCCtrlDataName(NumOrigCtrlDataItems) = "NumGradientInfo"
            mvarGSCCtrlDataLine(NumOrigCtrlDataItems) = ToSTR(ScenarioGSCCtrl.NumDOTCtrlData)
            ALLDOTCodesDefined = True
        Else
            ALLDOTCodesDefined = False
        End If

        ' Counts are equal on this path, so the parent's DOTCtrlData can be indexed with the same
        ' i. One differing ParamVal causes the whole list to be written.
        If Not ALLDOTCodesDefined Then
            For i = 1 To ScenarioGSCCtrl.NumDOTCtrlData
                If ScenarioGSCCtrl.DOTCtrlData(i).ParamVal <> mvarParentGSCCtrl.DOTCtrlData(i).ParamVal Then
                    ALLDOTCodesDefined = True
                    Exit For
                End If
            Next
        End If

        If ALLDOTCodesDefined Then
            tempstr = ""
            ' Values are joined with ", " in index order. For example three values 1.5, 2 and 0.25
            ' give "1.5, 2, 0.25", subject to CDecimalWrite's formatting.
            For i = 1 To ScenarioGSCCtrl.NumDOTCtrlData
                If i > 1 Then tempstr = tempstr & ", "
                tempstr = tempstr & CDecimalWrite(ToSTR(ScenarioGSCCtrl.DOTCtrlData(i).ParamVal))
            Next i
            NumOrigCtrlDataItems = NumOrigCtrlDataItems + 1
            ReDim Preserve mvarGSCCtrlDataName(NumOrigCtrlDataItems)
            ReDim Preserve mvarGSCCtrlDataLine(NumOrigCtrlDataItems)
            mvarGSCCtrlDataName(NumOrigCtrlDataItems) = "GradientInfo"
            mvarGSCCtrlDataLine(NumOrigCtrlDataItems) = tempstr
        End If

        ' VariablesApplied and GoalsApplied are written on every call, so a scenario always
        ' carries at least these two lines.
        tempstr = ScenarioGSCVariables.BuildDataString(2, True)
        NumOrigCtrlDataItems = NumOrigCtrlDataItems + 1
        ReDim Preserve mvarGSCCtrlDataName(NumOrigCtrlDataItems)
        ReDim Preserve mvarGSCCtrlDataLine(NumOrigCtrlDataItems)
        mvarGSCCtrlDataName(NumOrigCtrlDataItems) = "VariablesApplied"
        mvarGSCCtrlDataLine(NumOrigCtrlDataItems) = tempstr

        tempstr = ScenarioGSCGoals.BuildDataString(2, True)
        NumOrigCtrlDataItems = NumOrigCtrlDataItems + 1
        ReDim Preserve mvarGSCCtrlDataName(NumOrigCtrlDataItems)
        ReDim Preserve mvarGSCCtrlDataLine(NumOrigCtrlDataItems)
        mvarGSCCtrlDataName(NumOrigCtrlDataItems) = "GoalsApplied"
        mvarGSCCtrlDataLine(NumOrigCtrlDataItems) = tempstr

        mvarNumGSCCtrlLines = NumOrigCtrlDataItems

    End Sub

    Public Sub UpdateScenarioJct(ByRef JctIndex As Integer, ByRef ParentDone() As Boolean, ByRef ForceBuildingArray As Boolean)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ScnDataString As String, ParentIndex As Integer
        Dim TempJct As CJctCommon

        Dim ParentDataString As String

        TempJct = JctObj(JctIndex)
        ScnDataString = TempJct.BuildData(False)

        'Add a parent object if it's a "no parent" object and add a tag (if it already
        'exists the routine doesn't change anything).
        AddTagNameToList(1, TempJct.Number, TempJct.Name, TempJct.JctType)

        'Check if we need to create a parentdata object if this object has a parent
        ParentIndex = ScenarioMgr.FindParentArrayIndex(1, TempJct.Number)
        If ParentIndex > 0 Then
            'Check if the object already has ownership in any parent scenario
            'If so we're done. Otherwise add a data object with ownership
            If DisconnectedFlag = False Then
                ScenarioMgr.GetParentJctInfo(ParentIndex, TempJct.Number, ParentDataString)
                ScnDataString = ScenarioMgr.BuildJctScenarioData(2, ParentDataString, ScnDataString, "")
            End If
            ' Marks the parent slot as handled, including for disconnected scenarios where no
            ' parent merge is done.
            ParentDone(ParentIndex) = True
        End If

        'Now stick the junction object data string into the array
        ' The scenario array's slot; the caller's junction index (often its loop variable) is left
        ' as it is.
        Dim ScnIndex As Integer
        If ForceBuildingArray Then
            ' With ForceBuildingArray the search is skipped and the data is always appended.
            ScnIndex = 0
        Else
            ScnIndex = FindScenarioArrayIndex(1, TempJct.Number, 0)
        End If

        If ScnIndex > 0 Then
            mvarScenarioJctTags(ScnIndex) = TempJct.Number
            mvarScenarioJctData(ScnIndex) = ScnDataString
        Else
            ' An existing entry is overwritten even with an empty string, but an empty string
            ' never creates a new entry.
            If Len(ScnDataString) > 0 Then
                NumScenarioJcts = NumScenarioJcts + 1
                ReDim Preserve mvarScenarioJctTags(NumScenarioJcts)
                ReDim Preserve mvarScenarioJctData(NumScenarioJcts)
                ReDim Preserve mvarScenarioJctDone(NumScenarioJcts)
                mvarScenarioJctTags(NumScenarioJcts) = TempJct.Number
                mvarScenarioJctData(NumScenarioJcts) = ScnDataString
            End If
        End If

        TempJct = Nothing

    End Sub

    Public Sub WriteScenarioOptControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer, tempstr As String
        ' With no sizing lines the whole section, header included, is omitted.
        If Me.mvarNumOptCtrlLines = 0 Then Exit Sub

        ' Scenario 1 gets the plain header. Others look like "[SIZING CONTROL -- SCENARIO #3 --
        ' <Name>]".
        If ScenarioNum = 1 Then
            tempstr = "[SIZING CONTROL]"
        Else
            tempstr = "[SIZING CONTROL -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If

        PrintLine(FileNum, "")
        PrintLine(FileNum, tempstr)

        For i = 1 To mvarNumOptCtrlLines
            PrintLine(FileNum, mvarOptCtrlDataName(i) & "= " & mvarOptCtrlDataLine(i))
        Next i

    End Sub

    Public Sub WriteScenarioArchiveCostJctData(ByRef FileNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer, j As Integer

        ' The count line is written even when it is zero. Rows follow set by set, for example 2
        ' sets of 3 junctions give 6 lines.
        PrintLine(FileNum, "NumberOfArchiveCostJcts= " & ToSTR(Me.mvarNumArchiveCostJcts))

        For j = 1 To mvarNumArchiveSets
            For i = 1 To mvarNumArchiveCostJcts
                PrintLine(FileNum, Me.mvarCostJctArchiveData(i, j))
            Next i
        Next j

    End Sub

    Public Sub ChangeJctDeltaTags(ByRef OldTagValue As Integer, ByRef NewTagValue As Integer)
        '***************************************************************
        'Updates the joint tags in scenario jct delta records
        '**************************************************************************
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer

        For i = 1 To NumScenarioJctDeltas
            ' The match uses the absolute tag and the stored sign is kept. For example UpJct -12
            ' with old tag 12 and new tag 40 becomes -40.
            If Math.Abs(ScenarioJctDeltas(i).UpJct) = OldTagValue Then
                ScenarioJctDeltas(i).UpJct = NewTagValue * Math.Sign(ScenarioJctDeltas(i).UpJct)
            ElseIf Math.Abs(ScenarioJctDeltas(i).DownJct) = OldTagValue Then
                ScenarioJctDeltas(i).DownJct = NewTagValue * Math.Sign(ScenarioJctDeltas(i).DownJct)
            End If
        Next i

    End Sub

    Public Sub AddSizingForMercuryImport()

        Dim i As Integer, fnd As Integer

        fnd = 0
        For i = 1 To mvarNumSettingsLines
            If ToUpperAFT(mvarSettingsDataName(i)) = "SIZINGACCESS" Then
                fnd = i
                Exit For
            End If
        Next i
        ' An existing SizingAccess line is left unchanged. It is only added, with value 3, when
        ' absent.
        If fnd = 0 Then
            mvarNumSettingsLines = mvarNumSettingsLines + 1
            ReDim Preserve mvarSettingsDataName(mvarNumSettingsLines)
            ReDim Preserve mvarSettingsDataLine(mvarNumSettingsLines)
            mvarSettingsDataName(mvarNumSettingsLines) = "SizingAccess"
            mvarSettingsDataLine(mvarNumSettingsLines) = ToSTR(3)
        End If

        fnd = 0
        For i = 1 To mvarNumSettingsLines
            ' CostCalcMode is forced to 2 whether or not the line already existed.
            If ToUpperAFT(mvarSettingsDataName(i)) = "COSTCALCMODE" Then
                mvarSettingsDataLine(i) = "2"
                fnd = i
                Exit For
            End If
        Next i

        If fnd = 0 Then
            Me.mvarNumSettingsLines = mvarNumSettingsLines + 1
            ReDim Preserve mvarSettingsDataName(mvarNumSettingsLines)
            ReDim Preserve mvarSettingsDataLine(mvarNumSettingsLines)
            mvarSettingsDataName(mvarNumSettingsLines) = "CostCalcMode"
            mvarSettingsDataLine(mvarNumSettingsLines) = ToSTR(2)
        End If

    End Sub

    Public Sub ChangeToStudentJunctionsTypes()

        '***************************************************************
        'The program contains a set of junction types that were generated
        'and permited students to use when they uploaded problems they
        'composed. Since these problems were run in the office -- we do
        'not need these other jcts that are in the program. In those
        'cases, these junction are replaced with analogous junctions so
        'it does not throw an error when these projects are run.
        'Several options were considered to accomplish this. When a file
        'is opened, the program tracks the max jct index as it loads the
        'physical jct data. Therefore, we know the index value of each
        'jct and can change the junction record types in place easily. If
        'the log was empty, we know the old project was not modified, and
        'we could just rewrite the junction records and see all problems
        'were fixed. However, if the file log contains records of how
        'parents were changed, the user will get bad change lines (ent... sub ent)
        'if a parent is replaced.
        '
        'Therefore, if the log was empty, this routine updated the file
        'using the jctdata collection before the file was rewritten.
        '
        'If the log was not empty, this routine is called from the file
        'log processes section, so just the current scenario lines are
        'updated.
        '***************************************************************

        Dim CancelCommand As Integer
        Dim NewJctNumWithType As Integer, i As Integer, ChgIndex As Integer

        ' The For upper bound is read once, so the junctions appended below at MaxJctIndex + 1 are
        ' not revisited by this loop even though MaxJctIndex grows.
        For i = 1 To MaxJctIndex
            If IsJctTypeValidForApp(JctObj(i).JctType) = False Then
                NewJctNumWithType = FindAvailJctNum(-1)
                MaxJctIndex = MaxJctIndex + 1
                ChgIndex = MaxJctIndex
                CreateJctObject("", ChgIndex, 1, False, CancelCommand)
                JctObj(ChgIndex).Number = NewJctNumWithType
                LoadAndSetupJctIcon(ChgIndex, FORMWorkspace.DiagramWS, True, 0)
                SetupObjectLabel(JctObj(ChgIndex).GoJunction)
                JctObj(ChgIndex).GoJunction.RENVEVIALabel.Text = JctObj(ChgIndex).LabelText
                JctObj(ChgIndex).GoJunction.RENVEVIAAlignLabel(RENVEVIADiagramAlign.TopCenter)
                JctObj(ChgIndex).UpdateJctLabel(True)
                FORMWorkspace.MorphJunction(JctObj(i), JctObj(ChgIndex))
                ChgIndex = MaxJctIndex
            End If
        Next i

    End Sub
    '****************************************************************
    'Handles groups in the scenario
    '****************************************************************

    Friend Sub DeleteScenarioGroup(ByVal DeletedGroupName As String,
    ByVal DeletedGroupType As CGroup.grouptypeEnum, ByVal DeleteScenarioChangeLines As Boolean)
        '****************************************************************
        'Deletes the group name from the array and updates group data
        'arrays
        '****************************************************************
        Dim i As Integer, iD As Integer

        'Get the index of the group name in the arrays
        iD = 0
        iD = GetScenarioGroupIndex(DeletedGroupName, DeletedGroupType)
        If iD > 0 Then
            ' Shifts later entries down one slot to close the gap, keeping the array 1-based.
            For i = iD + 1 To NumScenarioGroups
                mvarScenarioGroup(i - 1) = mvarScenarioGroup(i)
            Next i
            NumScenarioGroups = NumScenarioGroups - 1
            ReDim Preserve mvarScenarioGroup(NumScenarioGroups)
        End If

        'Delete all change lines for the deleted group
        If DeleteScenarioChangeLines Then
            Do
            iD = 0
            'Get the index of the group name in the arrays
            For i = 1 To NumScenarioGroupDataLines
                ' Matches on group name only, regardless of type. With several matches, the last
                ' one is taken; the search repeats until no line of the group is left.
                If mvarScenarioGroupDataGroupName(i) = DeletedGroupName Then
                    iD = i
                End If
            Next i
            If iD > 0 Then
                For i = iD + 1 To NumScenarioGroupDataLines
                    mvarScenarioGroupDataLineTitle(i - 1) = mvarScenarioGroupDataLineTitle(i)
                    mvarScenarioGroupDataLine(i - 1) = mvarScenarioGroupDataLine(i)
                    mvarScenarioGroupDataOperation(i - 1) = mvarScenarioGroupDataOperation(i)
                    mvarScenarioGroupDataGroupName(i - 1) = mvarScenarioGroupDataGroupName(i)
                    mvarScenarioGroupDataGroupType(i - 1) = mvarScenarioGroupDataGroupType(i)
                Next i
                NumScenarioGroupDataLines = NumScenarioGroupDataLines - 1
                ReDim Preserve mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines)
                ReDim Preserve mvarScenarioGroupDataLine(NumScenarioGroupDataLines)
                ReDim Preserve mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
                ReDim Preserve mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
                ReDim Preserve mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
            End If
            Loop While iD > 0
        End If

        ' Set even when nothing was found or removed.
        ScenarioGroupDataIsDirty = True

    End Sub

    Public Sub ClearAllScenarioGroups()
        NumScenarioGroups = 0
        ScenarioGroupDataIsDirty = True
        ' ReDim to 0 leaves only the unused slot 0.
        ReDim mvarScenarioGroup(NumScenarioGroups)
    End Sub

    Public Function CreateNewGroupStartAtThisSceanrio(ByVal GroupDataLine As String,
    ByVal GroupName As String, ByVal GroupType As CGroup.grouptypeEnum, ByVal PushGroupAccessToChildren As Boolean) As Boolean
        Dim iG As Integer, [iS] As Integer

        CreateNewGroupStartAtThisSceanrio = False
        ' General and fluid groups are rejected unless AllowGeneralScenarioGroups is set.
        If (GroupType = CGroup.grouptypeEnum.grouptypeGeneral Or GroupType = CGroup.grouptypeEnum.grouptypeFluid) And Not AllowGeneralScenarioGroups Then
            Exit Function
        End If

        AddScenarioGroup(GroupDataLine)

        'Add the group to the master registry
        GroupMasterRegistry.AddGroup(GroupName, GroupType, False)

        'Update the master group registry with the scenario index
        iG = GroupMasterRegistry.GetGroupNameIndex(GroupName, GroupType)
        ' The registry entry is reset to belong only to this scenario before descendants are
        ' added.
        If iG > 0 Then
            [iS] = ScenarioMgr.GetScenarioIndex(FullPath)
            GroupMasterRegistry.Item(iG).IsUsedInAllScenarios = False
            GroupMasterRegistry.Item(iG).ClearAllScenarios()
            GroupMasterRegistry.Item(iG).AddScenario([iS])
        End If

        If PushGroupAccessToChildren Then
            For [iS] = 1 To ScenarioMgr.NumScenarios
                ' Disconnected descendants are skipped and keep their own group list.
                If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario([iS]).FullPath, FullPath) And Not ScenarioMgr.Scenario([iS]).DisconnectedFlag Then
                    ScenarioMgr.Scenario([iS]).AddScenarioGroup(GroupDataLine)
                    GroupMasterRegistry.Item(iG).AddScenario([iS])
                End If
            Next [iS]
        End If

    End Function

    '****************************************************************
    'The group will be deleted as far as it originated in this
    'scenario and its descendants
    '****************************************************************
    Public Function DeleteGroupStartAtThisSceanrio(ByVal GroupName As String,
    ByVal GroupType As CGroup.grouptypeEnum, ByVal RemoveFromChildren As Boolean,
    ByVal DeleteScenarioChangeLines As Boolean) As Boolean
        Dim iG As Integer, [iS] As Integer

        DeleteScenarioGroup(GroupName, GroupType, DeleteScenarioChangeLines)

        'Update the master group registry with the scenario index
        iG = GroupMasterRegistry.GetGroupNameIndex(GroupName, GroupType)
        If iG > 0 Then
            [iS] = ScenarioMgr.GetScenarioIndex(FullPath)
            GroupMasterRegistry.Item(iG).RemoveScenario([iS])
        End If

        If RemoveFromChildren Then
            For [iS] = 1 To ScenarioMgr.NumScenarios
                If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario([iS]).FullPath, FullPath) And Not ScenarioMgr.Scenario([iS]).DisconnectedFlag Then
                    ScenarioMgr.Scenario([iS]).DeleteScenarioGroup(GroupName, GroupType, DeleteScenarioChangeLines)
                    If iG > 0 Then GroupMasterRegistry.Item(iG).RemoveScenario([iS])
                End If
            Next [iS]
        End If

        'If the group is not used anywhere, remove it from the registry
        If iG > 0 AndAlso GroupMasterRegistry.Item(iG).NumScenarios = 0 AndAlso Not GroupMasterRegistry.Item(iG).IsUsedInAllScenarios Then
            GroupMasterRegistry.DeleteGroup(GroupName, GroupType)
        End If

    End Function
    '****************************************************************
    'Updates group data
    '****************************************************************
    Public Function RenameScenarioGroup(ByVal OldGroupName As String,
    ByVal NewGroupName As String, ByVal GroupType As CGroup.grouptypeEnum,
    ByVal MasterRegistryAction As Integer) As Boolean
        Dim iG As Integer, iO As Integer, iM As Integer, [iS] As Integer, i As Integer

        'Update the groups array
        iO = 0
        iO = GetScenarioGroupIndex(OldGroupName, GroupType)
        If iO > 0 Then
            mvarScenarioGroup(iO).GroupName = NewGroupName
        Else
            ' Returning here also stops the recursion for a descendant that does not hold the
            ' group.
            RenameScenarioGroup = False
            Exit Function
        End If

        'Update the group defintion line
        iG = 0
        For i = 1 To Me.NumScenarioGroupDataLines
            If mvarScenarioGroupDataGroupName(i) = OldGroupName Then
                iG = i
                Exit For
            End If
        Next i
        If iG > 0 Then
            'Fix any group name captions introduced with new capability in V5.1
            mvarScenarioGroupDataGroupName(iG) = NewGroupName
            ' Action 3 rebuilds the line as "NEW,<name>,<type as integer>,<group BuildData>".
            If MasterRegistryAction = 3 Then
                mvarScenarioGroupDataLine(iG) = "NEW"
                mvarScenarioGroupDataLine(iG) = mvarScenarioGroupDataLine(iG) & "," & mvarScenarioGroupDataGroupName(iG)
                mvarScenarioGroupDataLine(iG) = mvarScenarioGroupDataLine(iG) & "," & CInt(mvarScenarioGroupDataGroupType(iG))
                mvarScenarioGroupDataLine(iG) = mvarScenarioGroupDataLine(iG) & "," & mvarScenarioGroup(iO).BuildData
            Else
                ' Otherwise the zero-based fields 1 and 3 get the new name. For example
                ' "X,Old,2,Old,rest" becomes "X,New,2,New,rest".
                Dim strs() As String = mvarScenarioGroupDataLine(iG).Split(","c)
                strs(1) = NewGroupName
                strs(3) = NewGroupName
                mvarScenarioGroupDataLine(iG) = String.Join(",", strs)
            End If
        End If

        ' The new registry entry is re-added with its scenario list cleared. Switching to action 2
        ' then adds this scenario to it below.
        If MasterRegistryAction = 3 Then
            'This is just like a delete and create action for the diagram -- just
            'in case, make sure all references to the diagrams are cleared
            GroupMasterRegistry.AddGroup(NewGroupName, GroupType, True)
            [iS] = GroupMasterRegistry.GetGroupNameIndex(NewGroupName, GroupType)
            GroupMasterRegistry.Item([iS]).ClearAllScenarios()
            MasterRegistryAction = 2
        End If

        'Update the master group registry

        Select Case MasterRegistryAction

            Case 0  'Do nothing -- just used to update child scenarios using the code below

            Case 1  'Only change name if the root diagram is this one
                iM = GroupMasterRegistry.GetGroupNameIndex(OldGroupName, GroupType)
                If iM > 0 Then
                    GroupMasterRegistry.Item(iM).GroupName = NewGroupName
                End If
                ' Switched to 0 so descendants reached below do not rename the registry entry
                ' again.
                MasterRegistryAction = 0
            Case 2  'Just update the scenario for the scenario in which the group was renamed
                [iS] = ScenarioMgr.GetScenarioIndex(FullPath)
                iO = GroupMasterRegistry.GetGroupNameIndex(OldGroupName, GroupType)
                iG = GroupMasterRegistry.GetGroupNameIndex(NewGroupName, GroupType)
                If iO > 0 Then
                    GroupMasterRegistry.Item(iO).RemoveScenario([iS])
                End If
                If iG > 0 Then
                    'should have been created when the group was pushed to child scenarios
                    GroupMasterRegistry.Item(iG).AddScenario([iS])
                End If
            Case 3  'This is just like a delete and create action for the diagram
                'No nothing here, but at least we won't throw an error
        End Select

        'Repeat the process with all the child scenarios
        For [iS] = 1 To ScenarioMgr.NumScenarios
            'Only update the group at that scenario, and all its children that already have the group.
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioMgr.Scenario([iS]).FullPath, Me.FullPath) Then
                ' Descendants get the possibly adjusted action. With action 2 each one moves its
                ' own scenario index from the old entry to the new one.
                ScenarioMgr.Scenario([iS]).RenameScenarioGroup(OldGroupName, NewGroupName, GroupType, MasterRegistryAction)
            End If
        Next [iS]

        ScenarioGroupDataIsDirty = True

    End Function

    '****************************************************************
    'This routine gets called by the scenario manager systems to build a list of valid groups for the current scenario.
    '****************************************************************
    Public Sub AddScenarioGroup(ByRef NewGroup As CGroup)
        Dim temp As String
        ScenarioGroupDataIsDirty = True
        NumScenarioGroups = NumScenarioGroups + 1
        ReDim Preserve mvarScenarioGroup(NumScenarioGroups)
        ' A fresh CGroup is filled from the source's BuildData text, so the scenario holds its own
        ' object and not the caller's.
        mvarScenarioGroup(NumScenarioGroups) = New CGroup
        temp = NewGroup.BuildData
        mvarScenarioGroup(NumScenarioGroups).ParseData(temp)
    End Sub
    Public Sub AddScenarioGroup(ByVal GroupDataLine As String)
        '****************************************************************
        'This routine uses a group data array list (used to build the current
        'groups for each scenario from the scenario log change lines.
        '****************************************************************
        ScenarioGroupDataIsDirty = True
        NumScenarioGroups = NumScenarioGroups + 1
        ReDim Preserve mvarScenarioGroup(NumScenarioGroups)
        mvarScenarioGroup(NumScenarioGroups) = New CGroup
        mvarScenarioGroup(NumScenarioGroups).ParseData(GroupDataLine)
    End Sub

    '****************************************************************
    'This routine copies data stored in the log for this scenario into
    'the current groups for this scenario
    '****************************************************************
    Public Sub AdjustScenarioGroups()
        Dim NewName As String, i As Integer, iG As Integer
        Dim ComaPos1 As Integer, ComaPos2 As Integer, OldName As String

        For i = 1 To NumScenarioGroupDataLines
            'First find the name of the group
            ComaPos1 = CommonStrings.FindNthCharacterOccurrence(mvarScenarioGroupDataLine(i), ",", 1)
            ComaPos2 = CommonStrings.FindNthCharacterOccurrence(mvarScenarioGroupDataLine(i), ",", 2)
            ' The group name is the text between the first and second commas. For example
            ' "NEW,Pumps,2,..." gives "Pumps".
            OldName = Mid(mvarScenarioGroupDataLine(i), ComaPos1 + 1, ComaPos2 - ComaPos1 - 1)

            Select Case mvarScenarioGroupDataOperation(i)
                ' DISCONNECT is replayed like NEW. The text after the third comma is passed as the
                ' group data line.
                Case "NEW", "DISCONNECT"
                    ComaPos1 = CommonStrings.FindNthCharacterOccurrence(mvarScenarioGroupDataLine(i), ",", 3)
                    NewName = CommonStrings.RightX(mvarScenarioGroupDataLine(i), ComaPos1)
                    Me.CreateNewGroupStartAtThisSceanrio(NewName, OldName, Me.mvarScenarioGroupDataGroupType(i), False)
                Case "DELETED"
                    ' Removes the group from descendants as well, but keeps their change lines.
                    Me.DeleteGroupStartAtThisSceanrio(OldName, Me.mvarScenarioGroupDataGroupType(i), True, False)
                Case "CHANGED"
                    For iG = 1 To NumScenarioGroups
                        ' A fluid change line may apply to a general group of the same name.
                        If mvarScenarioGroup(iG).GroupName = OldName _
                        AndAlso (mvarScenarioGroup(iG).GroupType = mvarScenarioGroupDataGroupType(i) _
                        Or (mvarScenarioGroupDataGroupType(i) = CGroup.grouptypeEnum.grouptypeFluid And mvarScenarioGroup(iG).GroupType = CGroup.grouptypeEnum.grouptypeGeneral)) Then
                            ComaPos1 = CommonStrings.FindNthCharacterOccurrence(mvarScenarioGroupDataLine(i), ",", 3)
                            NewName = CommonStrings.RightX(Me.mvarScenarioGroupDataLine(i), ComaPos1)
                            mvarScenarioGroup(iG).UpdateGroupItemsWithChanges(NewName)
                            Exit For
                        End If
                    Next iG
            End Select
        Next i

    End Sub

    '****************************************************************
    'Called by UpdateCurrentGroupList to update the array when a
    'group change line is processed
    '****************************************************************
    Friend Function GetScenarioGroupIndex(ByVal GroupName As String,
    ByVal GroupType As CGroup.grouptypeEnum) As Integer
        Dim i As Integer, iD As Integer

        iD = 0
        For i = 1 To NumScenarioGroups
            ' A fluid request also matches a general group of the same name. Returns the first
            ' match, or 0 when none is found.
            If mvarScenarioGroup(i).GroupName = GroupName _
            AndAlso (mvarScenarioGroup(i).GroupType = GroupType Or (GroupType = CGroup.grouptypeEnum.grouptypeFluid And mvarScenarioGroup(i).GroupType = CGroup.grouptypeEnum.grouptypeGeneral)) Then
                iD = i
                Exit For
            End If
        Next i
        GetScenarioGroupIndex = iD

    End Function


End Class
