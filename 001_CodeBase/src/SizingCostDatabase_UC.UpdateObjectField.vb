Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class SizingCostDatabase_UC
    Inherits UserControl

#Region "Object Modification"

    ''' <summary>
    ''' Applies one grid edit to the object on the selected tab and to its design-case copies. row
    ''' and col are grid coordinates, and sEdit is the edited text for multiplier and service
    ''' changes. isRangeSet is read only on the pipe tab, where it sends the change to a pipe size
    ''' range and every pipe in it.
    ''' </summary>
    Private Sub UpdateObjectField(changeType As dbChangeType, Optional row As Integer = 0, Optional col As Integer = 0, Optional sEdit As String = "",
                                  Optional isRangeSet As Boolean = False, Optional DBName As String = "", Optional localDBIndex As Integer = 0)

        Dim nJcts() As Integer
        Dim nJctCount As Integer
        Dim intRowIndex As Integer

        Dim dependentDesignCaseObjectIndices As List(Of Integer)


        'Fill the Jct array for munipulating Pumps, CVs, and Connections
        Select Case changeType
            ' Assignment changes come from GRD_DBAssignments and all others from GRD_DBModify,
            ' whose data rows start one row later. For example, row 3 gives index 2 for an
            ' assignment change and 1 for any other. intRowIndex indexes both nJcts and
            ' PipeSizeRange.
            Case dbChangeType.dbAssignCBDAll, dbChangeType.dbAssignCBDSelected, dbChangeType.dbAssignCBDCheckSingle, dbChangeType.dbAssignCDBUncheckSingle,
                 dbChangeType.dbAssignEDBAll, dbChangeType.dbAssignEDBSelected, dbChangeType.dbAssignEDBCheckSingle, dbChangeType.dbAssignEDBUncheckSingle
                intRowIndex = row - 1
            Case Else
                intRowIndex = row - 2
        End Select

        ' Only the pump, check-valve and junction tabs fill nJcts. On the pipe tab it stays
        ' Nothing, so pipe branches must take the object index from the grid, never from nJcts.
        Select Case Me.selectedTab
            Case dbObjectTypeEnum.dbPumps
                FillJctArray(GlobalDeclarations.ObjSelectEnum.ObjSelectAll, nJcts, nJctCount, True, -1, JctType.Pump)
            Case dbObjectTypeEnum.dbCVs
                FillJctArray(GlobalDeclarations.ObjSelectEnum.ObjSelectAll, nJcts, nJctCount, True, -1, JctType.Check)
            Case dbObjectTypeEnum.dbJcts
                FillJctArray(GlobalDeclarations.ObjSelectEnum.ObjSelectAll, nJcts, nJctCount, True, -1, JctType.Junction)
        End Select

        'Fill the array with any design case objects that have this object as their primary object
        If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
            ' Range-set changes reach pipes by matching PipeSizeRangeName over every pipe, so no
            ' per-pipe dependent list is built.
            If isRangeSet = True Then
                dependentDesignCaseObjectIndices = New List(Of Integer)
            Else
                Select Case changeType
                    Case dbChangeType.dbAssignCBDAll, dbChangeType.dbAssignCBDSelected, dbChangeType.dbAssignCBDCheckSingle, dbChangeType.dbAssignCDBUncheckSingle
                        ' On the assignment grid, column 0 holds the pipe index. A value of 0 or
                        ' less gives an empty dependent list.
                        If CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0) > 0 Then
                            dependentDesignCaseObjectIndices = GetDependentDesignCasePipeIndicesWithParentPipeTag(GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).Number)
                        Else
                            dependentDesignCaseObjectIndices = New List(Of Integer)
                        End If
                    Case Else
                        ' Design-case copies are found by the parent pipe's Number, not by its
                        ' array index.
                        dependentDesignCaseObjectIndices = GetDependentDesignCasePipeIndicesWithParentPipeTag(GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).Number)
                End Select
            End If
        ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
            Select Case changeType
                Case dbChangeType.dbAssignCBDAll, dbChangeType.dbAssignCBDSelected, dbChangeType.dbAssignCBDCheckSingle, dbChangeType.dbAssignCDBUncheckSingle
                    ' BaseJct is read only after BaseJctRecordExists confirms a record, so
                    ' junctions with no design-case copies get an empty list.
                    If OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(GlobalDeclarations.JctObj(GRD_DBAssignments.RowData(row)).Number) Then
                        dependentDesignCaseObjectIndices = OptimizationData.DependentDesignJctMgr.BaseJct(GlobalDeclarations.JctObj(GRD_DBAssignments.RowData(row)).Number).GetDDCJcts
                    Else
                        dependentDesignCaseObjectIndices = New List(Of Integer)
                    End If
                Case Else
                    If OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).Number) Then
                        dependentDesignCaseObjectIndices = OptimizationData.DependentDesignJctMgr.BaseJct(GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).Number).GetDDCJcts
                    Else
                        dependentDesignCaseObjectIndices = New List(Of Integer)
                    End If
            End Select
        Else
            ' Pump and check-valve rows map to objects through nJcts for both grids, using the row
            ' offset chosen above.
            If OptimizationData.DependentDesignJctMgr.BaseJctRecordExists(GlobalDeclarations.JctObj(nJcts(intRowIndex)).Number) Then
                dependentDesignCaseObjectIndices = OptimizationData.DependentDesignJctMgr.BaseJct(GlobalDeclarations.JctObj(nJcts(intRowIndex)).Number).GetDDCJcts
            Else
                dependentDesignCaseObjectIndices = New List(Of Integer)
            End If

        End If

        'Modify object field of interest
        Select Case changeType

            ' Clearing first leaves "%ALL%" as the only entry, so no individual database stays
            ' beside the marker.
            Case dbChangeType.dbAssignCBDAll
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    If isRangeSet = True Then
                        ' The range's own list and every pipe in that range are updated alike, so
                        ' each pipe's list matches its range.
                        ClearAllRangeSetCostDBs(intRowIndex)
                        AddRangeSetCostDB(intRowIndex, "%ALL%")

                        Dim rangeName As String = PipeSizeRange(intRowIndex).Name
                        Dim indexlist As New List(Of Integer)
                        ' Pipes are indexed from 1 to MaxPipeIndex inclusive.
                        For i As Integer = 1 To GlobalDeclarations.MaxPipeIndex
                            If GlobalDeclarations.PipeObj(i).PipeSizeRangeName = rangeName Then
                                indexlist.Add(i)
                                Call GlobalDeclarations.PipeObj(i).ClearAllCostDBs()
                            End If
                        Next
                        ' The marker is added only after every matching pipe has been cleared in
                        ' the loop above.
                        For Each index In indexlist
                            GlobalDeclarations.PipeObj(index).AddCostDB("%ALL%")
                        Next
                    Else
                        'Clear all checkboxes
                        GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).ClearAllCostDBs()
                        'Check the CBD All box
                        GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB("%ALL%")

                        ' Dependents are cleared and reset too, so each copy ends with the same
                        ' list as its parent.
                        For Each index In dependentDesignCaseObjectIndices
                            'Clear all checkboxes
                            GlobalDeclarations.PipeObj(index).ClearAllCostDBs()
                            'Check the CBD All box
                            GlobalDeclarations.PipeObj(index).AddCostDB("%ALL%")
                        Next
                    End If
                End If

                ' Junction-type objects take a Boolean second argument. Every cost-database branch
                ' passes False and every energy-database branch passes True.
                If Me.selectedTab = dbObjectTypeEnum.dbCVs Or Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    'Clear all checkboxes
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ClearAllCostDBs(False)
                    'Check the CBD All box
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).AddCostDB("%ALL%", False)

                    For Each index In dependentDesignCaseObjectIndices
                        'Clear all checkboxes
                        GlobalDeclarations.JctObj(index).ClearAllCostDBs(False)
                        'Check the CBD All box
                        GlobalDeclarations.JctObj(index).AddCostDB("%ALL%", False)
                    Next

                End If

                If Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Clear all checkboxes
                    GlobalDeclarations.JctObj(CInteger(Me.GRD_DBAssignments.RowData(row), False)).ClearAllCostDBs(False)
                    'Check the CBD All box
                    GlobalDeclarations.JctObj(CInteger(Me.GRD_DBAssignments.RowData(row), False)).AddCostDB("%ALL%", False)

                    For Each index In dependentDesignCaseObjectIndices
                        'Clear all checkboxes
                        GlobalDeclarations.JctObj(index).ClearAllCostDBs(False)
                        'Check the CBD All box
                        GlobalDeclarations.JctObj(index).AddCostDB("%ALL%", False)
                    Next

                End If
            ' Every entry of CostDBs is added, the same list whose count sizes the cost columns.
            Case dbChangeType.dbAssignCBDSelected
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    If isRangeSet = True Then
                        ClearAllRangeSetCostDBs(intRowIndex)
                        For Each DB In CostDBs
                            AddRangeSetCostDB(intRowIndex, DB)
                        Next

                        Dim rangeName As String = PipeSizeRange(intRowIndex).Name
                        Dim indexlist As New List(Of Integer)
                        For i As Integer = 1 To GlobalDeclarations.MaxPipeIndex
                            If GlobalDeclarations.PipeObj(i).PipeSizeRangeName = rangeName Then
                                indexlist.Add(i)
                                Call GlobalDeclarations.PipeObj(i).ClearAllCostDBs()
                            End If
                        Next
                        For Each index In indexlist
                            For Each DB In CostDBs
                                GlobalDeclarations.PipeObj(index).AddCostDB(DB)
                            Next
                        Next
                    Else
                        'Clear all checkboxes
                        GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).ClearAllCostDBs()
                        For Each DB In CostDBs
                            'Check the CBD All box
                            GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB(DB)
                        Next

                        For Each index In dependentDesignCaseObjectIndices
                            'Clear all checkboxes
                            GlobalDeclarations.PipeObj(index).ClearAllCostDBs()
                            For Each DB In CostDBs
                                'Check the CBD All box
                                GlobalDeclarations.PipeObj(index).AddCostDB(DB)
                            Next
                        Next
                    End If
                End If

                If Me.selectedTab = dbObjectTypeEnum.dbCVs Or Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    'Clear all checkboxes
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ClearAllCostDBs(False)
                    For Each DB In CostDBs
                        'Check the CBD All box
                        GlobalDeclarations.JctObj(nJcts(intRowIndex)).AddCostDB(DB, False)
                    Next

                    For Each index In dependentDesignCaseObjectIndices
                        'Clear all checkboxes
                        GlobalDeclarations.JctObj(index).ClearAllCostDBs(False)
                        For Each DB In CostDBs
                            'Check the CBD All box
                            GlobalDeclarations.JctObj(index).AddCostDB(DB, False)
                        Next
                    Next

                End If

                If Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Clear all checkboxes
                    GlobalDeclarations.JctObj(Me.GRD_DBAssignments.RowData(row)).ClearAllCostDBs(False)
                    For Each DB In CostDBs
                        'Check the CBD All box
                        GlobalDeclarations.JctObj(Me.GRD_DBAssignments.RowData(row)).AddCostDB(DB, False)
                    Next

                    For Each index In dependentDesignCaseObjectIndices
                        'Clear all checkboxes
                        GlobalDeclarations.JctObj(index).ClearAllCostDBs(False)
                        For Each DB In CostDBs
                            'Check the CBD All box
                            GlobalDeclarations.JctObj(index).AddCostDB(DB, False)
                        Next
                    Next

                End If

            ' This reads the row's checkboxes, so the grid must already show the new check. When
            ' every cost column is checked, the change is rerouted to dbAssignCBDAll, which
            ' replaces the individual entries with the single "%ALL%" marker. With no cost
            ' databases the loop does not run, checkAll stays True and "%ALL%" is assigned.
            Case dbChangeType.dbAssignCBDCheckSingle
                'Check whether the all checkbox needs checked
                Dim checkAll As Boolean = True
                ' Cost columns start one past the colSelectedCDBs column and span CostDBs.Count
                ' columns. For example, if that column maps to 3 and there are 4 databases,
                ' columns 4 to 7 are read.
                For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                    If Not (GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked) Then checkAll = False
                Next

                If checkAll Then
                    ' The recursive call recomputes the dependents and sets the save flag itself.
                    ' dbAssignCBDAll never recurses, so this is only one level deep.
                    UpdateObjectField(dbChangeType.dbAssignCBDAll, row, col, sEdit, isRangeSet, DBName, localDBIndex)
                Else

                    If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                        If isRangeSet = True Then
                            ' Row 1 of GRD_DBAssignments holds the database name over each column,
                            ' so the name is read from the header of the clicked column.
                            AddRangeSetCostDB(intRowIndex, GRD_DBAssignments.TextMatrix(1, col))
                            Dim rangeName = PipeSizeRange(intRowIndex).Name
                            For i As Integer = 1 To GlobalDeclarations.MaxPipeIndex
                                If GlobalDeclarations.PipeObj(i).PipeSizeRangeName = rangeName Then
                                    GlobalDeclarations.PipeObj(i).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                                End If
                            Next
                        Else
                            ' Checking adds one database without clearing, so existing entries on
                            ' the pipe and its dependents stay.
                            GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                            For Each index In dependentDesignCaseObjectIndices
                                GlobalDeclarations.PipeObj(index).AddCostDB(GRD_DBAssignments.TextMatrix(1, col))
                            Next
                        End If
                    End If

                    If Me.selectedTab = dbObjectTypeEnum.dbCVs Or Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                        ' Pumps and check valves take the name from CostDBs by column position
                        ' rather than from the header. With colSelectedCDBs mapping to 3, column 5
                        ' gives CostDBs(1).
                        GlobalDeclarations.JctObj(nJcts(intRowIndex)).AddCostDB(CostDBs(col - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1), False)
                        For Each index In dependentDesignCaseObjectIndices
                            GlobalDeclarations.JctObj(index).AddCostDB(CostDBs(col - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1), False)
                        Next
                    End If

                    If Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                        GlobalDeclarations.JctObj(Me.GRD_DBAssignments.RowData(row)).AddCostDB(GRD_DBAssignments.TextMatrix(1, col), False)
                        For Each index In dependentDesignCaseObjectIndices
                            GlobalDeclarations.JctObj(index).AddCostDB(GRD_DBAssignments.TextMatrix(1, col), False)
                        Next

                    End If
                End If

            ' Unchecking rebuilds the list from scratch. Everything is cleared, including any
            ' "%ALL%" marker, and each cost column still checked in this row is added back. The
            ' grid must therefore already show the box as unchecked when this runs.
            Case dbChangeType.dbAssignCDBUncheckSingle
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    If isRangeSet = True Then
                        ClearAllRangeSetCostDBs(intRowIndex)
                        Dim rangeName As String = PipeSizeRange(intRowIndex).Name
                        Dim indexlist As New List(Of Integer)
                        For i As Integer = 1 To GlobalDeclarations.MaxPipeIndex
                            If GlobalDeclarations.PipeObj(i).PipeSizeRangeName = rangeName Then
                                indexlist.Add(i)
                                GlobalDeclarations.PipeObj(i).ClearAllCostDBs()
                            End If
                        Next
                        ' Only the checked columns are added back, both to the range and to each
                        ' pipe collected in indexlist.
                        For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then
                                AddRangeSetCostDB(intRowIndex, GRD_DBAssignments.TextMatrix(1, i))
                                For Each index In indexlist
                                    GlobalDeclarations.PipeObj(index).AddCostDB(GRD_DBAssignments.TextMatrix(1, i))
                                Next
                            End If
                        Next
                    Else
                        GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).ClearAllCostDBs()
                        For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then GlobalDeclarations.PipeObj(CommonControls.GetGridCellDataInteger(GRD_DBAssignments, row, 0)).AddCostDB(GRD_DBAssignments.TextMatrix(1, i))
                        Next
                        For Each index In dependentDesignCaseObjectIndices
                            For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                                If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then GlobalDeclarations.PipeObj(index).AddCostDB(GRD_DBAssignments.TextMatrix(1, i))
                            Next
                        Next
                    End If
                End If

                If Me.selectedTab = dbObjectTypeEnum.dbCVs Or Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    Dim refJct As CJctCommon = GlobalDeclarations.JctObj(nJcts(intRowIndex))
                    refJct.ClearAllCostDBs(False)
                    For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                        If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then refJct.AddCostDB(CostDBs(i - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1), False)
                    Next

                    For Each index In dependentDesignCaseObjectIndices
                        Dim ddcRefJct As CJctCommon = GlobalDeclarations.JctObj(index)
                        ddcRefJct.ClearAllCostDBs(False)
                        For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then ddcRefJct.AddCostDB(CostDBs(i - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1), False)
                        Next
                    Next
                End If

                If Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    Dim refJct As CJctCommon = GlobalDeclarations.JctObj(Me.GRD_DBAssignments.RowData(row))
                    refJct.ClearAllCostDBs(False)
                    For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                        If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then refJct.AddCostDB(GRD_DBAssignments.TextMatrix(1, i), False)
                    Next

                    For Each index In dependentDesignCaseObjectIndices
                        Dim ddcRefJct As CJctCommon = GlobalDeclarations.JctObj(index)
                        ddcRefJct.ClearAllCostDBs(False)
                        For i As Integer = GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + 1 To GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then ddcRefJct.AddCostDB(GRD_DBAssignments.TextMatrix(1, i), False)
                        Next
                    Next

                End If

            ' Energy databases apply only on the pump tab. On other tabs nothing changes, but the
            ' save flag is still set.
            Case dbChangeType.dbAssignEDBAll
                If Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    'Clear all checkboxes
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ClearAllCostDBs(True)
                    'Check the CBD All box
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).AddCostDB("%ALL%", True)

                    For Each index In dependentDesignCaseObjectIndices
                        'Clear all checkboxes
                        GlobalDeclarations.JctObj(index).ClearAllCostDBs(True)
                        'Check the CBD All box
                        GlobalDeclarations.JctObj(index).AddCostDB("%ALL%", True)
                    Next

                End If

            Case dbChangeType.dbAssignEDBSelected
                If Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    'Clear all checkboxes
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ClearAllCostDBs(True)
                    For Each eDB In EnergyDBs
                        'Check the EDB box
                        GlobalDeclarations.JctObj(nJcts(intRowIndex)).AddCostDB(eDB, True)
                    Next

                    For Each index In dependentDesignCaseObjectIndices
                        'Clear all checkboxes
                        GlobalDeclarations.JctObj(index).ClearAllCostDBs(True)
                        For Each eDB In EnergyDBs
                            'Check the EDB box
                            GlobalDeclarations.JctObj(index).AddCostDB(eDB, True)
                        Next
                    Next

                End If

            ' The clicked database is added first. If this leaves every energy box checked, the
            ' list is replaced by "%ALL%". With no energy databases the check loop is empty and
            ' "%ALL%" is assigned.
            Case dbChangeType.dbAssignEDBCheckSingle
                If Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    'Add the cost item to the referenced object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).AddCostDB(GRD_DBAssignments.TextMatrix(1, col), True)

                    'Check whether the all checkbox needs checked
                    Dim checkAll As Boolean = True
                    ' Energy columns are located with a fixed 3 rather than
                    ' GetAssignGridObjectColFromGeneralCol, and they follow directly after the
                    ' cost columns. For example, 4 cost and 2 energy databases give columns 8 and
                    ' 9. A change to the cost-column layout must keep this calculation and the
                    ' cost-column one in step.
                    For i As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                        If Not (GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked) Then checkAll = False
                    Next

                    If checkAll Then
                        'Clear all checkboxes
                        GlobalDeclarations.JctObj(nJcts(intRowIndex)).ClearAllCostDBs(True)
                        'Check the CBD All box
                        GlobalDeclarations.JctObj(nJcts(intRowIndex)).AddCostDB("%ALL%", True)
                    End If

                    ' Each dependent gets the same outcome as the parent, either the "%ALL%"
                    ' marker or the single added database.
                    For Each index In dependentDesignCaseObjectIndices
                        If checkAll Then
                            'Clear all checkboxes
                            GlobalDeclarations.JctObj(index).ClearAllCostDBs(True)
                            'Check the CBD All box
                            GlobalDeclarations.JctObj(index).AddCostDB("%ALL%", True)
                        Else
                            'Add the cost item to the referenced object
                            GlobalDeclarations.JctObj(index).AddCostDB(GRD_DBAssignments.TextMatrix(1, col), True)
                        End If
                    Next

                End If

            ' The energy list is rebuilt the same way as an unchecked cost database: cleared, then
            ' every energy column still checked is added back.
            Case dbChangeType.dbAssignEDBUncheckSingle
                If Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    Dim refJct As CJctCommon = GlobalDeclarations.JctObj(nJcts(intRowIndex))
                    refJct.ClearAllCostDBs(True)
                    For i As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                        If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then refJct.AddCostDB(GRD_DBAssignments.TextMatrix(1, i), True)
                    Next

                    For Each index In dependentDesignCaseObjectIndices
                        Dim ddcRefJct As CJctCommon = GlobalDeclarations.JctObj(index)
                        ddcRefJct.ClearAllCostDBs(True)
                        For i As Integer = 3 + CostDBs.Count + 1 To 3 + CostDBs.Count + EnergyDBs.Count
                            If GRD_DBAssignments.GetCellCheck(row, i) = CheckEnum.Checked Then ddcRefJct.AddCostDB(GRD_DBAssignments.TextMatrix(1, i), True)
                        Next
                    Next
                End If

            ' CSng uses the current culture and throws on text that is not a number. The first
            ' conversion is for the selected object, so a bad value changes nothing and the save
            ' flag is not set.
            Case dbChangeType.dbModifyMultMaterial
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    Next
                Else
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial, CSng(sEdit))
                    Next
                End If

            Case dbChangeType.dbModifyMultInstallation
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    Next
                Else
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation, CSng(sEdit))
                    Next
                End If

            Case dbChangeType.dbModifyMultMaintenance
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    Next
                Else
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance, CSng(sEdit))
                    Next
                End If

            ' Pipes pass cost type 0 and pumps pass optobjCostTypeOperation. The junction and
            ' check-valve tabs change nothing for this type.
            Case dbChangeType.dbModifyLosses_or_Operation
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).SetCostMult(0, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).SetCostMult(0, CSng(sEdit))
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbPumps Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeOperation, CSng(sEdit))
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).SetCostMult(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeOperation, CSng(sEdit))
                    Next
                End If

            Case dbChangeType.dbModifyServiceStart
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).ServiceStart = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).ServiceStart = CSng(sEdit)
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).ServiceStart = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceStart = CSng(sEdit)
                    Next
                Else
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ServiceStart = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceStart = CSng(sEdit)
                    Next
                End If

            Case dbChangeType.dbModifyServiceEnd
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).ServiceEnd = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).ServiceEnd = CSng(sEdit)
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).ServiceEnd = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceEnd = CSng(sEdit)
                    Next
                Else
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ServiceEnd = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceEnd = CSng(sEdit)
                    Next
                End If

            ' One edited value is written to both ServiceStart and ServiceEnd.
            Case dbChangeType.dbModifyServiceBoth
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).ServiceStart = CSng(sEdit)
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).ServiceEnd = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).ServiceStart = CSng(sEdit)
                        GlobalDeclarations.PipeObj(index).ServiceEnd = CSng(sEdit)
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).ServiceStart = CSng(sEdit)
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).ServiceEnd = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceStart = CSng(sEdit)
                        GlobalDeclarations.JctObj(index).ServiceEnd = CSng(sEdit)
                    Next
                Else
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ServiceStart = CSng(sEdit)
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ServiceEnd = CSng(sEdit)
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceStart = CSng(sEdit)
                        GlobalDeclarations.JctObj(index).ServiceEnd = CSng(sEdit)
                    Next
                End If

            ' Both ends are set to -9999 and sEdit is not read.
            Case dbChangeType.dbModifyServiceFull
                If Me.selectedTab = dbObjectTypeEnum.dbPipes Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).ServiceStart = -9999
                    GlobalDeclarations.PipeObj(GRD_DBModify.RowData(row)).ServiceEnd = -9999
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.PipeObj(index).ServiceStart = -9999
                        GlobalDeclarations.PipeObj(index).ServiceEnd = -9999
                    Next
                ElseIf Me.selectedTab = dbObjectTypeEnum.dbJcts Then
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).ServiceStart = -9999
                    GlobalDeclarations.JctObj(GRD_DBModify.RowData(row)).ServiceEnd = -9999
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceStart = -9999
                        GlobalDeclarations.JctObj(index).ServiceEnd = -9999
                    Next
                Else
                    'Set the attribute of the selected object
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ServiceStart = -9999
                    GlobalDeclarations.JctObj(nJcts(intRowIndex)).ServiceEnd = -9999
                    'Set the attribute of the objects that are associated with the current object in design cases
                    For Each index In dependentDesignCaseObjectIndices
                        GlobalDeclarations.JctObj(index).ServiceStart = -9999
                        GlobalDeclarations.JctObj(index).ServiceEnd = -9999
                    Next
                End If

            ' This makes no object change, and execution still reaches the save flag.
            Case dbChangeType.dbModifyServicePartial

            Case Else
                ' Unlisted change types leave before the save flag, so only the listed types mark
                ' the model modified.
                Exit Sub

        End Select

        ' Every listed change type reaches this, including those that changed nothing on the
        ' current tab.
        FORMSizingPanel.SetModelSaveFlag()

    End Sub

#End Region

End Class
