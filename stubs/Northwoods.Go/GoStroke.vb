' Stand-in for Northwoods Go (GoDiagram): polylines, ports and links (GoStroke, GoPort, GoLink, GoLabeledLink).
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    Public Enum GoStrokeStyle
        [Default] = 0
        Line = 1
        Bezier = 2
    End Enum

    Public Enum GoStrokeArrowheadStyle
        Polygon = 0
        Circle = 1
        Cross = 2
        Slash = 3
        BackSlash = 4
    End Enum

    Public Enum GoLinkAdjustingStyle
        Calculate = 0
        Scale = 1
        Stretch = 2
        [End] = 3
    End Enum

    Public Enum GoPortStyle
        None = 0
        [Object] = 1
        Ellipse = 2
        Triangle = 3
        Rectangle = 4
        Diamond = 5
        Plus = 6
        Times = 7
        PlusTimes = 8
        TriangleTopLeft = 9
        TriangleTopRight = 10
        TriangleBottomRight = 11
        TriangleBottomLeft = 12
        TriangleMiddleTop = 13
        TriangleMiddleRight = 14
        TriangleMiddleBottom = 15
        TriangleMiddleLeft = 16
    End Enum

    ''' <summary>A polyline through a list of points; its bounds enclose the points.</summary>
    <Serializable()> Public Class GoStroke
        Inherits GoShape

        Private mPoints As New List(Of PointF)
        Private mMovingPoints As Boolean

        Public Sub New()
            MyBase.New()
            SetBoundsQuiet(New RectangleF(0, 0, 0, 0))
            Resizable = False
        End Sub

        Public Property Style As GoStrokeStyle = GoStrokeStyle.Default
        ''' <summary>
        ''' This stub stores Curviness but never reads it, so links draw straight. GoDiagram uses it
        ''' to bend calculated Bezier links.
        ''' </summary>
        Public Property Curviness As Single = 10

        Public Property ToArrow As Boolean
        Public Property ToArrowFilled As Boolean = True
        Public Property ToArrowLength As Single = 10
        ''' <summary>
        ''' This stub never reads the shaft lengths, so arrowheads are plain triangles. GoDiagram
        ''' uses them to shape the back of the arrowhead.
        ''' </summary>
        Public Property ToArrowShaftLength As Single = 8
        Public Property ToArrowWidth As Single = 8
        Public Property ToArrowStyle As GoStrokeArrowheadStyle = GoStrokeArrowheadStyle.Polygon
        Public Property FromArrow As Boolean
        Public Property FromArrowFilled As Boolean = True
        Public Property FromArrowLength As Single = 10
        Public Property FromArrowShaftLength As Single = 8
        Public Property FromArrowWidth As Single = 8
        Public Property FromArrowStyle As GoStrokeArrowheadStyle = GoStrokeArrowheadStyle.Polygon

        Public ReadOnly Property PointsCount As Integer
            Get
                Return mPoints.Count
            End Get
        End Property

        Public Function GetPoint(i As Integer) As PointF
            Return mPoints(i)
        End Function

        Public Overridable Sub SetPoint(i As Integer, p As PointF)
            If mPoints(i) = p Then Return
            Dim old As PointF() = mPoints.ToArray()
            mPoints(i) = p
            PointsChanged(old)
        End Sub

        Public Overridable Function AddPoint(p As PointF) As Integer
            Dim old As PointF() = mPoints.ToArray()
            mPoints.Add(p)
            PointsChanged(old)
            Return mPoints.Count - 1
        End Function

        Public Function AddPoint(x As Single, y As Single) As Integer
            Return AddPoint(New PointF(x, y))
        End Function

        Public Overridable Sub InsertPoint(i As Integer, p As PointF)
            Dim old As PointF() = mPoints.ToArray()
            mPoints.Insert(i, p)
            PointsChanged(old)
        End Sub

        Public Overridable Sub RemovePoint(i As Integer)
            Dim old As PointF() = mPoints.ToArray()
            mPoints.RemoveAt(i)
            PointsChanged(old)
        End Sub

        Public Overridable Sub ClearPoints()
            Dim old As PointF() = mPoints.ToArray()
            mPoints.Clear()
            PointsChanged(old)
        End Sub

        Public Overridable Sub SetPoints(points As PointF())
            Dim old As PointF() = mPoints.ToArray()
            mPoints = New List(Of PointF)(points)
            PointsChanged(old)
        End Sub

        ''' <summary>Derives the bounds from the points, records the change for undo and tells the parent.</summary>
        Private Sub PointsChanged(old As PointF())
            Changed(ChangedAllPoints, 0, old, RectangleF.Empty, 0, mPoints.ToArray(), RectangleF.Empty)
            UpdateBoundsFromPoints()
            InvalidateViews()
        End Sub

        Private Sub UpdateBoundsFromPoints()
            If mPoints.Count = 0 Then Return
            Dim minX As Single = mPoints(0).X, maxX As Single = mPoints(0).X
            Dim minY As Single = mPoints(0).Y, maxY As Single = mPoints(0).Y
            For Each p As PointF In mPoints
                minX = Math.Min(minX, p.X) : maxX = Math.Max(maxX, p.X)
                minY = Math.Min(minY, p.Y) : maxY = Math.Max(maxY, p.Y)
            Next
            SetBoundsQuiet(New RectangleF(minX, minY, maxX - minX, maxY - minY))
            If mParent IsNot Nothing Then mParent.ChildBoundsChanged(Me)
        End Sub

        ''' <summary>Moving or sizing the bounds moves or scales the points with them.</summary>
        Protected Overrides Sub OnBoundsChanged(old As RectangleF)
            MyBase.OnBoundsChanged(old)
            If mMovingPoints OrElse mPoints.Count = 0 Then Return
            Dim nb As RectangleF = Bounds
            Dim sx As Single = If(old.Width > 0, nb.Width / old.Width, 1)
            Dim sy As Single = If(old.Height > 0, nb.Height / old.Height, 1)
            For i As Integer = 0 To mPoints.Count - 1
                Dim p As PointF = mPoints(i)
                mPoints(i) = New PointF(nb.X + (p.X - old.X) * sx, nb.Y + (p.Y - old.Y) * sy)
            Next
        End Sub

        Public Overrides Sub ChangeValue(e As GoChangedEventArgs, undo As Boolean)
            If e.SubHint = ChangedAllPoints Then
                Dim pts As PointF() = CType(If(undo, e.OldValue, e.NewValue), PointF())
                mPoints = New List(Of PointF)(pts)
                UpdateBoundsFromPoints()
                InvalidateViews()
            ElseIf e.SubHint = ChangedBounds Then
                MyBase.ChangeValue(e, undo)
            Else
                MyBase.ChangeValue(e, undo)
            End If
        End Sub

        ''' <summary>The index of the segment nearest p (segment i runs from point i to point i+1), or -1.</summary>
        Public Function GetSegmentNearPoint(p As PointF) As Integer
            Dim best As Integer = -1
            Dim bestD As Double = Double.MaxValue
            For i As Integer = 0 To mPoints.Count - 2
                Dim d As Double = DistanceToSegment(p, mPoints(i), mPoints(i + 1))
                If d < bestD Then
                    bestD = d
                    best = i
                End If
            Next
            Return best
        End Function

        Public Overrides Function ContainsPoint(p As PointF) As Boolean
            Dim fuzz As Single = Math.Max(3, PenWidth / 2 + 2)
            For i As Integer = 0 To mPoints.Count - 2
                If DistanceToSegment(p, mPoints(i), mPoints(i + 1)) <= fuzz Then Return True
            Next
            Return False
        End Function

        Friend Shared Function DistanceToSegment(p As PointF, a As PointF, b As PointF) As Double
            Dim r As PointF
            NearestPointOnLine(a, b, p, r)
            Dim dx As Double = p.X - r.X, dy As Double = p.Y - r.Y
            Return Math.Sqrt(dx * dx + dy * dy)
        End Function

        ''' <summary>The point of segment a-b nearest p, in result; False when the nearest point is an end of the segment.</summary>
        Public Shared Function NearestPointOnLine(a As PointF, b As PointF, p As PointF, ByRef result As PointF) As Boolean
            Dim dx As Single = b.X - a.X, dy As Single = b.Y - a.Y
            Dim len2 As Single = dx * dx + dy * dy
            If len2 = 0 Then
                result = a
                Return False
            End If
            Dim t As Single = ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2
            If t <= 0 Then
                result = a
                Return False
            ElseIf t >= 1 Then
                result = b
                Return False
            End If
            result = New PointF(a.X + t * dx, a.Y + t * dy)
            Return True
        End Function

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            If mPoints.Count < 2 OrElse Pen Is Nothing Then Return
            Dim pts As PointF() = mPoints.ToArray()
            ' This stub draws a curve only for exactly four points and straight lines otherwise.
            ' GoDiagram's Bezier style draws one cubic segment per three points after the first,
            ' for any count of the form 3n+1.
            If Style = GoStrokeStyle.Bezier AndAlso pts.Length = 4 Then
                g.DrawBezier(Pen, pts(0), pts(1), pts(2), pts(3))
            Else
                g.DrawLines(Pen, pts)
            End If
            If ToArrow Then DrawArrowhead(g, pts(pts.Length - 2), pts(pts.Length - 1), ToArrowStyle, ToArrowLength, ToArrowWidth, ToArrowFilled)
            If FromArrow Then DrawArrowhead(g, pts(1), pts(0), FromArrowStyle, FromArrowLength, FromArrowWidth, FromArrowFilled)
        End Sub

        Private Sub DrawArrowhead(g As Graphics, fromP As PointF, tip As PointF, st As GoStrokeArrowheadStyle, len As Single, wid As Single, filled As Boolean)
            Dim dx As Double = tip.X - fromP.X, dy As Double = tip.Y - fromP.Y
            Dim d As Double = Math.Sqrt(dx * dx + dy * dy)
            If d = 0 Then Return
            Dim ux As Single = CSng(dx / d), uy As Single = CSng(dy / d)
            Using br As New SolidBrush(Pen.Color)
                If st = GoStrokeArrowheadStyle.Circle Then
                    Dim r As Single = Math.Max(wid, len) / 2
                    Dim rc As New RectangleF(tip.X - r, tip.Y - r, 2 * r, 2 * r)
                    If filled Then g.FillEllipse(br, rc) Else g.DrawEllipse(Pen, rc)
                Else
                    Dim bx As Single = tip.X - ux * len, by As Single = tip.Y - uy * len
                    Dim pts As PointF() = {tip, New PointF(bx - uy * wid / 2, by + ux * wid / 2), New PointF(bx + uy * wid / 2, by - ux * wid / 2)}
                    If filled Then g.FillPolygon(br, pts) Else g.DrawPolygon(Pen, pts)
                End If
            End Using
        End Sub

        Friend Overrides Sub CopyChildren(source As GoObject)
            MyBase.CopyChildren(source)
            mPoints = New List(Of PointF)(CType(source, GoStroke).mPoints)
        End Sub
    End Class

    ''' <summary>Where links attach to a node; it keeps the links that end at it.</summary>
    <Serializable()> Public Class GoPort
        Inherits GoShape

        Friend mLinks As New List(Of GoObject)

        Public Sub New()
            MyBase.New()
            Size = New SizeF(6, 6)
        End Sub

        Public Property Style As GoPortStyle = GoPortStyle.Ellipse
        ''' <summary>
        ''' This stub never reads FromSpot and ToSpot: links always end at the port centre. In
        ''' GoDiagram, spots choose where on the port a link attaches, and NoSpot makes the link end
        ''' at the port's edge facing the other end.
        ''' </summary>
        Public Property FromSpot As Integer = NoSpot
        Public Property ToSpot As Integer = NoSpot
        Public Property IsValidSelfNode As Boolean = True

        ''' <summary>The node this port belongs to.</summary>
        Public ReadOnly Property Node As GoObject
            Get
                If mParent IsNot Nothing Then Return mParent.ParentNode
                Return Me
            End Get
        End Property

        Public ReadOnly Property LinksCount As Integer
            Get
                Return mLinks.Count
            End Get
        End Property

        Public Function ContainsLink(link As GoObject) As Boolean
            Return mLinks.Contains(AbstractLink(link))
        End Function

        ''' <summary>A link that ends at this port (its ToPort): it follows the port when the port moves.</summary>
        Public Sub AddSourceLink(link As GoObject)
            Dim a As GoObject = AbstractLink(link)
            If Not mLinks.Contains(a) Then mLinks.Add(a)
            Dim rl As GoLink = RealLinkOf(a)
            If rl IsNot Nothing AndAlso rl.ToPort IsNot Me Then rl.ToPort = Me
        End Sub

        ''' <summary>A link that starts at this port (its FromPort): it follows the port when the port moves.</summary>
        Public Sub AddDestinationLink(link As GoObject)
            Dim a As GoObject = AbstractLink(link)
            If Not mLinks.Contains(a) Then mLinks.Add(a)
            Dim rl As GoLink = RealLinkOf(a)
            If rl IsNot Nothing AndAlso rl.FromPort IsNot Me Then rl.FromPort = Me
        End Sub

        Public Sub RemoveLink(link As GoObject)
            mLinks.Remove(AbstractLink(link))
        End Sub

        ''' <summary>A labeled link stands for its inner stroke.</summary>
        Friend Shared Function AbstractLink(link As GoObject) As GoObject
            If TypeOf link Is GoLink AndAlso TypeOf link.Parent Is GoLabeledLink Then
                If CType(link.Parent, GoLabeledLink).RealLink Is link Then Return link.Parent
            End If
            Return link
        End Function

        Friend Shared Function RealLinkOf(link As GoObject) As GoLink
            If TypeOf link Is GoLabeledLink Then Return CType(link, GoLabeledLink).RealLink
            Return TryCast(link, GoLink)
        End Function

        ''' <summary>Links whose ToPort is this port.</summary>
        Friend Function SourceLinkList() As List(Of GoObject)
            Return mLinks.Where(Function(l) RealLinkOf(l) IsNot Nothing AndAlso RealLinkOf(l).ToPort Is Me).ToList()
        End Function

        ''' <summary>Links whose FromPort is this port.</summary>
        Friend Function DestinationLinkList() As List(Of GoObject)
            Return mLinks.Where(Function(l) RealLinkOf(l) IsNot Nothing AndAlso RealLinkOf(l).FromPort Is Me).ToList()
        End Function

        Protected Overrides Sub OnBoundsChanged(old As RectangleF)
            MyBase.OnBoundsChanged(old)
            For Each l As GoObject In mLinks.ToArray()
                Dim rl As GoLink = RealLinkOf(l)
                If rl IsNot Nothing Then rl.OnPortChanged(Me)
            Next
        End Sub

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            Dim b As RectangleF = Bounds
            Dim br As Brush = PaintBrush()
            ' This stub draws only rectangles and ellipses: Diamond, Plus, Times and the triangle
            ' styles all fall through to an ellipse. GoDiagram draws each style as its named
            ' shape.
            Select Case Style
                Case GoPortStyle.None, GoPortStyle.Object
                Case GoPortStyle.Rectangle
                    If br IsNot Nothing Then g.FillRectangle(br, b)
                    If Pen IsNot Nothing Then g.DrawRectangle(Pen, b.X, b.Y, b.Width, b.Height)
                Case Else
                    If br IsNot Nothing Then g.FillEllipse(br, b)
                    If Pen IsNot Nothing Then g.DrawEllipse(Pen, b)
            End Select
        End Sub
    End Class

    ''' <summary>Walks the links of a node.</summary>
    Public Class GoNodeLinkEnumerator
        Implements IEnumerator, IEnumerable

        Private ReadOnly mItems As GoObject()
        Private mIndex As Integer = -1

        Friend Sub New(items As IEnumerable(Of GoObject))
            mItems = items.ToArray()
        End Sub

        Public ReadOnly Property Current As GoObject
            Get
                Return mItems(mIndex)
            End Get
        End Property

        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            mIndex += 1
            Return mIndex < mItems.Length
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            mIndex = -1
        End Sub

        Public Function GetEnumerator() As GoNodeLinkEnumerator
            Return New GoNodeLinkEnumerator(mItems)
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A stroke joining two ports; its ends follow the ports.</summary>
    <Serializable()> Public Class GoLink
        Inherits GoStroke

        Private mFromPort As GoPort
        Private mToPort As GoPort

        Public Sub New()
            MyBase.New()
            Selectable = True
        End Sub

        ''' <summary>
        ''' This stub stores AdjustingStyle and AvoidsNodes but never reads them. GoDiagram uses
        ''' AdjustingStyle to move inner points when a port moves, and AvoidsNodes to route around
        ''' nodes.
        ''' </summary>
        Public Property AdjustingStyle As GoLinkAdjustingStyle = GoLinkAdjustingStyle.Calculate
        Public Property AvoidsNodes As Boolean

        Public Property FromPort As GoPort
            Get
                Return mFromPort
            End Get
            Set(value As GoPort)
                If mFromPort Is value Then Return
                If mFromPort IsNot Nothing Then mFromPort.RemoveLink(Me)
                mFromPort = value
                If value IsNot Nothing Then value.AddDestinationLink(Me)
                UpdateRoute()
            End Set
        End Property

        Public Property ToPort As GoPort
            Get
                Return mToPort
            End Get
            Set(value As GoPort)
                If mToPort Is value Then Return
                If mToPort IsNot Nothing Then mToPort.RemoveLink(Me)
                mToPort = value
                If value IsNot Nothing Then value.AddSourceLink(Me)
                UpdateRoute()
            End Set
        End Property

        Public ReadOnly Property FromNode As GoObject
            Get
                If mFromPort Is Nothing Then Return Nothing
                Return mFromPort.Node
            End Get
        End Property

        Public ReadOnly Property ToNode As GoObject
            Get
                If mToPort Is Nothing Then Return Nothing
                Return mToPort.Node
            End Get
        End Property

        Friend Sub OnPortChanged(port As GoPort)
            UpdateRoute()
        End Sub

        ''' <summary>Puts the first point on the FromPort centre and the last on the ToPort centre; inner points stay.</summary>
        Public Overridable Sub UpdateRoute()
            If mFromPort Is Nothing AndAlso mToPort Is Nothing Then Return
            If PointsCount < 2 Then
                Dim a As PointF = If(mFromPort IsNot Nothing, mFromPort.Center, If(PointsCount > 0, GetPoint(0), mToPort.Center))
                Dim b As PointF = If(mToPort IsNot Nothing, mToPort.Center, a)
                SetPoints(New PointF() {a, b})
                Return
            End If
            If mFromPort IsNot Nothing Then SetPoint(0, mFromPort.Center)
            If mToPort IsNot Nothing Then SetPoint(PointsCount - 1, mToPort.Center)
        End Sub

        Friend Overrides Sub CopyChildren(source As GoObject)
            MyBase.CopyChildren(source)
            mFromPort = Nothing
            mToPort = Nothing
        End Sub
    End Class

    ''' <summary>A link made of a real link (a GoLink) and labels; the link's pen and ports are those of the real link.</summary>
    <Serializable()> Public Class GoLabeledLink
        Inherits GoGroup

        Private mRealLink As GoLink
        Private mFromLabel As GoObject
        Private mMidLabel As GoObject
        Private mToLabel As GoObject

        Public Sub New()
            MyBase.New()
            Initializing = True
            mRealLink = CreateRealLink()
            If mRealLink IsNot Nothing Then
                ' The labeled link is what gets selected; the real link shows the handles.
                mRealLink.Selectable = False
                Add(mRealLink)
            End If
            Initializing = False
        End Sub

        Public Overridable Function CreateRealLink() As GoLink
            Return New GoLink()
        End Function

        Public ReadOnly Property RealLink As GoLink
            Get
                Return mRealLink
            End Get
        End Property

        Public Property FromLabel As GoObject
            Get
                Return mFromLabel
            End Get
            Set(value As GoObject)
                mFromLabel = ReplaceLabel(mFromLabel, value)
            End Set
        End Property

        Public Property MidLabel As GoObject
            Get
                Return mMidLabel
            End Get
            Set(value As GoObject)
                mMidLabel = ReplaceLabel(mMidLabel, value)
            End Set
        End Property

        Public Property ToLabel As GoObject
            Get
                Return mToLabel
            End Get
            Set(value As GoObject)
                mToLabel = ReplaceLabel(mToLabel, value)
            End Set
        End Property

        Private Function ReplaceLabel(old As GoObject, value As GoObject) As GoObject
            If old IsNot Nothing Then Remove(old)
            If value IsNot Nothing Then Add(value)
            Return value
        End Function

        Public Overrides ReadOnly Property SelectionObject As GoObject
            Get
                Return mRealLink
            End Get
        End Property

        ''' <summary>Keeps the labels at the start, middle and end of the real link.</summary>
        Public Overrides Sub LayoutChildren(childchanged As GoObject)
            If mRealLink Is Nothing OrElse mRealLink.PointsCount < 2 Then Return
            If childchanged IsNot Nothing AndAlso childchanged IsNot mRealLink Then Return
            Dim n As Integer = mRealLink.PointsCount
            If mFromLabel IsNot Nothing Then mFromLabel.Center = mRealLink.GetPoint(0)
            If mToLabel IsNot Nothing Then mToLabel.Center = mRealLink.GetPoint(n - 1)
            If mMidLabel IsNot Nothing Then
                Dim a As PointF = mRealLink.GetPoint((n - 1) \ 2)
                Dim b As PointF = mRealLink.GetPoint(n \ 2)
                If a = b AndAlso n > 1 Then b = mRealLink.GetPoint(Math.Min(n - 1, n \ 2 + 1))
                mMidLabel.Center = New PointF((a.X + b.X) / 2, (a.Y + b.Y) / 2)
            End If
        End Sub

        Public Overridable Sub UpdateRoute()
            If mRealLink IsNot Nothing Then mRealLink.UpdateRoute()
        End Sub

        Public Property FromPort As GoPort
            Get
                Return mRealLink.FromPort
            End Get
            Set(value As GoPort)
                mRealLink.FromPort = value
            End Set
        End Property

        Public Property ToPort As GoPort
            Get
                Return mRealLink.ToPort
            End Get
            Set(value As GoPort)
                mRealLink.ToPort = value
            End Set
        End Property

        Public ReadOnly Property FromNode As GoObject
            Get
                Return mRealLink.FromNode
            End Get
        End Property

        Public ReadOnly Property ToNode As GoObject
            Get
                Return mRealLink.ToNode
            End Get
        End Property

        Public Property Pen As Pen
            Get
                Return mRealLink.Pen
            End Get
            Set(value As Pen)
                mRealLink.Pen = value
            End Set
        End Property

        Public Property PenColor As Color
            Get
                Return mRealLink.PenColor
            End Get
            Set(value As Color)
                mRealLink.PenColor = value
            End Set
        End Property

        Public Property PenWidth As Single
            Get
                Return mRealLink.PenWidth
            End Get
            Set(value As Single)
                mRealLink.PenWidth = value
            End Set
        End Property

        Public Property Brush As Brush
            Get
                Return mRealLink.Brush
            End Get
            Set(value As Brush)
                mRealLink.Brush = value
            End Set
        End Property

        Public Property BrushColor As Color
            Get
                Return mRealLink.BrushColor
            End Get
            Set(value As Color)
                mRealLink.BrushColor = value
            End Set
        End Property

        Public Property Style As GoStrokeStyle
            Get
                Return mRealLink.Style
            End Get
            Set(value As GoStrokeStyle)
                mRealLink.Style = value
            End Set
        End Property

        Public Property Curviness As Single
            Get
                Return mRealLink.Curviness
            End Get
            Set(value As Single)
                mRealLink.Curviness = value
            End Set
        End Property

        Public Property AdjustingStyle As GoLinkAdjustingStyle
            Get
                Return mRealLink.AdjustingStyle
            End Get
            Set(value As GoLinkAdjustingStyle)
                mRealLink.AdjustingStyle = value
            End Set
        End Property

        Public Property AvoidsNodes As Boolean
            Get
                Return mRealLink.AvoidsNodes
            End Get
            Set(value As Boolean)
                mRealLink.AvoidsNodes = value
            End Set
        End Property

        Public Property ToArrow As Boolean
            Get
                Return mRealLink.ToArrow
            End Get
            Set(value As Boolean)
                mRealLink.ToArrow = value
            End Set
        End Property

        Public Property ToArrowLength As Single
            Get
                Return mRealLink.ToArrowLength
            End Get
            Set(value As Single)
                mRealLink.ToArrowLength = value
            End Set
        End Property

        Public Property ToArrowShaftLength As Single
            Get
                Return mRealLink.ToArrowShaftLength
            End Get
            Set(value As Single)
                mRealLink.ToArrowShaftLength = value
            End Set
        End Property

        Public Property ToArrowWidth As Single
            Get
                Return mRealLink.ToArrowWidth
            End Get
            Set(value As Single)
                mRealLink.ToArrowWidth = value
            End Set
        End Property

        Public Property FromArrow As Boolean
            Get
                Return mRealLink.FromArrow
            End Get
            Set(value As Boolean)
                mRealLink.FromArrow = value
            End Set
        End Property

        Friend Overrides Sub CopyChildren(source As GoObject)
            MyBase.CopyChildren(source)
            Dim src As GoLabeledLink = CType(source, GoLabeledLink)
            Dim i As Integer = src.mChildren.IndexOf(src.mRealLink)
            mRealLink = If(i >= 0, CType(mChildren(i), GoLink), Nothing)
            mFromLabel = CopiedChild(src, src.mFromLabel)
            mMidLabel = CopiedChild(src, src.mMidLabel)
            mToLabel = CopiedChild(src, src.mToLabel)
        End Sub

        Private Function CopiedChild(src As GoLabeledLink, o As GoObject) As GoObject
            If o Is Nothing Then Return Nothing
            Dim i As Integer = src.mChildren.IndexOf(o)
            Return If(i >= 0, mChildren(i), Nothing)
        End Function
    End Class

End Namespace
