' Shows, removes and checks the per-database checkboxes in the assignment grid, and handles mouse
' events on that grid. Cost database checkboxes sit in the columns from 4 onward, one per entry of
' CostDBs, and energy database checkboxes follow right after them, so every column index here is
' derived from the two counts. Behaviour depends on the shared selectedTab state: on the pipes
' tab, rows whose RowData is 0 are left alone by the reveal and hide routines. The text comparison
' option makes string matches, such as the group label test, ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class SizingCostDatabase_UC
    Inherits System.Windows.Forms.UserControl

    Private Sub RevealAssignmentCheckBoxesByRow(row As Integer, dbType As dbTypeEnum)
        If dbType = dbTypeEnum.CDB Then
            ' And binds tighter than Or, so the test reads (pipes tab and RowData nonzero) or any
            ' other tab; both sides are always evaluated because And and Or do not short-circuit.
            ' With two cost databases, columns 4 and 5 get checked.
            If selectedTab = dbObjectTypeEnum.dbPipes And Not (GRD_DBAssignments.RowData(row) = 0) Or selectedTab <> dbObjectTypeEnum.dbPipes Then
                For j = 0 To CostDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + j) = CellCheckedSettings.flexChecked
                Next
            End If
            ' On the pipes tab, checking the "Not in a Group" row also checks every cost column in
            ' the rows below it, up to row 7, whatever those rows' RowData holds.
            If selectedTab = dbObjectTypeEnum.dbPipes And Not (GRD_DBAssignments.RowData(row) = 0) And GRD_DBAssignments.Cell(CellPropertySettings.flexcpText, row, 0) = "Not in a Group" Then
                For i = row + 1 To 7
                    For j = 0 To CostDBs.Count - 1
                        GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, i, 4 + j) = CellCheckedSettings.flexChecked
                    Next
                Next
            End If
        Else
            ' Energy columns start after the cost block: with two cost and three energy databases,
            ' columns 6, 7 and 8 are set.
            If selectedTab = dbObjectTypeEnum.dbPipes And Not (GRD_DBAssignments.RowData(row) = 0) Or selectedTab <> dbObjectTypeEnum.dbPipes Then
                For j = 0 To EnergyDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + CostDBs.Count + j) = CellCheckedSettings.flexChecked
                Next
            End If
        End If
    End Sub


    Private Sub HideAssignmentCheckBoxesByRow(row As Integer, dbType As dbTypeEnum)
        If dbType = dbTypeEnum.CDB Then
            ' flexNoCheckbox removes the checkbox entirely rather than unchecking it; the same row
            ' filter as in the reveal routine applies.
            If selectedTab = dbObjectTypeEnum.dbPipes And Not (GRD_DBAssignments.RowData(row) = 0) Or selectedTab <> dbObjectTypeEnum.dbPipes Then
                For j = 0 To CostDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + j) = CellCheckedSettings.flexNoCheckbox
                Next
            End If
        Else
            If selectedTab = dbObjectTypeEnum.dbPipes And Not (GRD_DBAssignments.RowData(row) = 0) Or selectedTab <> dbObjectTypeEnum.dbPipes Then
                For j = 0 To EnergyDBs.Count - 1
                    GRD_DBAssignments.Cell(CellPropertySettings.flexcpChecked, row, 4 + CostDBs.Count + j) = CellCheckedSettings.flexNoCheckbox
                Next
            End If
        End If
    End Sub


    Private Function AllAssignmentObjectsUsingAllDBs(dbType As dbTypeEnum) As Boolean
        If dbType = dbTypeEnum.CDB Then
            With GRD_DBAssignments
                ' Rows 0 and 1 are skipped, the scan stops at the first row not using all
                ' databases, and a grid with no rows from 2 onward gives True.
                For i = 2 To .Rows - 1
                    If selectedTab = dbObjectTypeEnum.dbPipes Then
                        ' Group rows (common size groups and not in a group) are exempt; every
                        ' other pipe row must have the radio in column 2 checked.
                        If Not (.RowData(i) = dbGRDAssignPipeRowTypeEnum.rowCommonSizeGroups) And Not (.RowData(i) = dbGRDAssignPipeRowTypeEnum.rowNotInGroup) And Not (GetGridRadioButtonState(GRD_DBAssignments, i, 2) = CellCheckedSettings.flexChecked) Then
                            Return False
                        End If
                    Else
                        ' Tabs other than pipes map the general "all cost databases" column to
                        ' this tab's own column before reading the radio.
                        If Not (GetGridRadioButtonState(GRD_DBAssignments, i, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs)) = CellCheckedSettings.flexChecked) Then
                            Return False
                        End If
                    End If
                Next
            End With
        Else
            With GRD_DBAssignments
                For i = 2 To .Rows - 1
                    ' Energy databases have no "all" radio: a row uses them all when every energy
                    ' checkbox, in the columns after the cost checkboxes, is checked.
                    For j = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                        If Not (.GetCellCheck(i, j) = CheckEnum.Checked) Then
                            Return False
                        End If
                    Next
                Next
            End With
        End If

        Return True
    End Function

    Private Function AllModifyObjectsNotUsingDiscreteDBs_DEAD(objectType As dbObjectTypeEnum) As Boolean
    End Function


    Private Function AllModifyObjectsUsingFullDuration() As Boolean
        With GRD_DBModify
            ' Rows below 3 are skipped; any row with its partial-duration radio checked makes the
            ' result False, so a grid without such rows gives True.
            For i = 3 To .Rows - 1
                If GetGridRadioButtonState(GRD_DBModify, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial)) = CellCheckedSettings.flexChecked Then
                    Return False
                End If
            Next
        End With

        Return True
    End Function

    Private Sub RevealModifyCheckBoxesByRow_DEAD(row As Integer, objectType As dbObjectTypeEnum)
    End Sub

    Private Sub HideModifyCheckBoxesByRow_DEAD(row As Integer, objectType As dbObjectTypeEnum)
    End Sub


    Private MouseX_Assign As Integer
    Private MouseY_Assign As Integer
    Private Sub GRD_DBAssignments_MouseDown(sender As Object, e As MouseEventArgs)
        MouseRightClick = e.Button = MouseButtons.Right

        ' When lock status entry 4 is set, the click position, shifted 7 pixels right and 7 up, is
        ' saved before ShowLockNearMouse is called for the assignment grid.
        If OptimizationData.PanelLockStatus(4) Then
            MouseX_Assign = e.X + 7
            MouseY_Assign = e.Y - 7
            ShowLockNearMouse(gridTypeEnum.Assign)
        End If
    End Sub

    Private Sub GRD_DBAssignments_MouseEnter(sender As Object, e As System.EventArgs)
        With GRD_DBAssignments
            If Not .Focused Then
                ' Taking focus on hover lets the grid receive keyboard input without first being
                ' clicked.
                .Focus()
            End If
        End With
    End Sub

    Private Sub GRD_DBAssignments_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' Stores the cell under the pointer in the control's mouseRow and mouseCol fields.
        mouseCol = e.Col
        mouseRow = e.Row
    End Sub

End Class
