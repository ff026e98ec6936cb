''' <summary>
''' What the workspace's junction and pipe objects share: the model object they show, their
''' caption, and the colour-map look of the visual report.
''' </summary>
Friend Interface AFTDiagramObject
    ReadOnly Property RENVEVIAType As RENVEVIADiagramObjectType
    Property RENVEVIAJunction As CJctCommon
    Property RENVEVIAPipe As CPipe
    Property RENVEVIAJunctionType As GlobalMod.JunctionTypeEnum
    Property RENVEVIALabel As AFTDiagramLabel
    Property RENVEVIALabelAlign As RENVEVIADiagramAlign
    Property ColorMapColor As Color
    Property ColorMapDashStyle As Drawing2D.DashStyle
    Property ColorMapLineThickness As Integer
    Property Text As String
    Sub AFTSnapToGrid(ByVal View As AFTDiagram)
    Sub RENVEVIAAlignLabel(ByVal alignment As RENVEVIADiagramAlign)
End Interface
