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

    ' Scales the form's fonts to the screen (SetFonts) and gives Style 0, the program's standard
    ' window, its grids' standard colours: caption cells in the control colour with darker lines.
    Friend Sub SetFormStyles(ByVal Frm As ContainerControl, ByVal Style As Integer)
        SetFonts(Frm)
        If Style = 0 Then SetGridStyles(Frm.Controls)
    End Sub

    Private Sub SetGridStyles(ByVal Ctrls As Control.ControlCollection)
        For Each Ctrl As Control In Ctrls
            Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = TryCast(Ctrl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
            If Grid IsNot Nothing Then
                Grid.BackColorFixed = SystemColors.Control
                Grid.GridColorFixed = SystemColors.ControlDark
                Grid.GridColor = SystemColors.ControlDark
            ElseIf Ctrl.Controls.Count > 0 Then
                SetGridStyles(Ctrl.Controls)
            End If
        Next
    End Sub

    ' Hides every control inside Frame (the frame itself stays).
    Friend Sub HideAllControlsinFrame(ByVal Frm As Form, ByVal Frame As Control)
        For Each Ctrl As Control In Frame.Controls
            Ctrl.Visible = False
        Next
    End Sub

    ' Disables the controls on every page but the selected one, so that the keyboard cannot reach
    ' a page that is not shown.
    Friend Sub DisableTabs(ByVal Tabs As TabControl)
        For Each Page As TabPage In Tabs.TabPages
            Page.Enabled = Page Is Tabs.SelectedTab
        Next
    End Sub

    ' The number kept in a cell's data (0 when it holds none).
    Friend Sub SetGridCellDataInteger(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Value As Integer, ByVal Row As Integer, ByVal Col As Integer)
        Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, Col) = Value
    End Sub

    Friend Function GetGridCellDataInteger(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer, ByVal Col As Integer) As Integer
        Dim Data As Object = Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Row, Col)
        If Data Is Nothing OrElse IsDBNull(Data) Then Return 0
        Return CInt(Val(CStr(Data)))
    End Function

    Friend Sub SetGridCellAlignment(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Alignment As C1.Win.C1FlexGrid.TextAlignEnum, ByVal Row As Integer, ByVal Col As Integer)
        Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, Row, Col) = CType(Alignment, C1.Win.C1FlexGrid.Classic.AlignmentSettings)
    End Sub

    ' The first row from StartRow on whose RowData is ObjIndex, or -1.
    Friend Function GridRowForObjIndex(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ObjIndex As Integer, Optional ByVal StartRow As Integer = 0) As Integer
        Dim Row As Integer
        For Row = System.Math.Max(StartRow, 0) To Grid.Rows - 1
            If Grid.RowData(Row) IsNot Nothing AndAlso Val(CStr(Grid.RowData(Row))) = ObjIndex Then Return Row
        Next Row
        Return -1
    End Function

    ' Hide True hides the data rows whose check box in CheckCol is not checked; False shows every
    ' row again.
    Friend Sub HideGridUncheckedRows(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal CheckCol As Integer, ByVal Hide As Boolean)
        Dim Row As Integer
        With Grid
            For Row = .FixedRows To .Rows - 1
                If Hide Then
                    .RowHidden(Row) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, CheckCol) <> C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                Else
                    .RowHidden(Row) = False
                End If
            Next Row
        End With
    End Sub

    ' After a table of NumDataPoints points is loaded, the grid holds the points and one empty row
    ' to add the next, and at least as many rows as fit in its height.
    Friend Sub ResetMaxGridRowsOnDataLoad(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal NumDataPoints As Integer, Optional ByVal HeaderRows As Integer = 1)
        Dim RowsNeeded As Integer = HeaderRows + NumDataPoints + 1
        Dim RowsThatFit As Integer
        With Grid
            If .Rows > 0 Then RowsThatFit = .ClientSize.Height \ System.Math.Max(.RowHeight(0), 1)
            .Rows = System.Math.Max(RowsNeeded, RowsThatFit)
        End With
    End Sub

    ' Expand True opens every node of the tree, False closes them all.
    Friend Sub ExpandEntireTree(ByVal Expand As Boolean, ByVal Tree As TreeView)
        If Expand Then
            Tree.ExpandAll()
        Else
            Tree.CollapseAll()
        End If
    End Sub

    ' Expand True opens the selected node's whole branch (the top level when none is selected),
    ' False closes it.
    Friend Sub ExpandTreeView(ByVal Expand As Boolean, ByVal Tree As TreeView)
        Dim Branch As IEnumerable = If(Tree.SelectedNode Is Nothing, CType(Tree.Nodes, IEnumerable), {Tree.SelectedNode})
        For Each Node As TreeNode In Branch
            If Expand Then
                Node.ExpandAll()
                Node.EnsureVisible()
            Else
                Node.Collapse()
            End If
        Next
    End Sub

    ' Selects the node whose key (or else text) is Key and shows it in bold; the other nodes are
    ' shown plain.
    Friend Sub HighlightCurrentNode(ByVal Tree As TreeView, ByVal Key As String)
        Dim Current As TreeNode = Nothing
        Dim Found() As TreeNode = Tree.Nodes.Find(Key, True)
        If Found.Length > 0 Then Current = Found(0)
        For Each Node As TreeNode In AllTreeNodes(Tree.Nodes)
            If Current Is Nothing AndAlso Node.Text = Key Then Current = Node
            Node.NodeFont = Nothing
        Next
        If Current IsNot Nothing Then
            Current.NodeFont = New Font(Tree.Font, FontStyle.Bold)
            Tree.SelectedNode = Current
            Current.EnsureVisible()
        End If
    End Sub

    Private Function AllTreeNodes(ByVal Nodes As TreeNodeCollection) As List(Of TreeNode)
        Dim Result As New List(Of TreeNode)
        For Each Node As TreeNode In Nodes
            Result.Add(Node)
            Result.AddRange(AllTreeNodes(Node.Nodes))
        Next
        Return Result
    End Function

    ' Whether the list holds an item with text ItemText.
    Friend Function ItemIsInList(ByVal List As ListBox, ByVal ItemText As String) As Boolean
        Return ListItemIndex(List, ItemText, 0) >= 0
    End Function

    ' Selects (checks, in a checked list) the first item from StartIndex on with text ItemText;
    ' Selected False clears it.
    Friend Sub SelectItemInList(ByVal List As ListBox, ByVal ItemText As String, Optional ByVal StartIndex As Integer = 0, Optional ByVal Selected As Boolean = True)
        Dim Index As Integer = ListItemIndex(List, ItemText, StartIndex)
        If Index < 0 Then Exit Sub
        If TypeOf List Is CheckedListBox Then
            CType(List, CheckedListBox).SetItemChecked(Index, Selected)
        Else
            List.SetSelected(Index, Selected)
        End If
    End Sub

    Private Function ListItemIndex(ByVal List As ListBox, ByVal ItemText As String, ByVal StartIndex As Integer) As Integer
        Dim i As Integer
        For i = System.Math.Max(StartIndex, 0) To List.Items.Count - 1
            If List.GetItemText(List.Items(i)) = ItemText Then Return i
        Next i
        Return -1
    End Function

    ' As EnableTextBox: State False greys the box and, with SetEnable, disables it; ClearText
    ' also clears the choice.
    Friend Sub EnableComboBox(ByVal Combo As ComboBox, Optional ByVal State As Boolean = True, Optional ByVal SetEnable As Boolean = False, Optional ByVal ClearText As Boolean = False)
        With Combo
            If State Then
                .Enabled = True
                .BackColor = SystemColors.Window
            Else
                .BackColor = SystemColors.Control
                If SetEnable Then .Enabled = False
            End If
            If ClearText Then
                .SelectedIndex = -1
                .Text = ""
            End If
        End With
    End Sub

    Friend Function IsCheckBoxChecked(ByVal Box As CheckBox) As Boolean
        Return Box.Checked
    End Function

    Friend Function FormWasCancelled(ByVal Frm As Form) As Boolean
        Return Frm.DialogResult = DialogResult.Cancel
    End Function

    ' Binds every list control of the form (AFTComboBox, AFTListBox, ...) to an empty list, ready
    ' for its items.
    Friend Sub InitListControls(ByVal Container As Control)
        For Each Ctrl As Control In Container.Controls
            Dim ListCtrl As AFTListControl = TryCast(Ctrl, AFTListControl)
            If ListCtrl IsNot Nothing Then
                ListCtrl.BindStart()
                ListCtrl.BindEnd()
            End If
            If Ctrl.Controls.Count > 0 Then InitListControls(Ctrl)
        Next
    End Sub

    ' Show False takes the control box (system menu, minimize, maximize and close) off the form.
    Friend Sub AddOrRemoveControlBox(ByVal Frm As Form, ByVal Show As Boolean)
        Frm.ControlBox = Show
    End Sub

    ' Fills the combo with the numbers First to Last in steps of StepSize, each after Prefix
    ' ("Level 3"); ClearFirst empties it first.
    Friend Sub FillComboNumbers(ByVal Combo As ComboBox, ByVal First As Integer, ByVal Last As Integer, Optional ByVal StepSize As Integer = 1, Optional ByVal Prefix As String = "", Optional ByVal ClearFirst As Boolean = True)
        Dim Number As Integer
        If StepSize = 0 Then StepSize = 1
        If ClearFirst Then Combo.Items.Clear()
        For Number = First To Last Step StepSize
            Combo.Items.Add(NumberItemText(Prefix, Number))
        Next Number
    End Sub

    ' As FillComboNumbers for an AFTComboBox, each item's value being its number.
    Friend Sub FillComboNumbersValue(ByVal Combo As AFTComboBox, ByVal First As Integer, ByVal Last As Integer, Optional ByVal StepSize As Integer = 1, Optional ByVal Prefix As String = "", Optional ByVal ClearFirst As Boolean = True)
        Dim Number As Integer
        If StepSize = 0 Then StepSize = 1
        If ClearFirst Then Combo.BindStart()
        For Number = First To Last Step StepSize
            Combo.AFTListAdd(NumberItemText(Prefix, Number), Number)
        Next Number
        Combo.BindEnd()
    End Sub

    Private Function NumberItemText(ByVal Prefix As String, ByVal Number As Integer) As String
        If Len(Prefix) = 0 Then Return CStr(Number)
        Return Prefix & " " & CStr(Number)
    End Function

    ' Shows the points of a data table in the quick graph window, in front of OwnerForm: X
    ' against column YColumn, and with NumSeries 2 also column YColumn + 1 against a second axis
    ' titled Y2Title (series named Series1Name and Series2Name). The axis titles end with the
    ' table's units. XMax and XMin narrow the X axis to that range when XMax is above XMin
    ' (otherwise, as with the usual -1 and 100000, it fits the data); YMax and YMin likewise.
    Friend Sub DisplayQuickGraphData(ByVal OwnerForm As Form, ByVal Data As CRawDataSet, ByVal XTitle As String, ByVal YTitle As String, ByVal GraphTitle As String, Optional ByVal NumSeries As Integer = 0, Optional ByVal Y2Title As String = "", Optional ByVal Series1Name As String = "", Optional ByVal Series2Name As String = "", Optional ByVal YColumn As Integer = 1, Optional ByVal XMax As Single = -1, Optional ByVal XMin As Single = 100000, Optional ByVal YMax As Single = -1, Optional ByVal YMin As Single = -1)
        Dim GraphForm As New QuickGraphForm
        Dim NumPoints As Integer = Data.NumDataPoints
        Dim XValues(System.Math.Max(NumPoints - 1, 0)) As Single
        Dim YValues(System.Math.Max(NumPoints - 1, 0)) As Single
        Dim Y2Values(System.Math.Max(NumPoints - 1, 0)) As Single
        Dim i As Integer

        If NumPoints <= 0 Then Exit Sub
        For i = 1 To NumPoints
            XValues(i - 1) = Data.XValue(i)
            YValues(i - 1) = Data.YValue(i, YColumn)
            If NumSeries >= 2 Then Y2Values(i - 1) = Data.YValue(i, YColumn + 1)
        Next i

        GraphForm.Text = "Quick Graph"
        If Len(GraphTitle) > 0 Then GraphForm.Text = GraphForm.Text & " -- " & GraphTitle
        With GraphForm.GRA_Curve
            .ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            .Header.Text = GraphTitle
            .ChartArea.AxisX.Text = Trim(XTitle & " " & AddParen(Data.XUnits, False))
            .ChartArea.AxisY.Text = Trim(YTitle & " " & AddParen(Data.YUnits(YColumn), False))
            .ChartGroups.Group0.ChartData.SeriesList.Clear()
            .ChartGroups.Group0.ChartData.SeriesList.Add(QuickGraphSeries(XValues, YValues, Series1Name))
            .ChartGroups.Group1.ChartData.SeriesList.Clear()
            If NumSeries >= 2 Then
                .ChartArea.AxisY2.Text = Y2Title
                .ChartGroups.Group1.ChartData.SeriesList.Add(QuickGraphSeries(XValues, Y2Values, Series2Name))
                .Legend.Visible = Len(Series1Name) > 0 Or Len(Series2Name) > 0
            End If
            .ChartArea.AxisX.AutoMin = Not (XMax > XMin)
            .ChartArea.AxisX.AutoMax = Not (XMax > XMin)
            If XMax > XMin Then
                .ChartArea.AxisX.Min = XMin
                .ChartArea.AxisX.Max = XMax
            End If
            .ChartArea.AxisY.AutoMin = Not (YMax > YMin)
            .ChartArea.AxisY.AutoMax = Not (YMax > YMin)
            If YMax > YMin Then
                .ChartArea.AxisY.Min = YMin
                .ChartArea.AxisY.Max = YMax
            End If
        End With
        GraphForm.ShowDialog(OwnerForm)
    End Sub

    Private Function QuickGraphSeries(ByVal XValues() As Single, ByVal YValues() As Single, ByVal Name As String) As C1.Win.C1Chart.ChartDataSeries
        Dim Series As New C1.Win.C1Chart.ChartDataSeries
        With Series
            .LineStyle.Thickness = 2
            .FitType = C1.Win.C1Chart.FitTypeEnum.Line
            .X.CopyDataIn(XValues)
            .Y.CopyDataIn(YValues)
            .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            .Label = Name
        End With
        Return Series
    End Function

    ' Setting -1 checks, 0 clears and 1 inverts the check boxes of column 1; IncludeHeaders also
    ' sets those of the section rows (RowData 0).
    Friend Sub GridSelect(ByVal Setting As Integer, ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByVal IncludeHeaders As Boolean = True)
        Dim Row As Integer
        Dim Checked As Boolean
        With Grid
            For Row = .FixedRows To .Rows - 1
                If IncludeHeaders OrElse Val(CStr(.RowData(Row))) <> 0 Then
                    Checked = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                    Select Case Setting
                        Case -1 : Checked = True
                        Case 0 : Checked = False
                        Case 1 : Checked = Not Checked
                    End Select
                    SetCheckCell(Grid, Row, 1, Checked)
                End If
            Next Row
        End With
    End Sub

    Private Sub SetCheckCell(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer, ByVal Col As Integer, ByVal Checked As Boolean)
        If Checked Then
            Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
        Else
            Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
        End If
    End Sub

    ' After a click on a check box of column 1: a section row's box sets the boxes of its rows
    ' (up to the next section), and a parameter row's box checks its section when all the
    ' section's rows are checked.
    Friend Sub GridClickCheck(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim Row, Header, Last As Integer
        Dim AllChecked As Boolean = True
        With Grid
            Row = .Row
            If Row < .FixedRows Or Row >= .Rows Or .Col <> 1 Then Exit Sub
            Header = Row
            Do While Header > .FixedRows AndAlso Not .IsSubtotal(Header)
                Header -= 1
            Loop
            If Not .IsSubtotal(Header) Then Exit Sub
            Last = Header + 1
            Do While Last < .Rows AndAlso Not .IsSubtotal(Last)
                Last += 1
            Loop
            Last -= 1
            If Row = Header Then
                Dim Checked As Boolean = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Header, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                For i As Integer = Header + 1 To Last
                    SetCheckCell(Grid, i, 1, Checked)
                Next i
            Else
                For i As Integer = Header + 1 To Last
                    If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 1) <> C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then AllChecked = False
                Next i
                SetCheckCell(Grid, Header, 1, AllChecked)
            End If
        End With
    End Sub

    ' The check boxes of the grid used as radio buttons: the state of one cell.
    Friend Function GetGridRadioButtonState(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer, ByVal Col As Integer) As C1.Win.C1FlexGrid.Classic.CellCheckedSettings
        Return CType(Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col), C1.Win.C1FlexGrid.Classic.CellCheckedSettings)
    End Function

    Friend Sub SetGridRadioButtonState(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal State As C1.Win.C1FlexGrid.Classic.CellCheckedSettings, ByVal Row As Integer, ByVal Col As Integer)
        Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col) = State
    End Sub

    ' Bold (or plain) text in the cells from (Row1, Col1) to (Row2, Col2).
    Friend Sub SetGridCellBold(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Bold As Boolean, ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal Row2 As Integer = -1, Optional ByVal Col2 As Integer = -1)
        If Row2 < 0 Then Row2 = Row1
        If Col2 < 0 Then Col2 = Col1
        Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFontBold, Row1, Col1, Row2, Col2) = Bold
    End Sub

    ' The back colour of caption cells (as SetGridCellColor, which any cell takes).
    Friend Sub SetGridFixedBackColor(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal CellColor As System.Drawing.Color, ByVal Row1 As Integer, ByVal Col1 As Integer, Optional ByVal Row2 As Integer = -1, Optional ByVal Col2 As Integer = -1)
        SetGridCellColor(Grid, CellColor, Row1, Col1, Row2, Col2)
    End Sub

    ' State False disables the grid and greys it; ClearGrid also empties its data cells.
    Friend Sub EnableGrid(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal State As Boolean, Optional ByVal ClearGrid As Boolean = False)
        With Grid
            .Enabled = State
            If State Then
                .BackColor = SystemColors.Window
            Else
                .BackColor = SystemColors.Control
            End If
            If ClearGrid Then
                For Row As Integer = .FixedRows To .Rows - 1
                    For Col As Integer = .FixedCols To .Cols - 1
                        .TextMatrix(Row, Col) = ""
                    Next Col
                Next Row
            End If
        End With
    End Sub

    ' Opens (or closes) every outline node of the grid.
    Friend Sub ExpandEntireGrid(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        SetGridNodesCollapsed(Grid, False)
    End Sub

    Friend Sub CollapseEntireGrid(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        SetGridNodesCollapsed(Grid, True)
    End Sub

    Private Sub SetGridNodesCollapsed(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Collapsed As Boolean)
        For Row As Integer = 0 To Grid.Rows - 1
            If Grid.IsSubtotal(Row) Then Grid.IsCollapsed(Row) = Collapsed
        Next Row
    End Sub

    ' Opens the node at Row and the nodes above it, so that the row shows; Depth also opens that
    ' many levels of nodes below it.
    Friend Sub ExpandGridNode(ByVal Depth As Integer, ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Row As Integer)
        Dim Level As Integer
        With Grid
            If Row < 0 Or Row >= .Rows Then Exit Sub
            Level = .RowOutlineLevel(Row)
            If .IsSubtotal(Row) Then .IsCollapsed(Row) = False
            For i As Integer = Row - 1 To 0 Step -1
                If .IsSubtotal(i) AndAlso .RowOutlineLevel(i) < Level Then
                    .IsCollapsed(i) = False
                    Level = .RowOutlineLevel(i)
                End If
            Next i
            If Depth > 0 Then
                For i As Integer = Row + 1 To .Rows - 1
                    If .IsSubtotal(i) AndAlso .RowOutlineLevel(i) <= .RowOutlineLevel(Row) Then Exit For
                    If .IsSubtotal(i) AndAlso .RowOutlineLevel(i) <= .RowOutlineLevel(Row) + Depth Then .IsCollapsed(i) = False
                Next i
            End If
        End With
    End Sub

    ' The checked (for a checked list) or selected items' positions, kept by StoreListSelections
    ' for CheckListSelectionChanged to compare with.
    Friend Sub StoreListSelections(ByVal List As ListBox, ByRef NumSelected As Integer, ByRef Selected() As Integer)
        Dim Positions As List(Of Integer) = ListSelections(List)
        NumSelected = Positions.Count
        Selected = Positions.ToArray()
    End Sub

    Friend Function CheckListSelectionChanged(ByVal List As ListBox, ByVal NumSelected As Integer, ByVal Selected() As Integer) As Boolean
        Return SelectionsDiffer(ListSelections(List), NumSelected, Selected)
    End Function

    Private Function ListSelections(ByVal List As ListBox) As List(Of Integer)
        Dim Positions As New List(Of Integer)
        If TypeOf List Is CheckedListBox Then
            For Each Index As Integer In CType(List, CheckedListBox).CheckedIndices
                Positions.Add(Index)
            Next
        Else
            For Each Index As Integer In List.SelectedIndices
                Positions.Add(Index)
            Next
        End If
        Return Positions
    End Function

    Private Function SelectionsDiffer(ByVal Current As List(Of Integer), ByVal NumSelected As Integer, ByVal Selected() As Integer) As Boolean
        If Current.Count <> NumSelected Then Return True
        For i As Integer = 0 To NumSelected - 1
            If Selected Is Nothing OrElse i > UBound(Selected) OrElse Selected(i) <> Current(i) Then Return True
        Next i
        Return False
    End Function

    ' The same for the rows of a grid: rows whose box in Col is checked (CheckBoxes) or that are
    ' selected.
    Friend Sub StoreGridSelections(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Col As Integer, ByRef NumSelected As Integer, ByRef Selected() As Integer, Optional ByVal CheckBoxes As Boolean = True)
        Dim Rows As List(Of Integer) = GridSelections(Grid, Col, CheckBoxes)
        NumSelected = Rows.Count
        Selected = Rows.ToArray()
    End Sub

    Friend Function CheckGridSelectionChanged(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Col As Integer, ByVal NumSelected As Integer, ByVal Selected() As Integer, Optional ByVal CheckBoxes As Boolean = True) As Boolean
        Return SelectionsDiffer(GridSelections(Grid, Col, CheckBoxes), NumSelected, Selected)
    End Function

    Private Function GridSelections(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Col As Integer, ByVal CheckBoxes As Boolean) As List(Of Integer)
        Dim Rows As New List(Of Integer)
        For Row As Integer = Grid.FixedRows To Grid.Rows - 1
            If CheckBoxes Then
                If Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then Rows.Add(Row)
            ElseIf Grid.IsSelected(Row) Then
                Rows.Add(Row)
            End If
        Next Row
        Return Rows
    End Function

    ' Keeps only the checked (or selected) items of the list.
    Friend Sub RemoveListBoxUnselectedItems(ByVal List As ListBox)
        Dim Keep As List(Of Integer) = ListSelections(List)
        For Index As Integer = List.Items.Count - 1 To 0 Step -1
            If Not Keep.Contains(Index) Then
                Dim AFTList As AFTCheckedListBox = TryCast(List, AFTCheckedListBox)
                If AFTList IsNot Nothing Then
                    AFTList.AFTList.RemoveAt(Index)
                ElseIf TypeOf List Is AFTListBox Then
                    CType(List, AFTListBox).AFTList.RemoveAt(Index)
                Else
                    List.Items.RemoveAt(Index)
                End If
            End If
        Next Index
        ' A checked list bound to its items clears its checks when one is removed: the kept ones are checked again.
        If TypeOf List Is CheckedListBox Then
            For Index As Integer = 0 To List.Items.Count - 1
                CType(List, CheckedListBox).SetItemChecked(Index, True)
            Next Index
        End If
    End Sub

    ' Saves the positions of the checked (CheckedItems) or selected items, for
    ' SelectItemsInListFromArray to restore after the list is filled again.
    Friend Sub SaveItemsInListToArray(ByVal List As ListBox, ByRef Items() As Integer, Optional ByVal CheckedItems As Boolean = True)
        Dim Positions As List(Of Integer)
        If CheckedItems Then
            Positions = ListSelections(List)
        Else
            Positions = New List(Of Integer)
            For Each Index As Integer In List.SelectedIndices
                Positions.Add(Index)
            Next
        End If
        Items = Positions.ToArray()
    End Sub

    ' Checks (or selects) again the saved positions that are below OldCount, the list's length
    ' when they were saved; Append keeps the items already checked, otherwise they are cleared.
    Friend Sub SelectItemsInListFromArray(ByVal List As ListBox, ByVal Items() As Integer, ByVal OldCount As Integer, Optional ByVal Append As Boolean = False)
        Dim Checked As CheckedListBox = TryCast(List, CheckedListBox)
        If Not Append Then
            For Index As Integer = 0 To List.Items.Count - 1
                If Checked IsNot Nothing Then Checked.SetItemChecked(Index, False) Else List.SetSelected(Index, False)
            Next Index
        End If
        If Items Is Nothing Then Exit Sub
        For Each Index As Integer In Items
            If Index >= 0 AndAlso Index < OldCount AndAlso Index < List.Items.Count Then
                If Checked IsNot Nothing Then Checked.SetItemChecked(Index, True) Else List.SetSelected(Index, True)
            End If
        Next
    End Sub

    ' Clears the list's selection; UncheckItems also clears the check boxes of a checked list.
    Friend Sub ClearListBoxSelections(ByVal List As ListBox, Optional ByVal UncheckItems As Boolean = True)
        List.ClearSelected()
        If UncheckItems AndAlso TypeOf List Is CheckedListBox Then
            For Index As Integer = 0 To List.Items.Count - 1
                CType(List, CheckedListBox).SetItemChecked(Index, False)
            Next Index
        End If
    End Sub

    ' Checks the items whose values are among Items (saved before the list was filled again).
    Friend Sub SelectItemsInListfromListOfAFTITems(ByVal List As AFTCheckedListBox, ByVal Items As List(Of AFTListItem))
        If Items Is Nothing Then Exit Sub
        For Each Item As AFTListItem In Items
            For Index As Integer = 0 To List.AFTList.Count - 1
                If List.AFTList(Index).Value = Item.Value Then List.SetItemChecked(Index, True)
            Next Index
        Next
    End Sub

    ' The form that holds the control.
    Friend Function GetParentForm(ByVal Ctrl As Control) As Form
        Return Ctrl.FindForm()
    End Function

    ' The first node of the tree (at any depth) with text NodeText, or Nothing.
    Friend Function FindTreeNodeByText(ByVal Tree As TreeView, ByVal NodeText As String) As TreeNode
        For Each Node As TreeNode In AllTreeNodes(Tree.Nodes)
            If Node.Text = NodeText Then Return Node
        Next
        Return Nothing
    End Function

    ' Clears the cells of the first NumCols data columns that hold text which is not a number (a
    ' pasted heading or note), in the data rows (below the frozen heading rows) up to LastRow
    ' (-1: the last row).
    Friend Sub RemoveNonNumericInGrid(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal NumCols As Integer, Optional ByVal LastRow As Integer = -1)
        Dim Row, Col As Integer
        Dim CellText As String
        With Grid
            If LastRow < 0 Or LastRow >= .Rows Then LastRow = .Rows - 1
            For Row = .FixedRows + .FrozenRows To LastRow
                For Col = .FixedCols To System.Math.Min(.FixedCols + NumCols - 1, .Cols - 1)
                    CellText = Trim(.TextMatrix(Row, Col))
                    If Len(CellText) > 0 AndAlso Not IsNumeric(CellText) Then .TextMatrix(Row, Col) = ""
                Next Col
            Next Row
        End With
    End Sub

    ''' <summary>
    ''' The main program's callers pass a flag that they read as "refused": it is set True when the
    ''' entry is refused (after the message) and left as it was otherwise. They pass a maximum of 0
    ''' where they set none.
    ''' </summary>
    Friend Sub CheckParameterMagnitude(ByVal TXT_Parameter As Control, ByVal Description As String, ByVal MinValue As Double, ByVal MinValueType As Integer, ByVal MaxValue As Double, ByVal MaxValueType As Integer, ByRef ErrorFlag As Boolean, Optional ByVal NumberOnly As Boolean = False)
        If MaxValue = 0 Then MaxValueType = magnitudeValueTypeEnum.magnitudeNoMaximum
        If ParameterMagnitudeRefused(TXT_Parameter, Description, MinValue, MinValueType, MaxValue, MaxValueType, NumberOnly) Then ErrorFlag = True
    End Sub

    ''' <summary>
    ''' Builds an icon that owns its own handle and releases the temporary handle and bitmap.
    ''' </summary>
    Friend Function MakeOwnedIcon(ByVal Bmp As System.Drawing.Bitmap) As Global.System.Drawing.Icon
        Using Bmp
            Dim hIcon As IntPtr = Bmp.GetHicon()
            Dim Result As Global.System.Drawing.Icon = CType(Global.System.Drawing.Icon.FromHandle(hIcon).Clone(), Global.System.Drawing.Icon)
            DestroyIcon(hIcon)
            Return Result
        End Using
    End Function

End Module
