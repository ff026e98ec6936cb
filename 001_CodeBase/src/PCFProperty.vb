''' <summary>
''' Pairs a property name with its string value.
''' </summary>
Class PCFProperty
    Friend Name As String
    Friend Value As String
    Public Sub New(ByVal sName As String, ByVal sValue As String)
        Name = sName
        Value = sValue
    End Sub
End Class
