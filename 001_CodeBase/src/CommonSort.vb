'MODULE TITLE:   Common Sort
'DESCRIPTION:    Sorts of the program's 1-based arrays: elements 1 to Size are sorted, element 0
'                and any beyond Size are left in place. Equal elements keep their order.
Partial Module CommonSort

    Friend Sub Sort_String_Array(ByVal AString() As String, ByVal Size As Integer)
        If Size < 2 Then Exit Sub
        Dim Sorted() As String = AString.Skip(1).Take(Size).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
        Array.Copy(Sorted, 0, AString, 1, Size)
    End Sub

    Friend Sub Sort_Integer_Array(ByVal AInteger() As Integer, ByVal Size As Integer)
        If Size < 2 Then Exit Sub
        Array.Sort(AInteger, 1, Size)
    End Sub

    ' Sorts AString from largest to smallest and moves BInteger's elements along with it.
    Friend Sub SortStringArrayWithIntegerDescending(ByVal AString() As String, ByVal BInteger() As Integer, ByVal Size As Integer)
        If Size < 2 Then Exit Sub
        Dim Order() As Integer = Enumerable.Range(1, Size).OrderByDescending(Function(i) AString(i), StringComparer.Ordinal).ToArray()
        Dim Keys() As String = Order.Select(Function(i) AString(i)).ToArray()
        Dim Items() As Integer = Order.Select(Function(i) BInteger(i)).ToArray()
        Array.Copy(Keys, 0, AString, 1, Size)
        Array.Copy(Items, 0, BInteger, 1, Size)
    End Sub

    ' Sorts ASingle from largest to smallest and moves BInteger's elements along with it.
    Friend Sub SortSingleArrayWithIntegerDescending(ByVal ASingle() As Single, ByVal BInteger() As Integer, ByVal Size As Integer)
        If Size < 2 Then Exit Sub
        Dim Order() As Integer = Enumerable.Range(1, Size).OrderByDescending(Function(i) ASingle(i)).ToArray()
        Dim Keys() As Single = Order.Select(Function(i) ASingle(i)).ToArray()
        Dim Items() As Integer = Order.Select(Function(i) BInteger(i)).ToArray()
        Array.Copy(Keys, 0, ASingle, 1, Size)
        Array.Copy(Items, 0, BInteger, 1, Size)
    End Sub

End Module
