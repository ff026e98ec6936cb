''' <summary>
''' The kind of model object a workspace object stands for.
''' </summary>
Public Enum RENVEVIADiagramObjectType
    Junction
    Pipe
    Annotation
End Enum
