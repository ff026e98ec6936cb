' Stand-in for the HASP COM class AKSHASP.HaspCollection: a list of bytes passed to Encrypt and Decrypt.
Namespace Global.AKSHASP
    Public Class HaspCollection

        Private ReadOnly mBytes As New List(Of Byte)

        Public Sub Add(ByVal Value As Byte)
            mBytes.Add(Value)
        End Sub

        Public Sub Clear()
            mBytes.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mBytes.Count
            End Get
        End Property

        ''' <summary>
        ''' The byte at Index, counted from 0.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As Byte
            Get
                Return mBytes(Index)
            End Get
        End Property
    End Class
End Namespace
