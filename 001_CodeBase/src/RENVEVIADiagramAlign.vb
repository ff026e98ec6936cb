''' <summary>
''' Where a workspace caption sits around its junction icon or pipe: the eight places around the
''' object's box.
''' </summary>
Public Enum RENVEVIADiagramAlign
    TopLeft
    TopCenter
    TopRight
    Left
    Right
    BottomLeft
    BottomCenter
    BottomRight
End Enum
