' Manages the column layout, panels and mouse handling of a user control with two FlexGrids.
' GRD_DBAssignments ties pipes, pumps, CVs or junctions to cost and energy databases. GRD_DBModify
' holds per-object multipliers and service durations, with pipe group rows that collapse over
' their child pipe rows. Nearly every column index comes from the two Get...ColFromGeneralCol
' functions, which turn a tab-independent column id into the column enum of the current
' selectedTab, so selectedTab must be set before any of these routines run. The unit buttons open
' a modal ChangeUnits_Form and call ReflectUnitChange only on a real change. Option Compare Text
' makes every string comparison here case-insensitive, including the unit names and the "cancel"
' result.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Linq
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraGrid

Partial Class SizingCostDatabase_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Splitter position restored when the modify panel is expanded again; it is only read in this
    ''' file.
    ''' </summary>
    Private previousSplitterPosition As Integer
    ''' <summary>
    ''' True only while a panel expand or contract handler below is changing docking and the
    ''' splitter, and reset to False before that handler returns.
    ''' </summary>
    Friend pnlClickFlag As Boolean
    Private LoadFlag As Boolean                         'indicates data load from kron file - programatically expanding panels triggers events, which need to be avoided while loading
    ''' <summary>
    ''' Mouse position inside the modify grid, shifted 7 pixels right and 7 pixels up, saved just
    ''' before ShowLockNearMouse is called.
    ''' </summary>
    Private MouseX_Mod As Integer
    Private MouseY_Mod As Integer

    Friend WithEvents PNL_AssignDB As RENVEVIAPanelXpand
    Friend WithEvents PNL_ModifyDB As RENVEVIAPanelXpand
    Friend WithEvents SPL As Splitter
    Friend WithEvents BTN_DurationUnits As Button
    ''' <summary>
    ''' Switched on and off per cell by the modify grid mouse handlers, so it only appears over
    ''' unselected pipe cost groups.
    ''' </summary>
    Friend WithEvents TT_DisableInfo As ToolTip
#Region "Form Events"

#Region "Grid Maintenance"

    ''' <summary>
    ''' Builds the text a group row shows for one column: the single value shared by all its child
    ''' pipe rows, or "min - max" when they differ. With multipliers the fallback depends on
    ''' MultiplierUnits, compared case-insensitively, and with durations it is "0".
    ''' </summary>
    Private Function GetRangeStringForModifyGrid(ByVal row As Integer, ByVal col As Integer, ByVal modType As dbGRDModifyModifierType) As String
        Dim defaultValue As String

        'the value shown when no range can be found among the child pipes
        If modType = dbGRDModifyModifierType.modMultipliers Then
            If MultiplierUnits = "Percent" Then
                defaultValue = "100"
            ElseIf MultiplierUnits = "Decimal" Then
                defaultValue = "1.00"
            End If
        ElseIf modType = dbGRDModifyModifierType.modDuration Then
            defaultValue = "0"
        End If

        Try
            ' Start the max at the lowest possible value and the min at the highest, so the first
            ' child value replaces both.
            Dim maxValue As Single = Single.MinValue
            Dim minValue As Single = Single.MaxValue
            With GRD_DBModify
                ' Every child pipe row in this column is read through the shared walker, so min
                ' and max follow the same group boundaries that edits do.
                ApplyEditToChildPipes(row, Sub(pipeRow As Integer)
                                               ' A blank or non-numeric cell makes CSng throw,
                                               ' which lands in the Catch and returns the default
                                               ' for the whole group.
                                               Dim cellValue As Single = CSng(.Item(pipeRow, col))
                                               If cellValue > maxValue Then maxValue = cellValue
                                               If cellValue < minValue Then minValue = cellValue
                                           End Sub)
            End With

            ' Either limit still at its start value means no child row was read, for example a
            ' group with no pipes under it.
            If maxValue = Single.MinValue Or minValue = Single.MaxValue Then
                Return defaultValue
            ElseIf maxValue = minValue Then
                ' Example: children 1.2, 1.2 and 1.2 give "1.2"; children 1.0, 1.2 and 1.0 give "1
                ' - 1.2", since CStr of a Single drops trailing zeros.
                Return CStr(maxValue)
            Else
                Return CStr(minValue) & " - " & CStr(maxValue)
            End If
        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

    ''' <summary>
    ''' Walks the rows under groupRow and calls edit with each row index, stopping at the first row
    ''' whose RowData marks a cost group, a no-cost group or a no-pipes group, or after the grid's
    ''' last row. Example: with a group at row 5, pipes at rows 6 and 7 and the next group at row 8,
    ''' edit runs for rows 6 and 7 only. GetRangeStringForModifyGrid reads values through this
    ''' walker.
    ''' </summary>
    Public Sub ApplyEditToChildPipes(ByVal groupRow As Integer, ByVal edit As Edit)
        'applies the edit to every pipe row below the group row, up to the next group row
        Dim offset As Integer = 1
        With GRD_DBModify
            Do Until .RowData(groupRow + offset) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(groupRow + offset) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Or .RowData(groupRow + offset) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup
                edit.Invoke(groupRow + offset)
                offset += 1
                ' Checked after the increment, so the last row of the grid is still passed to edit
                ' before the loop ends.
                If groupRow + offset > .Rows - 1 Then Exit Do
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Shows every cost database column and fills its checkboxes for each row of the current tab.
    ''' The row numbers used here must match the order in which the grid rows were built.
    ''' </summary>
    Private Sub RevealAssignmentCDBCols()
        'This subroutine reveals all selected CDB columns and sets proper column widths.
        'It assumes that all CDBs are initially selected.

        Dim GridColCDBStart As Integer
        Dim GridColCDBEnd As Integer

        'showing columns
        GridColCDBStart = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1
        ' The CDB block is the CostDBs.Count columns right after the selected-CDB start column.
        ' Example: start column 3 and 4 cost DBs give columns 4 to 7.
        GridColCDBEnd = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
        For i = GridColCDBStart To GridColCDBEnd Step 1
            GRD_DBAssignments.ColHidden(i) = False
        Next

        'loading data checkboxes
        Select Case selectedTab
            Case dbObjectTypeEnum.dbPipes
                ' Pipe rows start at grid row 2. A range-set row passes n - 1 with both flags
                ' True, while a pipe row passes the pipe index read from its own index cell.
                For n = 2 To GRD_DBAssignments.Rows - 1
                    If GRD_DBAssignments.RowData(n) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                        LoadAssignGridCDBCheckBoxesByRow(n - 1, n, True, True)
                    ElseIf GRD_DBAssignments.RowData(n) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                        LoadAssignGridCDBCheckBoxesByRow(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, n, dbGRDAssignPipeColEnum.colPipeIndex), n, True, False)
                    End If
                Next
            Case dbObjectTypeEnum.dbPumps
                Dim JctArray() As Integer
                Dim JctArrayEnd As Integer
                ' Fills JctArray from index 1 up to JctArrayEnd. The last argument (17 here, 9 for
                ' CVs, 0 for junctions) is the only difference between the three calls.
                FillJctArray(GlobalDeclarations.ObjSelectEnum.ObjSelectAll, JctArray, JctArrayEnd, True, -1, 17)
                For t = 1 To JctArrayEnd
                    ' Grid row is t + 1. Entries whose optimization level is 0 are skipped without
                    ' moving the row numbers of later entries, so array position and grid row stay
                    ' locked together.
                    If JctObj(JctArray(t)).JctOptimizationLevel <> 0 Then LoadAssignGridCDBCheckBoxesByRow(JctArray(t), t + 1, True, False)
                Next
            Case dbObjectTypeEnum.dbCVs
                Dim JctArray() As Integer
                Dim JctArrayEnd As Integer
                FillJctArray(GlobalDeclarations.ObjSelectEnum.ObjSelectAll, JctArray, JctArrayEnd, True, -1, 9)
                For t = 1 To JctArrayEnd
                    If JctObj(JctArray(t)).JctOptimizationLevel <> 0 Then LoadAssignGridCDBCheckBoxesByRow(JctArray(t), t + 1, True, False)
                Next
            Case dbObjectTypeEnum.dbJcts
                Dim JctArray() As Integer
                Dim JctArrayEnd As Integer
                FillJctArray(GlobalDeclarations.ObjSelectEnum.ObjSelectAll, JctArray, JctArrayEnd, True, -1, 0)
                ' Counts the junctions skipped so far. Unlike the pump and CV branches, the
                ' junction grid has no row for skipped entries, so each one pulls later rows up by
                ' one.
                Dim hiddenCt As Integer = 0
                For t = 1 To JctArrayEnd
                    If JctObj(JctArray(t)).JctOptimizationLevel = optlevelEnum.optlevelNone Then
                        hiddenCt += 1
                    Else
                        Select Case JctObj(JctArray(t)).JctType
                            ' Junctions of these types, and those with no optimization level, are
                            ' counted as hidden. Example: if entry t=1 is hidden, entry t=2 loads
                            ' into row 2 + 1 - 1 = 2.
                            Case 9, 17, 19, 28
                                hiddenCt += 1
                            Case Else
                                LoadAssignGridCDBCheckBoxesByRow(JctArray(t), t + 1 - hiddenCt, True, False)
                        End Select
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Gives each cost database column a width of 150, using the same column range that
    ''' RevealAssignmentCDBCols shows.
    ''' </summary>
    Private Sub SizeAssignmentCDBCols()
        'This subroutine sets proper column widths for visible CDBs. Others are hidden.

        Dim GridColCDBStart As Integer
        Dim GridColCDBEnd As Integer

        'setting column widths
        GridColCDBStart = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1
        GridColCDBEnd = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
        For i = GridColCDBStart To GridColCDBEnd Step 1
            GRD_DBAssignments.ColWidth(i) = 150
        Next

    End Sub
    ''' <summary>
    ''' Only the pumps tab gets widths here. The energy block is fixed at 3 + CostDBs.Count + 1
    ''' through 3 + CostDBs.Count + EnergyDBs.Count; for example 2 cost DBs and 3 energy DBs give
    ''' columns 6 to 8. Adding or removing a column in front of the cost block would move this
    ''' range.
    ''' </summary>
    Private Sub SizeAssignmentEDBCols()
        'This subroutine sets proper column widths for visible EDBs. Others are hidden.
        'Start will be the next column after selected CDBs
        'End will be the last column before when all CDBs are unselected.
        Select Case selectedTab
            Case dbObjectTypeEnum.dbPipes
                'Since pipes have no associated energy, nothing will ever be visible.
            Case dbObjectTypeEnum.dbJcts
                'Since jcts have no associated energy, nothing will ever be visible.
            Case dbObjectTypeEnum.dbPumps
                Dim GridColEDBStart As Integer
                Dim GridColEDBEnd As Integer

                'setting column widths
                GridColEDBStart = 3 + CostDBs.Count + 1
                GridColEDBEnd = 3 + CostDBs.Count + EnergyDBs.Count
                For i = GridColEDBStart To GridColEDBEnd Step 1
                    GRD_DBAssignments.ColWidth(i) = 150
                Next
        End Select

    End Sub

    Private Sub HideAssignmentCDBCols_DEAD()
    End Sub

    Private Sub RevealAssignmentEDBCols_DEAD()

    End Sub

    Private Sub HideAssignmentEDBCols_DEAD()
        Select Case selectedTab
            Case dbObjectTypeEnum.dbPipes

            Case dbObjectTypeEnum.dbJcts

            Case dbObjectTypeEnum.dbPumps

        End Select
    End Sub

    Private Sub HideModifyDBCols_DEAD(ByVal objectType As dbObjectTypeEnum)

    End Sub

    ''' <summary>
    ''' Hides every column from colDurStart to colDurEnd of the current tab. The header is set back
    ''' to plain "Service Duration", and the unit buttons are placed again so they follow the new
    ''' column layout.
    ''' </summary>
    Private Sub HideModifyDurationCols()
        Dim GridColDurStart As Integer
        Dim GridColDurEnd As Integer

        GridColDurStart = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)
        GridColDurEnd = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd)

        'hiding period columns
        For i = GridColDurStart To GridColDurEnd Step 1
            GRD_DBModify.ColHidden(i) = True
            SetModifyDurationHeader(False)
            PlaceUnitButtonsOnModifyGrid()
        Next
    End Sub

    ''' <summary>
    ''' Shows the same duration column range that HideModifyDurationCols hides. The header gets the
    ''' current units, and the unit buttons are placed again.
    ''' </summary>
    Private Sub RevealModifyDurationCols()
        Dim GridColDurStart As Integer
        Dim GridColDurEnd As Integer

        GridColDurStart = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)
        GridColDurEnd = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd)

        'revealing period columns
        For i = GridColDurStart To GridColDurEnd Step 1
            GRD_DBModify.ColHidden(i) = False
            SetModifyDurationHeader(True)
            PlaceUnitButtonsOnModifyGrid()
        Next

    End Sub
    ''' <summary>
    ''' Writes the duration heading into header row 0 of the modify grid, over the range from the
    ''' duration start column to the duration end column. Example: ServiceDurationUnits "Years"
    ''' gives "Service Duration (years)".
    ''' </summary>
    Private Sub SetModifyDurationHeader(ByVal showUnits As Boolean)
        Dim durationHeaderRange As CellRange
        durationHeaderRange = GRD_DBModify.GetCellRange(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol), 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol))
        If showUnits Then
            durationHeaderRange.Data = "Service Duration (" & ServiceDurationUnits.ToLower & ")"
        Else
            durationHeaderRange.Data = "Service Duration"
        End If

    End Sub

    ''' <summary>
    ''' Turns a general assignment column id into the real column index for selectedTab. An id the
    ''' tab does not handle returns -1. A selectedTab that matches none of the four cases leaves the
    ''' return at the Integer default of 0, not -1.
    ''' </summary>
    Private Function GetAssignGridObjectColFromGeneralCol(ByVal generalCol As dbGRDAssignGeneralColEnum) As Integer

        Select Case selectedTab
            Case dbObjectTypeEnum.dbPipes
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPipeColEnum.colPipeIndex
                    Case dbGRDAssignGeneralColEnum.colName
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPipeColEnum.colPipeName
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPipeColEnum.colAllCDBs
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        ' For colSelectedCDBs this gives the start column. Callers add 1 to reach
                        ' the first cost database column.
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPipeColEnum.colSelectedCDBStart
                    Case Else
                        GetAssignGridObjectColFromGeneralCol = -1
                End Select

            Case dbObjectTypeEnum.dbPumps
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPumpColEnum.colJctIndex
                    Case dbGRDAssignGeneralColEnum.colName
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPumpColEnum.colJctName
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPumpColEnum.colAllCDBs
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignPumpColEnum.colSelectedCDBStart
                    Case Else
                        GetAssignGridObjectColFromGeneralCol = -1
                End Select

            Case dbObjectTypeEnum.dbCVs
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignValveColEnum.colJctIndex
                    Case dbGRDAssignGeneralColEnum.colName
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignValveColEnum.colJctName
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignValveColEnum.colAllCDBs
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignValveColEnum.colSelectedCDBStart
                    Case Else
                        GetAssignGridObjectColFromGeneralCol = -1
                End Select

            Case dbObjectTypeEnum.dbJcts
                Select Case generalCol
                    Case dbGRDAssignGeneralColEnum.colWkspNumber
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignJctColEnum.colJctIndex
                    Case dbGRDAssignGeneralColEnum.colName
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignJctColEnum.colJctName
                    Case dbGRDAssignGeneralColEnum.colAllCDBs
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignJctColEnum.colAllCDBs
                    Case dbGRDAssignGeneralColEnum.colSelectedCDBs
                        GetAssignGridObjectColFromGeneralCol = dbGRDAssignJctColEnum.colSelectedCDBStart
                    Case Else
                        GetAssignGridObjectColFromGeneralCol = -1
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Turns a general modify column id into the real column index for selectedTab. It has no As
    ''' clause, so it returns Object, which callers use as a column number. The -1 set first is what
    ''' comes back for an unmapped id or an unknown tab.
    ''' </summary>
    Private Function GetModifyGridObjectColFromGeneralCol(ByVal generalCol As dbGRDModifyGeneralColEnum)

        GetModifyGridObjectColFromGeneralCol = -1

        Select Case selectedTab
            Case dbObjectTypeEnum.dbPipes
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        ' On the pipes tab the workspace-number id points at the group name
                        ' column, since pipe rows sit under named groups.
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colGroupName
                    ' The StartCol and EndCol ids point at the first and last real column of a
                    ' block, so callers can loop over multipliers or durations without knowing
                    ' which members a tab has.
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultLosses_Operation
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colMultLosses
                    ' Pipes end the multiplier block at the losses column, pumps at the operation
                    ' column, and CVs and junctions at maintenance. For CVs and junctions,
                    ' colMultLosses_Operation therefore returns -1.
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colMultLosses
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPipeColEnum.colDurEnd
                End Select

            Case dbObjectTypeEnum.dbPumps
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colWkspNumber
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultLosses_Operation
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colMultOperation
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colMultOperation
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyPumpColEnum.colDurEnd
                End Select

            Case dbObjectTypeEnum.dbCVs
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colWkspNumber
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyValveColEnum.colDurEnd
                End Select

            Case dbObjectTypeEnum.dbJcts
                Select Case generalCol
                    Case dbGRDModifyGeneralColEnum.colWkspNumber
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colWkspNumber
                    Case dbGRDModifyGeneralColEnum.colMultipliersStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultMaterial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colMultMaterial
                    Case dbGRDModifyGeneralColEnum.colMultInstallation
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colMultInstallation
                    Case dbGRDModifyGeneralColEnum.colMultMaintenance
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colMultipliersEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colMultMaintenance
                    Case dbGRDModifyGeneralColEnum.colDurationStartCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurFull
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colDurFull
                    Case dbGRDModifyGeneralColEnum.colDurPartial
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colDurPartial
                    Case dbGRDModifyGeneralColEnum.colDurStart
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colDurStart
                    Case dbGRDModifyGeneralColEnum.colDurEnd
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colDurEnd
                    Case dbGRDModifyGeneralColEnum.colDurationEndCol
                        GetModifyGridObjectColFromGeneralCol = dbGRDModifyJctColEnum.colDurEnd
                End Select
        End Select

    End Function

    Private Sub RevealModifyDBCols_DEAD(ByVal objectType As dbObjectTypeEnum)


    End Sub

#End Region

#Region "Panel Sizing"

    ''' <summary>
    ''' Docking the modify panel to the top makes it take only its own height. While the assign
    ''' panel is open, the splitter moves to 900, except during a load, when LoadFlag suppresses it.
    ''' </summary>
    Private Sub PNL_ModifyDB_PanelContracted(p As RENVEVIAPanelXpand)
        pnlClickFlag = True
        PNL_ModifyDB.Dock = DockStyle.Top
        If PNL_AssignDB.IsExpanded And Not LoadFlag Then
            SPL.SplitPosition = 900
        End If
        pnlClickFlag = False
    End Sub

    ''' <summary>
    ''' Fill docking lets the modify panel take the space left over. If the assign panel is open,
    ''' the splitter goes back to previousSplitterPosition, and unlike the contract handler this is
    ''' not skipped during a load.
    ''' </summary>
    Private Sub PNL_ModifyDB_PanelExpanded(p As RENVEVIAPanelXpand)
        pnlClickFlag = True
        PNL_ModifyDB.Dock = DockStyle.Fill
        If PNL_AssignDB.IsExpanded Then
            SPL.SplitPosition = previousSplitterPosition
        End If
        pnlClickFlag = False
    End Sub
#End Region

#End Region

    Private Sub GRD_DBModify_MouseDown(sender As Object, e As MouseEventArgs)
        ' Only when entry 4 of PanelLockStatus is set does a click save the shifted mouse position
        ' and show the lock marker for the modify grid.
        If OptimizationData.PanelLockStatus(4) Then
            MouseX_Mod = e.X + 7
            MouseY_Mod = e.Y - 7
            ShowLockNearMouse(gridTypeEnum.Modify)
        Else

        End If
    End Sub

    Private Sub GRD_DBModify_MouseEnter(sender As Object, e As EventArgs)

        'this is a hack fix for getting the textbox to work without clicking the mouse
        'the grid gets focus before the textbox is open so the character doesn't carry through.
        'This basically says if a cell editor is active then the grid already has focus so don't give it to the grid.
        If GRD_DBModify.Editor Is Nothing Then
            If Not GRD_DBModify.Focused Then
                GRD_DBModify.Focus()
            End If
        End If

        ' The tooltip is switched off on entry, so it stays hidden until MouseEnterCell finds a
        ' cell that should show it.
        Me.TT_DisableInfo.Active = False
    End Sub

    ''' <summary>
    ''' Saves the hovered cell in mouseRow and mouseCol, then decides whether TT_DisableInfo is
    ''' shown. It is active only on the pipes tab, in a cost group row past column 1 and row 2, when
    ''' that row's select checkbox is not checked. When OptimizeLevel is 2, the tooltip state is
    ''' left as it was.
    ''' </summary>
    Private Sub GRD_DBModify_MouseEnterCell(sender As Object, e As RowColEventArgs)
        mouseCol = e.Col
        mouseRow = e.Row

        If selectedTab = dbObjectTypeEnum.dbPipes Then

            If OptimizationData.OptimizeLevel = 2 Then

            ElseIf e.Col > 1 And e.Row > 2 Then
                If GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Then
                    If Not GRD_DBModify.GetCellCheck(e.Row, dbGRDModifyPipeColEnum.colSelect) = CheckEnum.Checked Then
                        Me.TT_DisableInfo.Active = True
                    Else
                        Me.TT_DisableInfo.Active = False
                    End If
                Else

                    Me.TT_DisableInfo.Active = False

                End If
            Else
                Me.TT_DisableInfo.Active = False
            End If

        Else
            Me.TT_DisableInfo.Active = False
        End If
    End Sub

    Private Sub GRD_DBModify_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the units dialog modally and reads the chosen units back from its LBL_Grid label
    ''' before disposing it. ReflectUnitChange runs only when the text differs from the old units
    ''' and is not "cancel".
    ''' </summary>
    Private Sub BTN_MultipliersUnits_Click(sender As Object, e As EventArgs)
        ' Held as Object, so the <> below is a late-bound comparison against the String
        ' MultiplierUnits.
        Dim oldUnits As New Object
        oldUnits = MultiplierUnits
        Dim changeDBMultipliersUnitsForm As New ChangeUnits_Form 'keep all these parameters the same for new forms
        changeDBMultipliersUnitsForm.StartPosition = FormStartPosition.CenterParent
        changeDBMultipliersUnitsForm.FormUsage = 1
        changeDBMultipliersUnitsForm.ObjType = -1
        changeDBMultipliersUnitsForm.ShowDialog()
        MultiplierUnits = changeDBMultipliersUnitsForm.LBL_Grid.Text
        changeDBMultipliersUnitsForm.Dispose()
        If oldUnits <> MultiplierUnits And MultiplierUnits <> "cancel" Then
            ReflectUnitChange(unitChangeType.unitChangeMultipliers)
        End If

        ' A cancelled dialog leaves "cancel" in MultiplierUnits. This puts the old value back, so
        ' the word never remains as a unit.
        If MultiplierUnits = "cancel" Then MultiplierUnits = oldUnits

    End Sub
    ''' <summary>
    ''' Same flow as the multiplier button but for ServiceDurationUnits, with ObjType 0. The dialog
    ''' opens at the screen position of the duration button's top-left corner instead of centred.
    ''' </summary>
    Private Sub BTN_DurationUnits_Click(sender As Object, e As EventArgs)

        Dim oldUnits As New Object
        oldUnits = ServiceDurationUnits
        Dim changeDBServiceDurationUnitsForm As New ChangeUnits_Form 'keep all these parameters the same for new forms
        changeDBServiceDurationUnitsForm.StartPosition = FormStartPosition.Manual
        changeDBServiceDurationUnitsForm.Location = BTN_DurationUnits.PointToScreen(New System.Drawing.Point(0, 0))
        changeDBServiceDurationUnitsForm.FormUsage = 1
        changeDBServiceDurationUnitsForm.ObjType = 0
        changeDBServiceDurationUnitsForm.ShowDialog()
        ServiceDurationUnits = changeDBServiceDurationUnitsForm.LBL_Grid.Text
        changeDBServiceDurationUnitsForm.Dispose()
        If oldUnits <> ServiceDurationUnits And ServiceDurationUnits <> "cancel" Then
            ReflectUnitChange(unitChangeType.unitChangeDuration)
        End If
        ' Puts the old duration units back after a cancel, matching the multiplier handler.
        If ServiceDurationUnits = "cancel" Then ServiceDurationUnits = oldUnits

    End Sub

    ''' <summary>
    ''' Expands every cost group and no-cost group row from row 3 down. Pipe rows themselves are
    ''' left unchanged.
    ''' </summary>
    Private Sub OPT_DisplayDBModify_All_Click(sender As Object, e As EventArgs)
        With GRD_DBModify
            For row = 3 To .Rows - 1 Step 1
                If .RowData(row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then .IsCollapsed(row) = False
            Next row
        End With
    End Sub

    ''' <summary>
    ''' Collapses cost group and no-cost group rows from row 3 down. On the pipes tab, a row whose
    ''' column 1 checkbox is not checked is skipped and keeps its current state.
    ''' </summary>
    Private Sub OPT_DisplayDBModify_CollapseAll_Click(sender As Object, e As EventArgs)
        With GRD_DBModify
            For row = 3 To .Rows - 1 Step 1
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    If Not .GetCellCheck(row, 1) = CheckEnum.Checked Then Continue For 'if the row is not selected then check the next row
                End If

                If .RowData(row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(row) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then .IsCollapsed(row) = True
            Next row
        End With
    End Sub
End Class
