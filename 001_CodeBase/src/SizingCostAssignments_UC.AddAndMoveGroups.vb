' Runs the group menus of the sizing and cost assignment grid: building the group-name context
' menu, adding, renaming and deleting groups, and moving grid rows between groups. The field
' GroupNameListUse is set before UpdateGroupNameMenuList fills mGroupNameList, and
' mGroupNameList_ItemClicked later reads the same field to choose rename, delete or move. Pipes
' use one common size group type, while pumps and control valves keep three parallel groups
' (material, installation, maintenance) under one name, so add and rename repeat their work for
' the two extra types. Moving selected rows calls MoveObjToNewGroup once per row, with
' StatusUpdateQueued holding back per-row status refreshes until the batch ends.
Imports System.Linq
Imports System.Windows.Forms

Partial Friend Class SizingCostAssignments_UC
    Inherits System.Windows.Forms.UserControl

    Public WithEvents BTN_EditGrouping As System.Windows.Forms.Button
    ''' <summary>
    ''' Context menu listing group names for the active object type, filled by
    ''' UpdateGroupNameMenuList and handled by mGroupNameList_ItemClicked.
    ''' </summary>
    Friend WithEvents mGroupNameList As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' Records what the group-name menu is currently for (rename, delete or move). It must be set
    ''' before UpdateGroupNameMenuList runs, because the trailing items depend on it, and
    ''' mGroupNameList_ItemClicked reads it to pick its action.
    ''' </summary>
    Dim GroupNameListUse As groupNameListUseType
    ''' <summary>
    ''' True while MoveSelectedObjToNewGroup works through a batch of rows. MoveObjToNewGroup then
    ''' skips its own SetOptControlStatus call, and the batch refreshes the status once at the end.
    ''' </summary>
    Dim StatusUpdateQueued As Boolean

    'Updates the group name list, listing all group names for the current sizing type
    '------------------------------------------------------------------------------------------------
    Private Sub UpdateGroupNameMenuList()
        ' Builds the menu items from the workspace group list, keeping only groups of the type
        ' that matches the active object type.
        Dim i As Integer
        Dim GroupType As CGroup.grouptypeEnum

        ' Pumps and control valves list only their material group type, since their installation
        ' and maintenance groups share the same names.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                GroupType = CGroup.grouptypeEnum.grouptypeCommonSize
            Case sizecostTypeEnum.sizecostPumps
                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
        End Select

        With mGroupNameList
            ' Clearing first means repeated calls never stack old entries.
            .Items.Clear()
            ' Workspace groups are read by 1-based index up to NumGroups.
            For i = 1 To WkspGroups.NumGroups
                If WkspGroups.Item(i).GroupType = GroupType Then
                    .Items.Add(WkspGroups.Item(i).GroupName)
                    ' Each item's Name is set to the group name so handlers can find the group by
                    ' Name as well as by Text.
                    .Items(.Items.Count - 1).Name = WkspGroups.Item(i).GroupName
                End If
            Next i

            ' Adds a trailing item after the group names that depends on the menu's use: "Delete
            ' All" for delete, "Not in Group" for move, and nothing for rename.
            Select Case GroupNameListUse
                Case groupNameListUseType.Delete
                    .Items.Add("-")
                    .Items.Add("Delete All")
                    .Items(.Items.Count - 1).Name = "Delete All"
                Case groupNameListUseType.MoveTo
                    .Items.Add(New System.Windows.Forms.ToolStripSeparator())
                    ' The "Not in Group" item's Name is what MoveSelectedObjToNewGroup later
                    ' searches for among the grid header texts.
                    .Items.Add("Not in Group")
                    .Items(.Items.Count - 1).Name = "Not in Group"
            End Select
        End With
        FORMSizingPanel.CheckForEnableUndo()
    End Sub

    Private Sub PIC_EditGrouping_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Forwards the picture click to the button handler so both controls act the same way.
        Me.BTN_EditGrouping_Click(Me.BTN_EditGrouping, New System.EventArgs)
    End Sub

    Private Sub mGroupNameList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        Dim NewGroupNameSubstr As String

        ' GroupNameListUse picks the action. When groupEditMenuIsSingleCSG is set, the group name
        ' comes from the grid header under the mouse instead of the clicked item, which is why e
        ' may be Nothing on that path.
        Select Case GroupNameListUse
            Case groupNameListUseType.Rename
                If groupEditMenuIsSingleCSG = True Then
                    ' In a single-group sort the sorted column's header carries four leading
                    ' spaces, so those four characters are skipped. For example, "    Group2"
                    ' becomes "Group2".
                    NewGroupNameSubstr = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol).Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                Else
                    NewGroupNameSubstr = e.ClickedItem.Name
                End If
                RenameCommonSizeOrMaxCostGroup(NewGroupNameSubstr)

            Case groupNameListUseType.Delete
                If groupEditMenuIsSingleCSG = True Then
                    NewGroupNameSubstr = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol).Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                Else
                    ' For group items Text and Name hold the same string, because
                    ' UpdateGroupNameMenuList sets Name from the group name.
                    NewGroupNameSubstr = e.ClickedItem.Text
                End If
                DeleteGroup(NewGroupNameSubstr)
                ' Deleting a group changes the count of design variables, so the displayed count
                ' is refreshed.
                UpdateDisplayedNumDesignVariables()

            Case groupNameListUseType.MoveTo
                ' The clicked item's Name is a group name or "Not in Group". It is matched against
                ' header text to find the target column.
                MoveSelectedObjToNewGroup(e.ClickedItem.Name)
                GRD_SizeCostAssignments.Refresh()
        End Select
        ShowHidePlaceButtons()
        ' Clears the flag that BTN_MoveSelected_Click set while the menu was open, so the next
        ' grid click is handled again.
        ignoreNextGridClick = False
    End Sub

    'Adds a new group to the project
    '-------------------------------------------------------------------
    Private Function AddNewGroup(ByRef LocalActiveSizeCostObjType As sizecostTypeEnum) As Boolean
        ' Prompts for a name and adds the group, asking again until the name is accepted or the
        ' dialog is cancelled. Returns False only on cancel, and otherwise True once the group
        ' exists.
        Dim GroupType As CGroup.grouptypeEnum
        Dim NewGroupName As String
        Dim AddResult As Boolean

        ' In EXE_Mode, runtime errors in the rest of this function are passed over rather than
        ' raised.
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        Do
            ' A fresh dialog is built and disposed on every pass of the loop, so no earlier entry
            ' carries over.
            Dim TextboxForm As New General_Textbox_Form
            With TextboxForm
                Select LocalActiveSizeCostObjType
                    Case sizecostTypeEnum.sizecostPipes
                        GroupType = CGroup.grouptypeEnum.grouptypeCommonSize
                        .Text = "New Common Size Group"
                        .LBL_Header.Text = "New Common Size Group Name"
                    Case sizecostTypeEnum.sizecostPumps
                        GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                        .Text = "New Pump Maximum Cost Group"
                        .LBL_Header.Text = "New Maximum Cost Group Name"
                    Case sizecostTypeEnum.sizecostCVs
                        GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                        .Text = "New Control Valve Maximum Cost Group"
                        .LBL_Header.Text = "New Maximum Cost Group Name"
                End Select

                Dim i As Integer
                Dim DR As DialogResult

                If Not WkspGroups Is Nothing Then
                    ' Proposes the first "GroupN" name not yet used for this group type. For
                    ' example, with Group1 and Group2 taken, Group1 and Group2 return an index of
                    ' 1 or more and Group3 is offered.
                    For i = 1 To Integer.MaxValue
                        If GroupMasterRegistry.GetGroupNameIndex("Group" & i.ToString, GroupType) < 1 Then
                            .TXT_Name.Text = "Group" & i.ToString
                            Exit For
                        End If
                    Next i
                Else
                    ' With no workspace group list yet, the search is skipped and the default name
                    ' is offered as is.
                    .TXT_Name.Text = "Group1"
                End If

                DR = TextboxForm.ShowDialog
                If DR <> Windows.Forms.DialogResult.OK Then
                    TextboxForm.Dispose()
                    Return False
                End If

                ' Surrounding spaces are trimmed, so " A " and "A" count as the same name.
                NewGroupName = .TXT_Name.Text.Trim
            End With
            TextboxForm.Dispose()

            Cursor.Current = Cursors.WaitCursor
            ' AddGroup returning False is treated as a duplicate name: the user is warned and the
            ' loop prompts again.
            AddResult = WkspGroups.AddGroup(NewGroupName, GroupType, True)
            If AddResult = False Then
                Cursor.Current = Cursors.Default
                Common_Mod.ShowMessage("That group name already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
            Else
                Exit Do
            End If
        Loop

        If AddResult Then
            ' Registers the new group with the active scenario, passing the last item in
            ' WkspGroups as the added group's data. Each such call must directly follow its
            ' AddGroup.
            ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups.Item(WkspGroups.NumGroups).BuildData, NewGroupName, GroupType, True)

            Select LocalActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPumps
                    GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                    AddResult = WkspGroups.AddGroup(NewGroupName, GroupType, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups.Item(WkspGroups.NumGroups).BuildData, NewGroupName, GroupType, True)

                    GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                    AddResult = WkspGroups.AddGroup(NewGroupName, GroupType, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups.Item(WkspGroups.NumGroups).BuildData, NewGroupName, GroupType, True)
                Case sizecostTypeEnum.sizecostCVs
                    GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                    AddResult = WkspGroups.AddGroup(NewGroupName, GroupType, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups.Item(WkspGroups.NumGroups).BuildData, NewGroupName, GroupType, True)

                    GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                    AddResult = WkspGroups.AddGroup(NewGroupName, GroupType, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups.Item(WkspGroups.NumGroups).BuildData, NewGroupName, GroupType, True)
            End Select
        End If

        Cursor.Current = Cursors.Default
        ' This line is only reached after a successful add, since the loop exits only when
        ' AddGroup succeeds.
        Return True
    End Function

    Private Sub AddNewGroupFromCommand()
        ' The grid is rebuilt and the model marked as changed only when a group was actually
        ' added, so a cancel leaves everything as it was.
        If AddNewGroup(ActiveSizeCostObjType) = True Then
            SetupSizeCostGrid(ActiveSizeCostObjType)
            FORMSizingPanel.SetModelSaveFlag()
        End If
        ' Cleared whether or not a group was added.
        ignoreNextGridClick = False
    End Sub

    'Triggers the giant edit grouping menu. (Yay)
    '------------------------------------------------------------------------
    Private Sub mEditGrouping_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        ' Of this menu's items, only the new-group item is handled here. The menu then leaves
        ' single-group mode.
        Select Case e.ClickedItem.Name
            Case Me.mNewGroup.Name
                AddNewGroupFromCommand()
                groupEditMenuIsSingleCSG = False
        End Select

        ignoreNextGridClick = False
    End Sub

    Private Sub BTN_NewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        AddNewGroupFromCommand()
        ShowHidePlaceButtons()
        ' A new group adds a design variable, so the displayed count is refreshed.
        UpdateDisplayedNumDesignVariables()
        ignoreNextGridClick = False
    End Sub

    'Rename the selected group
    '--------------------------------------------------------------------------
    Private Sub RenameCommonSizeOrMaxCostGroup(ByVal OldName As String)
        ' Renames the group in the workspace, then updates the grid header text, the sort group
        ' name and, for pumps and valves, the sibling installation and maintenance groups.
        Dim NewGroupName As String
        Dim i As Integer
        Dim RetVal As Integer
        Dim GroupType As CGroup.grouptypeEnum
        Dim NumComSizeGroups As Integer
        Dim TextboxForm As New General_Textbox_Form

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                GroupType = CGroup.grouptypeEnum.grouptypeCommonSize
                ' The common size group count is only needed for pipes, to bound the header search
                ' below.
                NumComSizeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
            Case sizecostTypeEnum.sizecostPumps
                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
        End Select

        Do
            With TextboxForm
                .Text = "Rename Group"
                .LBL_Header.Text = "New Group Name"

                With .TXT_Name
                    .Text = OldName
                    ' Preselects text in the name box so typing replaces the old name.
                    .SelectionStart = 1
                    .SelectionLength = OldName.Length
                End With

                TextboxForm.ShowDialog(Me)

                ' Cancelling leaves the group, the grid and the save flag untouched.
                If TextboxForm.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
                NewGroupName = .TXT_Name.Text.Trim
            End With

            ' RenameGroup returning 1 means the name is taken, so the user is warned and asked
            ' again. Any other value leaves the loop and is checked below.
            RetVal = WkspGroups.RenameGroup(OldName, NewGroupName, GroupType)
            If RetVal <> 1 Then Exit Do

            Cursor.Current = Cursors.Default
            Common_Mod.ShowMessage("That group name already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
        Loop

        If RetVal = 3 Then
            'The new name is already contained in group name and no name change was required.
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf RetVal > 1 Then
            Cursor.Current = Cursors.Default
            Common_Mod.ShowMessage("Error renaming group.", MessageBoxButtons.OK, MessageBoxIcon.Error, Me)
            Exit Sub
        Else
            ' Keeps the single-group sort pointing at the same group after its name changes.
            If sortType = sortTypeEnum.sortTypeSingleGroup Then
                'update the grid sort group name
                If OldName = sortedGroup Then sortedGroup = NewGroupName
            End If

            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    With GRD_SizeCostAssignments

                        ' Only the pipe group columns are searched, from grdcolStartGroupNames for
                        ' NumComSizeGroups columns. The first matching header is rewritten.
                        For i = grdcolStartGroupNames To grdcolStartGroupNames + NumComSizeGroups - 1
                            If .TextMatrix(2, i).Substring(If(sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn = i, 4, 0)) = OldName Then
                                ' The four-space prefix is put back on the sorted column so its
                                ' header layout stays the same as before the rename.
                                .TextMatrix(2, i) = If(sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn = i, "    ", "") & NewGroupName
                                .AutoSizeCol(i)
                                Exit For
                            End If
                        Next i
                    End With
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    With GRD_SizeCostAssignments
                        ' For pumps and valves the search runs to the last column without
                        ' stopping, so every header that carries the old name is rewritten.
                        For i = grdcolMaterialStart To .Cols - 1
                            If .TextMatrix(2, i) = OldName Then
                                .TextMatrix(2, i) = NewGroupName
                                .AutoSizeCol(i)
                            End If
                        Next i
                    End With
            End Select
        End If

        ' This point is reached only after a successful rename. The paired installation and
        ' maintenance groups get the same new name so all three cost groups still match.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPumps
                RetVal = WkspGroups.RenameGroup(OldName, NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                RetVal = WkspGroups.RenameGroup(OldName, NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
            Case sizecostTypeEnum.sizecostCVs
                RetVal = WkspGroups.RenameGroup(OldName, NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                RetVal = WkspGroups.RenameGroup(OldName, NewGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
        End Select
        ' The header text and column widths may have changed, so the sort icon is placed again.
        PlaceSortIcon(True)
        FORMSizingPanel.SetModelSaveFlag()
    End Sub

    Private Sub mRenameGroup_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        ' Uses the clicked item's Text as the old group name.
        RenameCommonSizeOrMaxCostGroup(e.ClickedItem.Text)
        ignoreNextGridClick = False
    End Sub

    Private Sub mRenameGroup_Click(sender As Object, e As EventArgs)
        If groupEditMenuIsSingleCSG Then
            GroupNameListUse = groupNameListUseType.Rename
            ' Reuses the menu handler's rename path, which in single-group mode reads the name
            ' from the header under the mouse and never touches the event argument.
            Me.mGroupNameList_ItemClicked(Me, Nothing)
            groupEditMenuIsSingleCSG = False
            ignoreNextGridClick = False
        End If
    End Sub
    'Selects objects and assigns CSG to objects in toggled selection objects.

    Private Sub MoveObjToNewGroup(ByRef ObjectIndex As Integer, ByRef SelRow As Integer, ByRef SelCol As Integer, ByVal PutOnUndoStack As Boolean)
        ' Updates the group assignment of one object from the state of the grid row SelRow, with
        ' SelCol the clicked column. When PutOnUndoStack is True, an undo entry is recorded
        ' whenever the two group values differ.
        Dim ObjCSG As Integer
        Dim NewSelectedCSG As Integer
        Dim NewSelectedMaterialMCG As Integer
        Dim NewSelectedInstallationMCG As Integer
        Dim NewSelectedMaintenanceMCG As Integer
        Dim i As Integer
        Dim NumComSizeGroups As Integer

        Dim RadCtrl As C1.Win.C1FlexGrid.Classic.CellCheckedSettings

        With GRD_SizeCostAssignments
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    ' Pipe group columns run from grdcolStartGroupNames for NumComSizeGroups
                    ' columns. The scan records the ColData of the first checked radio cell in the
                    ' row, or -1 if none is checked.
                    NumComSizeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                    'find currently selected CSG
                    NewSelectedCSG = -1
                    For i = grdcolStartGroupNames To grdcolStartGroupNames + NumComSizeGroups - 1
                        RadCtrl = GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, i)
                        If RadCtrl = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            NewSelectedCSG = .ColData(i)
                            Exit For
                        Else
                            NewSelectedCSG = -1
                        End If
                    Next i

                    'If clicked grid column header was column of new selection then 
                    'use the new selection
                    If SelCol <> grdcolIndidual Then
                        ' A group column gives its ColData as the group value. The individual
                        ' column stands for no group and gives -1.
                        ObjCSG = .ColData(SelCol)
                    Else
                        'else revert back to old
                        ObjCSG = -1
                    End If

                    'set the new selected setting on the selected object
                    SetCSGOnSinglePipe(ObjectIndex, NewSelectedCSG, ObjCSG, False, PutOnUndoStack)
                    ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjectIndex, SelRow)
                    ' The undo entry keeps both values, so undo can switch between them. No entry
                    ' is made when they are equal.
                    If PutOnUndoStack = True And ObjCSG <> NewSelectedCSG Then UndoRedoManager.AddAction_CSGMCGSetting(sizecostTypeEnum.sizecostPipes, PipeObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeGeneral, NewSelectedCSG, ObjCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)

            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                Dim NumComSizeMat As Integer
                Dim NumComSizeInst As Integer
                Dim NumComSizeMaint As Integer
                ' Pumps and valves take their column counts from their own three group types, so
                ' the column ranges below follow the active type.
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                    NumComSizeMat = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    NumComSizeInst = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                    NumComSizeMaint = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                    NumComSizeMat = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                    NumComSizeInst = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    NumComSizeMaint = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                End If

                ' Each cost section spans its start column plus one column per group, inclusive.
                ' For example, with grdcolMaterialStart = 5 and two material groups, columns 5 to
                ' 7 belong to material, and column 5 gives -1.
                If SelCol >= grdcolMaterialStart And SelCol <= grdcolMaterialStart + NumComSizeMat Then
                    'find currently selected CSG
                    NewSelectedMaterialMCG = -1
                    For i = grdcolMaterialStart To grdcolMaterialStart + NumComSizeMat
                        RadCtrl = GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, i)
                        If RadCtrl = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            NewSelectedMaterialMCG = .ColData(i)
                            Exit For
                        End If
                    Next i
                    'If clicked grid column header was column of new selection then 
                    'use the new selection
                    If SelCol <> grdcolMaterialStart Then
                        ObjCSG = .ColData(SelCol)
                    Else
                        'else revert back to old
                        ObjCSG = -1
                    End If
                    ' The group type and cost type passed here match the section clicked, so only
                    ' that cost assignment of the junction changes.
                    SetMCGOnSingleJunction(ObjectIndex, NewSelectedMaterialMCG, ObjCSG, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial), optobjCostTypeEnum.optobjCostTypeMaterial, False, PutOnUndoStack)
                    If PutOnUndoStack = True And ObjCSG <> NewSelectedMaterialMCG Then
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, NewSelectedMaterialMCG, ObjCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                        Else
                            UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, NewSelectedMaterialMCG, ObjCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                        End If
                    End If
                End If

                ' Only a section that contains SelCol is updated. A click in the material section
                ' leaves installation and maintenance as they were.
                If SelCol >= grdcolInstallationStart And SelCol <= grdcolInstallationStart + NumComSizeInst Then
                    'find currently selected CSG
                    NewSelectedInstallationMCG = -1
                    For i = grdcolInstallationStart To grdcolInstallationStart + NumComSizeInst
                        RadCtrl = GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, i)
                        If RadCtrl = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            NewSelectedInstallationMCG = .ColData(i)
                            Exit For
                        End If
                    Next i
                    'If clicked grid column header was column of new selection then 
                    'use the new selection
                    If SelCol <> grdcolInstallationStart Then
                        ObjCSG = .ColData(SelCol)
                    Else
                        'else revert back to old
                        ObjCSG = -1
                    End If

                    SetMCGOnSingleJunction(ObjectIndex, NewSelectedInstallationMCG, ObjCSG, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall), optobjCostTypeEnum.optobjCostTypeInstallation, False, PutOnUndoStack)
                    If PutOnUndoStack = True And ObjCSG <> NewSelectedInstallationMCG Then
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, NewSelectedInstallationMCG, ObjCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                        Else
                            UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, NewSelectedInstallationMCG, ObjCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                        End If
                    End If
                End If

                If SelCol >= grdcolMaintenanceStart And SelCol <= grdcolMaintenanceStart + NumComSizeMaint Then
                    'find currently selected CSG
                    NewSelectedMaintenanceMCG = -1
                    ' This scan has no early exit, so if more than one cell were checked, the last
                    ' checked column's ColData would be kept.
                    For i = grdcolMaintenanceStart To grdcolMaintenanceStart + NumComSizeMaint
                        RadCtrl = GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, i)
                        If RadCtrl = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            NewSelectedMaintenanceMCG = .ColData(i)
                        End If
                    Next i
                    'If clicked grid column header was column of new selection then 
                    'use the new selection
                    If SelCol <> grdcolMaintenanceStart Then
                        ObjCSG = .ColData(SelCol)
                    Else
                        'else revert back to old
                        ObjCSG = -1
                    End If
                    SetMCGOnSingleJunction(ObjectIndex, NewSelectedMaintenanceMCG, ObjCSG, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint), optobjCostTypeEnum.optobjCostTypeMaintenance, False, PutOnUndoStack)
                    If PutOnUndoStack = True And ObjCSG <> NewSelectedMaintenanceMCG Then
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, NewSelectedMaintenanceMCG, ObjCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                        Else
                            UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, NewSelectedMaintenanceMCG, ObjCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                        End If
                    End If

                End If

                ' Refreshes the row's cost images after the sections have been updated.
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                    ShowRowCostImages(sizecostTypeEnum.sizecostPumps, ObjectIndex, SelRow)
                ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                    ShowRowCostImages(sizecostTypeEnum.sizecostCVs, ObjectIndex, SelRow)
                End If
            End Select
        End With

        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            ' A pipe's group changed, so the current sort order is marked as indeterminate.
            SortingIndeterminate = True
        End If
        PlaceSortIcon(True)
        ' Skipped during a batch move. MoveSelectedObjToNewGroup refreshes the status once when
        ' the batch ends.
        If StatusUpdateQueued = False Then
            SetOptControlStatus()
        End If
        FORMSizingPanel.SetModelSaveFlag()
    End Sub

    'get the group name from the menu item, then find the selected pipes.
    Private Sub MoveSelectedObjToNewGroup(ByRef NewGroupName As String)

        Dim i As Integer
        Dim j As Integer
        Dim pipeIndex As Integer
        Dim NewGroupColumn As Integer

        ' Set before the row loop so each MoveObjToNewGroup call skips its own status refresh. It
        ' is cleared after the single refresh at the end.
        StatusUpdateQueued = True

        With GRD_SizeCostAssignments
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    ' Data rows start at row 3, because the rows above hold the headers and the
                    ' group names are read from row 2.
                    For i = 3 To .Rows - 1
                        If GridSelectionArray(i) = True Then
                            'Get the ID
                            pipeIndex = .RowData(i)
                            ' Only pipes whose OptimizeFlag is 5 or 1 are moved. All other
                            ' selected rows are skipped.
                            If Not PipeObj(pipeIndex).OptimizeFlag = 5 And Not PipeObj(pipeIndex).OptimizeFlag = 1 Then Continue For

                            'find the column
                            For j = 1 To .Cols - 1
                                ' Scans every column for a header matching the target name,
                                ' ignoring the four-space prefix on the sorted column. With
                                ' several matches, the last one wins.
                                If .TextMatrix(2, j).Substring(If(sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn = j, 4, 0)) = NewGroupName Then
                                    NewGroupColumn = j
                                End If
                            Next j

                            ' Moves the pipe as if its cell in the target column had been clicked,
                            ' and records an undo entry.
                            MoveObjToNewGroup(pipeIndex, i, NewGroupColumn, True)
                        End If
                    Next i
            End Select
        End With

        FillCostGridObjects(True)
        FORMSizingPanel.SetModelSaveFlag()
        ' Closes the undo entries added for each row into one set, so a single undo reverses the
        ' whole move.
        UndoRedoManager.FinalizeUndoSet(False)
        FORMSizingPanel.CheckForEnableUndo()
        Optimization_Mod.SetOptControlStatus()
        StatusUpdateQueued = False
    End Sub

    Private Sub mAddSelectedtoGroup_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                ' The clicked item's Text is used as the target group name.
                MoveSelectedObjToNewGroup(e.ClickedItem.Text)
            Case sizecostTypeEnum.sizecostPumps
        End Select

        GRD_SizeCostAssignments.Refresh()
        ignoreNextGridClick = False
    End Sub

    Private Sub mAddSelectedtoGroup_Click(sender As Object, e As EventArgs)
        If groupEditMenuIsSingleCSG Then
            ' In single-group mode, the target group is the header under the mouse, with the
            ' sorted column's four-space prefix removed.
            MoveSelectedObjToNewGroup(GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol).Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0)))
            GRD_SizeCostAssignments.Refresh()
            groupEditMenuIsSingleCSG = False
            ignoreNextGridClick = False
        End If
    End Sub

    Private Sub BTN_MoveSelected_ArrowButtonClick(sender As Object, e As EventArgs)
        ' The arrow part of the split button behaves the same as its main part.
        BTN_MoveSelected_Click(Nothing, Nothing)
    End Sub

    Private Sub BTN_MoveSelected_Click(sender As Object, e As EventArgs)
        ' The menu's use must be set before the list is built, so that the "Not in Group" item is
        ' added and the click handler takes the move path.
        GroupNameListUse = groupNameListUseType.MoveTo
        UpdateGroupNameMenuList()
        ' Tells the grid to ignore the next click while the menu is showing. The menu handler
        ' clears this flag once an item is chosen.
        ignoreNextGridClick = True
        ShowCSGButtonMenu(Me.BTN_MoveSelected)
    End Sub

End Class
