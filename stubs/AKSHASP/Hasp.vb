' Stand-in for the HASP COM class AKSHASP.Hasp: no HASP key can be reached, so every login fails.
Namespace Global.AKSHASP

    ''' <summary>
    ''' One key session on a feature. There is no HASP run-time or key container here, so Login
    ''' always fails and the session never opens; every call that needs the open session answers
    ''' HASP_INVALID_HANDLE.
    ''' </summary>
    Public Class Hasp
        Implements IHasp3

        Private ReadOnly mFeature As HaspFeature

        Friend Sub New(ByVal Feature As HaspFeature)
            mFeature = Feature
        End Sub

        ''' <summary>
        ''' HASP_INVALID_VENDOR_CODE for an empty vendor code, otherwise HASP_CONTAINER_NOT_FOUND.
        ''' </summary>
        Public Function Login(ByVal VendorCode As String) As Integer Implements IHasp3.Login
            If String.IsNullOrEmpty(VendorCode) Then Return HASPXMLApiStatusEnum.HASP_INVALID_VENDOR_CODE
            Return HASPXMLApiStatusEnum.HASP_CONTAINER_NOT_FOUND
        End Function

        Public Function Logout() As Integer Implements IHasp3.Logout
            Return HASPXMLApiStatusEnum.HASP_INVALID_HANDLE
        End Function

        Public Function IsLoggedIn() As Boolean Implements IHasp3.IsLoggedIn
            Return False
        End Function

        ''' <summary>
        ''' Format name that asks GetSessionInfo for the key description.
        ''' </summary>
        Public ReadOnly Property KeyInfo As String Implements IHasp3.KeyInfo
            Get
                Return "keyinfo"
            End Get
        End Property

        ''' <summary>
        ''' Format name that asks GetSessionInfo for the session description.
        ''' </summary>
        Public ReadOnly Property SessionInfo As String Implements IHasp3.SessionInfo
            Get
                Return "sessioninfo"
            End Get
        End Property

        Public Function GetSessionInfo(ByVal Format As String) As Object Implements IHasp3.GetSessionInfo
            Return New HaspData(HASPXMLApiStatusEnum.HASP_INVALID_HANDLE)
        End Function

        ''' <summary>
        ''' The memory file FileId of the key (65520 main memory, 65522 licence memory).
        ''' </summary>
        Public Function GetFile(Optional ByVal FileId As Integer = 65520) As Object Implements IHasp3.GetFile
            Return New HaspFile(Me, FileId)
        End Function

        Public Function HasLegacy() As Boolean Implements IHasp3.HasLegacy
            Return False
        End Function

        Public Function GetLegacy() As Object Implements IHasp3.GetLegacy
            Return New HaspLegacy(Me)
        End Function

        Public Function Encrypt(ByVal Collection As Object) As Integer Implements IHasp3.Encrypt
            Return HASPXMLApiStatusEnum.HASP_INVALID_HANDLE
        End Function

        Public Function Decrypt(ByVal Collection As Object) As Integer Implements IHasp3.Decrypt
            Return HASPXMLApiStatusEnum.HASP_INVALID_HANDLE
        End Function
    End Class
End Namespace
