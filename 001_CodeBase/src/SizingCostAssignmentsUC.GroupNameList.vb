Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

#Region "Form Level Variables"

#End Region

#Region "Form Event Handlers"

    ''' <summary>
    ''' One menu serves three actions. GroupNameListUse, set by the button that opened the menu,
    ''' decides whether the clicked item is renamed, deleted or receives the selected items.
    ''' </summary>
    Private Sub mGroupNameList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mGroupNameList.ItemClicked
        ' Handle Clicks on the Group Name List (Rename, Delete, Move To selections).
        Dim GrpIndex As Integer
        Dim ColIndex As Integer
        Dim RowIndex As Integer
        Dim ColumnIndex As Integer
        Dim ColumnIndex2 As Integer
        Dim ColumnIndex3 As Integer
        Dim Obj As Integer
        Dim ObjNumber As Integer
        Dim ReturnCode As Integer
        Dim ButtonPressed As Integer
        Dim FirstDataRow As Integer
        Dim Msg As String
        Dim GroupNames() As String
        Dim GroupName As String
        Dim AllGroupName As String
        Dim FrmName As New NameForm
        Dim NewName As String
        Dim GroupType As CGroup.grouptypeEnum
        Dim NumberTypeGroups As Integer

        ' Get current group type and total number groups of this type.
        ' Set Rename group type.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                GroupType = CGroup.grouptypeEnum.grouptypeCommonSize
                NumberTypeGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
            ' Pumps and CVs are checked and counted against the material group type only. The
            ' installation and maintenance groups share its names and its count, and the column
            ' arithmetic below relies on that.
            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                ' Always set to Material ops cost groups for renaming since they must actually
                ' represent the costs for the three types of cost grouping.
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                    GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                    NumberTypeGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                Else
                    GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                    NumberTypeGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                End If
        End Select

        Select Case GroupNameListUse
            ' Rename and Move To identify the group by the clicked item's Name. Delete reads its
            ' Text so the "Delete All" entry can be recognized by its caption.
            Case groupNameListUseType.Rename
                ' Get the old group name.
                AllGroupName = e.ClickedItem.Name

' Target of the retry when the name already exists. The text box is reset to the old name on each
' pass, and the same dialog instance is reused.
GetNewName:

                ' Get the new group name.
                With FrmName
                    .Text = "Rename Group"
                    .LBL_Header.Text = "New Group Name"
                    .TXT_Name.Text = AllGroupName
                    .TXT_Name.SelectionStart = 1
                    .TXT_Name.SelectionLength = Len(AllGroupName)
                End With
                FrmName.ShowDialog(Me)
                If FrmName.DialogResult <> Windows.Forms.DialogResult.OK Then
                    ' Cancel, like the No answers and errors below, jumps to the end and skips
                    ' ShowHidePlaceButtons.
                    GoTo GetNewNameDone
                End If

                ' Get the new name.
                With FrmName
                    NewName = Trim(.TXT_Name.Text)
                End With

                ' Rename the group.
                ReturnCode = COMPDATA.WkspGroups.RenameGroup(AllGroupName, NewName, GroupType)
                ' Return code 1 (name already taken) loops back to the dialog, 3 ends quietly, and
                ' any other value above 1 reports an error. Any remaining value carries on and is
                ' treated as a successful rename.
                If ReturnCode = 1 Then
                    ' New name exists.
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    MsgBox("That group name already exists. Please enter a new name.", MsgBoxStyle.Exclamation, AFTAppName)
                    ' Lets the user try again with a new name.
                    GoTo GetNewName
                ElseIf ReturnCode = 3 Then
                    ' A user-stopped condition.
                    GoTo GetNewNameDone
                ElseIf ReturnCode > 1 Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    MsgBox("Error renaming group.", MsgBoxStyle.Exclamation, AFTAppName)
                    GoTo GetNewNameDone
                End If

                ' Rename the group in the appropriate column list.
                Select Case ActiveSizeCostObjType
                    Case sizecostTypeEnum.sizecostPipes
                        ' Rename Pipe common size groups.
                        With GRD_SizeCostAssignments
                            For ColIndex = grdcolStartGroupNames To grdcolStartGroupNames + NumberTypeGroups - 1
                                ' Row 2 holds the group-name headers. A common size group name
                                ' appears in only one column, so the first match ends the search.
                                If .TextMatrix(2, ColIndex) = AllGroupName Then
                                    ' Put new name in GRD_SizeCostAssignments.
                                    .TextMatrix(2, ColIndex) = NewName
                                    .AutoSizeCol(ColIndex)
                                    Exit For
                                End If
                            Next ColIndex
                        End With

                    Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                        ' Rename Pump or CV Maximum Cost groups (All three types since
                        ' rename is generic in nature but each is unique in content).
                        ' No need for "start" column since all three column types are next to each other
                        ' within the GRD_SizeCostAssignments.
                        With GRD_SizeCostAssignments
                            ' No Exit For here, because the group name appears once in each of the
                            ' material, installation and maintenance blocks, and all three header
                            ' cells must change.
                            For ColIndex = grdcolMaterialStart To .Cols - 1
                                If .TextMatrix(2, ColIndex) = AllGroupName Then
                                    ' Put new name in GRD_SizeCostAssignments.
                                    .TextMatrix(2, ColIndex) = NewName
                                    .AutoSizeCol(ColIndex)
                                End If
                            Next ColIndex
                        End With
                End Select

                ' Rename in the other two Groups
                Select Case ActiveSizeCostObjType
                    ' Only reached after the material rename passed the checks above. The
                    ' installation and maintenance groups take the same name so the three stay
                    ' matched by name, and their return codes are not acted on.
                    Case sizecostTypeEnum.sizecostPumps
                        ' Rename in Pump Maximum Cost groups.
                        ReturnCode = COMPDATA.WkspGroups.RenameGroup(AllGroupName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                        ReturnCode = COMPDATA.WkspGroups.RenameGroup(AllGroupName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    Case sizecostTypeEnum.sizecostCVs
                        ' Rename in CV Maximum Cost groups.
                        ReturnCode = COMPDATA.WkspGroups.RenameGroup(AllGroupName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                        ReturnCode = COMPDATA.WkspGroups.RenameGroup(AllGroupName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                End Select

            Case groupNameListUseType.Delete
                ' Delete a Group...
                FirstDataRow = 3

                Select Case ActiveSizeCostObjType
                    Case sizecostTypeEnum.sizecostPipes
                        ' Delete common size group.
                        ' Fill the existing group name list.
                        NumberTypeGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                        ' Get the name.
                        AllGroupName = e.ClickedItem.Text

                        If AllGroupName = "Delete All" Then
                            ' Group name is to delete all groups.
                            Msg = "Are you sure you want to delete all " & "common size groups?"
                            ButtonPressed = MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
                            If ButtonPressed = MsgBoxResult.No Then
                                GoTo DeleteGroupDone
                            End If
                            ' If delete all, then delete all the group names..
                            With GRD_SizeCostAssignments
                                Dim NumberColsInfo As Integer
                                ' Filled from index 1 to NumberTypeGroups, and element 0 is not
                                ' used. Names are captured before any membership or group is
                                ' removed, so the later DeleteGroup calls go by name rather than
                                ' by column data.
                                ReDim GroupNames(NumberTypeGroups)
                                NumberColsInfo = 0
                                ' Loop thru grid columns, assign then reset number special groups.
                                For ColIndex = grdcolStartGroupNames To grdcolStartGroupNames + NumberTypeGroups - 1
                                    Obj = .ColData(ColIndex)
                                    NumberColsInfo = NumberColsInfo + 1
                                    GroupNames(NumberColsInfo) = COMPDATA.WkspGroups.Item(Obj).GroupName
                                Next ColIndex
                                ' Loop thru every row to check for selections having common size.
                                For RowIndex = FirstDataRow To .Rows - 1
                                    ObjNumber = .RowData(RowIndex)
                                    ' A row's radio buttons allow one common size group per pipe,
                                    ' so the first checked column is its only membership.
                                    For ColIndex = grdcolStartGroupNames To grdcolStartGroupNames + NumberTypeGroups - 1
                                        Obj = .ColData(ColIndex)
                                        If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowIndex, ColIndex) = CellCheckedSettings.flexChecked Then
                                            ' Item is in this column group delete it from the group.
                                            COMPDATA.WkspGroups(Obj).RemovePipe(PipeObj(ObjNumber).Number, False)
                                            Exit For
                                        End If
                                    Next ColIndex
                                Next RowIndex
                                ' Runs after every membership has been removed and before the
                                ' groups themselves are deleted.
                                Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)

                                ' All other groups must be removed from the DB now since removed from GUI.
                                ' Delete all custom size groups and correlated file input data for all scenarios.
                                For GrpIndex = 1 To NumberTypeGroups
                                    COMPDATA.WkspGroups.DeleteGroup(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeCommonSize)
                                    COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeCommonSize, True, True)
                                Next GrpIndex
                            End With
                        Else
                            ' Ask to delete single group.
                            Msg = "Are you sure you want to delete the common size group " & AllGroupName & "?"
                            ButtonPressed = MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
                            If ButtonPressed = MsgBoxResult.No Then
                                GoTo DeleteGroupDone
                            End If
                            ' If delete just one group then delete the specific group name.
                            With GRD_SizeCostAssignments
                                ' Searches only the NumberTypeGroups common size columns that
                                ' start at grdcolStartGroupNames.
                                For ColIndex = grdcolStartGroupNames To grdcolStartGroupNames + NumberTypeGroups - 1
                                    If .TextMatrix(2, ColIndex) = AllGroupName Then
                                        ' We have the column index and group index, exit loop.
                                        ColumnIndex = ColIndex
                                        Obj = .ColData(ColIndex)
                                        Exit For
                                    End If
                                Next ColIndex
                                ' Loop thru every row to check for selections having common size.
                                For RowIndex = FirstDataRow To .Rows - 1
                                    ObjNumber = .RowData(RowIndex)
                                    If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowIndex, ColumnIndex) = CellCheckedSettings.flexChecked Then
                                        ' Item is in this column group delete it from the group.
                                        COMPDATA.WkspGroups(Obj).RemovePipe(PipeObj(ObjNumber).Number, False)
                                    End If
                                Next RowIndex
                                Optimization.ResetLinksFromCustomSizeGroups(False, -1, -1, -1)
                                ' Delete common size group and correlated file input data for all scenarios, from
                                ' GUI display and from the DB.
                                COMPDATA.WkspGroups.DeleteGroup(AllGroupName, CGroup.grouptypeEnum.grouptypeCommonSize)
                                COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(AllGroupName, CGroup.grouptypeEnum.grouptypeCommonSize, True, True)
                            End With
                        End If

                    Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                        ' Delete Pump, CV Maximum Cost juncts.
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            NumberTypeGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                        Else
                            NumberTypeGroups = Optimization.GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                        End If

                        ' Get the name.
                        AllGroupName = e.ClickedItem.Text

                        If AllGroupName = "Delete All" Then
                            Msg = "Are you sure you want to delete all " & "maximum cost groups?"
                            ButtonPressed = MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
                            If ButtonPressed = MsgBoxResult.No Then
                                GoTo DeleteGroupDone
                            End If
                            With GRD_SizeCostAssignments
                                ' If delete all, then delete all the associations of the three names.
                                ' Loop thru every row to check for jct selections having higher cost begin changed.
                                For RowIndex = FirstDataRow To .Rows - 1
                                    ObjNumber = .RowData(RowIndex)
                                    JctObj(ObjNumber).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                                    JctObj(ObjNumber).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                                    JctObj(ObjNumber).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                                Next RowIndex
                                Dim NumberColsInfo As Integer
                                ' Sized NumberTypeGroups + 1 and filled from index 1, and only
                                ' indexes 1 to NumberTypeGroups are read.
                                ReDim GroupNames(NumberTypeGroups + 1)
                                NumberColsInfo = 0
                                ' Loop thru grid columns, assign then reset number special groups.
                                For ColIndex = grdcolMaterialStart + 1 To grdcolMaterialStart + NumberTypeGroups
                                    NumberColsInfo = NumberColsInfo + 1
                                    Obj = .ColData(ColIndex)
                                    GroupNames(NumberColsInfo) = COMPDATA.WkspGroups.Item(Obj).GroupName
                                Next ColIndex
                                ' Delete all max cost groups and correlated file input data for all scenarios, from
                                ' GUI display and from the DB.
                                For GrpIndex = 1 To NumberTypeGroups
                                    Select Case ActiveSizeCostObjType
                                        Case sizecostTypeEnum.sizecostPumps
                                            ' Delete all three pump maximum cost groups.
                                            COMPDATA.WkspGroups.DeleteGroup(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                            COMPDATA.WkspGroups.DeleteGroup(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                            COMPDATA.WkspGroups.DeleteGroup(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                            COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, True, True)
                                            COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, True, True)
                                            COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, True, True)
                                        Case sizecostTypeEnum.sizecostCVs
                                            ' Delete all three CV maximum cost groups.
                                            COMPDATA.WkspGroups.DeleteGroup(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                            COMPDATA.WkspGroups.DeleteGroup(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                            COMPDATA.WkspGroups.DeleteGroup(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                            COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True, True)
                                            COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, True, True)
                                            COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupNames(GrpIndex), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, True, True)
                                    End Select
                                Next GrpIndex
                            End With
                        Else
                            Msg = "Are you sure you want to delete the maximum cost group " & AllGroupName & "?"
                            ButtonPressed = MsgBox(Msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
                            If ButtonPressed = MsgBoxResult.No Then
                                GoTo DeleteGroupDone
                            End If
                            With GRD_SizeCostAssignments
                                ' If delete just one group then delete the specific group name.
                                For ColIndex = grdcolMaterialStart To grdcolMaterialStart + NumberTypeGroups
                                    Obj = .ColData(ColIndex)
                                    If Obj > 0 Then
                                        If COMPDATA.WkspGroups.Item(Obj).GroupName = AllGroupName Then
                                            ' We have the column index and group index, exit loop.
                                            ColumnIndex = ColIndex
                                            ' Each maximum cost block holds NumberTypeGroups + 1
                                            ' columns: material first, then installation, then
                                            ' maintenance. The same group therefore sits one block
                                            ' width further on in each block. With 3 groups and
                                            ' the match at grdcolMaterialStart + 2, the
                                            ' installation column is grdcolMaterialStart + 6 and
                                            ' the maintenance column is grdcolMaterialStart + 10.
                                            ColumnIndex2 = ColumnIndex + NumberTypeGroups + 1
                                            ColumnIndex3 = ColumnIndex2 + NumberTypeGroups + 1
                                            Exit For
                                        End If
                                    End If
                                Next ColIndex
                                ' Loop thru every row to see if it has the jct material cost grouping checked.
                                For RowIndex = FirstDataRow To .Rows - 1
                                    ObjNumber = .RowData(RowIndex)
                                    Obj = .ColData(ColumnIndex)
                                    If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowIndex, ColumnIndex) = CellCheckedSettings.flexChecked Then
                                        ' Item is in this column group delete it from the group.
                                        JctObj(ObjNumber).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                                        If COMPDATA.WkspGroups.Item(Obj).IsJctInGroup(JctObj(ObjNumber).Number) = True Then
                                            COMPDATA.WkspGroups.Item(Obj).RemoveJct(JctObj(ObjNumber).Number, False)
                                        End If
                                    End If
                                    ' Loop thru every row to see if it has the jct install cost grouping checked.
                                    If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowIndex, ColumnIndex2) = CellCheckedSettings.flexChecked Then
                                        ' Item is in this column group delete it from the group.
                                        JctObj(ObjNumber).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                                        Obj = .ColData(ColumnIndex2)
                                        If COMPDATA.WkspGroups.Item(Obj).IsJctInGroup(JctObj(ObjNumber).Number) = True Then
                                            ' Remove from the group.
                                            COMPDATA.WkspGroups.Item(Obj).RemoveJct(JctObj(ObjNumber).Number, False)
                                        End If
                                    End If
                                    ' Loop thru every row to see if it has the jct maintenance cost grouping checked.
                                    If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, RowIndex, ColumnIndex3) = CellCheckedSettings.flexChecked Then
                                        ' Item is in this column group delete it from the group.
                                        JctObj(ObjNumber).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                                        Obj = .ColData(ColumnIndex3)
                                        If COMPDATA.WkspGroups.Item(Obj).IsJctInGroup(JctObj(ObjNumber).Number) = True Then
                                            ' Remove from the group.
                                            COMPDATA.WkspGroups.Item(Obj).RemoveJct(JctObj(ObjNumber).Number, False)
                                        End If
                                    End If
                                Next RowIndex
                                ' Delete the max cost group and correlated file input data from the DB and GUI for all scenarios.
                                Select Case ActiveSizeCostObjType
                                    Case sizecostTypeEnum.sizecostPumps
                                        ' Delete all three pump maximum cost groups.
                                        COMPDATA.WkspGroups.DeleteGroup(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                        COMPDATA.WkspGroups.DeleteGroup(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                        COMPDATA.WkspGroups.DeleteGroup(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                        COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, True, True)
                                        COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, True, True)
                                        COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, True, True)
                                    Case sizecostTypeEnum.sizecostCVs
                                        ' Delete all three CV maximum cost groups.
                                        COMPDATA.WkspGroups.DeleteGroup(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                        COMPDATA.WkspGroups.DeleteGroup(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                        COMPDATA.WkspGroups.DeleteGroup(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                        COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True, True)
                                        COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, True, True)
                                        COMPDATA.ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(AllGroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, True, True)
                                End Select
                            End With
                        End If
                End Select
                ' All groups (in all scenarios) have been deleted from the GUI and from the DB so re-display the grid.
                SetupSizeCostGrid(ActiveSizeCostObjType)

            Case groupNameListUseType.MoveTo
                ' Move the group to the name indexed.
                GroupName = e.ClickedItem.Name
                MoveSelectedObjToNewGroup(GroupName)

        End Select ' Select Case GroupNameListUse
        ShowHidePlaceButtons()

' Common exit for every early jump. Reaching it by GoTo bypasses ShowHidePlaceButtons, while
' normal completion runs it first.
GetNewNameDone:
DeleteGroupDone:
    End Sub

    Private Sub BTN_DeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DeleteGroup.Click
        ' Set before the menu is built and shown, because the click handler reads it to decide
        ' what a chosen item means.
        GroupNameListUse = groupNameListUseType.Delete
        ' Update the group names and populate the context menu.
        UpdateGroupNameMenuList()
        ' Display menu below the button.
        mGroupNameList.Show(sender, 0, CType(sender, Button).Height)
    End Sub

    Private Sub BTN_MoveSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_MoveSelected.Click
        ' Display list of groups.
        GroupNameListUse = groupNameListUseType.MoveTo
        ' Update the group names and populate the context menu.
        UpdateGroupNameMenuList()
        ' Display menu below the button.
        mGroupNameList.Show(sender, 0, CType(sender, Button).Height)
    End Sub


    Private Sub BTN_AlwaysInclude_Click(sender As Object, e As System.EventArgs) Handles BTN_AlwaysInclude.Click
        ' Rows 0 to 2 are headers, with group names in row 2. Data rows start at 3 and carry the
        ' object number in RowData.
        Dim FirstDataRow As Int32 = 3
        Dim RowIndex As Int32
        Dim ObjNumber As Int32
        With GRD_SizeCostAssignments
            ' Loop thru every row.
            For RowIndex = FirstDataRow To .Rows - 1
                ' Check if this row is selected.
                If GridSelectionArray(RowIndex) = True Then
                    ObjNumber = GRD_SizeCostAssignments.RowData(RowIndex)
                    Select Case ActiveSizeCostObjType
                        Case sizecostTypeEnum.sizecostPipes
                            ' For pipes, this button and BTN_SizeChanges set the same OptimizeFlag
                            ' and differ only in ZeroCostIfOptIsInitial, which is 0 here.
                            PipeObj(ObjNumber).OptimizeFlag = 5
                            PipeObj(ObjNumber).ZeroCostIfOptIsInitial = 0
                            ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjNumber, RowIndex)
                        Case Else
                            ' Cost detail only type costs.
                            JctObj(ObjNumber).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostInObjective
                            ShowRowCostImages(sizecostTypeEnum.sizecostJcts, ObjNumber, RowIndex)
                    End Select
                    .Refresh()
                End If
            Next RowIndex
        End With
    End Sub


    Private Sub BTN_SizeChanges_Click(sender As Object, e As System.EventArgs) Handles BTN_SizeChanges.Click
        Dim FirstDataRow As Int32 = 3
        Dim RowIndex As Int32
        Dim ObjNumber As Int32
        With GRD_SizeCostAssignments
            ' Loop thru every row.
            For RowIndex = FirstDataRow To .Rows - 1
                ' Check if this row is selected.
                If GridSelectionArray(RowIndex) = True Then
                    ObjNumber = GRD_SizeCostAssignments.RowData(RowIndex)
                    ' Only pipes have a case here, so pump and CV rows are left unchanged but
                    ' still refreshed.
                    Select Case ActiveSizeCostObjType
                        Case sizecostTypeEnum.sizecostPipes
                            PipeObj(ObjNumber).OptimizeFlag = 5
                            ' -1 is True in VB, the only difference from Always Include for a
                            ' pipe.
                            PipeObj(ObjNumber).ZeroCostIfOptIsInitial = -1
                            ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjNumber, RowIndex)
                    End Select
                    .Refresh()
                End If
            Next RowIndex
        End With

    End Sub

    Private Sub BTN_IncludeNoSize_Click(sender As Object, e As System.EventArgs) Handles BTN_IncludeNoSize.Click
        Dim FirstDataRow As Int32 = 3
        Dim RowIndex As Int32
        Dim ObjNumber As Int32

        With GRD_SizeCostAssignments
            ' Loop thru every row.
            For RowIndex = FirstDataRow To .Rows - 1
                ' Check if this row is selected.
                If GridSelectionArray(RowIndex) = True Then
                    ObjNumber = GRD_SizeCostAssignments.RowData(RowIndex)
                    Select Case ActiveSizeCostObjType
                        Case sizecostTypeEnum.sizecostPipes
                            PipeObj(ObjNumber).OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                            ' Move to New Group.
                            MoveObjToNewGroup(ObjNumber, RowIndex, grdcolIndidual)
                            ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjNumber, RowIndex)
                        Case Else
                            ' Cost detail only type costs.
                            JctObj(ObjNumber).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                            ShowRowCostImages(sizecostTypeEnum.sizecostJcts, ObjNumber, RowIndex)
                    End Select
                    .Refresh()
                End If
            Next RowIndex
        End With
    End Sub

    Private Sub BTN_NoInclude_Click(sender As Object, e As System.EventArgs) Handles BTN_NoInclude.Click
        Dim FirstDataRow As Int32 = 3
        Dim RowIndex As Int32
        Dim ObjNumber As Int32
        With GRD_SizeCostAssignments
            ' Loop thru every row.
            For RowIndex = FirstDataRow To .Rows - 1
                ' Check if this row is selected.
                If GridSelectionArray(RowIndex) = True Then
                    ObjNumber = GRD_SizeCostAssignments.RowData(RowIndex)
                    Select Case ActiveSizeCostObjType
                        Case sizecostTypeEnum.sizecostPipes
                            PipeObj(ObjNumber).OptimizeFlag = optlevelEnum.optlevelNone
                            ' Move to New Group.
                            MoveObjToNewGroup(ObjNumber, RowIndex, grdcolIndidual)
                            ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjNumber, RowIndex)
                        Case Else
                            ' Cost detail only type costs.
                            JctObj(ObjNumber).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelNone
                            ShowRowCostImages(sizecostTypeEnum.sizecostJcts, ObjNumber, RowIndex)
                    End Select
                    .Refresh()
                End If
            Next RowIndex
        End With
    End Sub
#End Region

End Class
