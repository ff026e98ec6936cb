Option Strict Off
Option Explicit On

Partial Friend Class CPipe

    ''' <summary>True keeps the pipe's points off the workspace grid: the grid does not snap them.</summary>
    Public NoSnap As Boolean

End Class
