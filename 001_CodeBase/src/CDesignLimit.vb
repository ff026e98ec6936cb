''' <summary>
''' Holds two integer fields with a single-precision value and its units text, with no behaviour of
''' its own.
''' </summary>
Class CDesignLimit
    Public Parameter As Integer
    Public MinMax As Integer
    Public Value As Single
    Public Units As String
End Class
