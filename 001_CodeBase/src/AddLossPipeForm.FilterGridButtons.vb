' Manages the fitting-loss tab grids of the add-loss form. It filters each category grid by the
' checked data sources and favorites, narrows the valve and other grids to the type chosen in a
' combo, and counts the rows that hold a value. It also clears or deletes entries and totals K
' values. Per-category totals and counts live in mvarTotalCatK and mvarCatCount, indexed 0 to 7.
' Slot 0 belongs to the area change list LST_PipeLosses, and the remaining slots take the grid
' Tag, which matches the category and the tab page index. After a deletion, LoadSummaryData
' rebuilds the summary from that state.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a source filter and a favorites filter from the check boxes of the grid's category
    ''' tab, collapses the grid with them, then reapplies the type combo for the grids that have
    ''' one.
    ''' </summary>
    Private Sub FilterGrid(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)

        ' Runtime errors are skipped only when EXE_Mode is set; otherwise they propagate to the
        ' caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ShowStrings As String
        Dim ShowTypeValue As Integer
        ' Defaults mean no source letters and no favorites filter (-1); both are kept if the Tag
        ' matches none of the cases.
        ShowStrings = ""
        ShowTypeValue = -1

        ' The grid's Tag holds its category enum value, so one routine serves every category grid.
        Select Case LocalGrid.Tag
            Case CAddLoss.addlossCatEnum.addlossCatElbow
                ' Each checked source appends its letter, so checking User and Crane gives a
                ' two-letter string in that order; the set of boxes differs per category, for
                ' example only User and Other for flanges.
                If (CHK_Bend_User.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
                If (CHK_Bend_Crane.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
                If (CHK_Bend_Darby3K.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceDarby3K)
                ' A checked favorites box switches the type argument from -1 to 3.
                If CHK_ShowFavorites_Bend.CheckState = CheckState.Checked Then ShowTypeValue = 3
            Case CAddLoss.addlossCatEnum.addlossCatValve
                If (CHK_Valve_User.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
                If (CHK_Valve_Crane.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
                If (CHK_Valve_Idelchik.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
                If (CHK_Valve_Miller.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
                If (CHK_Valve_Darby3K.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceDarby3K)
                If CHK_ShowFavorites_Valve.CheckState = CheckState.Checked Then ShowTypeValue = 3
            Case CAddLoss.addlossCatEnum.addlossCatChkValve
                If (CHK_CheckValve_User.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
                If (CHK_CheckValve_Crane.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
                If (CHK_CheckValve_Idelchik.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
                If (CHK_CheckValve_Miller.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
                If (CHK_CheckValve_Darby3K.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceDarby3K)
                If CHK_ShowFavorites_CheckValve.CheckState = CheckState.Checked Then ShowTypeValue = 3
            Case CAddLoss.addlossCatEnum.addlossCatOrifice
                If (CHK_Orifice_User.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
                If (CHK_Orifice_Crane.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
                If (CHK_Orifice_Idelchik.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
                If (CHK_Orifice_Miller.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
                If CHK_ShowFavorites_Orifice.CheckState = CheckState.Checked Then ShowTypeValue = 3
            Case CAddLoss.addlossCatEnum.addlossCatEntExit
                If (CHK_Entrance_User.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
                If (CHK_Entrance_Crane.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceCrane)
                If CHK_ShowFavorites_Entrance.CheckState = CheckState.Checked Then ShowTypeValue = 3
            Case CAddLoss.addlossCatEnum.addlossCatOther
                If (CHK_Other_User.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
                If (CHK_Other_Idelchik.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceIdelchik)
                If (CHK_Other_Miller.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceMiller)
                If CHK_ShowFavorites_Other.CheckState = CheckState.Checked Then ShowTypeValue = 3
            Case CAddLoss.addlossCatEnum.addlossCatFlange
                If (CHK_Flange_User.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceUser)
                If (CHK_Flange_Other.CheckState = CheckState.Checked) Then ShowStrings = ShowStrings & AddLossMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceOther)
                If CHK_ShowFavorites_Flange.CheckState = CheckState.Checked Then ShowTypeValue = 3
        End Select

        ' Both filters go to CollapseGridToUsed together; with no source box checked an empty
        ' ShowStrings is passed unchanged.
        CollapseGridToUsed(LocalGrid, 3, 0, ShowStrings, 0, ShowTypeValue)

        ' Valve and other grids also carry a type combo, so its handler is run again to apply the
        ' chosen type on top of the collapsed grid.
        Select Case LocalGrid.Tag
            Case CAddLoss.addlossCatEnum.addlossCatOther
                Call CMB_OtherTypes_SelectedIndexChanged(CMB_OtherTypes, New System.EventArgs())
            Case CAddLoss.addlossCatEnum.addlossCatValve
                Call CMB_ValveTypes_SelectedIndexChanged(CMB_ValveTypes, New System.EventArgs())
        End Select

    End Sub

    ''' <summary>
    ''' Stores in mvarCatCount, at the slot given by the grid Tag, how many grid rows have text in
    ''' column 1.
    ''' </summary>
    Private Sub RecalcCount(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim myIndex As Integer
        myIndex = LocalGrid.Tag
        mvarCatCount(myIndex) = 0
        With LocalGrid
            Dim I As Integer
            ' Row 0 is the header row and is not counted.
            For I = 1 To .Rows - 1
                ' Rows are counted, not quantities: column 1 values "2", "", "5" give a count of
                ' 2.
                If VB.Len(.get_TextMatrix(I, 1)) > 0 Then mvarCatCount(myIndex) = mvarCatCount(myIndex) + 1
            Next I
        End With
    End Sub

    ''' <summary>
    ''' Expands the type rows whose trailing type number equals ShowTypeValue, collapses the other
    ''' type rows, and scrolls to a matching row.
    ''' </summary>
    Private Sub ShowTypesFromCombo(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ShowTypeValue As Integer)
        Dim r As Integer 'Grid row counter
        Dim ScrollRow As Integer 'Row to scroll to
        Dim ThisType As Integer
        ScrollRow = 0
        With LocalGrid
            For r = 1 To .Rows - 1
                ' The order of tests matters: item rows ("i") and any row data containing "s" are
                ' skipped before the "t" test, so such rows keep their current collapsed state.
                If VB.Left(.get_RowData(r), 1) = "i" Then
                    'Skip info rows
                ElseIf InStr(.get_RowData(r), "s") > 0 Then
                    'Skip slip-on flange type strings
                ElseIf VB.Left(.get_RowData(r), 1) = "t" Then 'It's a type line
                    ' A value of 0 expands every type row and leaves ScrollRow at 0, so the grid
                    ' does not scroll.
                    If ShowTypeValue = 0 Then 'Not filtering by type, so show it
                        .set_IsCollapsed(r, False)
                    Else
                        ThisType = CInteger(RightX(.get_RowData(r), 1), False) 'Get the type number string at the end of the rowdata string
                        If ThisType = ShowTypeValue Then
                            .set_IsCollapsed(r, False)
                            ' Later matches overwrite ScrollRow, so with several rows of the
                            ' chosen type the grid scrolls to the last one.
                            ScrollRow = r
                        Else
                            .set_IsCollapsed(r, True)
                        End If
                    End If
                End If
            Next r
        End With
        ' With no matching type row, TopRow is left where it was.
        If ScrollRow > 0 Then LocalGrid.TopRow = ScrollRow
    End Sub

    ''' <summary>
    ''' The valve type chosen in the combo expands that type's rows of the valve grid (value 0
    ''' shows every type).
    ''' </summary>
    Private Sub CMB_ValveTypes_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_ValveTypes.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, for example while the combo is cleared or
        ' refilled, so no filter is applied then.
        If CMB_ValveTypes.SelectedIndex < 0 Then Exit Sub
        ShowTypesFromCombo(GRD_AddLoss_Valves, CMB_ValveTypes.AFTListSelectedValue)
    End Sub

    ''' <summary>
    ''' As CMB_ValveTypes_SelectedIndexChanged, for the other losses grid.
    ''' </summary>
    Private Sub CMB_OtherTypes_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles CMB_OtherTypes.SelectedIndexChanged
        If CMB_OtherTypes.SelectedIndex < 0 Then Exit Sub
        ShowTypesFromCombo(GRD_AddLoss_Others, CMB_OtherTypes.AFTListSelectedValue)
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Cancel.Click
        ' Cancelled is set before closing so code reading it after the form closes sees the
        ' cancel.
        Cancelled = True
        Me.Close()
        ' Returns the tab control to its first page.
        TAB_Losses.SelectedIndex = 0
        FORMMDI.BringToFront()
    End Sub

    Private Sub BTN_Clear_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Clear.Click
        Dim Msg As String
        Dim Ans As Integer
        ' With an empty summary and no additional loss there is nothing to clear, so no prompt is
        ' shown.
        If LST_Summary.AFTList.Count = 0 And Len(TXT_AdditionalLoss.Text) = 0 Then
            'Do Nothing
        Else
            Msg = "Are you sure you want to clear all loss information?"
            Ans = MsgBox(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AFTAppName)
            ' Answering No keeps all entries; only Yes reaches ClearPreviousLists.
            If Ans = MsgBoxResult.No Then Exit Sub
            ClearPreviousLists()
        End If
    End Sub

    ''' <summary>
    ''' The grids of the fitting categories, one a tab.
    ''' </summary>
    Private Function CategoryGrids() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        ' The order of grids matches the order of the total labels set in ClearPreviousLists.
        Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic() {GRD_AddLoss_Bends, GRD_AddLoss_Valves, GRD_AddLoss_CheckValves, GRD_AddLoss_Orifices, GRD_AddLoss_EntranceExits, GRD_AddLoss_Others, GRD_AddLoss_Flanges}
    End Function

    ''' <summary>
    ''' Clears all loss information: the counts and K values of every category grid, the area
    ''' change and summary lists, the additional loss, and the category totals with their labels.
    ''' </summary>
    Private Sub ClearPreviousLists()
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim Ndx As Integer

        If EXE_Mode Then On Error Resume Next

        For Each Grid In CategoryGrids()
            ' A grid with only its header row has no data rows, and the range 1 to Rows - 1 would
            ' be empty.
            If Grid.Rows > 1 Then
                ' Blanks the text of columns 1 and 2 in every data row at once; the header row and
                ' other columns keep their text.
                Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 1, 1, Grid.Rows - 1, 2) = ""
            End If
        Next Grid

        ' Each list gets a paired BindStart and BindEnd with no items added between them.
        LST_PipeLosses.BindStart()
        LST_PipeLosses.BindEnd()
        LST_Summary.BindStart()
        LST_Summary.BindEnd()
        TXT_AdditionalLoss.Text = ""

        ' Eight slots: slot 0 for area changes and slots 1 to 7 for the category grids, so all
        ' totals and counts restart at zero.
        For Ndx = 0 To 7
            mvarTotalCatK(Ndx) = 0
            mvarCatCount(Ndx) = 0
        Next Ndx

        For Each TotalLabel As System.Windows.Forms.Label In New System.Windows.Forms.Label() {LBL_TotalK_Bends, LBL_TotalK_Valves, LBL_TotalK_CheckValves, LBL_TotalK_Orifices, LBL_TotalK_EntranceExits, LBL_TotalK_Others, LBL_TotalK_Flanges}
            ' Zero formats as "0.00" for the category labels, "0.0" for the area change label and
            ' "0.00" with the Fixed format for the total.
            TotalLabel.Text = Format(0, "###0.00")
        Next TotalLabel
        LBL_TotalK_AreaChanges.Text = Format(0, "0.0#")
        LBL_TotalLossFactor.Text = Format(0, "Fixed")

    End Sub

    Private Sub BTN_DeleteSummary_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_DeleteSummary.Click

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The selected summary value encodes its source: values below -9000 are area change
        ' entries, other values 0 or below are left alone, and positive values are fitting item
        ' numbers.
        Dim Ndx As Integer
        Dim r As Integer
        Dim ItemNo As Integer

        'Delete selected item from the summary list, then
        'delete selected item from the appropriate list that allows
        'multiple selections in one category (bends,Others,etc.)
        'Also delete corresponding items from the appropriate LST_PipeLosses list

        ItemNo = LST_Summary.AFTListSelectedValue()

        Dim Ndx2 As Integer
        If ItemNo < -9000 Then
            'Additional loss selected for removal
            Ndx2 = ItemNo - ACStartTag
            ' Entry numbers start one above ACStartTag, so ItemNo = ACStartTag + 3 gives Ndx2 = 3
            ' and removes list index 2.
            LST_PipeLosses.AFTList.RemoveAt(Ndx2 - 1)
            ' Recomputes the area change total and count into slot 0 and updates
            ' LBL_TotalK_AreaChanges.
            CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(0), mvarCatCount(0))
        ElseIf ItemNo < 0 Then
        ElseIf ItemNo = 0 Then
        Else
            ' The item's category number is compared with tab page indexes, so categories and tab
            ' order must stay aligned.
            Ndx = AddLossMgr.AddLossItem(ItemNo).Category
            Select Case Ndx
                Case TAB_Losses.TabPages.IndexOf(TAB_Bends)
                    With GRD_AddLoss_Bends
                        ' Every item row ("i") whose trailing number equals ItemNo is blanked in
                        ' column 1, and the grid's AfterEdit handler is then called with that
                        ' cell, so the same recalculation as a user edit runs; the other tabs
                        ' below repeat this for their own grid.
                        For r = 1 To .Rows - 1
                            If VB.Left(.get_RowData(r), 1) = "i" Then
                                If CInteger(RightX(.get_RowData(r), 1), False) = ItemNo Then
                                    .set_TextMatrix(r, 1, "")
                                    Call GRD_AddLoss_Bends_AfterEdit(GRD_AddLoss_Bends, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                                End If
                            End If
                        Next r
                    End With
                Case TAB_Losses.TabPages.IndexOf(TAB_Valves)
                    With GRD_AddLoss_Valves
                        For r = 1 To .Rows - 1
                            If VB.Left(.get_RowData(r), 1) = "i" Then
                                If CInteger(RightX(.get_RowData(r), 1), False) = ItemNo Then
                                    .set_TextMatrix(r, 1, "")
                                    Call GRD_AddLoss_Valves_AfterEdit(GRD_AddLoss_Valves, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                                End If
                            End If
                        Next r
                    End With
                Case TAB_Losses.TabPages.IndexOf(TAB_CheckValves)
                    With GRD_AddLoss_CheckValves
                        For r = 1 To .Rows - 1
                            If VB.Left(.get_RowData(r), 1) = "i" Then
                                If CInteger(RightX(.get_RowData(r), 1), False) = ItemNo Then
                                    .set_TextMatrix(r, 1, "")
                                    Call GRD_AddLoss_CheckValves_AfterEdit(GRD_AddLoss_CheckValves, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                                End If
                            End If
                        Next r
                    End With
                Case TAB_Losses.TabPages.IndexOf(TAB_Orifices)
                    With GRD_AddLoss_Orifices
                        For r = 1 To .Rows - 1
                            If VB.Left(.get_RowData(r), 1) = "i" Then
                                If CInteger(RightX(.get_RowData(r), 1), False) = ItemNo Then
                                    .set_TextMatrix(r, 1, "")
                                    Call GRD_AddLoss_Orifices_AfterEdit(GRD_AddLoss_Orifices, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                                End If
                            End If
                        Next r
                    End With
                Case TAB_Losses.TabPages.IndexOf(TAB_EntranceExits)
                    With GRD_AddLoss_EntranceExits
                        For r = 1 To .Rows - 1
                            If VB.Left(.get_RowData(r), 1) = "i" Then
                                If CInteger(RightX(.get_RowData(r), 1), False) = ItemNo Then
                                    .set_TextMatrix(r, 1, "")
                                    Call GRD_AddLoss_EntranceExits_AfterEdit(GRD_AddLoss_EntranceExits, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                                End If
                            End If
                        Next r
                    End With
                Case TAB_Losses.TabPages.IndexOf(TAB_Others)
                    With GRD_AddLoss_Others
                        For r = 1 To .Rows - 1
                            If VB.Left(.get_RowData(r), 1) = "i" Then
                                If CInteger(RightX(.get_RowData(r), 1), False) = ItemNo Then
                                    .set_TextMatrix(r, 1, "")
                                    Call GRD_AddLoss_Others_AfterEdit(GRD_AddLoss_Others, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                                End If
                            End If
                        Next r
                    End With
                Case TAB_Losses.TabPages.IndexOf(TAB_Flanges)
                    With GRD_AddLoss_Flanges
                        For r = 1 To .Rows - 1
                            If VB.Left(.get_RowData(r), 1) = "i" Then
                                If CInteger(RightX(.get_RowData(r), 1), False) = ItemNo Then
                                    .set_TextMatrix(r, 1, "")
                                    Call GRD_AddLoss_Flanges_AfterEdit(GRD_AddLoss_Flanges, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                                End If
                            End If
                        Next r
                    End With
            End Select
        End If

        ' The summary is rebuilt in every branch, including the selections that change nothing.
        LoadSummaryData()

    End Sub

    Private Sub BTN_Editor_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Editor.Click
        Dim ThisForm As New AddLossEditForm
        ThisForm.ShowDialog()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_Help.Click
        Call Get_Help(501)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' The entries are transferred before the form closes, while its controls still hold the
        ' values.
        Call TransferAddLoss()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        ' Returns the tab control to its first page.
        TAB_Losses.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Adds the eight category totals and a positive additional loss; for example slot totals 1.5
    ''' and 0.3 with "0.2" typed give 2.0.
    ''' </summary>
    Private Function SumAllCategoryK() As Single

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ndx As Integer
        Dim TotalK As Single

        TotalK = 0
        For Ndx = 0 To 7
            TotalK = TotalK + mvarTotalCatK(Ndx)
        Next Ndx
        ' Zero or negative additional loss text adds nothing to the total.
        If CSingle(TXT_AdditionalLoss.Text, False, False) > 0 Then
            TotalK = TotalK + CSingle(TXT_AdditionalLoss.Text, False, False)
        End If
        SumAllCategoryK = TotalK

    End Function

    ''' <summary>
    ''' Totals quantity times K over every list item, writes it to the label, and returns the total
    ''' and the item count through the ByRef arguments.
    ''' </summary>
    Private Sub CalcTotalKInList(ByRef List1 As AFTListBox, ByRef Label1 As System.Windows.Forms.Label, ByRef TempTotal As Single, ByRef LocalCount As Integer)

        Dim TotalK As Single
        Dim Ndx As Integer

        TotalK = 0
        ' The count is reset here, so an empty list returns 0 items and a 0 total, shown as "0.0".
        LocalCount = 0
        With List1
            For Ndx = 0 To .Items.Count - 1
                ' Two items, quantity 2 with K 0.5 and quantity 1 with K 0.25, give 1.25; the
                ' count is 2 whatever the quantities.
                TotalK = TotalK + GetQuantity(List1, Ndx) * Get_K(List1, Ndx)
                LocalCount = LocalCount + 1
            Next Ndx
        End With
        ' "0.0#" shows one or two decimals: 1.25 gives "1.25" and 1 gives "1.0".
        Label1.Text = Format(TotalK, "0.0#")
        TempTotal = TotalK

    End Sub

End Class
