' Adds group actions to the size/cost assignment control: deleting common size or maximum cost
' groups, sorting the grid by group, and colouring or selecting a group's pipes on the workspace.
' Every delete path ends in DeleteGroup, which asks for confirmation, unassigns the objects whose
' radio cell is checked in grid rows 3 and below, removes the group from the workspace groups and
' from the active scenario onward, then rebuilds the grid. Handlers share the sort state
' (sortType, SortColumn, sortedGroup, SortAscending and their previous values) and the right-click
' flags groupEditMenuIsSingleCSG and ignoreNextGridClick. Group names are read from header row 2
' of the grid.
Option Strict Off
Option Explicit On

Partial Class SizingCostAssignments_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Drop-down button whose click and arrow both open the group-name list in delete mode, so the
    ''' chosen name reaches DeleteGroup.
    ''' </summary>
    Friend WithEvents BTN_DeleteGroup As DevExpress.XtraEditors.DropDownButton

#Region "Control-General"

#Region "Delete CSG"

    'on right click or edit|options for a common size group header, it offers to "delete group"
    'if it asks to delete a single group, it uses a menuitem click routine from the right-click menu

    Private Sub DeleteGroup(ByVal GroupName As String)
        ' WhichScenario holds a row's RowData object id in the row loops below, and indexes
        ' PipeObj or JctObj.
        Dim WhichScenario As Integer
        Dim ColMatID As Integer
        Dim RowPipeID As Integer
        Dim MsgBoxAns As DialogResult
        Dim ColElementID As Integer
        Dim GridColIndex As Integer
        Dim RowIndex As Integer
        Dim NumberOfSizeGroups As Integer
        Dim NumberOfCostGroups As Integer

        ' Pipes use common size groups, with one column per group. Pumps and CVs share one branch
        ' that works on maximum cost groups, which span material, installation and maintenance
        ' columns.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                ' The group count sets how many columns after grdcolStartGroupNames are scanned in
                ' both the delete-all and the single-group paths.
                NumberOfSizeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                ' GroupName is menu item text, so the literal "Delete All" item selects the
                ' all-groups path and any other text is treated as one group name.
                If GroupName = "Delete All" Then
                    MsgBoxAns = ShowMessage("Are you sure you want to delete all common size groups?",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button2, Nothing)
                    ' Default button is Button2 (No), so pressing Enter cancels. Exiting here also
                    ' skips the grid rebuild at the end.
                    If MsgBoxAns = DialogResult.No Then Exit Sub

                    'if deleting all, need to collect groupnames and get selected grid rows/cols and unassign all of those pipes:
                    '  Only pipes will be affected, so the rows and cols need only have pipe specific defs

                    With GRD_SizeCostAssignments
                        'get all groupnames
                        Dim groupNames(NumberOfSizeGroups) As String
                        ' groupArrayIndex is incremented before each store, so names occupy
                        ' indexes 1..NumberOfSizeGroups and index 0 stays unused. The delete loop
                        ' below reads the same range.
                        Dim groupArrayIndex As Integer = 0
                        ' Names are captured before any group is deleted, so each column's ColData
                        ' id still resolves to a group in WkspGroups.
                        For GridColIndex = grdcolStartGroupNames To grdcolStartGroupNames + NumberOfSizeGroups - 1
                            ColElementID = .ColData(GridColIndex)
                            groupArrayIndex += 1
                            groupNames(groupArrayIndex) = ComponentData.WkspGroups(ColElementID).GroupName
                        Next

                        'remove the pipes from the group checked in each row
                        For RowIndex = 3 To .Rows - 1
                            ' Rows 0-2 are header rows (row 2 holds the group names), so object
                            ' rows start at 3 and RowData gives the pipe id.
                            RowPipeID = .RowData(RowIndex)
                            For GridColIndex = grdcolStartGroupNames To grdcolStartGroupNames + NumberOfSizeGroups - 1
                                ColElementID = .ColData(GridColIndex)
                                ' Group cells behave as radio buttons, so a pipe has at most one
                                ' checked size group. Exit For stops at the first checked column.
                                If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowIndex, GridColIndex) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                    'remove grouptype from the object/s in this row (also does from pipes in the group)
                                    ComponentData.WkspGroups(ColElementID).RemovePipe(PipeObj(RowPipeID).Number, False)
                                    Exit For
                                End If
                            Next GridColIndex
                        Next RowIndex

                        ' Runs after every checked pipe has been removed and before the groups are
                        ' deleted, so pipes left in no group are cleaned up while the groups still
                        ' exist.
                        ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False) 'deletes pipes from groups that are no longer assigned to any groups
                        ' ColElementID is reused here as a plain index 1..N into groupNames, not
                        ' as a column's element id.
                        For ColElementID = 1 To NumberOfSizeGroups
                            'delete the size groupname
                            ComponentData.WkspGroups.DeleteGroup(groupNames(ColElementID), CGroup.grouptypeEnum.grouptypeCommonSize)
                            ' After the workspace group is gone, the same name is also removed
                            ' from the active scenario onward.
                            ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(groupNames(ColElementID), CGroup.grouptypeEnum.grouptypeCommonSize, True, True)
                        Next ColElementID

                    End With

                    'reset the sort statuses
                    If sortType = sortTypeEnum.sortTypeSingleGroup Then
                        ' Both the single-group and the all-groups sort depend on groups that no
                        ' longer exist, so both fall back to the not-in-group sort with no sorted
                        ' column.
                        sortType = sortTypeEnum.sortTypeNotInGroup
                        sortedGroup = ""
                        SortColumn = -1
                    ElseIf sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup Then
                        sortType = sortTypeEnum.sortTypeNotInGroup
                        sortedGroup = ""
                        SortColumn = -1
                    End If
                Else 'its a single groupname (not ALL)
                    Dim msg As New System.Text.StringBuilder
                    ' With more than one scenario, the prompt adds a warning that the name may not
                    ' be reusable, because deletion also reaches other scenarios.
                    If ComponentData.ScenarioMgr.NumScenarios = 1 Then
                        msg.Append("Are you sure you want to delete the common size group '").Append(GroupName).AppendLine("'?")
                    Else
                        msg.AppendLine("If you delete a common size group when it is used in other scenarios, it may not be possible to recreate a group with the same name.")
                        msg.AppendLine()
                        msg.Append("Are you sure you want to delete the common size group '").Append(GroupName).AppendLine("'?")
                    End If
                    MsgBoxAns = ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button2, Nothing)
                    If MsgBoxAns = DialogResult.No Then Exit Sub

                    With GRD_SizeCostAssignments
                        ' Finds the column whose row-2 header equals GroupName. ColMatID keeps the
                        ' grid column for the radio checks, and ColElementID keeps its group id.
                        For GridColIndex = grdcolStartGroupNames To grdcolStartGroupNames + NumberOfSizeGroups - 1
                            If .TextMatrix(2, GridColIndex) = GroupName Then
                                ColMatID = GridColIndex
                                ColElementID = .ColData(GridColIndex)
                                Exit For
                            End If
                        Next GridColIndex

                        ' RowPipeID walks grid rows here, while WhichScenario takes the row's pipe
                        ' id from RowData.
                        For RowPipeID = 3 To .Rows - 1
                            WhichScenario = .RowData(RowPipeID)
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowPipeID, ColMatID) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                'remove grouptype from the object/s in this row (also does from pipes in the group)
                                ComponentData.WkspGroups(ColElementID).RemovePipe(PipeObj(WhichScenario).Number, False)
                            End If
                        Next RowPipeID

                        ' Same cleanup as in the delete-all path, run before the group itself is
                        ' deleted.
                        ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False) 'deletes pipes from groups that are no longer assigned to any groups

                        'delete the groupname from the list: 
                        ComponentData.WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize)
                        ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize, True, True)

                        'if deleting the sorted group - reset column
                        If sortType = sortTypeEnum.sortTypeSingleGroup Then
                            ' When the single-group sort column sits at or after the deleted
                            ' column, the sort reverts to number order, ascending, with no sorted
                            ' group.
                            If SortColumn >= ColMatID Then
                                sortType = sortTypeEnum.sortTypeNumber
                                sortedGroup = ""
                                SortColumn = -1
                                SortAscending = True
                            End If
                        End If

                    End With
                End If 'line is one group or "delete all"
            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                ' Pumps and CVs use separate group types. The material type's count gives the
                ' number of groups in each of the three column blocks.
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                    NumberOfCostGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                Else
                    NumberOfCostGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                End If
                If GroupName = "Delete All" Then
                    'just get rid of what's in the pipes/groups
                    MsgBoxAns = ShowMessage("Are you sure you want to delete all maximum cost groups?",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button2, Nothing)
                    If MsgBoxAns = DialogResult.No Then Exit Sub

                    With GRD_SizeCostAssignments
                        ' Delete-all for cost groups clears every row's junction for all three
                        ' cost types without reading radio states, because every group of this
                        ' kind is being removed.
                        For RowPipeID = 3 To .Rows - 1
                            WhichScenario = .RowData(RowPipeID)
                            JctObj(WhichScenario).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                            JctObj(WhichScenario).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                            JctObj(WhichScenario).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                        Next RowPipeID

                        'get the groupnames
                        Dim localGroupNames(NumberOfCostGroups + 1) As String
                        ColMatID = 0
                        ' Reading starts one column past grdcolMaterialStart, so the block's first
                        ' column is not taken as a group.
                        For GridColIndex = grdcolMaterialStart + 1 To grdcolMaterialStart + NumberOfCostGroups
                            ColMatID = ColMatID + 1
                            ColElementID = .ColData(GridColIndex)
                            localGroupNames(ColMatID) = ComponentData.WkspGroups(ColElementID).GroupName
                        Next

                        'delete group names from the groups:
                        For ColElementID = 1 To NumberOfCostGroups
                            ' Each name exists under three group types (material, install, maint),
                            ' so all three are deleted from the workspace and from the active
                            ' scenario onward.
                            Select Case ActiveSizeCostObjType
                                Case sizecostTypeEnum.sizecostPumps
                                    ComponentData.WkspGroups.DeleteGroup(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                    ComponentData.WkspGroups.DeleteGroup(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                    ComponentData.WkspGroups.DeleteGroup(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                    ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, True, True)
                                    ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, True, True)
                                    ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, True, True)
                                Case sizecostTypeEnum.sizecostCVs
                                    ComponentData.WkspGroups.DeleteGroup(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                    ComponentData.WkspGroups.DeleteGroup(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                    ComponentData.WkspGroups.DeleteGroup(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                    ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True, True)
                                    ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, True, True)
                                    ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(localGroupNames(ColElementID), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, True, True)
                            End Select
                        Next

                    End With
                Else 'One group is to be deleted
                    Dim msg As New System.Text.StringBuilder
                    If ComponentData.ScenarioMgr.NumScenarios = 1 Then
                        msg.Append("Are you sure you want to delete the maximum cost group '").Append(GroupName).AppendLine("'?")
                    Else
                        ' Same extra multi-scenario warning as the size-group branch, shown only
                        ' when more than one scenario exists.
                        msg.AppendLine("If you delete a maximum cost group when it is used in other scenarios, it may not be possible to recreate it.")
                        msg.AppendLine()
                        msg.Append("Are you sure you want to delete the maximum cost group '").Append(GroupName).AppendLine("'?")
                    End If
                    MsgBoxAns = ShowMessage(msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button2, Nothing)
                    If MsgBoxAns = DialogResult.No Then Exit Sub
                    'get the colid for the groups in this sgr object
                    Dim grdMaterialElementID As Integer
                    Dim grdInstallElementID As Integer
                    Dim grdMaintElementID As Integer
                    With GRD_SizeCostAssignments
                        ' Columns with ColData 0 or less carry no group and are skipped. Only the
                        ' material block is searched, because the other two blocks follow at fixed
                        ' offsets.
                        For ColMatID = grdcolMaterialStart To grdcolMaterialStart + NumberOfCostGroups
                            ColElementID = .ColData(ColMatID)
                            If ColElementID > 0 Then
                                If ComponentData.WkspGroups(ColElementID).GroupName = GroupName Then
                                    'group name for pipe in object is found, set the elementids for this group
                                    grdMaterialElementID = ColMatID
                                    ' Each cost block is NumberOfCostGroups+1 columns wide.
                                    ' Example: grdcolMaterialStart 5 and 3 groups, with the group
                                    ' found at column 7, give install column 11 and maintenance
                                    ' column 15.
                                    grdInstallElementID = grdMaterialElementID + NumberOfCostGroups + 1
                                    grdMaintElementID = grdInstallElementID + NumberOfCostGroups + 1
                                    Exit For
                                End If
                            End If
                        Next
                        'remove the groups from the objects
                        'go through rows - if checked, unassign the group
                        For RowPipeID = 3 To .Rows - 1
                            WhichScenario = .RowData(RowPipeID)
                            ' The material column's group id is used for the junction removal in
                            ' all three checks below.
                            ColElementID = .ColData(grdMaterialElementID)
                            ' Each cost type is checked separately, because a row can have this
                            ' group checked for material, installation and maintenance
                            ' independently. A checked cell sets that cost type to "None".
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowPipeID, grdMaterialElementID) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                'unassing jct/mat group object:
                                JctObj(WhichScenario).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                                'remove object from group:
                                If ComponentData.WkspGroups(ColElementID).IsJctInGroup(JctObj(WhichScenario).Number) Then
                                    ComponentData.WkspGroups(ColElementID).RemoveJct(JctObj(WhichScenario).Number, False)
                                End If
                            End If
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowPipeID, grdInstallElementID) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                JctObj(WhichScenario).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                                If ComponentData.WkspGroups(ColElementID).IsJctInGroup(JctObj(WhichScenario).Number) Then
                                    ComponentData.WkspGroups(ColElementID).RemoveJct(JctObj(WhichScenario).Number, False)
                                End If
                            End If

                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowPipeID, grdMaintElementID) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                JctObj(WhichScenario).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                                If ComponentData.WkspGroups(ColElementID).IsJctInGroup(JctObj(WhichScenario).Number) Then
                                    ComponentData.WkspGroups(ColElementID).RemoveJct(JctObj(WhichScenario).Number, False)
                                End If
                            End If
                        Next RowPipeID
                        'need to delete the group name from the list:
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPumps
                                ComponentData.WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                ComponentData.WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                ComponentData.WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, True, True)
                                ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, True, True)
                                ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, True, True)
                            Case sizecostTypeEnum.sizecostCVs
                                ComponentData.WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                ComponentData.WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                ComponentData.WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True, True)
                                ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, True, True)
                                ComponentData.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, True, True)
                        End Select
                    End With
                End If
        End Select

        'for any - reset the grid to add the groupnames back in, update the model save status
        SetupSizeCostGrid(ActiveSizeCostObjType)
        FORMSizingPanel.SetModelSaveFlag()
    End Sub

    ''' <summary>
    ''' The clicked item's text goes straight to DeleteGroup, including the "Delete All" entry.
    ''' </summary>
    Private Sub mDeleteGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
        DeleteGroup(e.ClickedItem.Text)
    End Sub

    Private Sub BTN_DeleteGroup_ArrowButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The arrow part of the drop-down button behaves exactly like a plain click.
        BTN_DeleteGroup_Click(Nothing, Nothing)
    End Sub

    Private Sub BTN_DeleteGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The list-use mode must be set before the list is rebuilt and shown, so that a later pick
        ' from it is routed as a delete.
        GroupNameListUse = groupNameListUseType.Delete
        UpdateGroupNameMenuList()
        ShowCSGButtonMenu(BTN_DeleteGroup)
    End Sub

    Private Sub mDeleteGroup_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Acts only when the menu was opened on a single group header. It then runs the name-list
        ' click handler in delete mode, and clears both flags so the next grid click is handled
        ' normally.
        If groupEditMenuIsSingleCSG = True Then
            GroupNameListUse = groupNameListUseType.Delete
            mGroupNameList_ItemClicked(Me, Nothing)
            groupEditMenuIsSingleCSG = False
            ignoreNextGridClick = False
        End If
    End Sub

#End Region

#Region "Organize Group"
    Private Sub mOrganizeGroup_Click(sender As Object, e As EventArgs)
        If groupEditMenuIsSingleCSG = True Then

            ' The header under the mouse is the group name. When that column is the current
            ' single-group sort column, the header carries a four-character prefix (see the match
            ' in SetSortColsViaMenuItem), and Substring strips it.
            Dim groupName As String = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
            Dim startgroupNamePos As Integer
            If MouseCol = SortColumn And sortType = sortTypeEnum.sortTypeSingleGroup Then
                startgroupNamePos = 4
            Else
                startgroupNamePos = 0
            End If

            'get the pure group name first
            groupName = groupName.Substring(startgroupNamePos)
            ' Sorting by the header's group follows the same path as picking that group from the
            ' Organize menu.
            SetSortColsViaMenuItem(groupName)
            groupEditMenuIsSingleCSG = False
            ignoreNextGridClick = False
        End If

    End Sub

    'just routes to the other clicked item:
    Private Sub mOrganizeGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
        ' Looks up the clicked item by text and sorts by that same text. Fixed labels and group
        ' names both go through SetSortColsViaMenuItem.
        For i As Integer = 0 To mOrganizeGroup.DropDownItems.Count - 1
            If mOrganizeGroup.DropDownItems.Item(i).Text = e.ClickedItem.Text Then
                SetSortColsViaMenuItem(mOrganizeGroup.DropDownItems.Item(i).Text)
                Exit For
            End If
        Next
        ' Cleared after the menu action so the grid does not ignore the user's next click.
        ignoreNextGridClick = False
    End Sub

#End Region

#Region "Color Group"

    Private Sub mColorGroup_Click(sender As Object, e As EventArgs)
        If groupEditMenuIsSingleCSG = True Then
            Dim groupName As String = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
            Dim startgroupNamePos As Integer
            Dim groupIndex As Integer
            If MouseCol = SortColumn And sortType = sortTypeEnum.sortTypeSingleGroup Then
                startgroupNamePos = 4
            Else
                startgroupNamePos = 0
            End If

            'get the pure group name first
            groupName = groupName.Substring(startgroupNamePos)
            ' Only a positive index is acted on, so a header that does not resolve to a group
            ' changes nothing but the flags.
            groupIndex = GetCommonSizeGroupIndex(groupName)
            If groupIndex > 0 Then
                ' Every colouring path here calls ShowLinkPipesInColor with 0 before the group
                ' index, then brings the workspace forward to show the result.
                ShowLinkPipesInColor(0, False)
                ShowLinkPipesInColor(groupIndex, False)
                FORMMDI.SetActiveForm(FORMWorkspace)
            End If

            groupEditMenuIsSingleCSG = False
            ignoreNextGridClick = False
        End If
    End Sub

    Private Sub mColorGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
        Dim i As Integer
        Dim groupID As Integer
        ' "All" passes -1 in place of a single group index. Any other text is resolved to a group
        ' index by name.
        If e.ClickedItem.Text = "All" Then
            ShowLinkPipesInColor(0, False)
            ShowLinkPipesInColor(-1, False)
            FORMMDI.SetActiveForm(FORMWorkspace)
        Else
            For i = 0 To mColorGroup.DropDownItems.Count - 1
                If mColorGroup.DropDownItems.Item(i).Text = e.ClickedItem.Text Then
                    ' Again only a positive index colours pipes. The loop ends at the first item
                    ' with matching text.
                    groupID = GetCommonSizeGroupIndex(e.ClickedItem.Text)
                    If groupID > 0 Then
                        ShowLinkPipesInColor(0, False)
                        ShowLinkPipesInColor(groupID, False)
                        FORMMDI.SetActiveForm(FORMWorkspace)
                    End If
                    Exit For
                End If
            Next
        End If

        ' Reset on every path, including when no group matched.
        ignoreNextGridClick = False
    End Sub

#End Region

#Region "Select Group"
    Private Sub mSelectGroup_Click(sender As Object, e As EventArgs)
        If groupEditMenuIsSingleCSG = True Then
            Dim groupName As String = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
            Dim startgroupNamePos As Integer
            Dim groupIndex As Integer

            ' Same prefix handling as Organize: Substring(4) on the sorted column's header,
            ' otherwise the whole text.
            If MouseCol = SortColumn And sortType = sortTypeEnum.sortTypeSingleGroup Then
                startgroupNamePos = 4
            Else
                startgroupNamePos = 0
            End If

            'get the pure group name first
            groupName = groupName.Substring(startgroupNamePos)
            groupIndex = GetCommonSizeGroupIndex(groupName)
            If groupIndex > 0 Then
                ' The group's members are selected on the workspace, which is then made the active
                ' form.
                SelectCSGOnWorkspace(groupIndex)
                FORMMDI.SetActiveForm(FORMWorkspace)
            End If
            groupEditMenuIsSingleCSG = False
            ignoreNextGridClick = False
        End If

    End Sub

    Private Sub mSelectGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs)
        Dim i As Integer
        Dim groupID As Integer
        If e.ClickedItem.Text = "All" Then
            ' "All" passes -1 to select every common size group at once.
            SelectCSGOnWorkspace(-1)
            FORMMDI.SetActiveForm(FORMWorkspace)
        Else
            For i = 0 To mColorGroup.DropDownItems.Count - 1
                If mColorGroup.DropDownItems.Item(i).Text = e.ClickedItem.Text Then
                    groupID = GetCommonSizeGroupIndex(e.ClickedItem.Text)
                    If groupID > 0 Then
                        SelectCSGOnWorkspace(groupID)
                        FORMMDI.SetActiveForm(FORMWorkspace)
                    End If
                    Exit For
                End If
            Next
        End If

        ignoreNextGridClick = False
    End Sub
#End Region

    'sorting:
    'if its 1 group -> pipes with that group will be first (red-fill, if the group containing one is black, then they won't be sorted) then pipes without (black-fill) then pipes in other groups
    '   also sort icon in the appropriate cell (trianlge 3-sided - up/down)
    'if its pipes in groups -> pipes in the first group, then 2nd, ... then black-fill pipes not in groups
    'if its pipes not in groups -> black-fill pipes first, then any pipes in groups (also natural/unsorted)

    Private Sub SetSortColsViaMenuItem(ByVal menuString As String)
        Dim whichCol As Integer

        ' Three fixed labels choose grouped-sort modes, and any other text is looked up as a group
        ' header. Picking the mode held in previousSortType flips the direction, while any other
        ' mode restarts ascending.
        Select Case menuString

            Case "Common Size Groups"
                If previousSortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup Then
                    'toggles between asc/desc if this is at same sort as last time
                    SortAscending = Not SortAscending
                Else
                    SortAscending = True 'default ascending
                End If
                ' The mode being replaced is kept in previousSortType before the new one is set.
                ' The direction toggle above compares against that stored value.
                previousSortType = sortType
                sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup

            Case "Pipe Grouping"
                If previousSortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup Then
                    'toggles between asc/desc if this is at same sort as last time
                    SortAscending = Not SortAscending
                Else
                    SortAscending = True 'default ascending
                End If
                previousSortType = sortType
                sortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup

            Case "Not in Group"
                If previousSortType = sortTypeEnum.sortTypeNotInGroup Then
                    'toggles between asc/desc if this is at same sort as last time
                    SortAscending = Not SortAscending
                Else
                    SortAscending = True 'default ascending
                End If
                previousSortType = sortType
                sortType = sortTypeEnum.sortTypeNotInGroup

            Case Else
                With GRD_SizeCostAssignments
                    ' Headers are searched from grdcolStartGroupNames to the last column. A group
                    ' header matches with or without the four-space prefix that marks the sorted
                    ' column.
                    For whichCol = grdcolStartGroupNames To .Cols - 1
                        If (.TextMatrix(2, whichCol) = menuString) Or (.TextMatrix(2, whichCol) = ("    " & menuString)) Then
                            ' Choosing the same group column twice in a row reverses the order.
                            ' Choosing a new column restarts ascending and records the old column
                            ' in previousSortColumn.
                            If previousSortType = sortTypeEnum.sortTypeSingleGroup And previousSortColumn = whichCol Then
                                SortAscending = Not SortAscending
                            Else
                                SortAscending = True 'default ascending             
                            End If
                            previousSortType = sortType
                            sortType = sortTypeEnum.sortTypeSingleGroup
                            previousSortColumn = SortColumn
                            SortColumn = whichCol
                            ' sortedGroup keeps the plain name, not the prefixed header text.
                            sortedGroup = menuString
                            Exit For
                        End If
                    Next
                End With
        End Select

        If sortType <> Nothing Then
            previousSortColumn = SortColumn
            SortColumn = -1
            sortedGroup = ""
        End If

        'show the pipes sorted 
        Call FillCostGridObjects(True)

    End Sub

    ''' <summary>
    ''' Scans the selection flags for grid rows 3 and up. It returns True at the first selected row
    ''' and False when none, or no object rows, exist.
    ''' </summary>
    Private Function RowsAreSelected() As Boolean
        Dim RowIndex As Integer
        RowsAreSelected = False
        With GRD_SizeCostAssignments
            For RowIndex = 3 To .Rows - 1
                If GridSelectionArray(RowIndex) = True Then
                    RowsAreSelected = True
                    Exit For
                End If
            Next
        End With
    End Function

    Private Sub ClearAllSelections_DEAD()
    End Sub

    Private Sub BTN_SizeAndCostOptions_Click(sender As Object, e As EventArgs)
        ' The edit menus are rebuilt before showing, then shown just below the clicked control.
        ' The CType means this handler expects a Button as sender.
        SetupEditSizeCostMenus()
        mEditSizeCostOptions.Show(sender, 0, CType(sender, Button).Height)
    End Sub

#End Region

End Class
