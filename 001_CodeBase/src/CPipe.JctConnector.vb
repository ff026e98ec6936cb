Option Strict Off
Option Explicit On

Partial Friend Class CPipe

    ''' <summary>True marks a junction connector: a pipe that only joins two junctions, which the
    ''' EPANET export writes 1 ft long whatever its modelled length.</summary>
    Public isJctConnector As Boolean

End Class
