' Stand-in for Northwoods Go (GoDiagram): GoObject, the base of every diagram object, and GoGroup.
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    ''' <summary>
    ''' A diagram object: a rectangle in document coordinates that paints itself, belongs to a layer
    ''' (directly or through a group) and reports every change to its document for undo.
    ''' </summary>
    <Serializable()> Public Class GoObject

        ' Spots: the nine points of a bounding rectangle.
        Public Const NoSpot As Integer = 0
        Public Const Middle As Integer = 1
        Public Const MiddleCenter As Integer = 1
        Public Const TopLeft As Integer = 2
        Public Const TopRight As Integer = 4
        Public Const BottomRight As Integer = 8
        Public Const BottomLeft As Integer = 16
        Public Const MiddleTop As Integer = 32
        Public Const TopCenter As Integer = 32
        Public Const MiddleRight As Integer = 64
        Public Const RightCenter As Integer = 64
        Public Const MiddleBottom As Integer = 128
        Public Const BottomCenter As Integer = 128
        Public Const MiddleLeft As Integer = 256
        Public Const LeftCenter As Integer = 256

        ' Change sub-hints reported through Changed.
        Friend Const ChangedBounds As Integer = 1001
        Friend Const ChangedVisible As Integer = 1003
        Friend Const ChangedAllPoints As Integer = 1401

        Private mBounds As RectangleF = New RectangleF(0, 0, 10, 10)
        Friend mParent As GoGroup
        Friend mLayer As GoLayer

        Public Sub New()
        End Sub

#Region "Geometry"
        Public Overridable Property Bounds As RectangleF
            Get
                Return mBounds
            End Get
            Set(value As RectangleF)
                If value.Width < 0 Then value.Width = 0
                If value.Height < 0 Then value.Height = 0
                Dim old As RectangleF = mBounds
                If old = value Then Return
                Changing(ChangedBounds)
                mBounds = value
                OnBoundsChanged(old)
                Changed(ChangedBounds, 0, Nothing, old, 0, Nothing, value)
                If mParent IsNot Nothing Then mParent.ChildBoundsChanged(Me)
                InvalidateViews()
            End Set
        End Property

        ''' <summary>Sets the rectangle with no notification (used by groups and strokes that derive their bounds).</summary>
        Friend Sub SetBoundsQuiet(value As RectangleF)
            mBounds = value
        End Sub

        Public Property Position As PointF
            Get
                Return Bounds.Location
            End Get
            Set(value As PointF)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(value, b.Size)
            End Set
        End Property

        Public Overridable Property Location As PointF
            Get
                Return Position
            End Get
            Set(value As PointF)
                Position = value
            End Set
        End Property

        Public Property Center As PointF
            Get
                Return GetSpotLocation(Middle)
            End Get
            Set(value As PointF)
                SetSpotLocation(Middle, value)
            End Set
        End Property

        Public Property Size As SizeF
            Get
                Return Bounds.Size
            End Get
            Set(value As SizeF)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.Location, value)
            End Set
        End Property

        Public Property Left As Single
            Get
                Return Bounds.X
            End Get
            Set(value As Single)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(value, b.Y, b.Width, b.Height)
            End Set
        End Property

        Public Property Top As Single
            Get
                Return Bounds.Y
            End Get
            Set(value As Single)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.X, value, b.Width, b.Height)
            End Set
        End Property

        Public Property Width As Single
            Get
                Return Bounds.Width
            End Get
            Set(value As Single)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.X, b.Y, value, b.Height)
            End Set
        End Property

        Public Property Height As Single
            Get
                Return Bounds.Height
            End Get
            Set(value As Single)
                Dim b As RectangleF = Bounds
                Bounds = New RectangleF(b.X, b.Y, b.Width, value)
            End Set
        End Property

        Public ReadOnly Property Right As Single
            Get
                Return Bounds.Right
            End Get
        End Property

        Public ReadOnly Property Bottom As Single
            Get
                Return Bounds.Bottom
            End Get
        End Property

        Public Overridable Function GetSpotLocation(spot As Integer) As PointF
            Dim b As RectangleF = Bounds
            Select Case spot
                Case TopLeft : Return New PointF(b.X, b.Y)
                Case TopRight : Return New PointF(b.Right, b.Y)
                Case BottomRight : Return New PointF(b.Right, b.Bottom)
                Case BottomLeft : Return New PointF(b.X, b.Bottom)
                Case MiddleTop : Return New PointF(b.X + b.Width / 2, b.Y)
                Case MiddleRight : Return New PointF(b.Right, b.Y + b.Height / 2)
                Case MiddleBottom : Return New PointF(b.X + b.Width / 2, b.Bottom)
                Case MiddleLeft : Return New PointF(b.X, b.Y + b.Height / 2)
                Case Else : Return New PointF(b.X + b.Width / 2, b.Y + b.Height / 2)
            End Select
        End Function

        ''' <summary>Moves the object so that the given spot of its bounds lands on newp.</summary>
        Public Overridable Sub SetSpotLocation(spot As Integer, newp As PointF)
            Dim cur As PointF = GetSpotLocation(spot)
            Dim b As RectangleF = Bounds
            Bounds = New RectangleF(b.X + newp.X - cur.X, b.Y + newp.Y - cur.Y, b.Width, b.Height)
        End Sub

        Protected Overridable Sub OnBoundsChanged(old As RectangleF)
        End Sub

        Public Overridable Function ContainsPoint(p As PointF) As Boolean
            Return Bounds.Contains(p)
        End Function
#End Region

#Region "Membership"
        Public ReadOnly Property Parent As GoGroup
            Get
                Return mParent
            End Get
        End Property

        ''' <summary>
        ''' The nearest enclosing node (or this object when it is one), else the top-level object: a
        ''' link's real link and labels give their labeled link.
        ''' </summary>
        Public ReadOnly Property ParentNode As GoObject
            Get
                Dim o As GoObject = Me
                While o IsNot Nothing
                    If TypeOf o Is GoNode Then Return o
                    o = o.mParent
                End While
                Return TopLevelObject
            End Get
        End Property

        Friend ReadOnly Property TopLevelObject As GoObject
            Get
                Dim o As GoObject = Me
                While o.mParent IsNot Nothing
                    o = o.mParent
                End While
                Return o
            End Get
        End Property

        Public ReadOnly Property Layer As GoLayer
            Get
                Return TopLevelObject.mLayer
            End Get
        End Property

        Public ReadOnly Property Document As GoDocument
            Get
                Dim l As GoLayer = Layer
                If l Is Nothing Then Return Nothing
                Return l.Document
            End Get
        End Property

        ''' <summary>The view owning this object when it lives in a view layer.</summary>
        Public ReadOnly Property View As GoView
            Get
                Dim l As GoLayer = Layer
                If l Is Nothing Then Return Nothing
                Return l.View
            End Get
        End Property

        Public ReadOnly Property IsInDocument As Boolean
            Get
                Return Document IsNot Nothing
            End Get
        End Property

        Public Sub Remove()
            If mParent IsNot Nothing Then
                mParent.Remove(Me)
            ElseIf mLayer IsNot Nothing Then
                mLayer.Remove(Me)
            End If
        End Sub
#End Region

#Region "Flags"
        Private mVisible As Boolean = True
        Public Overridable Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                If mVisible = value Then Return
                mVisible = value
                Changed(ChangedVisible, 0, Not value, RectangleF.Empty, 0, value, RectangleF.Empty)
                InvalidateViews()
            End Set
        End Property

        Private mSelectable As Boolean = True
        ''' <summary>
        ''' The setter reports no change through Changed, so toggling it cannot be undone here,
        ''' unlike GoDiagram, where flag changes such as this one are recorded for the undo manager.
        ''' </summary>
        Public Overridable Property Selectable As Boolean
            Get
                Return mSelectable
            End Get
            Set(value As Boolean)
                mSelectable = value
            End Set
        End Property

        Public Overridable Property Printable As Boolean = True
        Public Overridable Property Movable As Boolean = True
        Public Overridable Property Resizable As Boolean = True
        Public Overridable Property Reshapable As Boolean = True
        Public Overridable Property Editable As Boolean = False
        Public Overridable Property AutoRescales As Boolean = True
        Public Overridable Property ResizesRealtime As Boolean = False
        Public Overridable Property Shadowed As Boolean = False
        Public Overridable Property DragsNode As Boolean = False
        Public Overridable Property SkipsUndoManager As Boolean = False
#End Region

#Region "Painting"
        Public Overridable Sub Paint(g As Graphics, view As GoView)
        End Sub

        Public Sub InvalidateViews()
            Dim d As GoDocument = Document
            If d IsNot Nothing Then
                d.InvalidateViews()
            Else
                Dim v As GoView = View
                If v IsNot Nothing Then v.Invalidate()
            End If
        End Sub

        Public Overridable Function GetContextMenuStrip(view As GoView) As ContextMenuStrip
            Return Nothing
        End Function
#End Region

#Region "Selection"
        ''' <summary>The object whose handles show that this object is selected.</summary>
        Public Overridable ReadOnly Property SelectionObject As GoObject
            Get
                Return Me
            End Get
        End Property

        Public Overridable Sub AddSelectionHandles(sel As GoSelection, selectedObj As GoObject)
            sel.AddHandle(Me, selectedObj)
        End Sub

        Public Overridable Sub RemoveSelectionHandles(sel As GoSelection)
            sel.RemoveHandles(Me)
        End Sub

        Public Overridable Sub OnGotSelection(selection As GoSelection)
            Dim so As GoObject = SelectionObject
            If so Is Nothing Then so = Me
            so.AddSelectionHandles(selection, Me)
        End Sub

        Public Overridable Sub OnLostSelection(selection As GoSelection)
            Dim so As GoObject = SelectionObject
            If so Is Nothing Then so = Me
            selection.RemoveHandles(so)
            selection.RemoveHandles(Me)
        End Sub

        ''' <summary>Moves the object for a drag: its Location goes from origLoc by the drag offset.</summary>
        Public Overridable Sub DoMove(view As GoView, origLoc As PointF, newLoc As PointF)
            Location = newLoc
        End Sub
#End Region

#Region "Changes and undo"
        Public Overridable Sub Changing(subhint As Integer)
        End Sub

        Public Overridable Sub Changed(subhint As Integer, oldI As Integer, oldVal As Object, oldRect As RectangleF, newI As Integer, newVal As Object, newRect As RectangleF)
            If SkipsUndoManager Then Return
            Dim d As GoDocument = Document
            If d Is Nothing Then Return
            d.RaiseChanged(GoLayer.ChangedObject, subhint, Me, oldI, oldVal, oldRect, newI, newVal, newRect)
        End Sub

        ''' <summary>Puts back the old (undo) or new (redo) value recorded in e.</summary>
        Public Overridable Sub ChangeValue(e As GoChangedEventArgs, undo As Boolean)
            Select Case e.SubHint
                Case ChangedBounds
                    Bounds = If(undo, e.OldRect, e.NewRect)
                Case ChangedVisible
                    Visible = CBool(If(undo, e.OldValue, e.NewValue))
            End Select
        End Sub

        ''' <summary>A copy of this object that belongs to no layer or group.</summary>
        Public Overridable Function Copy() As GoObject
            Dim c As GoObject = CType(MemberwiseClone(), GoObject)
            c.mParent = Nothing
            c.mLayer = Nothing
            c.CopyChildren(Me)
            Return c
        End Function

        Friend Overridable Sub CopyChildren(source As GoObject)
        End Sub
#End Region

    End Class

    ''' <summary>An object made of child objects; its bounds enclose its children.</summary>
    <Serializable()> Public Class GoGroup
        Inherits GoObject

        Friend mChildren As New List(Of GoObject)
        Private mLayingOut As Integer

        Public Sub New()
            MyBase.New()
            SetBoundsQuiet(New RectangleF(0, 0, 0, 0))
        End Sub

        Public Property Initializing As Boolean

        Public Overridable Property PickableBackground As Boolean = False

        Public ReadOnly Property Count As Integer
            Get
                Return mChildren.Count
            End Get
        End Property

        Public Overridable Function Add(obj As GoObject) As Boolean
            If obj Is Nothing OrElse mChildren.Contains(obj) Then Return False
            If obj.mParent IsNot Nothing Then obj.mParent.Remove(obj)
            If obj.mLayer IsNot Nothing Then obj.mLayer.Remove(obj)
            mChildren.Add(obj)
            obj.mParent = Me
            If Not Initializing Then LayoutChildren(obj)
            RecomputeBounds()
            InvalidateViews()
            Return True
        End Function

        Public Overridable Overloads Function Remove(obj As GoObject) As Boolean
            If obj Is Nothing OrElse Not mChildren.Contains(obj) Then Return False
            mChildren.Remove(obj)
            obj.mParent = Nothing
            RecomputeBounds()
            InvalidateViews()
            Return True
        End Function

        Public Function Contains(obj As GoObject) As Boolean
            Return mChildren.Contains(obj)
        End Function

        Public Function GetEnumerator() As GoGroupEnumerator
            Return New GoGroupEnumerator(mChildren)
        End Function

        ''' <summary>Places the children after one of them changed; groups that arrange children override it.</summary>
        Public Overridable Sub LayoutChildren(childchanged As GoObject)
        End Sub

        Friend Sub ChildBoundsChanged(child As GoObject)
            If mLayingOut > 0 Then Return
            mLayingOut += 1
            Try
                If Not Initializing Then LayoutChildren(child)
            Finally
                mLayingOut -= 1
            End Try
            RecomputeBounds()
        End Sub

        ''' <summary>Makes the bounds the union of the children's bounds.</summary>
        Friend Sub RecomputeBounds()
            If mChildren.Count = 0 Then Return
            Dim r As RectangleF = RectangleF.Empty
            Dim first As Boolean = True
            For Each c As GoObject In mChildren
                If first Then
                    r = c.Bounds
                    first = False
                Else
                    r = RectangleF.Union(r, c.Bounds)
                End If
            Next
            If r <> Bounds Then
                SetBoundsQuiet(r)
                If mParent IsNot Nothing Then mParent.ChildBoundsChanged(Me)
            End If
        End Sub

        Protected Overrides Sub OnBoundsChanged(old As RectangleF)
            MyBase.OnBoundsChanged(old)
            If mChildren.Count = 0 Then Return
            Dim nb As RectangleF = Bounds
            mLayingOut += 1
            Try
                Dim sx As Single = If(old.Width > 0, nb.Width / old.Width, 1)
                Dim sy As Single = If(old.Height > 0, nb.Height / old.Height, 1)
                For Each c As GoObject In mChildren.ToArray()
                    Dim cb As RectangleF = c.Bounds
                    Dim x As Single = nb.X + (cb.X - old.X) * sx
                    Dim y As Single = nb.Y + (cb.Y - old.Y) * sy
                    Dim w As Single = cb.Width
                    Dim h As Single = cb.Height
                    If sx <> 1 OrElse sy <> 1 Then
                        If c.AutoRescales OrElse TypeOf c Is GoShape Then
                            w = cb.Width * sx
                            h = cb.Height * sy
                        End If
                    End If
                    c.Bounds = New RectangleF(x, y, w, h)
                Next
            Finally
                mLayingOut -= 1
            End Try
            If Not Initializing Then LayoutChildren(Nothing)
        End Sub

        Public Overrides Sub ChangeValue(e As GoChangedEventArgs, undo As Boolean)
            If e.SubHint = ChangedBounds Then
                ' The children record their own moves; only the rectangle comes back here.
                SetBoundsQuiet(If(undo, e.OldRect, e.NewRect))
                RecomputeBounds()
                InvalidateViews()
            Else
                MyBase.ChangeValue(e, undo)
            End If
        End Sub

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            For Each c As GoObject In mChildren.ToArray()
                If c.Visible AndAlso (view Is Nothing OrElse Not view.IsPrinting OrElse c.Printable) Then c.Paint(g, view)
            Next
        End Sub

        Public Overrides Function ContainsPoint(p As PointF) As Boolean
            If PickableBackground Then Return Bounds.Contains(p)
            For Each c As GoObject In mChildren
                If c.Visible AndAlso c.ContainsPoint(p) Then Return True
            Next
            Return False
        End Function

        ''' <summary>The deepest visible child at p, or Nothing.</summary>
        Friend Function PickChild(p As PointF, selectableOnly As Boolean) As GoObject
            For i As Integer = mChildren.Count - 1 To 0 Step -1
                Dim c As GoObject = mChildren(i)
                If Not c.Visible OrElse Not c.ContainsPoint(p) Then Continue For
                If TypeOf c Is GoGroup Then
                    Dim inner As GoObject = CType(c, GoGroup).PickChild(p, selectableOnly)
                    If inner IsNot Nothing Then Return inner
                End If
                If Not selectableOnly OrElse c.Selectable Then Return c
            Next
            Return Nothing
        End Function

        Friend Overrides Sub CopyChildren(source As GoObject)
            Dim src As GoGroup = CType(source, GoGroup)
            mChildren = New List(Of GoObject)
            For Each c As GoObject In src.mChildren
                Dim cc As GoObject = c.Copy()
                cc.mParent = Me
                mChildren.Add(cc)
            Next
        End Sub
    End Class

    ''' <summary>Walks the children of a group.</summary>
    Public Class GoGroupEnumerator
        Implements IEnumerator, IEnumerable, IDisposable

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

        Public Function GetEnumerator() As GoGroupEnumerator
            Return New GoGroupEnumerator(mItems)
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
