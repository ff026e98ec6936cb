''' <summary>
''' The overview of the workspace: a small view of the whole model with the visible part marked.
''' </summary>
Friend Class RENVEVIAViewMap
    Inherits Northwoods.Go.GoOverview

End Class
