' Restores a pipe's stored additional losses into the form and keeps the loss totals and grid
' filters current. SetPreviousData walks the stored loss string one item at a time through
' COMPDATA.AddLossMgr.ParseLossString. It writes each catalog item's count and K into the matching
' row of its category grid, lists area changes in LST_PipeLosses, and adds each computed K into
' mvarTotalCatK under its category index before refreshing the per-category labels and the overall
' total. The remaining handlers react to the user: choosing tab 0 reloads the summary, editing
' TXT_AdditionalLoss re-sums every category, and each source or favorites box refilters its own
' grid unless LoadFlag is set.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form
#Region "Form Events"
    ''' <summary>
    ''' Fills the grids, the area-change list and the category totals from mvarLossDataString.
    ''' Catalog items (category 1 or more) are placed by finding the grid row whose RowData key is
    ''' "i" plus the item id. Items with a lower category are area changes identified by AddLossID
    ''' alone. K values are added onto mvarTotalCatK, which this method never clears, so anything
    ''' already in those slots stays in the totals. The labels and the overall factor are written
    ''' only after the whole string has been parsed.
    ''' </summary>
    Private Sub SetPreviousData()

        ' Holds the RowData key searched for in a grid, and for area changes the abrupt or angle
        ' text shown in the list.
        Dim s1 As String
        Dim s2 As String
        Dim Row As Integer
        Dim i As Integer
        ' AngleOfChange and AreaRatio describe area changes; for the id 800 entry, AngleOfChange
        ' carries the additional loss value instead.
        Dim AngleOfChange, AreaRatio As Single
        Dim AddLossItemCategory As CAddLoss.addlossCatEnum
        Dim AddLossCount As Integer
        Dim AddLossID As Integer
        Dim AddLossItemID As Integer
        ' Stays 0 when no grid row carries the item's key, because matching rows are searched from
        ' 1 upward.
        Dim RowFound As Integer
        ' Reused for each item's K, then for each area-change K, and finally for the sum of all
        ' categories.
        Dim SectK As Single

        ' Position handed to ParseLossString together with the stored string on every pass; this
        ' method assigns it only here.
        i = 1
        Do 'loop for all loss items in the data string
            ' The category, id, count, angle, area ratio and item id read below all come from this
            ' call; a negative AddLossID skips the body and ends the Loop While test at the
            ' bottom.
            COMPDATA.AddLossMgr.ParseLossString(i, mvarLossDataString, AddLossItemCategory, AddLossID, AddLossCount, AngleOfChange, AreaRatio, AddLossItemID)

            ' An id of 0 still passes this test; if its category is below 1, it matches no
            ' area-change case and changes nothing.
            If AddLossID > -1 Then 'if an addloss bad id is not returned
                ' Category 1 and above are catalog items shown in grids; anything lower is treated
                ' as an area change keyed by AddLossID. A category value not named in the Select
                ' below is passed over without effect.
                If AddLossItemCategory >= 1 Then
                    Select Case AddLossItemCategory
                        ' Every case below repeats the same steps on its own grid, so a change to
                        ' one block usually has to be made in all seven.
                        Case CAddLoss.addlossCatEnum.addlossCatChkValve
                            'locate the row for this addloss id
                            With GRD_AddLoss_CheckValves
                                RowFound = 0
                                ' If ToSTR gives "12" for item id 12, the key is "i12"; with
                                ' Option Compare Text the comparison ignores case, so "I12" in
                                ' RowData matches as well.
                                s1 = "i" & ToSTR(AddLossItemID) 'match with this value in the RowData
                                ' The scan does not stop at the first match, so a key present on
                                ' two rows fills both and adds the K twice; RowFound keeps the
                                ' last matching row.
                                For Row = 1 To .Rows - 1
                                    ' RowData is compared late-bound under Option Strict Off; a
                                    ' row whose RowData is Nothing compares as an empty string and
                                    ' never matches.
                                    If .RowData(Row) = s1 Then
                                        RowFound = Row
                                        'this row contains the addloss id item we need
                                        .TextMatrix(Row, 1) = ToSTR(AddLossCount)
                                        ' Flow-dependent items get the special output text and a
                                        ' data value of 0 in column 2, and add nothing to the
                                        ' category total.
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                                            'flow dependent k call
                                            .TextMatrix(Row, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                                        Else
                                            ' Flange items end here through Continue For: the
                                            ' count is already written, but column 2 and the total
                                            ' are left untouched, and the scan moves on to the
                                            ' next row.
                                            If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                                Continue For
                                            End If
                                            'velocity head multiplier or based on an Area change
                                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0)

                                            ' Example: a base K of 0.30 with a count of 3 gives
                                            ' 0.90, shown as "0.90"; with a count of 0 the row
                                            ' shows "0.00" and adds nothing.
                                            SectK = SectK * AddLossCount
                                            .TextMatrix(Row, 2) = Format(SectK, "###0.00")
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                                            ' The total is indexed by the parsed category, so the
                                            ' enum values have to match the slot numbers that the
                                            ' label loop after parsing reads.
                                            mvarTotalCatK(AddLossItemCategory) = mvarTotalCatK(AddLossItemCategory) + SectK
                                        End If
                                    End If
                                Next Row
                                ' A saved item with no matching row is only logged; its K never
                                ' reaches the totals, and the loop carries on with the next item.
                                If RowFound = 0 Then
                                    WriteLog()
                                End If
                            End With
                        ' Same row search, count and K rules as the check valve block, applied to
                        ' GRD_AddLoss_Bends.
                        Case CAddLoss.addlossCatEnum.addlossCatElbow
                            'locate the row for this addloss id
                            With GRD_AddLoss_Bends
                                RowFound = 0
                                s1 = "i" & ToSTR(AddLossItemID) 'match with this value in the RowData
                                For Row = 1 To .Rows - 1
                                    If .RowData(Row) = s1 Then
                                        RowFound = Row
                                        'this row contains the addloss id item we need
                                        .TextMatrix(Row, 1) = ToSTR(AddLossCount)
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                                            'flow dependent k call
                                            .TextMatrix(Row, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                                        Else
                                            If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                                Continue For
                                            End If
                                            'velocity head multiplier or based on an Area change
                                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0)
                                            ' The base K is multiplied by the count, so two
                                            ' identical elbows stored as one row with a count of 2
                                            ' contribute twice the single K.
                                            SectK = SectK * AddLossCount
                                            .TextMatrix(Row, 2) = Format(SectK, "###0.00")
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                                            mvarTotalCatK(AddLossItemCategory) = mvarTotalCatK(AddLossItemCategory) + SectK
                                        End If
                                    End If
                                Next Row
                                If RowFound = 0 Then
                                    WriteLog()
                                End If
                            End With
                        ' Entrance and exit items follow the same steps on
                        ' GRD_AddLoss_EntranceExits.
                        Case CAddLoss.addlossCatEnum.addlossCatEntExit
                            'locate the row for this addloss id
                            With GRD_AddLoss_EntranceExits
                                RowFound = 0
                                s1 = "i" & ToSTR(AddLossItemID) 'match with this value in the RowData
                                For Row = 1 To .Rows - 1
                                    If .RowData(Row) = s1 Then
                                        RowFound = Row
                                        'this row contains the addloss id item we need
                                        .TextMatrix(Row, 1) = ToSTR(AddLossCount)
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                                            'flow dependent k call
                                            .TextMatrix(Row, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                                        Else
                                            If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                                Continue For
                                            End If
                                            'velocity head multiplier or based on an Area change
                                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0)
                                            SectK = SectK * AddLossCount
                                            .TextMatrix(Row, 2) = Format(SectK, "###0.00")
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                                            mvarTotalCatK(AddLossItemCategory) = mvarTotalCatK(AddLossItemCategory) + SectK
                                        End If
                                    End If
                                Next Row
                                If RowFound = 0 Then
                                    WriteLog()
                                End If
                            End With
                        ' Flange items are matched against GRD_AddLoss_Flanges in the same way.
                        Case CAddLoss.addlossCatEnum.addlossCatFlange
                            'locate the row for this addloss id
                            With GRD_AddLoss_Flanges
                                RowFound = 0
                                s1 = "i" & ToSTR(AddLossItemID) 'match with this value in the RowData
                                For Row = 1 To .Rows - 1
                                    If .RowData(Row) = s1 Then
                                        RowFound = Row
                                        'this row contains the addloss id item we need
                                        .TextMatrix(Row, 1) = ToSTR(AddLossCount)
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                                            'flow dependent k call
                                            .TextMatrix(Row, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                                        Else
                                            ' In this grid the test is true for any item whose own
                                            ' category is flange, so such rows end here once their
                                            ' count is written, and the flange total gains nothing
                                            ' from them.
                                            If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                                Continue For
                                            End If
                                            'velocity head multiplier or based on an Area change
                                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0)
                                            SectK = SectK * AddLossCount
                                            .TextMatrix(Row, 2) = Format(SectK, "###0.00")
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                                            mvarTotalCatK(AddLossItemCategory) = mvarTotalCatK(AddLossItemCategory) + SectK
                                        End If
                                    End If
                                Next Row
                                If RowFound = 0 Then
                                    WriteLog()
                                End If
                            End With
                        ' Orifice items use GRD_AddLoss_Orifices with the same row search and K
                        ' rules.
                        Case CAddLoss.addlossCatEnum.addlossCatOrifice
                            'locate the row for this addloss id
                            With GRD_AddLoss_Orifices
                                RowFound = 0
                                s1 = "i" & ToSTR(AddLossItemID) 'match with this value in the RowData
                                For Row = 1 To .Rows - 1
                                    If .RowData(Row) = s1 Then
                                        RowFound = Row
                                        'this row contains the addloss id item we need
                                        .TextMatrix(Row, 1) = ToSTR(AddLossCount)
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                                            'flow dependent k call
                                            .TextMatrix(Row, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                                        Else
                                            If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                                Continue For
                                            End If
                                            'velocity head multiplier or based on an Area change
                                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0)
                                            SectK = SectK * AddLossCount
                                            .TextMatrix(Row, 2) = Format(SectK, "###0.00")
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                                            mvarTotalCatK(AddLossItemCategory) = mvarTotalCatK(AddLossItemCategory) + SectK
                                        End If
                                    End If
                                Next Row
                                If RowFound = 0 Then
                                    WriteLog()
                                End If
                            End With
                        ' Items in the other category use GRD_AddLoss_Others with the same steps.
                        Case CAddLoss.addlossCatEnum.addlossCatOther
                            'locate the row for this addloss id
                            With GRD_AddLoss_Others
                                RowFound = 0
                                s1 = "i" & ToSTR(AddLossItemID) 'match with this value in the RowData
                                For Row = 1 To .Rows - 1
                                    If .RowData(Row) = s1 Then
                                        RowFound = Row
                                        'this row contains the addloss id item we need
                                        .TextMatrix(Row, 1) = ToSTR(AddLossCount)
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                                            'flow dependent k call
                                            .TextMatrix(Row, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                                        Else
                                            If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                                Continue For
                                            End If
                                            'velocity head multiplier or based on an Area change
                                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0)
                                            SectK = SectK * AddLossCount
                                            .TextMatrix(Row, 2) = Format(SectK, "###0.00")
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                                            mvarTotalCatK(AddLossItemCategory) = mvarTotalCatK(AddLossItemCategory) + SectK
                                        End If
                                    End If
                                Next Row
                                If RowFound = 0 Then
                                    WriteLog()
                                End If
                            End With
                        ' Valve items use GRD_AddLoss_Valves with the same steps.
                        Case CAddLoss.addlossCatEnum.addlossCatValve
                            'locate the row for this addloss id
                            With GRD_AddLoss_Valves
                                RowFound = 0
                                s1 = "i" & ToSTR(AddLossItemID) 'match with this value in the RowData
                                For Row = 1 To .Rows - 1
                                    If .RowData(Row) = s1 Then
                                        RowFound = Row
                                        'this row contains the addloss id item we need
                                        .TextMatrix(Row, 1) = ToSTR(AddLossCount)
                                        If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).IsDynamicK Then
                                            'flow dependent k call
                                            .TextMatrix(Row, 2) = GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = 0
                                        Else
                                            If COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).Category = CAddLoss.addlossCatEnum.addlossCatFlange Then
                                                Continue For
                                            End If
                                            'velocity head multiplier or based on an Area change
                                            SectK = COMPDATA.AddLossMgr.AddLossItem(AddLossItemID).CalcLossForItem(-1, PipeDiameter, 0)
                                            SectK = SectK * AddLossCount
                                            .TextMatrix(Row, 2) = Format(SectK, "###0.00")
                                            .Cell(CellPropertySettings.flexcpData, Row, 2) = SectK
                                            mvarTotalCatK(AddLossItemCategory) = mvarTotalCatK(AddLossItemCategory) + SectK
                                        End If
                                    End If
                                Next Row
                                ' Unmatched valve ids go to WriteLog, just as in the other grids.
                                If RowFound = 0 Then
                                    WriteLog()
                                End If
                            End With
                    End Select
                Else
                    'area change
                    Select Case AddLossID
                        ' Ids 1 to 4 are the four area-change types. Each adds one list line whose
                        ' tab-separated fields are the description, the K text and the count, with
                        ' AddLossID passed as the second argument.
                        Case 1, 2, 3, 4 'enlarge, reduce, contract , expand
                            ' Angles above 179 or below 1 count as abrupt: 0 or 180 gives
                            ' "Abrupt", while 30 gives "Angle=" followed by ToSTR of 30 and "
                            ' deg.".
                            If AngleOfChange > 179 Or AngleOfChange < 1 Then
                                s1 = "Abrupt"
                            Else
                                s1 = "Angle=" & ToSTR(AngleOfChange) & " deg."
                            End If
                            Select Case AddLossID
                                Case 1
                                    ' CInt rounds the angle to the nearest whole degree, taking
                                    ' the even value on a tie, so 30.5 is passed as 30, while the
                                    ' text above is built from the unrounded value.
                                    SectK = Calc_PipeAreaChange_K(AddLossID, CInt(AngleOfChange), AreaRatio)
                                    s2 = Format(SectK, "###0.00")
                                    ' The count goes only into the list text; unlike grid items,
                                    ' the K shown here is not multiplied by it.
                                    LST_PipeLosses.AFTListAdd("Contraction to Smaller Area, " & s1 & ", AR=" & ToSTR(AreaRatio) & vbTab & s2 & vbTab & ToSTR(AddLossCount), AddLossID)
                                Case 2
                                    SectK = Calc_PipeAreaChange_K(AddLossID, CInt(AngleOfChange), AreaRatio)
                                    s2 = Format(SectK, "###0.00")
                                    LST_PipeLosses.AFTListAdd("Expansion to Pipe Area, " & s1 & ", AR=" & ToSTR(AreaRatio) & vbTab & s2 & vbTab & ToSTR(AddLossCount), AddLossID)
                                Case 3
                                    ' Cases 3 and 4 divide the computed K by the square of
                                    ' AreaRatio: a K of 0.20 with AR=0.5 becomes 0.20 / 0.25 =
                                    ' 0.80. An AreaRatio of 0 makes this a floating-point division
                                    ' by zero, which yields Infinity or NaN rather than raising an
                                    ' error.
                                    SectK = Calc_PipeAreaChange_K(AddLossID, CInt(AngleOfChange), AreaRatio) / (AreaRatio ^ 2)
                                    s2 = Format(SectK, "###0.00")
                                    LST_PipeLosses.AFTListAdd("Contraction to Pipe Area, " & s1 & ", AR=" & ToSTR(AreaRatio) & vbTab & s2 & vbTab & ToSTR(AddLossCount), AddLossID)
                                Case 4
                                    SectK = Calc_PipeAreaChange_K(AddLossID, CInt(AngleOfChange), AreaRatio) / (AreaRatio ^ 2)
                                    s2 = Format(SectK, "###0.00")
                                    LST_PipeLosses.AFTListAdd("Expansion to Larger Area, " & s1 & ", AR=" & ToSTR(AreaRatio) & vbTab & s2 & vbTab & ToSTR(AddLossCount), AddLossID)
                            End Select
                        ' Id 800 carries a single additional loss value in the angle field; any
                        ' other id with a category below 1 is ignored.
                        Case 800 'loading additional loss - DEPRACATED
                            ' Changing the text raises TXT_AdditionalLoss_TextChanged, which
                            ' re-sums every category and writes LBL_TotalLossFactor while parsing
                            ' is still under way; the sum taken after the loop overwrites that
                            ' value.
                            TXT_AdditionalLoss.Text = Format(AngleOfChange, "###0.00")
                    End Select
                End If
            End If
        Loop While AddLossID >= 0


        Dim Cont As Integer
        ' Slots 1 to 7 of mvarTotalCatK are paired here with the bend, valve, check valve,
        ' orifice, entrance/exit, other and flange labels, and slot 0 is left to area changes.
        ' RecalcCount runs on each grid after its label is written.
        For Cont = 1 To 7
            Select Case Cont
                Case 1
                    LBL_TotalK_Bends.Text = Format(mvarTotalCatK(Cont), "###0.00")
                    RecalcCount(GRD_AddLoss_Bends)
                Case 2
                    LBL_TotalK_Valves.Text = Format(mvarTotalCatK(Cont), "###0.00")
                    RecalcCount(GRD_AddLoss_Valves)
                Case 3
                    LBL_TotalK_CheckValves.Text = Format(mvarTotalCatK(Cont), "###0.00")
                    RecalcCount(GRD_AddLoss_CheckValves)
                Case 4
                    LBL_TotalK_Orifices.Text = Format(mvarTotalCatK(Cont), "###0.00")
                    RecalcCount(GRD_AddLoss_Orifices)
                Case 5
                    LBL_TotalK_EntranceExits.Text = Format(mvarTotalCatK(Cont), "###0.00")
                    RecalcCount(GRD_AddLoss_EntranceExits)
                Case 6
                    LBL_TotalK_Others.Text = Format(mvarTotalCatK(Cont), "###0.00")
                    RecalcCount(GRD_AddLoss_Others)
                Case 7
                    LBL_TotalK_Flanges.Text = Format(mvarTotalCatK(Cont), "###0.00")
                    RecalcCount(GRD_AddLoss_Flanges)
            End Select
        Next Cont
        ' Area changes are totalled from LST_PipeLosses itself, with slot 0 of mvarTotalCatK and
        ' of mvarCatCount passed in.
        CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(0), mvarCatCount(0))
        ' Runs after every category total and the area-change total are in place, so the overall
        ' factor sees the finished values.
        SectK = SumAllCategoryK()
        ' "Fixed" prints at least one digit before the point and two after, so 3.456 shows as
        ' "3.46" and 0.5 as "0.50".
        LBL_TotalLossFactor.Text = Format(SectK, "Fixed")

    End Sub

    ''' <summary>
    ''' Reloads the summary whenever tab 0 becomes the selected tab; other tabs only get
    ''' DisableTabs.
    ''' </summary>
    Private Sub TAB_Losses_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Losses.SelectedIndexChanged
        ' DisableTabs runs before the error guard below, so an error inside it is not suppressed
        ' even in EXE_Mode.
        DisableTabs(TAB_Losses)
        ' In EXE_Mode, any error from here to the end of the handler is skipped rather than
        ' raised.
        If EXE_Mode Then On Error Resume Next
        If TAB_Losses.SelectedIndex = 0 Then
            LoadSummaryData()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the summary only while another tab is selected; switching to tab 0 already
    ''' triggers LoadSummaryData through the tab handler.
    ''' </summary>
    Private Sub TransferAddLoss()
        'Summary Tab
        If TAB_Losses.SelectedIndex <> 0 Then
            LoadSummaryData()
        End If

    End Sub


    ''' <summary>
    ''' Keeps LBL_TotalLossFactor current as the additional loss is typed, and also when
    ''' SetPreviousData assigns the text for id 800.
    ''' </summary>
    Private Sub TXT_AdditionalLoss_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_AdditionalLoss.TextChanged
        If EXE_Mode Then On Error Resume Next
        Dim tmpTotLoss As Single
        ' Every category is summed again rather than adjusted by the changed amount, so the result
        ' does not depend on the label's previous value.
        tmpTotLoss = SumAllCategoryK()
        LBL_TotalLossFactor.Text = Format(tmpTotLoss, "Fixed")
    End Sub

    ''' <summary>
    ''' While LoadFlag is set, ticking a box does not refilter. Every data source box on a tab
    ''' refilters the same grid.
    ''' </summary>
    ''' <summary>
    ''' Ticking Show Favorites filters the category's grid again (FilterGrid reads the box).
    ''' </summary>
    Private Sub CHK_ShowFavorites_Bend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowFavorites_Bend.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Bends)
    End Sub

    ''' <summary>
    ''' Refilters only the check valve grid; the grid passed in is the only thing that differs
    ''' between these favorites handlers.
    ''' </summary>
    Private Sub CHK_ShowFavorites_CheckValve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowFavorites_CheckValve.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_ShowFavorites_Entrance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowFavorites_Entrance.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_EntranceExits)
    End Sub

    Private Sub CHK_ShowFavorites_Flange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowFavorites_Flange.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Flanges)
    End Sub

    Private Sub CHK_ShowFavorites_Orifice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowFavorites_Orifice.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    Private Sub CHK_ShowFavorites_Other_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowFavorites_Other.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Others)
    End Sub

    Private Sub CHK_ShowFavorites_Valve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ShowFavorites_Valve.CheckedChanged
        If LoadFlag Then Exit Sub
        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    ''' <summary>
    ''' Handles CheckStateChanged, which also fires when the box moves between checked and
    ''' indeterminate; the Crane and User bend boxes below use CheckedChanged, which does not fire
    ''' for that move.
    ''' </summary>
    Private Sub CHK_Bend_Darby3K_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Bend_Darby3K.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Bends)
    End Sub

    Private Sub CHK_Bend_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Bend_Crane.CheckedChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Bends)
    End Sub

    Private Sub CHK_Bend_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Bend_User.CheckedChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Bends)
    End Sub

    ''' <summary>
    ''' The five valve source boxes all refilter GRD_AddLoss_Valves; since only the grid is passed,
    ''' FilterGrid has to read the boxes' states itself.
    ''' </summary>
    Private Sub CHK_Valve_Darby3K_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Valve_Darby3K.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Valve_Crane.CheckedChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Valve_Idelchik.CheckedChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Valve_Miller.CheckedChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    Private Sub CHK_Valve_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Valve_User.CheckedChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Valves)
    End Sub

    ''' <summary>
    ''' Every check valve source box uses CheckStateChanged and refilters GRD_AddLoss_CheckValves.
    ''' </summary>
    Private Sub CHK_CheckValve_Darby3K_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_CheckValve_Darby3K.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_CheckValve_Crane.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_CheckValve_Idelchik.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_CheckValve_Miller.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    Private Sub CHK_CheckValve_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_CheckValve_User.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_CheckValves)
    End Sub

    ''' <summary>
    ''' The orifice source boxes each refilter GRD_AddLoss_Orifices in full.
    ''' </summary>
    Private Sub CHK_Orifice_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Orifice_Crane.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    Private Sub CHK_Orifice_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Orifice_Idelchik.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    Private Sub CHK_Orifice_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Orifice_Miller.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    Private Sub CHK_Orifice_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Orifice_User.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Orifices)
    End Sub

    ''' <summary>
    ''' The entrance boxes refilter GRD_AddLoss_EntranceExits, the grid that SetPreviousData fills
    ''' for entrance and exit items.
    ''' </summary>
    Private Sub CHK_Entrance_Crane_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Entrance_Crane.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_EntranceExits)
    End Sub

    Private Sub CHK_Entrance_User_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Entrance_User.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_EntranceExits)
    End Sub

    ''' <summary>
    ''' The two boxes on the others tab both refilter GRD_AddLoss_Others.
    ''' </summary>
    Private Sub CHK_Other_Idelchik_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Other_Idelchik.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Others)
    End Sub

    Private Sub CHK_Other_Miller_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CHK_Other_Miller.CheckStateChanged

        If LoadFlag Then
            Exit Sub
        End If

        FilterGrid(GRD_AddLoss_Others)
    End Sub


#End Region
End Class
