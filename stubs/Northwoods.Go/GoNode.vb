' Stand-in for Northwoods Go (GoDiagram): nodes (GoNode, GoBasicNode, GoTextNode, GoButton).

Namespace Northwoods.Go

    Public Delegate Sub GoInputEventHandler(sender As Object, e As GoInputEventArgs)

    ''' <summary>A group that can be linked through the ports among its children.</summary>
    <Serializable()> Public Class GoNode
        Inherits GoGroup

        Private mText As String = ""

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overridable Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value
            End Set
        End Property

        Private Iterator Function Ports() As IEnumerable(Of GoPort)
            Dim stack As New Stack(Of GoGroup)
            stack.Push(Me)
            While stack.Count > 0
                Dim g As GoGroup = stack.Pop()
                For Each c As GoObject In g.mChildren
                    If TypeOf c Is GoPort Then
                        Yield CType(c, GoPort)
                    ElseIf TypeOf c Is GoGroup AndAlso Not TypeOf c Is GoNode Then
                        stack.Push(CType(c, GoGroup))
                    End If
                Next
            End While
        End Function

        ''' <summary>Links arriving at this node (their ToPort is one of its ports).</summary>
        Public ReadOnly Property SourceLinks As GoNodeLinkEnumerator
            Get
                Return New GoNodeLinkEnumerator(Ports().SelectMany(Function(p) p.SourceLinkList()).Distinct())
            End Get
        End Property

        ''' <summary>Links leaving this node (their FromPort is one of its ports).</summary>
        Public ReadOnly Property DestinationLinks As GoNodeLinkEnumerator
            Get
                Return New GoNodeLinkEnumerator(Ports().SelectMany(Function(p) p.DestinationLinkList()).Distinct())
            End Get
        End Property
    End Class

    ''' <summary>A node made of a shape with a port over it and an optional label; its Location is the shape's centre.</summary>
    <Serializable()> Public Class GoBasicNode
        Inherits GoNode

        Private mShape As GoShape
        Private mPort As GoPort
        Private mLabel As GoText

        Public Sub New()
            MyBase.New()
            Initializing = True
            mShape = New GoEllipse()
            mShape.Bounds = New RectangleF(0, 0, 20, 20)
            mShape.Selectable = False
            mShape.BrushColor = Color.White
            Add(mShape)
            mPort = New GoPort()
            mPort.Bounds = mShape.Bounds
            mPort.Style = GoPortStyle.None
            mPort.Selectable = False
            Add(mPort)
            Initializing = False
        End Sub

        Public Property Shape As GoShape
            Get
                Return mShape
            End Get
            Set(value As GoShape)
                If mShape IsNot Nothing Then Remove(mShape)
                mShape = value
                If value IsNot Nothing Then
                    Add(value)
                    mChildren.Remove(value)
                    mChildren.Insert(0, value)
                End If
            End Set
        End Property

        Public Property Port As GoPort
            Get
                Return mPort
            End Get
            Set(value As GoPort)
                If mPort IsNot Nothing Then Remove(mPort)
                mPort = value
                If value IsNot Nothing Then Add(value)
            End Set
        End Property

        Public Property Label As GoText
            Get
                Return mLabel
            End Get
            Set(value As GoText)
                If mLabel IsNot Nothing Then Remove(mLabel)
                mLabel = value
                If value IsNot Nothing Then
                    Add(value)
                    LayoutChildren(Nothing)
                End If
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                If mLabel Is Nothing Then Return ""
                Return mLabel.Text
            End Get
            Set(value As String)
                If mLabel Is Nothing Then
                    Dim t As New GoText()
                    t.Selectable = False
                    Label = t
                End If
                mLabel.Text = value
            End Set
        End Property

        Public Property Pen As Pen
            Get
                Return If(mShape Is Nothing, Nothing, mShape.Pen)
            End Get
            Set(value As Pen)
                If mShape IsNot Nothing Then mShape.Pen = value
            End Set
        End Property

        Public Property Brush As Brush
            Get
                Return If(mShape Is Nothing, Nothing, mShape.Brush)
            End Get
            Set(value As Brush)
                If mShape IsNot Nothing Then mShape.Brush = value
            End Set
        End Property

        ''' <summary>
        ''' Stored only, since nothing in this stub reads it, so setting it never changes the
        ''' shape's size; in GoDiagram this flag decides whether the shape is resized around the
        ''' label.
        ''' </summary>
        Public Property AutoResizes As Boolean = True

        Public Overrides Property Location As PointF
            Get
                If mShape IsNot Nothing Then Return mShape.Center
                Return Position
            End Get
            Set(value As PointF)
                Dim cur As PointF = Location
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.X + value.X - cur.X, b.Y + value.Y - cur.Y, b.Width, b.Height)
            End Set
        End Property

        ''' <summary>The label sits centred below the shape.</summary>
        Public Overrides Sub LayoutChildren(childchanged As GoObject)
            If mLabel Is Nothing OrElse mShape Is Nothing OrElse childchanged Is mLabel Then Return
            Dim sb As RectangleF = mShape.Bounds
            mLabel.SetSpotLocation(MiddleTop, New PointF(sb.X + sb.Width / 2, sb.Bottom + 2))
        End Sub

        Friend Overrides Sub CopyChildren(source As GoObject)
            MyBase.CopyChildren(source)
            Dim src As GoBasicNode = CType(source, GoBasicNode)
            mShape = CType(Same(src, src.mShape), GoShape)
            mPort = CType(Same(src, src.mPort), GoPort)
            If mPort IsNot Nothing Then mPort.mLinks = New List(Of GoObject)
            mLabel = CType(Same(src, src.mLabel), GoText)
        End Sub

        Private Function Same(src As GoGroup, o As GoObject) As GoObject
            If o Is Nothing Then Return Nothing
            Dim i As Integer = src.mChildren.IndexOf(o)
            Return If(i >= 0, mChildren(i), Nothing)
        End Function
    End Class

    ''' <summary>A node showing a text label on a background, with a port.</summary>
    <Serializable()> Public Class GoTextNode
        Inherits GoNode

        Private mLabel As GoText

        ''' <summary>
        ''' Builds only the label, with no background shape and no ports, unlike GoDiagram, whose
        ''' GoTextNode also carries a background and four side ports. Because Ports() finds none
        ''' here, SourceLinks and DestinationLinks are always empty and nothing can be linked to
        ''' this node.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            mLabel = New GoText()
            mLabel.Selectable = False
            Add(mLabel)
        End Sub

        Public ReadOnly Property Label As GoText
            Get
                Return mLabel
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return mLabel.Text
            End Get
            Set(value As String)
                mLabel.Text = value
            End Set
        End Property

        Friend Overrides Sub CopyChildren(source As GoObject)
            MyBase.CopyChildren(source)
            Dim src As GoTextNode = CType(source, GoTextNode)
            Dim i As Integer = src.mChildren.IndexOf(src.mLabel)
            mLabel = If(i >= 0, CType(mChildren(i), GoText), Nothing)
        End Sub
    End Class

    ''' <summary>A clickable button inside the diagram: a framed label that raises Action when clicked.</summary>
    <Serializable()> Public Class GoButton
        Inherits GoGroup

        Private mBackground As GoRectangle
        Private mLabel As GoText

        Public Event Action As GoInputEventHandler

        Public Sub New()
            MyBase.New()
            Initializing = True
            mBackground = New GoRectangle()
            mBackground.Selectable = False
            mBackground.BrushColor = SystemColors.Control
            mBackground.PenColor = SystemColors.ControlDark
            Add(mBackground)
            mLabel = New GoText()
            mLabel.Selectable = False
            Add(mLabel)
            Initializing = False
            LayoutChildren(Nothing)
        End Sub

        Public ReadOnly Property Label As GoText
            Get
                Return mLabel
            End Get
        End Property

        Public ReadOnly Property Background As GoRectangle
            Get
                Return mBackground
            End Get
        End Property

        Public Property Text As String
            Get
                Return mLabel.Text
            End Get
            Set(value As String)
                mLabel.Text = value
            End Set
        End Property

        Public Property ActionEnabled As Boolean = True

        ''' <summary>The frame is kept two units around the label.</summary>
        Public Overrides Sub LayoutChildren(childchanged As GoObject)
            If mLabel Is Nothing OrElse mBackground Is Nothing OrElse childchanged Is mBackground Then Return
            Dim lb As RectangleF = mLabel.Bounds
            mBackground.Bounds = New RectangleF(lb.X - 2, lb.Y - 2, lb.Width + 4, lb.Height + 4)
        End Sub

        Friend Sub OnAction(view As GoView, e As GoInputEventArgs)
            If ActionEnabled Then RaiseEvent Action(Me, e)
        End Sub

        Friend Overrides Sub CopyChildren(source As GoObject)
            MyBase.CopyChildren(source)
            Dim src As GoButton = CType(source, GoButton)
            mBackground = CType(mChildren(src.mChildren.IndexOf(src.mBackground)), GoRectangle)
            mLabel = CType(mChildren(src.mChildren.IndexOf(src.mLabel)), GoText)
        End Sub
    End Class

End Namespace
