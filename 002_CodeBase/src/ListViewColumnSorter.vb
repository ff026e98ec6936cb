''' <summary>
''' Sorts ListView rows by the text of one subitem column, compared without regard to case. Compare
''' returns the comparer's result for Ascending, negates it for Descending, and returns 0 for any
''' other order, so every pair compares equal. The column and the order are plain fields, set
''' through the constructor or the properties.
''' </summary>
Public Class ListViewColumnSorter
    Implements System.Collections.IComparer

    Private ColumnToSort As Int32
    Private SortOrderToUse As SortOrder
    Private ObjectComparer As System.Collections.CaseInsensitiveComparer

    Public Sub New(Optional ByVal Column As Integer = 0, Optional ByVal SortOrder As SortOrder = SortOrder.Ascending)
        ColumnToSort = Column
        SortOrderToUse = SortOrder
        ObjectComparer = New System.Collections.CaseInsensitiveComparer()
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Int32 Implements IComparer.Compare
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        listviewX = CType(x, ListViewItem)
        listviewY = CType(y, ListViewItem)

        Dim compareResult As Integer
        ' Index 0 is the item's own text. Comparing "apple" with "Banana" gives a negative value,
        ' so "apple" sorts first in ascending order. An index beyond an item's subitem count
        ' throws.
        compareResult = ObjectComparer.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

        If SortOrderToUse = SortOrder.Ascending Then
            Return compareResult
        ElseIf SortOrderToUse = SortOrder.Descending Then
            ' Negating the result flips it, so "Banana" now sorts before "apple".
            Return -compareResult
        Else
            Return 0
        End If
    End Function

    Public Property Column() As Integer
        Set(value As Integer)
            ColumnToSort = value
        End Set
        Get
            Return (ColumnToSort)
        End Get
    End Property

    Public Property SortOrder() As SortOrder
        Set(value As SortOrder)
            SortOrderToUse = value
        End Set
        Get
            Return (SortOrderToUse)
        End Get
    End Property

End Class
