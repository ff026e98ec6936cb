'MODULE TITLE:   Common Controls
'DESCRIPTION:    Helpers for forms, dialogs and controls used throughout the program.
Partial Module CommonControls

    ' A message box with a Help button that opens topic HelpContextID of the program's help file.
    ' Buttons holds the button and icon values added together, as for MsgBox.
    Friend Function MsgBoxWithHelp(ByVal Prompt As String, ByVal Buttons As MsgBoxStyle, ByVal HelpContextID As Integer) As MsgBoxResult
        Dim ButtonType As MessageBoxButtons = CType(Buttons And &H7, MessageBoxButtons)
        Dim IconType As MessageBoxIcon = CType(Buttons And &H70, MessageBoxIcon)
        Return CType(MessageBox.Show(Prompt, AFTAppName, ButtonType, IconType, MessageBoxDefaultButton.Button1, 0, HelpFilePath, HelpNavigator.TopicId, CStr(HelpContextID)), MsgBoxResult)
    End Function

    ' The number in the Tag of the checked option button in Container, or NoneChecked when none is
    ' checked.
    Friend Function GetOption(ByVal Container As Control, Optional ByVal NoneChecked As Integer = 0) As Integer
        For Each Ctl As Control In Container.Controls
            Dim Opt As RadioButton = TryCast(Ctl, RadioButton)
            If Opt IsNot Nothing AndAlso Opt.Checked Then Return CInt(Val(CStr(Opt.Tag)))
        Next
        Return NoneChecked
    End Function

    ' Global edit grids hold one parameter a row: column 1 the check box that picks it, column 2
    ' the combo choice (its cell data is the combo kind the form offers, 0 for none), column 3 the
    ' parameter name and column 4 its value. RowData is the parameter's list item; section
    ' headers carry 0.
    Friend Function AddGEGridRow(ByVal GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ParameterName As String, ByVal ParameterValue As String, Optional ByVal ComboType As Integer = 0, Optional ByVal ListItem As Integer = 0, Optional ByVal ComboText As String = "") As Boolean
        Dim Row As Integer
        With GEGrid
            If .Cols < 5 Then .Cols = 5
            .Rows = .Rows + 1
            Row = .Rows - 1
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
            .TextMatrix(Row, 2) = ComboText
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, 2) = ComboType
            .TextMatrix(Row, 3) = ParameterName
            .TextMatrix(Row, 4) = ParameterValue
            .RowData(Row) = ListItem
            .RowOutlineLevel(Row) = 1
        End With
        Return True
    End Function

    ' A section header of a global edit grid: an outline node with its own check box and the
    ' section name in bold, RowData ListItem (0, so the copy loops pass over it).
    Friend Function AddGEGridSection(ByVal GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal SectionName As String, Optional ByVal ComboType As Integer = 0, Optional ByVal ListItem As Integer = 0) As Boolean
        Dim Row As Integer
        With GEGrid
            If .Cols < 5 Then .Cols = 5
            .Rows = .Rows + 1
            Row = .Rows - 1
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
            .TextMatrix(Row, 1) = SectionName
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, 2) = ComboType
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFontBold, Row, 1) = True
            .RowData(Row) = ListItem
            .IsSubtotal(Row) = True
            .RowOutlineLevel(Row) = 0
        End With
        Return True
    End Function

    ' Aligns column Col: its data cells take Alignment and its first HeaderRows rows (the
    ' captions) take HeaderAlignment, or Alignment when none is given.
    Friend Sub SetGridColAlignment(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Alignment As C1.Win.C1FlexGrid.TextAlignEnum, ByVal Col As Integer, Optional ByVal HeaderRows As Integer = 1, Optional ByVal HeaderAlignment As C1.Win.C1FlexGrid.TextAlignEnum = -1)
        Dim Row As Integer
        If HeaderAlignment < 0 Then HeaderAlignment = Alignment
        With Grid
            If Col < 0 Or Col >= .Cols Then Exit Sub
            .ColAlignment(Col) = CType(Alignment, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
            .FixedAlignment(Col) = CType(HeaderAlignment, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
            For Row = 0 To System.Math.Min(HeaderRows, .Rows) - 1
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, Row, Col) = CType(HeaderAlignment, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
            Next Row
        End With
    End Sub

    ' Colours the back of the cells from (Row1, Col1) to (Row2, Col2); one cell when Row2 and Col2
    ' are left out.
    Friend Sub SetGridCellColor(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal CellColor As System.Drawing.Color, ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal Row2 As Integer = -1, Optional ByVal Col2 As Integer = -1)
        If Row2 < 0 Then Row2 = Row1
        If Col2 < 0 Then Col2 = Col1
        With Grid
            If Row1 < 0 Or Col1 < 0 Or Row2 >= .Rows Or Col2 >= .Cols Then Exit Sub
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, Row1, Col1, Row2, Col2) = CellColor
        End With
    End Sub

    ' Fits the columns from StartCol on to their contents plus ExtraSpace pixels. SizeRows also
    ' fits the row heights; WrapText lets long captions wrap first.
    Friend Sub SizeGridGeneric(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ExtraSpace As Integer, Optional ByVal StartCol As Integer = 0, Optional ByVal SizeRows As Boolean = False, Optional ByVal WrapText As Boolean = False)
        With Grid
            If .Cols <= 0 Or StartCol >= .Cols Then Exit Sub
            If WrapText Then .WordWrap = True
            .AutoSizeCols(StartCol, .Cols - 1, ExtraSpace)
            If SizeRows And .Rows > 0 Then .AutoSizeRows()
        End With
    End Sub

    ' As SizeGridGeneric, but the widths come from the caption rows and the last row only, which
    ' keeps long data tables quick to size.
    Friend Sub SizeGridGenericTopBottomRowsOnly(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ExtraSpace As Integer, Optional ByVal StartCol As Integer = 0)
        Dim LastHeaderRow As Integer
        With Grid
            If .Cols <= 0 Or .Rows <= 0 Or StartCol >= .Cols Then Exit Sub
            LastHeaderRow = System.Math.Max(.FixedRows - 1, 0)
            .AutoSizeCols(0, StartCol, LastHeaderRow, .Cols - 1, ExtraSpace)
            If .Rows - 1 > LastHeaderRow Then
                Dim Widths(.Cols - 1) As Integer
                Dim Col As Integer
                For Col = StartCol To .Cols - 1
                    Widths(Col) = .ColWidth(Col)
                Next Col
                .AutoSizeCols(.Rows - 1, StartCol, .Rows - 1, .Cols - 1, ExtraSpace)
                For Col = StartCol To .Cols - 1
                    If .ColWidth(Col) < Widths(Col) Then .ColWidth(Col) = Widths(Col)
                Next Col
            End If
        End With
    End Sub

    ' Makes the grid hold at least as many rows as fit in its height, and never fewer than
    ' MinRows; rows already there stay.
    Friend Sub SetGridMaxRows(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal MinRows As Integer)
        Dim RowsThatFit As Integer
        With Grid
            If .Rows > 0 Then
                RowsThatFit = .ClientSize.Height \ System.Math.Max(.RowHeight(0), 1)
            End If
            RowsThatFit = System.Math.Max(RowsThatFit, MinRows)
            If .Rows < RowsThatFit Then .Rows = RowsThatFit
        End With
    End Sub

    ' Adds a node with key Key and text Text under ParentNode, or else under the node whose key is
    ' ParentKey, or at the top when ParentKey is empty or not found. ImageIndex -1 leaves the
    ' tree's default image.
    Friend Function AddNodeToTreeView(ByVal Tree As TreeView, ByVal ParentKey As String, ByVal Key As String, Optional ByVal Text As String = "", Optional ByVal ImageIndex As Integer = -1, Optional ByVal ParentNode As TreeNode = Nothing) As TreeNode
        Dim Nodes As TreeNodeCollection = Tree.Nodes
        Dim NewNode As New TreeNode(Text)
        If ParentNode IsNot Nothing Then
            Nodes = ParentNode.Nodes
        ElseIf Not String.IsNullOrEmpty(ParentKey) Then
            Dim Found() As TreeNode = Tree.Nodes.Find(ParentKey, True)
            If Found.Length > 0 Then Nodes = Found(0).Nodes
        End If
        NewNode.Name = Key
        NewNode.Tag = Key
        If ImageIndex >= 0 Then
            NewNode.ImageIndex = ImageIndex
            NewNode.SelectedImageIndex = ImageIndex
        End If
        Nodes.Add(NewNode)
        Return NewNode
    End Function

    ' "Selected: 3 of 10" for a list whose checked (or, for a plain list, selected) items number 3
    ' out of Total.
    Friend Function BuildSelectedItemCountDescription(ByVal List As ListBox, ByVal Total As Integer, ByVal Caption As String) As String
        Dim Count As Integer
        If TypeOf List Is CheckedListBox Then
            Count = CType(List, CheckedListBox).CheckedItems.Count
        Else
            Count = List.SelectedItems.Count
        End If
        Return Caption & " " & CStr(Count) & " of " & CStr(Total)
    End Function

    Friend Sub SetCheckBox(ByVal Box As CheckBox, ByVal State As Boolean)
        Box.Checked = State
    End Sub

End Module
