Partial Module CommonControls

    ' The grid of Form that has the focus (within its containers), or Default when no shown grid has.
    Friend Function FocusedGrid(ByVal Form As ContainerControl, ByVal [Default] As RENVEVIAGrid) As RENVEVIAGrid
        Dim Focused As Control = Form.ActiveControl
        Do While TypeOf Focused Is ContainerControl
            Focused = CType(Focused, ContainerControl).ActiveControl
        Loop
        Dim Table As RENVEVIAGrid = TryCast(Focused, RENVEVIAGrid)
        If Table Is Nothing OrElse Not Table.Visible Then Table = [Default]
        Return Table
    End Function

    ' Puts the whole grid, heading rows included, on the clipboard as tab-separated text, a line
    ' a row (a heading's line breaks become spaces), the form spreadsheets paste.
    Friend Sub CopyGridToClipboard(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim Text As New System.Text.StringBuilder
        Dim Cells(Grid.Cols - 1) As String
        For Row As Integer = 0 To Grid.Rows - 1
            For Col As Integer = 0 To Grid.Cols - 1
                Cells(Col) = Replace(Grid.get_TextMatrix(Row, Col), vbCrLf, " ")
            Next Col
            Text.AppendLine(String.Join(vbTab, Cells))
        Next Row
        If Text.Length > 0 Then Clipboard.SetText(Text.ToString())
    End Sub

    ' Writes a tree to a text file the user picks (Title on the dialog), a line a node in tree
    ' order: its full path with FullPath, else its text indented by Indent spaces a level.
    Friend Sub SaveTreeToFile(ByVal Tree As TreeView, ByVal Indent As Integer, ByVal FullPath As Boolean, ByVal Title As String)
        Dim Lines As New List(Of String)
        Using Dlg As New SaveFileDialog
            Dlg.Title = Title
            Dlg.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
            If Dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            AddTreeLines(Tree.Nodes, Indent, FullPath, Lines)
            IO.File.WriteAllLines(Dlg.FileName, Lines)
        End Using
    End Sub

    Private Sub AddTreeLines(ByVal Nodes As TreeNodeCollection, ByVal Indent As Integer, ByVal FullPath As Boolean, ByVal Lines As List(Of String))
        For Each Node As TreeNode In Nodes
            Lines.Add(If(FullPath, Node.FullPath, Space(Indent * Node.Level) & Node.Text))
            AddTreeLines(Node.Nodes, Indent, FullPath, Lines)
        Next
    End Sub

    ' Frees the controls of a closing form at once rather than when the collector gets to them.
    Friend Sub DisposeControls(ByVal Frm As Control)
        For i As Integer = Frm.Controls.Count - 1 To 0 Step -1
            Frm.Controls(i).Dispose()
        Next i
    End Sub

End Module
