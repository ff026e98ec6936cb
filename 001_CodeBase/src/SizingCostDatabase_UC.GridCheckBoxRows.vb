' Keeps the check boxes, radio buttons and text styling of two grids, an assignment grid and a
' modify grid, in step with the cost and energy database choices of pipe and junction objects. The
' assignment routines clear or keep a row's database check boxes, tick the ones the object uses,
' and then run a validity check on that row. The modify-grid routines fill pipe group rows with
' value summaries of their child pipes, and grey out whichever of the group or child values is not
' in force. Every routine reads selectedTab to choose between pipe and other handling, and the two
' database lists set where the database columns sit. Option Compare Text makes the database name
' comparisons below case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostDatabase_UC
   Inherits UserControl

   ''' <summary>
   ''' Selects the branch each routine takes; only dbPipes gets group and child handling.
   ''' </summary>
   Private selectedTab As dbObjectTypeEnum
   ''' <summary>
   ''' Cost database names in column order. The assignment grid holds one column for each, directly
   ''' after the selected-databases column, and the header text in row 1 matches the name.
   ''' </summary>
   Private CostDBs As List(Of String)
   ''' <summary>
   ''' Energy database names; their columns come right after the cost columns, starting at 3 +
   ''' CostDBs.Count + 1.
   ''' </summary>
   Private EnergyDBs As List(Of String)
   ''' <summary>
   ''' Cleared whenever a group row is found to hold a range of differing child values.
   ''' </summary>
   Friend MinimizeModifyGrid As Boolean
   Public WithEvents GRD_DBAssignments As RENVEVIAGrid
   Public WithEvents GRD_DBModify As RENVEVIAGrid

#Region "Form loading and initialization"

   ''' <summary>
   ''' Greys and italicizes modify-grid cells whose values are overridden, from row 3 down. On the
   ''' pipes tab, when OptimizeLevel is not 2, a group's check in column 1 hands cost columns 2-5 to
   ''' the group, and its check in column 6 hands duration columns 9-10 to the group. The side that
   ''' is not in force, group or children, is drawn italic in ControlDarkDark.
   ''' </summary>
   Private Sub SetModifyGridDisableState()
      With GRD_DBModify
         For i = 3 To .Rows - 1
            ' Other tabs, and pipes at OptimizeLevel 2, take the final branch, which uses mapped
            ' duration columns instead of fixed ones.
            If selectedTab = dbObjectTypeEnum.dbPipes And OptimizationData.OptimizeLevel <> 2 Then
               If .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                  If .GetCellCheck(i, 1) = CheckEnum.Checked Then
                     SetGridCellItalic(GRD_DBModify, False, i, 2, i, 5)
                     SetGridTextColor(GRD_DBModify, Color.Black, i, 2, i, 5)
                     ' The callback styles each child pipe of group row i, so the children are
                     ' greyed while the group's values apply.
                     ApplyEditToChildPipes(i, Function(childRow As Integer)
                                                 SetGridCellItalic(GRD_DBModify, True, childRow, 2, childRow, 5)
                                                 SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, childRow, 2, childRow, 5)
                                              End Function)
                  Else
                     SetGridCellItalic(GRD_DBModify, True, i, 2, i, 5)
                     SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, 2, i, 5)
                     ApplyEditToChildPipes(i, Function(childRow As Integer)
                                                 SetGridCellItalic(GRD_DBModify, False, childRow, 2, childRow, 5)
                                                 SetGridTextColor(GRD_DBModify, Color.Black, childRow, 2, childRow, 5)
                                              End Function)
                  End If
                  ' Even with the group in control of durations, the group's own columns 9-10 are
                  ' greyed when the radio in column 7 is set.
                  If .GetCellCheck(i, 6) = CheckEnum.Checked Then
                     If GetGridRadioButtonState(GRD_DBModify, i, 7) = CellCheckedSettings.flexChecked Then
                        SetGridCellItalic(GRD_DBModify, True, i, 9, i, 10)
                        SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, 9, i, 10)
                     Else
                        SetGridCellItalic(GRD_DBModify, False, i, 9, i, 10)
                        SetGridTextColor(GRD_DBModify, Color.Black, i, 9, i, 10)
                     End If
                     ApplyEditToChildPipes(i, Function(childRow As Integer)
                                                 SetGridCellItalic(GRD_DBModify, True, childRow, 9, childRow, 10)
                                                 SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, childRow, 9, childRow, 10)
                                              End Function)
                  Else
                     SetGridCellItalic(GRD_DBModify, True, i, 9, i, 10)
                     SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, 9, i, 10)
                     ApplyEditToChildPipes(i, Function(childRow As Integer)
                                                 SetGridCellItalic(GRD_DBModify, False, childRow, 9, childRow, 10)
                                                 SetGridTextColor(GRD_DBModify, Color.Black, childRow, 9, childRow, 10)
                                              End Function)
                  End If
               Else
                  ' Rows that are not groups grey columns 9-10 when the column 7 radio is set or
                  ' has no radio at all.
                  If GetGridRadioButtonState(GRD_DBModify, i, 7) = CellCheckedSettings.flexChecked Or
                     GetGridRadioButtonState(GRD_DBModify, i, 7) = CellCheckedSettings.flexNoCheckbox Then
                     SetGridCellItalic(GRD_DBModify, True, i, 9, i, 10)
                     SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, 9, i, 10)
                  Else
                     SetGridCellItalic(GRD_DBModify, False, i, 9, i, 10)
                     SetGridTextColor(GRD_DBModify, Color.Black, i, 9, i, 10)
                  End If

               End If
            Else
               ' On other tabs, a checked full-duration radio greys the start and end duration
               ' cells, since those values are then not used.
               If GetGridRadioButtonState(GRD_DBModify, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurFull)) = CellCheckedSettings.flexChecked Then
                  SetGridCellItalic(GRD_DBModify, True, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
                  SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
               Else
                  SetGridCellItalic(GRD_DBModify, False, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
                  SetGridTextColor(GRD_DBModify, Color.Black, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
               End If
            End If
         Next
      End With
   End Sub

   ''' <summary>
   ''' Sets a row's cost database check boxes from the object's selection. With update False, all
   ''' database columns are cleared first. With update True, existing ticks stay and matches are
   ''' only added. When every database is selected, all columns are ticked and the radios are left
   ''' as they are. Otherwise the radio moves from "all" to "selected". For example, with three cost
   ''' databases and selDBColumn 5, the check boxes are columns 6, 7 and 8.
   ''' </summary>
   Private Sub LoadAssignGridCDBCheckBoxesByRow(iObject As Integer, row As Integer, Optional update As Boolean = False, Optional isCandidateSet As Boolean = False)

      Dim allDBColumn As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs)
      Dim selDBColumn As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs)

      With GRD_DBAssignments
         If selectedTab = dbObjectTypeEnum.dbPipes Then
            ' Candidate-set rows read the range set's selection instead of the pipe object's own.
            If isCandidateSet Then
               If IsRangeSetAllCostDBsSelected(iObject) Then
                  For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                     .SetCellCheck(row, ii, CheckEnum.Checked)
                  Next
               Else 'one or more are selected, but not all
                  SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, allDBColumn)
                  SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, selDBColumn)
                  If update = False Then
                     For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                        .SetCellCheck(row, ii, CheckEnum.Unchecked)
                     Next
                  End If
                  ' Each used database is matched to its column by header text in row 1; a name
                  ' with no matching header ticks nothing.
                  For Each db In CostDBs
                     If IsRangeSetCostDBUsed(iObject, db) Then
                        For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                           If .TextMatrix(1, ii) = db Then .SetCellCheck(row, ii, CheckEnum.Checked)
                        Next
                     End If
                  Next

               End If
            Else
               If PipeObj(iObject).IsAllCostDBsSelected() Then
                  For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                     .SetCellCheck(row, ii, CheckEnum.Checked)
                  Next
               Else
                  SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, allDBColumn)
                  SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, selDBColumn)
                  If update = False Then
                     For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                        .SetCellCheck(row, ii, CheckEnum.Unchecked)
                     Next
                  End If
                  ' Descriptions are 1-based, running up to NumCostDBsUsed; each is ticked only if
                  ' IsCostDBUsed confirms it.
                  For i As Integer = 1 To PipeObj(iObject).NumCostDBsUsed
                     If PipeObj(iObject).IsCostDBUsed(PipeObj(iObject).CostDBDesc(i)) Then
                        For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                           If .TextMatrix(1, ii) = PipeObj(iObject).CostDBDesc(i) Then .SetCellCheck(row, ii, CheckEnum.Checked)
                        Next
                     End If
                  Next
               End If
            End If
         Else
            If JctObj(iObject).IsAllCostDBsSelected() Then
               For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                  .SetCellCheck(row, ii, CheckEnum.Checked)
               Next
            Else
               SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, allDBColumn)
               SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, selDBColumn)
               If update = False Then
                  For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                     .SetCellCheck(row, ii, CheckEnum.Unchecked)
                  Next
               End If
               For i As Integer = 1 To JctObj(iObject).NumCostDBsUsed
                  If JctObj(iObject).IsCostDBUsed(JctObj(iObject).CostDBDesc(i)) Then
                     For ii As Integer = selDBColumn + 1 To selDBColumn + CostDBs.Count
                        ' Junctions match by list position, not header text. With selDBColumn 5,
                        ' column ii = 7 maps to CostDBs(7 - 5 - 1) = CostDBs(1), the second name.
                        If CostDBs(ii - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1) = JctObj(iObject).CostDBDesc(i) Then .SetCellCheck(row, ii, CheckEnum.Checked)
                     Next
                  End If
               Next
            End If
         End If

         ' Runs on every path, so the row's invalid-selection state always reflects the ticks just
         ' set.
         CheckForInvalidCDBSelectionByRow(row)
      End With


   End Sub

   ''' <summary>
   ''' Sets a row's energy database check boxes from the junction object's energy cost database
   ''' descriptions, with the same clear-or-keep meaning for update as the cost routine. For
   ''' example, with 2 cost and 3 energy databases, the boxes are columns 6 to 8.
   ''' </summary>
   Private Sub LoadAssignGridEDBCheckBoxesByRow(iObject As Integer, row As Integer, Optional update As Boolean = False)

      With GRD_DBAssignments
         If update = False Then
            For i As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
               .SetCellCheck(row, i, CheckEnum.Unchecked)
            Next
         End If
         ' If NumEnergyCostDBsUsed is 0 the loop does nothing, so the row keeps whatever state the
         ' clearing step left.
         For i As Integer = 1 To JctObj(iObject).NumEnergyCostDBsUsed
            For ii As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
               ' A first description of "%ALL%" ticks every energy column, whatever the other
               ' descriptions hold.
               If JctObj(iObject).EnergyCostDBDesc(1) = "%ALL%" Or JctObj(iObject).EnergyCostDBDesc(i) = .TextMatrix(1, ii) Then .SetCellCheck(row, ii, CheckEnum.Checked)
            Next
         Next
         CheckForInvalidEDBSelectionByRow(row)
      End With

   End Sub

#End Region

#Region "Shared routines - pipes (modify grid)"

   ''' <summary>
   ''' Fills a pipe group row from its child pipes. If the next row marks an empty group, the
   ''' group's check boxes and radios are removed and its value cells hatched. Otherwise cost
   ''' columns 2-5 and duration columns 9-10 show summary strings, and a range in any of them takes
   ''' control away from the group.
   ''' </summary>
   Private Sub SetModifyGridGroupRowFields(groupRow As Integer)
      With GRD_DBModify
         ' Reads groupRow + 1, so a group row is expected to have a row after it.
         If .RowData(groupRow + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
            .SetCellCheck(groupRow, 1, CheckEnum.None)
            SetGridHatchForeColor(GRD_DBModify, Color.Black, groupRow, 2, groupRow, 5)
            SetGridHatchStyle(GRD_DBModify, System.Drawing.Drawing2D.HatchStyle.LightDownwardDiagonal, groupRow, 2, groupRow, 5)
            .SetCellCheck(groupRow, 6, CheckEnum.None)
            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, 7)
            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, 8)
            SetGridHatchForeColor(GRD_DBModify, Color.Black, groupRow, 9, groupRow, 10)
            SetGridHatchStyle(GRD_DBModify, System.Drawing.Drawing2D.HatchStyle.LightDownwardDiagonal, groupRow, 9, groupRow, 10)
         Else
            ' Holds four entries, indexes 0 to 3, one for each cost column 2 to 5.
            Dim GroupRowCC(3) As String
            Dim DiamChangedToMultipleValuesInGroup As Boolean
            GroupRowCC(0) = (GetRangeStringForModifyGrid(groupRow, 2, dbGRDModifyModifierType.modMultipliers))
            .TextMatrix(groupRow, 2) = GroupRowCC(0).ToString
            GroupRowCC(1) = (GetRangeStringForModifyGrid(groupRow, 3, dbGRDModifyModifierType.modMultipliers))
            .TextMatrix(groupRow, 3) = GroupRowCC(1).ToString
            GroupRowCC(2) = (GetRangeStringForModifyGrid(groupRow, 4, dbGRDModifyModifierType.modMultipliers))
            .TextMatrix(groupRow, 4) = GroupRowCC(2).ToString
            GroupRowCC(3) = (GetRangeStringForModifyGrid(groupRow, 5, dbGRDModifyModifierType.modMultipliers))
            .TextMatrix(groupRow, 5) = GroupRowCC(3).ToString
            For Each txt As String In GroupRowCC
               ' A " - " in the string marks a range of differing child values. The group cannot
               ' then show one value, so its column 1 check is removed and its cells greyed.
               If txt.Contains(" - ") Then
                  MinimizeModifyGrid = False
                  .SetCellCheck(groupRow, 1, CheckEnum.Unchecked)
                  SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, groupRow, 2, groupRow, 5)
                  SetGridCellItalic(GRD_DBModify, True, groupRow, 2, groupRow, 5)
                  ' Restores normal styling on every row below the group, down to the end of the
                  ' grid, not just this group's children.
                  For i As Integer = groupRow + 1 To .Rows - 1
                     SetGridTextColor(GRD_DBModify, Color.Black, i, 2, i, 5)
                     SetGridCellItalic(GRD_DBModify, False, i, 2, i, 5)
                  Next
               End If
            Next

            Dim GroupRowDuration(1) As String
            GroupRowDuration(0) = (GetRangeStringForModifyGrid(groupRow, 9, dbGRDModifyModifierType.modDuration))
            .TextMatrix(groupRow, 9) = GroupRowDuration(0)
            GroupRowDuration(1) = GetRangeStringForModifyGrid(groupRow, 10, dbGRDModifyModifierType.modDuration)
            .TextMatrix(groupRow, 10) = GroupRowDuration(1)

            ' Same range test for durations, using the column 6 check and columns 9-10.
            For Each txt As String In GroupRowDuration
               If txt.Contains(" - ") Then
                  MinimizeModifyGrid = False
                  .SetCellCheck(groupRow, 6, CheckEnum.Unchecked)
                  SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, groupRow, 9, groupRow, 10)
                  SetGridCellItalic(GRD_DBModify, True, groupRow, 9, groupRow, 10)
                  SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, 9)
                  SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, 10)
                  For i As Integer = groupRow + 1 To .Rows - 1
                     SetGridTextColor(GRD_DBModify, Color.Black, i, 9, i, 10)
                     SetGridCellItalic(GRD_DBModify, False, i, 9, i, 10)
                  Next
               End If
            Next
            DiamChangedToMultipleValuesInGroup = False
            ApplyEditToChildPipes(groupRow, AddressOf NothingChecked)
            If DiamChangedToMultipleValuesInGroup Then
               If .GetCellCheck(groupRow, 6) = CheckEnum.Checked Then
                  SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, groupRow, 7)
                  SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, groupRow, 8)
               End If
            End If
            ' Without the column 6 check, the group row's duration radios in columns 7 and 8 are
            ' removed.
            If .GetCellCheck(groupRow, 6) <> CheckEnum.Checked Then
               SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, 7)
               SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, 8)
            End If
         End If
      End With
   End Sub


#End Region

End Class
