' Event handlers and helpers for the pipe's added-loss dialog, which has seven category grids of
' loss items and a list of area change entries. A grid edit passes through BeforeEdit, which
' allows only column 1 (quantity) and column 3 (favorite check), then ValidateEdit, which requires
' a numeric, non-negative quantity, then AfterEdit. AfterEdit recomputes each row's K, stores the
' category total in mvarTotalCatK at the slot given by the grid's Tag, and refreshes the overall
' loss factor label. Area change entries are tab-separated strings; the list selection, quantity
' box and delete button keep one another in step and write totals to slot cataches. The shape and
' type option buttons and the combo boxes recompute the shown area change K and picture, while the
' view buttons, source check boxes and favorite buttons hide or show grid rows through FilterGrid
' and outline levels. Most handlers return at once while LoadFlag is set, so setting controls in
' code during setup runs none of this.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changing the user-source box of the Others tab re-filters only GRD_AddLoss_Others. While
    ''' LoadFlag is set it returns at once, so ticking the box in code during setup does not filter
    ''' a grid still being filled.
    ''' </summary>
    Private Sub CHK_Other_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Other_User.CheckStateChanged

        If LoadFlag = True Then Exit Sub

        FilterGrid(GRD_AddLoss_Others)

        Exit Sub

    End Sub

    ''' <summary>
    ''' The other-source box of the flange tab and CHK_Flange_User below both re-filter the same
    ''' flange grid. Either change runs the whole filter again.
    ''' </summary>
    Private Sub CHK_Flange_Other_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Flange_Other.CheckStateChanged

        If LoadFlag = True Then Exit Sub

        FilterGrid(GRD_AddLoss_Flanges)

        Exit Sub

    End Sub

    Private Sub CHK_Flange_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_Flange_User.CheckStateChanged

        If LoadFlag = True Then Exit Sub

        FilterGrid(GRD_AddLoss_Flanges)

        Exit Sub
    End Sub

    Private Sub BTN_AddLoss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AddLoss.Click
        AddAreaChange()
    End Sub

    ''' <summary>
    ''' Removes the selected area change entry, picks the entry that should be selected next, and
    ''' then recomputes the area change total.
    ''' </summary>
    Private Sub BTN_DeleteLoss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DeleteLoss.Click

        ' Any exception from the removal or reselection is dropped, and the total below is still
        ' recomputed.
        Try
            Dim Index As Integer

            ' The index is saved before removal so the selection can land on the entry that slides
            ' up into the same place.
            Index = LST_PipeLosses.SelectedIndex
            LST_PipeLosses.AFTList.RemoveAt(LST_PipeLosses.SelectedIndex)

            ' For three entries, deleting index 0 leaves two, so index 0 is selected again (the
            ' old second entry). Deleting index 2 leaves two; 2 > 1, so the next branch selects
            ' index 1, the new last entry.
            If Index <= LST_PipeLosses.AFTList.Count - 1 Then
                LST_PipeLosses.SelectedIndex = Index

            ElseIf LST_PipeLosses.AFTList.Count > 0 Then
                LST_PipeLosses.SelectedIndex = LST_PipeLosses.AFTList.Count - 1

            Else
                ' With the list empty nothing can be selected, so deleting and quantity editing
                ' are switched off and the box is cleared.
                BTN_DeleteLoss.Enabled = False

                TXT_EditQuant.Text = ""
                TXT_EditQuant.Enabled = False
                LBL_EditQuant.Enabled = False

            End If
        Catch ex As Exception

        End Try

        ' Recomputes the area change K total and count into slot cataches (0) of mvarTotalCatK and
        ' mvarCatCount and shows the total in its label.
        CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(CategoryEnum.cataches), mvarCatCount(CategoryEnum.cataches))

    End Sub

    ''' <summary>
    ''' Keeps the quantity box an integer from 1 to 99 while an entry is selected, or blank when
    ''' none is, and writes the value into every selected area change entry.
    ''' </summary>
    Private Sub TXT_EditQuant_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_EditQuant.TextChanged

        ' In EXE_Mode, a run-time error in this handler skips to the next statement instead of
        ' stopping it. Otherwise errors are raised as usual.
        If EXE_Mode = True Then
            On Error Resume Next

        End If

        ' The delete button is enabled exactly when an entry is selected. So a value below 1
        ' becomes blank with no selection and "1" with one. For example, "0" with an entry
        ' selected becomes "1".
        If CInteger(TXT_EditQuant.Text, False) < 1 And BTN_DeleteLoss.Enabled = False Then
            TXT_EditQuant.Text = ""
        ElseIf CInteger(TXT_EditQuant.Text, False) < 1 And BTN_DeleteLoss.Enabled = True Then
            TXT_EditQuant.Text = "1"
        Else
            ' A valid value is rewritten in the canonical form returned by ToSTR. Writing Text
            ' here can raise this handler again, and that pass finds the value already in range.
            TXT_EditQuant.Text = ToSTR(CInteger(TXT_EditQuant.Text, False))

        End If
        ' The upper limit is checked after the rewrite above. For example, "150" is first written
        ' back as "150" and then cut to "99".
        If CInteger(TXT_EditQuant.Text, False) > 99 Then TXT_EditQuant.Text = "99"

        ' With no selection the box value goes nowhere. With several entries selected, they all
        ' receive the same quantity.
        If LST_PipeLosses.SelectedItems.Count > 0 Then
            ChngQuantity(LST_PipeLosses, TXT_EditQuant.Text)

            CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(CategoryEnum.cataches), mvarCatCount(CategoryEnum.cataches))

        End If

    End Sub

    ''' <summary>
    ''' Each double click on the list adds one to the quantity. The TextChanged handler then caps it
    ''' at 99 and writes it to the selected entries.
    ''' </summary>
    Private Sub LST_PipeLosses_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_PipeLosses.DoubleClick
        TXT_EditQuant.Text = ToSTR(CInteger(TXT_EditQuant.Text, False) + 1)
    End Sub

    ''' <summary>
    ''' Each grid's AfterEdit hands its own grid and total label to the shared recompute. The grid's
    ''' Tag picks its slot in mvarTotalCatK.
    ''' </summary>
    Private Sub GRD_AddLoss_CheckValves_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_CheckValves.AfterEdit

        AddLoss_Grids_AfterEdit(GRD_AddLoss_CheckValves, LBL_TotalK_CheckValves)

    End Sub

    Private Sub GRD_AddLoss_EntranceExits_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_EntranceExits.AfterEdit

        AddLoss_Grids_AfterEdit(GRD_AddLoss_EntranceExits, LBL_TotalK_EntranceExits)

    End Sub

    Private Sub GRD_AddLoss_Flanges_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Flanges.AfterEdit

        AddLoss_Grids_AfterEdit(GRD_AddLoss_Flanges, LBL_TotalK_Flanges)

    End Sub

    Private Sub GRD_AddLoss_Orifices_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Orifices.AfterEdit

        AddLoss_Grids_AfterEdit(GRD_AddLoss_Orifices, LBL_TotalK_Orifices)

    End Sub

    Private Sub GRD_AddLoss_Others_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Others.AfterEdit

        AddLoss_Grids_AfterEdit(GRD_AddLoss_Others, LBL_TotalK_Others)

    End Sub

    Private Sub GRD_AddLoss_Valves_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Valves.AfterEdit

        AddLoss_Grids_AfterEdit(GRD_AddLoss_Valves, LBL_TotalK_Valves)

    End Sub

    ''' <summary>
    ''' The bend grid's post-edit handler, as for the other category grids.
    ''' </summary>
    Private Sub GRD_AddLoss_Bends_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Bends.AfterEdit

        AddLoss_Grids_AfterEdit(GRD_AddLoss_Bends, LBL_TotalK_Bends)

    End Sub

    ''' <summary>
    ''' Slot of mvarTotalCatK and mvarCatCount that holds the area changes of LST_PipeLosses; the
    ''' grids use the slots of their addlossCatEnum category (their Tag).
    ''' </summary>
    Private Enum CategoryEnum
        cataches = 0
    End Enum

    ''' <summary>
    ''' Recomputes a category grid after an edit, in the same way SetPreviousData fills it: each
    ''' item row with a count shows count times the item's K in column 2 (flow dependent items
    ''' show the special text and add nothing, flanges get no K), the category total goes to
    ''' mvarTotalCatK and its label, and the overall total is shown again.
    ''' </summary>
    Private Sub AddLoss_Grids_AfterEdit(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef LocalLabel_TotalK As System.Windows.Forms.Label)
        ' The K is recomputed for every item row of the grid, not only the edited one, so the
        ' category total is always a fresh sum.
        Dim Row As Integer
        Dim AddLossItemID As Integer
        Dim AddLossCount As Integer
        Dim SectK As Single
        Dim CatTotalK As Single

        ' In EXE_Mode a failing row, such as an unknown item ID, is skipped and the loop goes on.
        If EXE_Mode Then On Error Resume Next

        CatTotalK = 0
        With LocalGrid
            For Row = 1 To .Rows - 1
                ' Only rows whose row data starts with "i" are item rows. Type and subtype heading
                ' rows are left as they are.
                If Strings.Left(CStr(.get_RowData(Row)), 1) = "i" Then
                    ' The item ID comes from the row data through RightX, and the quantity from
                    ' column 1, which is the only numeric column users may edit.
                    AddLossItemID = CInteger(RightX(.get_RowData(Row), 1), False)
                    AddLossCount = CInteger(.get_TextMatrix(Row, 1), False)
                    ' A zero or negative count, or an ID that reads as 0, clears the K cell, so
                    ' removing an item's quantity also removes its shown K.
                    If AddLossItemID > 0 And AddLossCount > 0 Then
                        ' Flow-dependent items get the special output text and a cell data of 0.
                        ' Their K is unknown at this point, so it adds nothing to the total.
                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                            .set_TextMatrix(Row, 2, GetSpecialOutputText(GetSpecialOutputFlags(3, False)))
                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                        ElseIf COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category <> CAddLoss.addlossCatEnum.addlossCatFlange Then
                            ' The item's K for this pipe's diameter is multiplied by the count.
                            ' For an item K of 0.30 and a count of 4, SectK is 1.20, shown as
                            ' "1.20", and 1.2 is added to CatTotalK.
                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0) * AddLossCount
                            .set_TextMatrix(Row, 2, Format(SectK, "###0.00"))
                            ' The numeric K is kept in the cell data beside the formatted text, so
                            ' later reads need not parse the display string.
                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                            CatTotalK = CatTotalK + SectK
                        End If
                    Else
                        .set_TextMatrix(Row, 2, "")
                        .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                    End If
                End If
            Next Row
        End With

        ' The grid's Tag picks its category slot, so each grid must carry its own category value
        ' as its Tag.
        mvarTotalCatK(LocalGrid.Tag) = CatTotalK
        ' The format "###0.00" always shows two decimals. For example, 0.05 is shown as "0.05" and
        ' 12.3 as "12.30".
        LocalLabel_TotalK.Text = Format(CatTotalK, "###0.00")
        RecalcCount(LocalGrid)
        ' mvarTotalCatK is written before SumAllCategoryK runs, so the overall figure is formed
        ' after this grid's slot holds its new total. "Fixed" shows two decimals with at least one
        ' integer digit.
        LBL_TotalLossFactor.Text = Format(SumAllCategoryK(), "Fixed")

    End Sub

    ''' <summary>
    ''' Sets the quantity, the last tab field, of the selected area change entries.
    ''' </summary>
    Private Sub ChngQuantity(ByRef List1 As AFTListBox, ByVal NewQuantity As String)
        ' Entries are matched by GetSelected on each index, so every selected entry in a
        ' multi-select list is changed, not only SelectedIndex.
        Dim Ndx As Integer
        Dim EntryText As String

        With List1
            For Ndx = 0 To .Items.Count - 1
                If .GetSelected(Ndx) Then
                    EntryText = .AFTList(Ndx).Name
                    ' An entry with no tab has no quantity field, so it is left unchanged.
                    If InStrRev(EntryText, vbTab) > 0 Then
                        ' Everything up to and including the last tab is kept, and the new
                        ' quantity replaces the rest. For example, "Contraction<tab>0.45<tab>2"
                        ' with "5" becomes "Contraction<tab>0.45<tab>5".
                        .AFTListChangeNameText(Ndx, Strings.Left(EntryText, InStrRev(EntryText, vbTab)) & NewQuantity)
                    End If
                End If
            Next Ndx
        End With

    End Sub

    ''' <summary>
    ''' The K of an area change entry: the second tab field ("description, K, quantity").
    ''' </summary>
    Private Function Get_K(ByRef List1 As AFTListBox, ByVal Index As Integer) As Single
        Dim Fields() As String

        ' An index of -1, as when nothing is selected, gives K 0 instead of reading the list.
        If Index < 0 Then Return 0
        ' For "Contraction<tab>0.45<tab>2", Fields becomes {"Contraction", "0.45", "2"}, and
        ' Fields(1) gives 0.45.
        Fields = Strings.Split(List1.AFTList.Item(Index).Name, vbTab)
        ' An entry with no tab splits into a single field and gives 0.
        If UBound(Fields) < 1 Then Return 0
        Return CSingle(Fields(1), False, False)

    End Function

    Private Sub GRD_AddLoss_Bends_BackColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRD_AddLoss_Bends.BackColorChanged

    End Sub

    ''' <summary>
    ''' AddLoss_Grids_BeforeEdit fills the tab's item labels and picture for the current row and
    ''' returns GoodCancel by reference. False cancels the edit outright.
    ''' </summary>
    Private Sub GRD_AddLoss_Bends_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Bends.BeforeEdit

        Dim GoodCancel As Boolean

        AddLoss_Grids_BeforeEdit(GRD_AddLoss_Bends, LBL_ItemLoss_Bends, LBL_LossK_Bends, IMG_Component_Bends, GoodCancel)

        If GoodCancel = False Then
            e.Cancel = True
        Else
            ' After that, only column 1 (quantity) and column 3 (favorite check) can be edited.
            ' Every other column, including the computed K in column 2, is refused.
            If e.Col = 1 Then
            ElseIf e.Col = 3 Then
            Else : e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same edit rule as the bend grid: the shared helper decides first, then only columns 1 and 3
    ''' are editable.
    ''' </summary>
    Private Sub GRD_AddLoss_CheckValves_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_CheckValves.BeforeEdit

        Dim GoodCancel As Boolean

        AddLoss_Grids_BeforeEdit(GRD_AddLoss_CheckValves, LBL_ItemLoss_CheckValves, LBL_LossK_CheckValves, IMG_Component_CheckValves, GoodCancel)

        If GoodCancel = False Then
            e.Cancel = True
        Else
            If e.Col = 1 Then
            ElseIf e.Col = 3 Then
            Else : e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same edit rule as the bend grid, for the entrance and exit items.
    ''' </summary>
    Private Sub GRD_AddLoss_EntranceExits_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_EntranceExits.BeforeEdit

        Dim GoodCancel As Boolean

        AddLoss_Grids_BeforeEdit(GRD_AddLoss_EntranceExits, LBL_ItemLoss_EntranceExits, LBL_LossK_EntranceExits, IMG_Component_EntranceExits, GoodCancel)

        If GoodCancel = False Then
            e.Cancel = True
        Else
            If e.Col = 1 Then
            ElseIf e.Col = 3 Then
            Else : e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same edit rule as the bend grid. Flange rows can take a quantity, although AfterEdit gives
    ''' them no K.
    ''' </summary>
    Private Sub GRD_AddLoss_Flanges_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Flanges.BeforeEdit

        Dim GoodCancel As Boolean

        AddLoss_Grids_BeforeEdit(GRD_AddLoss_Flanges, LBL_ItemLoss_Flanges, LBL_LossK_Flanges, IMG_Component_Flanges, GoodCancel)

        If GoodCancel = False Then
            e.Cancel = True
        Else
            If e.Col = 1 Then
            ElseIf e.Col = 3 Then
            Else : e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same edit rule as the bend grid, for the orifice items.
    ''' </summary>
    Private Sub GRD_AddLoss_Orifices_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Orifices.BeforeEdit

        Dim GoodCancel As Boolean

        AddLoss_Grids_BeforeEdit(GRD_AddLoss_Orifices, LBL_ItemLoss_Orifices, LBL_LossK_Orifices, IMG_Component_Orifices, GoodCancel)

        If GoodCancel = False Then
            e.Cancel = True
        Else
            If e.Col = 1 Then
            ElseIf e.Col = 3 Then
            Else : e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same edit rule as the bend grid, for the Others items.
    ''' </summary>
    Private Sub GRD_AddLoss_Others_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Others.BeforeEdit

        Dim GoodCancel As Boolean

        AddLoss_Grids_BeforeEdit(GRD_AddLoss_Others, LBL_ItemLoss_Others, LBL_LossK_Others, IMG_Component_Others, GoodCancel)

        If GoodCancel = False Then
            e.Cancel = True
        Else
            If e.Col = 1 Then
            ElseIf e.Col = 3 Then
            Else : e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same edit rule as the bend grid, for the valve items.
    ''' </summary>
    Private Sub GRD_AddLoss_Valves_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Valves.BeforeEdit

        Dim GoodCancel As Boolean

        AddLoss_Grids_BeforeEdit(GRD_AddLoss_Valves, LBL_ItemLoss_Valves, LBL_LossK_Valves, IMG_Component_Valves, GoodCancel)

        If GoodCancel = False Then
            e.Cancel = True
        Else
            If e.Col = 1 Then
            ElseIf e.Col = 3 Then
            Else : e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks the typed text before the grid accepts it. Cancelling keeps the editor open so the
    ''' user can correct the entry.
    ''' </summary>
    Private Sub GRD_AddLoss_CheckValves_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_CheckValves.ValidateEdit

        Dim msg As String

        With GRD_AddLoss_CheckValves
            ' An emptied cell is stored as "0". AfterEdit then treats the row as having no
            ' quantity and clears its K.
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf IsNumeric(.EditText) = False Then
                msg = "Only real numbers are allowed for the quantity."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            ElseIf CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                msg = "The quantity cannot be negative."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            End If
            ' Reached for an accepted value, including the "0" written for an empty cell.
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Same validation as the check valve grid: empty becomes "0", and non-numeric or negative
    ''' quantities are refused.
    ''' </summary>
    Private Sub GRD_AddLoss_EntranceExits_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_EntranceExits.ValidateEdit

        Dim msg As String

        With GRD_AddLoss_EntranceExits
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf IsNumeric(.EditText) = False Then
                msg = "Only real numbers are allowed for the quantity."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            ElseIf CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                msg = "The quantity cannot be negative."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Same validation as the check valve grid, for the flange quantities.
    ''' </summary>
    Private Sub GRD_AddLoss_Flanges_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Flanges.ValidateEdit

        Dim msg As String

        With GRD_AddLoss_Flanges
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf IsNumeric(.EditText) = False Then
                msg = "Only real numbers are allowed for the quantity."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            ElseIf CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                msg = "The quantity cannot be negative."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Same validation as the check valve grid, for the orifice quantities.
    ''' </summary>
    Private Sub GRD_AddLoss_Orifices_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Orifices.ValidateEdit

        Dim msg As String

        With GRD_AddLoss_Orifices
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf IsNumeric(.EditText) = False Then
                msg = "Only real numbers are allowed for the quantity."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            ElseIf CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                msg = "The quantity cannot be negative."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Same validation as the check valve grid, for the Others quantities.
    ''' </summary>
    Private Sub GRD_AddLoss_Others_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Others.ValidateEdit

        Dim msg As String

        With GRD_AddLoss_Others
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf IsNumeric(.EditText) = False Then
                msg = "Only real numbers are allowed for the quantity."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            ElseIf CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                msg = "The quantity cannot be negative."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Same validation as the check valve grid, for the valve quantities.
    ''' </summary>
    Private Sub GRD_AddLoss_Valves_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Valves.ValidateEdit

        Dim msg As String

        With GRD_AddLoss_Valves
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf IsNumeric(.EditText) = False Then
                msg = "Only real numbers are allowed for the quantity."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            ElseIf CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                msg = "The quantity cannot be negative."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Choosing the abrupt shape switches the source label and turns off the angle choice, because
    ''' an abrupt change has no angle.
    ''' </summary>
    Private Sub OPT_Shape_Abrupt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Shape_Abrupt.CheckedChanged

        If LoadFlag = True Then Exit Sub

        LBL_AreaChangeSource.Text = "Source: Idelchik"

        LBL_AreaChangeAngleHeader.Enabled = False
        CMB_AreaChangeAngle.Enabled = False

        ' BindStart and BindEnd are called with nothing added between them, then the K is
        ' recomputed. CurrentAC_K passes angle 0 for the abrupt shape, so it does not read this
        ' combo.
        CMB_AreaChangeAngle.BindStart()
        CMB_AreaChangeAngle.BindEnd()

        Call CurrentAC_K()

    End Sub

    ''' <summary>
    ''' Choosing the conical shape enables the angle combo and refills it through LoadACAngles
    ''' before recomputing the K, which then reads the angle from the combo text.
    ''' </summary>
    Private Sub OPT_Shape_Conical_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Shape_Conical.CheckedChanged

        If LoadFlag = True Then Exit Sub

        LBL_AreaChangeSource.Text = "Source: Crane"

        LBL_AreaChangeAngleHeader.Enabled = True
        CMB_AreaChangeAngle.Enabled = True

        LoadACAngles()

        Call CurrentAC_K()

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires for the button being unchecked, so only the newly checked type
    ''' button goes on to reload the ratios.
    ''' </summary>
    Private Sub OPT_AreaChangeType_Cont_to_SmallArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AreaChangeType_Cont_to_SmallArea.CheckedChanged
        Dim Txt As String

        If LoadFlag = True Then Exit Sub

        If OPT_AreaChangeType_Cont_to_SmallArea.Checked = False Then Exit Sub

        ' The current ratio text is kept so the same ratio can be chosen again from the list that
        ' LoadACAreaRatio builds for the new type.
        Txt = CMB_AreaChangeAreaRatio.Text

        Call LoadACAreaRatio()

        If Len(Txt) > 0 Then
            ' Setting SelectedIndex raises CMB_AreaChangeAreaRatio_SelectedIndexChanged, which
            ' recomputes the K. The explicit CurrentAC_K call is needed only in the branch with no
            ' prior text.
            CMB_AreaChangeAreaRatio.SelectedIndex = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, Txt, False, False)

            ' If the old ratio is not in the new list, this type falls back to the last ratio in
            ' the list.
            If CMB_AreaChangeAreaRatio.SelectedIndex < 0 Then CMB_AreaChangeAreaRatio.SelectedIndex = CMB_AreaChangeAreaRatio.AFTList.Count - 1

        Else
            Call CurrentAC_K()
        End If

        ' Picture 0 of IML_AreaChange is shown for this type. The other three type buttons use
        ' pictures 1 to 3.
        Call ChangeImage(0, 0)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Same steps as the contraction-to-small-area button, with picture 1.
    ''' </summary>
    Private Sub OPT_AreaChangeType_Exp_to_PipeArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AreaChangeType_Exp_to_PipeArea.CheckedChanged
        Dim Txt As String

        If LoadFlag = True Then Exit Sub

        If OPT_AreaChangeType_Exp_to_PipeArea.Checked = False Then Exit Sub

        Txt = CMB_AreaChangeAreaRatio.Text

        Call LoadACAreaRatio()


        If Len(Txt) > 0 Then
            CMB_AreaChangeAreaRatio.SelectedIndex = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, Txt, False, False)

            ' As for the small-area contraction, an unmatched ratio falls back to the last list
            ' entry.
            If CMB_AreaChangeAreaRatio.SelectedIndex < 0 Then CMB_AreaChangeAreaRatio.SelectedIndex = CMB_AreaChangeAreaRatio.AFTList.Count - 1

        Else
            Call CurrentAC_K()
        End If

        Call ChangeImage(1, 0)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Same steps as the contraction-to-small-area button, with picture 2.
    ''' </summary>
    Private Sub OPT_AreaChangeType_Cont_to_PipeArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AreaChangeType_Cont_to_PipeArea.CheckedChanged
        Dim Txt As String

        If LoadFlag = True Then Exit Sub

        If OPT_AreaChangeType_Cont_to_PipeArea.Checked = False Then Exit Sub

        Txt = CMB_AreaChangeAreaRatio.Text

        Call LoadACAreaRatio()


        If Len(Txt) > 0 Then
            CMB_AreaChangeAreaRatio.SelectedIndex = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, Txt, False, False)

            ' Unlike the two buttons above, an unmatched ratio here falls back to the first list
            ' entry.
            If CMB_AreaChangeAreaRatio.SelectedIndex < 0 Then CMB_AreaChangeAreaRatio.SelectedIndex = 0

        Else
            Call CurrentAC_K()
        End If

        Call ChangeImage(2, 0)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Same steps as the other type buttons, with picture 3.
    ''' </summary>
    Private Sub OPT_AreaChangeType_Exp_to_LargerArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AreaChangeType_Exp_to_LargerArea.CheckedChanged
        Dim Txt As String

        If LoadFlag = True Then Exit Sub

        If OPT_AreaChangeType_Exp_to_LargerArea.Checked = False Then Exit Sub

        Txt = CMB_AreaChangeAreaRatio.Text

        Call LoadACAreaRatio()

        If Len(Txt) > 0 Then
            CMB_AreaChangeAreaRatio.SelectedIndex = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, Txt, False, False)

            ' As for the contraction to pipe area, an unmatched ratio falls back to the first list
            ' entry.
            If CMB_AreaChangeAreaRatio.SelectedIndex < 0 Then CMB_AreaChangeAreaRatio.SelectedIndex = 0

        Else
            Call CurrentAC_K()
        End If

        Call ChangeImage(3, 0)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Double-clicking the area change picture shows the literature reference for the chosen type
    ''' and shape.
    ''' </summary>
    Private Sub IMG_Component_AreaChanges_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IMG_Component_AreaChanges.DoubleClick

        Dim msg As String

        msg = ""

        ' The contraction types of abrupt shape use one reference and the expansion types of
        ' abrupt shape another. Both conical cases use the same reference. If no type or shape is
        ' checked, msg stays empty.
        If (OPT_AreaChangeType_Cont_to_SmallArea.Checked = True Or OPT_AreaChangeType_Cont_to_PipeArea.Checked = True) And OPT_Shape_Abrupt.Checked = True Then
            msg = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceIdelchik, "198")

        ElseIf (OPT_AreaChangeType_Exp_to_PipeArea.Checked = True Or OPT_AreaChangeType_Exp_to_LargerArea.Checked = True) And OPT_Shape_Abrupt.Checked = True Then
            msg = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceIdelchik, "208")

        ElseIf (OPT_AreaChangeType_Cont_to_SmallArea.Checked = True Or OPT_AreaChangeType_Cont_to_PipeArea.Checked = True) And OPT_Shape_Conical.Checked = True Then
            msg = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceCrane, "A-26")

        ElseIf (OPT_AreaChangeType_Exp_to_PipeArea.Checked = True Or OPT_AreaChangeType_Exp_to_LargerArea.Checked = True) And OPT_Shape_Conical.Checked = True Then
            msg = LiteratureText(CAddLoss.addlossSourceEnum.addlossSourceCrane, "A-26")

        End If

        ' An empty message shows no box, so a double click with no matching options does nothing.
        If Len(msg) > 0 Then
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
        End If

    End Sub


    ''' <summary>
    ''' Shows in LBL_LossK_AreaChanges the K of the area change the form describes: the change
    ''' type (FRA_AreaChangeTypes), the area ratio and, for a conical change, its angle (an abrupt
    ''' change passes angle 0). The contraction to pipe area and expansion to larger area are on
    ''' the pipe's velocity, as the pipe takes them: divided by the area ratio squared.
    ''' </summary>
    Private Sub CurrentAC_K()
        ' The angle is an integer. Val reads the leading number of the combo text, so "15 deg"
        ' gives 15, and text with no leading number gives 0.
        Dim Angle As Integer
        Dim K As Single

        If OPT_Shape_Abrupt.Checked Then
            Angle = 0
        Else
            Angle = CInt(Val(CMB_AreaChangeAngle.Text))
        End If

        ' The type is taken from the option frame, the ratio from the combo text, and the angle
        ' from above. Calc_PipeAreaChange_K returns the base K.
        K = Calc_PipeAreaChange_K(GetOption(FRA_AreaChangeTypes, -1), Angle, CSng(Val(CMB_AreaChangeAreaRatio.Text)))
        ' For a type value of 3 or more, the K is divided by the ratio squared. For example, a
        ' base K of 0.50 with ratio 2 becomes 0.50 / 4 = 0.125.
        If GetOption(FRA_AreaChangeTypes, -1) >= 3 Then K = K / CSng(Val(CMB_AreaChangeAreaRatio.Text)) ^ 2
        LBL_LossK_AreaChanges.Text = ToSTR(K)

    End Sub

    ''' <summary>
    ''' Shows picture ImageIndex in a tab's picture box. Image set 0 is the area change pictures
    ''' (IML_AreaChange, one a change type, in IMG_Component_AreaChanges); the form holds no
    ''' pictures for the items of the other tabs, so there (TabPageNumber) the box is hidden, as
    ''' it is when the list has no picture ImageIndex.
    ''' </summary>
    Private Sub ChangeImage(ByVal ImageIndex As Integer, ByVal TabPageNumber As Integer)
        ' Pic is the loop variable over the seven category picture boxes in the array below.
        Dim Pic As System.Windows.Forms.PictureBox

        If TabPageNumber = 0 Then
            ' An index outside IML_AreaChange hides the picture box instead of raising an error,
            ' so a caller can pass -1 to clear it.
            If ImageIndex >= 0 And ImageIndex < IML_AreaChange.Images.Count Then
                IMG_Component_AreaChanges.Image = IML_AreaChange.Images(ImageIndex)
                IMG_Component_AreaChanges.Visible = True
            Else
                IMG_Component_AreaChanges.Visible = False
            End If
        ElseIf TabPageNumber < TAB_Losses.TabPages.Count Then
            For Each Pic In New System.Windows.Forms.PictureBox() {IMG_Component_Bends, IMG_Component_Valves, IMG_Component_CheckValves, IMG_Component_Orifices, IMG_Component_EntranceExits, IMG_Component_Others, IMG_Component_Flanges}
                ' Contains also finds controls nested inside containers on the tab page, so any
                ' category picture on that page is hidden.
                If TAB_Losses.TabPages(TabPageNumber).Contains(Pic) Then Pic.Visible = False
            Next Pic
        End If

    End Sub

    ''' <summary>
    ''' Hides the item rows (outline level ItemLevel) whose source letter (the cell data of
    ''' SourceCol) is not in ShowStrings, and, when FavoriteCol is 0 or more, the items whose check
    ''' box in that column is not checked. Type and subtype rows left with no shown item are hidden
    ''' too. The grid then scrolls to row TopRow.
    ''' </summary>
    Private Sub CollapseGridToUsed(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ItemLevel As Integer, ByVal SourceCol As Integer, ByVal ShowStrings As String, ByVal TopRow As Integer, ByVal FavoriteCol As Integer)
        ' r walks every row, and k scans forward from a heading row to look for a shown item below
        ' it.
        Dim r As Integer
        Dim k As Integer
        Dim Letter As String
        Dim ShowRow As Boolean

        With LocalGrid
            ' Items first.
            For r = 1 To .Rows - 1
                If .RowOutlineLevel(r) = ItemLevel Then
                    ' The source letter is read from the cell data of SourceCol, not from its
                    ' display text.
                    Letter = CStr(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, r, SourceCol))
                    ' InStr finds an empty string at position 1, so the length test is what keeps
                    ' rows with no source letter hidden. For example, with ShowStrings "IC", a row
                    ' with letter "C" is shown and one with "" is hidden.
                    ShowRow = Len(Letter) > 0 And InStr(ShowStrings, Letter) > 0
                    ' The favorite test can only hide a row the source test kept. It never shows a
                    ' row the source test hid.
                    If ShowRow And FavoriteCol >= 0 Then
                        ShowRow = (.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, FavoriteCol) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked)
                    End If
                    .RowHidden(r) = Not ShowRow
                End If
            Next r

            ' Then each type or subtype row: shown when an item below it (up to the next row of its
            ' level or higher) is shown.
            For r = 1 To .Rows - 1
                ' Headings are settled after every item has its final state, so each heading sees
                ' up-to-date item rows below it.
                If .RowOutlineLevel(r) < ItemLevel Then
                    ShowRow = False
                    For k = r + 1 To .Rows - 1
                        ' Reaching a row at the same or a higher outline level ends this heading's
                        ' block, so items of later headings are not counted.
                        If .RowOutlineLevel(k) <= .RowOutlineLevel(r) Then Exit For
                        If .RowOutlineLevel(k) = ItemLevel And Not .RowHidden(k) Then
                            ShowRow = True
                            Exit For
                        End If
                    Next k
                    .RowHidden(r) = Not ShowRow
                End If
            Next r

            ' A TopRow outside the grid's rows is ignored rather than set.
            If TopRow >= 0 And TopRow < .Rows Then .TopRow = TopRow
        End With

    End Sub

    ''' <summary>
    ''' Same validation as the check valve grid, for the bend quantities.
    ''' </summary>
    Private Sub GRD_AddLoss_Bends_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Bends.ValidateEdit

        Dim msg As String

        With GRD_AddLoss_Bends
            If Len(.EditText) = 0 Then
                .EditText = "0"

            ElseIf IsNumeric(.EditText) = False Then
                msg = "Only real numbers are allowed for the quantity."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            ElseIf CSingle(.EditText, False, False) < 0 And e.Col = 1 Then
                msg = "The quantity cannot be negative."
                msg &= " Please enter a new quantity."
                MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub

            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' The category grid on the tab of a control: GRD_AddLoss_ and the last part of the
    ''' control's name (IMG_Component_Bends and OPT_GridShowAll_Bends give GRD_AddLoss_Bends).
    ''' </summary>
    Private Function CategoryGrid(ByVal Ctrl As System.Windows.Forms.Control) As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        ' The grid is found by name anywhere in the form's control tree. For example,
        ' "OPT_GridCollapseToUsed_Valves" gives the suffix after its last underscore, "Valves",
        ' and so GRD_AddLoss_Valves.
        Return CType(Me.Controls.Find("GRD_AddLoss_" & Mid(Ctrl.Name, InStrRev(Ctrl.Name, "_") + 1), True)(0), C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
    End Function

    ''' <summary>
    ''' Shows the literature reference of the item selected in the tab's grid.
    ''' </summary>
    Private Sub IMG_Component_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        IMG_Component_Bends.DoubleClick, _
        IMG_Component_Valves.DoubleClick, _
        IMG_Component_CheckValves.DoubleClick, _
        IMG_Component_Orifices.DoubleClick, _
        IMG_Component_EntranceExits.DoubleClick, _
        IMG_Component_Others.DoubleClick, _
        IMG_Component_Flanges.DoubleClick

        ' The item's source and reference come from its loss item object, not from the grid cells.
        Dim msg As String
        Dim IDNumber As Integer

        With CategoryGrid(CType(sender, System.Windows.Forms.Control))
            ' No current row, or a heading row, has no item, so the double click shows nothing.
            If .Row < 1 Then Exit Sub
            If Strings.Left(CStr(.get_RowData(.Row)), 1) <> "i" Then Exit Sub
            IDNumber = CInteger(RightX(.get_RowData(.Row), 1), False)
        End With
        ' An ID that reads as 0 or less is not looked up in AddLossMgr.
        If IDNumber <= 0 Then Exit Sub

        With COMPDATA.AddLossMgr.AddLossItem(IDNumber)
            msg = LiteratureText(.Source, .Reference)
        End With

        ' Items without literature text produce no message box.
        If Len(msg) > 0 Then
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
        End If

    End Sub

    ''' <summary>
    ''' The grid view buttons of each tab (Tag 0 shows all, 1 only the items given a quantity, 2
    ''' collapses all types), applied over the tab's source filter.
    ''' </summary>
    Private Sub OPT_GridView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        OPT_GridShowAll_Bends.CheckedChanged, _
        OPT_GridShowAll_Valves.CheckedChanged, _
        OPT_GridShowAll_CheckValves.CheckedChanged, _
        OPT_GridShowAll_Orifices.CheckedChanged, _
        OPT_GridShowAll_EntranceExits.CheckedChanged, _
        OPT_GridShowAll_Others.CheckedChanged, _
        OPT_GridShowAll_Flanges.CheckedChanged, _
        OPT_GridCollapseToUsed_Bends.CheckedChanged, _
        OPT_GridCollapseToUsed_Valves.CheckedChanged, _
        OPT_GridCollapseToUsed_CheckValves.CheckedChanged, _
        OPT_GridCollapseToUsed_Orifices.CheckedChanged, _
        OPT_GridCollapseToUsed_EntranceExits.CheckedChanged, _
        OPT_GridCollapseToUsed_Others.CheckedChanged, _
        OPT_GridCollapseToUsed_Flanges.CheckedChanged, _
        OPT_GridCollapseAll_Bends.CheckedChanged, _
        OPT_GridCollapseAll_Valves.CheckedChanged, _
        OPT_GridCollapseAll_CheckValves.CheckedChanged, _
        OPT_GridCollapseAll_Orifices.CheckedChanged, _
        OPT_GridCollapseAll_EntranceExits.CheckedChanged, _
        OPT_GridCollapseAll_Others.CheckedChanged, _
        OPT_GridCollapseAll_Flanges.CheckedChanged

        ' One handler serves all three view buttons of every tab. The sender's name picks the
        ' grid, and its Tag picks the view.
        Dim Opt As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)
        Dim LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim r As Integer
        Dim k As Integer
        Dim ShowRow As Boolean

        If EXE_Mode Then On Error Resume Next
        ' Only the button being checked acts; the one being unchecked raises this event too and
        ' returns here. During setup nothing runs.
        If Not Opt.Checked Or LoadFlag Then Exit Sub

        LocalGrid = CategoryGrid(Opt)
        ' The tab's source filter is applied first, and each view below works on its result.
        FilterGrid(LocalGrid)

        With LocalGrid
            ' CInt(Opt.Tag) requires every view button's Tag to hold 0, 1 or 2. Any other value
            ' leaves the grid as filtered.
            Select Case CInt(Opt.Tag)
                Case 0
                    CommonControls.ExpandEntireGrid(LocalGrid)
                Case 1
                    CommonControls.ExpandEntireGrid(LocalGrid)
                    ' Items with no quantity are hidden, then every type row with no item left.
                    For r = 1 To .Rows - 1
                        ' Item rows with a quantity of 0 or less are hidden. This pass and the
                        ' next only hide rows; they never show rows again.
                        If Strings.Left(CStr(.get_RowData(r)), 1) = "i" And CInteger(.get_TextMatrix(r, 1), False) <= 0 Then .RowHidden(r) = True
                    Next r
                    ' Headings are checked from the bottom up, so a subtype hidden here is already
                    ' hidden when its parent type above is checked.
                    For r = .Rows - 1 To 1 Step -1
                        If Strings.Left(CStr(.get_RowData(r)), 1) <> "i" Then
                            ShowRow = False
                            For k = r + 1 To .Rows - 1
                                ' The scan stops at the next row of the same or a higher outline
                                ' level, the end of this heading's block.
                                If .RowOutlineLevel(k) <= .RowOutlineLevel(r) Then Exit For
                                ' Any shown row, item or subtype, keeps the heading shown.
                                If Not .RowHidden(k) Then
                                    ShowRow = True
                                    Exit For
                                End If
                            Next k
                            If Not ShowRow Then .RowHidden(r) = True
                        End If
                    Next r
                Case 2
                    CommonControls.CollapseEntireGrid(LocalGrid)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' A selected area change shows its quantity for editing; with none the quantity box is off.
    ''' </summary>
    Private Sub LST_PipeLosses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_PipeLosses.SelectedIndexChanged
        ' EntryText is the selected entry's tab-separated text, from which the quantity field is
        ' taken.
        Dim EntryText As String

        ' With no selection, deleting and quantity editing are disabled. The box text is left as
        ' it was.
        If LST_PipeLosses.SelectedIndex < 0 Then
            BTN_DeleteLoss.Enabled = False
            TXT_EditQuant.Enabled = False
            LBL_EditQuant.Enabled = False
            Exit Sub
        End If

        BTN_DeleteLoss.Enabled = True
        TXT_EditQuant.Enabled = True
        LBL_EditQuant.Enabled = True
        EntryText = LST_PipeLosses.AFTList(LST_PipeLosses.SelectedIndex).Name
        ' The text after the last tab is the quantity. For example, "Contraction<tab>0.45<tab>2"
        ' puts "2" in the box. This raises TXT_EditQuant_TextChanged, which writes the same value
        ' back and recomputes the total.
        TXT_EditQuant.Text = Mid(EntryText, InStrRev(EntryText, vbTab) + 1)
    End Sub

    ''' <summary>
    ''' Each new angle recomputes the shown area change K.
    ''' </summary>
    Private Sub CMB_AreaChangeAngle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_AreaChangeAngle.SelectedIndexChanged
        CurrentAC_K()
    End Sub

    ''' <summary>
    ''' Each new ratio recomputes the shown area change K. This includes selections made in code by
    ''' the type option handlers.
    ''' </summary>
    Private Sub CMB_AreaChangeAreaRatio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_AreaChangeAreaRatio.SelectedIndexChanged
        CurrentAC_K()
    End Sub

    ''' <summary>
    ''' Save Favorites: the Favorite column (3) of every category grid goes to the loss items and
    ''' into the user's initialization file.
    ''' </summary>
    Private Sub BTN_SetAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetAsDefault.Click
        ' Grid, r and IDNumber walk every item row of every category grid returned by
        ' CategoryGrids.
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim r As Integer
        Dim IDNumber As Integer

        ' In EXE_Mode, a failing item is skipped and the rest are still saved.
        If EXE_Mode Then On Error Resume Next

        For Each Grid In CategoryGrids()
            For r = 1 To Grid.Rows - 1
                If Strings.Left(CStr(Grid.get_RowData(r)), 1) = "i" Then
                    IDNumber = CInteger(RightX(Grid.get_RowData(r), 1), False)
                    ' Every item row sets IsFavorite, so an unchecked box clears a favorite that
                    ' was saved before.
                    If IDNumber > 0 Then COMPDATA.AddLossMgr.AddLossItem(IDNumber).IsFavorite = (Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 3) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked)
                End If
            Next r
        Next Grid

        ' The favorites are written only after all grids have updated their items.
        Write_INI_FittingAndLossesFavorites()
    End Sub

    ''' <summary>
    ''' Load Favorites: the saved favorites are read again and checked in the Favorite column.
    ''' </summary>
    Private Sub BTN_UserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim r As Integer
        Dim IDNumber As Integer

        If EXE_Mode Then On Error Resume Next

        ' The saved favorites are read back into the loss items first, then copied into column 3
        ' below.
        Read_INI_FittingAndLossesFavorites(1)

        For Each Grid In CategoryGrids()
            For r = 1 To Grid.Rows - 1
                If Strings.Left(CStr(Grid.get_RowData(r)), 1) = "i" Then
                    IDNumber = CInteger(RightX(Grid.get_RowData(r), 1), False)
                    ' Each item row's check is set both ways, so rows checked since the last save
                    ' become unchecked when their item is not a favorite.
                    If IDNumber > 0 Then
                        If COMPDATA.AddLossMgr.AddLossItem(IDNumber).IsFavorite Then
                            Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 3) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                        Else
                            Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 3) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                        End If
                    End If
                End If
            Next r
            ' Each grid is filtered again once its checks are set, so a view that depends on
            ' favorites matches the loaded state.
            FilterGrid(Grid)
        Next Grid
    End Sub

    ''' <summary>
    ''' SetupFormBeforeLoad chose the area change options while LoadFlag held their handlers back,
    ''' so the area ratios and K of the chosen change are filled in here.
    ''' </summary>
    Private Sub AddLossPipeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' LoadACAreaRatio must fill the ratio combo before CurrentAC_K reads its text for the K.
        SetFonts(Me)
        LoadACAreaRatio()
        CurrentAC_K()
    End Sub

    ''' <summary>
    ''' F1 runs the help button's handler. The form sees keys pressed inside its controls only when
    ''' its KeyPreview is on.
    ''' </summary>
    Private Sub AddLossPipeForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
        End If
    End Sub
End Class
