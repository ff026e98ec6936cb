Option Strict Off
Option Explicit On

Partial Friend Class CPipe

    ''' <summary>
    ''' Value of data field AppNumber (1 = first comma-separated field) of the pipe's data string,
    ''' as the scenario comparison lists it. A field past the end gives "". ParameterIndex is not
    ''' used for pipes (-1).
    ''' </summary>
    Public Function GetMDParameterValue(ByVal AppNumber As Integer, ByVal ParameterIndex As Integer) As Object
        Dim Fields() As String

        Fields = Strings.Split(BuildData(), ",")
        If AppNumber < 1 Or AppNumber > Fields.Length Then Return ""
        Return Fields(AppNumber - 1)
    End Function

End Class
