' Stand-in for the HASP COM enum AKSHASP.HASPXMLApiStatusEnum (status codes of the HASP stand-ins).
Namespace Global.AKSHASP
    ''' <summary>
    ''' Status codes, numbered as in USBKeyMod.StatusCode's texts.
    ''' </summary>
    Public Enum HASPXMLApiStatusEnum As Integer
        HASP_STATUS_OK = 0
        HASP_CONTAINER_NOT_FOUND = 7
        HASP_INVALID_HANDLE = 9
        HASP_INVALID_VENDOR_CODE = 22
    End Enum
End Namespace
