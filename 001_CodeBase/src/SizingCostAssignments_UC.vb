' Builds the three header rows of a grid that assigns sizing and cost options to pipes, pumps,
' control valves or general junctions, and works out the order in which those objects are listed.
' ActiveSizeCostObjType picks the object set. With sortType, SortColumn, sortedGroup and
' SortAscending it drives both SetColumnHeaders and GetSortedObjectList. SetColumnHeaders counts
' the workspace groups of the relevant types and merges header cells. It stores in ColData which
' WkspGroups entry each group column stands for, with -1 marking a "Not in Group" column.
' GetSortedObjectList returns a 1-based array of pipe or junction indexes, with slot 0 unused,
' ordered by number, by group membership or by junction type, ascending or descending.
Partial Friend Class SizingCostAssignments_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Grid whose header rows 0 to 2 are written by SetColumnHeaders; it is cast to C1FlexGridBase
    ''' each time to reach GetCellRange.
    ''' </summary>
    Friend WithEvents GRD_SizeCostAssignments As RENVEVIAGrid

    ''' <summary>
    ''' Column positions of the object column and the four sizing/cost option columns. The row-0
    ''' option title spans grdcolSizeObject through grdcolDontSizeNoCost, so the other option
    ''' columns are expected to lie between those two.
    ''' </summary>
    Private grdcolObjType As Integer
    Private grdcolSizeObject As Integer
    Private grdcolSizeObjIgnoreExisting As Integer
    Private grdcolDontSizeIncCost As Integer
    Private grdcolDontSizeNoCost As Integer

    ''' <summary>
    ''' Pipe view only: the "Not in Group" column and the first common-size-group column, with one
    ''' further column per group after grdcolStartGroupNames.
    ''' </summary>
    Private grdcolIndidual As Integer
    Private grdcolStartGroupNames As Integer

    ''' <summary>
    ''' Pump and control valve views: first column of each cost section, which holds "Not in Group"
    ''' and is followed directly by that section's group columns.
    ''' </summary>
    Private grdcolMaterialStart As Integer
    Private grdcolInstallationStart As Integer
    Private grdcolMaintenanceStart As Integer

    ''' <summary>
    ''' Selects which objects the grid shows; every Select Case in both methods branches on it.
    ''' </summary>
    Private ActiveSizeCostObjType As sizecostTypeEnum


    ''' <summary>
    ''' Sort state read by both methods. SortColumn is compared with group column positions to mark
    ''' the sorted header, and sortedGroup is the group name matched for a single-group sort.
    ''' sortType decides which header gets the four-space prefix.
    ''' </summary>
    Private SortColumn As Integer
    Private sortedGroup As String
    Private SortAscending As Boolean
    Private sortType As sortTypeEnum


    ''' <summary>
    ''' Writes header text for rows 0 to 2 for the active object type, merging cells so titles span
    ''' their columns. For pipes, pumps and control valves it adds one header column per matching
    ''' workspace group, and the group counts gathered first fix how wide each merged title is.
    ''' </summary>
    Private Sub SetColumnHeaders()
        'Set the col and row count based on which object type we're going to show...
        Dim NumSizingGroups As Integer
        Dim NumMaterialGroups As Integer
        Dim NumInstallationGroups As Integer
        Dim NumMaintenanceGroups As Integer
        Dim GroupType As CGroup.grouptypeEnum
        Dim BSHDummy As C1.Win.C1FlexGrid.CellRange
        ' Cost wording reused in every option header below.
        Dim sCostStr As String = GetSizingCostString(True)

        ' Raises the grid above its sibling controls on this user control.
        CType(Me.GRD_SizeCostAssignments, Control).BringToFront()

        ' Counts only the groups relevant to the object type; junctions fall to Case Else and
        ' leave every count at zero, so no group columns are built for them.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                NumSizingGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
            Case sizecostTypeEnum.sizecostPumps
                NumMaterialGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                NumInstallationGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                NumMaintenanceGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
            Case sizecostTypeEnum.sizecostCVs
                NumMaterialGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                NumInstallationGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                NumMaintenanceGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
            Case Else
                NumSizingGroups = 0
        End Select

        ' Headers are built in three passes over the same rows: object-name column, option
        ' columns, then group columns.
        With GRD_SizeCostAssignments
            'set column titles
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    .MergeCol(grdcolObjType) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    ' Four leading spaces mark the header of the column the list is currently
                    ' sorted on; for the object column that is the number sort.
                    BSHDummy.Data = If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") & "Pipes"
                Case sizecostTypeEnum.sizecostPumps
                    .MergeCol(grdcolObjType) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    BSHDummy.Data = If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") & "Comp./" & vbNewLine & "Fans"
                Case sizecostTypeEnum.sizecostCVs
                    .MergeCol(grdcolObjType) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    BSHDummy.Data = If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") & "Control" & vbNewLine & If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") & "Valves"
                Case sizecostTypeEnum.sizecostJcts
                    .MergeCol(grdcolObjType) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolObjType, 2, grdcolObjType)
                    BSHDummy.Data = If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") & "General" & vbNewLine & If(sortType = sortTypeEnum.sortTypeNumber, "    ", "") & "Junctions"
                    ' Junctions get a second object column for the junction type, marked when
                    ' sorting by type.
                    .MergeCol(grdcolObjType + 1) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolObjType + 1, 2, grdcolObjType + 1)
                    BSHDummy.Data = If(sortType = sortTypeEnum.sortTypeJctType, "    ", "") & "Junction" & vbNewLine &
                                    If(sortType = sortTypeEnum.sortTypeJctType, "    ", "") & "Type"
            End Select

            ' Pipes split the four option columns into "Automatically Size" and "Do Not Size"
            ' pairs across row 1, with a label per column in row 2. Other types merge rows 1 and 2
            ' of each option column into one label and leave grdcolSizeObjIgnoreExisting without
            ' one.
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    .MergeRow(0) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolSizeObject, 0, grdcolDontSizeNoCost)
                    BSHDummy.Data = "Sizing and " & sCostStr & " Options"

                    .MergeRow(1) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolSizeObject, 1, grdcolSizeObjIgnoreExisting)
                    BSHDummy.Data = "Automatically Size"
                    .TextMatrix(2, grdcolSizeObject) = "Always" & vbNewLine & "Include in " & sCostStr
                    .TextMatrix(2, grdcolSizeObjIgnoreExisting) = "Include in " & sCostStr & vbNewLine & "if Size Changes"

                    .MergeRow(1) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolDontSizeIncCost, 1, grdcolDontSizeNoCost)
                    BSHDummy.Data = "Do Not Size"
                    .TextMatrix(2, grdcolDontSizeIncCost) = "Include" & vbNewLine & "in " & sCostStr
                    .TextMatrix(2, grdcolDontSizeNoCost) = "Do Not" & vbNewLine & "Include in " & sCostStr
                Case Else
                    .MergeRow(0) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolSizeObject, 0, grdcolDontSizeNoCost)
                    BSHDummy.Data = "" & sCostStr & " Options"

                    .MergeCol(grdcolSizeObject) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolSizeObject, 2, grdcolSizeObject)
                    BSHDummy.Data = "Include in " & sCostStr & vbNewLine & "Report and Sizing"

                    .MergeCol(grdcolDontSizeIncCost) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolDontSizeIncCost, 2, grdcolDontSizeIncCost)
                    BSHDummy.Data = "Include in " & vbCrLf & sCostStr & " Report Only"

                    .MergeCol(grdcolDontSizeNoCost) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolDontSizeNoCost, 2, grdcolDontSizeNoCost)
                    BSHDummy.Data = "Do Not" & vbNewLine & "Include " & sCostStr
            End Select


            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    .MergeRow(0) = True
                    ' Title spans the Not-in-Group column through the last group column; with two
                    ' groups it covers grdcolIndidual to grdcolStartGroupNames + 1.
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolIndidual, 0, grdcolStartGroupNames + NumSizingGroups - 1)
                    BSHDummy.Data = "Pipe Grouping"

                    .MergeCol(grdcolIndidual) = True
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolIndidual, 2, grdcolIndidual)
                    BSHDummy.Data = If(sortType = sortTypeEnum.sortTypeNotInGroup, "    ", "") & "Not in" & vbNewLine &
                                    If(sortType = sortTypeEnum.sortTypeNotInGroup, "    ", "") & "Group"
                    ' -1 tags the Not-in-Group column; each group column gets its WkspGroups index
                    ' below.
                    .ColData(grdcolIndidual) = -1

                    If NumSizingGroups > 0 Then
                        .MergeRow(1) = True
                        BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolStartGroupNames, 1, grdcolStartGroupNames + NumSizingGroups - 1)
                        ' Under sortTypeAllGroupsExcludeNotInGroup, the four-space mark goes on
                        ' this title only when exactly one common size group exists.
                        BSHDummy.Data = If(NumSizingGroups = 1 And sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup, "    ", "") & "Common Size Groups"
                        ' Starts one before the first group column because it is advanced before
                        ' each use; groups are placed in WkspGroups order, skipping other group
                        ' types.
                        Dim GrdColIndix As Integer = grdcolStartGroupNames - 1
                        For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                            If ComponentData.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                                GrdColIndix += 1
                                .MergeCol(GrdColIndix) = True
                                ' Only the column equal to SortColumn is marked, and only for a
                                ' single-group sort.
                                .TextMatrix(2, GrdColIndix) = If(GrdColIndix = SortColumn And sortType = sortTypeEnum.sortTypeSingleGroup, "    ", "") & ComponentData.WkspGroups(i).GroupName
                                ' Stores the 1-based WkspGroups index so the column maps back to
                                ' its group.
                                .ColData(GrdColIndix) = i
                            End If
                        Next
                    End If
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    .MergeRow(0) = True
                    ' Spans all three sections. Each section has a Not-in-Group column plus its
                    ' groups, so the last column is grdcolMaintenanceStart + NumMaintenanceGroups.
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(0, grdcolMaterialStart, 0, grdcolMaintenanceStart + NumMaintenanceGroups)
                    BSHDummy.Data = "Maximum Cost Groups"


                    ' Four leading columns, one column per group and three Not-in-Group columns;
                    ' for example, 2 material, 1 installation and 0 maintenance groups give 4 + 3
                    ' + 3 = 10.
                    .Cols = 4 + (NumMaterialGroups + NumInstallationGroups + NumMaintenanceGroups) + 3

                    'material groups
                    .MergeRow(1) = True
                    ' Row-1 title covers the section's Not-in-Group column and its
                    ' NumMaterialGroups group columns.
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolMaterialStart, 1, grdcolMaterialStart + NumMaterialGroups)
                    BSHDummy.Data = "Material"
                    .ColData(grdcolMaterialStart) = -1
                    .TextMatrix(2, grdcolMaterialStart) = "Not in Group"
                    If NumMaterialGroups > 0 Then
                        Dim MaterialCol As Integer = grdcolMaterialStart
                        ' GroupType is set to the material group type of the active object set;
                        ' the installation and maintenance sections overwrite it with their own
                        ' type.
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                        End If
                        For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                            If ComponentData.WkspGroups(i).GroupType = GroupType Then
                                MaterialCol += 1
                                .MergeCol(MaterialCol) = True
                                .TextMatrix(2, MaterialCol) = ComponentData.WkspGroups(i).GroupName
                                .ColData(MaterialCol) = i
                            End If
                        Next
                    End If

                    'Installation costs
                    .MergeRow(1) = True
                    ' Same layout as the material section: Not-in-Group column, then installation
                    ' groups in WkspGroups order.
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolInstallationStart, 1, grdcolInstallationStart + NumInstallationGroups)
                    BSHDummy.Data = "Installation"
                    .ColData(grdcolInstallationStart) = -1
                    .TextMatrix(2, grdcolInstallationStart) = "Not in Group"
                    If NumInstallationGroups > 0 Then
                        Dim InstallationCol As Integer = grdcolInstallationStart
                        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                            GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                        End If
                        For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                            If ComponentData.WkspGroups(i).GroupType = GroupType Then
                                InstallationCol += 1
                                .MergeCol(InstallationCol) = True
                                .TextMatrix(2, InstallationCol) = ComponentData.WkspGroups(i).GroupName
                                .ColData(InstallationCol) = i
                            End If
                        Next
                    End If

                    'Maintenance
                    .MergeRow(1) = True
                    ' Same layout again for maintenance groups.
                    BSHDummy = CType(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.C1FlexGridBase).GetCellRange(1, grdcolMaintenanceStart, 1, grdcolMaintenanceStart + NumMaintenanceGroups)
                    BSHDummy.Data = "Maintenance"
                    .ColData(grdcolMaintenanceStart) = -1
                    .TextMatrix(2, grdcolMaintenanceStart) = "Not in Group"
                    If NumMaintenanceGroups > 0 Then
                        Dim MaintCol As Integer = grdcolMaintenanceStart

                        ' Here the group type is chosen inside the loop, which gives the same
                        ' value on every pass.
                        For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                            ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                                GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                            End If
                            If ComponentData.WkspGroups(i).GroupType = GroupType Then
                                MaintCol += 1
                                .MergeCol(MaintCol) = True
                                .TextMatrix(2, MaintCol) = ComponentData.WkspGroups(i).GroupName
                                .ColData(MaintCol) = i
                            End If
                        Next
                    End If


                Case Else
                    'do nothing

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns object indexes in display order, in a 1-based array whose slot 0 is unused. TempInt
    ''' is passed by reference to every fill call, so whatever those calls write to it reaches the
    ''' caller. Pipes sort by number, single group, not-in-group or either all-groups order. Pumps
    ''' and control valves sort by number only. General junctions sort by number or by junction type
    ''' and leave out control valves, pumps, weirs and volume balances.
    ''' </summary>
    Private Function GetSortedObjectList(ByRef TempInt As Integer) As Integer()
        'returns list of sorted object indexes
        Dim SortedList(If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, MaxPipeIndex, MaxJctIndex)) As Integer
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                ReDim SortedList(MaxPipeIndex)
                If sortType = sortTypeEnum.sortTypeNumber Then
                    If SortAscending Then
                        FillPipeArray(ObjSelectEnum.ObjSelectAll, SortedList, TempInt, True, -1)
                    Else
                        Dim TmpSortedList(MaxPipeIndex) As Integer
                        FillPipeArray(ObjSelectEnum.ObjSelectAll, TmpSortedList, TempInt, True, -1)
                        ' Copies back to front into slots from 1 upward; for a 4-element array,
                        ' SortedList(1) = Tmp(3), SortedList(2) = Tmp(2) and SortedList(3) =
                        ' Tmp(1).
                        For i As Integer = TmpSortedList.Length - 1 To 1 Step -1
                            SortedList(TmpSortedList.Length - i) = TmpSortedList(i)
                        Next
                    End If
                ElseIf sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn > 0 Then
                    'put group at front of list
                    Dim TmpSortedList(MaxPipeIndex) As Integer
                    ' Collects every pipe placed from a group, so the final pass appends only the
                    ' rest.
                    Dim GroupPipeIndexList As New System.Collections.Generic.List(Of Integer)
                    FillPipeArray(ObjSelectEnum.ObjSelectAll, TmpSortedList, TempInt, True, -1)
                    Dim SelectedGroupIndex As Integer = -1
                    Dim ArrayIndex As Integer = 1

                    For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                        ' The group is matched by name whatever its type, and its pipes fill slots
                        ' 1 to NumPipes.
                        If ComponentData.WkspGroups(i).GroupName = sortedGroup Then
                            SelectedGroupIndex = i
                            For j As Integer = 1 To ComponentData.WkspGroups(i).NumPipes
                                GroupPipeIndexList.Add(ComponentData.WkspGroups(i).PipeIndex(j))
                                SortedList(j) = ComponentData.WkspGroups(i).PipeIndex(j)
                                ArrayIndex += 1
                            Next
                            Exit For
                        End If
                    Next
                    ' If no group carries sortedGroup, the function exits here and the caller
                    ' receives Nothing.
                    If SelectedGroupIndex = -1 Then Exit Function

                    'list remaining common size groups
                    For i As Integer = SelectedGroupIndex + 1 To ComponentData.WkspGroups.NumGroups
                        ' Common-size groups after the selected one come next, then those before
                        ' it, so group order wraps around starting from the selected group.
                        If ComponentData.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For j As Integer = 1 To ComponentData.WkspGroups(i).NumPipes
                                GroupPipeIndexList.Add(ComponentData.WkspGroups(i).PipeIndex(j))
                                SortedList(ArrayIndex) = ComponentData.WkspGroups(i).PipeIndex(j)
                                ArrayIndex += 1
                            Next
                        End If
                    Next
                    'list remaining CSGs
                    For i As Integer = 1 To SelectedGroupIndex - 1
                        If ComponentData.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For j As Integer = 1 To ComponentData.WkspGroups(i).NumPipes
                                GroupPipeIndexList.Add(ComponentData.WkspGroups(i).PipeIndex(j))
                                SortedList(ArrayIndex) = ComponentData.WkspGroups(i).PipeIndex(j)
                                ArrayIndex += 1
                            Next
                        End If
                    Next
                    'list remaining not in CSG objects
                    For i As Integer = 1 To TmpSortedList.Length - 1
                        ' Pipes in none of the listed groups follow, in the ascending order
                        ' FillPipeArray produced.
                        If Not GroupPipeIndexList.Contains(TmpSortedList(i)) Then
                            SortedList(ArrayIndex) = TmpSortedList(i)
                            ArrayIndex += 1
                        End If
                    Next
                    ' Descending reverses the whole list, which moves unused slot 0 to the end,
                    ' and the shift moves the data back to start at slot 1. For [0,a,b,c], the
                    ' reverse gives [c,b,a,0] and the shift leaves c,b,a in slots 1 to 3.
                    If Not SortAscending Then
                        Array.Reverse(SortedList)
                        For i As Integer = SortedList.Length - 2 To 0 Step -1
                            SortedList(i + 1) = SortedList(i)
                        Next
                    End If

                ElseIf sortType = sortTypeEnum.sortTypeNotInGroup Then
                    'begin w/ objects not in CSG

                    Dim TmpSortedList(MaxPipeIndex) As Integer
                    ' Every pipe that belongs to any common-size group.
                    Dim CSGPipeIndexList As New System.Collections.Generic.List(Of Integer)
                    Dim ArrayIndex As Integer = 1

                    FillPipeArray(ObjSelectEnum.ObjSelectAll, TmpSortedList, TempInt, True, -1)
                    'compute CSG pipes
                    For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                        If ComponentData.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For j As Integer = 1 To ComponentData.WkspGroups(i).NumPipes
                                CSGPipeIndexList.Add(ComponentData.WkspGroups(i).PipeIndex(j))
                            Next
                        End If
                    Next
                    For i As Integer = 1 To TmpSortedList.Length - 1
                        ' And binds tighter than Or, so this pass takes ungrouped pipes when
                        ' ascending and grouped pipes when descending. The next loop takes the
                        ' other set, so each entry of TmpSortedList lands in exactly one of the
                        ' two passes.
                        If SortAscending And Not CSGPipeIndexList.Contains(TmpSortedList(i)) Or
                            Not SortAscending And CSGPipeIndexList.Contains(TmpSortedList(i)) Then
                            SortedList(ArrayIndex) = TmpSortedList(i)
                            ArrayIndex += 1
                        End If

                    Next
                    For i As Integer = 1 To TmpSortedList.Length - 1
                        If SortAscending And CSGPipeIndexList.Contains(TmpSortedList(i)) Or
                            Not SortAscending And Not CSGPipeIndexList.Contains(TmpSortedList(i)) Then
                            SortedList(ArrayIndex) = TmpSortedList(i)
                            ArrayIndex += 1
                        End If
                    Next

                ElseIf sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup Then
                    'begin w/ pipes in CSGs
                    Dim TmpSortedList(MaxPipeIndex) As Integer
                    Dim CSGPipeIndexList As New System.Collections.Generic.List(Of Integer)
                    Dim ArrayIndex As Integer = 1
                    FillPipeArray(ObjSelectEnum.ObjSelectAll, TmpSortedList, TempInt, True, -1)
                    For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                        If ComponentData.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For j As Integer = 1 To ComponentData.WkspGroups(i).NumPipes
                                CSGPipeIndexList.Add(ComponentData.WkspGroups(i).PipeIndex(j))
                                ' Grouped pipes are written first, group by group, in WkspGroups
                                ' order.
                                SortedList(ArrayIndex) = ComponentData.WkspGroups(i).PipeIndex(j)
                                ArrayIndex += 1
                            Next
                        End If
                    Next
                    ' Only the grouped block written so far is reversed; the ungrouped pipes
                    ' appended afterwards keep ascending order in both directions.
                    If Not SortAscending Then
                        Array.Reverse(SortedList)
                        ' When ArrayIndex = MaxPipeIndex + 1, every slot holds a grouped pipe and
                        ' the usual one-place shift applies.
                        If MaxPipeIndex - ArrayIndex = -1 Then
                            For i As Integer = SortedList.Length - 2 To 0 Step -1
                                SortedList(i + 1) = SortedList(i)
                            Next
                        Else
                            ' Otherwise the reversed block sits MaxPipeIndex - ArrayIndex places
                            ' too far right and is moved left. With MaxPipeIndex 5 and grouped
                            ' a,b,c, [0,a,b,c,0,0] reverses to [0,0,c,b,a,0], and the shift leaves
                            ' c,b,a in slots 1 to 3 with slot 4 free for ArrayIndex 4.
                            For i As Integer = 1 To SortedList.Length - (MaxPipeIndex - ArrayIndex) - 1
                                SortedList(i) = SortedList(i + (MaxPipeIndex - ArrayIndex))
                            Next
                        End If
                    End If
                    ' Ungrouped pipes are appended after the grouped block.
                    For i As Integer = 1 To TmpSortedList.Length - 1
                        If Not CSGPipeIndexList.Contains(TmpSortedList(i)) Then
                            SortedList(ArrayIndex) = TmpSortedList(i)
                            ArrayIndex += 1
                        End If
                    Next
                ElseIf sortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup Then
                    'begin w/ objects not in CSG
                    Dim TmpSortedList(MaxPipeIndex) As Integer
                    Dim CSGPipeIndexList As New System.Collections.Generic.List(Of Integer)
                    Dim ArrayIndex As Integer = 1

                    FillPipeArray(ObjSelectEnum.ObjSelectAll, TmpSortedList, TempInt, True, -1)
                    'compute CSG pipes
                    For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                        If ComponentData.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For j As Integer = 1 To ComponentData.WkspGroups(i).NumPipes
                                CSGPipeIndexList.Add(ComponentData.WkspGroups(i).PipeIndex(j))
                            Next
                        End If
                    Next
                    ' Ungrouped pipes come first here, then every common-size group's pipes in
                    ' group order.
                    For i As Integer = 1 To TmpSortedList.Length - 1
                        If Not CSGPipeIndexList.Contains(TmpSortedList(i)) Then
                            SortedList(ArrayIndex) = TmpSortedList(i)
                            ArrayIndex += 1
                        End If

                    Next
                    For i As Integer = 1 To ComponentData.WkspGroups.NumGroups
                        If ComponentData.WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            For j As Integer = 1 To ComponentData.WkspGroups(i).NumPipes
                                SortedList(ArrayIndex) = ComponentData.WkspGroups(i).PipeIndex(j)
                                ArrayIndex += 1
                            Next
                        End If
                    Next

                    ' Descending reverses the whole combined list, with the same slot-0 shift as
                    ' above.
                    If Not SortAscending Then
                        Array.Reverse(SortedList)
                        For i As Integer = SortedList.Length - 2 To 0 Step -1
                            SortedList(i + 1) = SortedList(i)
                        Next
                    End If
                Else
                    'default to ascending
                    FillPipeArray(ObjSelectEnum.ObjSelectAll, SortedList, TempInt, True, -1)
                End If

            Case sizecostTypeEnum.sizecostPumps
                ' Pumps and control valves sort by number only; sortType is not consulted.
                If SortAscending Then
                    FillJctArray(ObjSelectEnum.ObjSelectAll, SortedList, TempInt, True, -1, JunctionTypeEnum.PUMP)
                Else
                    Dim TmpSortedList(MaxJctIndex) As Integer
                    FillJctArray(ObjSelectEnum.ObjSelectAll, TmpSortedList, TempInt, True, -1, JunctionTypeEnum.PUMP)
                    For i As Integer = TmpSortedList.Length - 1 To 1 Step -1
                        ' Same back-to-front copy as for pipes; FillJctArray trims the array to the
                        ' pumps found.
                        SortedList(TmpSortedList.Length - i) = TmpSortedList(i)
                    Next
                End If
            Case sizecostTypeEnum.sizecostCVs
                If SortAscending Then
                    FillJctArray(ObjSelectEnum.ObjSelectAll, SortedList, TempInt, True, -1, JunctionTypeEnum.CONTROL_VALVE)
                Else
                    Dim TmpSortedList(MaxJctIndex) As Integer
                    FillJctArray(ObjSelectEnum.ObjSelectAll, TmpSortedList, TempInt, True, -1, JunctionTypeEnum.CONTROL_VALVE)
                    For i As Integer = TmpSortedList.Length - 1 To 1 Step -1
                        SortedList(TmpSortedList.Length - i) = TmpSortedList(i)
                    Next
                End If
            Case sizecostTypeEnum.sizecostJcts
                ' Resized to the junction range; ReDim without Preserve clears the earlier
                ' contents.
                ReDim SortedList(MaxJctIndex)
                Dim ArrayIndex As Integer = 1
                Dim RowIndex As Integer = 1
                Dim TmpJctIndex As Integer = MaxJctIndex
                Dim JctIndex As Integer
                Dim TmpJctList(MaxJctIndex) As Integer
                ' Filled with a type argument of 0; the loops below filter by each junction's
                ' JctType.
                FillJctArray(ObjSelectEnum.ObjSelectAll, TmpJctList, TempInt, True, -1, 0)

                If sortType = sortTypeEnum.sortTypeNumber Then

                    ' Scans TmpJctList from slot 1 to MaxJctIndex and keeps junctions other than
                    ' control valves, pumps, weirs and volume balances.
                    For Row As Integer = RowIndex To TmpJctIndex
                        JctIndex = TmpJctList(Row)
                        Select Case JctObj(JctIndex).JctType
                            Case JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.PUMP,
                                 JunctionTypeEnum.WEIR, JunctionTypeEnum.VOLUME_BALANCE
                            Case Else
                                SortedList(ArrayIndex) = JctIndex
                                ArrayIndex += 1
                        End Select
                    Next
                    ' Trims to the kept junctions; for example, ArrayIndex 4 leaves indexes 0 to
                    ' 3, with three junctions in slots 1 to 3.
                    ReDim Preserve SortedList(ArrayIndex - 1)

                    If Not SortAscending Then
                        Array.Reverse(SortedList)
                        For i As Integer = SortedList.Length - 2 To 0 Step -1
                            SortedList(i + 1) = SortedList(i)
                        Next

                    End If

                ElseIf sortType = sortTypeEnum.sortTypeJctType Then
                    ' System.Collections.SortedList keeps its keys ordered, so junction types are
                    ' visited alphabetically by display text; Add throws ArgumentException if two
                    ' types share the same text.
                    Dim JctTypeDictionary As New System.Collections.SortedList

                    For i As Integer = 1 To JunctionTypeEnum.MAX_JUNCTION_TYPES
                        ' Only types valid for the application that have at least one component
                        ' are listed.
                        If IsJctTypeValidForApp(i) And ComponentData.NumberOfComponentTypes(i) > 0 Then
                            JctTypeDictionary.Add(ComponentData.JunctionTypeText(i), i)
                        End If
                    Next
                    For i As Integer = 0 To JctTypeDictionary.Count - 1
                        ' GetValueList() returns values in key order, so i walks the types
                        ' alphabetically; the same four types are skipped as in the number sort.
                        Select Case JctTypeDictionary.GetValueList()(i)
                            Case JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.PUMP, JunctionTypeEnum.VOLUME_BALANCE,
                                 JunctionTypeEnum.WEIR
                            Case Else
                                ' One full scan of the junctions per type keeps each type's
                                ' junctions in FillJctArray order.
                                For Row As Integer = RowIndex To TmpJctIndex
                                    JctIndex = TmpJctList(Row)
                                    If JctObj(JctIndex).JctType = JctTypeDictionary.GetValueList()(i) Then
                                        SortedList(ArrayIndex) = JctIndex
                                        ArrayIndex += 1
                                    End If
                                Next
                        End Select
                    Next

                    ' Trims to the junctions placed, as in the number sort.
                    ReDim Preserve SortedList(ArrayIndex - 1)

                    ' Descending reverses the whole list, both the type order and the order within
                    ' each type, using the same slot-0 shift.
                    If Not SortAscending Then
                        Array.Reverse(SortedList)
                        For i As Integer = SortedList.Length - 2 To 0 Step -1
                            SortedList(i + 1) = SortedList(i)
                        Next
                    End If


                End If

            ' Any other object type returns the array as first sized, holding only zeros.
            Case Else
                'do nothing

        End Select

        Return SortedList
    End Function
End Class
