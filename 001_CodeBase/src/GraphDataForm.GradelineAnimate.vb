' Handles the selection buttons and option changes of the profile and gradeline pipe pickers. Each
' picker is either a checked list (path type index 0) or a group grid (index 1) whose column 0
' holds check boxes from row 1 down. Selection handlers snapshot the current picks while DirtySet
' is False, apply the change, then compare against the snapshot, so only a real change raises
' DirtySet, and ValidateMe runs last. The gradeline animation option handler records checked pipes
' by pipe number and checked groups by group number, rebuilds the list and grid, then re-checks
' the same items. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inverts the profile selection in whichever picker cmb_ProfilePathType currently shows.
    ''' </summary>
    Private Sub BTN_SelectListProfile_Invert_Click(sender As Object, e As EventArgs) Handles btn_ProfilePipesSelectList_Invert.Click
        Dim indx As Integer

        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                ' The snapshot is taken only while DirtySet is False. Once the form is dirty, no
                ' comparison is needed, so both the store and the check are skipped.
                If DirtySet = False Then StoreListSelections(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                ' Mode 2 of SelectList is used for Invert. The None, Workspace and Special
                ' handlers pass 1, 3 and 4 for the same list.
                SelectList(2, chklst_ProfilePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If DirtySet = False Then StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                With Me.GRD_ProfilePipes
                    ' Row 0 is the header, so toggling starts at row 1. A checked cell becomes
                    ' unchecked, and every other state becomes checked, because the Else branch
                    ' catches anything not equal to flexChecked.
                    For indx = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, indx, 0, indx, 0) = CellCheckedSettings.flexChecked Then
                            .Cell(CellPropertySettings.flexcpChecked, indx, 0, indx, 0) = CellCheckedSettings.flexUnchecked
                        Else
                            .Cell(CellPropertySettings.flexcpChecked, indx, 0, indx, 0) = CellCheckedSettings.flexChecked
                        End If
                    Next
                End With
                ' Passes the same grid, column 0 and snapshot arrays as the store call above, so
                ' the comparison sees exactly the rows stored before the toggle.
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
        ' Runs on every path, including when SelectedIndex matches neither case and nothing is
        ' changed.
        ValidateMe()
    End Sub
    
    Private Sub BTN_SelectListProfile_None_Click(sender As Object, e As EventArgs) Handles btn_ProfilePipesSelectList_None.Click

        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                SelectList(1, chklst_ProfilePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If DirtySet = False Then StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                With Me.GRD_ProfilePipes
                    ' Clears every data row in one range call covering rows 1 to Rows - 1 of
                    ' column 0.
                    .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
                End With
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
        ValidateMe()
    End Sub
    
    Private Sub BTN_SelectListProfile_Special_Click(sender As Object, e As EventArgs) Handles btn_ProfilePipesSelectList_Special.Click

        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                SelectList(4, chklst_ProfilePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If DirtySet = False Then StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
        ValidateMe()
    End Sub
    

    Private Sub BTN_SelectListProfile_Workspace_Click(sender As Object, e As EventArgs) Handles btn_ProfilePipesSelectList_Workspace.Click

        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If DirtySet = False Then StoreListSelections(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                SelectList(3, chklst_ProfilePipes, False)
                If DirtySet = False Then DirtySet = CheckListSelectionChanged(Me.chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If DirtySet = False Then StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                If DirtySet = False Then DirtySet = CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
        ValidateMe()
    End Sub


    ''' <summary>
    ''' Swaps the gradeline picker between the group grid (index 1) and the pipe list (index 0) and
    ''' shows or hides the list-only buttons to match.
    ''' </summary>
    Private Sub OPT_GradelinePath_MultiplePaths_CheckedChanged(sender As Object, e As EventArgs) Handles cmb_GradelinePathType.SelectedIndexChanged

        If Me.cmb_GradelinePathType.SelectedIndex = 1 Then
            Me.GRD_GradelinePipes.Visible = True
            Me.chklst_GradelinePipes.Visible = False
            Me.btn_GradelineSelectList_Workspace.Visible = False
            Me.btn_GradelineSelectList_Special.Visible = False
            ' Group paths always clear the design alerts box, whatever the analysis type.
            Me.chk_GradelineDesignAlerts.CheckState = CheckState.Unchecked
            ' The grid is rebuilt only when the workspace groups have changed. Otherwise its
            ' existing rows and checks are kept.
            If WkspGroups.Changed = True Then Call Me.SetupGradelineGrid(False)
            ' Marked dirty directly, with no snapshot comparison, because the picker itself has
            ' changed.
            Me.DirtySet = True
        End If

        If Me.cmb_GradelinePathType.SelectedIndex = 0 Then
            Me.GRD_GradelinePipes.Visible = False
            Me.chklst_GradelinePipes.Visible = True
            Me.btn_GradelineSelectList_Workspace.Visible = True
            Me.btn_GradelineSelectList_Special.Visible = True
            ' Design alerts become available only for the two transient analysis types. For any
            ' other type the box is cleared, but its Enabled state is not touched here.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                Me.chk_GradelineDesignAlerts.Enabled = True
            Else
                Me.chk_GradelineDesignAlerts.CheckState = CheckState.Unchecked
            End If
            Me.DirtySet = True
        End If
        ValidateMe()
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both on the button being checked and on the one being unchecked.
    ''' Because only the sender is tested, not its Checked value, a branch also runs when its button
    ''' is cleared. No branch handles OPT_GradelineAnimateNone, so choosing None does work only
    ''' through the button it unchecks.
    ''' </summary>
    Private Sub OPT_ParameterGradelineCheckedChanged(sender As Object, e As EventArgs) Handles OPT_GradelineAnimateSolver.CheckedChanged,
                                                                                         OPT_GradelineAnimateOutput.CheckedChanged,
                                                                                         OPT_GradelineAnimateNone.CheckedChanged

        If sender Is OPT_GradelineAnimateOutput Then
            Dim ReloadFlag As Boolean
            ReloadFlag = False
            Dim indx As Integer
            Dim grp As Integer

            Dim Checked() As Boolean
            Dim GroupChecked() As Boolean
            ' The snapshot arrays are allocated only when LoadFlag is False. The restore step
            ' below is gated on the same flag, so it never reads an unallocated array.
            If LoadFlag = False Then
                ReDim Checked(MaxPipeIndex)
                With Me.chklst_GradelinePipes
                    For indx = 0 To .Items.Count - 1
                        Try
                            ' Checked is indexed by pipe number taken from the item's Value, not
                            ' by list position. For example, pipe 7 checked at position 3 sets
                            ' Checked(7). An item whose Value does not fit the array raises an
                            ' exception that is swallowed, so it is simply not recorded.
                            Checked(chklst_GradelinePipes.Items(indx).Value) = .GetItemChecked(indx)
                        Catch ex As Exception

                        End Try
                    Next
                End With
                If WkspGroups.NumGroups > 0 Then
                    ' Sized by NumGroups. Each checked grid row stores True at its RowData group
                    ' number, so the flag survives a reorder of rows.
                    ReDim GroupChecked(WkspGroups.NumGroups)
                    With Me.GRD_GradelinePipes
                        For grp = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, grp, 0, grp, 0) = CellCheckedSettings.flexChecked Then
                                GroupChecked(.RowData(grp)) = True
                            End If
                        Next
                    End With
                End If
            End If

            If Me.cmb_GradelinePathType.SelectedIndex = 0 Then
                'only load the pipes if theprevious condition wasnt ame or no pipes have been loaded
                If AllStationsInOutput = False Or Me.chklst_GradelinePipes.Items.Count = 0 Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, True)
                    SetupGradelineGrid(True)
                    ReloadFlag = True
                End If
            Else
                ' On group paths, only the all-stations condition decides the reload, and list
                ' emptiness is ignored.
                If Not AllStationsInOutput Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, True)
                    SetupGradelineGrid(True)
                    ReloadFlag = True
                End If
            End If

            ' Restores picks only when a snapshot exists and the list and grid were actually
            ' rebuilt.
            If LoadFlag = False And ReloadFlag = True Then
                With chklst_GradelinePipes
                    For indx = 1 To MaxPipeIndex
                        If Checked(indx) = True Then
                            ' Maps the pipe number back to its new list position. For example, if
                            ' pipe 7 now sits at position 5, position 5 is checked. A negative
                            ' result means the pipe is no longer listed, and it is skipped. Pipe
                            ' number 0 is never restored, because the loop starts at 1.
                            grp = chklst_GradelinePipes.AFTListGetIndex(indx)
                            If grp >= 0 Then .SetItemChecked(grp, True)
                        End If
                    Next
                End With
                If WkspGroups.NumGroups > 0 Then
                    With Me.GRD_GradelinePipes
                        For indx = 1 To WkspGroups.NumGroups
                            If GroupChecked(indx) = True Then
                                For grp = 1 To .Rows - 1
                                    ' Every grid row whose RowData equals the saved group number
                                    ' is re-checked.
                                    If .RowData(grp) = indx Then .Cell(CellPropertySettings.flexcpChecked, grp, 0, grp, 0) = CellCheckedSettings.flexChecked
                                Next
                            End If
                        Next
                    End With
                End If
            End If

            ' Set whether or not a reload happened.
            DirtySet = True
        End If

        ' Same snapshot and restore as the output branch, with a different reload.
        If sender Is OPT_GradelineAnimateSolver Then
            Dim ReloadFlag As Boolean
            ReloadFlag = False
            Dim indx As Integer
            Dim grp As Integer

            Dim Checked() As Boolean
            Dim GroupChecked() As Boolean
            If LoadFlag = False Then
                ReDim Checked(MaxPipeIndex)
                With Me.chklst_GradelinePipes
                    For indx = 0 To .Items.Count - 1
                        Try
                            Checked(chklst_GradelinePipes.Items(indx).Value) = .GetItemChecked(indx)
                        Catch ex As Exception

                        End Try
                    Next
                End With
                If WkspGroups.NumGroups > 0 Then
                    ReDim GroupChecked(WkspGroups.NumGroups)
                    With Me.GRD_GradelinePipes
                        For grp = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, grp, 0, grp, 0) = CellCheckedSettings.flexChecked Then
                                GroupChecked(.RowData(grp)) = True
                            End If
                        Next
                    End With
                End If
            End If

            ' Both arms make the same calls, so the list and grid are always rebuilt here. False
            ' is passed as LoadPipesIntoList's last argument and to SetupGradelineGrid, where the
            ' output branch passes True to both.
            If Me.cmb_ProfilePathType.SelectedIndex = 0 Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                ReloadFlag = True
            Else
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                ReloadFlag = True
            End If

            ' ReloadFlag is always True in this branch, so the restore depends only on LoadFlag.
            If LoadFlag = False And ReloadFlag = True Then
                With chklst_GradelinePipes
                    For indx = 1 To MaxPipeIndex
                        If Checked(indx) = True Then
                            grp = chklst_GradelinePipes.AFTListGetIndex(indx)
                            If grp >= 0 Then .SetItemChecked(grp, True)
                        End If
                    Next
                End With
                If WkspGroups.NumGroups > 0 Then
                    With Me.GRD_GradelinePipes
                        For indx = 1 To WkspGroups.NumGroups
                            If GroupChecked(indx) = True Then
                                For grp = 1 To .Rows - 1
                                    If .RowData(grp) = indx Then .Cell(CellPropertySettings.flexcpChecked, grp, 0, grp, 0) = CellCheckedSettings.flexChecked
                                Next
                            End If
                        Next
                    End With
                End If
            End If
            DirtySet = True
        End If
    End Sub

End Class
