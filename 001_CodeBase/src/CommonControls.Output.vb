'MODULE TITLE:   Common Controls (output and workspace forms)
'DESCRIPTION:    Control helpers the output, preference and workspace forms share.
Partial Module CommonControls

    ' The back colour of cell (Row, Col), as SetGridCellColor sets it.
    Friend Function GetGridCellColor(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer, ByVal Col As Integer) As System.Drawing.Color
        With Grid
            If Row < 0 Or Col < 0 Or Row >= .Rows Or Col >= .Cols Then Return System.Drawing.Color.Empty
            Return CType(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row, Col), System.Drawing.Color)
        End With
    End Function

    ' The checked items of the list, kept before it is filled again (SelectItemsInListfromListOfAFTITems
    ' checks them again afterwards).
    Friend Function SaveCheckedItemsInList(ByVal List As AFTCheckedListBox) As List(Of AFTListItem)
        Dim Items As New List(Of AFTListItem)
        For Index As Integer = 0 To List.AFTList.Count - 1
            If List.GetItemChecked(Index) Then Items.Add(List.AFTList(Index))
        Next Index
        Return Items
    End Function

    ' Sets the list's tab stops (in dialog units, as LB_SETTABSTOPS takes them). Returns 1 when every
    ' stop was set.
    Friend Function SetTabStopsInListBox(ByVal LocalListBox As ListBox, ByVal TabStops() As Integer) As Integer
        LocalListBox.UseTabStops = True
        LocalListBox.UseCustomTabOffsets = True
        LocalListBox.CustomTabOffsets.Clear()
        For Each TabStop As Integer In TabStops
            LocalListBox.CustomTabOffsets.Add(TabStop)
        Next
        Return If(LocalListBox.CustomTabOffsets.Count = TabStops.Length, 1, 0)
    End Function

    ' A font as the font labels show it: "Arial 10 Pt", followed by "Bold" and "Italic" when set.
    Friend Function GetFontString(ByVal LocalFont As System.Drawing.Font) As String
        If LocalFont Is Nothing Then Return ""
        Dim Text As String = LocalFont.Name & " " & ToSTR(LocalFont.SizeInPoints) & " Pt"
        If LocalFont.Bold Then Text = Text & " Bold"
        If LocalFont.Italic Then Text = Text & " Italic"
        Return Text
    End Function

    ' ListSelect for the multi-select lists: Setting -1 selects every item, 0 none, 1 inverts the
    ' selection; 2 and 3 change nothing, as in the checked-list version.
    Friend Sub ListSelect(ByVal Setting As Integer, ByVal List1 As AFTListBox, Optional ByVal ItemDataIsObjIndex As Boolean = True)
        Dim i As Integer
        With List1
            .Visible = False
            Select Case Setting
                Case -1
                    For i = 0 To .Items.Count - 1
                        .SetSelected(i, True)
                    Next i
                Case 0
                    .ClearSelected()
                Case 1
                    For i = 0 To .Items.Count - 1
                        .SetSelected(i, Not .GetSelected(i))
                    Next i
            End Select
            .Visible = True
        End With
    End Sub

    ' SetFormStyles for the panels that the layer setup docks in its window (the colour map section):
    ' fonts scaled to the screen, and with Style 0 the grids' standard colours.
    Friend Sub SetFormStyles(ByVal Ctrl As UserControl, ByVal Style As Integer)
        SetFonts(Ctrl)
        If Style = 0 Then SetGridStyles(Ctrl.Controls)
    End Sub

End Module
