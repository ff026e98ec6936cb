''' <summary>
''' The animation legend of the workspace: an empty text that cannot be selected or printed. It is
''' kept at the top of the workspace's z-order, so the animation bar shown with it stays in front
''' of every annotation.
''' </summary>
<Serializable()> Friend Class RENVEVIAAnimationScaleAnnotation
    Inherits GoAFTText

    Public Sub New()
        MyBase.New()
        Selectable = False
        Printable = False
    End Sub

End Class

''' <summary>
''' The time label of the workspace animation: the time of the step the workspace shows.
''' </summary>
<Serializable()> Friend Class RENVEVIAAnimationTimestepAnnotation
    Inherits GoAFTText

End Class
