''' <summary>
''' A caption that rides on a link: it keeps its place as an Offset from a point a
''' SegmentPercentage of the way along the link's segment number Segment.
''' </summary>
Public Interface IAFTLabel
    Property Offset As SizeF
    Property Segment As Integer
    Property SegmentPercentage As Single
    ReadOnly Property LinkLabelConnectionPoint As PointF
End Interface
