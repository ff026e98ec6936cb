' Stand-in for the HASP COM class AKSHASP.HaspInfo (declared by the program, no member used).
Namespace Global.AKSHASP
    Public Class HaspInfo
    End Class
End Namespace
