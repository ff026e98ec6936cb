' Sets the radio-button cells of one row in the size/cost assignment grid so they match the stored
' sizing and cost settings of the pipe or junction that row shows. Pipe rows show individual or
' common-size-group membership, plus one of four sizing/cost choices picked from the pipe's
' OptimizeFlag. Pump and CV rows show which group, if any, carries their material, installation
' and maintenance cost, plus the junction's optimize level; other junction rows show only the
' optimize level. Group columns are linked to WkspGroups through ColData, rows marked with RowData
' -1 are group rows, and a helper counts selected rows in GridSelectionArray.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1List
Imports C1.Win.C1List.ComboStyle
Imports CodeBase.Reporting.CostDataReport
Imports System.Text.RegularExpressions
Imports MatLibArrow6.MatLibArrow6

Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Writes cells of CurrentRow only, one SetGridRadioButtonState call per cell. WorkingObjIndex
    ''' indexes PipeObj when ObjType is pipes and JctObj for every other type, so the caller must
    ''' pass the index of the object that this row shows.
    ''' </summary>
    Private Sub ShowRowCostImages(ObjType As sizecostTypeEnum, WorkingObjIndex As Integer, CurrentRow As Integer)
        With GRD_SizeCostAssignments

            Select Case ObjType
                Case sizecostTypeEnum.sizecostPipes
                    Dim NumGroups As Integer
                    Dim A As Integer, I As Integer, B As Integer
                    ' The common-size group columns are a contiguous block of NumGroups columns
                    ' starting at grdcolStartGroupNames; for example, if the block starts at
                    ' column 4 and there are 3 groups, the loops below touch columns 4, 5 and 6.
                    ' With zero groups those loops do not run.
                    NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                    ' A group row holds no object settings, so every column from 1 onward is
                    ' cleared; column 0 is never written.
                    If (.RowData(CurrentRow) = -1) Then  'Rows is to a group
                        For I = 1 To .Cols - 1  'Reset all radio buttons to off
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, I)
                        Next

                    Else
                        'Individual
                        If (PipeObj(WorkingObjIndex).LinkData = 0) Then    'Not a linked pipe

                        ' An unlinked pipe always shows Individual as checked.
                        SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolIndidual)

                            ' For flags other than 1 and 5 the group cells become flexNoCheckbox,
                            ' which removes the button entirely. For 1 and 5 they stay as
                            ' unchecked buttons.
                            If (PipeObj(WorkingObjIndex).OptimizeFlag <> 5) And (PipeObj(WorkingObjIndex).OptimizeFlag <> 1) Then   'Turn off all common size group choices
                            If NumGroups > 0 Then
                                For I = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexNoCheckbox, CurrentRow, I)
                                Next
                            End If

                        ElseIf NumGroups > 0 Then   'Turn on all common size group choices
                                For I = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, I)
                                Next
                            End If

                        Else   'Set it as In common size group
                            ' A linked pipe clears Individual and marks each group column by
                            ' asking the group behind it whether it holds this pipe's Number. More
                            ' than one group column can end up checked if the pipe is in several
                            ' groups.
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolIndidual)

                            For I = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                                ' ColData of a group column holds the index into WkspGroups for
                                ' that column.
                                A = .ColData(I)
                                If WkspGroups(A).IsPipeInGroup(PipeObj(WorkingObjIndex).Number) Then 'Set the radio button
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, I)
                                    B = A
                                Else
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, I)
                                End If

                            Next
                        End If

                        ' The four sizing/cost columns act as one exclusive set, and this runs for
                        ' linked and unlinked pipes alike. Flag 1 or 5 checks SizeObjNotExist, or
                        ' SizeObjExisting when ZeroCostIfOptIsInitial is True. Flag 2 or 3 checks
                        ' DontSizeIncCost, and any other value, such as 0, checks DontSizeNoCost.
                        Select Case PipeObj(WorkingObjIndex).OptimizeFlag
                            Case 1, 5
                                If PipeObj(WorkingObjIndex).ZeroCostIfOptIsInitial = False Then
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolSizeObjNotExist)
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjExisting)
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)
                                Else
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjNotExist)
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolSizeObjExisting)
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)
                                End If

                            Case 2, 3
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjNotExist)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjExisting)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeIncCost)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)

                            Case Else
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjNotExist)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjExisting)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeNoCost)
                        End Select

                    End If

                ' The row is split into three column bands: material runs from grdcolMaterialStart
                ' to grdcolInstallationStart-1, installation up to grdcolMaintenanceStart-1, and
                ' maintenance up to the last column. The first column of each band means "no
                ' group", and each later column stands for one group.
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    'Show group membership for appropriate costs
                    Dim GroupA As String, GroupB As String
                    Dim A As Integer, C As Integer

                    ' GetMaxCostGroup gives a group name, or "None" when no group carries this
                    ' cost type. The band is filled by comparing that name with each column's
                    ' group name.
                    GroupA = JctObj(WorkingObjIndex).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial)
                    If (GroupA = "None") Then
                        'not in a group
                        SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolMaterialStart)
                        For c = grdcolMaterialStart + 1 To grdcolInstallationStart - 1
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                        Next
                    Else
                        'in a group
                        For c = grdcolMaterialStart To grdcolInstallationStart - 1
                            ' ColData is read for the band's first column as well, but it is only
                            ' used for the group columns after it.
                            A = .ColData(c)
                            If c = grdcolMaterialStart Then
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                            Else
                                ' Matching is by name, so if two groups had the same name, both of
                                ' their columns would be checked.
                                If WkspGroups(A).GroupName = GroupA Then
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, c)
                                Else
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                                End If
                            End If

                        Next
                    End If

                    'Installation
                    GroupB = JctObj(WorkingObjIndex).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation)
                    ' Same pattern as the material band, applied to the installation columns.
                    If (GroupB = "None") Then
                        'not in a group
                        SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolInstallationStart)
                        For c = grdcolInstallationStart + 1 To grdcolMaintenanceStart - 1
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                        Next
                    Else

                        'in a group
                        For c = grdcolInstallationStart To grdcolMaintenanceStart - 1
                            A = .ColData(c)
                            If c = grdcolInstallationStart Then
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                            Else
                                If WkspGroups(A).GroupName = GroupB Then
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, c)
                                Else
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                                End If
                            End If
                        Next
                    End If

                    'Maintenance
                    Dim groupC As String = JctObj(WorkingObjIndex).GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance)
                    ' Same pattern again for maintenance, whose band ends at the grid's last
                    ' column.
                    If (groupC = "None") Then
                        'not in a group
                        SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolMaintenanceStart)
                        ' The maintenance band has no end marker column, so it runs to Cols - 1.
                        For c = grdcolMaintenanceStart + 1 To .Cols - 1
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                        Next
                    Else
                        'in a group
                        For c = grdcolMaintenanceStart To .Cols - 1
                            A = .ColData(c)
                            If c = grdcolMaintenanceStart Then
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                            Else
                                If WkspGroups(A).GroupName = groupC Then
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, c)
                                Else
                                    SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                                End If
                            End If
                        Next
                    End If

                    'Individual:  Can not size and will not add capital cost
                    Select Case JctObj(WorkingObjIndex).SpecificJunctionType.OptimizeFlag
                        ' Only three of the sizing columns are written here; grdcolSizeObjExisting
                        ' is left as it is. An OptimizeFlag outside these three cases leaves all
                        ' of these cells unchanged.
                        Case optlevelEnum.optlevelCostInObjective
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolSizeObjNotExist)
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)

                        ' Report-only cost maps to the don't-size-but-include-cost column.
                        Case optlevelEnum.optlevelCostReportOnly
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjNotExist)
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeIncCost)
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)

                        ' No optimization maps to the don't-size, no-cost column.
                        Case optlevelEnum.optlevelNone
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjNotExist)
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeNoCost)
                    End Select

                ' Remaining junction types have no group columns, so a group row is just cleared,
                ' and an object row shows only the optimize-level choice. The mapping is the same
                ' as for pumps and CVs.
                Case Else
                    Dim c As Integer
                    If (.RowData(CurrentRow) = -1) Then
                        For c = 1 To .Cols - 1
                            SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, c)
                        Next
                    Else
                        ' OptimizeFlag is read from the junction's specific type, not from JctObj
                        ' itself.
                        Select Case JctObj(WorkingObjIndex).SpecificJunctionType.OptimizeFlag
                            Case optlevelEnum.optlevelCostInObjective
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolSizeObjNotExist)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)

                            Case optlevelEnum.optlevelCostReportOnly
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjNotExist)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeIncCost)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)

                            Case optlevelEnum.optlevelNone
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObjNotExist)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                                SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeNoCost)
                        End Select

                    End If

            End Select

        End With
    End Sub

    Private Function BuildRowID_DEAD(ByRef PipeOrJctType As Integer, Optional ByRef ObjIndex As Integer = -1) As String
    End Function
    Private Function GetPipeOrJctTypeFromID_DEAD(ByRef RowID As String) As Integer
    End Function
    Private Function GetObjIndexFromID_DEAD(ByRef RowID As String) As Integer
    End Function


    ''' <summary>
    ''' After a scroll, ShowHidePlaceButtons is called so the buttons it manages match the grid's
    ''' new visible area.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GRD_SizeCostAssignments.AfterScroll
        ShowHidePlaceButtons()
    End Sub

    Private Sub GRD_SizeCostAssignments_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizeCostAssignments.BeforeEdit
        ' Cancel is set before any check, so in-place editing is blocked for every cell, including
        ' the object type column tested below. Cell states change only through code.
        e.Cancel = True

        With GRD_SizeCostAssignments

            If (MouseCol = grdcolObjType) Then
                e.Cancel = True
            End If

        End With
    End Sub
    ''' <summary>
    ''' Returns a Boolean typed as Object. It is True once two entries of GridSelectionArray are
    ''' True. If no row or only one row is selected, it returns False.
    ''' </summary>
    Private Function AreMultipleGridRowsSelected() As Object

        Dim NumSelected As Integer
        Dim I As Integer
        ' The count starts at zero and the result at False, so a grid with no rows gives False.
        NumSelected = 0
        AreMultipleGridRowsSelected = False

        ' Indexes 1 through Rows inclusive, so GridSelectionArray must have an upper bound of at
        ' least the grid's row count.
        For I = 1 To GRD_SizeCostAssignments.Rows
            If (GridSelectionArray(I) = True) Then
                NumSelected = NumSelected + 1
            End If
            ' The loop stops at the second selected row; with rows 3 and 7 selected, it exits at I
            ' = 7 without scanning further.
            If (NumSelected > 1) Then
                AreMultipleGridRowsSelected = True
                Exit For
            End If
        Next
        ' Returns the value held in the function-name variable, which is set either at the start
        ' or at the early exit.
        Return AreMultipleGridRowsSelected
    End Function

End Class
