'MODULE TITLE:   Common Sort (names with their numbers)
'DESCRIPTION:    Sorts of 1-based name arrays that carry a number along with each name.
Partial Module CommonSort

    ' Sorts AString (elements 1 to Size) from smallest to largest and moves BInteger's elements
    ' along with it, so each name keeps its number.
    Friend Sub Sort_String_Array_With_IntegerData(ByVal AString() As String, ByVal BInteger() As Integer, ByVal Size As Integer)
        If Size < 2 Then Exit Sub
        Dim Order() As Integer = Enumerable.Range(1, Size).OrderBy(Function(i) AString(i), StringComparer.Ordinal).ToArray()
        Dim Keys() As String = Order.Select(Function(i) AString(i)).ToArray()
        Dim Items() As Integer = Order.Select(Function(i) BInteger(i)).ToArray()
        Array.Copy(Keys, 0, AString, 1, Size)
        Array.Copy(Items, 0, BInteger, 1, Size)
    End Sub

End Module
