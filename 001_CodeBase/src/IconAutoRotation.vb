Option Strict Off
Option Explicit On

''' <summary>
''' The icon and rotation a junction takes when its pipes meet at a given set of angles
''' (RENVEVIAJunctionImages.IconAutoRotations, keyed by the angles text).
''' </summary>
Friend Class IconAutoRotation
    ''' <summary>The icon's index among the junction type's icons.</summary>
    Friend Index As Integer
    ''' <summary>The icon's rotation.</summary>
    Friend Rotation As Integer
End Class
