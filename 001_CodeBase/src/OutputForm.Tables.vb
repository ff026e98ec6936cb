Option Strict Off
Option Explicit On

' The output tables' own jobs: the junction tables, sorting a table and the table in focus.
Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

    ' The table, column and order of the last Sort Table By.
    Private LastSortTable As RENVEVIAGrid
    Private LastSortCol As Integer
    Private LastSortOrder As Integer

    ''' <summary>
    ''' Makes the junction output tables once, GRDLST_JunctionOutput(0) for every junction and entry n
    ''' for the junctions of type n, with the junction table handlers, and names the tags by which the
    ''' pipe and junction tables are told apart.
    ''' </summary>
    Friend Sub SetUpJunctionTables()
        mvarGridTagPipe = "Pipe Output"
        mvarGridTagJct = "Junction Output"
        mvarGridTagPipeHeatTransfer = "Pipe Heat Transfer"
        mvarGridTagPipeTransient = "Pipe Transient"
        mvarGridTagJctTransient = "Junction Transient"
        mvarGridTagPipeMaxMinSummary = "Pipe Transient Max/Min"
        GRD_PipeOutput.Tag = GridTagPipe
        GRD_TransientPipeOutput.Tag = GridTagPipeTransient : GRD_JunctionTransient.Tag = GridTagJctTransient : GRD_TransientPipeMaxMin.Tag = GridTagPipeMaxMinSummary
        If GRDLST_JunctionOutput.Count > 0 Then Exit Sub
        For JctType As Integer = 0 To mvarGridTagJctAll.GetUpperBound(0)
            If JctType > 0 Then mvarGridTagJctAll(JctType) = "Junction Output " & JctType
            Dim Table As New JunctionOutputGrid With {.OutputGridIndex = JctType, .Name = "GRD_JunctionOutput" & JctType, .Visible = False,
                .Font = GRD_JunctionLoss.Font, .BorderStyle = GRD_JunctionLoss.BorderStyle, .Tag = If(JctType = 0, GridTagJct, GridTagJctAll(JctType))}
            AddHandler Table.DoubleClick, AddressOf JunctionOutputGrid_DoubleClick
            AddHandler Table.MouseDown, AddressOf JunctionOutputGrid_MouseDown
            AddHandler Table.MouseUp, AddressOf JunctionOutputGrid_MouseUp
            AddHandler Table.KeyDown, AddressOf JunctionOutputGrid_KeyDown
            AddHandler Table.BeforeCollapse, AddressOf JunctionOutputGrid_BeforeCollapse
            AddHandler Table.AfterDragColumn, AddressOf JunctionOutputGrid_AfterDragColumn
            GRDLST_JunctionOutput.Add(Table)
        Next JctType
    End Sub

    ''' <summary>The output table that has the focus, or the pipe table when none has.</summary>
    Friend Function ActiveTable() As RENVEVIAGrid
        Return FocusedGrid(Me, GRD_PipeOutput)
    End Function

    ''' <summary>
    ''' Sort Table By: sorts the output table in focus by its selected column, ascending, and descending
    ''' when it is sorted by the same column again.
    ''' </summary>
    Friend Sub SortTable()
        Dim Table As RENVEVIAGrid = ActiveTable()
        Dim SortCol As Integer = Table.Col
        If SortCol < 1 Or SortCol >= Table.Cols Or Table.Rows < 3 Then Exit Sub
        Dim SortOrder As Integer = If(Table Is LastSortTable AndAlso SortCol = LastSortCol AndAlso LastSortOrder = 0, 1, 0)
        SortGrid(Table, SortCol, SortOrder, 0, If(Table Is GRD_PipeOutput, 0, 1))
        LastSortTable = Table
        LastSortCol = SortCol
        LastSortOrder = SortOrder
    End Sub

    ''' <summary>
    ''' Sorts every data row of GridData by column SortCol and rebuilds the grid in the new order,
    ''' keeping each row's text, RowData tag and per-cell data together. Row 0 is the header, so
    ''' every work array is sized to Rows and slot 0 is left unused. Magnitude sorting applies only
    ''' when Absolute is -1, the Integer value of True.
    ''' </summary>
    Private Sub SortGrid(ByRef GridData As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal SortCol As Integer, ByVal SortOrder As Integer, ByVal Absolute As Integer, ByVal GridType As Integer)
        'Case Asc Sort Order = 0, Desc = non-zero
        'Absolute: Case non-absolute = 0, Abs> 1

        Dim x As Integer
        Dim Col As Integer
        Dim SortFloatData() As Single
        Dim SortIntegerData() As Integer
        Dim SortStringData() As String
        Dim SortDataString() As String
        Dim SortTagData() As Integer
        Dim TextOnly As Boolean
        Dim TimeWithUnits As Boolean
        Dim NumRows As Integer
        Dim WorkingFormDialog As CancelForm

        Dim CellData(,) As Object
        Dim PipeSlurryIndEnum As Integer
        Dim PipeTransientIND As Integer

        ' If any of these sizes change, the NumRows loops below can run past the end of the
        ' arrays.
        ReDim SortFloatData(GridData.Rows - 1)
        ReDim SortIntegerData(GridData.Rows - 1)
        ReDim SortStringData(GridData.Rows - 1)
        ReDim SortDataString(GridData.Rows - 1)
        ReDim SortTagData(GridData.Rows - 1)
        ReDim CellData(GridData.Rows - 1, GridData.Cols - 1)

        ' The progress form is shown only for grids over 100 rows. Its DialogResult is still
        ' checked after each DoEvents, so Cancel works only while it is visible.
        WorkingFormDialog = New CancelForm 'Create new instance here

        TextOnly = False

        Select Case GridData.Tag
            Case GridTagPipe
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Table by " & COMPDATA.PipeOutputParams(COMPDATA.OutputData.DisplayOrderPipe(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.PipeOutputParams(COMPDATA.OutputData.DisplayOrderPipe(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeTransient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Transient Table by " & COMPDATA.PipeTransOutputParams(COMPDATA.OutputData.DisplayOrderPipeTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.PipeTransOutputParams(COMPDATA.OutputData.DisplayOrderPipeTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagJctTransient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Junction Transient Table by " & COMPDATA.JctTransOutputParams(COMPDATA.OutputData.DisplayOrderJctTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.JctTransOutputParams(COMPDATA.OutputData.DisplayOrderJctTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeHeatTransfer
                ' Behind the results diagram column (column 1 while ShowResultsDiagCol is 1), which
                ' holds no parameter and sorts as empty numbers, leaving the rows in their order.
                If SortCol <= COMPDATA.OutputData.ShowResultsDiagCol Then Exit Select
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Heat Transfer Table by " & COMPDATA.PipeHTOutputParams(COMPDATA.OutputData.DisplayOrderPipeHT(SortCol - COMPDATA.OutputData.ShowResultsDiagCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.PipeHTOutputParams(COMPDATA.OutputData.DisplayOrderPipeHT(SortCol - COMPDATA.OutputData.ShowResultsDiagCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagForceSummary
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Force Summary Table by " & COMPDATA.ForceSumOutputParams(COMPDATA.OutputData.DisplayOrderForceSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.ForceSumOutputParams(COMPDATA.OutputData.DisplayOrderForceSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeSlurry
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Slurry Table by " & COMPDATA.SlurryOutputParams(COMPDATA.OutputData.DisplayOrderSlurry(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.SlurryOutputParams(COMPDATA.OutputData.DisplayOrderSlurry(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeSlurryTransient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Slurry Transient Table by " & COMPDATA.SlurryTransOutputParams(COMPDATA.OutputData.DisplayOrderSlurryTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.SlurryTransOutputParams(COMPDATA.OutputData.DisplayOrderSlurryTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagPipeMaxMinSummary
                ' Each number parameter of the transient list (the table has no columns for the
                ' text ones) takes six adjacent columns: its Max, the Max's Time and Station, then
                ' the same for its Min. Ceiling(SortCol / 6) counts the number parameters, columns
                ' 1 to 6 the first, 7 to 12 the second.
                PipeTransientIND = MaxMinParams()(CInt(Math.Ceiling(SortCol / 6)) - 1)
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Transient Max/Min Table by " & COMPDATA.PipeTransOutputParams(COMPDATA.OutputData.DisplayOrderPipeTrans(PipeTransientIND).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                ' The Station is text, and so is the Time in the clock formats (every time with
                ' the same fields); the Time in the others ("0.5 seconds") sorts by its number.
                If (SortCol - 1) Mod 3 = 2 Or ((SortCol - 1) Mod 3 = 1 And COMPDATA.OutputData.TimeFormatIndex > 0) Then TextOnly = True
                TimeWithUnits = ((SortCol - 1) Mod 3 = 1)
            Case GridTagPipeOptimization
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pipe Optimization Table by " & COMPDATA.PipeOptOutputParams(COMPDATA.OutputData.DisplayOrderPipeOpt(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.PipeOptOutputParams(COMPDATA.OutputData.DisplayOrderPipeOpt(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case GridTagJct
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Junction Table by " & COMPDATA.JctOutputParams(COMPDATA.OutputData.DisplayOrderJct(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.JctOutputParams(COMPDATA.OutputData.DisplayOrderJct(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Pump Summary" 'Pump Output
                ' Behind its results diagram column, as the heat transfer table.
                If SortCol <= COMPDATA.OutputData.ShowResultsDiagCol Then Exit Select
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pump Summary Table by " & COMPDATA.PumpSumOutputParams(COMPDATA.OutputData.DisplayOrderPumpSum(SortCol - COMPDATA.OutputData.ShowResultsDiagCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.PumpSumOutputParams(COMPDATA.OutputData.DisplayOrderPumpSum(SortCol - COMPDATA.OutputData.ShowResultsDiagCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Valve Summary" 'Valve Output
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Valve Summary Table by " & COMPDATA.ValveSumOutputParams(COMPDATA.OutputData.DisplayOrderValveSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.ValveSumOutputParams(COMPDATA.OutputData.DisplayOrderValveSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Tank Summary", "Reservoir Summary" 'Tank & Reservoir Output
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Tank Summary Table by " & COMPDATA.TankSumOutputParams(COMPDATA.OutputData.DisplayOrderTankSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.TankSumOutputParams(COMPDATA.OutputData.DisplayOrderTankSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True

            Case "Heat Exchanger Summary" 'Heat Exchanger
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Heat Exchanger Summary Table by " & COMPDATA.HexSumOutputParams(COMPDATA.OutputData.DisplayOrderHexSum(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.HexSumOutputParams(COMPDATA.OutputData.DisplayOrderHexSum(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Pump Transient" 'Pump Transient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Pump Transient Table by " & COMPDATA.PumpTransSumOutputParams(COMPDATA.OutputData.DisplayOrderPumpTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.PumpTransSumOutputParams(COMPDATA.OutputData.DisplayOrderPumpTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Valve Transient" 'Valve Transient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Valve Transient Table by " & COMPDATA.ValveTransSumOutputParams(COMPDATA.OutputData.DisplayOrderValveTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.ValveTransSumOutputParams(COMPDATA.OutputData.DisplayOrderValveTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case "Tank Transient", "Reservoir Transient" 'Tank & Reservoir Transient
                If (GridData.Rows > 100) Then
                    WorkingFormDialog.LBL_Info.Text = "Sorting Tank Transient Table by " & COMPDATA.TankTransSumOutputParams(COMPDATA.OutputData.DisplayOrderTankTrans(SortCol).ParamID).HeaderNoUnits
                    WorkingFormDialog.Show()
                    WorkingFormDialog.Refresh()
                End If
                If (COMPDATA.TankTransSumOutputParams(COMPDATA.OutputData.DisplayOrderTankTrans(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
            Case Else
                ' A nonzero GridType only reaches a sort here if the tag matches the table tag of
                ' a junction type. Any other junction tag that is not excluded falls through and
                ' sorts numerically, with no progress text.
                If (GridType <> 0) Then 'Junction Table - but not optimization or database source tables
                    If (GridData.Tag <> GridTagJctOptimization) And (GridData.Tag <> GridTagJctDatabaseSource) And
                     (GridData.Tag <> GridTagJctConstraints) Then
                        For PipeSlurryIndEnum = 1 To 29
                            If (Me(PipeSlurryIndEnum) = GridData.Tag) Then
                                If (GridData.Rows > 100) Then
                                    WorkingFormDialog.LBL_Info.Text = "Sorting Junction Table by " & COMPDATA.JctOutputParams(COMPDATA.OutputData.DisplayOrderJct(SortCol).ParamID).HeaderNoUnits
                                    WorkingFormDialog.Show()
                                    WorkingFormDialog.Refresh()
                                End If
                                If (COMPDATA.JctOutputParams(COMPDATA.OutputData.DisplayOrderJct(SortCol).ParamID).TextOnlyOutput) = True Then TextOnly = True
                                Exit For
                            End If
                        Next PipeSlurryIndEnum
                    Else
                        ' Optimization, database source and constraint junction tables are left
                        ' unsorted. The same happens for any unlisted tag when GridType is 0.
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
        End Select

        GridData.Visible = False
        NumRows = GridData.Rows - 1
        ' Clip returns the text of the selected range. The selection must therefore cover columns
        ' 0 to Cols-1 of row x before Clip is read, and the current column moves to SortCol only
        ' after that.
        For x = 1 To NumRows 'First row is header
            ' Starts as the identity map. The sort moves it with the keys, so afterwards
            ' SortIntegerData(x) is the original row now at position x. For example, if row 3
            ' holds the smallest value in an ascending sort, SortIntegerData(1) = 3.
            SortIntegerData(x) = x 'This is the output data mapping array which specifies what was resorted for other operations
            GridData.Row = x
            GridData.RowSel = x
            GridData.Col = 0
            GridData.ColSel = GridData.Cols - 1
            SortTagData(x) = GridData.RowData(x) 'Row Tag
            SortDataString(x) = GridData.Clip
            GridData.Col = SortCol 'Col to be sorted on

            If TextOnly = True Then
                SortStringData(x) = GridData.Text.Trim
            Else
                SortFloatData(x) = CommonNumbers.CSingle(If(TimeWithUnits, GridData.Text.Trim.Split(" "c)(0), GridData.Text), False, False)
                If Absolute = -1 Then
                    SortFloatData(x) = Math.Abs(SortFloatData(x))
                End If
            End If

            ' AddItem restores only text, so each cell's data object is copied here and written
            ' back after the rebuild.
            For Col = 0 To GridData.Cols - 1
                CellData(x, Col) = GridData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, x, Col)
            Next Col

        Next x

        'Give screen time to show the form
        Application.DoEvents()

        If WorkingFormDialog.DialogResult = DialogResult.Cancel Then
            GridData.Visible = True
            WorkingFormDialog.Close()
            Exit Sub
        End If

        ' Only the key array and the index map are passed to the sort. Row text, tags and cell
        ' data are looked up through the map afterwards.
        If TextOnly = True Then
            If SortOrder = 0 Then
                CommonSort.SortStringArrayWithIntegerAscending(SortStringData, SortIntegerData, GridData.Rows - 1)
            Else
                CommonSort.SortStringArrayWithIntegerDescending(SortStringData, SortIntegerData, GridData.Rows - 1)
            End If
        Else
            If SortOrder = 0 Then
                CommonSort.SortSingleArrayWithIntegerAscending(SortFloatData, SortIntegerData, GridData.Rows - 1)
            Else
                CommonSort.SortSingleArrayWithIntegerDescending(SortFloatData, SortIntegerData, GridData.Rows - 1)
            End If

        End If

        'Give screen time to show the form
        Application.DoEvents()

        If WorkingFormDialog.DialogResult = DialogResult.Cancel Then
            GridData.Visible = True
            WorkingFormDialog.Close()
            Exit Sub
        End If

        ' Keeps only the header row. Each AddItem then appends at index x, so RowData(x) and
        ' Cell(x, Col) address the row just added.
        GridData.Rows = 1
        For x = 1 To NumRows
            GridData.AddItem(SortDataString(SortIntegerData(x)))
            GridData.RowData(x) = SortTagData(SortIntegerData(x))
            For Col = 0 To GridData.Cols - 1
                GridData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, x, Col) = CellData(SortIntegerData(x), Col)
            Next Col
            ' With Selected Scenarios, each row in its scenario's colour again (its first cell's data).
            Call SetMSOutputRowColour(GridData, x)
        Next x

        GridData.Visible = True

        'Update the PipeOutputSaveTableStruct Array to reflect resorted data so that the sorted order is available for output reports
        If GridData.Tag IsNot Nothing Then
            ' The same mapping is passed on so that report output keeps the on-screen order.
            ' GridType 0 means the pipe table.
            ' With Selected Scenarios the rows are no longer one for each object.
            If OutputData.MultiScenDisplay <> 1 AndAlso (GridData.Name = Me.GRD_PipeOutput.Name Or GridData.Tag.ToString = "Junction Output") Then 'If table has row bands
                If GridType = 0 Then
                    Call SolveMod.ReOrderMSOutputObj(COMPDATA.objtypesEnum.objtypePipe, SortIntegerData)
                Else
                    Call SolveMod.ReOrderMSOutputObj(COMPDATA.objtypesEnum.objtypeJct, SortIntegerData)
                End If
            End If
        End If

        WorkingFormDialog.Close()

    End Sub

End Class
