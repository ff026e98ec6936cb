' Shows the scenario tree from ComponentData.ScenarioMgr as an outline in a flex grid, with check
' boxes in column 0 and names in column 1, and on OK writes the ticked rows back as the manager's
' selected scenarios. Load builds the rows depth first from scenario 1 by matching each scenario's
' Parent to a FullPath, and stores the scenario index in each row's RowData. It then ticks the
' scenarios already selected and fills ScenarioIndexRow, which maps a scenario index to its row;
' the context menu helpers and SelectCurrentScenario depend on that map. Bulk commands only change
' check cells, re-tick the current scenario when DisableCurrent is set, and refresh the count
' label.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid.Classic.CellPropertySettings
Imports C1.Win.C1FlexGrid.Classic.CellCheckedSettings
Imports C1.Win.C1FlexGrid.Classic.AlignmentSettings

Friend Class SelectScenario_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to False on load; the dialog's outcome is reported through DialogResult.
    ''' </summary>
    Friend Cancelled As Boolean

    ''' <summary>
    ''' The selected list in ScenarioMgr is rewritten only by OK, so closing here leaves the
    ''' previous selection as it was.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click

        CommonControls.CollapseEntireGrid(GRD_SelectScenarios)

        ' Node expansion needs a selected row, and a check cell edit in BeforeEdit re-enables the
        ' button, so it is switched off here.
        BTN_ExpandNode.Enabled = False

    End Sub

    ''' <summary>
    ''' Only the first selected row is expanded; BeforeEdit leaves at most one row selected.
    ''' </summary>
    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        ' Errors are suppressed only when EXE_Mode is set.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer


        With GRD_SelectScenarios
            'capture the node of the selected event
            For i = 1 To .Rows - 1
                If .IsSelected(i) Then
                    ' The row itself is opened before it is handed to
                    ' CommonControls.ExpandGridNode.
                    .IsCollapsed(i) = 0

                    CommonControls.ExpandGridNode(0, GRD_SelectScenarios, i)

                    'stop the loop after the first (and only) selected row is found
                    Exit For
                End If
            Next i
        End With
    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        CommonControls.ExpandEntireGrid(GRD_SelectScenarios)

        ' Disabled for the same reason as after collapsing the tree.
        BTN_ExpandNode.Enabled = False
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Ok.Click
        Dim iRow As Integer
        Dim iScenario As Integer

        With GRD_SelectScenarios
            ' Clearing first leaves the manager holding exactly the ticked rows, added in grid
            ' (tree) order.
            ComponentData.ScenarioMgr.ClearSelectedScenarios()
            iScenario = 0
            For iRow = 1 To .Rows - 1
                ' Column 0 holds the check boxes, and RowData holds the scenario index stored by
                ' AddGridRow.
                If .Cell(flexcpChecked, iRow, iScenario) = flexChecked Then _
                    ComponentData.ScenarioMgr.AddToSelectedScenarios(CInt(.RowData(iRow)))
            Next
        End With

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order of steps matters: rows must exist before they are ticked, ticks are set before
    ''' sizing, and the index-to-row map is built only after every row has been added.
    ''' </summary>
    Private Sub SelectScenarioForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

        Cancelled = False
        If EXE_Mode Then On Error Resume Next

        With ComponentData.ScenarioMgr
            ' Every DoneFlag is reset so the recursive loader starts from a clean state; the
            ' loader marks each row it adds with -1.
            For i As Integer = 1 To .NumScenarios
                .Scenario(i).DoneFlag = 0
            Next i
        End With

        With GRD_SelectScenarios
            .ColumnCollection(0).Caption = "Selections"
            .ColumnCollection(1).Caption = "Scenarios"
            .FixedAlignment(0) = 4
            .FixedAlignment(1) = 4
        End With

        ' Scenario 1 is the root at outline level 0.
        LoadScenarioNamesIntoGridRecursive(1, 0) 'starting with the first (base) scenario

        CheckSelectedScenarios()

        'chose to set checkmarks before sizing the grid, because the checkmarks could change the width of the grid if
        'they stack up horizontally against the desription.
        CommonControls.SizeGridGeneric(GRD_SelectScenarios, 10, 0, False, False)

        UpdateSelectedCount()

        'add lookup information to help in selecting a current scenario
        For intRow As Integer = 1 To GRD_SelectScenarios.Rows - 1
            ' Dictionary.Add throws on a repeated key, so a scenario index that appears twice
            ' raises an error here; in EXE_Mode that error is suppressed by the earlier On Error
            ' Resume Next.
            ScenarioIndexRow.Add(GRD_SelectScenarios.RowData(intRow), intRow)
        Next

        ' The field was set from CurrentNumber when the form was built; a value of 0 becomes 1, so
        ' SelectCurrentScenario ticks the root row.
        If CurrentScenarioIndex < 1 Then CurrentScenarioIndex = 1

    End Sub

    Private Sub SelectScenarioForm_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
        ' Losing focus is treated exactly as pressing Cancel.
        BTN_Cancel_Click(BTN_Cancel, New System.EventArgs())
    End Sub

    Private Sub GRD_SelectScenarios_AfterCollapse(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SelectScenarios.AfterCollapse
        ' After a node collapses, the selection is moved to that node's check cell.
        GRD_SelectScenarios.Select(eventArgs.Row, 0)
    End Sub

    Private Sub GRD_SelectScenarios_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SelectScenarios.BeforeEdit
        Dim iRow As Integer

        With GRD_SelectScenarios
            ' Every row is deselected and then only the edited row is selected, so exactly one row
            ' stays selected for BTN_ExpandNode. Only the check box column can be edited; edits in
            ' the name column are cancelled.
            eventArgs.Cancel = False
            For iRow = 1 To .Rows - 1
                .IsSelected(iRow) = False
            Next
            .IsSelected(eventArgs.Row) = True

            If (eventArgs.Col <> 0) Then eventArgs.Cancel = True

            BTN_ExpandNode.Enabled = True
        End With
    End Sub

    Private Sub GRD_SelectScenarios_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SelectScenarios.DoubleClick
        'when the user double clicks on a filled row, expand or collapse that node
        Dim thisRow As Integer


        With GRD_SelectScenarios
            ' Double-clicking toggles the current row between collapsed and expanded.
            thisRow = .Row
            If .IsCollapsed(thisRow) Then
                .IsCollapsed(thisRow) = 0
            Else
                .IsCollapsed(thisRow) = 1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends one outline row. The tab-prefixed text puts the name in column 1 and leaves column 0
    ''' empty for the check box.
    ''' </summary>
    Private Sub AddGridRow(ByRef ScenarioName As String, _
                           ByRef ScenarioIndex As Integer, _
                           ByRef OutlineLevel As Integer)
        Dim ColAndAttribute As String

        With GRD_SelectScenarios
            ColAndAttribute = vbTab & ScenarioName
            .AddItem(ColAndAttribute)

            'make a fixed row
            .IsSubtotal(.Rows - 1) = True
            ' Marking the row as a subtotal with an outline level makes it a tree node that can be
            ' collapsed and expanded.
            .RowOutlineLevel(.Rows - 1) = OutlineLevel

            'center the name down in the two column vertical cells
            .Cell(flexcpPictureAlignment, (.Rows - 1), 0) = flexAlignCenterCenter
            .Cell(flexcpPictureAlignment, (.Rows - 1), 1) = flexAlignLeftCenter
            .Cell(flexcpAlignment, (.Rows - 1), 1) = flexAlignLeftCenter

            'add the checkbox
            If (.Rows - 1) > 0 Then
                .Cell(flexcpChecked, (.Rows - 1), 0) = flexUnchecked
            Else
                .Cell(flexcpChecked, (.Rows - 1), 0) = flexNoCheckbox
            End If

            ' The scenario index in RowData is the key that OK, CheckSelectedScenarios and
            ' ScenarioIndexRow all use.
            .RowData(.Rows - 1) = ScenarioIndex

            ' A blue name marks a scenario whose output file exists, and
            ' SelectAllScenariosByOutput reads this color back as its only record of that state.
            If ComponentData.ScenarioMgr.Scenario(ScenarioIndex).DoesOutFileExist Then GRD_SelectScenarios.Cell(flexcpForeColor, (.Rows - 1), 1) = Drawing.Color.Blue
        End With
    End Sub

    ''' <summary>
    ''' Adds the row, then scans scenarios 2 to NumScenarios for children whose Parent equals this
    ''' FullPath and recurses one level deeper, so each subtree is placed before the next sibling.
    ''' For example, with root 1, scenarios 2 and 4 children of 1, and 3 a child of 2, the rows come
    ''' out as 1, 2, 3, 4 at levels 0, 1, 2, 1.
    ''' </summary>
    Private Sub LoadScenarioNamesIntoGridRecursive(ByRef StartScenarioIndex As Integer, _
                                                   ByRef StartingLevel As Integer)
        Dim iScenario As Integer
        Dim ParentPath As String

        With ComponentData.ScenarioMgr
            AddGridRow(.Scenario(StartScenarioIndex).Name, StartScenarioIndex, StartingLevel)

            .Scenario(StartScenarioIndex).DoneFlag = -1
            ParentPath = .Scenario(StartScenarioIndex).FullPath
            For iScenario = 2 To .NumScenarios
                If .Scenario(iScenario).Parent = ParentPath Then
                    LoadScenarioNamesIntoGridRecursive(iScenario, StartingLevel + 1)
                End If
            Next iScenario
        End With
    End Sub

    ''' <summary>
    ''' For each selected scenario, scans rows from 1 upward for a matching RowData; a scenario
    ''' whose index is not in the grid gets -1 and is skipped.
    ''' </summary>
    Private Sub CheckSelectedScenarios()
        Dim RowIndex As Integer

        With ComponentData.ScenarioMgr
            For iSelectedScenario As Integer = 1 To .NumberOfSelectedScenarios
                RowIndex = 1
                Do Until GRD_SelectScenarios.RowData(RowIndex) = .SelectedScenarios(iSelectedScenario)
                    RowIndex += 1
                    If RowIndex > GRD_SelectScenarios.Rows - 1 Then
                        RowIndex = -1
                        Exit Do
                    End If
                Loop

                If RowIndex > 0 Then
                    GRD_SelectScenarios.Cell(flexcpChecked, RowIndex, 0) = flexChecked
                End If
            Next iSelectedScenario
        End With
    End Sub

    ''' <summary>
    ''' Undoes the Show Selected filter by unhiding, expanding and deselecting every row, then
    ''' re-enables the tree buttons.
    ''' </summary>
    Private Sub OPT_GridShowAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GridShowAll.CheckedChanged
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        With GRD_SelectScenarios
            For i = 1 To .Rows - 1
                .RowHidden(i) = 0
                .IsCollapsed(i) = 0
                .IsSelected(i) = 0
            Next i
        End With

        BTN_ExpandTree.Enabled = True
        BTN_CollapseTree.Enabled = True
        BTN_ExpandNode.Enabled = False
    End Sub

    Private Sub OPT_GridShowSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GridShowSelected.CheckedChanged
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next


        With GRD_SelectScenarios
            For i = 1 To .Rows - 1
                ' Unticked rows are hidden, but ticked rows are never unhidden here; Show All is
                ' what resets hidden rows.
                If Not .Cell(flexcpChecked, i, 0) = CheckEnum.Checked Then .RowHidden(i) = True
            Next i
        End With

        ' The tree buttons stay off while the grid is filtered.
        BTN_ExpandTree.Enabled = False
        BTN_CollapseTree.Enabled = False
        BTN_ExpandNode.Enabled = False
    End Sub

    Private Sub BTN_SelectData_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_All.Click
        ' -1 selects all, 0 clears, and 1 inverts, as GridSelect takes them.
        GridSelect(-1)
        UpdateSelectedCount()
    End Sub
    Private Sub BTN_SelectData_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_None.Click
        ' After clearing, the current scenario is ticked again when DisableCurrent is set, so it
        ' can never be left unticked.
        GridSelect(0)
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub BTN_SelectData_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_Invert.Click
        GridSelect(1)
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    ' CommonControls.GridSelect for this grid, whose check boxes are in column 0 (GridSelect's
    ' are in column 1).
    Private Sub GridSelect(ByVal Setting As Integer)
        Dim Row As Integer
        With GRD_SelectScenarios
            For Row = .FixedRows To .Rows - 1
                Select Case Setting
                    Case -1 : .Cell(flexcpChecked, Row, 0) = flexChecked
                    Case 0 : .Cell(flexcpChecked, Row, 0) = flexUnchecked
                    Case 1 : .Cell(flexcpChecked, Row, 0) = IIf(.Cell(flexcpChecked, Row, 0) = flexChecked, flexUnchecked, flexChecked)
                End Select
            Next Row
        End With
    End Sub

    Private Sub SelectScenarioForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The grid is stretched down to the top of Panel1.
        GRD_SelectScenarios.Height = Panel1.Top - Me.Padding.Top
    End Sub

    ''' <summary>
    ''' When True, the current scenario's row is drawn gray, and its tick is forced back on after
    ''' every edit and every bulk command.
    ''' </summary>
    Friend Property DisableCurrent As Boolean = False

    Private Sub GRD_SelectScenarios_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles GRD_SelectScenarios.OwnerDrawCell
        ' Row 0 keeps its own style; every other row that is not the current scenario is drawn
        ' white.
        If DisableCurrent Then
            If GRD_SelectScenarios.RowData(e.Row) = ComponentData.ScenarioMgr.CurrentNumber Then
                e.Style.BackColor = Drawing.Color.Gainsboro
            ElseIf e.Row <> 0 Then
                e.Style.BackColor = Drawing.Color.White
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles AfterEdit: if the user unticks the current scenario, the tick is put back at once.
    ''' </summary>
    Private Sub frmgrdBeforeEdit(sender As Object, e As RowColEventArgs) Handles GRD_SelectScenarios.AfterEdit
        If DisableCurrent _
                AndAlso GRD_SelectScenarios.RowData(e.Row) = ComponentData.ScenarioMgr.CurrentNumber Then
            GRD_SelectScenarios.Cell(flexcpChecked, e.Row, 0) = flexChecked
        End If
    End Sub

    ''' <summary>
    ''' Holds the row the mouse last entered; the context menu commands act on this row, not on the
    ''' grid selection.
    ''' </summary>
    Private MouseRow As Integer = 1
    Private Sub GRD_SelectScenarios_MouseEnterCell(sender As Object, e As RowColEventArgs) _
        Handles GRD_SelectScenarios.MouseEnterCell
        ' Hovering gives the grid focus, so the grid receives mouse wheel events without a click.
        If Not GRD_SelectScenarios.Focused Then GRD_SelectScenarios.Focus()
        MouseRow = e.Row
    End Sub

    Private Sub GRD_SelectScenarios_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
        Handles GRD_SelectScenarios.MouseDown
        ' Header rows get no context menu. A right-click on a data row sets up the menu items for
        ' that row, while other clicks leave the current menu in place. The count is refreshed on
        ' every mouse down.
        If MouseRow <= 0 Then
            GRD_SelectScenarios.ContextMenuStrip = Nothing
        Else
            If e.Button = Windows.Forms.MouseButtons.Right Then
                EnableSelectionCommands()
                GRD_SelectScenarios.ContextMenuStrip = mSelect
            End If
        End If
        UpdateSelectedCount()
    End Sub

    ''' <summary>
    ''' Ancestors are offered for every scenario except the root (1). Children and Descendants need
    ''' at least one scenario whose Parent equals this FullPath. Siblings needs a non-empty
    ''' dictionary.
    ''' </summary>
    Private Sub EnableSelectionCommands()
        Dim HasChildren = False
        Dim MouseScenarioIndex As Integer = GRD_SelectScenarios.RowData(MouseRow)
        Dim SiblingDictionary As Dictionary(Of Integer, String) =
                ComponentData.ScenarioMgr.GetScenarioSiblingsDictionary(MouseScenarioIndex, False)
        For ScenarioNumber = 1 To ComponentData.ScenarioMgr.NumScenarios
            If ComponentData.ScenarioMgr.Scenario(ScenarioNumber).Parent =
                    ComponentData.ScenarioMgr.Scenario(MouseScenarioIndex).FullPath Then
                HasChildren = True
                Exit For
            End If
        Next
        SelectAllAncestorsToolStripMenuItem.Enabled = MouseScenarioIndex <> 1
        SelectAllChildrenToolStripMenuItem.Enabled = HasChildren
        SelectAllDescendantsToolStripMenuItem.Enabled = HasChildren
        SelectAllSiblingsToolStripMenuItem.Enabled = (SiblingDictionary.Count > 0)
    End Sub

    ''' <summary>
    ''' Ticks the basis row, then climbs through Parent until GetScenarioIndex returns 0. The body
    ''' runs before the test, so the basis must have a parent, and the menu item is disabled for
    ''' scenario 1. For example, 3 with parent 2, whose parent is 1, ticks 3, 2 and 1.
    ''' </summary>
    Private Sub SelectAllAncestors(iBasisScenario As Integer)
        GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked
        Dim iParentIndex As Integer = ComponentData.ScenarioMgr.GetScenarioIndex(ComponentData.ScenarioMgr.Scenario(iBasisScenario).Parent)
        Do
            GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(iParentIndex), 0) = CheckEnum.Checked
            iParentIndex = ComponentData.ScenarioMgr.GetScenarioIndex(ComponentData.ScenarioMgr.Scenario(iParentIndex).Parent)
        Loop Until iParentIndex = 0
    End Sub

    ''' <summary>
    ''' Only the direct children are ticked, found by a full scan that compares each scenario's
    ''' Parent with this FullPath.
    ''' </summary>
    Private Sub SelectAllChildren(iBasisScenario As Integer)
        GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked
        For LoopIndex2 As Integer = 1 To ComponentData.ScenarioMgr.NumScenarios
            If ComponentData.ScenarioMgr.Scenario(LoopIndex2).Parent =
                    ComponentData.ScenarioMgr.Scenario(iBasisScenario).FullPath Then
                GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(LoopIndex2), 0) = CheckEnum.Checked
            End If
        Next
    End Sub

    Private Sub SelectAllDescendants(iBasisScenario As Integer)
        GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked
        For LoopIndex2 As Integer = 1 To ComponentData.ScenarioMgr.NumScenarios
            If ComponentData.ScenarioMgr.Scenario(LoopIndex2).Parent =
                    ComponentData.ScenarioMgr.Scenario(iBasisScenario).FullPath Then
                ' Recursing on each child ticks the whole subtree, and each level scans every
                ' scenario again.
                SelectAllDescendants(LoopIndex2)
            End If
        Next
    End Sub

    Private Sub SelectAllSiblings(iBasisScenario As Integer)
        GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(iBasisScenario), 0) = CheckEnum.Checked
        Dim SiblingDictionary As Dictionary(Of Integer, String) =
                ComponentData.ScenarioMgr.GetScenarioSiblingsDictionary(iBasisScenario, False)
        ' The dictionary keys are scenario indices, and each is turned into a grid row through
        ' ScenarioIndexRow.
        For Each LoopScenario In SiblingDictionary.Keys
            GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(LoopScenario), 0) = CheckEnum.Checked
        Next
    End Sub

    Private Sub SelectAllAncestorsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles SelectAllAncestorsToolStripMenuItem.Click
        ' Each menu command acts on the scenario under MouseRow, puts the current scenario's tick
        ' back when DisableCurrent is set, and refreshes the count.
        SelectAllAncestors(GRD_SelectScenarios.RowData(MouseRow))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub SelectAllChildrenToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles SelectAllChildrenToolStripMenuItem.Click
        SelectAllChildren(GRD_SelectScenarios.RowData(MouseRow))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub SelectAllDescendantsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles SelectAllDescendantsToolStripMenuItem.Click
        SelectAllDescendants(GRD_SelectScenarios.RowData(MouseRow))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub SelectAllSiblingsToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles SelectAllSiblingsToolStripMenuItem.Click
        SelectAllSiblings(GRD_SelectScenarios.RowData(MouseRow))
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()
    End Sub

    Private Sub UpdateSelectedCount()
        Dim SelectedCount As Integer = 0
        Dim NonFixedCount As Integer = 0
        ' Every data row counts toward the total, hidden rows included, so the label can read, for
        ' example, "3 of 12 selected."
        For LoopRow = 1 To GRD_SelectScenarios.Rows - 1
            NonFixedCount += 1
            If GRD_SelectScenarios.Cell(flexcpChecked, LoopRow, 0) = CheckEnum.Checked Then SelectedCount += 1
        Next
        LBL_SelectedCount.Text = CStr(SelectedCount) & " of " & CStr(NonFixedCount) & " selected."
    End Sub

    Private Sub BTN_SelectData_WithOutput_Click(sender As Object, e As EventArgs) _
        Handles BTN_SelectData_WithOutput.Click
        SelectAllScenariosByOutput(True)
    End Sub

    Private Sub BTN_SelectData_WithoutOutput_Click(sender As Object, e As EventArgs) _
    Handles BTN_SelectData_WithoutOutput.Click
        SelectAllScenariosByOutput(False)
    End Sub

    ''' <summary>
    ''' Reads the blue name color set in AddGridRow to tell scenarios with output apart from those
    ''' without. It only adds ticks and never removes them.
    ''' </summary>
    Private Sub SelectAllScenariosByOutput(ByVal WithOutput As Boolean)
        For LoopScenario = 1 To GRD_SelectScenarios.Rows - 1
            If WithOutput Then
                If CType(GRD_SelectScenarios.Cell(flexcpForeColor, LoopScenario, 1), Drawing.Color) = Drawing.Color.Blue Then GRD_SelectScenarios.Cell(flexcpChecked, LoopScenario, 0) = CheckEnum.Checked
            Else
                If Not CType(GRD_SelectScenarios.Cell(flexcpForeColor, LoopScenario, 1), Drawing.Color) = Drawing.Color.Blue Then GRD_SelectScenarios.Cell(flexcpChecked, LoopScenario, 0) = CheckEnum.Checked
            End If
        Next
        If DisableCurrent Then SelectCurrentScenario()
        UpdateSelectedCount()

    End Sub
    ''' <summary>
    ''' Read when the form is constructed, not when it is shown; Load raises values below 1 to 1.
    ''' </summary>
    Private CurrentScenarioIndex As Integer = ComponentData.ScenarioMgr.CurrentNumber
    ''' <summary>
    ''' Maps a scenario index to its grid row; it is filled at the end of Load.
    ''' </summary>
    Private ScenarioIndexRow As New Dictionary(Of Integer, Integer)

    Private Sub SelectCurrentScenario()
        'this presumes the scenario exists in the list, so this code must only be called when the scenario is sure to exist.
        GRD_SelectScenarios.Cell(flexcpChecked, ScenarioIndexRow(CurrentScenarioIndex), 0) = CheckEnum.Checked
    End Sub

    Private Sub GRD_SelectScenarios_MouseWheel(sender As Object, e As MouseEventArgs) _
        Handles GRD_SelectScenarios.MouseWheel

        With GRD_SelectScenarios
            ' Each wheel notch moves the view by 5 rows whatever the size of Delta. Scrolling up
            ' needs TopRow to be at least 1, and scrolling down stops once BottomRow reaches Rows.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows Then
                .TopRow += 5
            End If
        End With
    End Sub
End Class
