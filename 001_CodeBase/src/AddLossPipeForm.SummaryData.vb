' Builds the Summary list of every additional loss entered on the pipe form, grouped by category.
' LoadDataIntoSummary walks the loss categories. For each category with a nonzero mvarCatCount, it
' reads that category's grid and uses the index stored in each row's RowData to look up the
' matching item in COMPDATA.AddLossMgr. It then appends a tab-separated line of name, K text and
' quantity to LST_Summary. Special losses are copied afterwards by name from LST_PipeLosses.
' mvarCatCount, mvarTotalCatK, the category grids and LST_PipeLosses must already hold current
' data before this runs.
Option Compare Text

Imports System.Windows.Forms
Imports CodeBase.CAddLoss
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    'Calculated-value containers

    Private Sub LoadDataIntoSummary()

        'Load data into the Summary grid to show a summary of all Additional Losses

        Dim k As addlossCatEnum
        ' Index of the loss item in COMPDATA.AddLossMgr, parsed from a grid row's RowData; the
        ' same number becomes that summary line's tag, so each detail row carries the item index
        ' it came from.
        Dim ListIndex As Integer
        Dim i As Integer
        ' Stays False unless an item from the check valve, elbow or valve grids has source
        ' Darby3K; its only use is to set LBL_PlusDynamicLosses at the end.
        Dim IsDynamicLossIncluded As Boolean
        Dim Y As String
        ' Built up for each row as name, tab, K text, tab, quantity text, then indented and added
        ' to the list.
        Dim CATHead As String
        ' Flag handed to CommonNumbers.CInteger; it is reset to False before every call so a
        ' result from an earlier parse does not carry over.
        Dim IsNotText As Boolean
        ' Holds the text that RightX returns from a row's RowData tag, which is then parsed into
        ' ListIndex.
        Dim s As String 'UPGRADE_WARNING: Dim Index was upgraded to ListIndex and has a new u sage. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'

        ' In EXE mode a runtime error below skips to the next statement, so BindEnd, the label and
        ' SetListTabs still run even if one row fails; in other modes the error goes to the caller
        ' and BindEnd is not reached.
        If GlobalMod.EXE_Mode Then On Error Resume Next

        With LST_Summary
            ' Every AFTListAdd call below sits between BindStart and BindEnd, so BindEnd must
            ' stay after the special-loss block.
            .BindStart()
            ' Categories are visited in enum order from elbows up to value 7, which fixes the
            ' order of groups in the list; a category whose mvarCatCount is zero gets no header
            ' and its grid is not read.
            For k = addlossCatEnum.addlossCatElbow To 7
                If mvarCatCount(k) > 0 Then
                    'Create a Header for this particular Additional Loss Category
                    If .AFTList.Count > 0 Then
                        ' A blank line tagged -1 separates groups, but only once something is
                        ' already in the list, so the first header sits at the top with no gap.
                        .AFTListAdd("", -1)
                    End If
                    ' The header text is the manager's category text in upper case, and its tag is
                    ' the negated category value, for example a category of 3 gets tag -3.
                    .AFTListAdd(CommonStrings.ToUpperAFT(COMPDATA.AddLossMgr.GetAddLossCatText(k, 0)), -k)
                    ' Each category reads its own grid, but the per-row steps are the same in all
                    ' seven branches, so a change to the line format has to be repeated in each
                    ' one.
                    Select Case k
                        Case addlossCatEnum.addlossCatChkValve
                            'UPGRADE_WARNING: Couldn't resolve default property of object GRD_AddLoss_CheckValves.Rows. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            For i = 1 To GRD_AddLoss_CheckValves.Rows - 1
                                ' Row 0 is the grid header, so rows start at 1; column 1 holds the
                                ' quantity as text.
                                Y = GRD_AddLoss_CheckValves.TextMatrix(i, 1)
                                IsNotText = False
                                ' Rows whose quantity does not parse to a positive integer are
                                ' left out, so a quantity of 0 never reaches the summary.
                                If CommonNumbers.CInteger(Y, IsNotText) > 0 Then
                                    ' Only rows whose RowData begins with "i" carry an item index;
                                    ' because of Option Compare Text this test also accepts an
                                    ' upper-case "I".
                                    If Strings.Left(CStr(GRD_AddLoss_CheckValves.RowData(i)), 1) = "i" Then
                                        s = CommonStrings.RightX(CStr(GRD_AddLoss_CheckValves.RowData(i)), 1)
                                        IsNotText = False
                                        ' From here ListIndex addresses
                                        ' COMPDATA.AddLossMgr.AddLossItem for the name, K type,
                                        ' category and source lookups below.
                                        ListIndex = CommonNumbers.CInteger(s, IsNotText)

                                        CATHead = COMPDATA.AddLossMgr.AddLossItem(ListIndex).GetDisplayName(2, True)
                                        ' Dynamic-K items and any item of the flange category show
                                        ' the special output text in the K column instead of a
                                        ' number from the grid.
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).IsDynamicK Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        ElseIf COMPDATA.AddLossMgr.AddLossItem(ListIndex).Category = addlossCatEnum.addlossCatFlange Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        Else
                                            ' Otherwise the K column uses the cell's Data in
                                            ' column 2 rather than its displayed text, formatted
                                            ' with two decimals; for example 0.5 shows as 0.50 and
                                            ' 1234.567 as 1234.57.
                                            CATHead = CATHead & vbTab & Format(CDbl(GRD_AddLoss_CheckValves.Cell(CellPropertySettings.flexcpData, i, 2)), "###0.00")
                                        End If
                                        ' The quantity is appended exactly as it is shown in the
                                        ' grid, so with a quantity of 3 the line reads name, tab,
                                        ' K, tab, 3.
                                        CATHead = CATHead & vbTab & GRD_AddLoss_CheckValves.TextMatrix(i, 1)
                                        ' Four leading spaces indent the item under its header,
                                        ' and the tag is the manager index rather than the grid
                                        ' row.
                                        .AFTListAdd("    " & CATHead, ListIndex)
                                        ' A Darby3K source sets the flag that later shows the
                                        ' plus-dynamic-losses label.
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).Source = addlossSourceEnum.addlossSourceDarby3K Then
                                            IsDynamicLossIncluded = True
                                        End If
                                    End If
                                End If
                            Next
                        ' Elbow rows go through the same steps as check valves, including the
                        ' Darby3K check.
                        Case addlossCatEnum.addlossCatElbow
                            'UPGRADE_WARNING: Couldn't resolve default property of object GRD_AddLoss_Bends.Rows. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            For i = 1 To GRD_AddLoss_Bends.Rows - 1
                                Y = GRD_AddLoss_Bends.TextMatrix(i, 1)
                                IsNotText = False
                                If CommonNumbers.CInteger(Y, IsNotText) > 0 Then
                                    ' Rows without the "i" tag are skipped even when their
                                    ' quantity is positive.
                                    If Strings.Left(CStr(GRD_AddLoss_Bends.RowData(i)), 1) = "i" Then
                                        s = CommonStrings.RightX(CStr(GRD_AddLoss_Bends.RowData(i)), 1)
                                        IsNotText = False
                                        ListIndex = CommonNumbers.CInteger(s, IsNotText)

                                        CATHead = COMPDATA.AddLossMgr.AddLossItem(ListIndex).GetDisplayName(2, True)
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).IsDynamicK Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        ElseIf COMPDATA.AddLossMgr.AddLossItem(ListIndex).Category = addlossCatEnum.addlossCatFlange Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        Else
                                            ' Column 2 Data goes through CDbl, so a non-numeric
                                            ' value raises an error; in EXE mode this whole
                                            ' assignment is then skipped and the line goes out
                                            ' without its K column.
                                            CATHead = CATHead & vbTab & Format(CDbl(GRD_AddLoss_Bends.Cell(CellPropertySettings.flexcpData, i, 2)), "###0.00")
                                        End If
                                        CATHead = CATHead & vbTab & GRD_AddLoss_Bends.TextMatrix(i, 1)
                                        .AFTListAdd("    " & CATHead, ListIndex)
                                        ' Darby3K is checked here as for check valves; the
                                        ' entrance/exit, flange, orifice and other branches below
                                        ' do not check it.
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).Source = addlossSourceEnum.addlossSourceDarby3K Then
                                            IsDynamicLossIncluded = True
                                        End If
                                    End If
                                End If
                            Next
                        ' Entrance and exit rows are listed the same way but never set the
                        ' dynamic-loss flag.
                        Case addlossCatEnum.addlossCatEntExit
                            'UPGRADE_WARNING: Couldn't resolve default property of object GRD_AddLoss_EntranceExits.Rows. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            For i = 1 To GRD_AddLoss_EntranceExits.Rows - 1
                                Y = GRD_AddLoss_EntranceExits.TextMatrix(i, 1)
                                IsNotText = False
                                If CommonNumbers.CInteger(Y, IsNotText) > 0 Then
                                    If Strings.Left(CStr(GRD_AddLoss_EntranceExits.RowData(i)), 1) = "i" Then
                                        s = CommonStrings.RightX(CStr(GRD_AddLoss_EntranceExits.RowData(i)), 1)
                                        IsNotText = False
                                        ListIndex = CommonNumbers.CInteger(s, IsNotText)

                                        CATHead = COMPDATA.AddLossMgr.AddLossItem(ListIndex).GetDisplayName(2, True)
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).IsDynamicK Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        ElseIf COMPDATA.AddLossMgr.AddLossItem(ListIndex).Category = addlossCatEnum.addlossCatFlange Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        Else
                                            CATHead = CATHead & vbTab & Format(CDbl(GRD_AddLoss_EntranceExits.Cell(CellPropertySettings.flexcpData, i, 2)), "###0.00")
                                        End If
                                        CATHead = CATHead & vbTab & GRD_AddLoss_EntranceExits.TextMatrix(i, 1)
                                        .AFTListAdd("    " & CATHead, ListIndex)
                                    End If
                                End If
                            Next
                        ' For rows here whose manager item has the flange category, the K column
                        ' gets the special output text; column 2 is used only for an item of
                        ' another category that is not dynamic K.
                        Case addlossCatEnum.addlossCatFlange
                            'UPGRADE_WARNING: Couldn't resolve default property of object GRD_AddLoss_Flanges.Rows. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            For i = 1 To GRD_AddLoss_Flanges.Rows - 1
                                Y = GRD_AddLoss_Flanges.TextMatrix(i, 1)
                                IsNotText = False
                                If CommonNumbers.CInteger(Y, IsNotText) > 0 Then
                                    If Strings.Left(CStr(GRD_AddLoss_Flanges.RowData(i)), 1) = "i" Then
                                        s = CommonStrings.RightX(CStr(GRD_AddLoss_Flanges.RowData(i)), 1)
                                        IsNotText = False
                                        ListIndex = CommonNumbers.CInteger(s, IsNotText)

                                        CATHead = COMPDATA.AddLossMgr.AddLossItem(ListIndex).GetDisplayName(2, True)
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).IsDynamicK Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        ElseIf COMPDATA.AddLossMgr.AddLossItem(ListIndex).Category = addlossCatEnum.addlossCatFlange Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        Else
                                            CATHead = CATHead & vbTab & Format(CDbl(GRD_AddLoss_Flanges.Cell(CellPropertySettings.flexcpData, i, 2)), "###0.00")
                                        End If
                                        CATHead = CATHead & vbTab & GRD_AddLoss_Flanges.TextMatrix(i, 1)
                                        .AFTListAdd("    " & CATHead, ListIndex)
                                    End If
                                End If
                            Next
                        ' Orifice rows, like the others, take their item index from RowData and
                        ' their quantity from column 1.
                        Case addlossCatEnum.addlossCatOrifice
                            'UPGRADE_WARNING: Couldn't resolve default property of object GRD_AddLoss_Orifices.Rows. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            For i = 1 To GRD_AddLoss_Orifices.Rows - 1
                                Y = GRD_AddLoss_Orifices.TextMatrix(i, 1)
                                IsNotText = False
                                If CommonNumbers.CInteger(Y, IsNotText) > 0 Then
                                    If Strings.Left(CStr(GRD_AddLoss_Orifices.RowData(i)), 1) = "i" Then
                                        s = CommonStrings.RightX(CStr(GRD_AddLoss_Orifices.RowData(i)), 1)
                                        IsNotText = False
                                        ListIndex = CommonNumbers.CInteger(s, IsNotText)

                                        CATHead = COMPDATA.AddLossMgr.AddLossItem(ListIndex).GetDisplayName(2, True)
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).IsDynamicK Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        ElseIf COMPDATA.AddLossMgr.AddLossItem(ListIndex).Category = addlossCatEnum.addlossCatFlange Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        Else
                                            CATHead = CATHead & vbTab & Format(CDbl(GRD_AddLoss_Orifices.Cell(CellPropertySettings.flexcpData, i, 2)), "###0.00")
                                        End If
                                        CATHead = CATHead & vbTab & GRD_AddLoss_Orifices.TextMatrix(i, 1)
                                        .AFTListAdd("    " & CATHead, ListIndex)
                                    End If
                                End If
                            Next
                        ' Items in the Other grid use the same layout; only the grid that is read
                        ' differs.
                        Case addlossCatEnum.addlossCatOther
                            'UPGRADE_WARNING: Couldn't resolve default property of object GRD_AddLoss_Others.Rows. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            For i = 1 To GRD_AddLoss_Others.Rows - 1
                                Y = GRD_AddLoss_Others.TextMatrix(i, 1)
                                IsNotText = False
                                If CommonNumbers.CInteger(Y, IsNotText) > 0 Then
                                    If Strings.Left(CStr(GRD_AddLoss_Others.RowData(i)), 1) = "i" Then
                                        s = CommonStrings.RightX(CStr(GRD_AddLoss_Others.RowData(i)), 1)
                                        IsNotText = False
                                        ListIndex = CommonNumbers.CInteger(s, IsNotText)

                                        CATHead = COMPDATA.AddLossMgr.AddLossItem(ListIndex).GetDisplayName(2, True)
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).IsDynamicK Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        ElseIf COMPDATA.AddLossMgr.AddLossItem(ListIndex).Category = addlossCatEnum.addlossCatFlange Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        Else
                                            CATHead = CATHead & vbTab & Format(CDbl(GRD_AddLoss_Others.Cell(CellPropertySettings.flexcpData, i, 2)), "###0.00")
                                        End If
                                        CATHead = CATHead & vbTab & GRD_AddLoss_Others.TextMatrix(i, 1)
                                        .AFTListAdd("    " & CATHead, ListIndex)
                                    End If
                                End If
                            Next
                        ' Valves are the last grid branch and the third one that checks for
                        ' Darby3K.
                        Case addlossCatEnum.addlossCatValve
                            'UPGRADE_WARNING: Couldn't resolve default property of object GRD_AddLoss_Valves.Rows. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            For i = 1 To GRD_AddLoss_Valves.Rows - 1
                                Y = GRD_AddLoss_Valves.TextMatrix(i, 1)
                                IsNotText = False
                                If CommonNumbers.CInteger(Y, IsNotText) > 0 Then
                                    If Strings.Left(CStr(GRD_AddLoss_Valves.RowData(i)), 1) = "i" Then
                                        s = CommonStrings.RightX(CStr(GRD_AddLoss_Valves.RowData(i)), 1)
                                        IsNotText = False
                                        ListIndex = CommonNumbers.CInteger(s, IsNotText)

                                        CATHead = COMPDATA.AddLossMgr.AddLossItem(ListIndex).GetDisplayName(2, True)
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).IsDynamicK Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        ElseIf COMPDATA.AddLossMgr.AddLossItem(ListIndex).Category = addlossCatEnum.addlossCatFlange Then
                                            CATHead = CATHead & vbTab & COMMON.GetSpecialOutputText(COMMON.GetSpecialOutputFlags(3, 0))
                                        Else
                                            CATHead = CATHead & vbTab & Format(CDbl(GRD_AddLoss_Valves.Cell(CellPropertySettings.flexcpData, i, 2)), "###0.00")
                                        End If
                                        CATHead = CATHead & vbTab & GRD_AddLoss_Valves.TextMatrix(i, 1)
                                        .AFTListAdd("    " & CATHead, ListIndex)
                                        If COMPDATA.AddLossMgr.AddLossItem(ListIndex).Source = addlossSourceEnum.addlossSourceDarby3K Then
                                            IsDynamicLossIncluded = True
                                        End If
                                    End If
                                End If
                            Next
                    End Select
                End If
            Next
            ' Special losses are listed only when mvarTotalCatK(0) is positive; they come from
            ' LST_PipeLosses rather than a grid, and their header asks GetAddLossCatText with a
            ' second argument of 1 instead of 0.
            If mvarTotalCatK(0) > 0! Then
                If .AFTList.Count > 0 Then
                    .AFTListAdd("", -1)
                End If
                ' The header is tagged ACStartTag itself, and entry i of LST_PipeLosses gets
                ' ACStartTag + i + 1, so the first entry is ACStartTag + 1 and no entry shares the
                ' header's tag.
                .AFTListAdd(CommonStrings.ToUpperAFT(COMPDATA.AddLossMgr.GetAddLossCatText(addlossCatEnum.addlossCatSpecial, 1)), ACStartTag)
                'UPGRADE_WARNING: Couldn't resolve default property of object LST_PipeLosses.ListCount. Click for more: 'ms-help://MS.VSCC.2003/commoner/redir/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                For i = 0 To LST_PipeLosses.Items.Count - 1
                    ' Each pipe loss is copied by name only, indented like the grid items, with no
                    ' K or quantity columns.
                    .AFTListAdd("    " & LST_PipeLosses.AFTList(i).Name, ACStartTag + i + 1)
                Next i
            End If
            ' Closes the batch opened by BindStart, after the last AFTListAdd of both the grid
            ' categories and the special losses.
            .BindEnd()
        End With

        ' The label is shown only when a Darby3K item was found in the loop, and is hidden
        ' otherwise even if it was visible before.
        LBL_PlusDynamicLosses.Visible = IsDynamicLossIncluded
        ' Tab stops are set after the list is filled, so the tab-separated name, K and quantity
        ' columns line up.
        SetListTabs()
    End Sub

End Class
