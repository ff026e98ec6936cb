Option Strict Off
Option Explicit On

''' <summary>
''' A junction marked along the X axis of a profile or gradeline graph. While a graph is built
''' XValue may first hold the point index on the series and is replaced by that point's X.
''' </summary>
Friend Class JunctionLabelData

    Public Property JctIndex As Integer
    Public Property XValue As Single
    Public Property PointIndex As Integer
    ''' <summary>0-based series the junction's point lies on.</summary>
    Public Property XSeriesIndex As Integer

    Public Sub New(ByVal JctIndex As Integer, ByVal XValue As Single, ByVal PointIndex As Integer, ByVal XSeriesIndex As Integer)
        Me.JctIndex = JctIndex
        Me.XValue = XValue
        Me.PointIndex = PointIndex
        Me.XSeriesIndex = XSeriesIndex
    End Sub

End Class
