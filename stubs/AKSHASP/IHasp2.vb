' Stand-in for the HASP COM interface AKSHASP.IHasp2, the base of the in-repo IHasp3.
Namespace Global.AKSHASP
    ''' <summary>
    ''' The program calls every key member through Hasp or IHasp3, so this base adds no members.
    ''' </summary>
    Public Interface IHasp2
    End Interface
End Namespace
