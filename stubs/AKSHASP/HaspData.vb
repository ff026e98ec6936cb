' Stand-in for the HASP COM class AKSHASP.HaspData: the status and value of one key call.
Namespace Global.AKSHASP

    ''' <summary>
    ''' The result of a key call. No key memory or session information is ever read here, so only
    ''' the status carries information: the values are 0 and the text is empty.
    ''' </summary>
    Public Class HaspData

        Private ReadOnly mStatus As Integer

        Friend Sub New(ByVal Status As Integer)
            mStatus = Status
        End Sub

        Public ReadOnly Property Status As Integer
            Get
                Return mStatus
            End Get
        End Property

        Public ReadOnly Property [Long] As Long
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property [Integer] As Integer
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property [Byte] As Byte
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property [String] As String
            Get
                Return ""
            End Get
        End Property
    End Class
End Namespace
