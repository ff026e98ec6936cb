''' <summary>
''' The line drawn between the two halves of a heat exchanger junction on the workspace.
''' </summary>
<Serializable()> Friend Class RENVEVIADiagramHexLink
    Inherits Northwoods.Go.GoStroke

End Class
