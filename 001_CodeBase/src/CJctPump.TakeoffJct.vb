Option Strict Off
Option Explicit On

Partial Friend Class CJctPump

    ''' <summary>
    ''' Tag of the junction downstream of an interstage bleed (takeoff) pump, named in the title of
    ''' an interstage bleed pump graph. This program models no interstage takeoff, so it stays 0:
    ''' no downstream junction.
    ''' </summary>
    Public DownstreamJctForTakeoffCalcs As Integer

End Class
