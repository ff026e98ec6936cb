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

    ' Sorts AString from smallest to largest and moves BInteger's elements along with it.
    Friend Sub SortStringArrayWithIntegerAscending(ByVal AString() As String, ByVal BInteger() As Integer, ByVal Size As Integer)
        SortWithIntegers(AString, BInteger, Size, False, StringComparer.Ordinal)
    End Sub

    ' Sorts ASingle from smallest to largest and moves BInteger's elements along with it.
    Friend Sub SortSingleArrayWithIntegerAscending(ByVal ASingle() As Single, ByVal BInteger() As Integer, ByVal Size As Integer)
        SortWithIntegers(ASingle, BInteger, Size, False, Comparer(Of Single).Default)
    End Sub

    ' Sorts AString from largest to smallest and moves BInteger's elements along with it.
    Friend Sub SortStringArrayWithIntegerDescending(ByVal AString() As String, ByVal BInteger() As Integer, ByVal Size As Integer)
        SortWithIntegers(AString, BInteger, Size, True, StringComparer.Ordinal)
    End Sub

    ' Sorts ASingle from largest to smallest and moves BInteger's elements along with it.
    Friend Sub SortSingleArrayWithIntegerDescending(ByVal ASingle() As Single, ByVal BInteger() As Integer, ByVal Size As Integer)
        SortWithIntegers(ASingle, BInteger, Size, True, Comparer(Of Single).Default)
    End Sub

    Private Sub SortWithIntegers(Of T)(ByVal AKey() As T, ByVal BInteger() As Integer, ByVal Size As Integer, ByVal Descending As Boolean, ByVal KeyComparer As IComparer(Of T))
        If Size < 2 Then Exit Sub
        Dim Order() As Integer
        If Descending Then
            Order = Enumerable.Range(1, Size).OrderByDescending(Function(i) AKey(i), KeyComparer).ToArray()
        Else
            Order = Enumerable.Range(1, Size).OrderBy(Function(i) AKey(i), KeyComparer).ToArray()
        End If
        Dim Keys() As T = Order.Select(Function(i) AKey(i)).ToArray()
        Dim Items() As Integer = Order.Select(Function(i) BInteger(i)).ToArray()
        Array.Copy(Keys, 0, AKey, 1, Size)
        Array.Copy(Items, 0, BInteger, 1, Size)
    End Sub

End Module
