' Lets the user set how pipes, control valves, pumps and junctions take part in cost and sizing,
' and edit each junction's maximum cost group, from a grid whose rows from 3 down each hold an
' object index in RowData. The four assignment buttons loop over rows flagged in
' GridSelectionArray and send each one through SetCostAssignmentOnObject, which logs an undo
' action, applies the new level and redraws the row's cost images. The edit menu's items write the
' optimize flags directly instead. StatusUpdateQueued is shared so that a batch refreshes the
' option status once at the end, and FilledRow/FilledCol carry the cell from SetupEditor to the
' combo's commit handler.
Imports DevExpress.XtraTabbedMdi
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.XtraEditors

Partial Friend Class SizingCostAssignments_UC
    Inherits System.Windows.Forms.UserControl

#Region "Grid and Button Setup"

    'Adjust buttons and heading to show the correct text for the active tab
    Private Sub SetupCostOptionButtons()
        'Re-Adjust Button Width to Match Column
        Select Case TBS_SizeCostAssignmentsType.SelectedIndex
            ' Each width is the right edge of the column just before the first option column:
            ' flexcpLeft plus flexcpWidth, read from row 0. For example, left 200 and width 80
            ' give a width of 280. Tab 0 measures up to grdcolIndidual.
            Case 0
                FRM_MoveButtonHolder.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolIndidual - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolIndidual - 1)
            ' Tabs 1 to 3 all measure up to grdcolMaterialStart. Any other tab index leaves the
            ' holder's width as it was.
            Case 1
                FRM_MoveButtonHolder.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1)
            Case 2
                FRM_MoveButtonHolder.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1)
            Case 3
                FRM_MoveButtonHolder.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1)
        End Select

        'Re-Adjust Button Names to Match Column
        Dim SizingCostString As String = GetSizingCostString(True)
        ' Captions and positions follow the active object type rather than the tab. The
        ' type-specific text comes from GetSizingCostString(True), and vbCrLf splits each caption
        ' onto two lines.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                'Re-Adjust Buttons
                BTN_SizeChanges.Visible = True
                BTN_AlwaysInclude.Text = "Always" & vbCrLf & "Include in " & SizingCostString
                BTN_SizeChanges.Text = "Include in " & SizingCostString & vbCrLf & "if Size Changes"
                BTN_IncludeNoSize.Text = "Include" & vbCrLf & "in " & SizingCostString
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include in " & SizingCostString
                ' Right-aligns the label 3 px to the left of the material start column, so it sits
                ' just ahead of the button row.
                LBL_MoveTo.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - LBL_MoveTo.Width - 3
                ' Pipe buttons start at the individual column and are chained left to right with a
                ' 3 px gap. Each Left adds the widths of the earlier buttons plus 3 per gap. For
                ' example, with a start of 100 and widths of 80, the buttons land at 100, 183, 266
                ' and 349.
                BTN_AlwaysInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolIndidual - 1) + 3
                BTN_SizeChanges.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_SizeChanges.Width + 6
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_SizeChanges.Width + BTN_IncludeNoSize.Width + 9

            ' Control valves hide the size-changes button and start their three buttons at the
            ' material column. The gaps shrink to 3 and 6 because one button fewer sits in the
            ' chain.
            Case sizecostTypeEnum.sizecostCVs
                'Re-Adjust Buttons
                BTN_SizeChanges.Visible = False
                BTN_AlwaysInclude.Text = "Include in " & SizingCostString & vbCrLf & "Report and Sizing"
                BTN_IncludeNoSize.Text = "Include in" & vbCrLf & SizingCostString & " Report Only"
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include " & SizingCostString
                LBL_MoveTo.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - LBL_MoveTo.Width - 3
                BTN_AlwaysInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_IncludeNoSize.Width + 6

            ' Junctions get the same captions and layout as control valves.
            Case sizecostTypeEnum.sizecostJcts
                'Re-Adjust Buttons
                BTN_SizeChanges.Visible = False
                BTN_AlwaysInclude.Text = "Include in " & SizingCostString & vbCrLf & "Report and Sizing"
                BTN_IncludeNoSize.Text = "Include in" & vbCrLf & SizingCostString & " Report Only"
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include " & SizingCostString
                LBL_MoveTo.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - LBL_MoveTo.Width - 3
                BTN_AlwaysInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_IncludeNoSize.Width + 6

            ' Pumps get the same captions and layout as control valves and junctions.
            Case sizecostTypeEnum.sizecostPumps
                'Re-Adjust Buttons
                BTN_SizeChanges.Visible = False
                BTN_AlwaysInclude.Text = "Include in " & SizingCostString & vbCrLf & "Report and Sizing"
                BTN_IncludeNoSize.Text = "Include in" & vbCrLf & SizingCostString & " Report Only"
                BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include " & SizingCostString
                LBL_MoveTo.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - LBL_MoveTo.Width - 3
                BTN_AlwaysInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3
                BTN_IncludeNoSize.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + 3
                BTN_NoInclude.Left = BTN_AlwaysInclude.Left + BTN_AlwaysInclude.Width + BTN_IncludeNoSize.Width + 6

            ' Other object types keep the captions and positions they already had.
            Case Else
                'No Action Needed
        End Select
    End Sub

    'Show Group Names XtraMenu
    Private Sub ShowCSGButtonMenu(ByVal BTN As DevExpress.XtraEditors.DropDownButton)
        ' CurLoc starts at (0,0), so PointToScreen returns the button's top-left corner in screen
        ' coordinates. Adding the height drops the menu to just below the button.
        Dim CurLoc As Point
        CurLoc = BTN.PointToScreen(CurLoc) 'Starting Point
        CurLoc.Y = CurLoc.Y + BTN.Height
        mGroupNameList.Show(CurLoc)
        mGroupNameList.Hide()
        mGroupNameList.Show(CurLoc)
    End Sub

    ''' <summary>
    ''' Uses the same placement as ShowCSGButtonMenu, but anchors the edit-grouping menu under
    ''' BTN_MoveSelected.
    ''' </summary>
    Private Sub ShowEditCSGButtonMenu()
        Dim CurLoc As Point
        CurLoc = BTN_MoveSelected.PointToScreen(CurLoc) 'Starting Point
        CurLoc.Y = CurLoc.Y + BTN_MoveSelected.Height
        mEditGrouping.Show(CurLoc)
        mEditGrouping.Hide()
        mEditGrouping.Show(CurLoc)
    End Sub

    Private Sub SetupEditSizeCostMenus()
        ' This flag stays True until mEditSizeCostOptions_ItemClicked clears it at its end.
        ignoreNextGridClick = True
        Select Case ActiveSizeCostObjType
            ' Pipes show all four move items, including the size-changes one. Every item is
            ' enabled only while RowsAreSelected() reports a selection.
            Case sizecostTypeEnum.sizecostPipes
                mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
                mAutoSizeChanges.Text = "Move Selected to: Auto Size - Include if Size Changes"
                mAutoSizeChanges.Visible = True
                mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
                mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"

                'Disable if no selections
                If RowsAreSelected() Then
                    mAutoAlwaysInclude.Enabled = True
                    mAutoSizeChanges.Enabled = True
                    mDoNotSizeInclude.Enabled = True
                    mDoNotSizeNotInclude.Enabled = True
                Else
                    mAutoAlwaysInclude.Enabled = False
                    mAutoSizeChanges.Enabled = False
                    mDoNotSizeInclude.Enabled = False
                    mDoNotSizeNotInclude.Enabled = False
                End If

            ' Other types hide the size-changes item and leave its text and enabled state
            ' untouched, so only the three visible items follow the selection.
            Case Else
                mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
                mAutoSizeChanges.Visible = False
                mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
                mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"

                'Disable if no selections
                If RowsAreSelected() Then
                    mAutoAlwaysInclude.Enabled = True
                    mDoNotSizeInclude.Enabled = True
                    mDoNotSizeNotInclude.Enabled = True
                Else
                    mAutoAlwaysInclude.Enabled = False
                    mDoNotSizeInclude.Enabled = False
                    mDoNotSizeNotInclude.Enabled = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Picks the action by comparing the clicked item's Name with each menu item's Name. Each
    ''' branch visits the selected rows, maps each one to its object through RowData and writes the
    ''' flag without going through SetCostAssignmentOnObject.
    ''' </summary>
    Private Sub mEditSizeCostOptions_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        Dim iObj As Integer
        Dim iRow As Integer
        ' Every loop here treats rows below 3 as holding no object.
        Dim MinGridRow As Integer = 3

        'Handle options
        If e.ClickedItem.Name = mAutoAlwaysInclude.Name Then

            With GRD_SizeCostAssignments
                For iRow = MinGridRow To .Rows - 1
                    If GridSelectionArray(iRow) Then
                        iObj = GRD_SizeCostAssignments.RowData(iRow)
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                ' Both auto-size pipe options set flag 5. They differ only in
                                ' ZeroCostIfOptIsInitial: 0 here and -1 for the size-changes
                                ' option, the same field SetCostAssignmentOnObject reads to tell
                                ' level 1 from level 2.
                                PipeObj(iObj).OptimizeFlag = 5
                                PipeObj(iObj).ZeroCostIfOptIsInitial = 0
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, iRow)
                            Case Else
                                ' Every non-pipe type is handled through JctObj, and its images
                                ' are drawn as the junction type.
                                JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostInObjective
                                ShowRowCostImages(sizecostTypeEnum.sizecostJcts, iObj, iRow)
                        End Select
                        ' The grid refreshes once for each selected row, inside the loop.
                        Call .Refresh()
                    End If
                Next iRow
            End With

        ElseIf e.ClickedItem.Name = mAutoSizeChanges.Name Then

            With GRD_SizeCostAssignments
                For iRow = MinGridRow To .Rows - 1
                    If GridSelectionArray(iRow) Then
                        iObj = GRD_SizeCostAssignments.RowData(iRow)
                        ' Only pipes change here. For other types the branch just refreshes, and
                        ' the menu item is hidden for them anyway.
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                PipeObj(iObj).OptimizeFlag = 5
                                PipeObj(iObj).ZeroCostIfOptIsInitial = -1
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, iRow)
                        End Select
                        Call .Refresh()
                    End If
                Next iRow
            End With

        ElseIf e.ClickedItem.Name = mDoNotSizeInclude.Name Then

            With GRD_SizeCostAssignments
                For iRow = MinGridRow To .Rows - 1
                    If GridSelectionArray(iRow) Then
                        iObj = GRD_SizeCostAssignments.RowData(iRow)
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                ' Both do-not-size pipe options also pass the pipe and its group
                                ' index through SetCSGOnSinglePipe with -1. Neither auto option
                                ' does.
                                PipeObj(iObj).OptimizeFlag = 2
                                SetCSGOnSinglePipe(iObj, GetGroupIndexFromPipeIndex(iObj), -1, False, False)
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, iRow)
                            Case Else
                                JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                                ShowRowCostImages(sizecostTypeEnum.sizecostJcts, iObj, iRow)
                        End Select
                        Call .Refresh()
                    End If
                Next iRow
            End With

        ElseIf e.ClickedItem.Name = mDoNotSizeNotInclude.Name Then

            With GRD_SizeCostAssignments
                For iRow = MinGridRow To .Rows - 1
                    If GridSelectionArray(iRow) Then
                        iObj = GRD_SizeCostAssignments.RowData(iRow)
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                ' Flag 0 is the pipe value for "do not size, do not include".
                                PipeObj(iObj).OptimizeFlag = 0
                                SetCSGOnSinglePipe(iObj, GetGroupIndexFromPipeIndex(iObj), -1, False, False)
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, iRow)
                            Case Else
                                JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelNone
                                ShowRowCostImages(sizecostTypeEnum.sizecostJcts, iObj, iRow)
                        End Select
                        Call .Refresh()
                    End If
                Next iRow
            End With
        End If

        ' Cleared after every branch, including when the clicked item matches none of the four
        ' names.
        ignoreNextGridClick = False
    End Sub

    ''' <summary>
    ''' The grid raises this before showing the cell editor. The row and column are stored because
    ''' the combo's commit event carries no cell. The combo is then emptied and refilled for the
    ''' row's junction.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim CostObjIdx As Integer
        Dim CostObjType As JunctionTypeEnum

        'save for later event
        FilledRow = e.Row
        FilledCol = e.Col

        'Special Handler for ComboBox
        CostObjIdx = GRD_SizeCostAssignments.RowData(e.Row)
        With CMB_CostGroupEditor
            Call .Items.Clear()

            'Add the data
            CostObjIdx = GRD_SizeCostAssignments.RowData(e.Row)
            CostObjType = JctObj(CostObjIdx).JctType
            ' Only pumps and control valves get group names. Any other junction type, or an index
            ' below 0, leaves the combo empty after the Clear.
            If CostObjType > 0 And CostObjIdx >= 0 Then
                Select Case CostObjType
                    Case JunctionTypeEnum.PUMP
                        ' The last argument picks the group type: pump material for pumps and CV
                        ' material for control valves.
                        WkspGroups.FillGroupCombo(CMB_CostGroupEditor, objtypesEnum.objtypeJct, JctObj(CostObjIdx).Number, CostObjType, True, grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    Case JunctionTypeEnum.CONTROL_VALVE
                        WkspGroups.FillGroupCombo(CMB_CostGroupEditor, objtypesEnum.objtypeJct, JctObj(CostObjIdx).Number, CostObjType, True, grouptypeEnum.grouptypeMaxCostCVMaterial)
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Swallowing every key means the selection can change only through the drop-down list.
    ''' </summary>
    Private Sub CMB_CostGroupEditor_KeyDown(sender As Object, e As KeyEventArgs)
        'Make the combo box read-only
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Relies on FilledRow and FilledCol saved by SetupEditor. The column decides which cost type's
    ''' maximum group changes. Any other column updates the cell text but not the object.
    ''' </summary>
    Private Sub CMB_CostGroupEditor_SelectionChangeCommitted(sender As Object, e As EventArgs)
        'Update the maximum cost group for the given object
        Dim Row As Integer = FilledRow
        Dim Col As Integer = FilledCol
        Dim SelectedText As String = CMB_CostGroupEditor.SelectedItem
        Dim ObjIdx As Integer = GRD_SizeCostAssignments.RowData(Row)
        Select Case Col
            Case grdcolMaterialStart
                JctObj(ObjIdx).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, SelectedText)
            Case grdcolInstallationStart
                JctObj(ObjIdx).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, SelectedText)
            Case grdcolMaintenanceStart
                JctObj(ObjIdx).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, SelectedText)
        End Select
        ' Writes the chosen group name into the cell and then resizes the column to fit it.
        GRD_SizeCostAssignments.TextMatrix(FilledRow, Col) = SelectedText
        GRD_SizeCostAssignments.AutoSizeCol(Col, 20)

    End Sub
#End Region

    'Rename Single Group from Dropdown - Call Regular Button Code
    Private Sub BTN_RenameGroup_ArrowButtonClick(sender As Object, e As EventArgs)
        ' The arrow part of the split button reuses the click handler, which ignores both
        ' arguments.
        BTN_RenameGroup_Click(Nothing, Nothing)
    End Sub
    Private Sub BTN_RenameGroup_Click(sender As Object, e As EventArgs)
        'Show Grouping List
        GroupNameListUse = groupNameListUseType.Rename
        UpdateGroupNameMenuList()
        ShowCSGButtonMenu(BTN_RenameGroup)
    End Sub

    ''' <summary>
    ''' Setting StatusUpdateQueued first stops SetCostAssignmentOnObject from refreshing the status
    ''' for each row. After the loop, the undo set is finalized once, and the status is refreshed
    ''' once before the flag is cleared.
    ''' </summary>
    Private Sub BTN_AlwaysInclude_Click(sender As Object, e As EventArgs)
        'Set Unset Flag
        StatusUpdateQueued = True

        Dim iObj As Integer
        Dim iRow As Integer
        Dim MinGridRow As Integer = 3

        With GRD_SizeCostAssignments
            For iRow = MinGridRow To .Rows - 1
                If GridSelectionArray(iRow) Then
                    iObj = GRD_SizeCostAssignments.RowData(iRow)
                    ' "Always include" means optlevelDiscrete for pipes, which becomes undo level
                    ' 1. For other types it means optlevelCostInObjective, which also becomes
                    ' level 1.
                    SetCostAssignmentOnObject(iObj, iRow, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, optlevelEnum.optlevelDiscrete, optlevelEnum.optlevelCostInObjective))
                End If
            Next
            Call .Refresh()
        End With
        UndoRedoManager.FinalizeUndoSet(False)

        'Clear Status
        Call SetOptControlStatus()
        StatusUpdateQueued = False
    End Sub

    Private Sub BTN_SizeChanges_Click(sender As Object, e As EventArgs)
        'Set Unset Flag
        StatusUpdateQueued = True

        Dim iObj As Integer
        Dim iRow As Integer
        Dim MinGridRow As Integer = 3

        With GRD_SizeCostAssignments
            For iRow = MinGridRow To .Rows - 1
                If GridSelectionArray(iRow) Then
                    iObj = GRD_SizeCostAssignments.RowData(iRow)
                    ' For pipes, optlevelCostInObjective becomes undo level 2, the size-changes
                    ' state.
                    SetCostAssignmentOnObject(iObj, iRow, optlevelEnum.optlevelCostInObjective)
                End If
            Next
            Call .Refresh()
        End With
        UndoRedoManager.FinalizeUndoSet(False)

        'Clear Status
        Call SetOptControlStatus()
        StatusUpdateQueued = False
    End Sub

    Private Sub BTN_IncludeNoSize_Click(sender As Object, e As EventArgs)
        'Set Unset Flag
        StatusUpdateQueued = True

        Dim iObj As Integer
        Dim iRow As Integer
        Dim MinGridRow As Integer = 3

        With GRD_SizeCostAssignments
            For iRow = MinGridRow To .Rows - 1
                If GridSelectionArray(iRow) Then
                    iObj = GRD_SizeCostAssignments.RowData(iRow)
                    ' Report-only becomes undo level 3.
                    SetCostAssignmentOnObject(iObj, iRow, optlevelEnum.optlevelCostReportOnly)
                End If
            Next
            Call .Refresh()
        End With
        UndoRedoManager.FinalizeUndoSet(False)

        'Clear Status
        Call SetOptControlStatus()
        StatusUpdateQueued = False
    End Sub

    Private Sub BTN_NoInclude_Click(sender As Object, e As EventArgs)
        'Set Unset Flag
        StatusUpdateQueued = True

        Dim iObj As Integer
        Dim iRow As Integer
        Dim MinGridRow As Integer = 3

        With GRD_SizeCostAssignments
            For iRow = MinGridRow To .Rows - 1
                If GridSelectionArray(iRow) Then
                    iObj = GRD_SizeCostAssignments.RowData(iRow)
                    ' No inclusion becomes undo level 4.
                    SetCostAssignmentOnObject(iObj, iRow, optlevelEnum.optlevelNone)
                End If
            Next
            Call .Refresh()
        End With
        UndoRedoManager.FinalizeUndoSet(False)

        'Clear Status
        Call SetOptControlStatus()
        StatusUpdateQueued = False
    End Sub

    ''' <summary>
    ''' Turns both the new and the current assignment into levels 1 to 4, does nothing when they
    ''' match, logs the undo action, then applies the change and redraws the row's images. It is
    ''' called once per selected row by the four buttons.
    ''' </summary>
    Private Sub SetCostAssignmentOnObject(ByVal iObj As Integer, ByVal iRow As Integer, ByVal NewAssignment As optlevelEnum)
        'Describes how to set on object
        'Handle if single pipe is alone, then need to remove CSG information for other units
        Dim CurCSG As String = "!!NOCHANGE!!"
        Dim CurLevel As Integer
        Dim NewLevel As Integer

        'Track info for Undo/Redo
        Select Case NewAssignment
            ' Pipes map optlevelCostInObjective to 2 and other types map it to 1, because only
            ' pipes have a separate size-changes state. For example, a control valve sent
            ' CostInObjective gets NewLevel 1.
            Case optlevelEnum.optlevelDiscrete
                NewLevel = 1
            Case optlevelEnum.optlevelCostInObjective
                NewLevel = If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, 2, 1)
            Case optlevelEnum.optlevelCostReportOnly
                NewLevel = 3
            Case optlevelEnum.optlevelNone
                NewLevel = 4
        End Select

        Dim CurOptLevel As Object = If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, PipeObj(iObj).OptimizeFlag, JctObj(iObj).SpecificJunctionType.OptimizeFlag)

        'Undo Handling
        If CurOptLevel = optlevelEnum.optlevelDiscrete Then
            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
                If PipeObj(iObj).ZeroCostIfOptIsInitial Then
                    CurLevel = 2
                Else
                    CurLevel = 1
                End If
            End If
        ElseIf CurOptLevel = optlevelEnum.optlevelCostInObjective Then
            CurLevel = 1
        ElseIf CurOptLevel = optlevelEnum.optlevelCostReportOnly Then
            CurLevel = 3
        ElseIf CurOptLevel = optlevelEnum.optlevelNone Then
            CurLevel = 4
        End If

        'Don't do anything if no change
        If CurLevel = NewLevel Then
            Exit Sub
        End If
        ' log it for undo/redo
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            ' Only a pipe going from level 1 or 2 to level 3 or 4 records its current group name.
            ' If the grid gives no positive group index it records "**-1**". Every other change
            ' passes "!!NOCHANGE!!".
            If CurLevel < 3 And NewLevel > 2 Then '; Always -> never or report only
                ' need to update CSG for undo just in case
                Dim GrpIndex As Integer = GetCurrentCSGIndexFromGrid(iRow)

                If GrpIndex > 0 Then
                    CurCSG = WkspGroups(GrpIndex).GroupName
                Else
                    CurCSG = "**-1**"
                End If
            End If

        End If
        ' The action is logged before the change is applied. It identifies the object by its
        ' Number, not by its array index.
        UndoRedoManager.AddAction_SizeOptions(ActiveSizeCostObjType, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, PipeObj(iObj).Number, JctObj(iObj).Number), CurLevel, NewLevel, CurCSG, UndoRedoMgr.ActionSetTypeEnum.actionSetSizeOptions)

        'Apply change
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            ' Pipes go through SetSizingAssignmentOnSinglePipe. Junction types get their flag set
            ' directly, and the model save flag is raised here.
            SetSizingAssignmentOnSinglePipe(iObj, NewAssignment)
        Else
            JctObj(iObj).SpecificJunctionType.OptimizeFlag = NewAssignment
            FORMSizingPanel.SetModelSaveFlag()
        End If
        ShowRowCostImages(ActiveSizeCostObjType, iObj, iRow)
        FORMSizingPanel.CheckForEnableUndo()

        'Clear Status
        If Not StatusUpdateQueued Then
            Call SetOptControlStatus()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid selection with each object's own Selected flag, row by row from row 3, and
    ''' recolors each row. It then refreshes the grid, the selection count and the button states.
    ''' </summary>
    Private Sub BTN_Select_Workspace_Click(sender As Object, e As EventArgs)
        Dim iRow As Integer
        Dim iObj As Integer


        With GRD_SizeCostAssignments
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    For iRow = 3 To .Rows - 1
                        iObj = .RowData(iRow)
                        GridSelectionArray(iRow) = PipeObj(iObj).Selected
                        SetGridRowColors(ActiveSizeCostObjType, iRow)
                    Next
                Case Else 'CVs, Pumps, Junctions
                    For iRow = 3 To .Rows - 1
                        iObj = .RowData(iRow)
                        GridSelectionArray(iRow) = JctObj(iObj).Selected
                        SetGridRowColors(ActiveSizeCostObjType, iRow)
                    Next
            End Select
            Call .Refresh()
        End With

        UpdateSelectionCount()
        SetButtonsSelected()
    End Sub
End Class
