' Handles the group-editing actions of the sizing and cost assignment grid. These are bulk changes
' to the optimization flag of selected rows, picking a junction's maximum-cost group in an in-cell
' combo, and creating, renaming, filling and deleting groups. Every handler works from
' GRD_SizeCostAssignments: each row from 3 down holds its index into PipeObj or JctObj in RowData,
' and header row 2 holds group names whose ColData is the group's index in WkspGroups.
' ActiveSizeCostObjType picks which object array and which group types apply. SetupEditor must run
' before SelectionChangeCommitted, because it stores the edited cell in FilledRow and FilledCol
' for the commit handler to read. Adding and deleting groups rebuild the grid with
' SetupSizeCostGrid, while renaming edits the header cells in place.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports System.Math
Imports C1.Win.C1Report
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports C1.Win.C1SuperTooltip

Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Applies one of four sizing/cost choices to every selected row at once. Each branch walks the
    ''' object rows and skips rows not marked in GridSelectionArray. For each remaining row it maps
    ''' the row to its object through RowData, writes the optimization flag, and redraws that row's
    ''' cost images so the grid matches the model. Pipes and junctions can receive different flag
    ''' values for the same menu choice.
    ''' </summary>
    Private Sub mEditSizeCostOptions_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditSizeCostOptions.ItemClicked

        ' Rows before 3 are header rows (row 2 carries group names);
        ' mDeleteGroup_DropDownItemClicked uses the same start.
        Dim StartRow As Integer = 3
        Dim Row As Integer
        Dim idx As Integer

        Select Case e.ClickedItem.Name
            ' For pipes this differs from mAutoSizeChanges only in ZeroCostIfOptIsInitial, which
            ' is cleared to 0 here and set to -1 there; junctions get optlevelCostInObjective.
            Case mAutoAlwaysInclude.Name
                With GRD_SizeCostAssignments
                    For Row = StartRow To .Rows - 1
                        If GridSelectionArray(Row) Then
                            idx = CInt(GRD_SizeCostAssignments.get_RowData(Row))
                            Select Case ActiveSizeCostObjType
                                Case sizecostTypeEnum.sizecostPipes
                                    PipeObj(idx).OptimizeFlag = optlevelEnum.optlevelCostChangeSizeIfOpt
                                    PipeObj(idx).ZeroCostIfOptIsInitial = 0
                                    ShowRowCostImages(sizecostTypeEnum.sizecostPipes, idx, Row)
                                Case sizecostTypeEnum.sizecostJcts
                                    JctObj(idx).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostInObjective
                                    ShowRowCostImages(sizecostTypeEnum.sizecostJcts, idx, Row)
                            End Select
                            .Refresh()
                        End If
                    Next
                End With
            ' Sets the same pipe flag as the branch above, but ZeroCostIfOptIsInitial becomes -1,
            ' which is True in VB; junction rows get no change from this choice.
            Case mAutoSizeChanges.Name
                With GRD_SizeCostAssignments
                    For Row = StartRow To .Rows - 1
                        If GridSelectionArray(Row) Then
                            idx = CInt(GRD_SizeCostAssignments.get_RowData(Row))
                            Select Case ActiveSizeCostObjType
                                Case sizecostTypeEnum.sizecostPipes
                                    PipeObj(idx).OptimizeFlag = optlevelEnum.optlevelCostChangeSizeIfOpt
                                    PipeObj(idx).ZeroCostIfOptIsInitial = -1
                                    ShowRowCostImages(sizecostTypeEnum.sizecostPipes, idx, Row)
                            End Select
                            .Refresh()
                        End If
                    Next
                End With
            ' For the same menu choice, pipes get optlevelCostIncludeCostNoResize while junctions
            ' get optlevelCostReportOnly.
            Case mDoNotSizeInclude.Name
                With GRD_SizeCostAssignments
                    For Row = StartRow To .Rows - 1
                        If GridSelectionArray(Row) Then
                            idx = CInt(GRD_SizeCostAssignments.get_RowData(Row))
                            Select Case ActiveSizeCostObjType
                                Case sizecostTypeEnum.sizecostPipes
                                    PipeObj(idx).OptimizeFlag = optlevelEnum.optlevelCostIncludeCostNoResize
                                    ShowRowCostImages(sizecostTypeEnum.sizecostPipes, idx, Row)
                                Case sizecostTypeEnum.sizecostJcts
                                    JctObj(idx).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                                    ShowRowCostImages(sizecostTypeEnum.sizecostJcts, idx, Row)
                            End Select
                            .Refresh()
                        End If
                    Next
                End With
            ' Both pipes and junctions get optlevelCostExclude for this choice.
            Case mDoNotSizeNotInclude.Name
                With GRD_SizeCostAssignments
                    For Row = StartRow To .Rows - 1
                        If GridSelectionArray(Row) Then
                            idx = CInt(GRD_SizeCostAssignments.get_RowData(Row))
                            Select Case ActiveSizeCostObjType
                                Case sizecostTypeEnum.sizecostPipes
                                    PipeObj(idx).OptimizeFlag = optlevelEnum.optlevelCostExclude
                                    ShowRowCostImages(sizecostTypeEnum.sizecostPipes, idx, Row)
                                Case sizecostTypeEnum.sizecostJcts
                                    JctObj(idx).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostExclude
                                    ShowRowCostImages(sizecostTypeEnum.sizecostJcts, idx, Row)
                            End Select
                            .Refresh()
                        End If
                    Next
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Runs as the grid opens an editor on a cell. It stores the cell in FilledRow and FilledCol
    ''' for CMB_CostGroupEditor_SelectionChangeCommitted, then reloads the combo with group names
    ''' for the row's junction. The list is of material-group type whatever column is being edited.
    ''' It stays empty for junction types other than pump and control valve.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizeCostAssignments.SetupEditor

        FilledRow = e.Row
        FilledCol = e.Col
        Dim MainJctIdx As Integer = CInt(GRD_SizeCostAssignments.get_RowData(e.Row))
        Dim jtyp As JunctionTypeEnum

        With CMB_CostGroupEditor
            ' Clearing first means a row whose type matches neither case below shows an empty list
            ' rather than names from the previous row.
            .Items.Clear()

            MainJctIdx = CInt(GRD_SizeCostAssignments.get_RowData(e.Row))
            jtyp = JctObj(MainJctIdx).JctType
            ' Only junctions whose type is above NO_TYPE get a list.
            If CInt(jtyp) > JunctionTypeEnum.NO_TYPE And MainJctIdx >= 0 Then
                Select Case jtyp
                    Case JunctionTypeEnum.PUMP
                        WkspGroups.FillGroupCombo(CMB_CostGroupEditor, objtypesEnum.objtypeJct, JctObj(MainJctIdx).Number, CInt(jtyp), True, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    Case JunctionTypeEnum.CONTROL_VALVE
                        WkspGroups.FillGroupCombo(CMB_CostGroupEditor, objtypesEnum.objtypeJct, JctObj(MainJctIdx).Number, CInt(jtyp), True, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                End Select
            End If

        End With

    End Sub
    ''' <summary>
    ''' Marks every key press as handled, so the combo does no default key processing.
    ''' </summary>
    Private Sub CMB_CostGroupEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CMB_CostGroupEditor.KeyDown
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Commits a group picked in the combo. The target cell comes from FilledRow and FilledCol set
    ''' by SetupEditor, not from the grid's current cursor. The column chooses which of the
    ''' junction's three maximum-cost groups is set: material, installation or maintenance. For any
    ''' other column no group is set on the junction, but the cell text is still replaced with the
    ''' chosen name.
    ''' </summary>
    Private Sub CMB_CostGroupEditor_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_CostGroupEditor.SelectionChangeCommitted

        Dim aRow As Integer = FilledRow
        Dim aCol As Integer = FilledCol
        Dim NewName As String = CType(CMB_CostGroupEditor.SelectedItem, String)
        Dim idx As Integer = CInt(GRD_SizeCostAssignments.get_RowData(aRow))

        Select Case aCol
            Case grdcolMaterialStart
                JctObj(idx).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, NewName)
            Case grdcolInstallationStart
                JctObj(idx).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, NewName)
            Case grdcolMaintenanceStart
                JctObj(idx).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, NewName)
        End Select

        ' Writing the name straight into the cell keeps the grid in step with the model without a
        ' rebuild; the column is then resized for the new text.
        GRD_SizeCostAssignments.set_TextMatrix(FilledRow, aCol, NewName)
        GRD_SizeCostAssignments.AutoSizeCol(aCol, 20)

    End Sub


    ''' <summary>
    ''' Creates a group for the active object type. The grid is rebuilt only when AddNewGroup
    ''' returns True. ShowHidePlaceButtons runs in either case.
    ''' </summary>
    Private Sub BTN_NewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NewGroup.Click

        Dim ReturnOK As Boolean = AddNewGroup(ActiveSizeCostObjType)
        If ReturnOK Then
            SetupSizeCostGrid(ActiveSizeCostObjType)
        End If

        ShowHidePlaceButtons()

    End Sub
    ''' <summary>
    ''' The mode is set before UpdateGroupNameMenuList rebuilds mGroupNameList. The menu opens just
    ''' below the button because the button's height is used as the y offset. The cast means sender
    ''' must be a Button.
    ''' </summary>
    Private Sub BTN_RenameGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RenameGroup.Click
        GroupNameListUse = groupNameListUseType.Rename
        UpdateGroupNameMenuList()
        mGroupNameList.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub
    ''' <summary>
    ''' Renames the clicked group through a NameForm dialog, then updates matching grid headers in
    ''' place instead of rebuilding the grid. gtyp is the group type renamed first; for pumps and
    ''' control valves that is the material type, and the installation and maintenance groups of the
    ''' same name are renamed afterwards. nPipeGroups bounds the header search for pipes.
    ''' </summary>
    Private Sub mRenameGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mRenameGroup.DropDownItemClicked

        Dim nf As New NameForm
        Dim gtyp As CGroup.grouptypeEnum
        Dim nPipeGroups As Integer
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                gtyp = CGroup.grouptypeEnum.grouptypeCommonSize
                nPipeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
            Case sizecostTypeEnum.sizecostPumps
                gtyp = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                gtyp = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
        End Select

        Dim OldName As String
        Dim StartCol As Integer
        Dim NewName As String
        Dim ReturnCode As Integer


' The again label lets a duplicate name reopen the dialog. Each pass refills the box with the
' clicked item's name, fully selected, so typing replaces it.
again:  With nf
            .Text = "Rename Group"
            .LBL_Header.Text = "New Group Name"
            With .TXT_Name
                OldName = e.ClickedItem.Text
                .Text = OldName
                .SelectionStart = 0
                .SelectionLength = Len(OldName)
            End With

            .ShowDialog(Me)

            ' Any result other than OK leaves the group unchanged; the new name is trimmed of
            ' surrounding spaces before use.
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                NewName = Trim(.TXT_Name.Text)
            Else
                Exit Sub
            End If

            ' Return codes: 1 means the name is already taken, anything above 1 is an error, and
            ' any other value is treated as success.
            ReturnCode = WkspGroups.RenameGroup(OldName, NewName, gtyp)

            If ReturnCode = 1 Then
                Cursor.Current = Cursors.Default
                MsgBox("That group name already exists. Please enter a new name.", MsgBoxStyle.Exclamation, AFTAppName)
                ' Jumps back to show the same dialog again, so this repeats until a free name is
                ' entered or the dialog is cancelled.
                GoTo again
            ElseIf ReturnCode > 1 Then
                Cursor.Current = Cursors.Default
                MsgBox("Error renaming group.", MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            Else
                'Group name was successful

                Select Case ActiveSizeCostObjType
                    ' Pipe group columns start at grdcolStartGroupNames, one per common-size
                    ' group, and the search stops at the first header that matches.
                    Case sizecostTypeEnum.sizecostPipes
                        With GRD_SizeCostAssignments
                            For StartCol = grdcolStartGroupNames To grdcolStartGroupNames + nPipeGroups - 1
                                If .get_TextMatrix(2, StartCol) = OldName Then
                                    .set_TextMatrix(2, StartCol, NewName)
                                    .AutoSizeCol(StartCol)
                                    Exit For
                                End If
                            Next
                        End With
                    ' For pumps and control valves every header from grdcolMaterialStart to the
                    ' last column is checked with no early exit. This renames the name wherever it
                    ' heads a column in the material, installation and maintenance sections.
                    Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                        With GRD_SizeCostAssignments
                            For StartCol = grdcolMaterialStart To .Cols - 1
                                If .get_TextMatrix(2, StartCol) = OldName Then
                                    .set_TextMatrix(2, StartCol, NewName)
                                    .AutoSizeCol(StartCol)
                                End If
                            Next
                        End With
                End Select

                ' Renames the companion installation and maintenance groups so that all three cost
                ' types keep the same name.
                Select Case ActiveSizeCostObjType
                    Case sizecostTypeEnum.sizecostPumps
                        ReturnCode = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                        ReturnCode = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    Case sizecostTypeEnum.sizecostCVs
                        ReturnCode = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                        ReturnCode = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                End Select

            End If

        End With

    End Sub

    ''' <summary>
    ''' For pipes, the clicked item's text names the group that MoveSelectedObjToNewGroup moves the
    ''' selected objects into.
    ''' </summary>
    Private Sub mAddSelectedtoGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mAddSelectedtoGroup.DropDownItemClicked

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                MoveSelectedObjToNewGroup(e.ClickedItem.Text)
            Case sizecostTypeEnum.sizecostPumps
        End Select

    End Sub
    ''' <summary>
    ''' Deletes the clicked group. Before removal, each row assigned to it loses that assignment.
    ''' Pipes are taken out of the common-size group. Pump or valve junctions have each matching
    ''' maximum-cost group reset to "None" and are taken out of that group object. The grid is
    ''' rebuilt at the end for every object type because the set of group columns has changed.
    ''' </summary>
    Private Sub mDeleteGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mDeleteGroup.DropDownItemClicked

        Dim StartRow As Integer = 3
        Dim GroupName As String
        Dim StartCol As Integer
        Dim FoundCol As Integer
        Dim Col As Integer
        Dim Row As Integer
        Dim GroupColStart As Integer
        Dim nMaterialGroups As Integer
        Dim nPipeGroups As Integer
        Dim Jct As Integer
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                nPipeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                GroupName = e.ClickedItem.Text
                With GRD_SizeCostAssignments
                    For StartCol = grdcolStartGroupNames To grdcolStartGroupNames + nPipeGroups - 1
                        If .get_TextMatrix(2, StartCol) = GroupName Then
                            FoundCol = StartCol
                            ' The header's ColData holds the group's index in WkspGroups, used
                            ' below to reach the group object.
                            GroupColStart = .get_ColData(StartCol)
                            Exit For
                        End If
                    Next
                    For Row = StartRow To .Rows - 1
                        Jct = CInt(.get_RowData(Row))
                        ' A checked radio button in the group's column means the row's pipe
                        ' belongs to this group.
                        If GetGridRadioButtonState(GRD_SizeCostAssignments, Row, FoundCol) = CellCheckedSettings.flexChecked Then
                            WkspGroups.Item(GroupColStart).RemovePipe(PipeObj(Jct).Number, False)
                        End If
                    Next
                    ResetLinksFromCustomSizeGroups(False, -1, -1, -1)
                    WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize)
                End With

            ' Pump and valve grids have three sections in order (material, installation,
            ' maintenance), each nMaterialGroups + 1 columns wide. Example: with 2 groups and
            ' grdcolMaterialStart at 5, the sections span 5-7, 8-10 and 11-13, so a group found at
            ' 6 has its installation column at 9 and its maintenance column at 12.
            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                    nMaterialGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                Else
                    nMaterialGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                End If
                GroupName = e.ClickedItem.Text
                With GRD_SizeCostAssignments
                    For StartCol = grdcolMaterialStart To grdcolMaterialStart + nMaterialGroups
                        If .get_TextMatrix(2, StartCol) = GroupName Then
                            FoundCol = StartCol
                            GroupColStart = .get_ColData(StartCol)
                            Exit For
                        End If
                    Next
                    For Row = StartRow To .Rows - 1
                        Jct = CInt(.get_RowData(Row))
                        ' Col starts at the material column. It is stepped twice by
                        ' nMaterialGroups + 1 to reach the same group in the installation and
                        ' maintenance sections.
                        Col = FoundCol

                        'Material cost group
                        If GetGridRadioButtonState(GRD_SizeCostAssignments, Row, Col) = CellCheckedSettings.flexChecked Then

                            'Reset to None
                            JctObj(Jct).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")

                            'Do they have the object selected?
                            If WkspGroups.Item(GroupColStart).IsJctInGroup(JctObj(Jct).Number) Then
                                WkspGroups.Item(GroupColStart).RemoveJct(JctObj(Jct).Number, False)
                            End If

                        End If

                        'Install Cost Group
                        Col = Col + nMaterialGroups + 1
                        ' Installation and maintenance read the ColData of their own column,
                        ' because each cost type has its own group object in WkspGroups under the
                        ' same name.
                        If GetGridRadioButtonState(GRD_SizeCostAssignments, Row, Col) = CellCheckedSettings.flexChecked Then

                            'Reset to None
                            JctObj(Jct).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")

                            'Do they have the object selected?
                            If WkspGroups.Item(CInt(.get_ColData(Col))).IsJctInGroup(JctObj(Jct).Number) Then
                                WkspGroups.Item(CInt(.get_ColData(Col))).RemoveJct(JctObj(Jct).Number, False)
                            End If

                        End If

                        'Maint Cost Group
                        Col = Col + nMaterialGroups + 1
                        If GetGridRadioButtonState(GRD_SizeCostAssignments, Row, Col) = CellCheckedSettings.flexChecked Then

                            'Reset to None
                            JctObj(Jct).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")

                            'Do they have the object selected?
                            If WkspGroups.Item(CInt(.get_ColData(Col))).IsJctInGroup(JctObj(Jct).Number) Then
                                WkspGroups.Item(CInt(.get_ColData(Col))).RemoveJct(JctObj(Jct).Number, False)
                            End If

                        End If

                    Next
                    ' The group exists once per cost type, so all three types are deleted from
                    ' WkspGroups and also through ScenarioMgr.ActiveScenario.
                    Select Case ActiveSizeCostObjType
                        Case sizecostTypeEnum.sizecostPumps
                            WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                            WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                            WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                            ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, True, True)
                            ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, True, True)
                            ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, True, True)
                        Case sizecostTypeEnum.sizecostCVs
                            WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                            WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                            WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                            ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True, True)
                            ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, True, True)
                            ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, True, True)
                    End Select

                End With
        End Select
        ' Rebuilds the grid for the active type so that the deleted group's columns are removed.
        SetupSizeCostGrid(ActiveSizeCostObjType)

    End Sub
End Class
