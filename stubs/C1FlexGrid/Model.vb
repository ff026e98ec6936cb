' Stand-in for ComponentOne C1FlexGrid: rows, columns, cell ranges, styles and the tree settings.
Namespace C1.Win.C1FlexGrid

    ' What one cell holds.
    Friend Class CellData
        Public Value As Object
        Public UserData As Object
        Public BackColor As Color = Color.Empty
        Public ForeColor As Color = Color.Empty
        Public Font As Font
        Public Bold As Boolean
        Public Alignment As Integer = -1
        Public PictureAlignment As Integer = -1
        Public Picture As Image
        Public Check As CheckEnum = CheckEnum.None
    End Class

    Public Class CellStyle
        Public BackColor As Color = SystemColors.Window
        Public ForeColor As Color = SystemColors.WindowText
        Public Font As Font = Control.DefaultFont
        Public TextAlign As TextAlignEnum = TextAlignEnum.LeftCenter
        Public WordWrap As Boolean
    End Class

    Public Class RowCol
        Friend Grid As C1FlexGridBase
        Private _allowEditing As Boolean = True
        Private _visible As Boolean = True
        Public UserData As Object

        Public Property AllowEditing As Boolean
            Get
                Return _allowEditing
            End Get
            Set(ByVal value As Boolean)
                _allowEditing = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                If _visible = value Then Return
                _visible = value
                If Grid IsNot Nothing Then Grid.LayoutChanged()
            End Set
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        Friend Cells As New Dictionary(Of Column, CellData)
        ''' <summary>
        ''' Height, AllowMerging and Selected are plain Friend fields here, whereas the library
        ''' exposes them as public Row properties whose setters update the grid. Setting Height in
        ''' this stub therefore triggers no layout, unlike Visible above.
        ''' </summary>
        Friend Height As Integer = -1
        Friend IsNode As Boolean
        Friend Level As Integer
        Friend Collapsed As Boolean
        Friend AllowMerging As Boolean
        Friend Selected As Boolean

        Friend Function GetCell(ByVal col As Column, ByVal create As Boolean) As CellData
            Dim cd As CellData = Nothing
            If Not Cells.TryGetValue(col, cd) AndAlso create Then
                cd = New CellData
                Cells(col) = cd
            End If
            Return cd
        End Function

        Public ReadOnly Property Index As Integer
            Get
                If Grid Is Nothing Then Return -1
                Return Grid.RowList.IndexOf(Me)
            End Get
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Friend WidthValue As Integer = -1
        Friend Alignment As Integer = -1
        Friend FixedAlignment As Integer = -1
        Friend AllowMerging As Boolean
        ''' <summary>
        ''' ComboList and AllowMerging are Friend fields here, not the public Column properties that
        ''' the library provides.
        ''' </summary>
        Friend ComboList As String = ""
        Public Editor As Control
        Public AllowSorting As Boolean = True
        Public AllowDragging As Boolean = True
        Public AllowResizing As Boolean = True
        Public Name As String = ""

        Public Property Width As Integer
            Get
                If Grid Is Nothing Then Return WidthValue
                Return Grid.ColumnWidth(Me)
            End Get
            Set(ByVal value As Integer)
                WidthValue = value
                If Grid IsNot Nothing Then Grid.LayoutChanged()
            End Set
        End Property

        ' The caption is the text of the column's first fixed row.
        Public Property Caption As String
            Get
                If Grid Is Nothing OrElse Grid.RowList.Count = 0 Then Return ""
                Return Grid.GetCellText(0, Index)
            End Get
            Set(ByVal value As String)
                If Grid IsNot Nothing AndAlso Grid.RowList.Count > 0 Then Grid.SetCellValue(0, Index, value)
            End Set
        End Property

        Public ReadOnly Property Index As Integer
            Get
                If Grid Is Nothing Then Return -1
                Return Grid.ColList.IndexOf(Me)
            End Get
        End Property
    End Class

    Public Class RowCollection
        Implements IEnumerable
        Private ReadOnly _grid As C1FlexGridBase
        Friend Sub New(ByVal grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return _grid.RowList(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _grid.RowList.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _grid.RowList.GetEnumerator()
        End Function
    End Class

    Public Class ColumnCollection
        Implements IEnumerable
        Private ReadOnly _grid As C1FlexGridBase
        Friend Sub New(ByVal grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return _grid.ColList(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _grid.ColList.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _grid.ColList.GetEnumerator()
        End Function
    End Class

    Public Class GridTree
        Private ReadOnly _grid As C1FlexGridBase
        Private _column As Integer = -1
        Public Style As TreeStyleFlags = TreeStyleFlags.Complete
        Friend Sub New(ByVal grid As C1FlexGridBase)
            _grid = grid
        End Sub
        Public Property Column As Integer
            Get
                Return _column
            End Get
            Set(ByVal value As Integer)
                _column = value
                _grid.Invalidate()
            End Set
        End Property
    End Class

    Public Structure CellRange
        Friend Grid As C1FlexGridBase
        Public r1 As Integer
        Public c1 As Integer
        Public r2 As Integer
        Public c2 As Integer

        Friend Sub New(ByVal grid As C1FlexGridBase, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            Me.Grid = grid
            Me.r1 = r1
            Me.c1 = c1
            Me.r2 = r2
            Me.c2 = c2
        End Sub

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property
        Public ReadOnly Property IsSingleCell As Boolean
            Get
                Return r1 = r2 AndAlso c1 = c2
            End Get
        End Property

        Public Function Contains(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function

        ' The value of the range's first cell; setting it fills every cell of the range.
        Public Property Data As Object
            Get
                If Grid Is Nothing Then Return Nothing
                Return Grid.GetCellValue(TopRow, LeftCol)
            End Get
            Set(ByVal value As Object)
                If Grid Is Nothing Then Return
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        Grid.SetCellValue(r, c, value)
                    Next
                Next
            End Set
        End Property
    End Structure

End Namespace
