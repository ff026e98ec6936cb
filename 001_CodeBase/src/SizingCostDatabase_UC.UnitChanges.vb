' Reflects a change of cost-multiplier or service-duration units in the GRD_DBModify grid and in
' the network objects behind it. ReflectUnitChange is the entry point. For a multiplier change it
' rescales each editable row by 100 toward the chosen unit and pushes the new values to the
' objects through UpdateObjectField. It also rebuilds the summary cells on pipe cost-group rows
' and retitles the multiplier header; a duration change only retitles its header. Both paths then
' call ApplyUnitChangeToAllObjects, which writes the unit name onto the objects of the selected
' tab, so MultiplierUnits, ServiceDurationUnits and selectedTab must already hold the new choice.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.Office.Utils
Imports System.Web.Compilation
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports System.Drawing.Drawing2D
Imports System.Math

Partial Friend Class SizingCostDatabase_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Unit name for service duration. It is lower-cased into the duration header title and copied
    ''' onto each object's ServiceUnits when a duration change is applied.
    ''' </summary>
    Dim ServiceDurationUnits As String

    ''' <summary>
    ''' Converts the multiplier values already in the grid to MultiplierUnits and retitles the
    ''' affected header section. Under Option Compare Text the "Percent" and "Decimal" tests ignore
    ''' case. Any other value converts nothing but still retitles the header and updates the
    ''' objects.
    ''' </summary>
    Private Sub ReflectUnitChange(ByVal changeType As unitChangeType)
        Dim TitleLabel As C1.Win.C1FlexGrid.CellRange
        ' Row of the pipe cost-group header whose summary cells are waiting to be rebuilt. Zero
        ' means no header has been seen yet, which cannot clash with a real header because data
        ' starts at row 3.
        Dim LastCostGroupRow As Integer = 0
        With GRD_DBModify
            If changeType = unitChangeType.unitChangeMultipliers Then
                ' Decimal to percent. For example, a stored multiplier of 1.25 becomes 125.
                If MultiplierUnits = "Percent" Then
                    ' Data rows start at row 3. Row 0 holds the section titles set further down.
                    For r = 3 To .Rows - 1 Step 1
                        Try
                            If selectedTab = dbObjectTypeEnum.dbPipes Then
                                If .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                    ' Reaching a new header means every member row of the previous
                                    ' group has already been rescaled, so its range summary can be
                                    ' rebuilt from them. A group whose next row is a no-pipes
                                    ' marker has no members to summarise.
                                    If LastCostGroupRow <> 0 Then
                                        If Not .RowData(LastCostGroupRow + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                            For c = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                                .TextMatrix(LastCostGroupRow, c) = GetRangeStringForModifyGrid(LastCostGroupRow, c, dbGRDModifyModifierType.modMultipliers)
                                            Next
                                        End If
                                    End If
                                    LastCostGroupRow = r
                                Else
                                    ' Marker rows hold no values. Continue For also skips the
                                    ' rescaling block after the Try.
                                    If .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                        Continue For
                                    Else
                                        ' For pipes, the object receives the still-unscaled grid
                                        ' text times 100, because the grid cells are rescaled only
                                        ' after the Try block. A cell reading "1.25" sends "125".
                                        ' Pipes always send the losses/operation column as well.
                                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) * 100).ToString, False, "", 0)
                                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) * 100).ToString, False, "", 0)
                                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) * 100).ToString, False, "", 0)
                                        UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) * 100).ToString, False, "", 0)
                                    End If
                                End If
                            Else
                                ' On the other tabs the grid text is rewritten first, and
                                ' UpdateObjectField then reads the new text back. Reversing this
                                ' order would store unscaled values on the objects.
                                .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) * 100).ToString
                                .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) * 100).ToString
                                .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) * 100).ToString
                                ' The losses/operation multiplier is converted only on the pumps
                                ' tab.
                                If selectedTab = dbObjectTypeEnum.dbPumps Then
                                    .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) * 100).ToString
                                End If
                                UpdateObjectField(dbChangeType.dbModifyMultMaterial, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultInstallation, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultMaintenance, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))).ToString, False, "", 0)
                                If selectedTab = dbObjectTypeEnum.dbPumps Then UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))).ToString, False, "", 0)
                            End If
                        Catch ex As Exception
                            ' A row that fails, for example on text that CSng cannot parse, is
                            ' reported and the loop moves on. Any of that row's fields written
                            ' before the error keep their new values.
                            ShowMessage(ex, Me, "Error updating object multipliers units (row " & r & ").")
                        End Try

                        ' Rescales every column from the multipliers start column to the end
                        ' column on member pipe rows. CDbl parses the text, and the result is
                        ' stored back as a Single.
                        If selectedTab = dbObjectTypeEnum.dbPipes And Not .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And Not .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup And Not .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                            For c = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                .TextMatrix(r, c) = CSng(CDbl(.TextMatrix(r, c)) * 100)
                            Next
                        End If
                    Next
                    ' The loop only rebuilds a group's summary when it meets the next header, so
                    ' the final group is closed here.
                    If selectedTab = dbObjectTypeEnum.dbPipes And Not .RowData(LastCostGroupRow + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                        For c = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                            .TextMatrix(LastCostGroupRow, c) = GetRangeStringForModifyGrid(LastCostGroupRow, c, dbGRDModifyModifierType.modMultipliers)
                        Next
                    End If
                ElseIf MultiplierUnits = "Decimal" Then
                    ' Percent to decimal, the inverse of the branch above. For example, 125
                    ' becomes 1.25.
                    For r = 3 To .Rows - 1 Step 1
                        Try
                            If selectedTab = dbObjectTypeEnum.dbPipes Then
                                If .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                    If LastCostGroupRow <> 0 Then
                                        If Not .RowData(LastCostGroupRow + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                            For c = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                                .TextMatrix(LastCostGroupRow, c) = GetRangeStringForModifyGrid(LastCostGroupRow, c, dbGRDModifyModifierType.modMultipliers)
                                            Next
                                        End If
                                    End If
                                    LastCostGroupRow = r
                                Else
                                    If .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                                        Continue For
                                    Else
                                        ' Same ordering as the percent branch: the unscaled pipe
                                        ' text is divided here, and the grid is rescaled after the
                                        ' Try.
                                        UpdateObjectField(dbChangeType.dbModifyMultMaterial, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) / 100).ToString, False, "", 0)
                                        UpdateObjectField(dbChangeType.dbModifyMultInstallation, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) / 100).ToString, False, "", 0)
                                        UpdateObjectField(dbChangeType.dbModifyMultMaintenance, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) / 100).ToString, False, "", 0)
                                        UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, r, 0, (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) / 100).ToString, False, "", 0)

                                    End If
                                End If
                            Else
                                ' On non-pipe tabs the grid is rewritten before the object update,
                                ' which then reads the divided values back.
                                .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))) / 100).ToString
                                .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))) / 100).ToString
                                .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))) / 100).ToString
                                If selectedTab = dbObjectTypeEnum.dbPumps Then .TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation)) = (CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))) / 100).ToString

                                UpdateObjectField(dbChangeType.dbModifyMultMaterial, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaterial))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultInstallation, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultInstallation))).ToString, False, "", 0)
                                UpdateObjectField(dbChangeType.dbModifyMultMaintenance, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultMaintenance))).ToString, False, "", 0)
                                If selectedTab = dbObjectTypeEnum.dbPumps Then UpdateObjectField(dbChangeType.dbModifyLosses_or_Operation, r, 0, CSng(.TextMatrix(r, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultLosses_Operation))).ToString, False, "", 0)
                            End If
                        Catch ex As Exception
                            ' Reports the failing row and continues with the next one.
                            ShowMessage(ex, Me, "Error updating object duration units (row " & r & ").")
                        End Try

                        If selectedTab = dbObjectTypeEnum.dbPipes And Not .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowCostGroup And Not .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup And Not .RowData(r) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                            For c = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                                ' Divides every multiplier column of the member pipe row by 100.
                                .TextMatrix(r, c) = CSng(CDbl(.TextMatrix(r, c)) / 100)
                            Next
                        End If
                    Next
                    ' Rebuilds the summary of the last cost group, which no later header
                    ' triggered.
                    If selectedTab = dbObjectTypeEnum.dbPipes And Not .RowData(LastCostGroupRow + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                        For c = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol) To GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol)
                            .TextMatrix(LastCostGroupRow, c) = GetRangeStringForModifyGrid(LastCostGroupRow, c, dbGRDModifyModifierType.modMultipliers)
                        Next
                    End If

                End If
                ' For example, "Multipliers (percent)".
                Dim multStr As String = "Multipliers (" & MultiplierUnits.ToLower & ")"
                ' The title lives in row 0 and spans every multiplier column, from the start
                ' column to the end column.
                TitleLabel = .GetCellRange(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersStartCol), 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colMultipliersEndCol))
                TitleLabel.Data = multStr
                ' Runs after the values are converted, so the objects' unit tags match the numbers
                ' they now hold.
                ApplyUnitChangeToAllObjects(unitChangeType.unitChangeMultipliers)
            End If

            ' A duration change converts no values. It only retitles the duration header section
            ' and retags the objects.
            If changeType = unitChangeType.unitChangeDuration Then
                Dim durationStr As String = "Service Duration (" & ServiceDurationUnits.ToLower & ")"
                TitleLabel = .GetCellRange(0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationStartCol), 0, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol))
                TitleLabel.Data = durationStr
                ApplyUnitChangeToAllObjects(unitChangeType.unitChangeDuration)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the current MultiplierUnits or ServiceDurationUnits name onto every object of the
    ''' selected tab, depending on changeType. Any error is reported once, and the objects that were
    ''' reached before it keep the new unit.
    ''' </summary>
    Private Sub ApplyUnitChangeToAllObjects(ByVal changeType As unitChangeType)
        Dim ObjectID() As Integer
        Dim ObjectListCount As Integer
        Try
            ' Pipes need no ID list because PipeObj is walked directly. Each other tab fills
            ' ObjectID with all of its objects through FillJctArray, which is passed a different
            ' final argument for each tab.
            Select Case selectedTab
                Case dbObjectTypeEnum.dbPipes
                Case dbObjectTypeEnum.dbPumps
                    FillJctArray(ObjSelectEnum.ObjSelectAll, ObjectID, ObjectListCount, True, -1, 17)
                Case dbObjectTypeEnum.dbCVs
                    FillJctArray(ObjSelectEnum.ObjSelectAll, ObjectID, ObjectListCount, True, -1, 9)
                Case dbObjectTypeEnum.dbJcts
                    FillJctArray(ObjSelectEnum.ObjSelectAll, ObjectID, ObjectListCount, True, -1, 0)
            End Select

            If selectedTab = dbObjectTypeEnum.dbPipes Then
                ' Empty slots in PipeObj are skipped.
                For Each pipeItem In PipeObj
                    If Not pipeItem Is Nothing Then
                        If changeType = unitChangeType.unitChangeMultipliers Then
                            pipeItem.CostMultUnits = MultiplierUnits
                        ElseIf changeType = unitChangeType.unitChangeDuration Then
                            pipeItem.ServiceUnits = ServiceDurationUnits
                        End If
                    End If
                Next
            Else
                ' ObjectID is read from index 1, so element 0 is never used as an object index.
                For j = 1 To ObjectID.Length - 1 Step 1
                    If changeType = unitChangeType.unitChangeMultipliers Then
                        JctObj(ObjectID(j)).CostMultUnits = MultiplierUnits
                    ElseIf changeType = unitChangeType.unitChangeDuration Then
                        JctObj(ObjectID(j)).ServiceUnits = ServiceDurationUnits
                    End If
                Next
            End If
        Catch ex As Exception
            ' Unit tags may now be only partly updated, so the message warns that calculations may
            ' not match the chosen units.
            ShowMessage(ex, Me, "An error occurred while applying unit change to objects. Calculations may not reflect chosen units.")
        End Try
    End Sub
#Disable Warning BC40000 ' Data type or member is obsolete
    Private Sub GRD_DBModify_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs)
#Enable Warning BC40000 ' Data type or member is obsolete

    End Sub

End Class
