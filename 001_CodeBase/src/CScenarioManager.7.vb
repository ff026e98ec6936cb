Option Strict Off
Option Explicit On

Partial Friend Class CScenarioManager
    '
    '
    ' 
    '
    Public Enum outscenDispCurrentEnum
        outscenDispCurrentFirst = 0
        outscenDispCurrentInOrder = 1
        outscenDispCurrentBoth = 2
    End Enum
    '
    Public Enum outscenNameEnum
        outscenNameShort = 0
        outscenNameFullPath = 1
    End Enum
    Public Function FindParentArrayIndex(ByRef ObjType As Integer, ByRef ObjTag As Integer) As Integer

        ' In EXE mode, errors are skipped and execution continues with the next statement.
        ' Otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Type 1 searches junction tags and type 2 searches pipe tags. Any other type returns 0.
        If ObjType = 1 Then
            ' The loop variable is the return value, so an early exit returns the matching 1-based
            ' index.
            For FindParentArrayIndex = 1 To NumParentJcts
                If mvarParentJctTags(FindParentArrayIndex) = ObjTag Then
                    Exit Function
                End If
            Next FindParentArrayIndex
        ElseIf ObjType = 2 Then
            For FindParentArrayIndex = 1 To NumParentPipes
                If mvarParentPipeTags(FindParentArrayIndex) = ObjTag Then
                    Exit Function
                End If
            Next FindParentArrayIndex
        End If
        FindParentArrayIndex = 0

    End Function
    ' 
    Public Sub DeleteScenario(ByRef ScenarioPathName As String)

        If EXE_Mode Then On Error Resume Next

        ' This function deletes the scenario and all children scenario's
        ' the tags are deleted and also the RawDataObj's contained within the scenario.

        Dim i, ScenarioIndex As Integer

        ScenarioIndex = GetScenarioIndex(ScenarioPathName)

        ' An index of 0 means the name was not found, and nothing is deleted.
        If ScenarioIndex = 0 Then Exit Sub

        ' clear up the tag, rawdata, and project manager
        PipeTagRegister.RemoveAllTagsForScenario(ScenarioPathName)
        JctTagRegister.RemoveAllTagsForScenario(ScenarioPathName)
        AnnotationMgr.RemoveAllReferenceToScenario(ScenarioPathName)

        ' Scenarios after the deleted one shift down one slot. The raw data and group registries
        ' are then shifted by the same index so their scenario references stay aligned.
        For i = ScenarioIndex To mvarNumScenarios - 1
            mvarScenario(i) = mvarScenario(i + 1)
        Next i
        mvarScenario(mvarNumScenarios) = Nothing
        mvarNumScenarios = mvarNumScenarios - 1
        ReDim Preserve mvarScenario(mvarNumScenarios)
        RawDataManager.DeleteAndShiftScenarioReferences(ScenarioIndex)
        GroupMasterRegistry.DeleteAndShiftScenario(ScenarioIndex)
        ' The output order must be rebuilt because scenario indices have changed.
        UpdateScenarioOutputOrder()
        Exit Sub

    End Sub
    Public Function IsScenarioADescendantOf(ByRef ScenarioPathName As String, ByRef CheckPathName As String) As Boolean

        If EXE_Mode Then On Error Resume Next

        ' This function determine if ParentPathName is a parent/grand parent
        ' of ScenarioPathName
        Dim ThisScenarioIndex, ScenarioIsParent As Integer
        Dim WithScenMgr As CScenarioManager

        ' A scenario is never its own descendant.
        If ScenarioPathName = CheckPathName Then
            IsScenarioADescendantOf = False
            Exit Function
        End If

        WithScenMgr = ScenarioMgr
        ThisScenarioIndex = WithScenMgr.GetScenarioIndex(ScenarioPathName)
        ScenarioIsParent = 0
        ' Walks up the parent chain. It stops when CheckPathName is found or when the walk reaches
        ' the base scenario at index 1.
        Do
            If WithScenMgr.Scenario(ThisScenarioIndex).Parent = CheckPathName Then
                ScenarioIsParent = 1
            End If
            ThisScenarioIndex = WithScenMgr.GetScenarioIndex(WithScenMgr.Scenario(ThisScenarioIndex).Parent)

        Loop Until ScenarioIsParent Or ThisScenarioIndex <= 1

        IsScenarioADescendantOf = ScenarioIsParent

    End Function
    ' 
    Public Sub LoadNewScenario(ByRef ScenarioPathName As String, Optional ByRef LoadLast As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim ErrMess, ThisMess As String

        If LoadLast Then
            If EmptyString(mvarLastScenario) Then
                Exit Sub
            End If
            ' ScenarioPathName is ByRef, so the caller's variable is overwritten with the last
            ' scenario's name.
            ScenarioPathName = mvarLastScenario
            CurrentPathName = ScenarioPathName
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The current scenario objects and output windows are cleared before SetScenario reads the
        ' new one.
        Call ClearScenarioObjects()
        Call ClearOutputWindows(False, False, False, False, False)
        FORMWorkspace.DiagramWS.AFTClear()

        FORMMDI.WrkspaceObjProps1.HideData()
        FORMMDI.WrkspaceObjProps1.Text = "Properties"
        FORMMDI.WrkspaceObjProps1.Icon = Nothing
        FORMMenus.tb_Optimization_ColorLinks.Checked = False
        FORMMenus.tb_Optimization_ColorLinks.Pressed = False

        ErrMess = ScenarioMgr.SetScenario(ScenarioPathName)
        If Len(ErrMess) > 0 Then
            Cursor.Current = Cursors.Default
            ThisMess = "An error occurred loading scenario into " & AFTAppName & "."

            ThisMess = ThisMess & vbCrLf & ErrMess

            ShowMessage(ThisMess, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            ' On a user cancel, the previously loaded scenario is reloaded. Any other failure
            ' falls back to the base scenario at index 1.
            If ErrMess = "User cancelled scenario loading." And LastScenarioExists() Then
                ThisMess = "The previous will now be loaded."

                ShowMessage(ThisMess, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                ' With LoadLast True, the path argument is replaced by mvarLastScenario.
                LoadNewScenario(ScenarioPathName, True)
            Else
                ThisMess = "There has been an error loading a scenario. The Base Scenario will now be loaded."

                ShowMessage(ThisMess, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                mvarLastScenario = mvarScenario(1).Name
                LoadNewScenario(ScenarioPathName, True)
            End If
        Else
            If (FORMInput.WindowState <> FormWindowState.Minimized) Then
                FormInputFillData()
                ArrangeFormInput()
            End If
            Cursor.Current = Cursors.Default
            FORMMDI.UpdateStatusBarObjectInfo(False)
        End If

    End Sub
    Public Function LastScenarioExists() As Boolean

        ' A model with only the base scenario has no previous scenario to return to.
        If mvarNumScenarios <= 1 Then
            LastScenarioExists = False
        ElseIf Len(mvarLastScenario) = 0 Or mvarLastScenario = "None" Then
            LastScenarioExists = False
        Else
            If GetScenarioIndex(mvarLastScenario) > 0 Then
                LastScenarioExists = True
            Else
                LastScenarioExists = False
                ' A stale name is cleared so later calls fail fast.
                mvarLastScenario = ""
            End If
        End If

    End Function
    Public Sub SetAllTagRegisters_DEAD()


    End Sub


    Public Sub UpdateScenarioOutputOrder()

        If EXE_Mode Then On Error Resume Next

        'This subroutine sets up the display order number in each scenario
        'It creates an integer array that allows us to reverse look up
        Dim ScanIndex, MaxDisplayOrderAssigned As Integer
        Dim NewDisplayOrder As Integer
        Dim MaxDisplayOrderNumber As Integer
        Dim DisplayOrder() As Integer

        mvarNumMSOutputScenarios = 0

        MaxDisplayOrderAssigned = 0
        MaxDisplayOrderNumber = 0
        ReDim DisplayOrder(mvarNumScenarios + 1)

        For ScanIndex = 1 To mvarNumScenarios
            If mvarScenario(ScanIndex).OutputDisplayOrder > 0 Then
                If mvarScenario(ScanIndex).OutputDisplayOrder > mvarNumScenarios And mvarScenario(ScanIndex).OutputDisplayOrder > MaxDisplayOrderAssigned Then
                    ' The working array grows only when a stored order is past the scenario count.
                    ' Positions above the count can still occur, so the lookup array must not be
                    ' assumed to have NumScenarios+1 slots.
                    ReDim Preserve DisplayOrder(mvarScenario(ScanIndex).OutputDisplayOrder)
                End If
                ' When two scenarios share a position, the lower scenario index takes the slot.
                If DisplayOrder(mvarScenario(ScanIndex).OutputDisplayOrder) = 0 Then
                    DisplayOrder(mvarScenario(ScanIndex).OutputDisplayOrder) = ScanIndex
                End If
                If mvarScenario(ScanIndex).OutputDisplayOrder > MaxDisplayOrderAssigned Then MaxDisplayOrderAssigned = mvarScenario(ScanIndex).OutputDisplayOrder
            Else
                mvarScenario(ScanIndex).OutputDisplayOrder = 0
            End If
        Next ScanIndex

        'Compress
        For NewDisplayOrder = 1 To MaxDisplayOrderAssigned
            If DisplayOrder(NewDisplayOrder) = 0 Then
                For ScanIndex = NewDisplayOrder + 1 To MaxDisplayOrderAssigned
                    If DisplayOrder(ScanIndex) <> 0 Then
                        DisplayOrder(NewDisplayOrder) = DisplayOrder(ScanIndex)
                        mvarScenario(DisplayOrder(NewDisplayOrder)).OutputDisplayOrder = NewDisplayOrder
                        MaxDisplayOrderNumber = NewDisplayOrder
                        DisplayOrder(ScanIndex) = 0
                        Exit For
                    End If
                Next ScanIndex
            Else
                MaxDisplayOrderNumber = NewDisplayOrder
            End If
        Next NewDisplayOrder

        mvarNumMSOutputScenarios = MaxDisplayOrderNumber

        ReDim mvarMSOutputScenarioOrder(MaxDisplayOrderNumber)
        ' This is a ReDim without Preserve, so every stored multi-scenario error is reset whenever
        ' the order is rebuilt.
        ReDim mvarMSOutputScenarioError(MaxDisplayOrderNumber)

        For NewDisplayOrder = 1 To MaxDisplayOrderNumber
            mvarMSOutputScenarioOrder(NewDisplayOrder) = DisplayOrder(NewDisplayOrder)
        Next NewDisplayOrder

    End Sub
    Public Sub AddOutputScenario(ByRef ScenIndex As Integer, ByRef ScenColor As Color, Optional ByRef ClearFirst As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim ScanIndex As Integer

        ' ClearFirst empties the output list and resets every scenario's display position before
        ' appending.
        If ClearFirst Then
            mvarNumMSOutputScenarios = 0
            ReDim mvarMSOutputScenarioOrder(0)
            For ScanIndex = 1 To mvarNumScenarios
                mvarScenario(ScanIndex).OutputDisplayOrder = 0
            Next ScanIndex
        End If
        '
        If ScenIndex > 0 And ScenIndex <= mvarNumScenarios Then
            mvarNumMSOutputScenarios = mvarNumMSOutputScenarios + 1
            ReDim Preserve mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios)
            ReDim Preserve mvarMSOutputScenarioError(mvarNumMSOutputScenarios)
            mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios) = ScenIndex
            With mvarScenario(ScenIndex)
                ' The scenario's display position always equals its slot in the order array.
                .OutputDisplayOrder = mvarNumMSOutputScenarios
                .OutputDisplayColor = ScenColor
            End With
        End If

    End Sub

    Public Function GetMSOutputScenarioOrderNumber(ByRef LocalScenarioIndex As Integer) As Integer

        Dim ScanIndex As Integer

        ' Returns the 1-based output position, or 0 if the scenario is not being output.
        GetMSOutputScenarioOrderNumber = 0
        For ScanIndex = 1 To mvarNumMSOutputScenarios
            If mvarMSOutputScenarioOrder(ScanIndex) = LocalScenarioIndex Then
                GetMSOutputScenarioOrderNumber = ScanIndex
                Exit For
            End If
        Next ScanIndex
    End Function

    Public Sub ChangeFluidGroupsOnGroupRename(ByRef OldName As String, ByRef NewName As String)
        Dim i As Integer
        For i = 1 To mvarNumScenarios
            mvarScenario(i).ChangeFluidGroupsOnGroupRename(OldName, NewName)
        Next i
    End Sub
    Public Sub MakeDisconnectedScenario(ByRef NewScenarioName As String, Optional MakeReadOnly As Boolean = False, Optional ByVal ReloadParent As Boolean = True, Optional ByVal PFAScenario As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim DisconnectedScenarioIndex As Integer, LoadError As String
        Dim ParentScenarioPathName As String
        Dim JctIndex, PipeIndex, JctMax As Integer
        Dim Status As Boolean

        ' Before cloning, optimized pipe sizes, GSC results and XTS solver values are copied into
        ' user values so the clone picks them up as input. The matching calls with True run again
        ' after the clone.
        If IsAutomatedSizingUsedAny() Then
            If OptimizationData.OptimizeLevel >= 4 Then
                For PipeIndex = 1 To MaxPipeIndex
                    PipeObj(PipeIndex).SetPipeSizeToOptimum(False)        ' This sets the user values to the optimized values
                Next PipeIndex
            End If
        End If

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            GSCManager.TransferSolverValuesToUser(False)
        End If

        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            For JctIndex = 1 To MaxJctIndex
                JctObj(JctIndex).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeXTS, 0, False)
            Next JctIndex
        End If

        mvarScenario(mvarCurrentNumber).UpdateScenario(True)

        ' The tag is appended once. Names that already contain it, and PFA scenarios, are left
        ' unchanged.
        If InStr(NewScenarioName, DisconnectedScenarioTag) = 0 And PFAScenario = False Then
            NewScenarioName = NewScenarioName & DisconnectedScenarioTag
        End If
        ParentScenarioPathName = mvarCurrentPathName
        ' The parent path is captured before cloning so that the reload below returns to the same
        ' scenario.
        DisconnectedScenarioIndex = CloneScenario(-mvarCurrentNumber, ParentScenarioPathName, False, NewScenarioName)
        '
        With mvarScenario(DisconnectedScenarioIndex)
            .DisconnectedFlag = True
            If MakeReadOnly Then .ReadOnlyScenarioFlag = 1
            If PFAScenario = True Then .ScenarioTypeFlag = 1
            '
            Call .UpdateCurrentScenarioSysProps(True)
            Call .UpdateCurrentScenarioSettings(True)
            Call .UpdateCurrentScenarioOutputData(True)
            Call .UpdateCurrentScenarioTransientControl(True)
            Call .UpdateCurrentScenarioVRControl(True)
            If IsAutomatedSizingUsedAny() Then
                ' Optimization control is only carried into the copy when automated sizing is in
                ' use.
                Call .UpdateCurrentScenarioOptCtrl(True)
            End If
            Call .UpdateCurrentScenarioCostSettings(True)
            Call .UpdateCurrentScenarioGSCCtrl(True)
            Call .UpdateCurrentScenarioDBConnections(True)
            Call .UpdateCurrentScenarioGroups(False)
            Call .GetDataToWriteToFile(False, True)
            If PFAScenario = True Then .ClearAllArchives()
        End With

        If IsAutomatedSizingUsedAny() Then
            If OptimizationData.OptimizeLevel >= 4 Then
                For PipeIndex = 1 To MaxPipeIndex
                    PipeObj(PipeIndex).SetPipeSizeToOptimum(True)          ' Rounds to nearest size
                Next PipeIndex
            End If
        End If

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            GSCManager.TransferSolverValuesToUser(True)
        End If

        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            For JctIndex = 1 To MaxJctIndex
                JctObj(JctIndex).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeXTS, 0, True)
            Next JctIndex
        End If

        ScenarioMgr.BuildParentData(mvarCurrentNumber, False) 'this was done to ensure the parent scenario is read in the parent-child order

        mvarScenario(mvarCurrentNumber).UpdateScenario(True)

        If ReloadParent Then

            ClearScenarioObjects()
            ' Any load error returned here is ignored.
            LoadError = ScenarioMgr.SetScenario(mvarCurrentPathName)

        End If
        ' Creating the copy marks the model as unsaved.
        ModelSavedFlag = False
        FORMGraphData.GraphDataLoaded = False

        Exit Sub

    End Sub
    Private Sub ConvertJctInAllScenarios()

        If EXE_Mode Then On Error Resume Next

        NumParentJcts = 0
        ' Conversion starts at the base scenario and runs depth-first, so each parent is converted
        ' before its children.
        ConvertJctRecursive(1)

    End Sub
    Private Sub ConvertJctRecursive(ByRef StartSenarioIndex As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim FullPath As String
        Dim i As Integer

        FullPath = mvarScenario(StartSenarioIndex).FullPath
        If MaxJctIndex = 0 Then
            ReDim Preserve JctObj(0)
        End If
        ' Slot 0 is rebuilt for every scenario. The ReDim above guarantees that the slot exists
        ' when there are no junctions.
        JctObj(0) = Nothing
        JctObj(0) = New CJctCommon
        Call BuildParentData(StartSenarioIndex, False)
        Call mvarScenario(StartSenarioIndex).ConvertJctsInScenario()

        ' The search starts at 2 because the base scenario is never a child.
        For i = 2 To mvarNumScenarios
            If mvarScenario(i).Parent = FullPath Then
                Call ConvertJctRecursive(i)
            End If
        Next i

    End Sub
    Public Sub ConvertJctDataLine(ByRef ParentString As String, ByRef DataString As String, ByRef DataWasConverted As Boolean)

        If EXE_Mode Then On Error Resume Next

        Dim Tag, BrType, BrInEqpType, BrOutEqpType, BrIndex, Dummy, BType, AttachObjType As Integer
        Dim ParentPtr As Integer = 0
        Dim Ptr As Integer = 1
        Dim HasBoundaryCondition, Done As Boolean

        HasBoundaryCondition = False
        Done = False

        If Left(DataString, 7) = "DELETED" Then
            Done = True
            ' This skips "DELETED" and the separator that follows it.
            Ptr = 9
        End If

        Call GetIntegerData(DataString, Ptr, sepTypeEnum.sepOptional, Tag, Dummy)
        ' Only lines with tag 10 can be converted. All other lines return DataWasConverted False.
        Select Case Tag
            Case 10
                Call GetIntegerData(DataString, Ptr, sepTypeEnum.sepOptional, BType, Dummy)
                Call GetIntegerData(DataString, Ptr, sepTypeEnum.sepOptional, BrInEqpType, Dummy)
                Call GetIntegerData(DataString, Ptr, sepTypeEnum.sepOptional, BrOutEqpType, Dummy)
                If BrInEqpType = 1 Or BrInEqpType = 11 Then
                    If BrOutEqpType = 0 Then HasBoundaryCondition = True
                ElseIf BrInEqpType = 6 Or BrInEqpType = 16 Then
                    If BrOutEqpType <= 1 Then HasBoundaryCondition = True
                End If

        End Select

        If HasBoundaryCondition Then
            If Not Done Then
                DataString = BuildJctScenarioData(1, ParentString, DataString, "")
            Else
                'this is a remove jct.  in this case we need to remove any reference of the jct 
                ' from any other scenario.  THis is made easier by the fact that we know what the tag is. 
                Dim Pos As Integer
                Ptr = 1
                ' For a deleted line, the tag is taken from the parent line. The text from the
                ' fifth comma onward is kept.
                Call GetIntegerData(ParentString, Ptr, sepTypeEnum.sepOptional, Tag, Dummy)
                Pos = GetPosOfNthCharacter(DataString, ",", 5)
                DataString = "DELETED," & ToSTR(Tag) & "," & ToSTR(BType) & "," & ToSTR(BrInEqpType) & "," & ToSTR(BrOutEqpType) & RightX(DataString, Pos - 1)
            End If
        End If
        ' This is also True for deleted lines that were rewritten.
        DataWasConverted = HasBoundaryCondition

    End Sub
    Public Sub ChangeJctDeltaTags(ByRef OldTagValue As Integer, ByRef NewTagValue As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        For i = 1 To mvarNumScenarios
            ' This applies to every scenario, including those not currently loaded.
            mvarScenario(i).ChangeJctDeltaTags(OldTagValue, NewTagValue)
        Next i

    End Sub
    Private Overloads Sub SetupScenarioGroupsRecursive(ByVal StartingSceanarioIndex As Integer, ByVal ParentScnearioIndex As Integer)
        Dim GroupIndex As Integer
        Dim RetVal As Boolean
        Dim i, NumGroups As Integer
        Dim Group As CGroup
        ' A parent index of 0 marks the root. Its groups come from the workspace, and the master
        ' registry is rebuilt from scratch, so the recursion must start here.
        If ParentScnearioIndex = 0 Then
            Call mvarScenario(StartingSceanarioIndex).ClearAllScenarioGroups()
            For i = 1 To WkspGroups.NumGroups
                Call mvarScenario(StartingSceanarioIndex).AddScenarioGroup(WkspGroups.Group(i))
            Next
            Call mvarScenario(StartingSceanarioIndex).AdjustScenarioGroups()
            GroupMasterRegistry.ClearAllGroups()
            Dim NumberOfGroups As Integer = WkspGroups.NumGroups
            For i = 1 To NumberOfGroups
                RetVal = GroupMasterRegistry.AddGroup(WkspGroups.Group(i).GroupName, WkspGroups.Group(i).GroupType, True)
            Next
        Else
            Call mvarScenario(StartingSceanarioIndex).ClearAllScenarioGroups()
            For i = 1 To mvarScenario(ParentScnearioIndex).NumScenarioGroups
                Group = mvarScenario(ParentScnearioIndex).ScenarioGroup(i)
                Call mvarScenario(StartingSceanarioIndex).AddScenarioGroup(Group)
            Next
            Call mvarScenario(StartingSceanarioIndex).AdjustScenarioGroups()
            For NumGroups = 1 To mvarScenario(StartingSceanarioIndex).NumScenarioGroups
                GroupIndex = GroupMasterRegistry.GetGroupNameIndex(mvarScenario(StartingSceanarioIndex).ScenarioGroup(NumGroups).GroupName, mvarScenario(StartingSceanarioIndex).ScenarioGroup(NumGroups).GroupType)
                ' Groups that are missing from the master registry are skipped.
                If GroupIndex > 0 Then
                    GroupMasterRegistry.Item(GroupIndex).AddScenario(StartingSceanarioIndex)
                End If
            Next NumGroups
        End If
        For i = 1 To mvarNumScenarios
            ' The self check stops a scenario whose parent path equals its own path from recursing
            ' forever.
            If mvarScenario(i).Parent = mvarScenario(StartingSceanarioIndex).FullPath And Not i = StartingSceanarioIndex Then
                Call SetupScenarioGroupsRecursive(i, StartingSceanarioIndex)
            End If
        Next i
    End Sub
End Class
