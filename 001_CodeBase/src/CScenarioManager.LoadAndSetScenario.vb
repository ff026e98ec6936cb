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
    Public Sub LoadNewScenario(ByRef ScenarioPathName As String, Optional ByRef LoadLast As Boolean = False, Optional ByVal LoadWkspObjsOnly As Boolean = False)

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
            ' falls back to the base scenario at index 1, unless that scenario was the one that failed.
            If ErrMess = "User cancelled scenario loading." And LastScenarioExists() Then
                ThisMess = "The previous will now be loaded."

                ShowMessage(ThisMess, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                ' With LoadLast True, the path argument is replaced by mvarLastScenario.
                LoadNewScenario(ScenarioPathName, True)
            ElseIf ScenarioPathName <> mvarScenario(1).Name Then
                ThisMess = "There has been an error loading a scenario. The Base Scenario will now be loaded."

                ShowMessage(ThisMess, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                mvarLastScenario = mvarScenario(1).Name
                LoadNewScenario(ScenarioPathName, True)
            End If
        Else
            ' With LoadWkspObjsOnly only the workspace objects are loaded; the input window is
            ' left as it is.
            If Not LoadWkspObjsOnly AndAlso (FORMInput.WindowState <> FormWindowState.Minimized) Then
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
            ' Its settings (system properties, solution control, output control, ...) are the
            ' model's, as the lines below write them out in full.
            Call .UpdateScenario(False)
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
    Friend ProcessingUnarchive As Boolean

    '---------------------------------------------------------------------------------------------------
    Friend Function SetScenario(ByRef ScenarioPathName As String) As String
        '---------------------------------------------------------------------------------------------------
        'Sets the current scenario to the scenario specified by the path name.  Does this by finding the
        'scenario number; calling getparentdata to read incoming/outgoing object information; temporarily
        'setting the system data to the base case's data values; then reading any developed data according
        'to the new scenario number; and updating global variables and the model according to parent data and
        'any child data. The routine returns an error message if it encountered an error.
        '---------------------------------------------------------------------------------------------------

        Dim ErrorMessage As String
        Dim ReturnValue As Boolean
        Dim IsometricState As Boolean
        Dim snaptogridsave As Integer
        Dim ScenarioIndexNum As Integer 'scenario index in the array "myscenarios"
        Dim ErrorLine As String
        Dim KeepGoing As Boolean

        'set flag if in Isometric state
        IsometricState = False
        If FORMWorkspace.DiagramWS.AFTPipeDrawStyle = AFTDiagram.AFTPipeDrawStyleEnum.Isometric Then
            IsometricState = True 'so we can set it back
            snaptogridsave = WorkspacePref.SnapToGrid
            SetSnapToState(CInt(False))
            ReturnValue = False
            SetIsometricState(ReturnValue, True)
            Application.DoEvents()
            ' The saved value is written back so that the restore at the end uses the user's snap
            ' setting rather than the value just forced off.
            WorkspacePref.SnapToGrid = snaptogridsave
        End If

        ' Clear and disable the undo/redo actions
        FORMWorkspace.DiagramWS.Document.UndoManager.Clear()

        ProcessingUnarchive = False 'default setting
        SolverError = SolverErrorEnum.NO_ERRORS

        'get current scenario information and index
        ScenarioIndexNum = GetScenarioIndex(ScenarioPathName)
        ' Index 0 means the path was not found. Leaving here keeps the current path name
        ' unchanged.
        If ScenarioIndexNum = 0 Then
            SetScenario = ToSTR(False)
            Exit Function 'some problem
        End If

        ' Set before the parent data is built, so it already names the new scenario during the
        ' load.
        CurrentPathName = ScenarioPathName

        FORMMDI.displayStatus("Loading Scenario -- Setting Up Parent Data")
        Call BuildParentData(ScenarioIndexNum)

        'get parent data and write it to the energy report messages
        ErrorMessage = mvarScenario(ScenarioIndexNum).LoadScenario(True)
        ' Applies to the base scenario at index 1, whichever scenario is being loaded, and resets
        ' VariableProperties 2 or 3 to 0.
        If GlobalDeclarations.ComplexityLevel >= 100 Then
            mvarScenario(1).ChangeToStudentJunctionsTypes()
            Select Case SystemData.VariableProperties
                Case 2, 3
                    SystemData.VariableProperties = 0
            End Select
        End If

        ' Set before the error check, so it is on even when loading fails.
        WorkspaceChangeFlag = True 'to enable saving of workspace (it resets variables and turns off the flag )

        If Not ErrorMessage = vbNullString Then
            SetScenario = ErrorMessage
            Exit Function
        End If

        'get new parent data to AllJcts and AllPipes
        FORMMDI.displayStatus("Loading Scenario -- Setting Up Object Connections")
        AutoConnectAll(True)

        SetSolverObjConnectionIndexes(objtypesEnum.objtypeBoth, 0)

        DesignAlertMgr.ReMapAllObjectsAndSets()

        FORMMDI.displayStatus("Loading Scenario -- Setting Up Final Information")

        ErrorMessage = "Setting the maximum/minimum pipe diameters"
        FindMaxMinDia() 'set maximum and minimum pipes diameters

        'enable/disable cost report parameters
        If IsAutomatedSizingUsedAny() Then
            SetCostReportParamAvailibility(2, OptimizationData.ObjectiveCategory, OptimizationData.ObjectiveCostType(1))
        Else
            SetCostReportParamAvailibility(FORMMDI.costcalcMode, CostSettings.CostDataType, CostSettings.CostType(1))
        End If
        'set cost report units (those of the cost data type: money, or the engineering cost's units)
        SetOutputCostUnits(-1, 0)

        ' The generation is the separator count. With separator "|", the path "Base|A|B" gives 2.
        mvarGeneration = CommonStrings.CountCharacterOccurence(mvarCurrentPathName, ScenarioPathSeparator) 'get generation of current scenario

        ErrorMessage = "Setting raw data references"

        Call SetRawDataReferences(0)

        ' unarchive the output unless: 1. file missing (old output not available error),
        ' 2. none possible due to missing fluid data (error message already gave that information)
        KeepGoing = True
        ' Output is not unarchived in batch mode, when fluid data is missing, or when only the
        ' output file is used. The last case is handled in the block below.
        If BatchMode Then
            KeepGoing = False
        ElseIf UseOutputFileOnly Then
            KeepGoing = False
        End If

        If KeepGoing Then
            ' While this is True, the handler below reports an unarchive failure as information,
            ' clears the output windows and returns an empty message, so the scenario still loads
            ' without results.
            ProcessingUnarchive = True 'so if an error, it is fatal
            FORMOutput.ClearFormOutputCtrls(CInt(False))
            FORMMDI.displayStatus("Loading Scenario -- Unarchiving Output Data")
            ' Without ErrorTrap, error handling is switched off, so runtime errors go to the
            ' caller instead of the handler.
            If Not ErrorTrap Then
                On Error GoTo 0
            End If

            ' Steady runs always unarchive. Transient runs unarchive only if the transient output
            ' file exists.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Calling DisplayArchiveData steady", 0, "", 1, 0, False)
                End If

                DisplayArchiveData()
            ElseIf FileExists(mvarScenario(ScenarioIndexNum).TransientOutputFileNameFullPath) Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    WriteDebugLineToFile("Calling DisplayArchiveData transient", 0, "", 1, 0, False)
                End If

                DisplayArchiveData()
            End If

            ProcessingUnarchive = False
        End If 'KeepGoing

        ' don't unarchive output if invoked from GoTo Output window and no output file
        If UseOutputFileOnly Then
            FORMOutput.ClearFormOutputCtrls(CInt(False))
            FORMMDI.displayStatus("Loading Scenario -- Unarchiving Output Data")
            ' if an output file was not created due to errors, then delete any pre-existing
            ' ones so nothing is displayed in the Output Viewer for this scenario
            If ScenarioMgr.DoesCurrentHaveDataAvailable() = False Then
                DeleteFile((ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath))
            End If
            Call UnarchiveOutput(1, False)
            ViewResults(True, False, True, -1)
            ArrangeFormOutput()
        End If

        ' set the model status
        If OutputData.IsThereOutput <> 0 Then
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling SetModelStatus with output", 0, "", 1, 0, False)
            End If

            SetModelStatus(False, False, False)
        Else
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling SetModelStatus no output", 0, "", 1, 0, False)
            End If

            SetModelStatus(False, False, True)
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Calling ShowLabelDirections no output", 0, "", 1, 0, False)
            End If

            FORMOutput.ShowLabelDirections(True) ' (don't use arrows)
        End If

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            WriteDebugLineToFile("Done in SetScenario", 0, "", 1, 0, False)
        End If

        SetScenario = ""

        ' Set only on the success path, so a failed load is never marked read-only here.
        If DemoType = 4 Then 'open the scenario as a read only scenario if we're running the reader demo
            ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag = 1
        End If

        FORMMDI.displayStatus(GetTrimmedScenarioName((ScenarioMgr.CurrentPathName), "Scenario: "))

        If IsometricState Then 'set pipes back to isometric
            My.Application.DoEvents()
            SetSnapToState(WorkspacePref.SnapToGrid)
            SetIsometricState(True, True)
            SnapAllPipeAndJunctions(True, False)
        End If

        Exit Function

ErrorHandler:

        If ProcessingUnarchive Then
            If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                WriteDebugLineToFile("Unarchive error in SetScenario, err =" & Err.Number & ", " & Err.Description, 0, "", 1, 0, False)
            End If
            'It is not fatal to have problem unarchiving output, other than alerting the user
            ErrorLine = "Error " & ToLowerAFT(ErrorMessage) & ". Please re-run the scenario to create output data."
            ShowMessage(ErrorLine, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, HelpSource.HelpEnum.CurrentHelpID, MessageBoxDefaultButton.Button1, Nothing)

            ClearOutputWindows(False, True, False, False, False)

            ' An empty return is the same value the success path returns, so an unarchive failure
            ' does not reach the caller as an error.
            ErrorMessage = ""
        End If

        If IsometricState Then 'set pipes back to isometric
            My.Application.DoEvents()
            ' Uses the snap value saved on entry.
            SetSnapToState(snaptogridsave)
            SetIsometricState(True, True)
            SnapAllPipeAndJunctions(True, False)
        End If
        SetScenario = ErrorMessage
    End Function
    ''' <summary>
    ''' Puts the current scenario's kept output back (UnarchiveOutput) and, when it holds the
    ''' solver's results of the scenario's run, shows them in the output window as after that run.
    ''' </summary>
    Private Sub DisplayArchiveData()
        Call UnarchiveOutput(1, False)
        If Not DoesCurrentHaveDataAvailable() OrElse ActiveScenario.PipeResultsArchive Is Nothing Then Exit Sub
        OutputData.IsThereOutput = True
        ViewResults(True, False, True, -1)
    End Sub
    '---------------------------------------------------------------------------------------------------
    Friend Sub ClearAllScenarios()
        '---------------------------------------------------------------------------------------------------
        'clears all unarchived scenarios from memory and resets count and current to zero.  This
        'routine is normally encountered when switching to the complexity editor because it uses a temporary
        'workspace setting.
        '---------------------------------------------------------------------------------------------------
        Dim ScenarioNum As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Releases entries from the count down to 1. The array keeps its size and entry 0 is not
        ' touched.
        For ScenarioNum = mvarNumScenarios To 1 Step -1
            mvarScenario(ScenarioNum) = Nothing
        Next ScenarioNum

        ' Reset other properties
        mvarNumScenarios = 0
        ' "None" marks that no scenario is current.
        mvarCurrentPathName = "None"
        mvarCurrentNumber = 0
        InitialScenarioNum = 0

    End Sub
    '---------------------------------------------------------------------------------------------------
    Friend Sub BuildParentData(ByRef ScenarioIndex As Integer, Optional ByRef BuildDataForThisScenario As Boolean = False)
        '---------------------------------------------------------------------------------------------------
        'This routine finds the incoming and outgoing object data for the specified scenario.
        'It starts by reading the incoming/outgoing data from the specified scenario's file.  It then
        'reads the data for the next higher scenario, and so forth until it reaches the root.
        '---------------------------------------------------------------------------------------------------
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ParentPathName As String
        Dim CurPathName As String
        Dim TempStr As String
        Dim LineNum As Integer
        Dim DataPosition As Integer
        Dim LineNumStart As Integer = 1 'starting line number (incoming/outgoing data are first lines)
        Dim KeyWordEnd As Integer = 5 'line is name followed by ";"
        Dim ParentScenarioIndex As Integer
        Dim TempData As String

        NumParentJcts = 0
        ' Resetting the counts to 0 discards the previous scenario's parent data. The arrays are
        ' resized to indices 0 and 1.
        ReDim mvarParentJctTags(1)
        ReDim mvarParentJctData(1)

        NumParentPipes = 0
        ReDim mvarParentPipeTags(1)
        ReDim mvarParentPipeData(1)

        ' With BuildDataForThisScenario set, the walk includes the scenario itself. Otherwise it
        ' starts at its parent path.
        If BuildDataForThisScenario Then
            ParentPathName = Scenario(ScenarioIndex).FullPath
        Else
            ParentPathName = Scenario(ScenarioIndex).Parent
        End If

        'get name of the parent's parent
        GetStringData(ParentPathName, LineNumStart, KeyWordEnd, TempStr, DataPosition, True)
        CurPathName = TempStr

        ' DataPosition is an Integer, so the loop runs while it is 0.
        Do Until DataPosition
            ParentScenarioIndex = GetScenarioIndex(CurPathName) 'get index for current scenario

            ' An unknown path ends the walk, and data merged so far is kept.
            If ParentScenarioIndex = 0 Then
                Exit Sub
            End If

            With Scenario(ParentScenarioIndex)
                'merge the parent's parents data with my data (parent's data takes precedence)

                For LineNum = 0 To .NumScenarioJcts - 1
                    TempData = .ScenarioJctListData(LineNum, False)
                    ' 1 merges junction data and 2 merges pipe data. Both lists are read from
                    ' index 0.
                    Call MergeData(1, TempData)
                Next LineNum

                Dim LoopNum As Integer
                For LoopNum = 0 To .NumScenarioPipes - 1
                    TempData = .ScenarioPipeListData(LoopNum, False)
                    Call MergeData(2, TempData)
                Next LoopNum
            End With

            ' get name of the parent's parent
            GetStringData(ParentPathName, LineNumStart, KeyWordEnd, TempStr, DataPosition, True)
            ' Each pass appends the next TempStr after the separator, so lookups use an ever
            ' longer path, e.g. "Base" and then "Base|A".
            CurPathName = CurPathName & ScenarioPathSeparator & TempStr
        Loop

    End Sub

    ' Object kinds MergeData and FindParentArrayIndex take: 1 junctions, 2 pipes.
    Private Enum ComponentType
        JCT = 1
        PIPE = 2
    End Enum

    Private Sub MergeData(ByRef ObjType As Integer, ByRef DataString As String)

        If GlobalDeclarations.EXE_Mode Then
            ' Errors are skipped only in EXE mode; otherwise they reach the caller.
            On Error Resume Next
        End If

        Dim ParentData As String
        Dim iArrayIndex As Integer
        Dim lObjectTag As Integer

        If DataString.StartsWith("DELETED") Then
            '   the parent object data has been deleted

            '   get the object tag
            lObjectTag = ComponentData.GetObjTag(ObjType, DataString)
            iArrayIndex = Me.FindParentArrayIndex(ObjType, lObjectTag)
            ' An index of zero means the tag is not cached, so there is nothing to remove.
            If iArrayIndex > 0 Then
                '   replace the current deleted cell with the last one
                If ObjType = ComponentType.JCT Then
                    ' The last entry is moved into the freed slot so the arrays stay packed
                    ' without shifting, but order is not kept. With 5 junctions, deleting slot 2
                    ' copies slot 5 into 2 and trims to 4.
                    mvarParentJctTags(iArrayIndex) = mvarParentJctTags(NumParentJcts)
                    mvarParentJctData(iArrayIndex) = mvarParentJctData(NumParentJcts)
                    NumParentJcts = NumParentJcts - 1
                    ReDim Preserve mvarParentJctTags(NumParentJcts)
                    ReDim Preserve mvarParentJctData(NumParentJcts)
                Else
                    If ObjType = ComponentType.PIPE Then
                        mvarParentPipeTags(iArrayIndex) = mvarParentPipeTags(NumParentPipes)
                        mvarParentPipeData(iArrayIndex) = mvarParentPipeData(NumParentPipes)
                        NumParentPipes = NumParentPipes - 1
                        ReDim Preserve mvarParentPipeTags(NumParentPipes)
                        ReDim Preserve mvarParentPipeData(NumParentPipes)
                    End If
                End If
            End If

        Else
            lObjectTag = ComponentData.GetObjTag(ObjType, DataString)
            iArrayIndex = Me.FindParentArrayIndex(ObjType, lObjectTag)
            If iArrayIndex = 0 Then
                '   this object does not exist in the parent project
                If ObjType = ComponentType.JCT Then
                    ' The count is raised before the ReDim so the new last slot exists when it is
                    ' written.
                    NumParentJcts = NumParentJcts + 1
                    ReDim Preserve mvarParentJctTags(NumParentJcts)
                    ReDim Preserve mvarParentJctData(NumParentJcts)
                    mvarParentJctTags(NumParentJcts) = lObjectTag
                    mvarParentJctData(NumParentJcts) = DataString
                ElseIf ObjType = ComponentType.PIPE Then
                    NumParentPipes = NumParentPipes + 1
                    ReDim Preserve mvarParentPipeTags(NumParentPipes)
                    ReDim Preserve mvarParentPipeData(NumParentPipes)
                    mvarParentPipeTags(NumParentPipes) = lObjectTag
                    mvarParentPipeData(NumParentPipes) = DataString
                End If


            Else
                If ObjType = ComponentType.JCT Then
                    ' The cached entry is overwritten with the merged result, so a later string
                    ' for the same tag merges onto that result.
                    ParentData = mvarParentJctData(iArrayIndex)
                    mvarParentJctData(iArrayIndex) = BuildJctScenarioData(1, ParentData, DataString, "")

                ElseIf ObjType = ComponentType.PIPE Then
                    '   qualify this data value with the scenario name for every exception
                    '   that it contains
                    ParentData = mvarParentPipeData(iArrayIndex)
                    mvarParentPipeData(iArrayIndex) = BuildPipeScenarioData(1, ParentData, DataString, "", False, GlobalDeclarations.appNumbers.appNumberCurrent, 0)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns a dictionary containing the siblings to the active scenario as a key/value pair with 
    ''' the key containing the numeric scenario index and the value containing the full path scenario name.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetScenarioSiblingsDictionary(ByVal ReturnFullPathNames As Boolean) As Dictionary(Of Integer, String)
        GetScenarioSiblingsDictionary = New Dictionary(Of Integer, String)
        ' Keys are array indexes, which shift after DeleteScenario, so the dictionary is valid
        ' only until the next delete.
        Dim iBasisScenario As Integer = ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName)
        Dim iParent As Integer = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(iBasisScenario).Parent)

        ' A scenario with no resolvable parent, such as the base scenario, yields an empty
        ' dictionary.
        If iParent > 0 Then
            'Gather siblings of basis scenario
            Dim sParentScenarioFullPathName As String = ScenarioMgr.Scenario(iParent).FullPath
            For iScen As Integer = 1 To ScenarioMgr.NumScenarios
                If ScenarioMgr.Scenario(iScen).Parent = sParentScenarioFullPathName AndAlso
                    iScen <> iBasisScenario Then
                    GetScenarioSiblingsDictionary.Add(iScen, If(ReturnFullPathNames, ScenarioMgr.Scenario(iScen).FullPath, ScenarioMgr.Scenario(iScen).Name))
                End If
            Next iScen
        End If
    End Function


    ''' <summary>
    ''' Returns a dictionary of the siblings to the basis scenario.
    ''' </summary>
    ''' <param name="iBasisScenario">The index of the basis scenario for which to derive the "family"</param>
    ''' <returns>A dictionary of the siblings to the basis scenario with keys FullPath, Name</returns>
    ''' <remarks></remarks>
    Friend Function GetScenarioSiblingsDictionary(ByVal iBasisScenario As String, ByVal ReturnFullPathNames As Boolean) As Dictionary(Of Integer, String)
        GetScenarioSiblingsDictionary = New Dictionary(Of Integer, String)
        ' iBasisScenario is declared as String and relies on the implicit conversions allowed by
        ' Option Strict Off when it is used as an index.
        Dim iParent As Integer = ScenarioMgr.GetScenarioIndex(ScenarioMgr.Scenario(iBasisScenario).Parent)
        If iParent > 0 Then
            'Gather siblings of basis scenario
            Dim sParentScenarioFullPathName As String = ScenarioMgr.Scenario(iParent).FullPath
            For iScen As Integer = 1 To ScenarioMgr.NumScenarios
                If ScenarioMgr.Scenario(iScen).Parent = sParentScenarioFullPathName AndAlso
                    iScen <> iBasisScenario Then
                    GetScenarioSiblingsDictionary.Add(iScen, If(ReturnFullPathNames, ScenarioMgr.Scenario(iScen).FullPath, ScenarioMgr.Scenario(iScen).Name))
                End If
            Next iScen
        End If

    End Function

    'Protect the common call to clear prior to Transient Results Solve. It is called by the Trans Solution Control form
    ' and is being added to Optimization solve.
    Friend Sub ClearScenarioPipeJctTotalDoneFlags()
        For i As Integer = 1 To NumScenarios
            mvarScenario(i).ScenarioPipeJctTotalDone = False
        Next
    End Sub

    Friend Sub ClearScenarioUDTsDoneFlags()
        For i As Integer = 1 To NumScenarios
            mvarScenario(i).ScenarioUDTslDone = False
        Next
    End Sub
End Class
