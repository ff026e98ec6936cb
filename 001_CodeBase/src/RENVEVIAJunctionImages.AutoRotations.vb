Option Strict Off
Option Explicit On

Partial Friend Class RENVEVIAJunctionImages

    ''' <summary>
    ''' The icon and rotation a junction takes when its pipes meet at the angles of the key (the
    ''' text of RENVEVIADiagramJunction.RENVEVIAPipeAnglesString, "count:angle:angle..."). This
    ''' program's icons are drawn, not chosen from a set made for pipe layouts, so no layout has an
    ''' icon of its own: the list starts empty and an imported junction keeps its icon.
    ''' </summary>
    Public ReadOnly Property IconAutoRotations As New Dictionary(Of String, IconAutoRotation)

End Class
