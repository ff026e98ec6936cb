''' <summary>
''' The caption of a workspace junction or pipe. ParentObj is the object it names. On a pipe it
''' keeps its place along the link (IAFTLabel): the point SegmentPercentage of the way along
''' segment Segment, moved by Offset.
''' </summary>
<Serializable()> Friend Class AFTDiagramLabel
    Inherits Northwoods.Go.GoText
    Implements IAFTLabel

    Private mParentObj As Object
    Private mOffset As SizeF
    Private mSegment As Integer
    Private mSegmentPercentage As Single = 50

    Public Sub New(ByVal Parent As Object)
        MyBase.New()
        mParentObj = Parent
    End Sub

    ''' <summary>
    ''' The junction or pipe this caption names (Nothing for a caption made on its own).
    ''' </summary>
    Public Property ParentObj As Object
        Get
            Return mParentObj
        End Get
        Set(value As Object)
            mParentObj = value
        End Set
    End Property

    ''' <summary>
    ''' Colour of the leader line drawn from the caption to its link; Empty draws none.
    ''' </summary>
    Public Property ConnectionColor As Color = Color.Empty

    ''' <summary>
    ''' A marker written just above the caption in SCLabelColor, such as the closed-object symbol
    ''' or the goal-seek flags; "" shows none.
    ''' </summary>
    Public Property SCLabelText As String = ""
    Public Property SCLabelColor As Color = Color.Red

    ''' <summary>
    ''' Any value the caller keeps with the caption (the visual report keeps the object number).
    ''' </summary>
    Public Property Tag As Object

    ''' <summary>
    ''' Name of the view the caption is shown in (DiagramWS, DiagramVR).
    ''' </summary>
    Public Property ViewName As String = ""

    Public Property Offset As SizeF Implements IAFTLabel.Offset
        Get
            Return mOffset
        End Get
        Set(value As SizeF)
            mOffset = value
        End Set
    End Property

    Public Property Segment As Integer Implements IAFTLabel.Segment
        Get
            Return mSegment
        End Get
        Set(value As Integer)
            mSegment = value
        End Set
    End Property

    Public Property SegmentPercentage As Single Implements IAFTLabel.SegmentPercentage
        Get
            Return mSegmentPercentage
        End Get
        Set(value As Single)
            mSegmentPercentage = value
        End Set
    End Property

    ''' <summary>
    ''' The point on the parent pipe's path that the caption hangs from; a segment number past the
    ''' end is read as the last segment. Off a pipe it is the caption's own centre.
    ''' </summary>
    Public ReadOnly Property LinkLabelConnectionPoint As PointF Implements IAFTLabel.LinkLabelConnectionPoint
        Get
            Dim Link As Northwoods.Go.GoLabeledLink = TryCast(mParentObj, Northwoods.Go.GoLabeledLink)
            If Link Is Nothing OrElse Link.RealLink Is Nothing OrElse Link.RealLink.PointsCount < 2 Then Return Center
            Dim Stroke As Northwoods.Go.GoStroke = Link.RealLink
            Dim seg As Integer = Math.Max(0, Math.Min(mSegment, Stroke.PointsCount - 2))
            Dim p0 As PointF = Stroke.GetPoint(seg)
            Dim p1 As PointF = Stroke.GetPoint(seg + 1)
            Dim f As Single = mSegmentPercentage / 100
            Return New PointF(p0.X + (p1.X - p0.X) * f, p0.Y + (p1.Y - p0.Y) * f)
        End Get
    End Property

    Public Overrides Sub Paint(g As System.Drawing.Graphics, view As Northwoods.Go.GoView)
        If Not ConnectionColor.IsEmpty AndAlso TypeOf mParentObj Is Northwoods.Go.GoLabeledLink Then
            Using p As New Pen(ConnectionColor)
                g.DrawLine(p, LinkLabelConnectionPoint, Center)
            End Using
        End If
        MyBase.Paint(g, view)
        If SCLabelText <> "" Then
            Using b As New SolidBrush(SCLabelColor)
                Dim sz As SizeF = g.MeasureString(SCLabelText, Font)
                g.DrawString(SCLabelText, Font, b, Center.X - sz.Width / 2, Top - sz.Height)
            End Using
        End If
    End Sub

End Class
