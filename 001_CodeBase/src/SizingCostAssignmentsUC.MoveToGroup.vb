' Lets the user sort network objects on a sizing/cost grid into optimization modes and cost or
' size groups, and keeps the workspace groups and the active scenario's groups in step. The click
' handler reads the shared mouse fields, then either opens a header context menu or updates the
' row selection. For a data row it changes an optimize flag or hands the row to MoveObjToNewGroup.
' MoveObjToNewGroup takes the object out of the group whose radio cell is checked, adds it to the
' group behind the clicked column's ColData, then updates sizing links, scenario child groups and
' the row's images, in that order. MoveSelectedObjToNewGroup applies a named group to every
' selected pipe row, using GetGroupIndex to turn the header text into a group index.
Option Strict Off
Option Explicit On

Imports C1.win.C1FlexGrid.Classic
Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Takes the click position from the fields MouseX, MouseY, MouseRow, MouseCol and
    ''' RightMouseButton rather than from e, so those fields must already hold this click's position
    ''' when Click is raised. GridSelectionArray, indexed by grid row, and PreviouslySelectedRow,
    ''' the anchor for shift ranges, carry the selection state from one click to the next.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_SizeCostAssignments.Click

        Dim RowIndx As Int32
        Dim ObjectIndex As Int32

        With GRD_SizeCostAssignments

            'Handle the context menu
            If (RightMouseButton And (MouseY < HeaderBottom)) Then
                ' The bounds are strict. A right-click with MouseX exactly equal to
                ' PipeGroupingLeft or SizeOptionsLeft gets the size/cost menu, not the grouping
                ' menu.
                If (MouseX > PipeGroupingLeft And MouseX < SizeOptionsLeft) Then
                    Call SetupEditGroupingMenus()
                    mEditGrouping.Show(sender, MouseX, MouseY)
                Else
                    Call SetupEditSizeCostMenus()
                    mEditSizeCostOptions.Show(sender, MouseX, MouseY)
                End If
                ' Leaving here skips the selection update and SetButtonsSelected, so a header
                ' right-click never changes the selection or the button states.
                Exit Sub

            Else
                Dim temp As Integer

                'First adjust the selected rows.
                If MouseCol = grdcolObjType Then
                    'see if the shift key is pressed
                    If My.Computer.Keyboard.ShiftKeyDown Then
                        ' The range runs from the last plain-clicked or ctrl-clicked row to this
                        ' one. PreviouslySelectedRow is not moved on a shift-click, so successive
                        ' shift-clicks all extend from the same anchor. Rows selected earlier are
                        ' not cleared, so the new range is added to them.
                        MouseRowRangeStart = PreviouslySelectedRow
                        MouseRowRangeEnd = MouseRow

                        'reverse the values if necessary
                        If MouseRowRangeEnd < MouseRowRangeStart Then
                            ' Swaps the ends so the For loop counts upward. For example, an anchor
                            ' of 8 and a click on row 3 select rows 3 to 8.
                            temp = MouseRowRangeStart
                            MouseRowRangeStart = MouseRowRangeEnd
                            MouseRowRangeEnd = temp
                        End If

                        'now select all the rows between, including the start and end row
                        For RowIndx = MouseRowRangeStart To MouseRowRangeEnd
                            GridSelectionArray(RowIndx) = True
                            Call SetGridRowColors(ActiveSizeCostObjType, RowIndx)
                        Next RowIndx
                    ElseIf My.Computer.Keyboard.CtrlKeyDown Then
                        ' A ctrl-click flips only this row and makes it the anchor for the next
                        ' shift-click. Other rows keep their state.
                        If GridSelectionArray(MouseRow) = True Then 'If the row is selected, toggle to deselected
                            GridSelectionArray(MouseRow) = False
                        Else
                            GridSelectionArray(MouseRow) = True
                        End If
                        Call SetGridRowColors(ActiveSizeCostObjType, MouseRow)
                        PreviouslySelectedRow = MouseRow
                    Else
                        'select the row only unless it is the only row that is selected then toggle it
                        If GridSelectionArray(MouseRow) And Not AreMultipleGridRowsSelected() Then
                            GridSelectionArray(MouseRow) = False
                        Else
                            Call ClearGridSelections()
                            GridSelectionArray(MouseRow) = True
                        End If
                        Call SetGridRowColors(ActiveSizeCostObjType, MouseRow)
                        PreviouslySelectedRow = MouseRow
                    End If
                End If

                ' Runs on every left-click, including clicks on header rows, before the check
                ' below for a data row.
                Call UpdateSelectionCount()

                ' Rows from numheaderrows downward hold objects. A left-click on a header row
                ' exits below, so SetButtonsSelected does not run for it.
                If MouseRow > (numheaderrows - 1) Then
                    'we need to add the group to the object for which we just did
                    'the right mouse click
                    'get the index of the object on this row
                    ObjectIndex = CInt(GRD_SizeCostAssignments.RowData(MouseRow))

                    'before moving the object clear the selection except for the current row
                    '...we don't want another row selected because subsequent edit won't include it
                    If MouseCol <> grdcolObjType Then
                        Call ClearGridSelections()
                    End If

                    'Now go to the correct object type and column for this operation
                    Select Case MouseCol
                        ' In each case the object's flag is written first, and ShowRowCostImages
                        ' then redraws the row from that new state.
                        Case grdcolSizeObjNotExist
                            Select Case ActiveSizeCostObjType
                                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                                    'set optimization flag to obsolete
                                    PipeObj(ObjectIndex).OptimizeFlag = 5
                                    ' For pipes, this column and grdcolSizeObjExisting set the
                                    ' same OptimizeFlag. They differ only in
                                    ' ZeroCostIfOptIsInitial, which is 0 here and -1 there.
                                    PipeObj(ObjectIndex).ZeroCostIfOptIsInitial = 0
                                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, ObjectIndex, MouseRow)

                                Case Else 'junction
                                    JctObj(ObjectIndex).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostInObjective
                                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostJcts, ObjectIndex, MouseRow)
                            End Select

                        ' Only pipes have a branch here. For any other object type a click in this
                        ' column changes no object data.
                        Case grdcolSizeObjExisting
                            Select Case ActiveSizeCostObjType
                                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                                    'set optimization flag to obsolete
                                    PipeObj(ObjectIndex).OptimizeFlag = 5
                                    PipeObj(ObjectIndex).ZeroCostIfOptIsInitial = -1
                                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, ObjectIndex, MouseRow)

                            End Select

                        Case grdcolDontSizeIncCost

                            Select Case ActiveSizeCostObjType
                                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                                    ' The pipe is also passed to MoveObjToNewGroup with
                                    ' grdcolIndidual as its target column. That removes it from
                                    ' its checked size group and adds it to none.
                                    PipeObj(ObjectIndex).OptimizeFlag = 2
                                    Call MoveObjToNewGroup(ObjectIndex, MouseRow, grdcolIndidual)
                                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, ObjectIndex, MouseRow)
                                Case Else 'junctions
                                    JctObj(ObjectIndex).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostJcts, ObjectIndex, MouseRow)
                            End Select
                            .Refresh()

                        Case grdcolDontSizeNoCost
                            Select Case ActiveSizeCostObjType
                                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                                    PipeObj(ObjectIndex).OptimizeFlag = 0
                                    ' As in the column before, the pipe is dropped from any size
                                    ' group by targeting the individual column.
                                    Call MoveObjToNewGroup(ObjectIndex, MouseRow, grdcolIndidual)
                                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, ObjectIndex, MouseRow)
                                Case Else 'junctions
                                    JctObj(ObjectIndex).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelNone
                                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostJcts, ObjectIndex, MouseRow)
                            End Select

                        Case Else
                            Select Case ActiveSizeCostObjType
                                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                                    ' For pipes, only columns at or right of grdcolIndidual are
                                    ' grouping columns. Clicks further left change nothing.
                                    If MouseCol >= grdcolIndidual Then
                                        'the user clicked somewhere else but in a grouping column.  First check to see if the object
                                        'is actually in the individual group.  If it is then there is nothing to do, the user wouldn't
                                        'want the column to go to individual because that would only remind them of the option they
                                        'have already selected.
                                        If GetGridRadioButtonState(GRD_SizeCostAssignments, MouseRow, grdcolDontSizeIncCost) = CellCheckedSettings.flexChecked Or _
                                           GetGridRadioButtonState(GRD_SizeCostAssignments, MouseRow, grdcolDontSizeNoCost) = CellCheckedSettings.flexChecked Then
                                            ' Only the shared MouseCol field is overwritten. No
                                            ' group move is made, so the pipe stays in its
                                            ' don't-size state.
                                            MouseCol = grdcolIndidual
                                        Else
                                            Call MoveObjToNewGroup(ObjectIndex, MouseRow, MouseCol)
                                        End If
                                    End If
                                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps
                                    ' Pumps and CVs send any column from grdcolObjType rightward
                                    ' to MoveObjToNewGroup. That method decides which cost band,
                                    ' if any, the column falls in.
                                    If MouseCol >= grdcolObjType Then
                                        Call MoveObjToNewGroup(ObjectIndex, MouseRow, MouseCol)
                                    End If
                                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs
                                    If MouseCol >= grdcolObjType Then
                                        Call MoveObjToNewGroup(ObjectIndex, MouseRow, MouseCol)
                                    End If
                            End Select
                    End Select
                Else
                    Exit Sub
                End If
            End If

        End With

        ' Reached after every data-row left-click, so the buttons always match the selection just
        ' changed.
        Call SetButtonsSelected()

    End Sub

    ''' <summary>
    ''' Enables or disables the six move and include controls together, based only on whether
    ''' RowsAreSelected reports any selected row.
    ''' </summary>
    Private Sub SetButtonsSelected()

        'Set Buttons depending on current selection
        If RowsAreSelected() Then
            BTN_MoveSelected.Enabled = True
            PIC_MoveSelected.Enabled = True
            BTN_AlwaysInclude.Enabled = True
            BTN_SizeChanges.Enabled = True
            BTN_IncludeNoSize.Enabled = True
            BTN_NoInclude.Enabled = True
        Else
            BTN_MoveSelected.Enabled = False
            PIC_MoveSelected.Enabled = False
            BTN_AlwaysInclude.Enabled = False
            BTN_SizeChanges.Enabled = False
            BTN_IncludeNoSize.Enabled = False
            BTN_NoInclude.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Moves the one object on grid row SelRow into the group whose WkspGroups index is stored in
    ''' ColData(SelCol), and mirrors the change in the active scenario. Pipes use one run of
    ''' common-size group columns. Pumps and CVs use three cost bands: material, installation and
    ''' maintenance. In each band the start column means no group and the group columns follow it.
    ''' The three parameters are only read.
    ''' </summary>
    Private Sub MoveObjToNewGroup(ByRef ObjectIndex As Int32, ByRef SelRow As Int32, ByRef SelCol As Int32)

        Dim Index As Int32
        Dim NewGroupIndex As Int32
        Dim maxncosts As Int32
        Dim maxicosts As Int32
        Dim maxmcosts As Int32
        Dim NumGroups As Int32
        Dim OldGroupID As Int32
        Dim ScenarioGroupIndex As Int32

        With GRD_SizeCostAssignments

            Select Case ActiveSizeCostObjType

                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes

                    'Find out how many size groups we have.
                    NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                    'now first find the current grouping and take this object out of all
                    'groups including his group.
                    OldGroupID = UNDEFINED_INTEGER
                    ' Scans the NumGroups group columns from grdcolStartGroupNames. The first
                    ' checked radio cell names the old group, and the pipe is removed from that
                    ' workspace group and from the scenario group with the same name and type.
                    For Index = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                        If GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, Index) = CellCheckedSettings.flexChecked Then
                            OldGroupID = CInt(.ColData(Index))
                            COMPDATA.WkspGroups(OldGroupID).RemovePipe(PipeObj(ObjectIndex).Number)
                            ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(OldGroupID).GroupName, COMPDATA.WkspGroups(OldGroupID).GroupType)
                            ' GetScenarioGroupIndex returns a positive index only when the active
                            ' scenario holds a matching group. Otherwise only the workspace group
                            ' changes.
                            If ScenarioGroupIndex > 0 Then
                                COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).RemovePipe(PipeObj(ObjectIndex).Number)
                            End If

                            Exit For
                        Else
                            ' If no group column is checked, as when the pipe is in the individual
                            ' column, OldGroupID ends as UNDEFINED_INTEGER. That value is what the
                            ' reset and update calls below receive.
                            OldGroupID = UNDEFINED_INTEGER 'reset it
                        End If
                    Next Index

                    ' Targeting the individual column means the pipe joins no group. NewGroupIndex
                    ' then carries UNDEFINED_INTEGER into the calls below.
                    If SelCol <> grdcolIndidual Then
                        NewGroupIndex = CInt(.ColData(SelCol))
                        COMPDATA.WkspGroups(NewGroupIndex).AddPipe(PipeObj(ObjectIndex).Number)
                        ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(NewGroupIndex).GroupName, COMPDATA.WkspGroups(NewGroupIndex).GroupType)

                        If ScenarioGroupIndex > 0 Then
                            COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).AddPipe(PipeObj(ObjectIndex).Number)
                        End If
                    Else
                        NewGroupIndex = UNDEFINED_INTEGER
                    End If

                    'now reset the link sizing in the objectives
                    Call ResetLinksFromCustomSizeGroups(SinglePipeOnly:=True, SinglePipeIndex:=ObjectIndex, OldGroupIndex:=OldGroupID, NewGroupIndex:=NewGroupIndex)

                    'show the changes on the grid, including cost images for new group
                    Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, ObjectIndex, SelRow)

                    'Update the wksp and current scenario groups
                    UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeCommonSize, COMPDATA.objtypesEnum.objtypePipe, PipeObj(ObjectIndex).Number, OldGroupID, NewGroupIndex)

                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps, SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs

                    ' The group types counted depend on whether pumps or CVs are active. The
                    ' counts set the width of each cost band on the grid.
                    If ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps Then
                        'if we are moving pumps
                        'Find out how many cost size groups we have for each category
                        maxmcosts = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                        maxicosts = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                        maxncosts = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    ElseIf ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs Then
                        'moving valves
                        'Find out how many cost size groups we have for each category
                        maxmcosts = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                        maxicosts = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                        maxncosts = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                    End If

                    'Remove any pumps currently in that group type
                    'now first find the current grouping and take this object out of all
                    'groups including his group.
                    If SelCol >= grdcolMaterialStart And SelCol <= (grdcolMaterialStart + maxmcosts) Then
                        For Index = grdcolMaterialStart To (grdcolMaterialStart + maxmcosts)
                            If GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, Index) = CellCheckedSettings.flexChecked Then
                                OldGroupID = CInt(.ColData(Index))
                                ' Only a positive group id is removed from groups. A checked
                                ' column with a non-positive ColData just ends the scan.
                                If OldGroupID > 0 Then
                                    COMPDATA.WkspGroups(OldGroupID).RemoveJct(JctObj(ObjectIndex).Number)
                                    ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(OldGroupID).GroupName, COMPDATA.WkspGroups(OldGroupID).GroupType)
                                    If ScenarioGroupIndex > 0 Then
                                        COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).RemoveJct(JctObj(ObjectIndex).Number)
                                    End If
                                End If
                                Exit For
                            End If
                        Next Index

                        If SelCol <> grdcolMaterialStart Then
                            NewGroupIndex = CInt(.ColData(SelCol))
                            ' Guards the workspace add, so clicking the group the junction already
                            ' belongs to does not add it twice.
                            If Not (COMPDATA.WkspGroups(NewGroupIndex).IsJctInGroup(JctObj(ObjectIndex).Number)) Then
                                COMPDATA.WkspGroups(NewGroupIndex).AddJct(JctObj(ObjectIndex).Number)
                            End If
                            ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(NewGroupIndex).GroupName, COMPDATA.WkspGroups(NewGroupIndex).GroupType)

                            If ScenarioGroupIndex > 0 Then
                                COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).AddJct(JctObj(ObjectIndex).Number)
                            End If
                            ' Records the material group name on the junction itself. Clicking the
                            ' band-start column records "None" instead.
                            JctObj(ObjectIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, COMPDATA.WkspGroups(NewGroupIndex).GroupName)
                        Else
                            NewGroupIndex = UNDEFINED_INTEGER
                            JctObj(ObjectIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                        End If

                        ' The group type passed depends on the band and on pumps versus CVs, so
                        ' scenario child groups of the matching kind are updated.
                        If ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps Then
                            'Update the wksp and current scenario groups
                            UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, COMPDATA.objtypesEnum.objtypeJct, JctObj(ObjectIndex).Number, OldGroupID, NewGroupIndex)

                        ElseIf ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs Then
                            'Update the wksp and current scenario groups
                            UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, COMPDATA.objtypesEnum.objtypeJct, JctObj(ObjectIndex).Number, OldGroupID, NewGroupIndex)

                        End If
                    End If

                    ' The installation band goes through the same remove, add, record and update
                    ' steps as the material band, using the installation group type and cost type.
                    If SelCol >= grdcolInstallationStart And SelCol <= (grdcolInstallationStart + maxicosts) Then
                        For Index = grdcolInstallationStart To (grdcolInstallationStart + maxicosts)
                            If GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, Index) = CellCheckedSettings.flexChecked Then
                                OldGroupID = CInt(.ColData(Index))
                                If OldGroupID > 0 Then
                                    COMPDATA.WkspGroups(OldGroupID).RemoveJct(JctObj(ObjectIndex).Number)
                                    ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(OldGroupID).GroupName, COMPDATA.WkspGroups(OldGroupID).GroupType)
                                    If ScenarioGroupIndex > 0 Then
                                        COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).RemoveJct(JctObj(ObjectIndex).Number)
                                    End If
                                End If
                                Exit For
                            End If
                        Next Index

                        If SelCol <> grdcolInstallationStart Then
                            NewGroupIndex = CInt(.ColData(SelCol))
                            If Not (COMPDATA.WkspGroups(NewGroupIndex).IsJctInGroup(JctObj(ObjectIndex).Number)) Then
                                COMPDATA.WkspGroups(NewGroupIndex).AddJct(JctObj(ObjectIndex).Number)
                            End If
                            ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(NewGroupIndex).GroupName, COMPDATA.WkspGroups(NewGroupIndex).GroupType)
                            If ScenarioGroupIndex > 0 Then
                                COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).AddJct(JctObj(ObjectIndex).Number)
                            End If
                            JctObj(ObjectIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, COMPDATA.WkspGroups(NewGroupIndex).GroupName)

                        Else
                            NewGroupIndex = UNDEFINED_INTEGER
                            JctObj(ObjectIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                        End If

                        If ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps Then
                            'Update the wksp and current scenario groups
                            UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, COMPDATA.objtypesEnum.objtypeJct, JctObj(ObjectIndex).Number, OldGroupID, NewGroupIndex)

                        ElseIf ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs Then
                            'Update the wksp and current scenario groups
                            UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, COMPDATA.objtypesEnum.objtypeJct, JctObj(ObjectIndex).Number, OldGroupID, NewGroupIndex)

                        End If
                    End If

                    ' The maintenance band goes through the same steps again, with the maintenance
                    ' group type and cost type.
                    If SelCol >= grdcolMaintenanceStart And SelCol <= (grdcolMaintenanceStart + maxncosts) Then
                        For Index = grdcolMaintenanceStart To (grdcolMaintenanceStart + maxncosts)
                            If GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, Index) = CellCheckedSettings.flexChecked Then
                                OldGroupID = CInt(.ColData(Index))
                                If OldGroupID > 0 Then
                                    COMPDATA.WkspGroups(OldGroupID).RemoveJct(JctObj(ObjectIndex).Number)
                                    ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(OldGroupID).GroupName, COMPDATA.WkspGroups(OldGroupID).GroupType)
                                    If ScenarioGroupIndex > 0 Then
                                        COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).RemoveJct(JctObj(ObjectIndex).Number)
                                    End If
                                End If
                                Exit For
                            End If
                        Next Index

                        If SelCol <> grdcolMaintenanceStart Then
                            NewGroupIndex = CInt(.ColData(SelCol))
                            If Not (COMPDATA.WkspGroups(NewGroupIndex).IsJctInGroup(JctObj(ObjectIndex).Number)) Then
                                COMPDATA.WkspGroups(NewGroupIndex).AddJct(JctObj(ObjectIndex).Number)
                            End If
                            ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(NewGroupIndex).GroupName, COMPDATA.WkspGroups(NewGroupIndex).GroupType)
                            If ScenarioGroupIndex > 0 Then
                                COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).AddJct(JctObj(ObjectIndex).Number)
                            End If
                            JctObj(ObjectIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, COMPDATA.WkspGroups(NewGroupIndex).GroupName)
                        Else
                            NewGroupIndex = UNDEFINED_INTEGER
                            JctObj(ObjectIndex).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                        End If
                        If ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps Then
                            'Update the wksp and current scenario groups
                            UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, COMPDATA.objtypesEnum.objtypeJct, JctObj(ObjectIndex).Number, OldGroupID, NewGroupIndex)
                        ElseIf ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs Then
                            'Update the wksp and current scenario groups
                            UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, COMPDATA.objtypesEnum.objtypeJct, JctObj(ObjectIndex).Number, OldGroupID, NewGroupIndex)
                        End If
                    End If

                    ' Redraws the row's cost images after whichever band was changed. If the click
                    ' fell in no band, the row is redrawn unchanged.
                    If ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps Then
                        'show the changes on the grid, including cost images for new group
                        Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps, ObjectIndex, SelRow)

                    ElseIf ActiveSizeCostObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs Then
                        'show the changes on the grid, including cost images for new group
                        Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs, ObjectIndex, SelRow)

                    End If

                    .Refresh()

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Moves every selected pipe row into the group named NewGroupName, or into no group for "Not
    ''' in Group". The grid rows are walked from numheaderrows to the last row. Only the pipe case
    ''' has a body, so for pumps and CVs the method changes nothing.
    ''' </summary>
    Private Sub MoveSelectedObjToNewGroup(ByRef NewGroupName As String)

        Dim Index As Int32
        Dim Row As Int32
        Dim NewGroupIndex As Int32
        Dim NumGroups As Int32
        Dim PipeID As Int32
        Dim OldGroupID As Int32
        Dim ScenarioGroupIndex As Int32

        With GRD_SizeCostAssignments

            Select Case ActiveSizeCostObjType

                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                    'loop through all the rows in the grid
                    For Row = numheaderrows To .Rows - 1
                        'move only the rows that are selected
                        If GridSelectionArray(Row) Then
                            'get the type and then skip anything that is not included
                            PipeID = CInt(.RowData(Row))
                            ' The empty Case 5, 1 lets pipes with those flags fall through to the
                            ' move. Any other flag jumps to BottomOfLoop, so that selected row is
                            ' skipped.
                            Select Case PipeObj(PipeID).OptimizeFlag
                                Case 5, 1
                                Case Else
                                    GoTo BottomOfLoop
                            End Select

                            'Find out how many size groups we have.
                            NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                            'now first find the current grouping and take this object out of all
                            'groups including his group.
                            For Index = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                                ' The column's ColData is read before the radio state. A column
                                ' counts as the old group only when it is checked and its ColData
                                ' is not UNDEFINED_INTEGER.
                                OldGroupID = CInt(.ColData(Index))
                                If GetGridRadioButtonState(GRD_SizeCostAssignments, Row, Index) = CellCheckedSettings.flexChecked And OldGroupID <> UNDEFINED_INTEGER Then
                                    COMPDATA.WkspGroups(OldGroupID).RemovePipe(PipeObj(PipeID).Number)
                                    ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(OldGroupID).GroupName, COMPDATA.WkspGroups(OldGroupID).GroupType)
                                    If ScenarioGroupIndex > 0 Then
                                        COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).RemovePipe(PipeObj(PipeID).Number)
                                    End If
                                    Exit For
                                Else
                                    OldGroupID = UNDEFINED_INTEGER 'reset it for next object (subsequent rows)
                                End If
                            Next Index

                            ' The target index is resolved again for each row. "Not in Group"
                            ' leaves the pipe removed from its old group and added to none.
                            If NewGroupName = "Not in Group" Then
                                NewGroupIndex = UNDEFINED_INTEGER
                            Else
                                NewGroupIndex = GetGroupIndex(NewGroupName)
                            End If

                            If NewGroupIndex <> UNDEFINED_INTEGER Then
                                COMPDATA.WkspGroups(NewGroupIndex).AddPipe(PipeObj(PipeID).Number)
                                ScenarioGroupIndex = COMPDATA.ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(COMPDATA.WkspGroups(NewGroupIndex).GroupName, COMPDATA.WkspGroups(NewGroupIndex).GroupType)
                                If ScenarioGroupIndex > 0 Then
                                    COMPDATA.ScenarioMgr.ActiveScenario.ScenarioGroup(ScenarioGroupIndex).AddPipe(PipeObj(PipeID).Number)
                                End If
                            End If

                            'now reset the link sizing in the objectives
                            Call ResetLinksFromCustomSizeGroups(SinglePipeOnly:=True, SinglePipeIndex:=PipeID, OldGroupIndex:=OldGroupID, NewGroupIndex:=NewGroupIndex)

                            'show the changes on the grid, including cost images for new group
                            Call ShowRowCostImages(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes, PipeID, Row)

                            ' Repaints after each moved row, so a selection of many rows repaints
                            ' many times.
                            .Refresh()
                        End If
' The target of the skip above. The loop moves on to the next row without touching the skipped
' one.
BottomOfLoop:
                    Next Row

                ' No statements here, so pumps are not moved by name.
                Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Maps a group name to its WkspGroups index by matching the text in the last header row of
    ''' each column. Only pipes are handled. The scan does not stop at a match, so when two columns
    ''' share a name the rightmost one wins. With no match, or for pumps and CVs, GroupIndex keeps
    ''' the Int32 default of 0.
    ''' </summary>
    Private Function GetGroupIndex(ByRef GroupName As String) As Int32

        Dim Index As Int32
        Dim NumGrps As Int32
        Dim GroupIndex As Int32

        Select Case ActiveSizeCostObjType

            Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes
                'Find out how many size groups we have.
                NumGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                If GroupName = "Not in Group" Then
                    GroupIndex = UNDEFINED_INTEGER
                Else
                    'Find the group index that matches this group and could go ahead and test the group type
                    'but for now just let the user have anything.
                    For Index = grdcolIndidual To grdcolStartGroupNames + NumGrps - 1
                        With GRD_SizeCostAssignments
                            If .TextMatrix(numheaderrows - 1, Index) = GroupName Then
                                GroupIndex = CInt(.ColData(Index))
                            End If
                        End With
                    Next Index
                End If

            Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPumps

            Case SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs

        End Select
        GetGroupIndex = GroupIndex

        Exit Function


    End Function

End Class
