' Keeps the gradeline pipe selection in step with the gradeline options: the pipe checklist (path
' type 0) and the group grid (path type 1). When steady state or a max/min/avg statistic is
' chosen, the list and grid may be rebuilt with LoadPipesIntoList and SetupGradelineGrid. Checked
' pipes are saved by pipe number and checked groups by RowData before the rebuild, then checked
' again afterwards. LoadFlag turns off this save and restore. The selection buttons take a
' snapshot into the shared NumSelectedObjects and SelectedObjects, change the checks, then compare
' against that snapshot, and set DirtySet only when the form was not already dirty.
#Region "Imports"

Imports System.Math
Imports System.Drawing.Color
Imports System.Drawing
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid.Classic.FilterEnum

Imports C1.Win.C1Ribbon
Imports System.Windows.Forms
Imports C1.Win.C1Chart
Imports C1.C1Report
Imports DevExpress.XtraCharts

#End Region

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

#End Region

#Region "Choose pipes and gradeline animate output mapping"

    'steady state check box
    Private Sub OPT_ParameterGradeline_SteadyState_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_GradelineSteadyState.CheckedChanged
        ' Only checking the box rebuilds anything; unchecking returns at once and leaves DirtySet
        ' and validation untouched.
        If chk_GradelineSteadyState.Checked = False Then Exit Sub

        Dim I As Integer
        Dim Index As Integer
        Dim GradelineLoadFlag As Boolean = False
        Dim PipeOnOff() As Boolean = Nothing
        Dim GroupOnOff() As Boolean = Nothing

        ' States are saved only when LoadFlag is False. The restore further down uses the same
        ' test, so PipeOnOff and GroupOnOff are never read while still Nothing.
        If LoadFlag = False Then
            'save list box states
            ReDim PipeOnOff(0 To MaxPipeIndex)
            ' PipeOnOff is indexed by pipe number, not list position. Pipe 7 shown at list row 2
            ' sets PipeOnOff(7), so the check survives any reordering caused by the rebuild.
            For I = 0 To chklst_GradelinePipes.Items.Count - 1
                Try
                    ' An item whose Value falls outside 0..MaxPipeIndex raises here, and the empty
                    ' Catch drops that item's state while the loop goes on to the rest.
                    PipeOnOff(chklst_GradelinePipes.Items(I).Value) = chklst_GradelinePipes.GetItemChecked(I)
                Catch ex As Exception
                    'handle ones that dont exist anymore
                End Try
            Next
            If WkspGroups.NumGroups > 0 Then
                ' Sized to NumGroups + 1 so that RowData values 1 to NumGroups index directly. The
                ' loop starts at row 1 because row 0 of the grid is not a group row.
                ReDim GroupOnOff(0 To WkspGroups.NumGroups)
                For I = 1 To GRD_GradelinePipes.Rows - 1
                    ' Giving the same row and column as both the start and the end of the range
                    ' reads the check state of that one cell.
                    If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, I, 0, I, 0) = CellCheckedSettings.flexChecked Then
                        GroupOnOff(GRD_GradelinePipes.RowData(I)) = True
                    End If
                Next
            End If
        End If
        'Unless this was set with checked changed, re-do the grid
        If cmb_ProfilePathType.SelectedIndex = 0 Then 'pipe list
            ' The pipe list is rebuilt when animated output is chosen and not all stations are in
            ' the output, or when the list is empty. For example, an empty list is rebuilt even
            ' when animated output is off.
            If (OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput) Or (chklst_GradelinePipes.Items.Count = 0) Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                GradelineLoadFlag = True
            End If
        Else 'map selection
            ' In map-selection mode an empty list alone does not trigger a rebuild; only the
            ' animated-output case does.
            If OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                GradelineLoadFlag = True
            End If
        End If

        'if we did the re-do the grid, turn back on the appropriate items
        If LoadFlag = False And GradelineLoadFlag = True Then
            With chklst_GradelinePipes
                'turn back on if checked 
                For I = 1 To MaxPipeIndex
                    ' Pipe numbers start at 1 here, so a saved state at index 0 is never put back.
                    If PipeOnOff(I) = True Then
                        Index = chklst_GradelinePipes.AFTListGetIndex(I)
                        If Index >= 0 Then .SetItemChecked(Index, True)
                    End If
                Next
            End With

            'turn back on the groups - based on "RowData" of group
            If WkspGroups.NumGroups > 0 Then
                With GRD_GradelinePipes
                    ' Each saved group is matched against every grid row by RowData. That costs
                    ' NumGroups times Rows comparisons, but rows in any order still get their
                    ' check back.
                    For I = 1 To WkspGroups.NumGroups
                        If GroupOnOff(I) = True Then
                            For Index = 1 To .Rows - 1
                                If .RowData(Index) = I Then
                                    .Cell(CellPropertySettings.flexcpChecked, Index, 0, Index, 0) = CellCheckedSettings.flexChecked
                                End If
                            Next
                        End If
                    Next
                End With
            End If

        End If

        ' The form is marked dirty on every checked transition, whether or not anything was
        ' rebuilt, and ValidateMe runs afterwards.
        DirtySet = True
        ValidateMe()
    End Sub

    'max, min selection
    Private Sub OPT_ParameterGradeline_Max_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_GradelineMin.CheckedChanged, chk_GradelineMax.CheckedChanged

        ' Handles both the min and max check boxes, and fires on checking and unchecking alike.
        ' The branch is chosen by cmb_ProfileMaxMin.SelectedIndex (2 max, 1 min, 3 avg), not by
        ' which box raised the event. Each branch repeats the save, rebuild and restore steps of
        ' the steady-state handler.
        Dim I As Integer
        Dim Index As Integer
        Dim GradelineLoadFlag As Boolean = False
        Dim PipeOnOff() As Boolean = Nothing
        Dim GroupOnOff() As Boolean = Nothing

        ' Max branch. Its save loop differs from the min and avg branches only by the length guard
        ' below.
        If cmb_ProfileMaxMin.SelectedIndex = 2 Then ' max
            If LoadFlag = False Then
                'save list box states
                ReDim PipeOnOff(0 To MaxPipeIndex)
                For I = 0 To chklst_GradelinePipes.Items.Count - 1
                    Try
                        ' This guard skips pipe numbers past the array instead of relying on the
                        ' Catch. With MaxPipeIndex 10 the array length is 11, so Value 11 is
                        ' skipped and Value 10 is stored.
                        If (PipeOnOff.Length > chklst_GradelinePipes.Items(I).Value) Then PipeOnOff(chklst_GradelinePipes.Items(I).Value) = chklst_GradelinePipes.GetItemChecked(I)
                    Catch ex As Exception
                        'handle ones that dont exist anymore
                    End Try
                Next
                If WkspGroups.NumGroups > 0 Then
                    ReDim GroupOnOff(0 To WkspGroups.NumGroups)
                    For I = 1 To GRD_GradelinePipes.Rows - 1
                        If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, I, 0, I, 0) = CellCheckedSettings.flexChecked Then
                            GroupOnOff(GRD_GradelinePipes.RowData(I)) = True
                        End If
                    Next
                End If
            End If
            'Unless this was set with checked changed, re-do the grid
            If cmb_ProfilePathType.SelectedIndex = 0 Then 'pipe list
                ' Uses the same rebuild rule as the steady-state handler: animated output with not
                ' all stations, or an empty pipe list.
                If (OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput) Or (chklst_GradelinePipes.Items.Count = 0) Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                    SetupGradelineGrid(False)
                    GradelineLoadFlag = True
                End If
            Else 'map selection
                If OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                    SetupGradelineGrid(False)
                    GradelineLoadFlag = True
                End If
            End If

            'if we did the re-do the grid, turn back on the appropriate items
            If LoadFlag = False And GradelineLoadFlag = True Then
                With chklst_GradelinePipes
                    'turn back on if checked 
                    For I = 1 To MaxPipeIndex
                        ' PipeOnOff was allocated above under the same LoadFlag test, so it is
                        ' never Nothing here.
                        If PipeOnOff(I) = True Then
                            Index = chklst_GradelinePipes.AFTListGetIndex(I)
                            If Index >= 0 Then .SetItemChecked(Index, True)
                        End If
                    Next
                End With

                'turn back on the groups - based on "RowData" of group
                If WkspGroups.NumGroups > 0 Then
                    With GRD_GradelinePipes
                        For I = 1 To WkspGroups.NumGroups
                            ' GroupOnOff was allocated only when NumGroups > 0, which the
                            ' enclosing If also requires.
                            If GroupOnOff(I) = True Then
                                For Index = 1 To .Rows - 1
                                    If .RowData(Index) = I Then
                                        .Cell(CellPropertySettings.flexcpChecked, Index, 0, Index, 0) = CellCheckedSettings.flexChecked
                                    End If
                                Next
                            End If
                        Next
                    End With
                End If

            End If
        End If 'max
        ' This line sits outside every index test, so any change to either box marks the form
        ' dirty, including index 0.
        DirtySet = True

        ' Min branch. It has no length guard, so an out-of-range pipe number is dropped by the
        ' Catch instead.
        If cmb_ProfileMaxMin.SelectedIndex = 1 Then 'min
            If LoadFlag = False Then
                'save list box states
                ReDim PipeOnOff(0 To MaxPipeIndex)
                For I = 0 To chklst_GradelinePipes.Items.Count - 1
                    Try
                        PipeOnOff(chklst_GradelinePipes.Items(I).Value) = chklst_GradelinePipes.GetItemChecked(I)
                    Catch ex As Exception
                        'handle ones that dont exist anymore
                    End Try
                Next
                If WkspGroups.NumGroups > 0 Then
                    ReDim GroupOnOff(0 To WkspGroups.NumGroups)
                    For I = 1 To GRD_GradelinePipes.Rows - 1
                        If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, I, 0, I, 0) = CellCheckedSettings.flexChecked Then
                            GroupOnOff(GRD_GradelinePipes.RowData(I)) = True
                        End If
                    Next
                End If
            End If
            'Unless this was set with checked changed, re-do the grid
            If cmb_ProfilePathType.SelectedIndex = 0 Then 'pipe list
                ' Pipe-list mode rebuilds on an empty list as well; map mode below does not.
                If (OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput) Or (chklst_GradelinePipes.Items.Count = 0) Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                    SetupGradelineGrid(False)
                    GradelineLoadFlag = True
                End If
            Else 'map selection
                If OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                    SetupGradelineGrid(False)
                    GradelineLoadFlag = True
                End If
            End If

            'if we did the re-do the grid, turn back on the appropriate items
            If LoadFlag = False And GradelineLoadFlag = True Then
                With chklst_GradelinePipes
                    'turn back on if checked 
                    For I = 1 To MaxPipeIndex
                        If PipeOnOff(I) = True Then
                            Index = chklst_GradelinePipes.AFTListGetIndex(I)
                            If Index >= 0 Then .SetItemChecked(Index, True)
                        End If
                    Next
                End With

                'turn back on the groups - based on "RowData" of group
                If WkspGroups.NumGroups > 0 Then
                    With GRD_GradelinePipes
                        For I = 1 To WkspGroups.NumGroups
                            If GroupOnOff(I) = True Then
                                For Index = 1 To .Rows - 1
                                    If .RowData(Index) = I Then
                                        .Cell(CellPropertySettings.flexcpChecked, Index, 0, Index, 0) = CellCheckedSettings.flexChecked
                                    End If
                                Next
                            End If
                        Next
                    End With
                End If

            End If
            DirtySet = True
        End If 'min

        ' Average branch, handled the same way as min.
        If cmb_ProfileMaxMin.SelectedIndex = 3 Then 'avg
            If LoadFlag = False Then
                'save list box states
                ReDim PipeOnOff(0 To MaxPipeIndex)
                For I = 0 To chklst_GradelinePipes.Items.Count - 1
                    Try
                        ' Out-of-range pipe numbers are dropped by the Catch.
                        PipeOnOff(chklst_GradelinePipes.Items(I).Value) = chklst_GradelinePipes.GetItemChecked(I)
                    Catch ex As Exception
                        'handle ones that dont exist anymore
                    End Try
                Next
                If WkspGroups.NumGroups > 0 Then
                    ReDim GroupOnOff(0 To WkspGroups.NumGroups)
                    For I = 1 To GRD_GradelinePipes.Rows - 1
                        If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, I, 0, I, 0) = CellCheckedSettings.flexChecked Then
                            GroupOnOff(GRD_GradelinePipes.RowData(I)) = True
                        End If
                    Next
                End If
            End If
            'Unless this was set with checked changed, re-do the grid
            If cmb_ProfilePathType.SelectedIndex = 0 Then 'pipe list
                If (OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput) Or (chklst_GradelinePipes.Items.Count = 0) Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                    SetupGradelineGrid(False)
                    GradelineLoadFlag = True
                End If
            Else 'map selection
                If OPT_GradelineAnimateOutput.Checked = True And Not AllStationsInOutput Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                    SetupGradelineGrid(False)
                    GradelineLoadFlag = True
                End If
            End If

            'if we did the re-do the grid, turn back on the appropriate items
            If LoadFlag = False And GradelineLoadFlag = True Then
                With chklst_GradelinePipes
                    'turn back on if checked 
                    For I = 1 To MaxPipeIndex
                        If PipeOnOff(I) = True Then
                            Index = chklst_GradelinePipes.AFTListGetIndex(I)
                            If Index >= 0 Then .SetItemChecked(Index, True)
                        End If
                    Next
                End With

                'turn back on the groups - based on "RowData" of group
                If WkspGroups.NumGroups > 0 Then
                    With GRD_GradelinePipes
                        For I = 1 To WkspGroups.NumGroups
                            If GroupOnOff(I) = True Then
                                For Index = 1 To .Rows - 1
                                    If .RowData(Index) = I Then
                                        .Cell(CellPropertySettings.flexcpChecked, Index, 0, Index, 0) = CellCheckedSettings.flexChecked
                                    End If
                                Next
                            End If
                        Next
                    End With
                End If

            End If
            ' Marks the form dirty for the average selection.
            DirtySet = True
        End If 'avg

    End Sub

#End Region

#Region "Selection Buttons"
    ''' <summary>
    ''' Index 0 acts on the pipe checklist and index 1 on the group grid. The snapshot and the
    ''' comparison are skipped once the form is dirty, so a dirty form stays dirty even if the
    ''' selection is later returned to its old state.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GradelineSelectList_All.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
                ' Across the buttons the list mode codes passed are: All 0, None 1, Invert 2,
                ' Workspace 3, Special 4.
                SelectList(0, chklst_GradelinePipes, False)
                ' The comparison uses the same NumSelectedObjects and SelectedObjects that
                ' StoreListSelections filled just before.
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                ' Column 0 holds the group check boxes, and the final True is passed the same way
                ' to both the store and check calls.
                If DirtySet = False Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
                With GRD_GradelinePipes
                    ' One range assignment checks rows 1 through Rows - 1 in column 0, leaving row
                    ' 0 out.
                    .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexChecked
                End With
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
    End Sub

    ''' <summary>
    ''' Invert flips each pipe or group check, using the same snapshot-then-compare pattern as the
    ''' other buttons.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GradelineSelectList_Invert.Click
        Dim I As Integer

        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
                SelectList(2, chklst_GradelinePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If DirtySet = False Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
                With GRD_GradelinePipes
                    ' Any state other than checked, including unchecked, becomes checked, so
                    ' running this twice does not always restore the original grid.
                    For I = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, I, 0, I, 0) = CellCheckedSettings.flexChecked Then
                            .Cell(CellPropertySettings.flexcpChecked, I, 0, I, 0) = CellCheckedSettings.flexUnchecked
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, I, 0, I, 0) = CellCheckedSettings.flexChecked
                        End If
                    Next
                End With
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
    End Sub

    ''' <summary>
    ''' Clears every check in whichever control the path type selects.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GradelineSelectList_None.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
                SelectList(1, chklst_GradelinePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If DirtySet = False Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
                With GRD_GradelinePipes
                    ' One range assignment unchecks rows 1 through Rows - 1 in column 0.
                    .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
                End With
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
    End Sub

    ''' <summary>
    ''' In list mode this applies mode 4 to the pipe checklist.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GradelineSelectList_Special.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
                SelectList(4, chklst_GradelinePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                ' In grid mode the snapshot is compared right after it is taken, with no change to
                ' the grid between the two calls.
                If DirtySet = False Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
    End Sub

    ''' <summary>
    ''' In list mode this applies mode 3 to the pipe checklist.
    ''' </summary>
    Private Sub BTN_SelectListGradeline_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GradelineSelectList_Workspace.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
                SelectList(3, chklst_GradelinePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_GradelinePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                ' As with the Special button, grid mode stores and then compares with no change to
                ' the grid in between.
                If DirtySet = False Then StoreGridSelections(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_GradelinePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
    End Sub

#End Region


End Class
