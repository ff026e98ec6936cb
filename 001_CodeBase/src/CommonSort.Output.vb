'MODULE TITLE:   Common Sort (report sorts)
'DESCRIPTION:    The bill of materials' sorts: a 1-based value array sorted from largest to smallest
'                with the row texts moved along with it. Elements 0 and beyond Size stay in place;
'                equal values keep their order.
Partial Module CommonSort

    ' Sorts ASingle from largest to smallest and moves BString's elements along with it.
    Friend Sub SortSingleArrayWithStringDescending(ByVal ASingle() As Single, ByVal BString() As String, ByVal Size As Integer)
        If Size < 2 Then Exit Sub
        Dim Order() As Integer = Enumerable.Range(1, Size).OrderByDescending(Function(i) ASingle(i)).ToArray()
        Dim Keys() As Single = Order.Select(Function(i) ASingle(i)).ToArray()
        Dim Items() As String = Order.Select(Function(i) BString(i)).ToArray()
        Array.Copy(Keys, 0, ASingle, 1, Size)
        Array.Copy(Items, 0, BString, 1, Size)
    End Sub

    ' Sorts AInteger from largest to smallest and moves BString's elements along with it.
    Friend Sub SortIntegerArrayWithStringDescending(ByVal AInteger() As Integer, ByVal BString() As String, ByVal Size As Integer)
        If Size < 2 Then Exit Sub
        Dim Order() As Integer = Enumerable.Range(1, Size).OrderByDescending(Function(i) AInteger(i)).ToArray()
        Dim Keys() As Integer = Order.Select(Function(i) AInteger(i)).ToArray()
        Dim Items() As String = Order.Select(Function(i) BString(i)).ToArray()
        Array.Copy(Keys, 0, AInteger, 1, Size)
        Array.Copy(Items, 0, BString, 1, Size)
    End Sub

End Module
