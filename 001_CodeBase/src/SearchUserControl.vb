' Gives a type-ahead search box for pipes and junctions that jumps to the chosen object in
' whichever main window is active. On Enter, the model's pipes and junctions are copied into a
' private string-only table. Each key release filters that table through a DataView on label or
' notes and binds it to the combo. Closing the list parses the chosen row's "type index" value and
' either selects the row in the input or output grids or selects and centres the object on the
' workspace diagram. Hovering a row shows the object's full data in a pop-up.
Imports C1.Win.C1List
Imports C1.Win.C1SuperTooltip
Imports System.text.RegularExpressions
Imports System.Math
Imports Northwoods.Go

Public Class SearchUserControl
    ''' <summary>
    ''' Holds SearchTable; SearchView is rebuilt over SearchTable on every key release, and
    ''' prevttext is the last tooltip text shown.
    ''' </summary>
    Dim SearchDataset As DataSet
    Dim SearchTable As DataTable
    Dim tooltip As New C1SuperTooltip()
    Dim SearchView As DataView
    Dim prevttext As String


    Private Sub SearchUserControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Every column is typed as String, so numbers placed in the rows are stored as text. The
        ' column order is relied on by position in RefreshData, FetchRowStyle and the
        ' display-column setup in KeyUp.
        SearchDataset = New DataSet
        SearchTable = New DataTable("Search")


        Dim IconColumn As New DataColumn("Icon", GetType(System.String))
        Dim IndexColumn As New DataColumn("Index", GetType(System.String))
        Dim NumberColumn As New DataColumn("Number", GetType(System.String))
        Dim NameColumn As New DataColumn("Name", GetType(System.String))
        Dim NumberNameColumn As New DataColumn("NumberName", GetType(System.String))
        Dim TextColumn As New DataColumn("Text", GetType(System.String))
        Dim TypeIndexColumn As New DataColumn("TypeIndex", GetType(System.String))


        SearchTable.Columns.Add(IconColumn)
        SearchTable.Columns.Add(IndexColumn)
        SearchTable.Columns.Add(NumberColumn)
        SearchTable.Columns.Add(NameColumn)
        SearchTable.Columns.Add(NumberNameColumn)
        SearchTable.Columns.Add(TextColumn)
        SearchTable.Columns.Add(TypeIndexColumn)

        SearchDataset.Tables.Add(SearchTable)

    End Sub


    Public Sub RefreshData()
        ' Rebuilds from scratch, and the empty Catch means an exception leaves only the rows added
        ' before it.
        SearchTable.Rows.Clear()
        Try
            For Each pipe As CPipe In PipeObj
                If (pipe Is Nothing) Then Continue For
                ' Entries that are Nothing or whose index is 0 are left out of the search.
                If pipe.PipeIndex <> 0 Then
                    Dim NewRow As DataRow
                    NewRow = SearchTable.NewRow()
                    ' Icon "0" marks a pipe row; junction rows store JctType there instead.
                    NewRow(0) = 0
                    NewRow(1) = pipe.PipeIndex
                    NewRow(2) = "P" & pipe.Number.ToString
                    NewRow(3) = pipe.Name
                    ' The number is padded to 8 characters so names line up: pipe 12 named Supply
                    ' becomes "P12", six spaces, one more space, then "Supply".
                    NewRow(4) = "P" & pipe.Number.ToString.PadRight(8) & " " & pipe.Name
                    ' Notes are upper-cased so KeyUp can match them against upper-cased input.
                    NewRow(5) = pipe.Notes.ToString.ToUpper
                    ' TypeIndex is "type index", such as "0 5" for pipe index 5. Close and
                    ' FetchCellTips split it on the space to find the object.
                    NewRow(6) = "0 " & pipe.PipeIndex
                    SearchTable.Rows.Add(NewRow)
                End If
            Next

            For Each jct As CJctCommon In JctObj
                If (jct Is Nothing) Then Continue For
                If jct.JctIndex <> 0 Then
                    Dim NewRow As DataRow
                    NewRow = SearchTable.NewRow()
                    NewRow(0) = jct.JctType
                    NewRow(1) = jct.JctIndex
                    NewRow(2) = "J" & jct.Number.ToString
                    NewRow(3) = jct.Name
                    NewRow(4) = "J" & jct.Number.ToString.PadRight(8) & " " & jct.Name
                    NewRow(5) = jct.Notes.ToString.ToUpper
                    NewRow(6) = jct.JctType & " " & jct.JctIndex
                    SearchTable.Rows.Add(NewRow)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub C1Combo1_ControlAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles C1Combo1.ControlAdded

    End Sub

    Private Sub C1Combo1_DrawItem(ByVal sender As System.Object, ByVal e As C1.Win.C1List.OwnerDrawCellEventArgs) Handles C1Combo1.DrawItem


    End Sub

    ''' <summary>
    ''' Colours rows by the Icon column: pipe rows ("0") light blue, all others light yellow.
    ''' </summary>
    Private Sub C1Combo1_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1List.FetchRowStyleEventArgs) Handles C1Combo1.FetchRowStyle
        If C1Combo1.GetItemText(e.Row, 0).ToString = "0" Then
            e.CellStyle.BackColor = Color.LightBlue
        Else
            e.CellStyle.BackColor = Color.LightYellow
        End If

    End Sub

    Private Function IsAlphaNum(ByVal strInputText As String) As Boolean
        Dim bReturn As Boolean = False
        ' True only for a non-empty string of ASCII letters and digits.
        If Regex.IsMatch(strInputText, "^[a-zA-Z0-9]+$") Then
            bReturn = True
        Else
            bReturn = False
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Escapes text for a DataView LIKE filter. Quotes are doubled, and brackets and wildcards are
    ''' bracketed so they match literally: "50%" becomes "50[%]". Nothing gives an empty string.
    ''' </summary>
    Private Function EscapeLikeValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In value
            Select Case ch
                Case "'"c
                    sb.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

    Private Sub C1Combo1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Combo1.Enter
        Dim SaveText As String = C1Combo1.Text.Trim
        ' The combo is detached from the view over SearchTable before RefreshData clears and
        ' refills that table. The typed text is saved first and restored afterwards with the caret
        ' at its end.
        C1Combo1.DataSource = Nothing
        Me.Cursor = Cursors.WaitCursor
        RefreshData()
        Me.Cursor = Cursors.Default
        C1Combo1.Text = SaveText
        C1Combo1.SelectionStart = C1Combo1.Text.Length
    End Sub

    Private Sub C1Combo1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles C1Combo1.KeyUp
        Try
            Dim savetext As String = C1Combo1.Text
            ' Matches the typed text anywhere in the number-and-name label or in the upper-cased
            ' notes. Icon and Number are strings, so the sort is textual: "P10" comes before "P2".
            SearchView = New DataView(SearchTable, "NumberName like '%" & EscapeLikeValue(C1Combo1.Text) & "%'  or Text like '%" & EscapeLikeValue(C1Combo1.Text.ToUpper) & "%'", " icon, number ", DataViewRowState.CurrentRows)
            C1Combo1.DisplayMember = "NumberName"
            C1Combo1.ValueMember = "TypeIndex"
            C1Combo1.DataSource = SearchView
            Try
                C1Combo1.DropDownWidth = C1Combo1.Width
                ' Shows only Number (40 wide) and Name (100 wide). The positions follow the column
                ' order set up in Load; the empty Catch ignores a split or column that is not
                ' present.
                C1Combo1.Splits(0).DisplayColumns(0).Visible = False
                C1Combo1.Splits(0).DisplayColumns(1).Visible = False
                C1Combo1.Splits(0).DisplayColumns(2).Width = 40
                C1Combo1.Splits(0).DisplayColumns(3).Width = 100
                C1Combo1.Splits(0).DisplayColumns(4).Visible = False
                C1Combo1.Splits(0).DisplayColumns(5).Visible = False
                C1Combo1.Splits(0).DisplayColumns(6).Visible = False
            Catch ex As Exception

            End Try
            ' Rebinding can blank the editor text, so the typed text is put back with the caret at
            ' the end.
            If C1Combo1.Text = "" Then
                C1Combo1.Text = SaveText
                C1Combo1.SelectionStart = C1Combo1.Text.Length
            End If
        Catch ex As exception

        End Try
        Me.Cursor = Cursors.Default
        Me.ResumeLayout()
    End Sub

    Private Sub C1Combo1_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Combo1.Close
        tooltip.Hide()
        ' With nothing selected, Escape is sent if the list is empty or the text is blank.
        ' Otherwise the method leaves without acting.
        If C1Combo1.SelectedValue Is Nothing Then
            If C1Combo1.ListCount > 0 And C1Combo1.Text.Trim <> "" Then

            Else
                My.Computer.Keyboard.SendKeys("{ESC}")
                Exit Sub
            End If
        End If

        If C1Combo1.SelectedValue Is Nothing Then Exit Sub
        ' Only values in "type index" form are acted on. Type "0" means pipe, and any other type
        ' means junction. The index is used to look up PipeObj or JctObj.
        If C1Combo1.SelectedValue.ToString.Contains(" ") Then
            Select Case FORMMDI.PrimaryWindowActive
                ' The graph-results and visual-report windows have no jump target, so only the
                ' list is dismissed.
                Case PrimaryWindowEnum.GRAPH_RESULTS_WINDOW

                Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                    Dim strArray() As String = C1Combo1.SelectedValue.ToString.Split(" ")
                    If strArray(0) = "0" Then
                        FindGridObject(PrimaryWindowEnum.MODEL_DATA_WINDOW, objtypesEnum.objtypePipe, PipeObj(CInt(strArray(1))).Number)
                    Else
                        FindGridObject(PrimaryWindowEnum.MODEL_DATA_WINDOW, objtypesEnum.objtypeJct, JctObj(CInt(strArray(1))).Number)
                    End If
                Case PrimaryWindowEnum.OUTPUT_WINDOW
                    Dim strArray() As String = C1Combo1.SelectedValue.ToString.Split(" ")
                    If strArray(0) = "0" Then
                        FindGridObject(PrimaryWindowEnum.OUTPUT_WINDOW, objtypesEnum.objtypePipe, PipeObj(CInt(strArray(1))).Number)
                    Else
                        FindGridObject(PrimaryWindowEnum.OUTPUT_WINDOW, objtypesEnum.objtypeJct, JctObj(CInt(strArray(1))).Number)
                    End If

                Case PrimaryWindowEnum.VISUAL_REPORT_WINDOW


                Case PrimaryWindowEnum.WORKSPACE_WINDOW
                    Dim strArray() As String = C1Combo1.SelectedValue.ToString.Split(" ")
                    If strArray(0) = "0" Then
                        FindWorkspaceObject(PipeObj(CInt(strArray(1))))
                    Else
                        FindWorkspaceObject(JctObj(CInt(strArray(1))))
                    End If

            End Select

            My.Computer.Keyboard.SendKeys("{ESC}")
        End If

    End Sub

    Private Sub FindGridObject(ByVal window As PrimaryWindowEnum, ByVal obj As objtypesEnum, ByVal Tag As Integer)

        Select Case window
            Case PrimaryWindowEnum.OUTPUT_WINDOW
                Select Case obj
                    Case objtypesEnum.objtypePipe
                        ' Every tab page in the chosen output or input tab set is searched, so
                        ' each grid holding the object's number is scrolled and selected.
                        For Each Tab As C1.Win.C1Command.C1DockingTabPage In FORMOutput.TAB_PipeOutput.TabPages()
                            FindInGrid(Tab, Tag)
                        Next
                    Case objtypesEnum.objtypeJct
                        For Each Tab As C1.Win.C1Command.C1DockingTabPage In FORMOutput.TAB_JunctionOutput.TabPages()
                            FindInGrid(Tab, Tag)
                        Next
                End Select
            Case PrimaryWindowEnum.MODEL_DATA_WINDOW
                Select Case obj
                    Case objtypesEnum.objtypePipe
                        For Each Tab As C1.Win.C1Command.C1DockingTabPage In FORMInput.TAB_MDPipes.TabPages()
                            FindInGrid(Tab, Tag)

                        Next
                    Case objtypesEnum.objtypeJct
                        For Each Tab As C1.Win.C1Command.C1DockingTabPage In FORMInput.TAB_MDJunctions.TabPages()
                            FindInGrid(Tab, Tag)
                        Next

                End Select
        End Select

    End Sub

    Public Sub FindInGrid(ByVal tab As C1.Win.C1Command.C1DockingTabPage, ByVal findInt As Integer)
        ' Only grids placed directly on the tab page are searched, not those nested in other
        ' containers.
        For Each ctrl As Control In tab.Controls

            If TypeOf ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                Dim grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
                grid = ctrl
                Dim foundRow As Integer
                ' Looks in column 0 from row 0, first for the plain number, then for the number
                ' prefixed with "X".
                foundRow = grid.FindRow(findInt.ToString, 0, 0, False, False)
                If foundRow = -1 Then
                    foundRow = grid.FindRow("X" & findInt.ToString, 0, 0, False, False)
                End If
                If foundRow > -1 Then
                    ' Scrolls the found row to the top and selects it across all columns.
                    grid.TopRow = foundRow
                    grid.Select(foundRow, 0, foundRow, grid.Cols - 1, True)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the diagram selection with the object's shape, then centres the view on it.
    ''' </summary>
    Private Sub FindWorkspaceObject(ByVal obj As CJctCommon)
        FORMWorkspace.DiagramWS.Selection.Clear()
        FORMWorkspace.DiagramWS.Selection.Add(obj.GoJunction())
        FindWorkspaceObject()
    End Sub

    Private Sub FindWorkspaceObject(ByVal obj As CPipe)
        FORMWorkspace.DiagramWS.Selection.Clear()
        FORMWorkspace.DiagramWS.Selection.Add(obj.GoPipe())
        FindWorkspaceObject()
    End Sub

    Private Sub FindWorkspaceObject()
        ' Centres on the single selected object's location. Any other selection count centres on
        ' the origin (0,0).
        If FORMWorkspace.DiagramWS.Selection.Count = 1 Then
            Dim iter As GoCollectionEnumerator = FORMWorkspace.DiagramWS.Selection.GetEnumerator
            iter.MoveNext()
            FORMWorkspace.DiagramWS.RENVEVIASetCenter(AFTDiagram.RENVEVIASetCenterEnum.Point, iter.Current.Location())
        Else
            FORMWorkspace.DiagramWS.RENVEVIASetCenter(AFTDiagram.RENVEVIASetCenterEnum.Point, New PointF(0, 0))
        End If
    End Sub

    Private Sub C1Combo1_FetchCellTips(ByVal sender As Object, ByVal e As C1.Win.C1List.FetchCellTipsEventArgs) Handles C1Combo1.FetchCellTips
        ' Clears the combo's own cell tip so only the super tooltip shows.
        e.CellTip = String.Empty

        ' Reads the row's TypeIndex (column 6) to find the hovered pipe or junction.
        Dim strArray() As String = C1Combo1.GetItemText(e.Row, 6).Split(" ")
        Dim ttext As String
        If strArray(0) = "0" Then
            ttext = WORKMOD.globalToolTipText(PipeObj(CInt(strArray(1))), PopUpConstants.popupAllData, True)
        Else
            ttext = WORKMOD.globalToolTipText(JctObj(CInt(strArray(1))), PopUpConstants.popupAllData, True)
        End If

        ' Re-shows only when the text changed or the tooltip was closed, so repeated fetches for
        ' the same row do not redisplay it. It is placed at the control's bottom-right corner.
        If prevttext <> ttext Or Not tooltip.Active Then
            tooltip.Show(ttext, Me, Me.Width, Me.Height)
            prevttext = ttext
        End If
    End Sub

    Private Sub C1Combo1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles C1Combo1.KeyDown

        ' Enter is swallowed here so the key press is not processed further.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
        End If

    End Sub
End Class
