' Handles clicks on the modify grid. Group rows carry apply-all checkboxes for multipliers (column
' 1) and service duration (column 6), and object rows carry full and partial duration radio
' buttons. A click is first checked against the lock state and the grid bounds, then routed by
' column. A newly checked apply-all box asks for confirmation, resets the group row's values and
' pushes them to the child pipes through ApplyEditToChildPipes; an unchecked box shows the
' children's range as grey italic text. The check state of each group is remembered in two arrays
' indexed by the group number held in column 0, so a click that leaves a box unchanged can be
' ignored. Option Compare Text makes the unit string comparisons case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostDatabase_UC
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

    ' common grid variables

    ' modify units
    Private MultiplierUnits As String
    ' checkstates for parent selected all columns
    Private ApplyAllMultCheckStates As CheckEnum()
    ''' <summary>
    ''' Holds the last known service-duration apply-all state for each group, alongside
    ''' ApplyAllMultCheckStates for multipliers. Both are indexed by the integer in column 0 of a
    ''' group row and are compared with the live checkbox to tell whether a click toggled it.
    ''' </summary>
    Private ApplyAllDurCheckStates As CheckEnum()

#End Region

#Region "Modify Grid"

    ''' <summary>
    ''' Reads the cursor position from mouseRow and mouseCol rather than from the event arguments,
    ''' so those fields must already hold the cell under the pointer when Click fires. Three
    ''' separate blocks test the column in turn. Every path that does not exit early ends in
    ''' SetModifyGridDisableState.
    ''' </summary>
    Private Sub GRD_DBModify_Click(sender As Object, e As EventArgs)
        ' A locked modify panel ignores all clicks.
        If OptimizationData.PanelLockStatus(dbPanelEnum.dbModify) Then Exit Sub
        ' Fixed header rows and columns hold no editable state, so clicks there are dropped.
        If mouseRow < GRD_DBModify.FixedRows Or mouseCol < GRD_DBModify.FixedCols Then Exit Sub
        ' Rejects positions past the last row or column, so the TextMatrix and check calls below
        ' stay inside the grid.
        If mouseRow > GRD_DBModify.Rows - 1 Or mouseCol > GRD_DBModify.Cols - 1 Then Exit Sub
        ' Placeholder rows for groups without pipes take no edits.
        If GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then Exit Sub

        ' reverse the checkstate
        If selectedTab = dbObjectTypeEnum.dbPipes And mouseCol = 1 And _
            (GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
            ' When the stored state matches the checkbox, this click did not toggle it. The
            ' handler then returns at once and skips the duration, radio and disable-state logic
            ' below.
            If ApplyAllMultCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = GRD_DBModify.GetCellCheck(mouseRow, 1) Then Exit Sub
            ' The checkbox has just become checked, so the group's multipliers are about to
            ' replace the ones on its pipes.
            If GRD_DBModify.GetCellCheck(mouseRow, 1) = CheckEnum.Checked Then

                ' The stored state is recorded before the dialog, so the No branch below must set
                ' it back to Unchecked explicitly.
                ApplyAllMultCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = CheckEnum.Checked
                Dim cMsg As String = "Applying multipliers to the group will clear any multiplier data on the group pipes. Do you want to continue?"
                ' Declining the prompt leaves the group's existing values and the child pipes
                ' untouched.
                Dim nDialogResponse As DialogResult = ShowMessage(cMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing)
                If nDialogResponse = System.Windows.Forms.DialogResult.Yes Then
                    Dim newUnitDivider As Integer
                    ' The value written is a multiplier of one in the current units. Percent gives
                    ' 100 and Decimal gives 1, and any other unit string falls back to 100.
                    If MultiplierUnits = "Percent" Then
                        newUnitDivider = 100
                    ElseIf MultiplierUnits = "Decimal" Then
                        newUnitDivider = 1
                    Else
                        newUnitDivider = 100
                    End If

                    ' set multipliers at this row to 1 and update text
                    For i As Integer = 2 To 5
                        ' Columns 2 through 5 are the four multiplier cells. The Integer assigned
                        ' to TextMatrix shows as text, so 100 becomes "100".
                        GRD_DBModify.TextMatrix(mouseRow, i) = newUnitDivider
                    Next
                    ' this is a group pipe row
                    ' update background color
                    If GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                        ' not in group
                        CommonControls.SetGridCellColor(GRD_DBModify, ComponentData.SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorNotInGroup), mouseRow, 2, mouseRow, 5)
                    Else
                        ' in group
                        CommonControls.SetGridCellColor(GRD_DBModify, ComponentData.SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorCSG), mouseRow, 2, mouseRow, 5)
                    End If
                    ' set text color and remove italics
                    CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, mouseRow, 2, mouseRow, 5)
                    ' Black upright text marks the group's own values as in force, in contrast to
                    ' the grey italic range text shown when apply-all is off. The children are
                    ' then rewritten through EditFullModify.
                    CommonControls.SetGridCellItalic(GRD_DBModify, False, mouseRow, 2, mouseRow, 5)

                    ' update child pipes
                    ApplyEditToChildPipes(mouseRow, AddressOf EditFullModify)
                Else
                    ' Reverting both the stored state and the checkbox keeps them equal, so the
                    ' next click on this cell is seen as a real toggle.
                    ApplyAllMultCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = CheckEnum.Unchecked
                    GRD_DBModify.SetCellCheck(mouseRow, mouseCol, CheckEnum.Unchecked)
                End If

            Else
                ' set checkstate for all pipes in the group
                ApplyAllMultCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = CheckEnum.Unchecked
                ' Unchecking clears the stored state without asking for confirmation, because the
                ' group values are replaced by a summary of the children instead of being pushed
                ' to them.
                If GRD_DBModify.IsCollapsed(mouseRow) Then
                    ' node needs to be expanded 1st otherwise text of child nodes will not update
                    GRD_DBModify.IsCollapsed(mouseRow) = False
                End If
                ' disable multiplier cells of parent node and all children
                Dim i As Integer
                ' Each multiplier cell of the group row gets the range text that
                ' GetRangeStringForModifyGrid builds for this row and column.
                For i = 2 To 5
                    ' set text
                    GRD_DBModify.TextMatrix(mouseRow, i) = GetRangeStringForModifyGrid(mouseRow, i, dbGRDModifyModifierType.modMultipliers)
                Next
                ' set text color and apply italics
                CommonControls.SetGridTextColor(GRD_DBModify, System.Drawing.SystemColors.ControlDarkDark, mouseRow, 2, mouseRow, 5)
                ' Grey italic text marks these cells as a summary rather than values set on the
                ' group.
                CommonControls.SetGridCellItalic(GRD_DBModify, True, mouseRow, 2, mouseRow, 5)

                ' update child pipes
                ApplyEditToChildPipes(mouseRow, Function(childRow As Integer)
                                                    ' The lambda only restyles each child's multiplier
                                                    ' cells to black upright text, so the children's own
                                                    ' numbers stay as they were.
                                                    CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, childRow, 2, childRow, 5)
                                                    CommonControls.SetGridCellItalic(GRD_DBModify, False, childRow, 2, childRow, 5)
                                                End Function)
            End If
        End If

        If (mouseCol = 6 And selectedTab = dbObjectTypeEnum.dbPipes) And _
            (GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
            ' This is the same toggle test as for multipliers, using the duration state array and
            ' the checkbox in column 6.
            If ApplyAllDurCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = GRD_DBModify.GetCellCheck(mouseRow, 6) Then Exit Sub
            If GRD_DBModify.GetCellCheck(mouseRow, 6) = CheckEnum.Checked Then

                ' As with multipliers, the state is recorded before the confirmation and undone in
                ' the No branch.
                ApplyAllDurCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = CheckEnum.Checked
                Dim cMsg As String = "Applying service duration to the group will clear any service duration data on the group pipes. Do you want to continue?"
                Dim nDialogResponse As DialogResult = ShowMessage(cMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing)
                If nDialogResponse = System.Windows.Forms.DialogResult.Yes Then
                    ' this is a full duration row and it is checked (new ApplyAll setting)

                    ' this is a group pipe row
                    ' update background color
                    If GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                        ' not in group
                        CommonControls.SetGridCellColor(GRD_DBModify, ComponentData.SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorNotInGroup), mouseRow, 9, mouseRow, 10)
                    Else
                        ' in group
                        CommonControls.SetGridCellColor(GRD_DBModify, ComponentData.SizingPrefs.SizingColors(GlobalDeclarations.sizingColorsEnum.sizingColorCSG), mouseRow, 9, mouseRow, 10)
                    End If

                    ' set text 
                    GRD_DBModify.TextMatrix(mouseRow, 9) = "0"
                    ' Column 9 receives a start of 0 and column 10 the system life, so a system
                    ' life of 50 gives the span 0 to 50, the full-duration range.
                    GRD_DBModify.TextMatrix(mouseRow, 10) = CostSettings.SystemLife.ToString


                    ' set text color and remove italics
                    CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, mouseRow, 9, mouseRow, 10)
                    CommonControls.SetGridCellItalic(GRD_DBModify, False, mouseRow, 9, mouseRow, 10)

                    ' update child pipes
                    ApplyEditToChildPipes(mouseRow, AddressOf EditFullDuration)

                    ' The group's radio pair is set to full (column 7) and partial is cleared
                    ' (column 8), matching the full span just written.
                    CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, 7)
                    CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, 8)
                    ' Once every object uses full duration, the start and end columns carry
                    ' nothing to choose and are hidden.
                    If AllModifyObjectsUsingFullDuration() = True Then
                        HideModifyDurationCols()
                    End If
                Else
                    ' Reverts the stored state and the checkbox together, as in the multiplier
                    ' branch.
                    ApplyAllDurCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = CheckEnum.Unchecked
                    GRD_DBModify.SetCellCheck(mouseRow, mouseCol, CheckEnum.Unchecked)
                End If
            Else
                ' set checkstate for all objects in the group
                ApplyAllDurCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, mouseRow, 0)) = CheckEnum.Unchecked
                ' Turning duration apply-all off shows the children's range in columns 9 and 10
                ' instead of the group's own span.
                If GRD_DBModify.IsCollapsed(mouseRow) Then
                    ' node needs to be expanded 1st otherwise text of child nodes will not update
                    GRD_DBModify.IsCollapsed(mouseRow) = False
                End If
                ' disable duration cells of parent node and all children
                Dim i As Integer
                For i = 9 To 10
                    ' set text
                    GRD_DBModify.TextMatrix(mouseRow, i) = GetRangeStringForModifyGrid(mouseRow, i, dbGRDModifyModifierType.modDuration)
                Next
                ' set text color and apply italics
                CommonControls.SetGridTextColor(GRD_DBModify, System.Drawing.SystemColors.ControlDarkDark, mouseRow, 9, mouseRow, 10)
                ' As for multipliers, grey italics mark the group's duration cells as a summary of
                ' its children.
                CommonControls.SetGridCellItalic(GRD_DBModify, True, mouseRow, 9, mouseRow, 10)

                ' update child pipes
                ApplyEditToChildPipes(mouseRow, AddressOf EditFullDurationApplyAll)
                ' With apply-all off the group row has no duration choice of its own, so its radio
                ' cells become no-checkbox cells. The children are first processed through
                ' EditFullDurationApplyAll.
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, mouseRow, 7)
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, mouseRow, 8)
            End If
        End If

        ' Handles the full-duration radio. Its column index is looked up through
        ' GetModifyGridObjectColFromGeneralCol rather than fixed.
        If mouseCol = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurFull) Then
            If selectedTab = dbObjectTypeEnum.dbPipes Then
                If GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or _
                    GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                    ' On a group row the radio acts only when duration apply-all is checked.
                    ' Otherwise nothing changes here apart from the visibility check below.
                    If GRD_DBModify.GetCellCheck(mouseRow, 6) = CheckEnum.Checked Then
                        ' set radio button checkstates
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                        ' The partial radio is addressed as mouseCol + 1, so the full and partial
                        ' columns must stay adjacent.
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol + 1)
                        ' update text 
                        GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                        GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol)) = CostSettings.SystemLife.ToString
                        ' update child pipes
                        ApplyEditToChildPipes(mouseRow, AddressOf EditFullDuration)
                    End If
                Else
                    ' A child pipe row finds its group row so that the group's apply-all setting
                    ' can take precedence.
                    Dim pRow As Integer = GetModifyGridParentGroupRowIndexFromChildRowIndex(mouseRow)
                    ' While the group applies its duration to all pipes, a child's own radio click
                    ' is ignored.
                    If GRD_DBModify.GetCellCheck(pRow, 6) = CheckEnum.Checked Then
                        ' don't do anything
                    Else
                        UpdateObjectField(dbChangeType.dbModifyServiceFull, mouseRow, 0, "", False, "", 0)
                        ' update text 
                        GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                        GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol)) = CostSettings.SystemLife.ToString
                        ' set radio button checkstates
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol + 1)
                        ' After the child changes, the group's columns 9 and 10 are rebuilt so
                        ' that its range text reflects the new child values.
                        GRD_DBModify.TextMatrix(pRow, 9) = GetRangeStringForModifyGrid(pRow, 9, dbGRDModifyModifierType.modDuration)
                        GRD_DBModify.TextMatrix(pRow, 10) = GetRangeStringForModifyGrid(pRow, 10, dbGRDModifyModifierType.modDuration)
                    End If
                End If

            Else
                ' not a pipe
                UpdateObjectField(dbChangeType.dbModifyServiceFull, mouseRow, 0, "", False, "", 0)
                ' update text 
                GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                ' Rows on other tabs take no group check, so the change goes straight to the
                ' clicked row.
                GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd)) = CostSettings.SystemLife.ToString
                ' set radio button checkstates
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol + 1)
            End If

            ' check if we need to hide the duration columns
            If AllModifyObjectsUsingFullDuration() = True Then
                HideModifyDurationCols()
            End If

        ElseIf mouseCol = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial) Then
            ' Handles the partial-duration radio, with the full radio at mouseCol - 1.
            If selectedTab = dbObjectTypeEnum.dbPipes Then
                If GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or _
                    GRD_DBModify.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                    ' On a checked group row the start and end cells are still reset to 0 and the
                    ' system life, and each child is marked partial through UpdateObjectField.
                    If GRD_DBModify.GetCellCheck(mouseRow, 6) = CheckEnum.Checked Then
                        ' set radio button checkstates
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol - 1)
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                        ' update text 
                        GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                        GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol)) = CostSettings.SystemLife.ToString
                        ' update child pipes
                        ApplyEditToChildPipes(mouseRow, Function(childRow As Integer)
                                                            ' Each child is switched to partial duration in the
                                                            ' data, with one UpdateObjectField call per child
                                                            ' row.
                                                            UpdateObjectField(dbChangeType.dbModifyServicePartial, childRow, 0, "", False, "", 0)
                                                        End Function)
                    End If
                Else
                    Dim pRow As Integer = GetModifyGridParentGroupRowIndexFromChildRowIndex(mouseRow)
                    ' A child whose group has duration apply-all checked keeps its current
                    ' setting.
                    If GRD_DBModify.GetCellCheck(pRow, 6) = CheckEnum.Checked Then
                        ' don't do anything
                    Else
                        ' Unlike the full branch, choosing partial leaves the start and end text
                        ' and the group's range cells unchanged.
                        UpdateObjectField(dbChangeType.dbModifyServicePartial, mouseRow, 0, "", False, "", 0)
                        ' set radio button checkstates
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol - 1)
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                    End If
                End If
            Else
                ' not a pipe
                UpdateObjectField(dbChangeType.dbModifyServicePartial, mouseRow, 0, "", False, "", 0)
                ' set radio button checkstates
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol - 1)
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
            End If

            ' check if we need to reveal the duration columns
            If AllModifyObjectsUsingFullDuration() = False Then
                ' Any object now on partial duration needs the start and end columns shown.
                RevealModifyDurationCols()
            End If
        End If
        ' Runs after every branch that does not exit early, refreshing which cells are enabled for
        ' the new check and radio states.
        SetModifyGridDisableState()
    End Sub

#End Region

End Class
