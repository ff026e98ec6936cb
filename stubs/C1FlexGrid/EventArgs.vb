' Stand-in for ComponentOne C1FlexGrid: the event argument classes the grid raises.
Namespace C1.Win.C1FlexGrid

    Public Class RowColEventArgs
        Inherits EventArgs
        Public Row As Integer
        Public Col As Integer
        Public Cancel As Boolean
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            MyBase.New(row, col)
        End Sub
        ' The edit of the cell, already cancelled when cancel is True.
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal cancel As Boolean)
            MyBase.New(row, col)
            Me.Cancel = cancel
        End Sub
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Public ReadOnly Button As MouseButtons
        Public ReadOnly Clicks As Integer
        Public ReadOnly X As Integer
        Public ReadOnly Y As Integer
        Public Cancel As Boolean
        Public Sub New(ByVal e As MouseEventArgs)
            Button = e.Button
            Clicks = e.Clicks
            X = e.X
            Y = e.Y
        End Sub
    End Class

    Public Class KeyEditEventArgs
        Inherits KeyEventArgs
        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal keyData As Keys)
            MyBase.New(keyData)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class DragRowColEventArgs
        Inherits RowColEventArgs
        Public Position As Integer
        Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal position As Integer)
            MyBase.New(row, col)
            Me.Position = position
        End Sub
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Public ReadOnly OldRange As CellRange
        Public ReadOnly NewRange As CellRange
        Public Cancel As Boolean
        Public Sub New(ByVal oldRange As CellRange, ByVal newRange As CellRange)
            Me.OldRange = oldRange
            Me.NewRange = newRange
        End Sub
    End Class

    Public Class GetErrorInfoEventArgs
        Inherits EventArgs
        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer
        Public ErrorText As String = ""
        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Private ReadOnly _grid As C1FlexGridBase
        Public ReadOnly Graphics As Graphics
        Public ReadOnly Row As Integer
        Public ReadOnly Col As Integer
        Public Bounds As Rectangle
        Public Text As String
        Public Image As Image
        Public Style As CellStyle
        Public Handled As Boolean

        Friend Sub New(ByVal grid As C1FlexGridBase, ByVal g As Graphics, ByVal row As Integer, ByVal col As Integer,
                       ByVal bounds As Rectangle, ByVal text As String, ByVal style As CellStyle)
            _grid = grid
            Graphics = g
            Me.Row = row
            Me.Col = col
            Me.Bounds = bounds
            Me.Text = text
            Me.Style = style
        End Sub

        ' Draws the chosen parts of the cell with the current Style and Text; the event then counts as handled.
        Public Sub DrawCell(ByVal flags As DrawCellFlags)
            _grid.PaintCellParts(Graphics, Row, Col, Bounds, Text, Style, flags)
            Handled = True
        End Sub

        Public Sub DrawCell()
            DrawCell(DrawCellFlags.All)
        End Sub
    End Class

End Namespace
