' Handles mouse work on the sizing and cost assignment grid. Left clicks on the header rows (0 to
' 2) pick a sort mode and refill the grid, clicks on data rows (3 and up) change row selection or
' set an object's sizing option or group, and right clicks in the header open context menus built
' for the active object type. MouseDown and MouseEnterCell store the button, pixel position and
' cell in fields that Click reads later, so Click depends on those events having fired first.
' GridSelectionArray holds the row selection that the select buttons, the count label and the
' action-button enabling all read. Group menus are built by SetupEditGroupingMenus and then filled
' from the workspace groups by UpdateGroupDropDownLists.
Imports DevExpress.XtraEditors.Container
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid.Classic

Partial Class SizingCostAssignments_UC
    Inherits System.Windows.Forms.UserControl

    Public WithEvents LBL_ShowSelectedCount As System.Windows.Forms.Label
    Friend WithEvents mEditGrouping As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mNewGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRenameGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mDeleteGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddSelectedtoGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mEditGroupingSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mEditSizeCostOptions As System.Windows.Forms.ContextMenuStrip
    Private WithEvents BTN_NoInclude As System.Windows.Forms.Button
    Private WithEvents BTN_AlwaysInclude As System.Windows.Forms.Button
    Private WithEvents BTN_IncludeNoSize As System.Windows.Forms.Button
    Private WithEvents BTN_SizeChanges As System.Windows.Forms.Button
    Friend WithEvents mOrganizeGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mOrgSep As System.Windows.Forms.ToolStripSeparator
    Public WithEvents LBL_NumDesignVariables As System.Windows.Forms.Label
    Friend WithEvents TT_DisableInfo As System.Windows.Forms.ToolTip
    Friend WithEvents mColorSep As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mColorGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSelectGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_MoveSelected As DevExpress.XtraEditors.DropDownButton

    ''' <summary>
    ''' Indexed directly by grid row number. The selection handlers here only touch entries 3 and
    ''' up, the data rows, so entries for the three header rows stay unset.
    ''' </summary>
    Private GridSelectionArray() As Boolean 'True if object row is selected
    ''' <summary>
    ''' Bounds of a Shift-click range. Click swaps them if needed so that start is never greater
    ''' than end before it loops.
    ''' </summary>
    Private MouseRowRangeStart As Integer
    Private MouseRowRangeEnd As Integer
    ''' <summary>
    ''' Last cell the pointer entered, set by MouseEnterCell. Click uses these values instead of
    ''' event arguments, so a click acts on whatever cell was entered last.
    ''' </summary>
    Private MouseRow As Integer
    Private MouseCol As Integer
    ''' <summary>
    ''' Anchor for Shift-click ranges. It moves on plain clicks and Ctrl-clicks, but not on
    ''' Shift-clicks, so repeated Shift-clicks all extend from the same row.
    ''' </summary>
    Private PreviouslySelectedRow As Integer
    ''' <summary>
    ''' Pixel position captured in MouseDown. Click uses it for the region check, the header test
    ''' against HeaderBottom, and where context menus appear.
    ''' </summary>
    Private MouseX, MouseY As Integer
    ''' <summary>
    ''' Set in MouseDown. Click uses it to tell menu-opening right clicks from sorting and selecting
    ''' left clicks.
    ''' </summary>
    Private RightMouseButton As Boolean
    Private LeftMouseIsDown As Boolean

    ''' <summary>
    ''' Left pixel edge of the first group column, or of grdcolDontSizeNoCost for junctions,
    ''' captured on each right mouse-down.
    ''' </summary>
    Private PipeGroupingLeft As Integer

    Private SizeOptionsLeft As Integer
    ''' <summary>
    ''' Pixel bottom of the header row at grdcolSizeObject, recomputed on each right mouse-down. A
    ''' right click counts as a header click only when its Y is above this value.
    ''' </summary>
    Private HeaderBottom As Integer

    ' ""         SortColumn       SortAscending       previousSortColumn       SortPipesBySizeGroup 
    '-------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' Number     -1               True                -1                       False
    '            Number           Toggle              Number                   False
    ' Group      Column Index     True                Column Index             False
    '            Column Index     Toggle              Column Index             False
    ' Type       1                True                -1                       True  
    '            1                Toggle              -1                       True  

    Private previousSortColumn As Integer
    ''' <summary>
    ''' Compared with the newly chosen sortType to decide whether a repeated header click reverses
    ''' the order.
    ''' </summary>
    Private previousSortType As sortTypeEnum
    ''' <summary>
    ''' True when the grouping menu was opened from a single group's name cell in row 2. False when
    ''' it was opened for groups in general.
    ''' </summary>
    Private groupEditMenuIsSingleCSG As Boolean
    ''' <summary>
    ''' Set whenever the grouping menus are built. The next left-button Click on the grid is then
    ''' discarded once and the flag cleared; a right click leaves it set.
    ''' </summary>
    Private ignoreNextGridClick As Boolean

    ''' <summary>
    ''' When set, the next pipe header sort starts ascending whatever the toggle rule gives, and the
    ''' flag is then cleared.
    ''' </summary>
    Private SortingIndeterminate As Boolean

    ''' <summary>
    ''' Single entry point for grid clicks. It first uses MouseRow and MouseCol to choose between
    ''' header sorting, locked-panel feedback, header context menus, row selection and assignment
    ''' edits. For assignment edits it records undo and refreshes dependent controls.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_Click(sender As Object, e As System.EventArgs)

        Dim ObjNum, iRow As Integer

        ' MouseRow and MouseCol come from the last cell entered and may lie past the current row
        ' or column count; such clicks are dropped before anything indexes the grid.
        If CInt(MouseCol) > CInt(GRD_SizeCostAssignments.Cols) - 1 Or CInt(MouseRow) > CInt(GRD_SizeCostAssignments.Rows) - 1 Then Exit Sub
        ' The region test uses the pixel coordinates stored by MouseDown, not the remembered cell.
        If GridClickedInValidRegion(GRD_SizeCostAssignments, MouseX, MouseY) = False Then Exit Sub
        If RightMouseButton = False And ignoreNextGridClick = True Then
            ignoreNextGridClick = False
            Exit Sub
        End If

        With GRD_SizeCostAssignments
            ' A left click in rows 0 to 2 is a sort request. It never reaches the selection or
            ' assignment code.
            If CInt(MouseRow) < 3 And RightMouseButton = False Then
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then

                    ' With common size groups present, rows 0 to 2 carry group headings. The
                    ' branches are tested in order: column 0 sorts by number; row 0 from the
                    ' not-in-group column rightward sorts all groups including non-members; rows 1
                    ' or 2 on the not-in-group column sort non-members; row 1 over group columns
                    ' sorts all groups excluding non-members; row 2 on one group column sorts that
                    ' group. Anything else is ignored.
                    If GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize) > 0 Then
                        If MouseCol = 0 Then
                            sortType = sortTypeEnum.sortTypeNumber
                            SortColumn = -1
                        ElseIf CInt(MouseRow) = 0 And CInt(MouseCol) >= CInt(grdcolStartGroupNames) - 1 And CInt(MouseCol) <= CInt(.Cols) - 1 Then
                            sortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup
                            SortColumn = -1
                        ElseIf CInt(MouseRow) > 0 And CInt(MouseCol) = CInt(grdcolStartGroupNames) - 1 Then
                            sortType = sortTypeEnum.sortTypeNotInGroup
                            SortColumn = -1
                        ElseIf CInt(MouseRow) = 1 And CInt(MouseCol) >= CInt(grdcolStartGroupNames) And CInt(MouseCol) <= CInt(.Cols) - 1 Then
                            sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup
                            SortColumn = -1
                        ElseIf CInt(MouseRow) = 2 And CInt(MouseCol) >= CInt(grdcolStartGroupNames) And CInt(MouseCol) <= CInt(.Cols) - 1 Then
                            sortType = sortTypeEnum.sortTypeSingleGroup
                            SortColumn = MouseCol
                            ' The group name comes from row 2. If this same column is already the
                            ' single-group sort column, its heading carries 4 extra leading
                            ' characters, which are skipped. Otherwise the full text is used.
                            sortedGroup = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpValue, 2, SortColumn).ToString().Substring(If(MouseCol = previousSortColumn And previousSortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                        Else
                            Exit Sub
                        End If
                    Else
                        ' Without any common size groups, only column 0 offers a sort.
                        If MouseCol = 0 Then
                            sortType = sortTypeEnum.sortTypeNumber
                            SortColumn = -1
                        Else
                            Exit Sub
                        End If
                    End If

                    ' A repeated sort reverses the order; other clicks start ascending.
                    If (sortType = sortTypeEnum.sortTypeSingleGroup And previousSortColumn = SortColumn And previousSortType = sortType) Or (sortType <> sortTypeEnum.sortTypeSingleGroup And sortType = previousSortType) Then
                        ' Example: clicking group column 7 twice. The first click finds
                        ' previousSortColumn different and sets ascending. The second finds the
                        ' same column and type and flips to descending. For the other sort types,
                        ' only the type has to match.
                        SortAscending = Not SortAscending
                    Else
                        SortAscending = True
                    End If
                    ' A pending indeterminate state forces ascending and is consumed here. Only
                    ' the pipe path checks it.
                    If SortingIndeterminate Then SortAscending = True
                    SortingIndeterminate = False

                    ' Refills the grid once sortType, SortColumn and SortAscending have all been
                    ' set.
                    FillCostGridObjects(True)
                Else
                    ' For the other object types only column 0 sorts, plus column 1 for junctions,
                    ' which sorts by junction type. Repeating the same type toggles the direction,
                    ' as with pipes.
                    If MouseCol = 0 Then
                        sortType = sortTypeEnum.sortTypeNumber
                        SortColumn = -1

                        If previousSortType = sortType Then
                            SortAscending = Not SortAscending
                        Else
                            SortAscending = True
                        End If
                        FillCostGridObjects(True)
                    ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostJcts And MouseCol = 1 Then
                        sortType = sortTypeEnum.sortTypeJctType
                        SortColumn = -1

                        If previousSortType = sortTypeEnum.sortTypeJctType Then
                            SortAscending = Not SortAscending
                        Else
                            SortAscending = True
                        End If
                        FillCostGridObjects(True)
                    Else
                    End If

                    ' Header left clicks end here, so they never change selection or assignments.
                    Exit Sub
                End If
            Else
                ' With the panel locked, clicks that reach this point show the lock indicator and
                ' change nothing.
                If OptimizationData.PanelLockStatus(1) Then
                    If CInt(MouseRow) >= 3 Or RightMouseButton Then ShowLockNearMouse()
                    Exit Sub
                End If
                'grid is enabled
                If RightMouseButton And MouseY < HeaderBottom Then
                    If OptimizationData.PanelLockStatus(1) Then
                        ShowLockNearMouse()
                    Else
                        ' Columns strictly between grdcolObjType and the not-in-group column hold
                        ' the sizing options and get the size/cost menu. The not-in-group column
                        ' and those to its right get the grouping menu. The single-group form is
                        ' used only for row 2 of a real group column.
                        If CInt(MouseCol) > CInt(grdcolObjType) And CInt(MouseCol) < CInt(grdcolStartGroupNames) - 1 Then
                            SetupEditSizeCostMenus()
                            mEditSizeCostOptions.Show(CType(sender, Control), MouseX, MouseY)
                        ElseIf CInt(MouseCol) >= CInt(grdcolStartGroupNames) - 1 Then
                            If CInt(MouseRow) < 2 Or CInt(MouseCol) = CInt(grdcolStartGroupNames) - 1 Then
                                groupEditMenuIsSingleCSG = False
                                SetupEditGroupingMenus(False)
                            ElseIf CInt(MouseRow) = 2 Then
                                groupEditMenuIsSingleCSG = True
                                SetupEditGroupingMenus(True)
                            End If
                            mEditGrouping.Show(CType(sender, Control), MouseX, MouseY)
                        End If
                    End If
                Else
                    ' Selection changes only for clicks in the grdcolObjType column of a data row.
                    ' Shift, Ctrl and plain clicks are handled differently.
                    If MouseCol = grdcolObjType And CInt(MouseRow) >= 3 Then
                        If My.Computer.Keyboard.ShiftKeyDown Then

                            ' Example: the anchor is row 8 and the click is on row 5. The bounds
                            ' swap to 5..8 and those four rows become selected. Rows selected
                            ' outside the range stay selected.
                            MouseRowRangeStart = PreviouslySelectedRow
                            MouseRowRangeEnd = MouseRow
                            If MouseRowRangeEnd < MouseRowRangeStart Then
                                Dim Temp As Integer = MouseRowRangeStart
                                MouseRowRangeStart = MouseRowRangeEnd
                                MouseRowRangeEnd = Temp
                            End If
                            For iRow = MouseRowRangeStart To MouseRowRangeEnd
                                GridSelectionArray(iRow) = True
                                SetGridRowColors(ActiveSizeCostObjType, iRow)
                            Next

                        ElseIf My.Computer.Keyboard.CtrlKeyDown Then
                            ' Ctrl toggles just the clicked row and makes it the new anchor.
                            If GridSelectionArray(MouseRow) Then
                                GridSelectionArray(MouseRow) = False
                            Else
                                GridSelectionArray(MouseRow) = True
                            End If

                            SetGridRowColors(ActiveSizeCostObjType, MouseRow)
                            PreviouslySelectedRow = MouseRow

                        Else

                            ' A plain click on a selected row deselects it when
                            ' AreMultipleGridRowsSelected returns False. Otherwise the whole
                            ' selection is replaced by this one row. Example: rows 4 and 6
                            ' selected, click row 4; the selection is cleared and row 4 alone is
                            ' selected.
                            If GridSelectionArray(MouseRow) And Not AreMultipleGridRowsSelected() Then
                                GridSelectionArray(MouseRow) = False
                            Else
                                ClearGridSelections()
                                GridSelectionArray(MouseRow) = True
                            End If

                            SetGridRowColors(ActiveSizeCostObjType, MouseRow)
                            PreviouslySelectedRow = MouseRow

                        End If
                    End If

                    ' Reached also by right clicks below the header and by clicks in other
                    ' columns, so the count label is always brought up to date.
                    UpdateSelectionCount()

                    ' Only left clicks on data rows edit assignments. Right clicks on data rows
                    ' stop after the count update.
                    If CInt(MouseRow) > 2 Then

                        If RightMouseButton = False Then
                            ' Each data row's RowData holds the number of the object it shows.
                            ObjNum = CInt(GRD_SizeCostAssignments.RowData(MouseRow))
                            ' Clicking any editable cell, as opposed to the object-type column,
                            ' drops the current multi-row selection before the edit.
                            If MouseCol <> grdcolObjType Then
                                ClearGridSelections()
                            End If
                            ' Column-to-option mapping: grdcolSizeObject gives discrete sizing for
                            ' pipes and cost in objective for other types.
                            ' grdcolSizeObjIgnoreExisting gives cost in objective for pipes only.
                            ' grdcolDontSizeIncCost gives report-only cost. grdcolDontSizeNoCost
                            ' gives no optimisation level.
                            Select Case MouseCol

                                Case grdcolSizeObject
                                    Select Case ActiveSizeCostObjType
                                        Case sizecostTypeEnum.sizecostPipes
                                            SetCostAssignmentOnObject(ObjNum, MouseRow, GlobalDeclarations.optlevelEnum.optlevelDiscrete)
                                        Case Else
                                            SetCostAssignmentOnObject(ObjNum, MouseRow, GlobalDeclarations.optlevelEnum.optlevelCostInObjective)
                                    End Select

                                Case grdcolSizeObjIgnoreExisting
                                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
                                        SetCostAssignmentOnObject(ObjNum, MouseRow, GlobalDeclarations.optlevelEnum.optlevelCostInObjective)
                                    End If

                                Case grdcolDontSizeIncCost
                                    SetCostAssignmentOnObject(ObjNum, MouseRow, GlobalDeclarations.optlevelEnum.optlevelCostReportOnly)

                                Case grdcolDontSizeNoCost
                                    SetCostAssignmentOnObject(ObjNum, MouseRow, GlobalDeclarations.optlevelEnum.optlevelNone)

                                Case Else
                                    Select Case ActiveSizeCostObjType
                                        Case sizecostTypeEnum.sizecostPipes 'if a radio button is clicked
                                            ' A pipe whose row has either "don't size" option
                                            ' checked keeps its group membership. Only otherwise
                                            ' is it moved to the group of the clicked column.
                                            If MouseCol >= grdcolIndidual Then

                                                If GetGridRadioButtonState(GRD_SizeCostAssignments, MouseRow, grdcolDontSizeIncCost) = CellCheckedSettings.flexChecked _
                                                        Or GetGridRadioButtonState(GRD_SizeCostAssignments, MouseRow, grdcolDontSizeNoCost) = CellCheckedSettings.flexChecked Then
                                                    ' Instead of a move, MouseCol is rewritten to
                                                    ' grdcolIndidual. This value stays until the next
                                                    ' MouseEnterCell.
                                                    MouseCol = grdcolIndidual
                                                Else
                                                    MoveObjToNewGroup(ObjNum, MouseRow, MouseCol, True)
                                                End If
                                            End If

                                            UpdateDisplayedNumDesignVariables()

                                        ' For pumps and CVs, any column at or right of
                                        ' grdcolObjType not matched above is treated as a group
                                        ' column.
                                        Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                                            If MouseCol >= grdcolObjType Then
                                                MoveObjToNewGroup(ObjNum, MouseRow, MouseCol, True)
                                            End If
                                    End Select
                            End Select

                            ' Closes the undo set for this click's changes, then lets the sizing
                            ' panel re-evaluate its undo control before the buttons, grid and
                            ' count label are refreshed.
                            UndoRedoManager.FinalizeUndoSet(False)
                            FORMSizingPanel.CheckForEnableUndo()
                            SetButtonsSelected()
                            .Refresh()
                            UpdateDisplayedNumDesignVariables()
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows the count that matters for the active type: independent pipe sizes for pipes, and max
    ''' cost groups for pumps or CVs. The label is hidden for junctions, and its text is then left
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateDisplayedNumDesignVariables()

        LBL_NumDesignVariables.Visible = ActiveSizeCostObjType <> sizecostTypeEnum.sizecostJcts

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                LBL_NumDesignVariables.Text = "Number of Independent Pipe Sizes: " & CStr(GetNumberOfDesignVariables())
            Case sizecostTypeEnum.sizecostPumps
                LBL_NumDesignVariables.Text = "Number of Pump Max Cost Groups: " & CStr(GetNumberOfMaxCostGroups(True))
            Case sizecostTypeEnum.sizecostCVs
                LBL_NumDesignVariables.Text = "Number of CV Max Cost Groups: " & CStr(GetNumberOfMaxCostGroups(False))
        End Select

    End Sub


    ''' <summary>
    ''' The five bulk-action buttons are enabled or disabled together, based only on whether
    ''' RowsAreSelected returns True.
    ''' </summary>
    Private Sub SetButtonsSelected()

        If RowsAreSelected() Then
            BTN_MoveSelected.Enabled = True
            BTN_AlwaysInclude.Enabled = True
            BTN_SizeChanges.Enabled = True
            BTN_IncludeNoSize.Enabled = True
            BTN_NoInclude.Enabled = True
        Else
            BTN_MoveSelected.Enabled = False
            BTN_AlwaysInclude.Enabled = False
            BTN_SizeChanges.Enabled = False
            BTN_IncludeNoSize.Enabled = False
            BTN_NoInclude.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Maps a group name to the value stored in ColData of the matching column. It scans from
    ''' grdcolIndidual through the last group column, grdcolStartGroupNames + NumGroups - 1; for
    ''' example, a start of 6 with 3 groups ends at column 8. The last match wins. "Not in Group"
    ''' gives -1, an unknown name gives 0, and object types other than pipes also return 0, the
    ''' Integer default.
    ''' </summary>
    Private Function GetCommonSizeGroupIndex(ByRef GroupName As String) As Integer

        With GRD_SizeCostAssignments
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    Dim col, NumGroups, GroupIndex As Integer
                    NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                    If GroupName = "Not in Group" Then
                        Return -1
                    Else
                        For col = grdcolIndidual To grdcolStartGroupNames + NumGroups - 1
                            ' The current single-group sort column's heading carries 4 extra
                            ' leading characters, which are skipped so the comparison uses the
                            ' bare group name.
                            If GRD_SizeCostAssignments.TextMatrix(2, col).Substring(If(SortColumn = col And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0)) = GroupName Then
                                GroupIndex = CInt(.ColData(col))
                            End If
                        Next col
                        Return GroupIndex
                    End If

                Case sizecostTypeEnum.sizecostPumps

            End Select
        End With

    End Function

    ''' <summary>
    ''' Opens the group manager for common size groups, unless there are no pipes or junctions at
    ''' all (MaxPipeIndex + MaxJctIndex = 0). DialogResult is read after SetUpGroupManagerForm
    ''' returns. Only on OK are custom size group links reset and the grid rebuilt for the active
    ''' type.
    ''' </summary>
    Private Sub BTN_CreateCSG_Click(sender As Object, e As EventArgs)

        Dim GroupMgrForm As GroupMgr_Form
        GroupMgrForm = New GroupMgr_Form

        If MaxPipeIndex + MaxJctIndex = 0 Then
            ShowMessage("There are no pipes or junctions for a group.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        GroupMgrForm.SetUpGroupManagerForm(True, CGroup.grouptypeEnum.grouptypeCommonSize)

        If GroupMgrForm.DialogResult = Windows.Forms.DialogResult.OK Then
            ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
            SetupSizeCostGrid(ActiveSizeCostObjType)
        End If

    End Sub

    ''' <summary>
    ''' Marks every data row from 3 onward as selected and repaints each row's borders and colors
    ''' before updating the count and buttons.
    ''' </summary>
    Private Sub BTN_Select_All_Click(sender As Object, e As EventArgs)

        For Row As Integer = 3 To GRD_SizeCostAssignments.Rows - 1
            GridSelectionArray(Row) = True
            SetGridRowBorders(ActiveSizeCostObjType, Row)
            SetGridRowColors(ActiveSizeCostObjType, Row)
        Next
        UpdateSelectionCount()

        SetButtonsSelected()

    End Sub

    ''' <summary>
    ''' Skipped in the designer. At run time every layout pass calls ShowHidePlaceButtons.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_Layout(sender As Object, e As LayoutEventArgs)
        If Me.DesignMode Then Exit Sub
        ShowHidePlaceButtons()
    End Sub

    Friend Sub ControlRefresh()
        ShowHidePlaceButtons()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Records the mouse state that Click later relies on. A right press also measures the header
    ''' geometry (HeaderBottom, SizeOptionsLeft, PipeGroupingLeft) from the grid's cell layout. For
    ''' pipes the header row measured is row 2; otherwise it is row 1.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_MouseDown(sender As Object, e As MouseEventArgs)

        Dim Top, HeaderHeight As Integer
        Dim HeaderRow As Integer

        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            HeaderRow = 2 'header top is in third row
        Else
            HeaderRow = 1
        End If
        If OptimizationData.PanelLockStatus(1) = True Then
            MouseX = e.X + 7 'This places the context menu when the panel is locked.
            MouseY = e.Y - 7
        End If

        With GRD_SizeCostAssignments

            ' Example: the header cell's top is 40 and its height is 20. HeaderBottom becomes 60,
            ' and a later right click with MouseY below 60 opens a header menu.
            If e.Button = MouseButtons.Right Then

                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostJcts Then
                    PipeGroupingLeft = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 1, grdcolDontSizeNoCost))
                Else
                    PipeGroupingLeft = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 1, grdcolIndidual))
                End If

                Top = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpTop, HeaderRow, grdcolSizeObject))
                HeaderHeight = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpHeight, HeaderRow, grdcolSizeObject))
                HeaderBottom = Top + HeaderHeight
                SizeOptionsLeft = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, HeaderRow, grdcolSizeObject))


                RightMouseButton = True
                LeftMouseIsDown = False

                MouseX = e.X
                MouseY = e.Y

            ElseIf e.Button = MouseButtons.Left Then

                RightMouseButton = False

                ' MouseCol here is still the cell from the last MouseEnterCell. A range start is
                ' only recorded for the object-type column; otherwise it is set to -1. Click's
                ' Shift branch replaces it with PreviouslySelectedRow.
                If MouseCol = grdcolObjType Then
                    MouseRowRangeStart = MouseRow
                Else
                    MouseRowRangeStart = -1
                End If

                MouseX = e.X
                MouseY = e.Y
            End If
        End With
    End Sub

    ''' <summary>
    ''' Gives the grid focus as soon as the pointer enters, without needing a click.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_MouseEnter(sender As Object, e As EventArgs)
        If GRD_SizeCostAssignments.Focused = False Then
            GRD_SizeCostAssignments.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Besides tracking the cell for Click, this enables the tooltip only when all of these hold:
    ''' pipes are active, common size groups exist, the row has a "don't size" option checked, and
    ''' the pointer is over a group column. These are the cells where Click refuses to move the
    ''' object.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)

        '   Track cell position.
        MouseCol = e.Col
        MouseRow = e.Row

        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            If GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize) > 0 Then
                If GetGridRadioButtonState(GRD_SizeCostAssignments, e.Row, grdcolDontSizeIncCost) = CellCheckedSettings.flexChecked _
                        Or GetGridRadioButtonState(GRD_SizeCostAssignments, e.Row, grdcolDontSizeNoCost) = CellCheckedSettings.flexChecked Then
                    If e.Col >= grdcolStartGroupNames Then
                        TT_DisableInfo.Active = True
                    Else
                        TT_DisableInfo.Active = False
                    End If
                Else
                    TT_DisableInfo.Active = False
                End If
            Else
                TT_DisableInfo.Active = False
            End If
        Else
            TT_DisableInfo.Active = False
        End If

    End Sub

    Private Sub GRD_SizeCostAssignments_MouseLeaveCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)

    End Sub

    ''' <summary>
    ''' Counts selected data rows from row 3 onward. The total excludes the three header rows.
    ''' Example: 10 grid rows with 2 selected shows "Selected: 2 of 7".
    ''' </summary>
    Private Sub UpdateSelectionCount()

        Dim Row, GridSelectionCount As Integer
        Dim GridMinRow As Integer = 3

        With GRD_SizeCostAssignments
            GridSelectionCount = 0
            For Row = GridMinRow To .Rows - 1
                If GridSelectionArray(Row) = True Then
                    GridSelectionCount = GridSelectionCount + 1
                End If
            Next Row

            LBL_ShowSelectedCount.Text = "Selected: " & ToSTR(GridSelectionCount) & " of " & ToSTR(.Rows - GridMinRow)
        End With

    End Sub

    ''' <summary>
    ''' Clears the selection flag on every data row and repaints each row before updating the count
    ''' and buttons.
    ''' </summary>
    Private Sub BTN_Select_None_Click(sender As Object, e As EventArgs)

        For Row As Integer = 3 To GRD_SizeCostAssignments.Rows - 1
            GridSelectionArray(Row) = False
            SetGridRowBorders(ActiveSizeCostObjType, Row)
            SetGridRowColors(ActiveSizeCostObjType, Row)
        Next
        UpdateSelectionCount()

        SetButtonsSelected()

    End Sub

    ''' <summary>
    ''' Flips each data row's selection flag individually, so the rows selected afterwards are
    ''' exactly those that were not selected before.
    ''' </summary>
    Private Sub BTN_Select_Invert_Click(sender As Object, e As EventArgs)

        For Row As Integer = 3 To GRD_SizeCostAssignments.Rows - 1
            If GridSelectionArray(Row) Then
                GridSelectionArray(Row) = False
            Else
                GridSelectionArray(Row) = True
            End If
            SetGridRowBorders(ActiveSizeCostObjType, Row)
            SetGridRowColors(ActiveSizeCostObjType, Row)
        Next
        UpdateSelectionCount()

        SetButtonsSelected()

    End Sub


    ''' <summary>
    ''' Sets the text, enabled state and visibility of the grouping menu items for the active type,
    ''' then fills their submenus. Setting ignoreNextGridClick here makes the grid discard its next
    ''' left click. For junctions no case applies, so item texts keep whatever they were last set
    ''' to.
    ''' </summary>
    Private Sub SetupEditGroupingMenus(ByVal CSGRow As Boolean)

        ' The common-size count is replaced for pumps and CVs by the count of their own max cost
        ' group type.
        Dim NumGroups As Integer = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
        Dim selectedGroupName As String

        ignoreNextGridClick = True

        Select Case ActiveSizeCostObjType

            Case sizecostTypeEnum.sizecostPipes
                If CSGRow Then
                    ' The group name comes from the clicked heading cell, skipping 4 leading
                    ' characters when that column is the current single-group sort column.
                    selectedGroupName = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol).Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                    mNewGroup.Text = "New Common Size Group..."
                    mDeleteGroup.Text = "Delete " & selectedGroupName
                    mRenameGroup.Text = "Rename " & selectedGroupName
                    If NumGroups > 0 Then
                        mDeleteGroup.Enabled = True
                        mRenameGroup.Enabled = True
                    Else
                        mDeleteGroup.Enabled = False
                        mRenameGroup.Enabled = False
                    End If
                    mAddSelectedtoGroup.Visible = True
                    mAddSelectedtoGroup.Text = "Add Selected To " & selectedGroupName
                    ' "Add Selected" makes sense only with at least one row selected, so its
                    ' enabled state follows RowsAreSelected.
                    If RowsAreSelected() Then
                        mAddSelectedtoGroup.Enabled = True
                    Else
                        mAddSelectedtoGroup.Enabled = False
                    End If
                    mEditGroupingSeparator.Visible = True
                    mColorSep.Visible = True
                    mColorGroup.Visible = True
                    mColorGroup.Text = "Color " & selectedGroupName & " on Workspace"
                    mSelectGroup.Visible = True
                    mSelectGroup.Text = "Select " & selectedGroupName & " on Workspace"
                    mOrgSep.Visible = True
                    mOrganizeGroup.Visible = True
                    mOrganizeGroup.Text = "Organize Grid by " & selectedGroupName

                Else

                    mNewGroup.Text = "New Common Size Group..."
                    mDeleteGroup.Text = "Delete Common Size Group"
                    mRenameGroup.Text = "Rename Common Size Group"
                    If NumGroups > 0 Then
                        mDeleteGroup.Enabled = True
                        mRenameGroup.Enabled = True
                    Else
                        mDeleteGroup.Enabled = False
                        mRenameGroup.Enabled = False
                    End If
                    mAddSelectedtoGroup.Visible = True
                    mAddSelectedtoGroup.Text = "Add Selected To Common Size Group"
                    If RowsAreSelected() Then
                        mAddSelectedtoGroup.Enabled = True
                    Else
                        mAddSelectedtoGroup.Enabled = False
                    End If
                    mEditGroupingSeparator.Visible = True
                    mColorSep.Visible = True
                    mColorGroup.Visible = True
                    mColorGroup.Text = "Color Common Size Group on Workspace"
                    mSelectGroup.Visible = True
                    mSelectGroup.Text = "Select Common Size Group on Workspace"
                    mOrgSep.Visible = True
                    mOrganizeGroup.Visible = True
                    mOrganizeGroup.Text = "Organize Grid by Common Size Group"
                End If

            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                mNewGroup.Text = "New Maximum Cost Group..."
                mDeleteGroup.Text = "Delete Maximum Cost Group"
                mRenameGroup.Text = "Rename Maximum Cost Group"
                NumGroups = GetNumCommonSizeGroups(If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial))
                ' Max cost groups have no add, color, select or organize actions, so those items
                ' and their separators are hidden.
                mAddSelectedtoGroup.Visible = False
                If NumGroups > 0 Then
                    mDeleteGroup.Enabled = True
                    mRenameGroup.Enabled = True
                Else
                    mDeleteGroup.Enabled = False
                    mRenameGroup.Enabled = False
                End If
                mEditGroupingSeparator.Visible = False
                mOrgSep.Visible = False
                mOrganizeGroup.Visible = False
                mColorSep.Visible = False
                mColorGroup.Visible = False
                mSelectGroup.Visible = False
        End Select

        UpdateGroupDropDownLists(CSGRow)
    End Sub

    ''' <summary>
    ''' The button always opens the general form of the grouping menu, never the single-group form.
    ''' </summary>
    Private Sub BTN_EditGrouping_Click(sender As Object, e As EventArgs)

        groupEditMenuIsSingleCSG = False
        SetupEditGroupingMenus(False)
        ShowEditCSGButtonMenu()

    End Sub

    ''' <summary>
    ''' Rebuilds each grouping submenu from the workspace groups whose type matches the active
    ''' object type. When CSGRow is True every submenu is left empty, so each item acts on the one
    ''' named group instead of offering a list.
    ''' </summary>
    Private Sub UpdateGroupDropDownLists(ByVal CSGRow As Boolean)

        Dim group As Integer
        Dim groupEnum As CGroup.grouptypeEnum

        Select Case ActiveSizeCostObjType

            Case sizecostTypeEnum.sizecostPipes
                groupEnum = CGroup.grouptypeEnum.grouptypeCommonSize
            Case sizecostTypeEnum.sizecostPumps
                groupEnum = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                groupEnum = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial

        End Select

        With mRenameGroup
            .DropDownItems.Clear()
            If CSGRow = False Then
                ' WkspGroups is walked from 1 to NumGroups, and only groups of the matching type
                ' are listed.
                For group = 1 To WkspGroups.NumGroups
                    If WkspGroups(group).GroupType = groupEnum Then
                        .DropDownItems.Add(CStr(WkspGroups(group).GroupName))
                    End If
                Next
            End If
        End With

        With mDeleteGroup
            .DropDownItems.Clear()
            If CSGRow = False Then
                For group = 1 To WkspGroups.NumGroups
                    If WkspGroups(group).GroupType = groupEnum Then
                        .DropDownItems.Add(CStr(WkspGroups(group).GroupName))
                    End If
                Next
            End If
        End With

        With mAddSelectedtoGroup
            .DropDownItems.Clear()
            If CSGRow = False Then
                For group = 1 To WkspGroups.NumGroups
                    If WkspGroups(group).GroupType = groupEnum Then
                        .DropDownItems.Add(CStr(WkspGroups(group).GroupName))
                    End If
                Next
                ' The separator appears only when at least one group of this type exists, and "Not
                ' in Group" is always last. Example: groups A and B give A, B, separator, Not in
                ' Group; with no groups only Not in Group is listed.
                If GetNumCommonSizeGroups(groupEnum) > 0 Then
                    'add Item separator here
                    .DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
                End If
                .DropDownItems.Add("Not in Group")
            End If

        End With

        ' The color submenu starts with an "All" entry and a separator, followed by the groups.
        With mColorGroup
            .DropDownItems.Clear()
            If CSGRow = False Then
                .DropDownItems.Add("All")
                .DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
                For group = 1 To WkspGroups.NumGroups
                    If WkspGroups(group).GroupType = groupEnum Then
                        .DropDownItems.Add(CStr(WkspGroups(group).GroupName))
                    End If
                Next
            End If
        End With

        ' The select and organize submenus are filled only for pipes. SetupEditGroupingMenus hides
        ' those items for pumps and CVs.
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            With mSelectGroup
                .DropDownItems.Clear()
                If CSGRow = False Then
                    .DropDownItems.Add("All")
                    .DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
                    For group = 1 To WkspGroups.NumGroups
                        If WkspGroups(group).GroupType = groupEnum Then
                            .DropDownItems.Add(CStr(WkspGroups(group).GroupName))
                        End If
                    Next
                End If
            End With
        End If

        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            With mOrganizeGroup
                ' Order: the two fixed ways to organize, a separator, "Not in Group", a separator
                ' only when groups exist, then each common size group.
                .DropDownItems.Clear()
                If CSGRow = False Then
                    .DropDownItems.Add("Common Size Groups")
                    .DropDownItems.Add("Pipe Grouping")
                    .DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
                    .DropDownItems.Add("Not in Group")
                    If GetNumCommonSizeGroups(groupEnum) > 0 Then
                        'add Item separator here
                        .DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
                    End If
                    For group = 1 To WkspGroups.NumGroups
                        If WkspGroups(group).GroupType = groupEnum Then
                            .DropDownItems.Add(CStr(WkspGroups(group).GroupName))
                        End If
                    Next
                End If
            End With
        End If

    End Sub

End Class
