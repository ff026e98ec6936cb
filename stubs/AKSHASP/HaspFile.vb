' Stand-in for the HASP COM class AKSHASP.HaspFile: a key memory file, readable only through a logged-in key.
Namespace Global.AKSHASP
    Public Class HaspFile

        Private ReadOnly mKey As Hasp
        Friend ReadOnly FileId As Integer

        Friend Sub New(ByVal Key As Hasp, ByVal Id As Integer)
            mKey = Key
            FileId = Id
        End Sub

        ''' <summary>
        ''' Byte position of the next read or write.
        ''' </summary>
        Public Property FilePos As Integer

        Public ReadOnly Property IsLoggedIn As Boolean
            Get
                Return mKey.IsLoggedIn
            End Get
        End Property

        ''' <summary>
        ''' Size in bytes of a value of the given VARIANT type (17 is an unsigned byte).
        ''' </summary>
        Public Function TypeSize(ByVal VarType As Integer) As Integer
            Select Case VarType
                Case 16, 17 : Return 1      ' VT_I1, VT_UI1
                Case 2, 11, 18 : Return 2   ' VT_I2, VT_BOOL, VT_UI2
                Case 3, 4, 19 : Return 4    ' VT_I4, VT_R4, VT_UI4
                Case 5, 20, 21 : Return 8   ' VT_R8, VT_I8, VT_UI8
                Case Else : Return 0
            End Select
        End Function

        Public ReadOnly Property FileSize As HaspData
            Get
                Return New HaspData(ClosedStatus)
            End Get
        End Property

        Public Function ReadByte() As HaspData
            Return New HaspData(ClosedStatus)
        End Function

        Public Function WriteByte(ByVal Value As Byte) As Integer
            Return ClosedStatus
        End Function

        ''' <summary>
        ''' Memory is reached only through a logged-in key, which never happens here.
        ''' </summary>
        Private ReadOnly Property ClosedStatus As Integer
            Get
                Return HASPXMLApiStatusEnum.HASP_INVALID_HANDLE
            End Get
        End Property
    End Class
End Namespace
