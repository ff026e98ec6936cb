Partial Module CommonControls

    ' Puts the whole grid, heading rows included, on the clipboard as tab-separated text, a line
    ' a row, the form spreadsheets paste.
    Friend Sub CopyGridToClipboard(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim Text As New System.Text.StringBuilder
        Dim Cells(Grid.Cols - 1) As String
        For Row As Integer = 0 To Grid.Rows - 1
            For Col As Integer = 0 To Grid.Cols - 1
                Cells(Col) = Grid.get_TextMatrix(Row, Col)
            Next Col
            Text.AppendLine(String.Join(vbTab, Cells))
        Next Row
        If Text.Length > 0 Then Clipboard.SetText(Text.ToString())
    End Sub

End Module
