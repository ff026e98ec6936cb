' Stand-in for ComponentOne C1List's C1Combo: an owner-drawn ComboBox showing the bound rows' visible columns.
Imports System.ComponentModel

Namespace C1.Win.C1List

    Public Enum CellTipEnum
        NoCellTips = 0
        Anchored = 1
        Floating = 2
    End Enum

    Public Enum LineStyleEnum
        None = 0
        [Single] = 1
        Raised = 2
        Inset = 3
    End Enum

    Public Enum MatchColEnum
        CurrentMousePos = 0
        CurrentSelectedCol = 1
        DisplayMember = 2
        AllCols = 3
    End Enum

    Public Enum MatchEntryEnum
        None = 0
        Standard = 1
        Extended = 2
    End Enum

    Public Class Style
        Public Property BackColor As Color = SystemColors.Window
        Public Property ForeColor As Color = SystemColors.WindowText
        Public Property Font As Font
    End Class

    Public Class GridLines
        Public Property Style As LineStyleEnum = LineStyleEnum.None
        Public Property Color As Color = SystemColors.ControlDark
    End Class

    Public Class FetchRowStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Row As Integer
        Public ReadOnly CellStyle As Style
        Public Sub New(ByVal row As Integer, ByVal style As Style)
            Me.Row = row
            CellStyle = style
        End Sub
    End Class

    Public Class FetchCellTipsEventArgs
        Inherits EventArgs
        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer
        Public CellTip As String
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal tip As String)
            Me.Row = row
            Me.Col = col
            CellTip = tip
        End Sub
    End Class

    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Public ReadOnly Graphics As Graphics
        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer
        Public ReadOnly CellRect As Rectangle
        Public Text As String
        Public Style As Style
        Public Handled As Boolean
        Public Sub New(ByVal g As Graphics, ByVal row As Integer, ByVal col As Integer, ByVal rect As Rectangle, ByVal text As String, ByVal style As Style)
            Graphics = g
            Me.Row = row
            Me.Col = col
            CellRect = rect
            Me.Text = text
            Me.Style = style
        End Sub
    End Class

    Public Class C1DisplayColumn
        Public Property Visible As Boolean = True
        Public Property Width As Integer = 100
    End Class

    Public Class C1DisplayColumnCollection
        Implements IEnumerable
        Friend ReadOnly List As New List(Of C1DisplayColumn)

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1DisplayColumn
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Split
        Public ReadOnly Property DisplayColumns As New C1DisplayColumnCollection
    End Class

    Public Class SplitCollection
        Private ReadOnly _split As New Split

        Default Public ReadOnly Property Item(ByVal index As Integer) As Split
            Get
                If index <> 0 Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return _split
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return 1
            End Get
        End Property
    End Class

    Public Class C1Combo
        Inherits ComboBox
        Implements ISupportInitialize

        Private ReadOnly _splits As New SplitCollection
        Private ReadOnly _tip As New ToolTip
        Private _lastTipRow As Integer = -1

        ''' <summary>
        ''' Of the settings in this block, only AddItemSeparator, CellTips, ColumnWidth,
        ''' ExtendRightColumn and FetchRowStyles have any effect. The others, including
        ''' AllowColMove, AllowSort, AutoDropDown, Caption, ColumnHeaders, MatchEntry,
        ''' CellTipsDelay, the Editor and height settings, RowDivider and Images, are stored but
        ''' never read by this class, so they change neither drawing nor behaviour. The library's
        ''' C1Combo acts on them, for example by showing a caption and column headers in its
        ''' drop-down.
        ''' </summary>
        Public Property AddItemSeparator As Char = ";"c
        Public Property AllowColMove As Boolean
        Public Property AllowSort As Boolean
        Public Property AutoDropDown As Boolean
        Public Property Caption As String = ""
        Public Property CaptionHeight As Integer
        Public Property CellTips As CellTipEnum = CellTipEnum.NoCellTips
        Public Property CellTipsDelay As Integer = 250
        Public Property CharacterCasing As CharacterCasing
        Public Property ColumnCaptionHeight As Integer
        Public Property ColumnFooterHeight As Integer
        Public Property ColumnHeaders As Boolean = True
        Public Property ColumnWidth As Integer = 100
        Public Property ContentHeight As Integer
        Public Property DeadAreaBackColor As Color
        Public Property EditorBackColor As Color
        Public Property EditorFont As Font
        Public Property EditorForeColor As Color
        Public Property EditorHeight As Integer
        Public Property ExtendRightColumn As Boolean
        Public Property FetchRowStyles As Boolean
        Public Property MatchCol As MatchColEnum
        Public Property MatchEntry As MatchEntryEnum
        Public Property MatchEntryTimeout As Long
        Public Property MouseCursor As Cursor
        Public Property RowSubDividerColor As Color
        Public Property PropBag As String
        Public ReadOnly Property RowDivider As New GridLines
        Public ReadOnly Property Images As New List(Of Image)

        Public Shadows Event DrawItem As EventHandler(Of OwnerDrawCellEventArgs)
        Public Event FetchRowStyle As EventHandler(Of FetchRowStyleEventArgs)
        Public Event FetchCellTips As EventHandler(Of FetchCellTipsEventArgs)
        Public Event Close As EventHandler

        Public ReadOnly Property Splits As SplitCollection
            Get
                Return _splits
            End Get
        End Property

        Public ReadOnly Property ListCount As Integer
            Get
                Return Items.Count
            End Get
        End Property

        ' The text of a column of a list row: a bound row's field, or the part of an added item between separators.
        Public Overloads Function GetItemText(ByVal row As Integer, ByVal col As Integer) As String
            If row < 0 OrElse row >= Items.Count Then Return ""
            Dim item As Object = Items(row)
            Dim drv As DataRowView = TryCast(item, DataRowView)
            If drv IsNot Nothing Then
                If col < 0 OrElse col >= drv.Row.Table.Columns.Count Then Return ""
                Dim v As Object = drv(col)
                Return If(v Is Nothing OrElse v Is DBNull.Value, "", v.ToString())
            End If
            Dim parts As String() = If(item, "").ToString().Split(AddItemSeparator)
            Return If(col >= 0 AndAlso col < parts.Length, parts(col), "")
        End Function

        Private Function ColumnCount(ByVal row As Integer) As Integer
            If row < 0 OrElse row >= Items.Count Then Return 0
            Dim drv As DataRowView = TryCast(Items(row), DataRowView)
            If drv IsNot Nothing Then Return drv.Row.Table.Columns.Count
            Return If(Items(row), "").ToString().Split(AddItemSeparator).Length
        End Function

        Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
            MyBase.OnDataSourceChanged(e)
            Dim cols As C1DisplayColumnCollection = _splits(0).DisplayColumns
            Dim n As Integer = ColumnCount(0)
            Dim view As DataView = TryCast(DataSource, DataView)
            If view IsNot Nothing Then n = view.Table.Columns.Count
            Dim table As DataTable = TryCast(DataSource, DataTable)
            If table IsNot Nothing Then n = table.Columns.Count
            cols.List.Clear()
            For i As Integer = 0 To n - 1
                cols.List.Add(New C1DisplayColumn With {.Width = ColumnWidth})
            Next
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            If e.Index < 0 Then
                MyBase.OnDrawItem(e)
                Return
            End If
            Dim st As New Style With {.Font = Font}
            Dim selected As Boolean = (e.State And DrawItemState.Selected) <> 0
            If FetchRowStyles Then RaiseEvent FetchRowStyle(Me, New FetchRowStyleEventArgs(e.Index, st))
            Dim back As Color = If(selected, SystemColors.Highlight, st.BackColor)
            Dim fore As Color = If(selected, SystemColors.HighlightText, st.ForeColor)
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, e.Bounds)
            End Using
            Dim cols As C1DisplayColumnCollection = _splits(0).DisplayColumns
            Dim x As Integer = e.Bounds.Left + 2
            If cols.Count = 0 OrElse (e.State And DrawItemState.ComboBoxEdit) <> 0 Then
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), If(st.Font, Font), New Rectangle(x, e.Bounds.Top, e.Bounds.Width - 2, e.Bounds.Height), fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
            Else
                For c As Integer = 0 To cols.Count - 1
                    If Not cols(c).Visible Then Continue For
                    Dim w As Integer = If(ExtendRightColumn AndAlso IsLastVisible(c), Math.Max(cols(c).Width, e.Bounds.Right - x), cols(c).Width)
                    Dim r As New Rectangle(x, e.Bounds.Top, w, e.Bounds.Height)
                    Dim oe As New OwnerDrawCellEventArgs(e.Graphics, e.Index, c, r, GetItemText(e.Index, c), st)
                    RaiseEvent DrawItem(Me, oe)
                    If Not oe.Handled Then
                        TextRenderer.DrawText(e.Graphics, oe.Text, If(st.Font, Font), r, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis)
                    End If
                    x += w
                Next
            End If
            If selected AndAlso DroppedDown AndAlso e.Index <> _lastTipRow Then
                _lastTipRow = e.Index
                ShowCellTip(e.Index, e.Bounds)
            End If
        End Sub

        Private Function IsLastVisible(ByVal col As Integer) As Boolean
            Dim cols As C1DisplayColumnCollection = _splits(0).DisplayColumns
            For c As Integer = col + 1 To cols.Count - 1
                If cols(c).Visible Then Return False
            Next
            Return True
        End Function

        Private Sub ShowCellTip(ByVal row As Integer, ByVal bounds As Rectangle)
            ' Anchored and Floating are treated the same here: the tip appears only when the
            ' selected row changes while the list is dropped down. It is placed at the control's
            ' right edge, level with the row, and always carries column 0's text. The library
            ' instead raises FetchCellTips for the cell under the mouse and places a floating tip
            ' at the pointer.
            If CellTips = CellTipEnum.NoCellTips Then Return
            Dim e As New FetchCellTipsEventArgs(row, 0, GetItemText(row, 0))
            RaiseEvent FetchCellTips(Me, e)
            If String.IsNullOrEmpty(e.CellTip) Then
                _tip.Hide(Me)
            Else
                _tip.Show(e.CellTip, Me, Width, bounds.Top)
            End If
        End Sub

        Protected Overrides Sub OnDropDownClosed(ByVal e As EventArgs)
            MyBase.OnDropDownClosed(e)
            _lastTipRow = -1
            _tip.Hide(Me)
            RaiseEvent Close(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
