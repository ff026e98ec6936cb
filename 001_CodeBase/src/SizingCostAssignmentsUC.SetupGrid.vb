' Builds the sizing and cost assignment grid for one object kind (pipes, compressors/fans, control
' valves or general junctions). It first fixes the column layout in the shared grdcol* fields,
' then rebuilds three fixed header rows, then appends one row per object, and finally restyles the
' rows, resets selections and recolours the button panels. Each row's RowData holds its object
' index, and each group column's ColData holds a 1-based WkspGroups index, or -1 for the "Not in
' Group" column. ClearGridSelections indexes GridSelectionArray for every row, so that array is
' resized to the new row count before it is called.
#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#End Region

Partial Public Class SizingCostAssignmentsUC
    Inherits UserControl

#Region "Private Vars"

#End Region

    ''' <summary>
    ''' Rebuilds GRD_SizeCostAssignments from scratch for LocalObjectType. Column indices are
    ''' computed first because every later header merge, group column and row cell is addressed
    ''' through them. The rest runs in order: clear and shape the grid, write headers, style
    ''' headers, add data rows, size and style columns and rows, reset selection, then show the grid
    ''' again.
    ''' </summary>
    Private Sub SetupSizeCostGrid(ByRef LocalObjectType As sizecostTypeEnum)
        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim n As Integer
        Dim ObjectIndex As Integer
        Dim CellRangeObj As CellRange
        Dim LastIndex As Integer
        Dim NumMaterialComGroups As Integer
        Dim NumInstallComGroups As Integer
        Dim NumMaintComGroups As Integer
        Dim GroupType As CGroup.grouptypeEnum
        Dim tmpCursor As Cursor
        Dim TmpArray() As Integer
        Dim tmpIndex As Integer
        Dim NumOjbects As Integer
        Dim UseJunctionType As Integer


        ' The current cursor is saved so it can be put back at the very end, and the wait cursor
        ' shows during the rebuild.
        tmpCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        GRD_SizeCostAssignments.BringToFront()

        ' Column layout per kind. Pipes put the options in columns 1 to 4, and their group columns
        ' begin one past grdcolIndidual; grdcolStartGroupNames is -1 when there are no common-size
        ' groups. Pumps and CVs put the options in columns 1 to 3, then three blocks, each one
        ' "Not in Group" column plus one column per group. Every other kind puts the options in
        ' columns 2 to 4.
        Select Case LocalObjectType
            Case sizecostTypeEnum.sizecostPipes
                n = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                If n > 0 Then
                    grdcolStartGroupNames = grdcolIndidual + 1
                Else
                    grdcolStartGroupNames = -1
                End If
                grdcolSizeObjNotExist = 1
                grdcolSizeObjExisting = 2
                grdcolDontSizeIncCost = 3
                grdcolDontSizeNoCost = 4

            Case sizecostTypeEnum.sizecostPumps
                NumMaterialComGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                NumInstallComGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                NumMaintComGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                grdcolObjType = 0
                grdcolSizeObjNotExist = 1
                ' Pumps and CVs use only three option columns, so grdcolSizeObjExisting is parked
                ' on column 0 alongside grdcolObjType.
                grdcolSizeObjExisting = 0
                grdcolDontSizeIncCost = 2
                grdcolDontSizeNoCost = 3
                grdcolMaterialStart = 4
                ' Example: 2 material, 1 installation and 0 maintenance groups put installation at
                ' 4 + 1 + 2 = 7 and maintenance at 7 + 1 + 1 = 9.
                grdcolInstallationStart = grdcolMaterialStart + 1 + NumMaterialComGroups
                grdcolMaintenanceStart = grdcolInstallationStart + 1 + NumInstallComGroups

            Case sizecostTypeEnum.sizecostCVs
                NumMaterialComGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                NumInstallComGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                NumMaintComGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                grdcolObjType = 0
                grdcolSizeObjNotExist = 1
                grdcolSizeObjExisting = 0
                grdcolDontSizeIncCost = 2
                grdcolDontSizeNoCost = 3
                grdcolMaterialStart = 4
                grdcolInstallationStart = grdcolMaterialStart + 1 + NumMaterialComGroups
                grdcolMaintenanceStart = grdcolInstallationStart + 1 + NumInstallComGroups

            Case Else
                n = 0
                grdcolSizeObjNotExist = 2
                grdcolSizeObjExisting = 0
                grdcolDontSizeIncCost = 3
                grdcolDontSizeNoCost = 4
        End Select

        'Initialize the grid

        With GRD_SizeCostAssignments
            ' The grid is hidden while it is cleared and refilled, so the partly built grid is not
            ' drawn; it is shown again near the end.
            .Visible = False
            .Clear()
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .MergeCells = MergeSettings.flexMergeFixedOnly
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    .Rows = 3
                    .FixedRows = 3
                    .FixedCols = 1
                    .RowHeight(0) = 30
                    .RowHeight(1) = 25
                    .RowHeight(2) = 30
                    ' Six fixed slots plus one column per common-size group, so n = 3 gives 9
                    ' columns.
                    .Cols = 2 + n + 4
                Case Else
                    .Rows = 3
                    .FixedRows = 3
                    .RowHeight(0) = 30
                    .RowHeight(1) = 30
                    .RowHeight(2) = 25

                    Select Case LocalObjectType
                        Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                            .FixedCols = 1
                            ' Four leading columns, the group columns, and one "Not in Group"
                            ' column per block. With the 2/1/0 example this is 4 + 3 + 3 = 10
                            ' columns, so the maintenance start at 9 is the last column.
                            .Cols = 4 + (NumMaterialComGroups + NumInstallComGroups + NumMaintComGroups) + 3
                        Case Else
                            ' Two fixed columns keep both the object name and its junction type in
                            ' view.
                            .FixedCols = 2
                            .Cols = 5
                    End Select
            End Select

            LastIndex = -1

            ' InitAFTGrid runs after the row and column counts are set and before alignment,
            ' merging and header text are applied.
            .InitAFTGrid(Me.Name, True)

            ' Every column and fixed cell is centred by default; the name and type columns are
            ' realigned after the data rows exist.
            For j = 0 To .Cols - 1
                .ColAlignment(j) = AlignmentSettings.flexAlignCenterCenter
                .FixedAlignment(j) = AlignmentSettings.flexAlignCenterCenter
            Next

            ' The object-kind label fills all three header rows of the name column through a
            ' vertical merge. Junctions also get a merged junction-type column beside it.
            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    .MergeCol(grdcolObjType) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    CellRangeObj.Data = "Pipes"
                Case sizecostTypeEnum.sizecostPumps
                    .MergeCol(grdcolObjType) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    CellRangeObj.Data = "Comp./" & vbCrLf & "Fans"
                Case sizecostTypeEnum.sizecostCVs
                    .MergeCol(grdcolObjType) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    CellRangeObj.Data = "Control" & vbCrLf & "Valves"
                Case sizecostTypeEnum.sizecostJcts
                    .MergeCol(grdcolObjType) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    CellRangeObj.Data = "General" & vbCrLf & "Junctions"
                    .MergeCol(grdcolObjType + 1) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType + 1, 2, grdcolObjType + 1)
                    CellRangeObj.Data = "Junction" & vbCrLf & "Type"
            End Select

            ' Pipes get two header levels over the options: sizing versus not sizing, each split
            ' into two cost choices. The other kinds get one banner over the options, with each
            ' option label merged down rows 1 and 2.
            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    .MergeRow(0) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolSizeObjNotExist, 0, grdcolDontSizeNoCost)
                    CellRangeObj.Data = "Sizing and Cost Options"

                    .MergeRow(1) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolSizeObjNotExist, 1, grdcolSizeObjExisting)
                    CellRangeObj.Data = "Automatically Size"

                    .TextMatrix(2, grdcolSizeObjNotExist) = "Always" & vbCrLf & "Include in Cost"

                    .TextMatrix(2, grdcolSizeObjExisting) = "Include in Cost" & vbCrLf & "if Size Changes"

                    .MergeRow(1) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolDontSizeIncCost, 1, grdcolDontSizeNoCost)
                    CellRangeObj.Data = "Do Not Size"

                    .TextMatrix(2, grdcolDontSizeIncCost) = "Include" & vbCrLf & "in Cost"

                    .TextMatrix(2, grdcolDontSizeNoCost) = "Do Not" & vbCrLf & "Include in Cost"
                Case Else
                    .MergeRow(0) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolSizeObjNotExist, 0, grdcolDontSizeNoCost)
                    CellRangeObj.Data = "Cost Options"

                    .MergeCol(grdcolSizeObjNotExist) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolSizeObjNotExist, 2, grdcolSizeObjNotExist)
                    CellRangeObj.Data = "Include in Cost" & vbCrLf & "Report and Sizing"

                    .MergeCol(grdcolDontSizeIncCost) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolDontSizeIncCost, 2, grdcolDontSizeIncCost)
                    CellRangeObj.Data = "Include in " & vbCrLf & "Cost Report Only"

                    .MergeCol(grdcolDontSizeNoCost) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolDontSizeNoCost, 2, grdcolDontSizeNoCost)
                    CellRangeObj.Data = "Do Not" & vbCrLf & "Include Cost"
            End Select

            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    .MergeRow(0) = True
                    ' The grouping banner spans from the "Not in Group" column across all n group
                    ' columns.
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolIndidual, 0, grdcolIndidual + n)
                    CellRangeObj.Data = "Pipe Grouping"

                    .MergeCol(grdcolIndidual) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolIndidual, 2, grdcolIndidual)
                    CellRangeObj.Data = "Not in" & vbCrLf & "Group"

                    ' ColData -1 marks the column meaning no group. The group columns filled below
                    ' store their 1-based WkspGroups index instead.
                    .ColData(grdcolIndidual) = -1

                    If n > 0 Then
                        .MergeRow(1) = True
                        CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolStartGroupNames, 1, grdcolStartGroupNames + n - 1)
                        CellRangeObj.Data = "Common Size Groups"
                        ' j starts one before the first group column, so the first match lands on
                        ' grdcolStartGroupNames. Groups are placed in workspace order, one column
                        ' per common-size group.
                        j = grdcolStartGroupNames - 1
                        For i = 1 To WkspGroups.NumGroups
                            If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                                j += 1
                                .MergeCol(j) = True
                                .TextMatrix(2, j) = WkspGroups(i).GroupName
                                .ColData(j) = i
                            End If
                        Next
                    End If
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    .MergeRow(0) = True
                    ' The banner runs from the first material column to the last maintenance
                    ' column, which is the final column of the grid.
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(0, grdcolMaterialStart, 0, grdcolMaintenanceStart + NumMaintComGroups)
                    CellRangeObj.Data = "Maximum Cost Groups"
                    .Cols = 4 + (NumMaterialComGroups + NumInstallComGroups + NumMaintComGroups) + 3

                    .MergeRow(1) = True
                    ' Each block banner spans its "Not in Group" column plus its group columns,
                    ' for example columns 4 to 6 for two material groups.
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolMaterialStart, 1, grdcolMaterialStart + NumMaterialComGroups)
                    CellRangeObj.Data = "Material"

                    .ColData(grdcolMaterialStart) = -1
                    .TextMatrix(2, grdcolMaterialStart) = "Not in Group"

                    If NumMaterialComGroups > 0 Then
                        ' j starts on the block's "Not in Group" column, so the first matching
                        ' group goes in the column after it. The group type to match is taken from
                        ' ActiveSizeCostObjType.
                        j = grdcolMaterialStart
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                        End If
                        For i = 1 To WkspGroups.NumGroups
                            If WkspGroups(i).GroupType = GroupType Then
                                j += 1
                                .MergeCol(j) = True
                                .TextMatrix(2, j) = WkspGroups(i).GroupName
                                .ColData(j) = i
                            End If
                        Next
                    End If

                    .MergeRow(1) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolInstallationStart, 1, grdcolInstallationStart + NumInstallComGroups)
                    CellRangeObj.Data = "Installation"

                    .ColData(grdcolInstallationStart) = -1
                    .TextMatrix(2, grdcolInstallationStart) = "Not in Group"

                    If NumInstallComGroups > 0 Then
                        j = grdcolInstallationStart
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                        End If
                        For i = 1 To WkspGroups.NumGroups
                            If WkspGroups(i).GroupType = GroupType Then
                                j += 1
                                .MergeCol(j) = True
                                .TextMatrix(2, j) = WkspGroups(i).GroupName
                                .ColData(j) = i
                            End If
                        Next
                    End If

                    .MergeRow(1) = True
                    CellRangeObj = GRD_SizeCostAssignments.GetCellRange(1, grdcolMaintenanceStart, 1, grdcolMaintenanceStart + NumMaintComGroups)
                    CellRangeObj.Data = "Maintenance"

                    .ColData(grdcolMaintenanceStart) = -1
                    .TextMatrix(2, grdcolMaintenanceStart) = "Not in Group"

                    If NumMaintComGroups > 0 Then
                        j = grdcolMaintenanceStart
                        ' This fills the maintenance block the same way as the other two, except
                        ' that the group type is picked again on each pass of the loop; it yields
                        ' the same value every time.
                        For i = 1 To WkspGroups.NumGroups
                            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                            ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                            End If
                            If WkspGroups(i).GroupType = GroupType Then
                                j += 1
                                .MergeCol(j) = True
                                .TextMatrix(2, j) = WkspGroups(i).GroupName
                                .ColData(j) = i
                            End If
                        Next
                    End If

            End Select

        End With


        ' Header borders and colours are applied once the header text and merges are final and
        ' before any data rows are appended.
        SetGridHeaderBorders(LocalObjectType)
        SetGridHeaderColors(LocalObjectType)

        With GRD_SizeCostAssignments
            ' LastIndex starts at the last header row and goes up by one with each AddItem, so it
            ' always names the row just appended.
            LastIndex = .Rows - 1
            Select Case LocalObjectType
                Case sizecostTypeEnum.sizecostPipes
                    NumOjbects = MaxPipeIndex
                    ' TmpArray receives object indices from position 1. For pipes the loop runs to
                    ' MaxPipeIndex, while the pump and CV loops use the count m returned by
                    ' FillJctArray.
                    ReDim TmpArray(MaxPipeIndex)
                    WORKMOD.FillPipeArray(GlobalMod.ObjSelectEnum.ObjSelectAll, TmpArray, m, True, -1)
                    For tmpIndex = 1 To NumOjbects
                        ObjectIndex = TmpArray(tmpIndex)
                        ' Each row is built in this order: append it, initialise its cell data,
                        ' write the name and the object index (RowData), then draw its cost
                        ' images.
                        GRD_SizeCostAssignments.AddItem("")
                        GRD_SizeCostAssignments.InitCellDataStructForRow(GRD_SizeCostAssignments.Rows - 1)
                        LastIndex = LastIndex + 1
                        GRD_SizeCostAssignments.TextMatrix(LastIndex, grdcolObjType) = PipeObj(ObjectIndex).NumberAndName(True, 1, True)
                        GRD_SizeCostAssignments.RowData(LastIndex) = ObjectIndex
                        ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjectIndex, LastIndex)
                    Next tmpIndex
                Case sizecostTypeEnum.sizecostPumps
                    ReDim TmpArray(MaxJctIndex)
                    WORKMOD.FillJctArray(GlobalMod.ObjSelectEnum.ObjSelectAll, TmpArray, m, True, -1, 17)
                    NumOjbects = m
                    For tmpIndex = 1 To NumOjbects
                        ObjectIndex = TmpArray(tmpIndex)
                        GRD_SizeCostAssignments.AddItem("")
                        GRD_SizeCostAssignments.InitCellDataStructForRow(GRD_SizeCostAssignments.Rows - 1)
                        LastIndex = LastIndex + 1
                        GRD_SizeCostAssignments.TextMatrix(LastIndex, grdcolObjType) = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                        GRD_SizeCostAssignments.RowData(LastIndex) = ObjectIndex
                        ShowRowCostImages(sizecostTypeEnum.sizecostPumps, ObjectIndex, LastIndex)
                    Next tmpIndex
                Case sizecostTypeEnum.sizecostCVs
                    ReDim TmpArray(MaxJctIndex)
                    WORKMOD.FillJctArray(GlobalMod.ObjSelectEnum.ObjSelectAll, TmpArray, m, True, -1, 9)
                    NumOjbects = m
                    For tmpIndex = 1 To NumOjbects
                        ObjectIndex = TmpArray(tmpIndex)
                        GRD_SizeCostAssignments.AddItem("")
                        GRD_SizeCostAssignments.InitCellDataStructForRow(GRD_SizeCostAssignments.Rows - 1)
                        LastIndex = LastIndex + 1
                        GRD_SizeCostAssignments.TextMatrix(LastIndex, grdcolObjType) = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                        GRD_SizeCostAssignments.RowData(LastIndex) = ObjectIndex
                        ShowRowCostImages(sizecostTypeEnum.sizecostCVs, ObjectIndex, LastIndex)
                    Next tmpIndex
                Case sizecostTypeEnum.sizecostJcts
                    NumOjbects = MaxJctIndex
                    ReDim TmpArray(MaxJctIndex)
                    WORKMOD.FillJctArray(GlobalMod.ObjSelectEnum.ObjSelectAll, TmpArray, m, True, -1, 0)
                    UseJunctionType = 0
                    For tmpIndex = 1 To NumOjbects
                        ObjectIndex = TmpArray(tmpIndex)
                        ' Junction types 9, 17, 19 and 28 are left out of this list. Types 9 and
                        ' 17 are the values passed to FillJctArray for the control-valve and pump
                        ' lists.
                        Select Case JctObj(ObjectIndex).JctType
                            Case 9, 17, 19, 28
                                'DO Nothing
                            Case Else
                                GRD_SizeCostAssignments.AddItem("")
                                GRD_SizeCostAssignments.InitCellDataStructForRow(GRD_SizeCostAssignments.Rows - 1)
                                LastIndex = LastIndex + 1
                                GRD_SizeCostAssignments.TextMatrix(LastIndex, grdcolObjType) = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                GRD_SizeCostAssignments.RowData(LastIndex) = ObjectIndex
                                ' UseJunctionType flips between 0 and 1, so every second row's
                                ' type text carries a trailing space. As a result, two
                                ' neighbouring rows of the same type never hold identical text.
                                If UseJunctionType = 0 Then
                                    GRD_SizeCostAssignments.TextMatrix(LastIndex, grdcolObjType + 1) = JunctionTypeText(JctObj(ObjectIndex).JctType)
                                    UseJunctionType = 1
                                Else
                                    GRD_SizeCostAssignments.TextMatrix(LastIndex, grdcolObjType + 1) = JunctionTypeText(JctObj(ObjectIndex).JctType) & " " 'have to add a space otherwise grid clear when changes are made to the cost options
                                    UseJunctionType = 0
                                End If
                                ShowRowCostImages(sizecostTypeEnum.sizecostJcts, ObjectIndex, LastIndex)
                        End Select
                    Next tmpIndex
            End Select
        End With

        With GRD_SizeCostAssignments
            ' The name column is autosized, realigned to left-centre with row 2 and CenterCenter
            ' passed along, then autosized again. The column after it gets the same treatment.
            .AutoSizeCol(grdcolObjType)
            SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.LeftCenter, grdcolObjType, 2, TextAlignEnum.CenterCenter)
            .AutoSizeCol(grdcolObjType)
            SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.LeftCenter, grdcolObjType + 1, 2, TextAlignEnum.CenterCenter)
            .AutoSizeCol(grdcolObjType + 1)

            ' Pipes and junctions autosize every column from the first option column onward. Pumps
            ' and CVs autosize the group columns from grdcolMaterialStart, then the option columns
            ' 1 to 3, both with 20 passed as the second argument.
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes, sizecostTypeEnum.sizecostJcts
                    For i = grdcolSizeObjNotExist To .Cols - 1
                        SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.CenterCenter, i, 2, TextAlignEnum.CenterCenter)
                        .AutoSizeCol(i)
                    Next
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    For i = grdcolMaterialStart To .Cols - 1
                        SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.CenterCenter, i, 2, TextAlignEnum.CenterCenter)
                        .AutoSizeCol(i, 20)
                    Next
                    For i = grdcolSizeObjNotExist To grdcolDontSizeNoCost
                        SetGridColAlignment(GRD_SizeCostAssignments, TextAlignEnum.CenterCenter, i, 2, TextAlignEnum.CenterCenter)
                        .AutoSizeCol(i, 20)
                    Next
            End Select
        End With

        ' GridSelectionArray holds one flag per grid row, header rows included. It must be resized
        ' before ClearGridSelections, which indexes it for every row.
        ReDim GridSelectionArray(GRD_SizeCostAssignments.Rows)
        ClearGridSelections()
        UpdateSelectionCount()
        ' From row 2 to the last row, every cell gets centred picture alignment, and then that
        ' row's borders and colours are set.
        For i = 2 To GRD_SizeCostAssignments.Rows - 1
            GRD_SizeCostAssignments.Row = i
            For j = grdcolObjType To GRD_SizeCostAssignments.Cols - 1
                GRD_SizeCostAssignments.Col = j
                GRD_SizeCostAssignments.CellPictureAlignment = PictureAlignmentSettings.flexPicAlignCenterCenter
            Next
            SetGridRowBorders(LocalObjectType, i)
            SetGridRowColors(LocalObjectType, i)
        Next i
        ShowHidePlaceButtons()

        With GRD_SizeCostAssignments
            ' TopRow 0 scrolls back to the top. Moving to cell 0,0 and then to -1,-1 leaves no
            ' cell current, so nothing appears picked after a rebuild.
            .TopRow = 0
            .Row = 0
            .Col = 0
            .Row = -1
            .Col = -1
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .Visible = True 'Need to re-show grid since need not to show it when dealing with pump groups
        End With

        SetupCostOptionButtons()

        ' Each panel uses one lightened colour for its background and all four gradient states, so
        ' its buttons show no gradient and no change on hover.
        FRM_CostAssignmentButtons.BackColor = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_CostAssignmentButtons.GradientButtonHoverDark = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_CostAssignmentButtons.GradientButtonHoverLight = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_CostAssignmentButtons.GradientButtonNormalDark = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_CostAssignmentButtons.GradientButtonNormalLight = ControlPaint.Light(Color.PaleGoldenrod)

        FRM_MoveButtonHolder.BackColor = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_MoveButtonHolder.GradientButtonHoverDark = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_MoveButtonHolder.GradientButtonHoverLight = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_MoveButtonHolder.GradientButtonNormalDark = ControlPaint.Light(Color.PaleGoldenrod)
        FRM_MoveButtonHolder.GradientButtonNormalLight = ControlPaint.Light(Color.PaleGoldenrod)

        FRM_ButtonHolder.BackColor = ControlPaint.Light(Color.LightSteelBlue)
        FRM_ButtonHolder.GradientButtonHoverDark = ControlPaint.Light(Color.LightSteelBlue)
        FRM_ButtonHolder.GradientButtonHoverLight = ControlPaint.Light(Color.LightSteelBlue)
        FRM_ButtonHolder.GradientButtonNormalDark = ControlPaint.Light(Color.LightSteelBlue)
        FRM_ButtonHolder.GradientButtonNormalLight = ControlPaint.Light(Color.LightSteelBlue)
        SetButtonsSelected()

        Cursor.Current = tmpCursor

    End Sub

    ''' <summary>
    ''' Resets the selected flag for every grid row, redraws each row's borders and colours as
    ''' unselected, then refreshes the buttons and the selection count. GridSelectionArray must
    ''' already have at least Rows entries.
    ''' </summary>
    Private Sub ClearGridSelections()
        Dim i As Integer

        With GRD_SizeCostAssignments
            For i = 0 To .Rows - 1
                GridSelectionArray(i) = False
                SetGridRowBorders(ActiveSizeCostObjType, i)
                SetGridRowColors(ActiveSizeCostObjType, i)
            Next
        End With
        SetButtonsSelected()
        UpdateSelectionCount()

    End Sub
End Class
