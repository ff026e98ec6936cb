' Stand-in for ComponentOne C1FlexGrid: C1FlexGridBase, a plain control with its own cell matrix, painter and overlay editor.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid.Classic

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGridBase
        Inherits Control
        Implements ISupportInitialize

        Friend ReadOnly RowList As New List(Of Row)
        Friend ReadOnly ColList As New List(Of Column)
        Friend FixedRowCount As Integer = 1
        Friend FixedColCount As Integer = 1
        Friend CurRow As Integer = 1
        Friend CurCol As Integer = 1
        Friend SelRow As Integer = 1
        Friend SelCol As Integer = 1
        Friend FirstRow As Integer = 1
        Friend FirstCol As Integer = 1
        Friend DefaultColWidth As Integer = 75
        Friend DefaultRowHeight As Integer = 0
        Friend EditableMode As EditableSettings = EditableSettings.flexEDNone
        Friend HighLightMode As HighLightEnum = HighLightEnum.Always
        Friend MergeMode As MergeSettings = MergeSettings.flexMergeNever
        Friend OutlineBarMode As OutlineBarSettings = OutlineBarSettings.flexOutlineBarNone
        Friend OutlineColumn As Integer = -1
        Friend ListBoxSelection As Boolean
        Friend ExtendLast As Boolean
        Friend ExplorerBarMode As ExplorerBarSettings = ExplorerBarSettings.flexExNone
        Friend OwnerDraw As Boolean
        Friend ShowErrorMarks As Boolean
        Friend ComboListText As String = ""
        Friend ColorBkg As Color = SystemColors.AppWorkspace
        Friend ColorFixed As Color = SystemColors.Control
        Friend ColorSel As Color = SystemColors.Highlight
        Friend ColorForeSel As Color = SystemColors.HighlightText
        Friend ColorGrid As Color = SystemColors.ControlDark
        Friend ColorGridFixed As Color = SystemColors.ControlDark
        Friend ColorTree As Color = Color.DarkGray
        Friend UpdateCount As Integer
        Private _tree As GridTree
        Private _rows As RowCollection
        Private _cols As ColumnCollection
        Private ReadOnly _vScroll As New VScrollBar
        Private ReadOnly _hScroll As New HScrollBar
        Private _shown As Boolean()
        Private _mouseRow As Integer = -1
        Private _mouseCol As Integer = -1

        ' Editing state
        Private ReadOnly _textEditor As New TextBox
        Private ReadOnly _comboEditor As New ComboBox
        Private _activeEditor As Control
        Private _editRow As Integer = -1
        Private _editCol As Integer = -1
        Private _finishing As Boolean

        Public Event BeforeEdit As EventHandler(Of RowColEventArgs)
        Public Event StartEdit As EventHandler(Of RowColEventArgs)
        Public Event SetupEditor As EventHandler(Of RowColEventArgs)
        Public Event ValidateEdit As EventHandler(Of ValidateEditEventArgs)
        Public Event AfterEdit As EventHandler(Of RowColEventArgs)
        Public Event ChangeEdit As EventHandler
        Public Event KeyDownEdit As EventHandler(Of KeyEditEventArgs)
        Public Event ComboCloseUp As EventHandler(Of RowColEventArgs)
        Public Event CellButtonClick As EventHandler(Of RowColEventArgs)
        Public Event BeforeMouseDown As EventHandler(Of BeforeMouseDownEventArgs)
        Public Event SelChange As EventHandler
        Public Event RowColChange As EventHandler
        Public Event AfterRowColChange As EventHandler(Of RangeEventArgs)
        Public Event BeforeCollapse As EventHandler(Of RowColEventArgs)
        Public Event AfterCollapse As EventHandler(Of RowColEventArgs)
        Public Event OwnerDrawCell As EventHandler(Of OwnerDrawCellEventArgs)
        Public Event GetCellErrorInfo As EventHandler(Of GetErrorInfoEventArgs)
        Public Event BeforeDragRow As EventHandler(Of DragRowColEventArgs)
        Public Event AfterDragRow As EventHandler(Of DragRowColEventArgs)
        Public Event BeforeDragColumn As EventHandler(Of DragRowColEventArgs)
        Public Event AfterDragColumn As EventHandler(Of DragRowColEventArgs)
        Public Event MouseEnterCell As EventHandler(Of RowColEventArgs)
        Public Event AfterScroll As EventHandler(Of RangeEventArgs)
        Public Event PrintPage As EventHandler(Of Printing.PrintPageEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            _tree = New GridTree(Me)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _vScroll.Dock = DockStyle.Right
            _hScroll.Dock = DockStyle.Bottom
            _vScroll.Visible = False
            _hScroll.Visible = False
            AddHandler _vScroll.ValueChanged, AddressOf OnScrollBarsMoved
            AddHandler _hScroll.ValueChanged, AddressOf OnScrollBarsMoved
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            _textEditor.BorderStyle = BorderStyle.None
            _textEditor.Visible = False
            _comboEditor.Visible = False
            Controls.Add(_textEditor)
            Controls.Add(_comboEditor)
            AddHandler _textEditor.KeyDown, AddressOf OnEditorKeyDown
            AddHandler _textEditor.TextChanged, AddressOf OnEditorTextChanged
            AddHandler _comboEditor.KeyDown, AddressOf OnEditorKeyDown
            AddHandler _comboEditor.TextChanged, AddressOf OnEditorTextChanged
            AddHandler _comboEditor.DropDownClosed, AddressOf OnComboClosed
            SetMatrixSize(50, 10)
        End Sub

#Region "ISupportInitialize"
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            UpdateCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If UpdateCount > 0 Then UpdateCount -= 1
            LayoutChanged()
        End Sub
#End Region

#Region "Matrix"
        Friend Sub SetMatrixSize(ByVal rowCount As Integer, ByVal colCount As Integer)
            SetRowCount(rowCount)
            SetColCount(colCount)
        End Sub

        Friend Sub SetRowCount(ByVal n As Integer)
            If n < 0 Then n = 0
            If _activeEditor IsNot Nothing AndAlso _editRow >= n Then FinishEdit(False)
            While RowList.Count > n
                RowList.RemoveAt(RowList.Count - 1)
            End While
            While RowList.Count < n
                RowList.Add(New Row With {.Grid = Me})
            End While
            ClampCursor()
            LayoutChanged()
        End Sub

        Friend Sub SetColCount(ByVal n As Integer)
            If n < 0 Then n = 0
            If _activeEditor IsNot Nothing AndAlso _editCol >= n Then FinishEdit(False)
            While ColList.Count > n
                Dim gone As Column = ColList(ColList.Count - 1)
                ColList.RemoveAt(ColList.Count - 1)
                For Each r As Row In RowList
                    r.Cells.Remove(gone)
                Next
            End While
            While ColList.Count < n
                ColList.Add(New Column With {.Grid = Me})
            End While
            ClampCursor()
            LayoutChanged()
        End Sub

        Friend Sub InsertRow(ByVal index As Integer)
            If index < 0 OrElse index > RowList.Count Then index = RowList.Count
            RowList.Insert(index, New Row With {.Grid = Me})
            LayoutChanged()
        End Sub

        Friend Sub DeleteRow(ByVal index As Integer)
            If index < 0 OrElse index >= RowList.Count Then Return
            If _activeEditor IsNot Nothing Then FinishEdit(False)
            RowList.RemoveAt(index)
            ClampCursor()
            LayoutChanged()
        End Sub

        Friend Sub MoveCol(ByVal fromIndex As Integer, ByVal toIndex As Integer)
            If fromIndex < 0 OrElse fromIndex >= ColList.Count Then Return
            If toIndex < 0 Then toIndex = 0
            If toIndex >= ColList.Count Then toIndex = ColList.Count - 1
            Dim c As Column = ColList(fromIndex)
            ColList.RemoveAt(fromIndex)
            ColList.Insert(toIndex, c)
            LayoutChanged()
        End Sub

        Friend Sub MoveRow(ByVal fromIndex As Integer, ByVal toIndex As Integer)
            If fromIndex < 0 OrElse fromIndex >= RowList.Count Then Return
            If toIndex < 0 Then toIndex = 0
            If toIndex >= RowList.Count Then toIndex = RowList.Count - 1
            Dim r As Row = RowList(fromIndex)
            RowList.RemoveAt(fromIndex)
            RowList.Insert(toIndex, r)
            LayoutChanged()
        End Sub

        Private Sub ClampCursor()
            Dim lastRow As Integer = RowList.Count - 1
            Dim lastCol As Integer = ColList.Count - 1
            If CurRow > lastRow Then CurRow = lastRow
            If CurCol > lastCol Then CurCol = lastCol
            If SelRow > lastRow Then SelRow = lastRow
            If SelCol > lastCol Then SelCol = lastCol
            If FirstRow > Math.Max(lastRow, FixedRowCount) Then FirstRow = Math.Max(FixedRowCount, lastRow)
            If FirstRow < FixedRowCount Then FirstRow = FixedRowCount
            If FirstCol > Math.Max(lastCol, FixedColCount) Then FirstCol = Math.Max(FixedColCount, lastCol)
            If FirstCol < FixedColCount Then FirstCol = FixedColCount
        End Sub

        Friend Function ValidCell(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= 0 AndAlso row < RowList.Count AndAlso col >= 0 AndAlso col < ColList.Count
        End Function

        Friend Function CellAt(ByVal row As Integer, ByVal col As Integer, ByVal create As Boolean) As CellData
            If Not ValidCell(row, col) Then
                If create Then Throw New IndexOutOfRangeException("Cell (" & row & ", " & col & ") is outside the grid.")
                Return Nothing
            End If
            Return RowList(row).GetCell(ColList(col), create)
        End Function

        Friend Function GetCellValue(ByVal row As Integer, ByVal col As Integer) As Object
            Dim cd As CellData = CellAt(row, col, False)
            If cd Is Nothing Then Return Nothing
            Return cd.Value
        End Function

        Friend Function GetCellText(ByVal row As Integer, ByVal col As Integer) As String
            Dim v As Object = GetCellValue(row, col)
            If v Is Nothing OrElse v Is DBNull.Value Then Return ""
            Return CStr(v)
        End Function

        Friend Sub SetCellValue(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            CellAt(row, col, True).Value = value
            If UpdateCount = 0 Then Invalidate()
        End Sub

        Friend Function GetCheck(ByVal row As Integer, ByVal col As Integer) As CheckEnum
            Dim cd As CellData = CellAt(row, col, False)
            If cd Is Nothing Then Return CheckEnum.None
            Return cd.Check
        End Function

        Friend Sub SetCheck(ByVal row As Integer, ByVal col As Integer, ByVal value As CheckEnum)
            CellAt(row, col, True).Check = value
            Invalidate()
        End Sub

        Public Function GetCellRange(ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        Public Function GetCellRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function

        Friend ReadOnly Property Rows_ As RowCollection
            Get
                Return _rows
            End Get
        End Property

        Friend ReadOnly Property Cols_ As ColumnCollection
            Get
                Return _cols
            End Get
        End Property

        Friend ReadOnly Property Tree_ As GridTree
            Get
                Return _tree
            End Get
        End Property
#End Region

#Region "Outline"
        ' Which rows are on screen: visible and not inside a collapsed node.
        Friend Function RowShown(ByVal row As Integer) As Boolean
            If _shown Is Nothing OrElse _shown.Length <> RowList.Count Then CalcShown()
            Return row >= 0 AndAlso row < _shown.Length AndAlso _shown(row)
        End Function

        ' Whether any row is a node or indented, so that the tree column is drawn as an outline.
        Private _hasOutline As Boolean

        Friend ReadOnly Property HasOutline As Boolean
            Get
                If _shown Is Nothing OrElse _shown.Length <> RowList.Count Then CalcShown()
                Return _hasOutline
            End Get
        End Property

        Private Sub CalcShown()
            _hasOutline = RowList.Any(Function(r) r.IsNode OrElse r.Level > 0)
            Dim shown(RowList.Count - 1) As Boolean
            Dim hiddenLevel As Integer = Integer.MaxValue
            For i As Integer = 0 To RowList.Count - 1
                Dim r As Row = RowList(i)
                Dim inside As Boolean = False
                If i >= FixedRowCount Then
                    If r.IsNode Then
                        If r.Level <= hiddenLevel Then
                            hiddenLevel = Integer.MaxValue
                        Else
                            inside = True
                        End If
                        If Not inside AndAlso r.Collapsed Then hiddenLevel = r.Level
                    Else
                        inside = hiddenLevel <> Integer.MaxValue
                    End If
                End If
                shown(i) = r.Visible AndAlso Not inside
            Next
            _shown = shown
        End Sub

        Friend Function TreeColumn() As Integer
            If _tree.Column >= 0 Then Return _tree.Column
            Return OutlineColumn
        End Function

        Friend Sub SetCollapsed(ByVal row As Integer, ByVal value As Boolean)
            If row < 0 OrElse row >= RowList.Count Then Return
            RowList(row).Collapsed = value
            LayoutChanged()
        End Sub

        Private Sub ToggleNode(ByVal row As Integer)
            Dim e As New RowColEventArgs(row, -1)
            RaiseEvent BeforeCollapse(Me, e)
            If e.Cancel Then Return
            SetCollapsed(row, Not RowList(row).Collapsed)
            RaiseEvent AfterCollapse(Me, New RowColEventArgs(row, -1))
        End Sub
#End Region

#Region "Layout"
        Friend Sub LayoutChanged()
            _shown = Nothing
            If UpdateCount > 0 Then Return
            UpdateScrollBars()
            Invalidate()
        End Sub

        Friend Function RowHeightOf(ByVal row As Integer) As Integer
            Dim h As Integer = RowList(row).Height
            If h >= 0 Then Return h
            If DefaultRowHeight > 0 Then Return DefaultRowHeight
            Return Font.Height + 4
        End Function

        Friend Function ColumnWidth(ByVal col As Column) As Integer
            If col.WidthValue >= 0 Then Return col.WidthValue
            Return DefaultColWidth
        End Function

        Friend Function ColWidthOf(ByVal col As Integer) As Integer
            Return ColumnWidth(ColList(col))
        End Function

        Friend Function ColShown(ByVal col As Integer) As Boolean
            Return col >= 0 AndAlso col < ColList.Count AndAlso ColList(col).Visible
        End Function

        Friend ReadOnly Property DataArea As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                If _vScroll.Visible Then r.Width -= _vScroll.Width
                If _hScroll.Visible Then r.Height -= _hScroll.Height
                Return r
            End Get
        End Property

        Private Function FixedHeight() As Integer
            Dim h As Integer = 0
            For i As Integer = 0 To Math.Min(FixedRowCount, RowList.Count) - 1
                If RowShown(i) Then h += RowHeightOf(i)
            Next
            Return h
        End Function

        Private Function FixedWidth() As Integer
            Dim w As Integer = 0
            For i As Integer = 0 To Math.Min(FixedColCount, ColList.Count) - 1
                If ColShown(i) Then w += ColWidthOf(i)
            Next
            Return w
        End Function

        Friend Function RowTop(ByVal row As Integer) As Integer
            Dim y As Integer = 0
            If row < FixedRowCount Then
                For i As Integer = 0 To row - 1
                    If RowShown(i) Then y += RowHeightOf(i)
                Next
                Return y
            End If
            y = FixedHeight()
            If row >= FirstRow Then
                For i As Integer = FirstRow To row - 1
                    If RowShown(i) Then y += RowHeightOf(i)
                Next
            Else
                For i As Integer = row To FirstRow - 1
                    If RowShown(i) Then y -= RowHeightOf(i)
                Next
            End If
            Return y
        End Function

        Friend Function ColLeft(ByVal col As Integer) As Integer
            Dim x As Integer = 0
            If col < FixedColCount Then
                For i As Integer = 0 To col - 1
                    If ColShown(i) Then x += ColWidthOf(i)
                Next
                Return x
            End If
            x = FixedWidth()
            If col >= FirstCol Then
                For i As Integer = FirstCol To col - 1
                    If ColShown(i) Then x += ColWidthOf(i)
                Next
            Else
                For i As Integer = col To FirstCol - 1
                    If ColShown(i) Then x -= ColWidthOf(i)
                Next
            End If
            Return x
        End Function

        Private Function LastShownCol() As Integer
            For i As Integer = ColList.Count - 1 To 0 Step -1
                If ColShown(i) Then Return i
            Next
            Return -1
        End Function

        Friend Function CellRect(ByVal row As Integer, ByVal col As Integer) As Rectangle
            If Not ValidCell(row, col) Then Return Rectangle.Empty
            Dim w As Integer = If(ColShown(col), ColWidthOf(col), 0)
            Dim h As Integer = If(RowShown(row), RowHeightOf(row), 0)
            Dim x As Integer = ColLeft(col)
            If ExtendLast AndAlso col = LastShownCol() Then
                Dim area As Integer = DataArea.Width - x
                If area > w Then w = area
            End If
            Return New Rectangle(x, RowTop(row), w, h)
        End Function

        ' The last scrollable row that is wholly on screen.
        Friend Function LastVisibleRow() As Integer
            Dim bottom As Integer = DataArea.Height
            Dim y As Integer = FixedHeight()
            Dim last As Integer = FirstRow - 1
            For i As Integer = FirstRow To RowList.Count - 1
                If Not RowShown(i) Then Continue For
                y += RowHeightOf(i)
                If y > bottom Then Exit For
                last = i
            Next
            Return last
        End Function

        Friend Function HitTest(ByVal pt As Point, ByRef row As Integer, ByRef col As Integer) As Boolean
            row = -1
            col = -1
            Dim area As Rectangle = DataArea
            If Not area.Contains(pt) Then Return False
            Dim y As Integer = 0
            For i As Integer = 0 To RowList.Count - 1
                If i = FixedRowCount Then
                    If i < FirstRow Then i = FirstRow
                    If i >= RowList.Count Then Exit For
                End If
                If Not RowShown(i) Then Continue For
                Dim h As Integer = RowHeightOf(i)
                If pt.Y >= y AndAlso pt.Y < y + h Then row = i : Exit For
                y += h
                If y > area.Bottom Then Exit For
            Next
            Dim lastCol As Integer = LastShownCol()
            Dim x As Integer = 0
            For j As Integer = 0 To ColList.Count - 1
                If j = FixedColCount Then
                    If j < FirstCol Then j = FirstCol
                    If j >= ColList.Count Then Exit For
                End If
                If Not ColShown(j) Then Continue For
                Dim w As Integer = ColWidthOf(j)
                If ExtendLast AndAlso j = lastCol Then w = Math.Max(w, area.Right - x)
                If pt.X >= x AndAlso pt.X < x + w Then col = j : Exit For
                x += w
                If x > area.Right Then Exit For
            Next
            Return row >= 0 AndAlso col >= 0
        End Function

        Private Sub UpdateScrollBars()
            If UpdateCount > 0 Then Return
            Dim needV As Boolean = False
            Dim needH As Boolean = False
            Dim totalH As Integer = 0
            For i As Integer = 0 To RowList.Count - 1
                If RowShown(i) Then totalH += RowHeightOf(i)
            Next
            Dim totalW As Integer = 0
            For j As Integer = 0 To ColList.Count - 1
                If ColShown(j) Then totalW += ColWidthOf(j)
            Next
            needV = totalH > ClientSize.Height
            needH = totalW > ClientSize.Width - If(needV, _vScroll.Width, 0)
            If needH AndAlso Not needV Then needV = totalH > ClientSize.Height - _hScroll.Height
            _vScroll.Visible = needV
            _hScroll.Visible = needH
            Dim firstScrollRow As Integer = Math.Min(FixedRowCount, RowList.Count)
            _vScroll.Minimum = firstScrollRow
            _vScroll.Maximum = Math.Max(firstScrollRow, RowList.Count - 1)
            ' A LargeChange of 1 makes a click on a scroll bar's track move one row or column at a
            ' time, where C1FlexGrid scrolls by a page.
            _vScroll.LargeChange = 1
            _vScroll.Value = Math.Min(Math.Max(FirstRow, _vScroll.Minimum), _vScroll.Maximum)
            Dim firstScrollCol As Integer = Math.Min(FixedColCount, ColList.Count)
            _hScroll.Minimum = firstScrollCol
            _hScroll.Maximum = Math.Max(firstScrollCol, ColList.Count - 1)
            _hScroll.LargeChange = 1
            _hScroll.Value = Math.Min(Math.Max(FirstCol, _hScroll.Minimum), _hScroll.Maximum)
            If Not needV AndAlso FirstRow <> FixedRowCount Then FirstRow = Math.Max(FixedRowCount, 0)
            If Not needH AndAlso FirstCol <> FixedColCount Then FirstCol = Math.Max(FixedColCount, 0)
        End Sub

        Private Sub OnScrollBarsMoved(ByVal sender As Object, ByVal e As EventArgs)
            Dim oldRange As New CellRange(Me, FirstRow, FirstCol, FirstRow, FirstCol)
            If sender Is _vScroll Then FirstRow = _vScroll.Value Else FirstCol = _hScroll.Value
            If _activeEditor IsNot Nothing Then PlaceEditor()
            Invalidate()
            RaiseEvent AfterScroll(Me, New RangeEventArgs(oldRange, New CellRange(Me, FirstRow, FirstCol, FirstRow, FirstCol)))
        End Sub

        Friend ReadOnly Property VisibleScrollBars As ScrollBars
            Get
                If _vScroll.Visible AndAlso _hScroll.Visible Then Return ScrollBars.Both
                If _vScroll.Visible Then Return ScrollBars.Vertical
                If _hScroll.Visible Then Return ScrollBars.Horizontal
                Return ScrollBars.None
            End Get
        End Property

        Friend Sub ScrollTo(ByVal topRow As Integer, ByVal leftCol As Integer)
            Dim oldRange As New CellRange(Me, FirstRow, FirstCol, FirstRow, FirstCol)
            FirstRow = Math.Max(FixedRowCount, Math.Min(topRow, RowList.Count - 1))
            FirstCol = Math.Max(FixedColCount, Math.Min(leftCol, ColList.Count - 1))
            UpdateScrollBars()
            If _activeEditor IsNot Nothing Then PlaceEditor()
            Invalidate()
            RaiseEvent AfterScroll(Me, New RangeEventArgs(oldRange, New CellRange(Me, FirstRow, FirstCol, FirstRow, FirstCol)))
        End Sub

        Friend Sub MakeCellVisible(ByVal row As Integer, ByVal col As Integer)
            If Not ValidCell(row, col) Then Return
            Dim top As Integer = FirstRow
            Dim left As Integer = FirstCol
            If row >= FixedRowCount Then
                If row < FirstRow Then
                    top = row
                Else
                    Dim area As Rectangle = DataArea
                    While top < row AndAlso RowTop(row) + RowHeightOf(row) > area.Height AndAlso top < RowList.Count - 1
                        FirstRow += 1
                        top = FirstRow
                    End While
                End If
            End If
            If col >= FixedColCount Then
                If col < FirstCol Then
                    left = col
                Else
                    Dim area As Rectangle = DataArea
                    While left < col AndAlso ColLeft(col) + ColWidthOf(col) > area.Width AndAlso left < ColList.Count - 1
                        FirstCol += 1
                        left = FirstCol
                    End While
                End If
            End If
            If top <> FirstRow OrElse left <> FirstCol Then
                ScrollTo(top, left)
            Else
                UpdateScrollBars()
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            _textEditor.Font = Font
            _comboEditor.Font = Font
            LayoutChanged()
        End Sub
#End Region

#Region "Selection"
        Friend Sub SetCursor(ByVal row As Integer, ByVal col As Integer, ByVal extend As Boolean)
            Dim oldRange As New CellRange(Me, CurRow, CurCol, SelRow, SelCol)
            Dim moved As Boolean = row <> CurRow OrElse col <> CurCol
            If moved AndAlso _activeEditor IsNot Nothing Then
                If Not FinishEdit(True) Then Return
            End If
            If extend Then
                SelRow = row
                SelCol = col
            Else
                CurRow = row
                CurCol = col
                SelRow = row
                SelCol = col
            End If
            Invalidate()
            Dim newRange As New CellRange(Me, CurRow, CurCol, SelRow, SelCol)
            If moved AndAlso Not extend Then RaiseEvent RowColChange(Me, EventArgs.Empty)
            If oldRange.r1 <> newRange.r1 OrElse oldRange.c1 <> newRange.c1 OrElse oldRange.r2 <> newRange.r2 OrElse oldRange.c2 <> newRange.c2 Then
                RaiseEvent SelChange(Me, EventArgs.Empty)
                RaiseEvent AfterRowColChange(Me, New RangeEventArgs(oldRange, newRange))
            End If
        End Sub

        Friend Function InSelection(ByVal row As Integer, ByVal col As Integer) As Boolean
            If ListBoxSelection Then Return RowList(row).Selected
            If CurRow < 0 OrElse CurCol < 0 Then Return False
            Return New CellRange(Me, CurRow, CurCol, SelRow, SelCol).Contains(row, col)
        End Function
#End Region

#Region "Painting"
        Friend Function CellStyleOf(ByVal row As Integer, ByVal col As Integer) As CellStyle
            Dim s As New CellStyle
            Dim cd As CellData = CellAt(row, col, False)
            Dim isFixed As Boolean = row < FixedRowCount OrElse col < FixedColCount
            s.Font = Font
            s.ForeColor = ForeColor
            s.BackColor = If(isFixed, ColorFixed, BackColor)
            If Not isFixed AndAlso InSelection(row, col) AndAlso Not (row = CurRow AndAlso col = CurCol AndAlso SelRow = CurRow AndAlso SelCol = CurCol AndAlso Not ListBoxSelection) Then
                If HighLightMode = HighLightEnum.Always OrElse (HighLightMode = HighLightEnum.WithFocus AndAlso ContainsFocus) Then
                    s.BackColor = ColorSel
                    s.ForeColor = ColorForeSel
                End If
            End If
            If cd IsNot Nothing Then
                If Not cd.BackColor.IsEmpty Then s.BackColor = cd.BackColor
                If Not cd.ForeColor.IsEmpty Then s.ForeColor = cd.ForeColor
                If cd.Font IsNot Nothing Then s.Font = cd.Font
                If cd.Bold AndAlso Not s.Font.Bold Then s.Font = New Font(s.Font, s.Font.Style Or FontStyle.Bold)
            End If
            s.TextAlign = CType(AlignmentOf(row, col), TextAlignEnum)
            Return s
        End Function

        Friend Function AlignmentOf(ByVal row As Integer, ByVal col As Integer) As Integer
            Dim cd As CellData = CellAt(row, col, False)
            If cd IsNot Nothing AndAlso cd.Alignment >= 0 Then Return cd.Alignment
            Dim c As Column = ColList(col)
            Dim a As Integer = If(row < FixedRowCount, c.FixedAlignment, c.Alignment)
            If row < FixedRowCount AndAlso a < 0 Then a = c.Alignment
            If a >= 0 AndAlso a <> AlignmentSettings.flexAlignGeneral Then Return a
            ' General: numbers to the right, other text to the left.
            Dim v As Object = If(cd Is Nothing, Nothing, cd.Value)
            If v IsNot Nothing AndAlso IsNumeric(v) Then Return AlignmentSettings.flexAlignRightCenter
            Return AlignmentSettings.flexAlignLeftCenter
        End Function

        Friend Function MergedRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Dim rng As New CellRange(Me, row, col, row, col)
            ' In this stub flexMergeSpill gives every cell its own range, so long text is clipped
            ' at its cell. C1FlexGrid instead lets the text spill into empty neighbouring cells.
            ' The merge loops below also treat the restricted merge modes the same as free
            ' merging.
            If MergeMode = MergeSettings.flexMergeNever OrElse MergeMode = MergeSettings.flexMergeSpill Then Return rng
            If MergeMode = MergeSettings.flexMergeFixedOnly AndAlso row >= FixedRowCount AndAlso col >= FixedColCount Then Return rng
            Dim text As String = GetCellText(row, col)
            If text = "" Then Return rng
            If RowList(row).AllowMerging Then
                Dim c As Integer = col - 1
                While c >= 0 AndAlso (Not ColShown(c) OrElse GetCellText(row, c) = text) AndAlso (c >= FixedColCount) = (col >= FixedColCount)
                    If ColShown(c) Then rng.c1 = c
                    c -= 1
                End While
                c = col + 1
                While c < ColList.Count AndAlso (Not ColShown(c) OrElse GetCellText(row, c) = text) AndAlso (c >= FixedColCount) = (col >= FixedColCount)
                    If ColShown(c) Then rng.c2 = c
                    c += 1
                End While
            End If
            If ColList(col).AllowMerging AndAlso rng.c1 = rng.c2 Then
                Dim r As Integer = row - 1
                While r >= 0 AndAlso (Not RowShown(r) OrElse GetCellText(r, col) = text) AndAlso (r >= FixedRowCount) = (row >= FixedRowCount)
                    If RowShown(r) Then rng.r1 = r
                    r -= 1
                End While
                r = row + 1
                While r < RowList.Count AndAlso (Not RowShown(r) OrElse GetCellText(r, col) = text) AndAlso (r >= FixedRowCount) = (row >= FixedRowCount)
                    If RowShown(r) Then rng.r2 = r
                    r += 1
                End While
            End If
            Return rng
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = DataArea
            Using bk As New SolidBrush(ColorBkg)
                g.FillRectangle(bk, ClientRectangle)
            End Using
            If RowList.Count = 0 OrElse ColList.Count = 0 OrElse UpdateCount > 0 Then Return
            ' Scrollable cells first, then the fixed bands over them.
            PaintBand(g, area, FirstRow, RowList.Count - 1, FirstCol, ColList.Count - 1)
            PaintBand(g, area, 0, FixedRowCount - 1, FirstCol, ColList.Count - 1)
            PaintBand(g, area, FirstRow, RowList.Count - 1, 0, FixedColCount - 1)
            PaintBand(g, area, 0, FixedRowCount - 1, 0, FixedColCount - 1)
            If Focused AndAlso ValidCell(CurRow, CurCol) AndAlso _activeEditor Is Nothing Then
                Dim fr As Rectangle = CellRect(CurRow, CurCol)
                fr.Width -= 1
                fr.Height -= 1
                If fr.Width > 0 AndAlso fr.Height > 0 Then ControlPaint.DrawFocusRectangle(g, fr)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintBand(ByVal g As Graphics, ByVal area As Rectangle, ByVal r1 As Integer, ByVal r2 As Integer, ByVal c1 As Integer, ByVal c2 As Integer)
            Dim done As New HashSet(Of Long)
            For r As Integer = Math.Max(r1, 0) To Math.Min(r2, RowList.Count - 1)
                If Not RowShown(r) Then Continue For
                Dim top As Integer = RowTop(r)
                If top > area.Bottom Then Exit For
                For c As Integer = Math.Max(c1, 0) To Math.Min(c2, ColList.Count - 1)
                    If Not ColShown(c) Then Continue For
                    Dim rng As CellRange = MergedRange(r, c)
                    Dim key As Long = CLng(rng.r1) * 100000L + rng.c1
                    If done.Contains(key) Then Continue For
                    done.Add(key)
                    Dim rc As Rectangle = Rectangle.Union(CellRect(rng.r1, rng.c1), CellRect(rng.r2, rng.c2))
                    If rc.Left > area.Right Then Exit For
                    If rc.Width <= 0 OrElse rc.Height <= 0 Then Continue For
                    Dim clip As Rectangle = area
                    If r >= FixedRowCount Then clip.Y = FixedHeight() : clip.Height = area.Bottom - clip.Y
                    If c >= FixedColCount Then clip.X = FixedWidth() : clip.Width = area.Right - clip.X
                    If clip.Width <= 0 OrElse clip.Height <= 0 Then Continue For
                    g.SetClip(clip)
                    PaintCell(g, rng.r1, rng.c1, rc)
                    g.ResetClip()
                Next
            Next
        End Sub

        Private Sub PaintCell(ByVal g As Graphics, ByVal row As Integer, ByVal col As Integer, ByVal bounds As Rectangle)
            Dim style As CellStyle = CellStyleOf(row, col)
            Dim text As String = GetCellText(row, col)
            If OwnerDraw Then
                Dim e As New OwnerDrawCellEventArgs(Me, g, row, col, bounds, text, style)
                RaiseEvent OwnerDrawCell(Me, e)
                If e.Handled Then Return
                text = e.Text
                style = e.Style
            End If
            PaintCellParts(g, row, col, bounds, text, style, DrawCellFlags.All)
        End Sub

        Friend Sub PaintCellParts(ByVal g As Graphics, ByVal row As Integer, ByVal col As Integer, ByVal bounds As Rectangle,
                                  ByVal text As String, ByVal style As CellStyle, ByVal flags As DrawCellFlags)
            Dim isFixed As Boolean = row < FixedRowCount OrElse col < FixedColCount
            If (flags And DrawCellFlags.Background) <> 0 Then
                Using b As New SolidBrush(style.BackColor)
                    g.FillRectangle(b, bounds)
                End Using
            End If
            If (flags And DrawCellFlags.Content) <> 0 Then
                Dim inner As Rectangle = Rectangle.Inflate(bounds, -2, -1)
                If row >= FixedRowCount AndAlso col = TreeColumn() AndAlso HasOutline Then
                    Dim r As Row = RowList(row)
                    Dim indent As Integer = Math.Max(0, r.Level) * 12
                    ' Only the plus/minus box is drawn for a node. C1FlexGrid also draws
                    ' connecting tree lines when the tree style includes them, and this stub never
                    ' draws those lines.
                    If r.IsNode AndAlso OutlineBarMode <> OutlineBarSettings.flexOutlineBarNone OrElse r.IsNode AndAlso (Tree_.Style And TreeStyleFlags.Symbols) <> 0 AndAlso Tree_.Column >= 0 Then
                        Dim box As New Rectangle(inner.Left + indent, inner.Top + (inner.Height - 9) \ 2, 9, 9)
                        Using p As New Pen(ColorTree)
                            g.DrawRectangle(p, box)
                            g.DrawLine(p, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                            If r.Collapsed Then g.DrawLine(p, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                        End Using
                    End If
                    indent += 14
                    inner.X += indent
                    inner.Width -= indent
                End If
                Dim cd As CellData = CellAt(row, col, False)
                If cd IsNot Nothing AndAlso cd.Check <> CheckEnum.None Then
                    Dim box As New Rectangle(inner.Left, inner.Top + (inner.Height - 13) \ 2, 13, 13)
                    If text = "" Then box.X = inner.Left + (inner.Width - 13) \ 2
                    Dim state As ButtonState = ButtonState.Flat
                    Select Case cd.Check
                        Case CheckEnum.Checked, CheckEnum.TSChecked
                            state = state Or ButtonState.Checked
                        Case CheckEnum.Grayed, CheckEnum.TSGrayed
                            state = state Or ButtonState.Inactive Or ButtonState.Checked
                    End Select
                    ControlPaint.DrawCheckBox(g, box, state)
                    If text <> "" Then
                        inner.X += 16
                        inner.Width -= 16
                    End If
                End If
                If cd IsNot Nothing AndAlso cd.Picture IsNot Nothing Then
                    Dim pic As Image = cd.Picture
                    Dim pr As New Rectangle(inner.Left, inner.Top + (inner.Height - pic.Height) \ 2, pic.Width, pic.Height)
                    If cd.PictureAlignment = PictureAlignmentSettings.flexPicAlignCenterCenter OrElse text = "" Then
                        pr.X = inner.Left + (inner.Width - pic.Width) \ 2
                    ElseIf cd.PictureAlignment >= PictureAlignmentSettings.flexPicAlignRightTop AndAlso cd.PictureAlignment <= PictureAlignmentSettings.flexPicAlignRightBottom Then
                        pr.X = inner.Right - pic.Width
                    Else
                        inner.X += pic.Width + 2
                        inner.Width -= pic.Width + 2
                    End If
                    g.DrawImage(pic, pr)
                End If
                If text <> "" AndAlso inner.Width > 0 Then
                    Dim tf As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis
                    Dim a As Integer = CInt(style.TextAlign)
                    Select Case a \ 3
                        Case 0 : tf = tf Or TextFormatFlags.Left
                        Case 1 : tf = tf Or TextFormatFlags.HorizontalCenter
                        Case Else : tf = tf Or TextFormatFlags.Right
                    End Select
                    Select Case a Mod 3
                        Case 0 : tf = tf Or TextFormatFlags.Top
                        Case 1 : tf = tf Or TextFormatFlags.VerticalCenter
                        Case Else : tf = tf Or TextFormatFlags.Bottom
                    End Select
                    If style.WordWrap Then tf = tf Or TextFormatFlags.WordBreak Else tf = tf Or TextFormatFlags.SingleLine
                    TextRenderer.DrawText(g, text, style.Font, inner, style.ForeColor, tf)
                End If
                If ShowErrorMarks AndAlso Not isFixed Then
                    Dim ee As New GetErrorInfoEventArgs(row, col)
                    RaiseEvent GetCellErrorInfo(Me, ee)
                    If Not String.IsNullOrEmpty(ee.ErrorText) Then
                        g.FillEllipse(Brushes.Red, bounds.Right - 9, bounds.Top + 2, 6, 6)
                    End If
                End If
                If Not isFixed AndAlso ComboForCell(row, col) = "..." Then
                    Dim br As New Rectangle(bounds.Right - 17, bounds.Top + 1, 16, bounds.Height - 2)
                    ControlPaint.DrawButton(g, br, ButtonState.Normal)
                    TextRenderer.DrawText(g, "...", Font, br, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End If
            End If
            If (flags And DrawCellFlags.Border) <> 0 Then
                Using p As New Pen(If(isFixed, ColorGridFixed, ColorGrid))
                    g.DrawLine(p, bounds.Right - 1, bounds.Top, bounds.Right - 1, bounds.Bottom - 1)
                    g.DrawLine(p, bounds.Left, bounds.Bottom - 1, bounds.Right - 1, bounds.Bottom - 1)
                End Using
            End If
        End Sub
#End Region

#Region "Editing"
        Friend Overridable Function ComboForCell(ByVal row As Integer, ByVal col As Integer) As String
            If ComboListText <> "" Then Return ComboListText
            If col >= 0 AndAlso col < ColList.Count Then Return ColList(col).ComboList
            Return ""
        End Function

        Friend Function CanEdit(ByVal row As Integer, ByVal col As Integer) As Boolean
            If EditableMode = EditableSettings.flexEDNone Then Return False
            If Not ValidCell(row, col) Then Return False
            If row < FixedRowCount OrElse col < FixedColCount Then Return False
            Return ColList(col).AllowEditing AndAlso RowList(row).AllowEditing
        End Function

        Public ReadOnly Property Editor As Control
            Get
                Return _activeEditor
            End Get
        End Property

        Friend ReadOnly Property Editing As Boolean
            Get
                Return _activeEditor IsNot Nothing
            End Get
        End Property

        Friend Property EditorText As String
            Get
                If _activeEditor Is Nothing Then Return GetCellText(CurRow, CurCol)
                Return _activeEditor.Text
            End Get
            Set(ByVal value As String)
                If _activeEditor Is Nothing Then
                    If ValidCell(CurRow, CurCol) Then SetCellValue(CurRow, CurCol, value)
                Else
                    _activeEditor.Text = value
                End If
            End Set
        End Property

        ' Opens the overlay editor on a cell: BeforeEdit and StartEdit may cancel, SetupEditor lets the caller adjust it.
        Friend Function BeginEdit(ByVal row As Integer, ByVal col As Integer, ByVal firstChar As String) As Boolean
            If _activeEditor IsNot Nothing Then
                If row = _editRow AndAlso col = _editCol Then Return True
                If Not FinishEdit(True) Then Return False
            End If
            If Not ValidCell(row, col) Then Return False
            Dim e As New RowColEventArgs(row, col)
            RaiseEvent BeforeEdit(Me, e)
            If e.Cancel Then Return False
            e = New RowColEventArgs(row, col)
            RaiseEvent StartEdit(Me, e)
            If e.Cancel Then Return False
            If row <> CurRow OrElse col <> CurCol Then
                CurRow = row : CurCol = col : SelRow = row : SelCol = col
            End If
            MakeCellVisible(row, col)
            Dim list As String = ComboForCell(row, col)
            Dim custom As Control = ColList(col).Editor
            If custom IsNot Nothing Then
                _activeEditor = custom
                If custom.Parent IsNot Me Then Controls.Add(custom)
            ElseIf list <> "" AndAlso list <> "..." Then
                _comboEditor.Items.Clear()
                Dim items As String = list
                _comboEditor.DropDownStyle = If(items.StartsWith("|"), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                For Each it As String In items.Split("|"c)
                    If it <> "" Then _comboEditor.Items.Add(it)
                Next
                _activeEditor = _comboEditor
            Else
                _activeEditor = _textEditor
            End If
            _editRow = row
            _editCol = col
            Dim cellText As String = GetCellText(row, col)
            If TypeOf _activeEditor Is ComboBox AndAlso CType(_activeEditor, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then
                Dim cb As ComboBox = CType(_activeEditor, ComboBox)
                cb.SelectedIndex = cb.Items.IndexOf(cellText)
            Else
                _activeEditor.Text = If(firstChar Is Nothing, cellText, firstChar)
            End If
            PlaceEditor()
            RaiseEvent SetupEditor(Me, New RowColEventArgs(row, col))
            If _activeEditor Is Nothing Then Return False
            _activeEditor.Visible = True
            _activeEditor.BringToFront()
            _activeEditor.Focus()
            If TypeOf _activeEditor Is TextBox Then
                Dim tb As TextBox = CType(_activeEditor, TextBox)
                If firstChar Is Nothing Then tb.SelectAll() Else tb.SelectionStart = tb.TextLength
            End If
            If _activeEditor Is _comboEditor AndAlso firstChar Is Nothing Then _comboEditor.DroppedDown = True
            Invalidate()
            Return True
        End Function

        Private Sub PlaceEditor()
            If _activeEditor Is Nothing Then Return
            Dim rc As Rectangle = CellRect(_editRow, _editCol)
            If TypeOf _activeEditor Is TextBox Then rc.Inflate(-2, -2)
            _activeEditor.Bounds = rc
        End Sub

        ' Closes the editor. With commit, ValidateEdit may keep it open; otherwise the text goes into the cell and AfterEdit follows.
        Friend Function FinishEdit(ByVal commit As Boolean) As Boolean
            If _activeEditor Is Nothing OrElse _finishing Then Return True
            _finishing = True
            Try
                Dim row As Integer = _editRow
                Dim col As Integer = _editCol
                If commit Then
                    Dim v As New ValidateEditEventArgs(row, col)
                    RaiseEvent ValidateEdit(Me, v)
                    If v.Cancel Then
                        If _activeEditor IsNot Nothing Then _activeEditor.Focus()
                        Return False
                    End If
                End If
                Dim ed As Control = _activeEditor
                If ed Is Nothing Then Return True
                Dim newText As String = ed.Text
                _activeEditor = Nothing
                _editRow = -1
                _editCol = -1
                ed.Visible = False
                If ed.ContainsFocus Then Focus()
                If commit AndAlso ValidCell(row, col) Then
                    ' The committed value is the editor's raw String. C1FlexGrid converts edited
                    ' text to the column's data type when that type is set.
                    SetCellValue(row, col, newText)
                    RaiseEvent AfterEdit(Me, New RowColEventArgs(row, col))
                End If
                Invalidate()
                Return True
            Finally
                _finishing = False
            End Try
        End Function

        Private Sub OnEditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If _activeEditor Is Nothing Then Return
            Dim ke As New KeyEditEventArgs(_editRow, _editCol, e.KeyData)
            RaiseEvent KeyDownEdit(Me, ke)
            If ke.Handled Then
                e.Handled = True
                Return
            End If
            Select Case e.KeyCode
                Case Keys.Enter
                    e.Handled = True
                    e.SuppressKeyPress = True
                    FinishEdit(True)
                Case Keys.Escape
                    e.Handled = True
                    e.SuppressKeyPress = True
                    FinishEdit(False)
                Case Keys.Tab
                    e.Handled = True
                    e.SuppressKeyPress = True
                    If FinishEdit(True) Then MoveCursor(0, If(e.Shift, -1, 1))
                Case Keys.Up, Keys.Down
                    If TypeOf sender Is TextBox Then
                        e.Handled = True
                        If FinishEdit(True) Then MoveCursor(If(e.KeyCode = Keys.Up, -1, 1), 0)
                    End If
            End Select
        End Sub

        Private Sub OnEditorTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            If _activeEditor Is sender Then RaiseEvent ChangeEdit(Me, EventArgs.Empty)
        End Sub

        Private Sub OnComboClosed(ByVal sender As Object, ByVal e As EventArgs)
            If _activeEditor IsNot _comboEditor Then Return
            RaiseEvent ComboCloseUp(Me, New RowColEventArgs(_editRow, _editCol))
            If _activeEditor Is _comboEditor AndAlso _comboEditor.DropDownStyle = ComboBoxStyle.DropDownList Then FinishEdit(True)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If _activeEditor IsNot Nothing Then FinishEdit(True)
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            If e.Control Is _activeEditor Then
                _activeEditor = Nothing
                _editRow = -1
                _editCol = -1
            End If
            MyBase.OnControlRemoved(e)
        End Sub
#End Region

#Region "Mouse and keyboard"
        Friend ReadOnly Property MouseRowIndex As Integer
            Get
                Return _mouseRow
            End Get
        End Property

        Friend ReadOnly Property MouseColIndex As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            Dim r, c As Integer
            HitTest(e.Location, r, c)
            If r <> _mouseRow OrElse c <> _mouseCol Then
                _mouseRow = r
                _mouseCol = c
                If r >= 0 AndAlso c >= 0 Then RaiseEvent MouseEnterCell(Me, New RowColEventArgs(r, c))
            End If
            If e.Button = MouseButtons.Left AndAlso r >= FixedRowCount AndAlso c >= FixedColCount AndAlso Not ListBoxSelection AndAlso _activeEditor Is Nothing Then
                If r <> SelRow OrElse c <> SelCol Then SetCursor(r, c, True)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            _mouseRow = -1
            _mouseCol = -1
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim bm As New BeforeMouseDownEventArgs(e)
            RaiseEvent BeforeMouseDown(Me, bm)
            If bm.Cancel Then Return
            If Not Focused AndAlso Not ContainsFocus Then Focus()
            Dim r, c As Integer
            If HitTest(e.Location, r, c) Then
                _mouseRow = r
                _mouseCol = c
                If e.Button = MouseButtons.Left Then ClickCell(e, r, c)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub ClickCell(ByVal e As MouseEventArgs, ByVal r As Integer, ByVal c As Integer)
            Dim rc As Rectangle = CellRect(r, c)
            ' Tree symbol
            If r >= FixedRowCount AndAlso c = TreeColumn() AndAlso RowList(r).IsNode Then
                Dim symLeft As Integer = rc.Left + 2 + Math.Max(0, RowList(r).Level) * 12
                If e.X >= symLeft AndAlso e.X < symLeft + 12 Then
                    ToggleNode(r)
                    Return
                End If
            End If
            ' Header click sorts when the explorer bar allows it
            If r < FixedRowCount AndAlso c >= FixedColCount AndAlso (ExplorerBarMode And ExplorerBarSettings.flexExSort) <> 0 AndAlso ColList(c).AllowSorting Then
                SortRows(c, c, Not _lastSortAscending OrElse _lastSortCol <> c)
                Return
            End If
            If r < FixedRowCount OrElse c < FixedColCount Then
                If r >= FixedRowCount AndAlso c < FixedColCount AndAlso FixedColCount < ColList.Count Then
                    SetCursor(r, FixedColCount, False)
                    SetCursor(r, ColList.Count - 1, True)
                End If
                Return
            End If
            If ListBoxSelection Then
                If (ModifierKeys And Keys.Control) = 0 Then
                    For Each rr As Row In RowList
                        rr.Selected = False
                    Next
                End If
                RowList(r).Selected = Not RowList(r).Selected OrElse (ModifierKeys And Keys.Control) = 0
            End If
            SetCursor(r, c, (ModifierKeys And Keys.Shift) <> 0)
            ' Cell button
            If ComboForCell(r, c) = "..." AndAlso e.X >= rc.Right - 17 Then
                RaiseEvent CellButtonClick(Me, New RowColEventArgs(r, c))
                Return
            End If
            ' Check box: toggles as an edit
            Dim cd As CellData = CellAt(r, c, False)
            If cd IsNot Nothing AndAlso cd.Check <> CheckEnum.None AndAlso CanEdit(r, c) Then
                Dim be As New RowColEventArgs(r, c)
                RaiseEvent BeforeEdit(Me, be)
                If be.Cancel Then Return
                Select Case cd.Check
                    Case CheckEnum.Checked : cd.Check = CheckEnum.Unchecked
                    Case CheckEnum.Unchecked : cd.Check = CheckEnum.Checked
                    Case CheckEnum.TSChecked : cd.Check = CheckEnum.TSUnchecked
                    Case CheckEnum.TSUnchecked : cd.Check = CheckEnum.TSGrayed
                    Case CheckEnum.TSGrayed : cd.Check = CheckEnum.TSChecked
                    Case CheckEnum.Grayed : cd.Check = CheckEnum.Checked
                End Select
                Invalidate()
                RaiseEvent AfterEdit(Me, New RowColEventArgs(r, c))
                Return
            End If
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If EditableMode = EditableSettings.flexEDKbdMouse AndAlso _activeEditor Is Nothing AndAlso _mouseRow = CurRow AndAlso _mouseCol = CurCol AndAlso CanEdit(CurRow, CurCol) Then
                Dim cd As CellData = CellAt(CurRow, CurCol, False)
                If cd Is Nothing OrElse cd.Check = CheckEnum.None Then BeginEdit(CurRow, CurCol, Nothing)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If _vScroll.Visible Then
                Dim steps As Integer = -e.Delta \ 40
                ScrollTo(Math.Max(FixedRowCount, Math.Min(RowList.Count - 1, FirstRow + steps)), FirstCol)
            End If
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                ' Home, End, PageUp and PageDown are claimed as input keys, but OnKeyDown does
                ' nothing with them. C1FlexGrid moves the cursor with these keys.
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Friend Sub MoveCursor(ByVal dRow As Integer, ByVal dCol As Integer)
            Dim r As Integer = CurRow
            Dim c As Integer = CurCol
            If dRow <> 0 Then
                Do
                    r += Math.Sign(dRow)
                Loop While r >= FixedRowCount AndAlso r < RowList.Count AndAlso Not RowShown(r)
                If r < FixedRowCount OrElse r >= RowList.Count Then Return
            End If
            If dCol <> 0 Then
                Do
                    c += Math.Sign(dCol)
                Loop While c >= FixedColCount AndAlso c < ColList.Count AndAlso Not ColShown(c)
                If c < FixedColCount OrElse c >= ColList.Count Then Return
            End If
            SetCursor(r, c, False)
            MakeCellVisible(r, c)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse _activeEditor IsNot Nothing Then Return
            Select Case e.KeyCode
                Case Keys.Up : MoveCursor(-1, 0)
                Case Keys.Down : MoveCursor(1, 0)
                Case Keys.Left : MoveCursor(0, -1)
                Case Keys.Right : MoveCursor(0, 1)
                Case Keys.F2, Keys.Enter
                    If EditableMode <> EditableSettings.flexEDNone AndAlso CanEdit(CurRow, CurCol) Then BeginEdit(CurRow, CurCol, Nothing)
            End Select
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _activeEditor IsNot Nothing Then Return
            If Char.IsControl(e.KeyChar) Then Return
            If EditableMode <> EditableSettings.flexEDNone AndAlso CanEdit(CurRow, CurCol) Then
                If BeginEdit(CurRow, CurCol, If(ComboForCell(CurRow, CurCol) = "", e.KeyChar.ToString(), Nothing)) Then e.Handled = True
            End If
        End Sub
#End Region

#Region "Sorting and sizing"
        Private _lastSortCol As Integer = -1
        Private _lastSortAscending As Boolean

        Friend Sub SortRows(ByVal col1 As Integer, ByVal col2 As Integer, ByVal ascending As Boolean, Optional ByVal ignoreCase As Boolean = True, Optional ByVal numeric As Boolean = False)
            If RowList.Count <= FixedRowCount + 1 Then Return
            Dim body As List(Of Row) = RowList.GetRange(FixedRowCount, RowList.Count - FixedRowCount)
            Dim c1 As Integer = Math.Min(col1, col2)
            Dim c2 As Integer = Math.Max(col1, col2)
            Dim cmp As Comparison(Of Row) =
                Function(a As Row, b As Row) As Integer
                    For c As Integer = c1 To c2
                        Dim col As Column = ColList(c)
                        Dim ca As CellData = a.GetCell(col, False)
                        Dim cb As CellData = b.GetCell(col, False)
                        Dim ta As String = If(ca Is Nothing OrElse ca.Value Is Nothing, "", CStr(ca.Value))
                        Dim tb As String = If(cb Is Nothing OrElse cb.Value Is Nothing, "", CStr(cb.Value))
                        Dim res As Integer
                        If (numeric OrElse (IsNumeric(ta) AndAlso IsNumeric(tb))) AndAlso ta <> "" AndAlso tb <> "" Then
                            res = Val(ta).CompareTo(Val(tb))
                        Else
                            res = String.Compare(ta, tb, If(ignoreCase, StringComparison.CurrentCultureIgnoreCase, StringComparison.CurrentCulture))
                        End If
                        If res <> 0 Then Return If(ascending, res, -res)
                    Next
                    Return 0
                End Function
            ' Stable sort keeps equal rows in their order.
            Dim idx As List(Of Integer) = Enumerable.Range(0, body.Count).ToList()
            idx.Sort(Function(i As Integer, j As Integer) As Integer
                         Dim res As Integer = cmp(body(i), body(j))
                         If res <> 0 Then Return res
                         Return i.CompareTo(j)
                     End Function)
            Dim order As List(Of Row) = idx.Select(Function(i) body(i)).ToList()
            RowList.RemoveRange(FixedRowCount, body.Count)
            RowList.AddRange(order)
            _lastSortCol = col1
            _lastSortAscending = ascending
            LayoutChanged()
        End Sub

        Friend Function MeasureCell(ByVal g As Graphics, ByVal row As Integer, ByVal col As Integer) As Size
            Dim text As String = GetCellText(row, col)
            Dim f As Font = CellStyleOf(row, col).Font
            Dim sz As Size = TextRenderer.MeasureText(g, If(text = "", " ", text), f)
            Dim cd As CellData = CellAt(row, col, False)
            Dim w As Integer = sz.Width + 6
            If cd IsNot Nothing AndAlso cd.Check <> CheckEnum.None Then w += 16
            If cd IsNot Nothing AndAlso cd.Picture IsNot Nothing Then w += cd.Picture.Width + 2
            If row >= FixedRowCount AndAlso col = TreeColumn() AndAlso HasOutline Then w += Math.Max(0, RowList(row).Level) * 12 + 14
            Return New Size(w, sz.Height + 4)
        End Function

        Friend Sub AutoSizeColumns(ByVal col1 As Integer, ByVal col2 As Integer, ByVal extraSpace As Integer)
            AutoSizeColumns(0, RowList.Count - 1, col1, col2, extraSpace)
        End Sub

        Friend Sub AutoSizeColumns(ByVal row1 As Integer, ByVal row2 As Integer, ByVal col1 As Integer, ByVal col2 As Integer, ByVal extraSpace As Integer)
            If ColList.Count = 0 Then Return
            Using g As Graphics = CreateGraphics()
                For c As Integer = Math.Max(0, Math.Min(col1, col2)) To Math.Min(ColList.Count - 1, Math.Max(col1, col2))
                    Dim w As Integer = 0
                    For r As Integer = Math.Max(0, Math.Min(row1, row2)) To Math.Min(RowList.Count - 1, Math.Max(row1, row2))
                        If Not RowList(r).Visible Then Continue For
                        w = Math.Max(w, MeasureCell(g, r, c).Width)
                    Next
                    ColList(c).WidthValue = w + extraSpace
                Next
            End Using
            LayoutChanged()
        End Sub

        Friend Sub AutoSizeRowRange(ByVal row1 As Integer, ByVal row2 As Integer, ByVal col1 As Integer, ByVal col2 As Integer, ByVal extraSpace As Integer)
            If RowList.Count = 0 OrElse ColList.Count = 0 Then Return
            Using g As Graphics = CreateGraphics()
                For r As Integer = Math.Max(0, Math.Min(row1, row2)) To Math.Min(RowList.Count - 1, Math.Max(row1, row2))
                    Dim h As Integer = 0
                    For c As Integer = Math.Max(0, Math.Min(col1, col2)) To Math.Min(ColList.Count - 1, Math.Max(col1, col2))
                        Dim text As String = GetCellText(r, c)
                        Dim f As Font = CellStyleOf(r, c).Font
                        Dim sz As Size = TextRenderer.MeasureText(g, If(text = "", " ", text), f, New Size(ColWidthOf(c) - 4, 0), TextFormatFlags.WordBreak)
                        h = Math.Max(h, sz.Height + 4)
                    Next
                    RowList(r).Height = h + extraSpace
                Next
            End Using
            LayoutChanged()
        End Sub
#End Region


    End Class

End Namespace
