Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid

Partial Friend Class SizingCostDatabase_UC
	Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Cell under the mouse. Click reads these instead of the grid's current cell.
    ''' </summary>
    Private mouseCol As Integer
    Private mouseRow As Integer

    ''' <summary>
    ''' Read by Click on the pipes tab to open the context menu instead of changing assignments.
    ''' </summary>
    Private MouseRightClick As Boolean 'flag meant to tell whether the mouse button was used for the past click event.


#Disable Warning IDE1006 ' Naming Styles
#Enable Warning IDE1006 ' Naming Styles

    Private Sub GRD_DBModify_AfterResizeColumn_DEAD(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    End Sub

	Private Sub GRD_DBModify_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        PlaceUnitButtonsOnModifyGrid()
	End Sub

    ''' <summary>
    ''' A set PanelLockStatus(4) makes every cell in this grid read-only.
    ''' </summary>
    Private Sub GRD_DBModify_BeforeEdit(eventSender As Object, e As RowColEventArgs)
        'UPGRADE_WARNING: Lower bound of collection OptimizationData.PanelLockStatus has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE5-E408-48B1-A4EB-8CC2ECA94D64"'
        If OptimizationData.PanelLockStatus(4) Then
            e.Cancel = True
            Exit Sub
        End If

        ' On the junctions tab, columns 0 and 1 are never editable.
        If selectedTab = dbObjectTypeEnum.dbJcts Then
            If e.Col <= 1 Then
                e.Cancel = True
                Exit Sub
            End If
        ElseIf selectedTab = dbObjectTypeEnum.dbPipes And OptimizationData.OptimizeLevel <> OptimizeLevels.staticConfiguration Then

            Dim groupRow As Integer
            Dim Row As Integer

            ' Uses the edited row, e.Row. A group header whose next row is the no-pipes
            ' marker is an empty group, so nothing in it can be edited.
            If (GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Then
                If (GRD_DBModify.RowData(e.Row + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup) Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If (GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup) Then
                e.Cancel = True
                Exit Sub
            End If

            'if not a group header then only name and optimize fields are editable.
            'prevents other edits such as durations
            If ((e.Col = 1) Or (e.Col = 6)) And Not (GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                e.Cancel = True
                Exit Sub
            End If

            ' For pipes, only columns 1 through 10 are ever editable. Any other column is refused
            ' before the group rules below are applied.
            If (e.Col < 1) Or (e.Col > 10) Then
                e.Cancel = True
                Exit Sub
            End If

            'finds the row corresponding to the nearest Row Group Header
            groupRow = 0
            With GRD_DBModify
                If (.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                    'if the mouse is on the header itself
                    If e.Col >= 2 And e.Col <= 5 Then 'This editing option can never go into effect, so cancel the cell change
                        If .GetCellCheck(e.Row, 1) = CheckEnum.Checked Then
                        Else
                            e.Cancel = True
                            Exit Sub
                        End If
                    ElseIf e.Col >= 9 And e.Col <= 10 Then
                        ' Columns 9-10 on a header also need at least one cost library and a
                        ' column 8 radio that is not unchecked.
                        If .GetCellCheck(e.Row, 6) = CheckEnum.Checked Then 'This editing option can never go into effect, so cancel the cell change
                            Dim arg As Classic.C1FlexGridClassic = GRD_DBModify
                            If CostDBs.Count > 0 Then
                                Dim cellStateObj As CellCheckedSettings = GetGridRadioButtonState(arg, e.Row, 8)
                                If cellStateObj <> CellCheckedSettings.flexUnchecked Then
                                    'everything is AOK
                                Else
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Else
                                e.Cancel = True
                                Exit Sub
                            End If
                        Else
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Else
                    ' Walks upward from the edited row to the nearest group header. If none is
                    ' found, groupRow stays 0 and the header checks read row 0.
                    For Row = e.Row To 0 Step -1
                        If (.RowData(Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(Row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                            groupRow = Row
                            Exit For
                        End If
                    Next
                    ' On a member row the header locks work the other way round. Columns 2-5 are
                    ' locked once the group header's column 1 is checked, and columns 9-10 are
                    ' locked once the header's column 6 is checked.
                    If (e.Col >= 2 And e.Col <= 5) Then
                        If (.GetCellCheck(groupRow, 1) = CheckEnum.Checked) Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    ElseIf (e.Col >= 9 And e.Col <= 10) Then
                        If (.GetCellCheck(groupRow, 6) = CheckEnum.Checked) Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            Dim arg As Classic.C1FlexGridClassic = GRD_DBModify
                            If CostDBs.Count > 0 Then
                                Dim cellStateObj As CellCheckedSettings = GetGridRadioButtonState(arg, e.Row, 8)
                                If cellStateObj <> CellCheckedSettings.flexUnchecked Then
                                    'everything is AOK
                                Else
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Else
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End With
        End If

        ' This check runs for every tab, after the tab-specific rules. Duration start and end can
        ' be edited only while the partial-duration radio in the same row is not unchecked.
        If (e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart) Or e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd)) Then
            'if the mouse is on an duration field
            Dim arg As Classic.C1FlexGridClassic = GRD_DBModify
            Dim cellStateObj As CellCheckedSettings = GetGridRadioButtonState(arg, e.Row, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial))
            If cellStateObj <> CellCheckedSettings.flexUnchecked Then
                'everything is AOK
            Else
                e.Cancel = True
            End If
        End If

        ' The full and partial duration radio columns are never edited in place. Their state is
        ' only changed by code, so cancelling here keeps a direct edit from toggling them.
        If (e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurFull) Or e.Col = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial)) Then
            'code to disable radio button checking
            'e.Cancel is the column event argument passed in!! Several options:
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Returns the descriptions of databases that count as cost libraries, in database order. For
    ''' pipes, a database counts if either the upgrade-from field or the upgrade-name field is
    ''' connected. For other objects, it counts if unit cost is connected.
    ''' </summary>
    Private Function GetCostDBs(objectType As dbObjectTypeEnum) As List(Of String)
        Dim returnCollection As New List(Of String)
        Dim AssignedToObject As Boolean

        AssignedToObject = False

        ' If an error is raised, a message is shown and the names gathered so far are returned, so
        ' the list can be shorter than the number of databases.
        Try
            If objectType = dbObjectTypeEnum.dbPipes Then
                'For pipes need to see if upgrade_field_name or operation or maint is used


                For i = 1 To ComponentData.NumDatabases
                    AssignedToObject = False
                    If ComponentData.DatabaseObj(i).IsDBFieldConnected(dbPipeColCDB.colDB_upgrade_from) = True Then
                        AssignedToObject = True 'Assume upgradfield is connected to something
                    ElseIf ComponentData.DatabaseObj(i).IsDBFieldConnected(dbPipeColCDB.colField_Of_Upgrade_Name) = True Then
                        AssignedToObject = True 'Assume upgradfield is connected to something
                    End If
                    If AssignedToObject = True Then
                        returnCollection.Add(ComponentData.DatabaseObj(i).Description)
                    End If
                Next
            Else
                For i = 1 To ComponentData.NumDatabases
                    AssignedToObject = False
                    If ComponentData.DatabaseObj(i).IsDBFieldConnected(dbObjectColCDB.colDB_Unit_Cost) = True Then AssignedToObject = True ' Assume unit_cost is assigned to something
                    If AssignedToObject = True Then returnCollection.Add(ComponentData.DatabaseObj(i).Description)
                Next
            End If

        Catch ex As Exception
            ShowMessage(ex, Me, "Error loading Cost Libraries.")
        End Try

        Return returnCollection
    End Function
    ''' <summary>
    ''' populates a collection with a list of all databases that have an Energy values associated with them.
    ''' </summary>
    Private Function GetEnergyDBs() As List(Of String)
        Dim returnCollection As New List(Of String)
        Dim AssignedToObject As Boolean

        AssignedToObject = False

        Try
            For i = 1 To ComponentData.NumDatabases
                AssignedToObject = False
                If ComponentData.DatabaseObj(i).IsDBFieldConnected(dbObjectEnergyColEDB.colUsage_Rate) = True Then AssignedToObject = True ' Assume usage_rate is assigned to something
                If AssignedToObject = True Then returnCollection.Add(ComponentData.DatabaseObj(i).Description)
            Next

        Catch ex As Exception
            ShowMessage(ex, Me, "Error loading Energy Cost Library.")
        End Try

        Return returnCollection
    End Function

    Private Sub GRD_DBAssignments_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
    End Sub

	Private Sub GRD_DBAssignments_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
	End Sub

    ''' <summary>
    ''' A set PanelLockStatus(4) makes every cell in the assignment grid read-only, the same as in
    ''' the modify grid.
    ''' </summary>
    Private Sub GRD_DBAssignments_BeforeEdit(sender As Object, e As RowColEventArgs)
        With GRD_DBAssignments
            'UPGRADE_WARNING: Lower bound of collection OptimizationData.PanelLockStatus has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE5-E408-48B1-A4EB-8CC2ECA94D64"'
            If OptimizationData.PanelLockStatus(4) Then
                e.Cancel = True
                Exit Sub
            End If

            ' Fixed header columns are locked. The branch below does not exit, so the tab rules
            ' still run, but they can only cancel further.
            If e.Col < .FixedCols Then 'wont allow user to check radio buttons in the header column
                e.Cancel = True
            Else
                ' The "All" and "Selected" radio columns are never edited in place. Clicks on them
                ' are handled in the Click event instead.
                If e.Col = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs) Or e.Col = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) Then
                    e.Cancel = True
                End If

                If selectedTab = dbObjectTypeEnum.dbJcts Then
                    ' On the junctions tab, column 1 is never editable.
                    If e.Col = 1 Then 'This editing option can never go into effect, so cancel the cell chagne
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    ' On the pipes tab, columns below 2 are locked, and common-size-group and
                    ' not-in-group rows are locked in every column.
                    If Not e.Col >= 2 Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf (.RowData(e.Row) = dbGRDAssignPipeRowTypeEnum.rowCommonSizeGroups Or (.RowData(e.Row) = dbGRDAssignPipeRowTypeEnum.rowNotInGroup)) Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                Select Case selectedTab
                    Case dbObjectTypeEnum.dbPipes, dbObjectTypeEnum.dbCVs, dbObjectTypeEnum.dbJcts
                    Case dbObjectTypeEnum.dbPumps
                        ' Energy columns follow the three leading columns and the cost columns.
                        ' With 2 cost libraries, the first energy column is 3 + 2 + 1 = 6. With no
                        ' energy libraries there is nothing to edit, so the edit is refused.
                        If e.Col = 3 + CostDBs.Count + 1 Then
                            If EnergyDBs.Count = 0 Then
                                e.Cancel = True
                            End If
                        End If
                End Select
            End If
        End With
    End Sub

    Private Sub GRD_DBAssignments_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Count As Integer
        Dim allCDBsAssigned As Boolean
        Dim allEDBsAssigned As Boolean

        'UPGRADE_WARNING: Lower bound of collection OptimizationData.PanelLockStatus has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE5-E408-48B1-A4EB-8CC2ECA94D64"'
        If OptimizationData.PanelLockStatus(4) Then Exit Sub

        If selectedTab = dbObjectTypeEnum.dbPipes Then
            ' On the pipes tab a right-click only opens the menu for the clicked column and
            ' changes no assignment.
            If MouseRightClick Then
                SetupMenu(mouseCol)
                Exit Sub
            End If
        End If

        ' Coordinates come from mouseRow and mouseCol, not the grid's current cell, so they are
        ' bounds-checked against the fixed area and the grid size before use.
        If mouseRow < GRD_DBAssignments.FixedRows Or mouseCol < GRD_DBAssignments.FixedCols Then Exit Sub 'this code prevents the mouse click from attempting to view cells in the very left hand header columns of the grids.

        'added this following code after screen freezing occured when switching from pump mode to a pipe setup if mouse clicked into a cell not containing CDB and EDB setups.
        If mouseRow > GRD_DBAssignments.Rows - 1 Or mouseCol > GRD_DBAssignments.Cols - 1 Then
            Exit Sub
        End If

        If selectedTab = dbObjectTypeEnum.dbPipes Then
            If (GRD_DBAssignments.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Or (GRD_DBAssignments.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                Exit Sub 'Enables end users to click on a group header to show which pipes are in that group.  Groups really can't use CDBs.
            End If
        End If

        'Check to see if all objects are assigned to all databases of that objects appropriate type
        'If they are not, then don't bother checking the "all" cells (faster this way)
        allCDBsAssigned = AllAssignmentObjectsUsingAllDBs(dbTypeEnum.CDB)

        'UPGRADE_WARNING: Variable allCDBsAssigned may have been set, but be unused thereafter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B4BFF9E0-8631-45CF-910E-62AB3A4F67AA"'

        'Check to see if all objects are assigned to all ECDBs of that objects appropriate type
        'If they are not, then don't bother checking the "all" cells (faster this way)
        If selectedTab = dbObjectTypeEnum.dbPumps Then
            allEDBsAssigned = AllAssignmentObjectsUsingAllDBs(dbTypeEnum.EDB)

            'UPGRADE_WARNING: Variable allEDBsAssigned may have been set, but be unused thereafter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B4BFF9E0-8631-45CF-910E-62AB3A4F67AA"'
        End If

        'if the mouse click occured in the 'All CDBs' Column
        'i.e.; selecting all databases assigned to that object) then
        'make sure the "Selected DBs" button for the same row is unchecked.
        If mouseCol = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs) Then
            ' With no cost libraries there are no boxes to check, so the click does nothing.
            If CostDBs.Count = 0 Then
                Exit Sub 'there are no DBs to make any assignment to, so this mouse click event is pointless to execute.
            End If

            'change the "All" radio button to checked and make sure all of the same objects "Selected" field radio buttons are selected
            SetAssignmentRadioButtonCheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs), mouseRow)
            SetAssignmentRadioButtonUncheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs), mouseRow)
            'remove all cost assignments to the current object and all target objects in the "All" column
            If selectedTab = dbObjectTypeEnum.dbPipes Then
                ' For pipes, only range-set rows pass True and only pipe rows pass False. Any
                ' other pipe row type gets no assignment update.
                If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                    UpdateObjectField(dbChangeType.dbAssignCBDAll, mouseRow, 0, "", True, "", 0)
                ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                    UpdateObjectField(dbChangeType.dbAssignCBDAll, mouseRow, 0, "", False, "", 0)
                End If
            Else
                UpdateObjectField(dbChangeType.dbAssignCBDAll, mouseRow, 0, "", False, "", 0)
            End If

            'check all Assignments made for all selected CDB columns so that the "Selected" column checkboxes appear checked
            For Count = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                GRD_DBAssignments.SetCellCheck(mouseRow, Count, CheckEnum.Checked) 'sets all check boxes to be in the state of checked for all selected cost data bases
            Next Count
            ' Recolours the row after the boxes change, so the warning colour matches the new
            ' state.
            CheckForInvalidCDBSelectionByRow(mouseRow)

            'if all objects are already assigned to all CDBs, then it is pointless to make any updates
            If AllAssignmentObjectsUsingAllDBs(dbTypeEnum.CDB) = True Then allCDBsAssigned = False

            'if the mouse click occured in any of the "Selected Column" radio buttons (meaning to say the objects were assigned to specific/selected databases
            'then make sure the 'ALL class buttons are UNclicked
        ElseIf mouseCol = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) Then
            'change the radio to checked and make sure that none of the 'ALL class column radio buttons are selected.
            SetAssignmentRadioButtonCheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs), mouseRow)
            SetAssignmentRadioButtonUncheckedByCell(GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs), mouseRow)
            If selectedTab = dbObjectTypeEnum.dbPipes Then
                If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                    UpdateObjectField(dbChangeType.dbAssignCBDSelected, mouseRow, 0, "", True, "", 0)
                ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                    UpdateObjectField(dbChangeType.dbAssignCBDSelected, mouseRow, 0, "", False, "", 0)
                End If
            Else
                UpdateObjectField(dbChangeType.dbAssignCBDSelected, mouseRow, 0, "", False, "", 0)
            End If
            'UPGRADE_WARNING: Variable allCDBsAssigned may have been set, but be unused thereafter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="B4BFF9E0-8631-45CF-910E-62AB3A4F67AA"'
            allCDBsAssigned = True 'if you are not selecting an AllClass radio button, then allCDBs must be set TRUE; since this section is only to change the allCDBsAssigned variable

            'if the user clicks on a checkBox (in other words if any of the cells are clicked in the above if statement
        ElseIf mouseCol >= GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 And mouseCol <= GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count Then
            'check the ALL radio button and uncheck the Selected radio button
            SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs))
            SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs))
            'switch to the Selected radio button for a mixed database assignment
            For Count = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                If GRD_DBAssignments.GetCellCheck(mouseRow, Count) <> CheckEnum.Checked Then
                    SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs))
                    SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, mouseRow, GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs))
                End If
            Next Count

            If selectedTab = dbObjectTypeEnum.dbPipes Then
                ' Whether this is a check or an uncheck is decided from the box's state as read
                ' here, not from its previous value.
                If GRD_DBAssignments.GetCellCheck(mouseRow, mouseCol) = CheckEnum.Checked Then
                    If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                        UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, mouseRow, mouseCol, "", True, "", 0)
                    ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                        UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, mouseRow, mouseCol, "", False, "", 0)
                    End If
                Else
                    If GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                        UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, mouseRow, mouseCol, "", True, "", 0)
                    ElseIf GRD_DBAssignments.RowData(mouseRow) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                        UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, mouseRow, mouseCol, "", False, "", 0)
                    End If
                End If
            Else
                If GRD_DBAssignments.GetCellCheck(mouseRow, mouseCol) = CheckEnum.Checked Then
                    UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, mouseRow, mouseCol, "", False, "", 0)
                Else
                    UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, mouseRow, mouseCol, "", False, "", 0)
                End If
            End If
            ' Recolours the row after a single box changes, so a row left with no boxes shows the
            ' warning.
            CheckForInvalidCDBSelectionByRow(mouseRow)
        End If

        If selectedTab = dbObjectTypeEnum.dbPumps Then
            'if the user clicks on a checkBox (in other words if any of the cells are clicked in the above if statement
            If mouseCol >= 3 + CostDBs.Count + 1 And mouseCol <= 3 + CostDBs.Count + EnergyDBs.Count Then

                If GRD_DBAssignments.GetCellCheck(mouseRow, mouseCol) = CheckEnum.Checked Then
                    UpdateObjectField(dbChangeType.dbAssignEDBCheckSingle, mouseRow, mouseCol, "", False, "", 0)
                Else
                    UpdateObjectField(dbChangeType.dbAssignEDBUncheckSingle, mouseRow, mouseCol, "", False, "", 0)
                End If
                ' Recolours the energy boxes after a single energy box changes, for the same
                ' reason.
                CheckForInvalidEDBSelectionByRow(mouseRow)
            End If
        End If

		' Repaints the grid so the radio, checkbox and colour changes show at once.
		GRD_DBAssignments.Refresh()

        ' Control status is updated last, after every assignment change from this click has been
        ' made.
        SetOptControlStatus()
    End Sub
    Private Sub SetAssignmentRadioButtonCheckedByCell(ByVal col As Integer, ByVal row As Integer)
        'if the user clicked on a group header for the pipe version of this form, do not allow any updates to CDBs or EDBs
        If (selectedTab = dbObjectTypeEnum.dbPipes And Not GRD_DBAssignments.RowData(row) = 0) Or selectedTab Then
            SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, col)
        End If
    End Sub

    ''' <summary>
    ''' Colours every cost box in the row pink when none is checked and white otherwise. With no
    ''' cost libraries both loops are empty and nothing is coloured.
    ''' </summary>
    Private Sub CheckForInvalidCDBSelectionByRow(ByVal row As Integer)
        Dim Count As Integer
        Dim AtLeastOneCheckBox As Boolean


        AtLeastOneCheckBox = False
        With GRD_DBAssignments
            For Count = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                'By checking every row of radio buttons, it gives the ability to see if no optimization is enabled in one of the columns
                If .GetCellCheck(row, Count) = CheckEnum.Checked Then
                    AtLeastOneCheckBox = True
                End If
            Next Count

            'For selected CDB column only (in the row updated by this function)
            For Count = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                If AtLeastOneCheckBox = False Then
                    'change the back color to show a warning that no optimization option is enabled
                    SetGridCellColor(GRD_DBAssignments, Color.LightPink, row, Count)
                Else
                    'everything is okay, return it to normal
                    SetGridCellColor(GRD_DBAssignments, Color.White, row, Count)
                End If
            Next Count
        End With
    End Sub

    ''' <summary>
    ''' Same rule as the cost check, applied to the energy columns. With no energy libraries nothing
    ''' is coloured.
    ''' </summary>
    Private Sub CheckForInvalidEDBSelectionByRow(ByVal row As Integer)
        Dim Count As Integer
        Dim AtLeastOneCheckBox As Boolean


        AtLeastOneCheckBox = False
        With GRD_DBAssignments
            For Count = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                If .GetCellCheck(row, Count) = CheckEnum.Checked Then
                    AtLeastOneCheckBox = True
                End If
            Next Count

            'For selected EDB columns only (in the row updated by this function)
            For Count = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                If AtLeastOneCheckBox = False Then
                    'change the back color to show a warning that no optimization option is enabled
                    SetGridCellColor(GRD_DBAssignments, Color.LightPink, row, Count)
                Else
                    'everything is okay, return it to normal
                    SetGridCellColor(GRD_DBAssignments, Color.White, row, Count)
                End If

            Next Count
        End With
    End Sub

    Private Sub SetAssignmentRadioButtonUncheckedByCell(ByVal col As Integer, ByVal row As Integer)
        'if the user clicked on a group header for the pipe version of this form, do not allow any updates to CDBs or EDBs
        If (selectedTab = dbObjectTypeEnum.dbPipes And Not GRD_DBAssignments.RowData(row) = 0) Or selectedTab Then
            SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, col)
        End If
    End Sub

End Class
