' Stand-in for the HASP COM class AKSHASP.HaspLegacy: the legacy interface of a key, usable only when the key is logged in.
Namespace Global.AKSHASP
    Public Class HaspLegacy

        Private ReadOnly mKey As Hasp

        Friend Sub New(ByVal Key As Hasp)
            mKey = Key
        End Sub

        Public ReadOnly Property IsLoggedIn As Boolean
            Get
                Return mKey.IsLoggedIn
            End Get
        End Property

        Public Function SetIdleTime(ByVal Minutes As Short) As Integer
            If Not IsLoggedIn Then Return HASPXMLApiStatusEnum.HASP_INVALID_HANDLE
            Return HASPXMLApiStatusEnum.HASP_STATUS_OK
        End Function
    End Class
End Namespace
