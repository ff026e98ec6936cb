' Maintains the scenario collection: 1-based arrays holding the scenarios and their output display
' order, a name-to-index dictionary, and a parent-to-descendants dictionary. Deleting a scenario
' closes the gap in the array, rewrites both dictionaries, and asks other registries to renumber
' their index-based references. Loading a scenario clears the workspace, calls SetScenario, and
' then refreshes the forms, layers and color map, or falls back to the previous or base scenario.
' Disconnected copies are cloned from the current scenario between paired solver-value transfers.
' Recursive walks visit a parent before its children to convert junction data and to rebuild
' scenario groups. When EXE_Mode is True, most methods turn on On Error Resume Next, so a failing
' statement is skipped rather than raised.
Option Strict Off
Option Explicit On

Imports GlobalDeclarations
Imports CodeBase.CommonStrings
Imports CodeBase.Workspace_Mod

Partial Friend Class ScenarioManager
    
    Friend Enum outscenNameEnum
        outscenNameShort
        outscenNameFullPath
    End Enum

    Friend Enum outscenDispCurrentEnum
        outscenDispCurrentFirst
        outscenDispCurrentInOrder
        outscenDispCurrentBoth
    End Enum

#Region " Delete, Move, and Copy Scenarios "
    ''' <summary>
    ''' Linear search of the parent tag array for the given object type, returning the first
    ''' matching position. For example, with junction tags (1)=7 and (2)=12, ObjTag 12 returns 2. It
    ''' returns 0 when there is no match or when ObjType is neither a junction nor a pipe.
    ''' </summary>
    Friend Function FindParentArrayIndex(ByRef ObjType As Integer, ByRef ObjTag As Integer) As Integer

        Dim i As Integer
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' Zero is the not-found value because the parent arrays are searched from index 1.
        FindParentArrayIndex = 0

        If ObjType = ComponentData.objtypesEnum.objtypeJunction Then
            For i = 1 To NumParentJcts
                If mvarParentJctTags(i) = ObjTag Then
                    FindParentArrayIndex = i
                    Exit For
                End If
            Next i
        ElseIf ObjType = ComponentData.objtypesEnum.objtypePipe Then
            For i = 1 To NumParentPipes
                If mvarParentPipeTags(i) = ObjTag Then
                    FindParentArrayIndex = i
                    Exit For
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' Order matters here. Path-keyed registers are cleaned first. The array is then compacted and
    ''' the dictionaries are rewritten while mvarNumScenarios still holds the old count. Only then
    ''' is the count reduced, the index-based registries shifted, and the output order recomputed.
    ''' </summary>
    Friend Sub DeleteScenario(ByRef ScenarioPathName As String)
        '********************************************************************************************************
        'Description: Deletes the scen. data from the data structure..
        '
        'Parameters: ScenarioPathName - Full path of the scenario to delete
        '********************************************************************************************************
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim i As Integer
        Dim ScenarioID As Integer
        ' An unknown path gives index 0, so deleting it does nothing.
        ScenarioID = GetScenarioIndex(ScenarioPathName)
        If ScenarioID = 0 Then Exit Sub

        'Remove data associated with scenario
        ComponentData.PipeTagRegister.RemoveAllTagsForScenario(ScenarioPathName)
        ' These cleanups take the scenario path rather than its index, so they are unaffected by
        ' the renumbering that follows.
        ComponentData.JctTagRegister.RemoveAllTagsForScenario(ScenarioPathName)
        ComponentData.AnnotationMgr.RemoveAllReferenceToScenario(ScenarioPathName)

        ' Slides every later scenario down one slot. With 4 scenarios and ScenarioID 2, slots 2
        ' and 3 receive old 3 and 4, and slot 4 still holds old 4 until it is cleared below.
        For i = ScenarioID To mvarNumScenarios - 1
            mvarScenario(i) = mvarScenario(i + 1)
        Next i

        'Remove the scenario from dictionary
        RemoveScenarioFromDictionary(ScenarioID, ScenarioPathName)

        'Close data structure for last scenario.
        mvarScenario(mvarNumScenarios) = Nothing
        ' The duplicated last slot is released before the count drops, and ReDim Preserve then
        ' trims the array to the new upper bound.
        mvarNumScenarios -= 1
        'delete array member
        ReDim Preserve mvarScenario(mvarNumScenarios)

        'Update Raw Data References and possibly shift them.
        ComponentData.RawDataManager.DeleteAndShiftScenarioReferences(ScenarioID)
        ' Both registries are told which index vanished so their scenario references can be
        ' dropped and renumbered. For example, deleting 2 makes old 3 refer to 2.
        ComponentData.GroupMasterRegistry.DeleteAndShiftScenario(ScenarioID)
        'cleanup necessary pipe and jct tag stuff occur on save.

        UpdateScenarioOutputOrder()
    End Sub

    ''' <summary>
    ''' Called after the array shift but before the count is reduced, so positions up to
    ''' mvarNumScenarios - 1 hold the compacted scenarios. Their name-to-index entries are rewritten
    ''' starting one below the deleted position. The deleted path is then removed as a key, from
    ''' every descendant list, and as a hierarchy key of its own.
    ''' </summary>
    Private Sub RemoveScenarioFromDictionary(ByVal BeginIndex As Integer, ByVal DeleteScenarioName As String)
        'Update Scenario Name/Index pairs
        Dim iScenario As Integer
        For iScenario = BeginIndex - 1 To mvarNumScenarios - 1
            mvarScenarioNameIndexDictionary(mvarScenario(iScenario).FullPath) = iScenario
        Next
        mvarScenarioNameIndexDictionary.Remove(DeleteScenarioName)

        ' Only the list contents change inside this loop, never the dictionary keys, so
        ' enumerating Keys is not disturbed.
        For Each sParent As String In mvarScenarioHierarchyDictionary.Keys
            If mvarScenarioHierarchyDictionary(sParent).Contains(DeleteScenarioName) Then mvarScenarioHierarchyDictionary(sParent).Remove(DeleteScenarioName)
        Next
        mvarScenarioHierarchyDictionary.Remove(DeleteScenarioName)
    End Sub

    ''' <summary>
    ''' Moves a scenario's dictionary entries to a new name. The index entry is replaced only when
    ''' oldName is present. In each descendant list, oldName is removed and newName is appended at
    ''' the end, so list order can change.
    ''' </summary>
    Private Sub RenameScenarioDictionaryName(ByVal iScen As Integer, ByVal oldName As String, ByVal newName As String)
        If mvarScenarioNameIndexDictionary.ContainsKey(oldName) Then
            mvarScenarioNameIndexDictionary.Remove(oldName)
            mvarScenarioNameIndexDictionary.Add(newName, iScen)
        End If

        For Each sParent As String In mvarScenarioHierarchyDictionary.Keys
            If mvarScenarioHierarchyDictionary(sParent).Contains(oldName) Then
                mvarScenarioHierarchyDictionary(sParent).Remove(oldName)
                mvarScenarioHierarchyDictionary(sParent).Add(newName)
            End If
        Next

        ' Requires oldName to be a key in the hierarchy dictionary, because the Dictionary indexer
        ' throws otherwise. Its descendant list is carried over unchanged under newName.
        Dim lList As List(Of String) = mvarScenarioHierarchyDictionary(oldName)
        mvarScenarioHierarchyDictionary.Remove(oldName)
        mvarScenarioHierarchyDictionary.Add(newName, lList)

    End Sub

    ''' <summary>
    ''' Looks up CheckPathName's descendant list and tests whether ScenarioPathName is in it. If
    ''' CheckPathName is not a key, the lookup throws; under On Error Resume Next the function then
    ''' keeps its default value of False.
    ''' </summary>
    Friend Function IsScenarioADescendantOf(ByVal ScenarioPathName As String, ByVal CheckPathName As String) As Boolean
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        IsScenarioADescendantOf = mvarScenarioHierarchyDictionary(CheckPathName).Contains(ScenarioPathName)

    End Function

#End Region

#Region " Load Scenario "

    ''' <summary>
    ''' Clears every scenario-specific view and calls SetScenario. A fluid-update error in the base
    ''' scenario causes a reload of scenario 1. Any other error text causes a message and a fallback
    ''' load. On success the input form, locks, layers, color map and status bar are refreshed.
    ''' ScenarioPathName is ByRef, so the caller's variable receives the path actually loaded.
    ''' </summary>
    Friend Sub LoadNewScenario(ByRef ScenarioPathName As String, Optional ByVal LoadLast As Boolean = False, Optional ByVal LoadWkspObjsOnly As Boolean = False)
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim ReadResult As String
        Dim msg As String
        Dim ColorMapLayerID As Integer

        'If loading the last scenario then get scenario full path from last scenario variable
        If LoadLast = True Then
            ' With LoadLast, the incoming path is ignored and replaced by mvarLastScenario, so
            ' callers may pass an empty string. An empty last scenario means there is nothing to
            ' reload.
            If EmptyString(mvarLastScenario) Then Exit Sub
            ScenarioPathName = mvarLastScenario
            CurrentPathName = ScenarioPathName
        End If

        ' The wait cursor is put back to default on both the error branch and the success branch
        ' below.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Clear Scenario specific objects
        ClearScenarioObjects()

        'Clear output windows
        Graphics.ClearOutputWindows(False, False, False, False, False)

        'clear the diagram
        FORMWorkspace.DiagramWS.RENVEVIAClear()
        'clear the array data and the display grid.
        FORMMDI.WrkspaceObjProps1.HideData()
        ' Resets the properties panel and turns off the color-links toolbar button so nothing from
        ' the previous scenario stays shown.
        FORMMDI.WrkspaceObjProps1.Text = "Properties"
        FORMMDI.WrkspaceObjProps1.Icon = Nothing
        FORMMenus.tb_Optimization_ColorLinks.Checked = False
        FORMMenus.tb_Optimization_ColorLinks.Pressed = False

        'Load Scenario specific objects

        ReadResult = ComponentData.ScenarioMgr.SetScenario(ScenarioPathName)
        ' ModelLoadError is read after SetScenario returns. When it reports a fluid update in the
        ' base scenario, scenario 1 is reloaded, the tree selection is moved there, and this call
        ' exits without the refresh steps.
        If ModelLoadError = ModelLoadErrorEnum.FluidUpdateInBaseScenario Then
            ScenarioPathName = ComponentData.ScenarioMgr.Scenario(1).FullPath
            CurrentPathName = ScenarioPathName
            ComponentData.ScenarioMgr.LoadNewScenario(ScenarioPathName)
            FORMMDI.ScenarioMgrControl1.SetTreeViewSelectImages(ScenarioPathName, True, True)
            Exit Sub
        ElseIf LoadLast = True Then
            ' On a LoadLast reload the caller did not choose this path, so the tree view selection
            ' is moved to match it.
            FORMMDI.ScenarioMgrControl1.SetTreeViewSelectImages(ScenarioPathName, True, True)
        End If

        If Not String.IsNullOrEmpty(ReadResult) Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            msg = "An error occurred loading scenario into " & AFTAppName & "."
            msg = msg & vbNewLine & ReadResult
            ShowMessage(msg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, HelpSource.HelpEnum.helpNone, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

            ' The cancel case is recognised by exact text equality with SetScenario's message. It
            ' reloads the previous scenario through the LoadLast path. Any other failure reloads
            ' the base scenario, unless the failed path is the base itself, which stops the
            ' fallback chain instead of recursing again.
            If ReadResult = "User cancelled scenario loading." And LastScenarioExists() Then
                msg = "The previous will now be loaded."
                ShowMessage(msg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, HelpSource.HelpEnum.helpNone, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

                LoadNewScenario("", True)
            ElseIf ScenarioPathName <> mvarScenario(1).FullPath Then
                msg = "There has been an error loading a scenario. The Base Scenario will now be loaded."
                ShowMessage(msg, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Nothing, HelpSource.HelpEnum.helpNone, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)

                mvarLastScenario = mvarScenario(1).FullPath
                LoadNewScenario(mvarLastScenario, True)
            End If
        Else
            ' The input form is refilled only for a full load and only when the form is not
            ' minimized.
            If Not LoadWkspObjsOnly Then
                If FORMInput.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
                    Call FormInputFillData()
                    Call ArrangeFormInput()
                End If
            End If

            ' A read-only scenario locks every pipe and junction in the workspace.
            If ComponentData.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag Then
                ReadOnlyLockAllObjs()
            End If

            ' A stored layer preset ID above 0 is activated. Otherwise presets are switched off
            ' and the standard pipe and junction layers and text parameters are applied.
            If ComponentData.ScenarioMgr.ActiveScenario.ScenarioLayerPresetID > 0 Then
                FORMMDI.WorkspaceLayers.ActivatePresetByID(ComponentData.ScenarioMgr.ActiveScenario.ScenarioLayerPresetID, True)
            Else
                FORMMDI.WorkspaceLayers.ActivatePresetByID(0, False)
                ApplyPipeAndJunctionLayersStandard()
                LayerApplySelectedTextParameters(ComponentData.objtypesEnum.objtypeBoth, -1)
            End If

            FORMMDI.WorkspaceLayers.UpdateColorMapWarningIcon()

            'if we have a colormap then reapply it and check the visibility
            ColorMapLayerID = FORMMDI.WorkspaceLayers.CurrentColorMapLayerID()
            ' The color map is reapplied only when a color map layer is current and
            ' ColorMapInfoByLayer holds an entry for that layer ID.
            If ColorMapLayerID > 0 Then
                If ColorMapInfoByLayer.ContainsKey(ColorMapLayerID) Then
                    ColorMapInfoByLayer.Item(ColorMapLayerID).ApplyMapOrAnimationToWorkspace(True)
                    FORMMDI.WorkspaceLayers.AnimLayerVisibleCheck()
                End If
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            FORMMDI.UpdateStatusBarObjectInfo(False)
            FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()


        End If
    End Sub

    ''' <summary>
    ''' Sets Locked on every pipe from 1 to MaxPipeIndex and every junction from 1 to MaxJctIndex.
    ''' Already-locked objects are left untouched.
    ''' </summary>
    Private Function ReadOnlyLockAllObjs()

        Dim i As Integer

        For i = 1 To MaxPipeIndex
            If Not PipeObj(i).Locked Then PipeObj(i).Locked = True
        Next i

        For i = 1 To MaxJctIndex
            If Not JctObj(i).Locked Then JctObj(i).Locked = True
        Next i

    End Function

    ''' <summary>
    ''' Returns True only when there is more than one scenario and mvarLastScenario names a scenario
    ''' that still resolves to an index. An empty value or "None" returns False. A stale name, such
    ''' as that of a deleted scenario, is cleared so later checks fail at once.
    ''' </summary>
    Friend Function LastScenarioExists() As Boolean
        If mvarNumScenarios > 1 Then
            If String.IsNullOrEmpty(mvarLastScenario) OrElse mvarLastScenario = "None" Then
                LastScenarioExists = False
            Else
                If GetScenarioIndex(mvarLastScenario) > 0 Then
                    LastScenarioExists = True
                Else
                    LastScenarioExists = False
                    mvarLastScenario = ""
                End If
            End If
        Else
            LastScenarioExists = False
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the ordered output list. First, each scenario's order number is placed into a slot
    ''' table; then the table is compacted so the numbers run 1..n without gaps. Example with 4
    ''' scenarios: orders 3, 0, 1, 5 give slots 1→s3, 3→s1, 5→s4. Compaction moves s1 to 2 and s4 to
    ''' 3, so the output order becomes s3, s1, s4 with a count of 3.
    ''' </summary>
    Friend Sub UpdateScenarioOutputOrder()
        '******************************************************************************
        'Description: This subroutine is called during the copy and delete scenario
        'events. It modifies the output display order for the scenarios based on the
        'deletion of scenarios or adding of scenarios. This ensures a scenario will
        'always have an output order if it has been selected for output and if the
        'output order is less than or equal to the number of loaded scenarios.
        'Parameters: none
        '******************************************************************************

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim MaxOutDispOrder As Integer
        Dim HighestNumberUsed As Integer
        Dim ScenarioOrderNumber() As Integer
        Dim i As Integer, j As Integer

        MaxOutDispOrder = 0
        HighestNumberUsed = 0

        ReDim ScenarioOrderNumber(mvarNumScenarios)

        For i = 1 To mvarNumScenarios
            If mvarScenario(i).OutputDisplayOrder > 0 Then
                ' The slot table starts with mvarNumScenarios slots and grows only for an order
                ' number beyond both that count and the largest seen so far. This keeps it at
                ' least as long as MaxOutDispOrder.
                If mvarScenario(i).OutputDisplayOrder > mvarNumScenarios Then
                    If mvarScenario(i).OutputDisplayOrder > MaxOutDispOrder Then
                        ReDim Preserve ScenarioOrderNumber(mvarScenario(i).OutputDisplayOrder)
                    End If
                End If
                If ScenarioOrderNumber(mvarScenario(i).OutputDisplayOrder) = 0 Then
                    ScenarioOrderNumber(mvarScenario(i).OutputDisplayOrder) = i
                Else
                    'For this case, there should be an error. You can't have two scenarios with the same position in the display order.
                End If
                If mvarScenario(i).OutputDisplayOrder > MaxOutDispOrder Then
                    MaxOutDispOrder = mvarScenario(i).OutputDisplayOrder
                End If
            Else
                ' Zero or negative order numbers are normalised to 0, which means not selected for
                ' output.
                mvarScenario(i).OutputDisplayOrder = 0
            End If
        Next i

        'Find first empty position that has a scenario greater than it to fill
        For i = 1 To MaxOutDispOrder
            ' For each empty slot, the nearest later filled slot is pulled down and that
            ' scenario's OutputDisplayOrder is renumbered. HighestNumberUsed ends as the last
            ' filled position after compaction.
            If ScenarioOrderNumber(i) = 0 Then
                For j = i + 1 To MaxOutDispOrder
                    If ScenarioOrderNumber(j) <> 0 Then 'found one
                        ScenarioOrderNumber(i) = ScenarioOrderNumber(j)
                        mvarScenario(ScenarioOrderNumber(i)).OutputDisplayOrder = i
                        HighestNumberUsed = i
                        ScenarioOrderNumber(j) = 0
                        Exit For
                    End If
                Next j
            Else
                HighestNumberUsed = i
            End If
        Next i

        ' Both output arrays are recreated without Preserve, so the error array starts empty at
        ' the new size.
        mvarNumMSOutputScenarios = HighestNumberUsed
        ReDim mvarMSOutputScenarioOrder(HighestNumberUsed)
        ReDim mvarMSOutputScenarioError(HighestNumberUsed)
        For i = 1 To HighestNumberUsed
            mvarMSOutputScenarioOrder(i) = ScenarioOrderNumber(i)
        Next i

    End Sub

    ''' <summary>
    ''' Appends one scenario to the end of the output order and gives it the next display number and
    ''' the given color. For example, adding scenarios 4 and then 2 after a clear gives orders 1 and
    ''' 2. An index outside 1..mvarNumScenarios adds nothing, but a requested clear still happens.
    ''' </summary>
    Friend Sub AddOutputScenario(ByRef ScenIndex As Integer, ByRef ScenColor As System.Drawing.Color, Optional ByRef ClearFirst As Boolean = False)
        '****************************************************************************************************
        'Description: This routine adds a scenario to the MSOutputScenarioIndex ordered array and updates the
        'output display order indicator for the ScenIndex scenario.
        '
        'Parameters:  ScenIndex - index to the scenario to add
        '             ClearFirst - Set to true to reset data... set as optioinal parameter
        '****************************************************************************************************
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        'Reset flag and pointers
        If ClearFirst = True Then
            mvarNumMSOutputScenarios = 0
            ' After Erase, the ReDim Preserve below recreates the array from an empty state.
            Erase mvarMSOutputScenarioOrder
            Dim i As Integer
            Dim scen As Scenario
            For i = 1 To mvarNumScenarios
                scen = mvarScenario(i)
                scen.OutputDisplayOrder = 0
            Next i

        End If

        If ScenIndex > 0 And ScenIndex <= mvarNumScenarios Then
            mvarNumMSOutputScenarios += 1
            ReDim Preserve mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios)
            ReDim Preserve mvarMSOutputScenarioError(mvarNumMSOutputScenarios)

            mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios) = ScenIndex
            With mvarScenario(ScenIndex)
                .OutputDisplayOrder = mvarNumMSOutputScenarios
                .OutputDisplayColor = ScenColor
            End With
        End If

    End Sub
    ''' <summary>
    ''' Reverse lookup from a scenario index to its position in the output order. With the order s3,
    ''' s1, s4, index 4 returns 3. It returns 0 when the scenario is not selected for output.
    ''' </summary>
    Friend Function GetMSOutputScenarioOrderNumber(LocalScenarioIndex As Integer) As Integer
        Dim i As Integer
        Dim j As Integer = 0

        For i = 1 To mvarNumMSOutputScenarios
            If mvarMSOutputScenarioOrder(i) = LocalScenarioIndex Then
                j = i
                Exit For
            End If
        Next i
        Return j
    End Function
#End Region

#Region " Disconnected Scenario Handling "

    ''' <summary>
    ''' Forwards a group rename to every scenario so each updates its own fluid group references.
    ''' </summary>
    Friend Sub ChangeFluidGroupsOnGroupRename(ByRef OldName As String, ByRef NewName As String)

        Dim i As Integer
        For i = 1 To mvarNumScenarios
            mvarScenario(i).ChangeFluidGroupsOnGroupRename(OldName, NewName)
        Next

    End Sub

    ''' <summary>
    ''' Clones the current scenario into a new disconnected scenario. Before the clone, pipes are
    ''' set through SetPipeSizeToOptimum(False) and solver values are transferred with False. After
    ''' the clone, the same calls run with True. The copy's settings are refreshed from the current
    ''' workspace and its file data is prepared. Finally the current scenario's parent data is
    ''' rebuilt and it is updated, and the parent is optionally reloaded.
    ''' </summary>
    Friend Sub MakeDisconnectedScenario(ByRef NewScenarioName As String,
                                        Optional ByVal MakeReadOnly As Boolean = False,
                                        Optional ByVal ReloadParent As Boolean = True,
                                        Optional ByVal PFAScenario As Boolean = False)
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim returnVal As String
        Dim copiedScenario As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ReadStatus As String

        If IsAutomatedSizingUsedAny() Then
            ' The pipe loop runs only when automated sizing is in use and OptimizeLevel is 4 or
            ' more.
            If Not Optimization_Mod.OptimizationData.OptimizeLevel < 4 Then
                For i = 1 To MaxPipeIndex
                    PipeObj(i).SetPipeSizeToOptimum(False)
                Next i
            End If
        End If

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            GSCManager.TransferSolverValuesToUser(False)
        End If
        If FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeTransientXTS Then
            For j = 1 To MaxJctIndex
                Dim sv As solverValueTypeEnum = GlobalDeclarations.solverValueTypeEnum.solverValueTypeXTS,
                    p1 As Integer = 0
                Call JctObj(j).TransferSolverValuesToUser(sv, p1, False)
            Next j
        End If

        'update the parent scenario before copying it, updating the current scenario
        'will update the scenario that is disconnected
        mvarScenario(mvarCurrentNumber).UpdateScenario(True, True)

        'copy the currently active scenario
        ' Add " (*)" to show the scenario is disconnected
        If NewScenarioName.IndexOf(DisconnectedScenarioTag) = -1 And PFAScenario = False Then
            ' The tag is appended only when the name does not already contain it and the copy is
            ' not a PFA scenario. A tagged name is never doubled, and PFA copies keep the name as
            ' given.
            NewScenarioName &= DisconnectedScenarioTag
        End If
        returnVal = mvarCurrentPathName
        ' CloneScenario is given the current index negated and returns the index of the new
        ' scenario. That index is used for every change below.
        copiedScenario = CloneScenario(-mvarCurrentNumber, returnVal, False, NewScenarioName)

        'Make the new scenario disconnected
        With mvarScenario(copiedScenario)
            ' ReadOnlyScenarioFlag is set to 1 only on request; otherwise the value from the clone
            ' stays.
            .DisconnectedFlag = True
            If MakeReadOnly Then .ReadOnlyScenarioFlag = 1
            'reset flags to workspace defaults
            'Note that we load defaults only for disconnected scenarios
            If PFAScenario Then
                .ScenarioTypeFlag = ScenarioTypeFlagEnum.PFAScenarioFlag
            End If
            .UpdateCurrentScenarioSysProps(True)
            .UpdateCurrentScenarioSettings(True)
            .UpdateCurrentScenarioOutputData(True)
            .UpdateCurrentScenarioTransientControl(True)
            .UpdateCurrentScenarioVRControl(True)

            'not generally want to load workspace defaults for these non-disconnected scenarios but
            'we want current values, possibly modified by optimization
            If IsAutomatedSizingUsedAny() Then .UpdateCurrentScenarioOptCtrl(True)

            .UpdateCurrentScenarioCostSettings(True)
            .UpdateCurrentScenarioGSCCtrl(True)

            'We don't want the disconnected scenario to change
            'the Excel export settings so we have to force it here
            .UpdateCurrentScenarioExcelExportApplyInfo(True)

            'We don't want the disconnected scenario to change our BackGroundDB Connections
            .UpdateCurrentScenarioDBConnections(True)

            'update the scenario before it is saved, the scenario is saved with an update
            'so no update (False) is recorded. Same data saved in different manner.
            .UpdateCurrentScenarioGroups(False)
            .GetDataToWriteToFile(False, True)

            If PFAScenario Then
                ' PFA copies have all their archives cleared after their file data is prepared.
                .ClearAllArchives()
            End If
        End With

        ' Mirrors the block before the clone, passing True where that block passed False.
        If IsAutomatedSizingUsedAny() Then
            If Not Optimization_Mod.OptimizationData.OptimizeLevel < 4 Then
                For i = 1 To MaxPipeIndex
                    PipeObj(i).SetPipeSizeToOptimum(True)
                Next i
            End If
        End If
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            GSCManager.TransferSolverValuesToUser(True)
        End If
        If FORMMDI.AnalysisType = GlobalDeclarations.analysisTypeEnum.analysisTypeTransientXTS Then
            For j = 1 To MaxJctIndex
                Dim sv As solverValueTypeEnum = GlobalDeclarations.solverValueTypeEnum.solverValueTypeXTS,
                    p1 As Integer = 0
                Call JctObj(j).TransferSolverValuesToUser(sv, p1, True)
            Next j
        End If
        ' Runs after the True transfers, so the still-current scenario's parent data and stored
        ' state are rebuilt from the workspace as it is now.
        ComponentData.ScenarioMgr.BuildParentData(mvarCurrentNumber, False)
        mvarScenario(mvarCurrentNumber).UpdateScenario(True, True)

        ' Reloading clears the workspace objects and sets the current scenario again. The returned
        ' status is not examined here.
        If ReloadParent Then
            ClearScenarioObjects()
            ReadStatus = ComponentData.ScenarioMgr.SetScenario(mvarCurrentPathName)
        End If

        ' Marks the model as unsaved with output erasure required, and flags graph data as not
        ' loaded.
        ModelSavedFlag = GlobalDeclarations.ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
        FORMGraphData.GraphDataLoaded = False

    End Sub

    ''' <summary>
    ''' Resets the parent junction count and starts a depth-first conversion at scenario 1, the root
    ''' of the parent tree.
    ''' </summary>
    Private Sub ConvertJctInAllScenarios()
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        NumParentJcts = 0
        'loop through all scenarios
        Call ConvertJctRecursive(1)
    End Sub

    ''' <summary>
    ''' Depth-first walk: builds this scenario's parent pipe and junction data, converts its
    ''' junctions, and then recurses into every scenario whose Parent equals this path. A child is
    ''' visited only after its parent has been converted. Scenario 1 is never taken as a child.
    ''' </summary>
    Private Sub ConvertJctRecursive(ByRef StartSenarioIndex As Integer)
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim FullPath As String
        Dim i As Integer

        FullPath = mvarScenario(StartSenarioIndex).FullPath

        'start with a project file that has no junction data
        If MaxJctIndex = 0 Then ReDim JctObj(0)
        ' With no junctions, JctObj is sized to slot 0 only, so slot 0 can be assigned. Slot 0
        ' receives a fresh CJctCommon on every visit.
        JctObj(0) = Nothing
        JctObj(0) = New CJctCommon()
        'gets parent junctions AND Pipes
        BuildParentData(StartSenarioIndex, False) 'get parent junction list for this scenario
        mvarScenario(StartSenarioIndex).ConvertJctsInScenario()
        'iteratively find children of the startscenario and call this recursively to populate the children

        For i = 2 To mvarNumScenarios
            If mvarScenario(i).Parent = FullPath Then
                ConvertJctRecursive(i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reads the leading comma-separated integers of one junction data line; GetIntegerData
    ''' advances NextPosn past each field. Only property type 10 is examined: its tag, junction type
    ''' and field number decide whether the line is still in the unconverted layout. DataString is
    ''' replaced in place, and DataWasConverted reports whether that happened.
    ''' </summary>
    Friend Sub ConvertJctDataLine(ByRef ParentString As String, ByRef DataString As String, ByRef DataWasConverted As Boolean)
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim JctTag As Integer
        Dim TmpString As String
        Dim NextPosn As Integer
        Dim SeperatorType As sepTypeEnum
        Dim PropertyType As Integer
        Dim FieldNumber As Integer
        Dim JctType As Integer
        Dim LenProperties As Integer
        Dim IsConverting As Boolean
        Dim IsDeleted As Boolean

        SeperatorType = sepTypeEnum.sepTypeComma
        NextPosn = 1
        IsConverting = False
        IsDeleted = False

        If DataString.StartsWith("DELETED") Then  'Is this an old compatible deleted object
            'skip to the properties
            IsDeleted = True
            ' The "DELETED" prefix and its comma take eight characters, so parsing resumes at
            ' position 9. For example, "DELETED,10,25,1,0,..." yields type 10, tag 25, junction
            ' type 1 and field 0, which is a conversion case.
            NextPosn = 9
        End If

        Call GetIntegerData(DataString, NextPosn,
                            SeperatorType, PropertyType, LenProperties)

        If PropertyType = 10 Then
            'get the non-null object Tag
            Call GetIntegerData(DataString, NextPosn,
                                SeperatorType, JctTag, LenProperties)
            Call GetIntegerData(DataString, NextPosn,
                                SeperatorType, JctType, LenProperties)
            Call GetIntegerData(DataString, NextPosn,
                                SeperatorType, FieldNumber, LenProperties)
            'Check if this converted
            If JctType = 1 Or JctType = 11 Then 'regular junction
                ' Junction types 1 and 11 need conversion only when the field number is 0. Types 6
                ' and 16 need it when the field number is 1 or less. Every other type is left
                ' unchanged.
                If (FieldNumber = 0) Then ' non-converted junction!
                    IsConverting = True
                End If
            ElseIf JctType = 6 Or JctType = 16 Then 'reducer
                If FieldNumber <= 1 Then 'non-converted reducer
                    IsConverting = True
                End If
            End If
        End If

        If IsConverting Then
            If Not IsDeleted Then
                ' A live line is rebuilt from the parent line by BuildJctScenarioData.
                TmpString = BuildJctScenarioData(1, ParentString, DataString, "")
            Else
                ' A deleted line keeps its DELETED prefix. Its property type comes from the first
                ' field of ParentString, and the parsed tag, type and field number are written
                ' back. The rest of the original line is taken from the fifth comma onward.
                NextPosn = 1
                Call GetIntegerData(ParentString, NextPosn, SeperatorType, PropertyType, LenProperties)

                NextPosn = GetPosOfNthCharacter(DataString, ",", 5)
                TmpString = "DELETED," & ToSTR(PropertyType) & "," & ToSTR(JctTag) & "," & ToSTR(JctType) & "," & ToSTR(FieldNumber) & RightX(DataString, NextPosn - 1)
            End If
            DataString = TmpString
            DataWasConverted = True
        Else
            DataWasConverted = False
        End If

    End Sub

    ''' <summary>
    ''' Forwards a junction tag change to every scenario's stored differences. Parent data and pipes
    ''' are left unchanged.
    ''' </summary>
    Friend Sub ChangeJctDeltaTags(ByRef OldTagValue As Integer, ByRef NewTagValue As Integer)
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim i As Integer

        'go through all scenarios
        For i = 1 To mvarNumScenarios
            Call mvarScenario(i).ChangeJctDeltaTags(OldTagValue, NewTagValue)
        Next i

        'this does not affect parent or pipe
    End Sub

    ''' <summary>
    ''' Rebuilds group membership down the parent tree. A parent index of 0 marks the root: it
    ''' copies the workspace groups and re-registers all of them in a freshly cleared
    ''' GroupMasterRegistry. Any other scenario copies its parent's groups and adds its own index to
    ''' each matching registry entry. The method then recurses into every child.
    ''' </summary>
    Private Sub SetupScenarioGroupsRecursive(ByVal StartingSceanarioIndex As Integer, ByVal ParentScnearioIndex As Integer)
        '***************************************************************************************
        'Description: Recursively finds all scenarios that are children of other scenarios
        '***************************************************************************************
        Dim result As Boolean
        Dim i As Integer
        If ParentScnearioIndex = 0 Then
            mvarScenario(StartingSceanarioIndex).ClearAllScenarioGroups()
            For i = 1 To ComponentData.WkspGroups.NumGroups
                mvarScenario(StartingSceanarioIndex).AddScenarioGroup(ComponentData.WkspGroups(i))
            Next i
            mvarScenario(StartingSceanarioIndex).AdjustScenarioGroups()
            ComponentData.GroupMasterRegistry.ClearAllGroups()
            'Update the group master map
            For i = 1 To ComponentData.WkspGroups.NumGroups
                result = ComponentData.GroupMasterRegistry.AddGroup(ComponentData.WkspGroups(i).GroupName, ComponentData.WkspGroups(i).GroupType, True)
            Next i
        Else
            mvarScenario(StartingSceanarioIndex).ClearAllScenarioGroups()
            For i = 1 To mvarScenario(ParentScnearioIndex).NumScenarioGroups
                mvarScenario(StartingSceanarioIndex).AddScenarioGroup(mvarScenario(ParentScnearioIndex).ScenarioGroup(i))
            Next i
            mvarScenario(StartingSceanarioIndex).AdjustScenarioGroups()
            Dim nameIndex As Integer
            For i = 1 To mvarScenario(StartingSceanarioIndex).NumScenarioGroups
                nameIndex = ComponentData.GroupMasterRegistry.GetGroupNameIndex(mvarScenario(StartingSceanarioIndex).ScenarioGroup(i).GroupName, mvarScenario(StartingSceanarioIndex).ScenarioGroup(i).GroupType)
                ' Groups not found in the master registry, giving index 0, are skipped.
                If nameIndex > 0 Then
                    ComponentData.GroupMasterRegistry(nameIndex).AddScenario(StartingSceanarioIndex)
                End If
            Next
        End If


        'loop through remaining scenarios and see if any other scenario has
        'the ThatScenario as a parent
        For i = 1 To mvarNumScenarios
            ' The i <> StartingSceanarioIndex test stops a scenario whose Parent equals its own
            ' path from recursing into itself.
            If mvarScenario(i).Parent = mvarScenario(StartingSceanarioIndex).FullPath And i <> StartingSceanarioIndex Then   'new child so do all the stuff required for marking on its children
                SetupScenarioGroupsRecursive(i, StartingSceanarioIndex)
            End If
        Next i
    End Sub


#End Region

End Class
