' Keeps the profile graph's pipe list (chklst_ProfilePipes) and group grid (GRD_ProfilePipes) in
' step with the profile animation, max/min and steady-state options, and checks every group on
' request. The option handlers share one order of steps. While LoadFlag is False they first record
' which pipes and groups are checked. They then rebuild the list through LoadPipesIntoList and
' SetupProfileGrid when the new option needs it, and re-check the recorded entries that still
' exist. The record must come before the rebuild, which replaces the list contents. Option Strict
' Off lets the late-bound .Value and .RowData reads compare with integers, and most handlers
' finish by calling ValidateMe.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic.CellCheckedSettings
Imports C1.Win.C1FlexGrid.Classic
Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Profile Graphing Functions"

    ''' <summary>
    ''' One handler serves all three animation radio buttons. The Output button gets its own branch;
    ''' the Solver and None buttons share the second one.
    ''' </summary>
    Private Sub opt_ProfileAnimateCheckChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles Opt_ProfileAnimateOutput.CheckedChanged, _
                    opt_ProfileAnimateNone.CheckedChanged, _
                    Opt_ProfileAnimateSolver.CheckedChanged
        ' These arrays are only allocated while LoadFlag is False. The restore steps below run
        ' under the same condition, so they never touch an unallocated array.
        Dim PipeIsChecked() As Boolean
        Dim GroupIsChecked() As Boolean
        Dim I, j As Integer
        lbl_Error.Text = ""

        ' CheckedChanged fires for the button losing its check as well as the one gaining it. Only
        ' the newly checked button gets past here, so the work runs once per switch.
        If Not CType(eventSender, RadioButton).Checked Then Exit Sub
        If eventSender Is Opt_ProfileAnimateOutput Then
            Dim DoneOutput As Boolean = False
            If LoadFlag = False Then
                'Record which pipes were checked
                ReDim PipeIsChecked(MaxPipeIndex)

                With chklst_ProfilePipes
                    For I = 0 To .Items.Count - 1
                        Try
                            ' PipeIndexFromTag turns the item's value into a slot of
                            ' PipeIsChecked. Any exception, such as a slot beyond MaxPipeIndex, is
                            ' swallowed, and that pipe is simply not remembered.
                            PipeIsChecked(PipeIndexFromTag(chklst_ProfilePipes.Items(I).Value)) = .GetItemChecked(I)
                        Catch ex As Exception

                        End Try
                    Next I
                End With

                If WkspGroups.NumGroups > 0 Then
                    ' The array is sized by the group count, and group numbers 1 to NumGroups are
                    ' used directly as indexes.
                    ReDim GroupIsChecked(WkspGroups.NumGroups)
                    With GRD_ProfilePipes
                        ' Row 0 is skipped here and in every grid loop in this file. Column 0
                        ' holds the check box and RowData holds the group number, so a checked row
                        ' 3 with RowData 2 sets GroupIsChecked(2).
                        For I = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, I, 0) = flexChecked Then
                                GroupIsChecked(CType(.RowData(I), Integer)) = True
                            End If
                        Next
                    End With
                End If
            End If

            ' For path type 0 the list is rebuilt when all-station output is off or the list is
            ' empty. For other path types it is rebuilt only when all-station output is off. In
            ' every other case the existing list and its checks stay as they are.
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                If (AllStationsInOutput = False) Or (chklst_ProfilePipes.Items.Count = 0) Then
                    'needs reloaded
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, True)
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            Else
                If AllStationsInOutput = False Then
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, True)
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            End If

            ' If the list holds PipeObj.Length - 1 items, nothing happens. Any other count shows
            ' the warning, which stays visible because nothing in this handler hides lbl_Error
            ' again.
            If chklst_ProfilePipes.Items.Count = PipeObj.Length - 1 Then
            Else
                lbl_Error.Text = "Some Pipes with incomplete data are missing from " & _
                    "the pipe list.  Select 'All station Output' in " & _
                    "Transient Control to display pipes when animating " & _
                    "using the output file."
                lbl_Error.Visible = True
            End If
            ' Recorded checks are restored only when the list was actually rebuilt. Otherwise the
            ' untouched list still holds them.
            If LoadFlag = False And DoneOutput Then
                'reload previously checked pipes from file
                With chklst_ProfilePipes
                    For I = 1 To MaxPipeIndex
                        If PipeIsChecked(I) Then
                            ' The pipe is looked up by PipeObj(I).Number. A negative result means
                            ' it is not in the rebuilt list, and its old check is dropped.
                            j = chklst_ProfilePipes.AFTListGetIndex(PipeObj(I).Number)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next I
                End With

                If WkspGroups.NumGroups > 0 Then
                    With GRD_ProfilePipes
                        For I = 1 To WkspGroups.NumGroups
                            If GroupIsChecked(I) Then
                                For j = 1 To .Rows - 1
                                    ' Several rows can carry the same group number, and each of
                                    ' them is checked again.
                                    If .RowData(j) = I Then _
                                        .Cell(CellPropertySettings.flexcpChecked, j, 0) = flexChecked
                                Next j
                            End If
                        Next I
                    End With
                End If
            End If

            ' Owner-draw mode is set after every Output selection. Items named as incomplete are
            ' set to Indeterminate, which differs from both checked and unchecked.
            CType(chklst_ProfilePipes, CheckedListBox).DrawMode = DrawMode.OwnerDrawFixed
            For I = 0 To chklst_ProfilePipes.Items.Count - 1
                ' String.Contains compares ordinally and case-sensitively; Option Compare Text
                ' does not change it.
                If chklst_ProfilePipes.Items(I).Name.Contains("(Incomplete Data)") Then
                    chklst_ProfilePipes.SetItemCheckState(I, CheckState.Indeterminate)
                End If
            Next

            Me.DirtySet = True
        End If
        ' The Solver and None choices both rebuild the list with the fourth argument False.
        If eventSender Is Me.Opt_ProfileAnimateSolver Or eventSender Is opt_ProfileAnimateNone Then 'solver results in work folder
            ' Any exception inside this Try ends the branch silently. DirtySet and ValidateMe
            ' still run after it.
            Try
                Dim DoneOutput As Boolean = False
                If LoadFlag = False Then
                    ReDim PipeIsChecked(MaxPipeIndex)

                    With chklst_ProfilePipes
                        For I = 0 To .Items.Count - 1
                            Try
                                PipeIsChecked(PipeIndexFromTag(chklst_ProfilePipes.Items(I).Value)) = .GetItemChecked(I)
                            Catch ex As Exception

                            End Try
                        Next I
                    End With
                    ' Unlike the Output branch, this branch tests WkspGroups for Nothing before
                    ' reading NumGroups.
                    If WkspGroups IsNot Nothing Then
                        If WkspGroups.NumGroups > 0 Then
                            ReDim GroupIsChecked(WkspGroups.NumGroups)
                            With GRD_ProfilePipes
                                For I = 1 To .Rows - 1
                                    If .Cell(CellPropertySettings.flexcpChecked, I, 0) = flexChecked Then
                                        GroupIsChecked(CType(.RowData(I), Integer)) = True
                                    End If
                                Next
                            End With
                        End If
                    End If
                End If
                ' Both arms make the same calls, so this branch always rebuilds the list and
                ' DoneOutput is always True here.
                If cmb_ProfilePathType.SelectedIndex = 0 Then
                    'pipe path selected
                    'reload all pipes
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    DoneOutput = True
                Else
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    DoneOutput = True
                End If

                If LoadFlag = False And DoneOutput = True Then
                    'reload previously checked pipes from file
                    With chklst_ProfilePipes
                        For I = 1 To MaxPipeIndex
                            If PipeIsChecked(I) Then
                                j = chklst_ProfilePipes.AFTListGetIndex(PipeObj(I).Number)
                                If j >= 0 Then .SetItemChecked(j, True)
                            End If
                        Next I
                    End With

                    If WkspGroups IsNot Nothing Then
                        If WkspGroups.NumGroups > 0 Then
                            With GRD_ProfilePipes
                                For I = 1 To WkspGroups.NumGroups
                                    If GroupIsChecked(I) Then
                                        For j = 1 To .Rows - 1
                                            If .RowData(j) = I Then _
                                                .Cell(CellPropertySettings.flexcpChecked, j, 0) = flexChecked
                                        Next j
                                    End If
                                Next I
                            End With
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
            Me.DirtySet = True
        End If
        ' Validation runs whichever animation button became checked.
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Handles the max/min event selection. Indexes 1 and 3 run the record, rebuild and restore
    ''' sequence; the other indexes only reach ValidateMe.
    ''' </summary>
    Private Sub cmb_ProfieMaxMin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_ProfileMaxMin.SelectedIndexChanged
        If cmb_ProfileMaxMin.SelectedIndex = 1 Then 'changed to a max event
            Dim DoneOutput As Boolean = False

            Dim PipeIsChecked() As Boolean
            Dim GroupIsChecked() As Boolean
            Dim I, j As Integer
            If LoadFlag = False Then
                'Record which pipes were checked
                ReDim PipeIsChecked(MaxPipeIndex)
                With chklst_ProfilePipes
                    For I = 0 To .Items.Count - 1
                        Try
                            ' The guard skips values outside the array. With MaxPipeIndex 5 the
                            ' array holds indexes 0 to 5, so Length is 6 and an item value of 7 is
                            ' skipped instead of raising an error.
                            If PipeIsChecked.Length > chklst_ProfilePipes.Items(I).Value Then
                                PipeIsChecked(chklst_ProfilePipes.Items(I).Value) = .GetItemChecked(I)
                            End If
                        Catch
                        End Try
                    Next I
                End With
                If WkspGroups.NumGroups > 0 Then
                    ReDim GroupIsChecked(WkspGroups.NumGroups)
                    With GRD_ProfilePipes
                        For I = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, I, 0) = flexChecked Then
                                GroupIsChecked(CType(.RowData(I), Integer)) = True
                            End If
                        Next
                    End With
                End If
            End If
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                ' The rebuild is tied to the Output animation being checked with all-station
                ' output off. For path type 0 an empty list also triggers it.
                If (Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Or chklst_ProfilePipes.Items.Count = 0 Then
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False) 'load all pipes for pipe path
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            Else
                If (Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Then
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False) 'load only complete data pipes
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            End If
            If (LoadFlag = False) And (DoneOutput = True) Then
                'reload previously checked pipes from file
                With chklst_ProfilePipes
                    For I = 1 To MaxPipeIndex
                        If PipeIsChecked(I) Then
                            j = chklst_ProfilePipes.AFTListGetIndex(I)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next I
                End With
                If WkspGroups.NumGroups > 0 Then
                    With GRD_ProfilePipes
                        For I = 1 To WkspGroups.NumGroups
                            If GroupIsChecked(I) Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = I Then _
                                        .Cell(CellPropertySettings.flexcpChecked, j, 0) = flexChecked
                                Next j
                            End If
                        Next I
                    End With
                End If
            End If

        End If


        ' This block runs for index 1 straight after the block above, working from the list state
        ' that block left. Of the two, only this one sets DirtySet.
        If cmb_ProfileMaxMin.SelectedIndex = 1 Then
            Dim DoneOutput As Boolean = False
            Dim PipeIsChecked() As Boolean
            Dim GroupIsChecked() As Boolean
            Dim I, j As Integer
            If LoadFlag = False Then
                'Record which pipes were checked
                ReDim PipeIsChecked(MaxPipeIndex)
                With chklst_ProfilePipes
                    For I = 0 To .Items.Count - 1
                        Try
                            If PipeIsChecked.Length > chklst_ProfilePipes.Items(I).Value Then
                                PipeIsChecked(chklst_ProfilePipes.Items(I).Value) = .GetItemChecked(I)
                            End If
                        Catch
                            'generates a 'no message available' error we don't want to see
                        End Try
                    Next I
                End With
                If WkspGroups.NumGroups > 0 Then
                    ReDim GroupIsChecked(WkspGroups.NumGroups)
                    With GRD_ProfilePipes
                        For I = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, I, 0) = flexChecked Then
                                GroupIsChecked(CType(.RowData(I), Integer)) = True
                            End If
                        Next
                    End With
                End If
            End If
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                If (Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Or chklst_ProfilePipes.Items.Count = 0 Then
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            Else
                'paths are other kind with only complete data pipes
                If (Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Then
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            End If
            If (LoadFlag = False) And (DoneOutput = True) Then
                'reload previously checked pipes from file
                With chklst_ProfilePipes
                    For I = 1 To MaxPipeIndex
                        If PipeIsChecked(I) Then
                            j = chklst_ProfilePipes.AFTListGetIndex(I)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next I
                End With
                If WkspGroups.NumGroups > 0 Then
                    With GRD_ProfilePipes
                        For I = 1 To WkspGroups.NumGroups
                            If GroupIsChecked(I) Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = I Then _
                                        .Cell(CellPropertySettings.flexcpChecked, j, 0) = flexChecked
                                Next j
                            End If
                        Next I
                    End With
                End If
            End If

            Me.DirtySet = True
        End If
        ' Index 3 repeats the sequence without the length guard. An out-of-range value raises an
        ' exception, which the Catch swallows, so that pipe is skipped.
        If cmb_ProfileMaxMin.SelectedIndex = 3 Then 'changed to a min event
            Dim DoneOutput As Boolean = False
            Dim PipeIsChecked() As Boolean
            Dim GroupIsChecked() As Boolean
            Dim I, j As Integer
            If LoadFlag = False Then
                'Record which pipes were checked
                ReDim PipeIsChecked(MaxPipeIndex)
                With chklst_ProfilePipes
                    For I = 0 To .Items.Count - 1
                        Try
                            PipeIsChecked(chklst_ProfilePipes.Items(I).Value) = .GetItemChecked(I)
                        Catch ex As Exception

                        End Try
                    Next I
                End With
                If WkspGroups.NumGroups > 0 Then
                    ReDim GroupIsChecked(WkspGroups.NumGroups)
                    With GRD_ProfilePipes
                        For I = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, I, 0) = flexChecked Then
                                GroupIsChecked(CType(.RowData(I), Integer)) = True
                            End If
                        Next
                    End With
                End If
            End If
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                If (Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Or chklst_ProfilePipes.Items.Count = 0 Then
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            Else
                If (Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Then
                    LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
                    SetupProfileGrid()
                    DoneOutput = True
                End If
            End If
            If (LoadFlag = False) And (DoneOutput = True) Then
                'reload previously checked pipes from file
                With chklst_ProfilePipes
                    For I = 1 To MaxPipeIndex
                        If PipeIsChecked(I) Then
                            j = chklst_ProfilePipes.AFTListGetIndex(I)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next I
                End With
                If WkspGroups.NumGroups > 0 Then
                    With GRD_ProfilePipes
                        For I = 1 To WkspGroups.NumGroups
                            If GroupIsChecked(I) Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = I Then _
                                        .Cell(CellPropertySettings.flexcpChecked, j, 0) = flexChecked
                                Next j
                            End If
                        Next I
                    End With
                End If
            End If

            Me.DirtySet = True
        End If


        ' Validation runs for every index, including those that change nothing else.
        ValidateMe()
    End Sub

    ''' <summary>
    ''' Does nothing unless the steady-state check box is checked.
    ''' </summary>
    Private Sub OPT_ParameterProfile_SteadyState_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If chk_ProfileSteadyState.Checked = False Then Exit Sub

        Dim DoneOutput As Boolean = False

        Dim PipeIsChecked() As Boolean
        Dim GroupIsChecked() As Boolean
        Dim I, j As Integer
        ' The same record, rebuild and restore order as the max/min handler, including the lookup
        ' by pipe index.
        If LoadFlag = False Then
            'Record which pipes were checked
            ReDim PipeIsChecked(MaxPipeIndex)

            With Me.chklst_ProfilePipes
                For I = 0 To .Items.Count - 1
                    Try
                        PipeIsChecked(Me.chklst_ProfilePipes.Items(I).Value) = .GetItemChecked(I)
                    Catch ex As Exception

                    End Try
                Next I
            End With

            If WkspGroups.NumGroups > 0 Then
                ReDim GroupIsChecked(WkspGroups.NumGroups)
                With GRD_ProfilePipes
                    For I = 1 To .Rows - 1
                        If .Cell(CellPropertySettings.flexcpChecked, I, 0) = flexChecked Then
                            GroupIsChecked(CType(.RowData(I), Integer)) = True
                        End If
                    Next
                End With
            End If
        End If
        If Me.cmb_ProfilePathType.SelectedIndex = 0 Then
            ' The rebuild conditions match those of the max/min handler.
            If (Me.Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Or Me.chklst_ProfilePipes.Items.Count = 0 Then
                LoadPipesIntoList(Me.chklst_ProfilePipes, True, True, False)
                SetupProfileGrid()
                DoneOutput = True
            End If
        Else
            If (Me.Opt_ProfileAnimateOutput.Checked And AllStationsInOutput = False) Then
                LoadPipesIntoList(Me.chklst_ProfilePipes, True, True, False)
                SetupProfileGrid()
                DoneOutput = True
            End If
        End If
        If LoadFlag = False And DoneOutput Then
            'reload previously checked pipes from file
            With Me.chklst_ProfilePipes
                For I = 1 To MaxPipeIndex
                    If PipeIsChecked(I) Then
                        j = chklst_ProfilePipes.AFTListGetIndex(I)
                        If j >= 0 Then .SetItemChecked(j, True)
                    End If
                Next I
            End With

            If WkspGroups.NumGroups > 0 Then
                With GRD_ProfilePipes
                    For I = 1 To WkspGroups.NumGroups
                        If GroupIsChecked(I) Then
                            For j = 1 To .Rows - 1
                                If .RowData(j) = I Then _
                                    .Cell(CellPropertySettings.flexcpChecked, j, 0) = flexChecked
                            Next j
                        End If
                    Next I
                End With
            End If
        End If

        ' The Tag is set after the list work, and the form is marked changed. This handler does
        ' not call ValidateMe.
        Me.chk_ProfileSteadyState.Tag = paramValEnum.paramValSteadyState
        Me.DirtySet = True
    End Sub
#End Region

    ''' <summary>
    ''' What "select all" means depends on the path type. Index 0 works on the check list, index 1
    ''' on the group grid, and any other index only validates.
    ''' </summary>
    Private Sub BTN_SelectListProfile_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_ProfilePipesSelectList_All.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            ' The current selections are stored only while the form is not yet dirty. After the
            ' change they are compared against the stored ones, so DirtySet becomes True only if
            ' the selection really changed.
            Case 0
                'Select all objects in the listbox
                If Not Me.DirtySet Then _
                    CommonControls.StoreListSelections(
                        Me.chklst_ProfilePipes, Me.NumSelectedObjects, Me.SelectedObjects)
                ' SelectList does the list update between the store and compare calls.
                SelectList(0, chklst_ProfilePipes, False)
                If Not Me.DirtySet Then _
                    Me.DirtySet =
                        CommonControls.CheckListSelectionChanged(
                            Me.chklst_ProfilePipes, Me.NumSelectedObjects, Me.SelectedObjects)

            ' The same store-then-compare pattern is applied to grid column 0 through the grid
            ' helpers.
            Case 1
                'Select all objects in the FlexGrid
                If Not Me.DirtySet Then _
                    CommonControls.StoreGridSelections(GRD_ProfilePipes, 0,
                        Me.NumSelectedObjects, Me.SelectedObjects, True)
                With GRD_ProfilePipes
                    ' The range form checks column 0 in every row from 1 to Rows - 1 with one
                    ' assignment, leaving row 0 alone.
                    .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = flexChecked
                End With
                If Not Me.DirtySet Then _
                    Me.DirtySet =
                        CommonControls.CheckGridSelectionChanged(GRD_ProfilePipes, 0,
                            Me.NumSelectedObjects, Me.SelectedObjects, True)
        End Select
        ' Validation runs for every path type, whether or not anything was changed.
        ValidateMe()
    End Sub
End Class
