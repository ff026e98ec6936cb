' Builds the loss data string for the add-loss form from three sources in a fixed order: the
' per-category grids, the pipe-loss list, and the additional-loss text box. Each source adds
' space-separated tokens of colon-separated fields. SetInitialInfo sets up the form by clearing
' the lists, reloading them, restoring earlier choices from LossDataString when it holds text, and
' then rebuilding the summary. The summary list's selection handler enables BTN_DeleteSummary, and
' a double-click passes the list and this form to PIPEMod.SwitchAddLossTab.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns tokens of the form "ID:count" for grid items, for example "12:3 40:1" for two rows.
    ''' Pipe-loss tokens follow, then at most one additional-loss token. An empty string means
    ''' nothing was selected.
    ''' </summary>
    Function BuildLossDataString() As String
        ' In EXE_Mode a failing statement is skipped and the build continues, so a partly built or
        ' partly wrong string can come back instead of an error.
        If EXE_Mode Then On Error Resume Next

        Dim lngRow As Integer
        Dim intIndex As Integer
        Dim lngIndex As Integer
        Dim vntTemp As String

        Dim lngValue As Integer
        Dim i As CAddLoss.addlossCatEnum
        Dim retval As String = ""

        ' The loop runs over the category values from Elbow to the last (Flange), so tokens come
        ' out in enum order, not in the order of the Case blocks below. A category whose count in
        ' mvarCatCount is zero is skipped, even if its grid has rows.
        For i = CAddLoss.addlossCatEnum.addlossCatElbow To CAddLoss.addlossCatEnum.addlossCatMax
            ' Each Case below runs the same row scan on its own grid; only the grid differs.
            If mvarCatCount(i) > 0 Then
                Select Case i
                    Case CAddLoss.addlossCatEnum.addlossCatChkValve
                        With GRD_AddLoss_CheckValves
                            ' The scan starts at row 1, so row 0 is never read.
                            For lngRow = 1 To .Rows - 1
                                vntTemp = .TextMatrix(lngRow, 1)
                                ' Rows with a count in column 1 of zero, a negative count, or text
                                ' that parses to zero give no token.
                                If CommonNumbers.CInteger(vntTemp) > 0 Then
                                    ' Only rows whose RowData begins with "i" are written, so
                                    ' counted rows carrying any other row data are dropped.
                                    If VB.Left(.RowData(lngRow), 1) = "i" Then
                                        ' The text that RightX takes from the row data is parsed
                                        ' as the position of the item in AddLossMgr.AddLossItem,
                                        ' and that item's ID becomes the first field.
                                        vntTemp = RightX(.RowData(lngRow), 1)
                                        intIndex = CommonNumbers.CInteger(vntTemp)
                                        lngValue = AddLossMgr.AddLossItem(intIndex).ID
                                        vntTemp = .TextMatrix(lngRow, 1)
                                        lngIndex = CommonNumbers.CInteger(vntTemp)
                                        ' A space is added only between tokens, so the string
                                        ' never starts or ends with one.
                                        If Len(retval) > 0 Then
                                            retval = retval & " "
                                        End If
                                        ' For example, an item with ID 12 and a count of 3 adds
                                        ' "12:3".
                                        retval = retval & ToSTR(lngValue) & ":" & ToSTR(lngIndex)
                                    End If
                                End If
                            Next lngRow
                        End With
                    Case CAddLoss.addlossCatEnum.addlossCatElbow
                        With GRD_AddLoss_Bends
                            For lngRow = 1 To .Rows - 1
                                vntTemp = .TextMatrix(lngRow, 1)
                                If CommonNumbers.CInteger(vntTemp) > 0 Then
                                    If VB.Left(.RowData(lngRow), 1) = "i" Then
                                        vntTemp = RightX(.RowData(lngRow), 1)
                                        intIndex = CommonNumbers.CInteger(vntTemp)
                                        lngValue = AddLossMgr.AddLossItem(intIndex).ID
                                        vntTemp = .TextMatrix(lngRow, 1)
                                        lngIndex = CommonNumbers.CInteger(vntTemp)
                                        If Len(retval) > 0 Then
                                            retval = retval & " "
                                        End If
                                        retval = retval & ToSTR(lngValue) & ":" & ToSTR(lngIndex)
                                    End If
                                End If
                            Next lngRow
                        End With
                    Case CAddLoss.addlossCatEnum.addlossCatEntExit
                        With GRD_AddLoss_EntranceExits
                            For lngRow = 1 To .Rows - 1
                                vntTemp = .TextMatrix(lngRow, 1)
                                If CommonNumbers.CInteger(vntTemp) > 0 Then
                                    If VB.Left(.RowData(lngRow), 1) = "i" Then
                                        vntTemp = RightX(.RowData(lngRow), 1)
                                        intIndex = CommonNumbers.CInteger(vntTemp)
                                        lngValue = AddLossMgr.AddLossItem(intIndex).ID
                                        vntTemp = .TextMatrix(lngRow, 1)
                                        lngIndex = CommonNumbers.CInteger(vntTemp)
                                        If Len(retval) > 0 Then
                                            retval = retval & " "
                                        End If
                                        retval = retval & ToSTR(lngValue) & ":" & ToSTR(lngIndex)
                                    End If
                                End If
                            Next lngRow
                        End With
                    Case CAddLoss.addlossCatEnum.addlossCatFlange
                        With GRD_AddLoss_Flanges
                            For lngRow = 1 To .Rows - 1
                                vntTemp = .TextMatrix(lngRow, 1)
                                If CommonNumbers.CInteger(vntTemp) > 0 Then
                                    If VB.Left(.RowData(lngRow), 1) = "i" Then
                                        vntTemp = RightX(.RowData(lngRow), 1)
                                        intIndex = CommonNumbers.CInteger(vntTemp)
                                        lngValue = AddLossMgr.AddLossItem(intIndex).ID
                                        vntTemp = .TextMatrix(lngRow, 1)
                                        lngIndex = CommonNumbers.CInteger(vntTemp)
                                        If Len(retval) > 0 Then
                                            retval = retval & " "
                                        End If
                                        retval = retval & ToSTR(lngValue) & ":" & ToSTR(lngIndex)
                                    End If
                                End If
                            Next lngRow
                        End With
                    Case CAddLoss.addlossCatEnum.addlossCatOrifice
                        With GRD_AddLoss_Orifices
                            For lngRow = 1 To .Rows - 1
                                vntTemp = .TextMatrix(lngRow, 1)
                                If CommonNumbers.CInteger(vntTemp) > 0 Then
                                    If VB.Left(.RowData(lngRow), 1) = "i" Then
                                        vntTemp = RightX(.RowData(lngRow), 1)
                                        intIndex = CommonNumbers.CInteger(vntTemp)
                                        lngValue = AddLossMgr.AddLossItem(intIndex).ID
                                        vntTemp = .TextMatrix(lngRow, 1)
                                        lngIndex = CommonNumbers.CInteger(vntTemp)
                                        If Len(retval) > 0 Then
                                            retval = retval & " "
                                        End If
                                        retval = retval & ToSTR(lngValue) & ":" & ToSTR(lngIndex)
                                    End If
                                End If
                            Next lngRow
                        End With
                    Case CAddLoss.addlossCatEnum.addlossCatOther
                        With GRD_AddLoss_Others
                            For lngRow = 1 To .Rows - 1
                                vntTemp = .TextMatrix(lngRow, 1)
                                If CommonNumbers.CInteger(vntTemp) > 0 Then
                                    If VB.Left(.RowData(lngRow), 1) = "i" Then
                                        vntTemp = RightX(.RowData(lngRow), 1)
                                        intIndex = CommonNumbers.CInteger(vntTemp)
                                        lngValue = AddLossMgr.AddLossItem(intIndex).ID
                                        vntTemp = .TextMatrix(lngRow, 1)
                                        lngIndex = CommonNumbers.CInteger(vntTemp)
                                        If Len(retval) > 0 Then
                                            retval = retval & " "
                                        End If
                                        retval = retval & ToSTR(lngValue) & ":" & ToSTR(lngIndex)
                                    End If
                                End If
                            Next lngRow
                        End With
                    Case CAddLoss.addlossCatEnum.addlossCatValve
                        With GRD_AddLoss_Valves
                            For lngRow = 1 To .Rows - 1
                                vntTemp = .TextMatrix(lngRow, 1)
                                If CommonNumbers.CInteger(vntTemp) > 0 Then
                                    If VB.Left(.RowData(lngRow), 1) = "i" Then
                                        vntTemp = RightX(.RowData(lngRow), 1)
                                        intIndex = CommonNumbers.CInteger(vntTemp)
                                        lngValue = AddLossMgr.AddLossItem(intIndex).ID
                                        vntTemp = .TextMatrix(lngRow, 1)
                                        lngIndex = CommonNumbers.CInteger(vntTemp)
                                        If Len(retval) > 0 Then
                                            retval = retval & " "
                                        End If
                                        retval = retval & ToSTR(lngValue) & ":" & ToSTR(lngIndex)
                                    End If
                                End If
                            Next lngRow
                        End With
                End Select
            End If
        Next

        ' Each pipe-loss entry adds a four-field token: the entry's Value, its quantity from
        ' PIPEMod.GetQuantity, then two numbers that PIPEMod parses from the entry's Name, each
        ' formatted by CommonNumbers.CDecimalWrite.
        If LST_PipeLosses.AFTList.Count > 0 Then
            With LST_PipeLosses
                ' The AFTList index runs from 0, unlike the grid rows, because every list entry is
                ' a loss.
                For lngRow = 0 To .AFTList.Count - 1
                    If Len(retval) > 0 Then
                        retval = retval & " "
                    End If
                    retval = retval & ToSTR(LST_PipeLosses.AFTList(lngRow).Value)
                    retval = retval & ":" & ToSTR(PIPEMod.GetQuantity(LST_PipeLosses, lngRow))
                    retval = retval & ":" & CommonNumbers.CDecimalWrite(ToSTR(PIPEMod.GetAngleInStr(LST_PipeLosses.AFTList(lngRow).Name)))
                    retval = retval & ":" & CommonNumbers.CDecimalWrite(ToSTR(PIPEMod.GetARInStr(LST_PipeLosses.AFTList(lngRow).Name)))
                Next lngRow
            End With
        End If

        ' A value in TXT_AdditionalLoss adds a token only when it parses to more than zero; blank,
        ' zero or negative input adds nothing.
        If CommonNumbers.CSingle(TXT_AdditionalLoss.Text) > 0 Then
            If Len(retval) > 0 Then
                retval = retval & " "
            End If
            ' The token is always "800:1:<value>:-1". For example, 2.5 in the text box gives 800,
            ' 1, then 2.5 as CDecimalWrite writes it, then -1.
            retval = retval & ToSTR(800)
            retval = retval & ":1"
            retval = retval & ":" & CommonNumbers.CDecimalWrite(ToSTR(CommonNumbers.CSingle(TXT_AdditionalLoss.Text)))
            retval = retval & ":-1"
        End If

        Return retval
    End Function

    ''' <summary>
    ''' Redraws the summary and its total. It runs last in SetInitialInfo, so the total reflects any
    ''' data restored there.
    ''' </summary>
    Private Sub LoadSummaryData()

        ' Nothing is selected after the reload, so the delete button starts out disabled.
        BTN_DeleteSummary.Enabled = False

        LoadDataIntoSummary()

        Dim dblAnswer As Single
        dblAnswer = SumAllCategoryK()
        ' The "Fixed" format shows two decimals; for example, a sum of 3.456 is shown as 3.46.
        LBL_TotalLossFactor.Text = Format(dblAnswer, "Fixed")

    End Sub

    Private Sub LST_Summary_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_Summary.EnabledChanged

    End Sub

    Private Sub LST_Summary_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Summary.SelectedIndexChanged

        ' Returns early when the list has no data source, leaving the button as it was.
        If IsNothing(LST_Summary.DataSource) Then Exit Sub

        ' Delete is enabled only when the selected entry's text begins with a space. Any other
        ' text keeps the button disabled.
        If VB.Left(LST_Summary.AFTListSelectedNameText(), 1) <> " " Then
            BTN_DeleteSummary.Enabled = False
        ElseIf Len(LST_Summary.AFTListSelectedNameText()) = 0 Then
            BTN_DeleteSummary.Enabled = False
        Else
            BTN_DeleteSummary.Enabled = True
        End If

    End Sub

    Private Sub LST_Summary_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Summary.DoubleClick
        ' Passes the summary list and this form to PIPEMod.SwitchAddLossTab.
        PIPEMod.SwitchAddLossTab(LST_Summary, Me)
    End Sub

    ''' <summary>
    ''' Must run before the form is used, because it fills the lists that BuildLossDataString and
    ''' the summary read.
    ''' </summary>
    Public Sub SetInitialInfo()
        If EXE_Mode Then On Error Resume Next
        ' Clearing before loading stops entries from an earlier call from being repeated in the
        ' lists.
        ClearPreviousLists()

        LoadDataIntoLists()

        ' Earlier choices are restored only after the lists are loaded, so they have rows to apply
        ' to. An empty LossDataString leaves the fresh lists as loaded.
        If Len(LossDataString) > 0 Then
            SetPreviousData()
        End If

        ' Clearing the selection may raise SelectedIndexChanged; the line after it makes sure the
        ' delete button ends up disabled either way.
        LST_Summary.SelectedIndex = -1
        BTN_DeleteSummary.Enabled = False

        LoadSummaryData()
    End Sub

    ''' <summary>
    ''' Sets two tab stops in each list so the name and value columns line up. The summary list uses
    ''' later stops than the pipe-loss list.
    ''' </summary>
    Private Sub SetListTabs()

        Dim lngReturn As Integer
        Dim TabStops(1) As Integer
        TabStops(0) = 260 'Name
        TabStops(1) = 305 'Value
        ' The returned value is stored but never checked, so a failure here goes unnoticed.
        lngReturn = CommonControls.SetTabStopsInAFTListBox(LST_PipeLosses, TabStops)

        TabStops(0) = 320 'Name
        TabStops(1) = 365 'Value
        lngReturn = CommonControls.SetTabStopsInAFTListBox(LST_Summary, TabStops)
    End Sub

End Class
