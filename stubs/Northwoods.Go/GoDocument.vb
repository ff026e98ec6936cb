' Stand-in for Northwoods Go (GoDiagram): collections, layers, the document, selection and the event arguments.

Namespace Northwoods.Go

    Public Enum GoPickInRectangleStyle
        None = 0
        Contained = 1
        Intersects = 2
        EntirelyContained = 1
        AnyContained = 2
        IntersectsBounds = 4
        SelectableOnly = 16
        SelectableOnlyContained = 17
        SelectableOnlyIntersectsBounds = 20
    End Enum

    ''' <summary>An ordered set of objects.</summary>
    Public Class GoCollection
        Implements IEnumerable

        Friend mItems As New List(Of GoObject)

        Public Sub New()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Overridable Function Add(obj As GoObject) As GoObject
            If obj IsNot Nothing AndAlso Not mItems.Contains(obj) Then mItems.Add(obj)
            Return obj
        End Function

        Public Sub AddRange(objs As IEnumerable)
            If objs Is Nothing Then Return
            For Each o As Object In objs
                If TypeOf o Is GoObject Then Add(CType(o, GoObject))
            Next
        End Sub

        Public Overridable Sub Remove(obj As GoObject)
            mItems.Remove(obj)
        End Sub

        Public Overridable Sub Clear()
            mItems.Clear()
        End Sub

        Public Function Contains(obj As GoObject) As Boolean
            Return obj IsNot Nothing AndAlso mItems.Contains(obj)
        End Function

        Public ReadOnly Property First As GoObject
            Get
                Return If(mItems.Count > 0, mItems(0), Nothing)
            End Get
        End Property

        Public ReadOnly Property Last As GoObject
            Get
                Return If(mItems.Count > 0, mItems(mItems.Count - 1), Nothing)
            End Get
        End Property

        Public Function CopyArray() As GoObject()
            Return mItems.ToArray()
        End Function

        Public Function GetEnumerator() As GoCollectionEnumerator
            Return New GoCollectionEnumerator(mItems)
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Walks a collection (over a snapshot, so the collection may change meanwhile).</summary>
    Public Class GoCollectionEnumerator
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

        Public Function GetEnumerator() As GoCollectionEnumerator
            Return New GoCollectionEnumerator(mItems)
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>One z-ordered list of top-level objects, in a document or in a view.</summary>
    Public Class GoLayer
        Implements IEnumerable

        Friend Const ChangedObject As Integer = 901
        Friend Const InsertedObject As Integer = 902
        Friend Const RemovedObject As Integer = 903

        Friend mObjects As New List(Of GoObject)
        Private ReadOnly mDocument As GoDocument
        Private ReadOnly mView As GoView

        Friend Sub New(doc As GoDocument, view As GoView)
            mDocument = doc
            mView = view
        End Sub

        Public ReadOnly Property Document As GoDocument
            Get
                Return mDocument
            End Get
        End Property

        Public ReadOnly Property View As GoView
            Get
                Return mView
            End Get
        End Property

        Public ReadOnly Property IsInDocument As Boolean
            Get
                Return mDocument IsNot Nothing
            End Get
        End Property

        Public Property AllowSelect As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowPrint As Boolean = True

        Private mVisible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mObjects.Count
            End Get
        End Property

        Public Function Add(obj As GoObject) As GoObject
            If obj Is Nothing Then Return Nothing
            If obj.mLayer Is Me Then Return obj
            If obj.mParent IsNot Nothing Then obj.mParent.Remove(obj)
            If obj.mLayer IsNot Nothing Then obj.mLayer.Remove(obj)
            mObjects.Add(obj)
            obj.mLayer = Me
            If mDocument IsNot Nothing Then mDocument.RaiseChanged(InsertedObject, 0, obj, 0, Me, RectangleF.Empty, mObjects.Count - 1, Me, RectangleF.Empty)
            Invalidate()
            Return obj
        End Function

        Public Function Remove(obj As GoObject) As Boolean
            If obj Is Nothing OrElse obj.mLayer IsNot Me Then Return False
            If mView IsNot Nothing AndAlso mView.Selection.Contains(obj) Then mView.Selection.Remove(obj)
            If mDocument IsNot Nothing Then
                For Each v As GoView In mDocument.Views.ToArray()
                    If v.Selection.Contains(obj) Then v.Selection.Remove(obj)
                Next
            End If
            Dim idx As Integer = mObjects.IndexOf(obj)
            mObjects.Remove(obj)
            obj.mLayer = Nothing
            If mDocument IsNot Nothing Then mDocument.RaiseChanged(RemovedObject, 0, obj, idx, Me, RectangleF.Empty, 0, Me, RectangleF.Empty)
            Invalidate()
            Return True
        End Function

        Public Function Contains(obj As GoObject) As Boolean
            Return obj IsNot Nothing AndAlso obj.Layer Is Me
        End Function

        Public Sub Clear()
            For Each o As GoObject In mObjects.ToArray()
                Remove(o)
            Next
        End Sub

        ''' <summary>Puts obj (of this layer or another of the document) just behind dest in the z-order (with dest Nothing: behind everything).</summary>
        Public Sub MoveBefore(dest As GoObject, obj As GoObject)
            If Not Take(obj) Then Return
            mObjects.Remove(obj)
            Dim i As Integer = If(dest Is Nothing, 0, Math.Max(0, mObjects.IndexOf(dest)))
            mObjects.Insert(i, obj)
            Invalidate()
        End Sub

        ''' <summary>Puts obj (of this layer or another of the document) just in front of dest in the z-order (with dest Nothing: in front of everything).</summary>
        Public Sub MoveAfter(dest As GoObject, obj As GoObject)
            If Not Take(obj) Then Return
            mObjects.Remove(obj)
            Dim i As Integer = If(dest Is Nothing, mObjects.Count, mObjects.IndexOf(dest) + 1)
            If i < 0 Then i = mObjects.Count
            mObjects.Insert(i, obj)
            Invalidate()
        End Sub

        ' An object of another layer of the same document moves into this one to be placed: it stays
        ' in the document and in its views' selections, only its layer changes.
        Private Function Take(obj As GoObject) As Boolean
            If obj Is Nothing OrElse obj.mLayer Is Nothing Then Return False
            If obj.mLayer Is Me Then Return True
            If mDocument Is Nothing OrElse obj.mLayer.Document IsNot mDocument Then Return False
            obj.mLayer.mObjects.Remove(obj)
            mObjects.Add(obj)
            obj.mLayer = Me
            Return True
        End Function

        Private Sub Invalidate()
            If mDocument IsNot Nothing Then mDocument.InvalidateViews()
            If mView IsNot Nothing Then mView.Invalidate()
        End Sub

        Public Function GetEnumerator() As GoCollectionEnumerator
            Return New GoCollectionEnumerator(mObjects)
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>The layers of a document or view, back to front.</summary>
    Public Class GoLayerCollection
        Implements IEnumerable

        Friend mLayers As New List(Of GoLayer)

        Public ReadOnly Property Count As Integer
            Get
                Return mLayers.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mLayers.GetEnumerator()
        End Function
    End Class

    ''' <summary>Walks every top-level object of every layer, back to front.</summary>
    Public Class GoLayerCollectionObjectEnumerator
        Implements IEnumerator, IEnumerable

        Private ReadOnly mItems As GoObject()
        Private mIndex As Integer = -1

        Friend Sub New(layers As IEnumerable(Of GoLayer))
            mItems = layers.SelectMany(Function(l) l.mObjects).ToArray()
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

        Public Function GetEnumerator() As GoLayerCollectionObjectEnumerator
            Dim e As GoLayerCollectionObjectEnumerator = CType(MemberwiseClone(), GoLayerCollectionObjectEnumerator)
            e.mIndex = -1
            Return e
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Delegate Sub GoChangedEventHandler(sender As Object, e As GoChangedEventArgs)

    ''' <summary>The model shown by views: layers of objects, change notification and the undo manager.</summary>
    Public Class GoDocument
        Implements IEnumerable

        Private ReadOnly mLayers As New GoLayerCollection
        Private mDefaultLayer As GoLayer
        Private mLinksLayer As GoLayer
        Private mUndoManager As GoUndoManager
        Friend ReadOnly Views As New List(Of GoView)

        Public Event Changed As GoChangedEventHandler

        Public Sub New()
            mDefaultLayer = New GoLayer(Me, Nothing)
            mLayers.mLayers.Add(mDefaultLayer)
            mLinksLayer = mDefaultLayer
        End Sub


        Private mSuspendsUpdates As Boolean
        Public Property SuspendsUpdates As Boolean
            Get
                Return mSuspendsUpdates
            End Get
            Set(value As Boolean)
                mSuspendsUpdates = value
                If Not value Then InvalidateViews()
            End Set
        End Property

        Public ReadOnly Property Layers As GoLayerCollection
            Get
                Return mLayers
            End Get
        End Property

        Public Property DefaultLayer As GoLayer
            Get
                Return mDefaultLayer
            End Get
            Set(value As GoLayer)
                If value IsNot Nothing AndAlso value.Document Is Me Then mDefaultLayer = value
            End Set
        End Property

        ''' <summary>The layer for links; a separate layer is made, behind the default layer, on first use.</summary>
        Public Property LinksLayer As GoLayer
            Get
                ' In this stub, reading this property inserts a new layer into the document the
                ' first time, so merely asking for it changes the layer count; in Northwoods Go
                ' the links layer stays the default layer itself until another layer is assigned
                ' to it.
                If mLinksLayer Is mDefaultLayer Then
                    mLinksLayer = New GoLayer(Me, Nothing)
                    mLayers.mLayers.Insert(mLayers.mLayers.IndexOf(mDefaultLayer), mLinksLayer)
                End If
                Return mLinksLayer
            End Get
            Set(value As GoLayer)
                If value IsNot Nothing AndAlso value.Document Is Me Then mLinksLayer = value
            End Set
        End Property

        Public Function Add(obj As GoObject) As GoObject
            Return mDefaultLayer.Add(obj)
        End Function

        Public Function Remove(obj As GoObject) As Boolean
            If obj Is Nothing Then Return False
            If obj.mParent IsNot Nothing Then Return obj.mParent.Remove(obj)
            If obj.mLayer Is Nothing OrElse obj.mLayer.Document IsNot Me Then Return False
            Return obj.mLayer.Remove(obj)
        End Function

        Public Function Contains(obj As GoObject) As Boolean
            Return obj IsNot Nothing AndAlso obj.Document Is Me
        End Function

        Public Sub Clear()
            For Each l As GoLayer In mLayers.mLayers
                l.Clear()
            Next
        End Sub

        Friend Iterator Function AllObjects() As IEnumerable(Of GoObject)
            For Each l As GoLayer In mLayers.mLayers.ToArray()
                For Each o As GoObject In l.mObjects.ToArray()
                    Yield o
                Next
            Next
        End Function

        Public Function GetEnumerator() As GoLayerCollectionObjectEnumerator
            Return New GoLayerCollectionObjectEnumerator(mLayers.mLayers)
        End Function

        Private Function GetEnumeratorObject() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>The union of the bounds of all visible objects.</summary>
        Public Function ComputeBounds() As RectangleF
            Dim r As RectangleF = RectangleF.Empty
            Dim first As Boolean = True
            For Each l As GoLayer In mLayers.mLayers
                If Not l.Visible Then Continue For
                For Each o As GoObject In l.mObjects
                    If Not o.Visible Then Continue For
                    If first Then
                        r = o.Bounds
                        first = False
                    Else
                        r = RectangleF.Union(r, o.Bounds)
                    End If
                Next
            Next
            Return r
        End Function

        Private mBounds As RectangleF = RectangleF.Empty

        ''' <summary>The document's extent: the rectangle last set, grown to take in every object.</summary>
        Public Property Bounds As RectangleF
            Get
                Dim c As RectangleF = ComputeBounds()
                If mBounds.IsEmpty Then Return c
                If c.IsEmpty Then Return mBounds
                Return RectangleF.Union(mBounds, c)
            End Get
            Set(value As RectangleF)
                mBounds = value
                InvalidateViews()
            End Set
        End Property

        Public Function PickObjectsInRectangle(rect As RectangleF, style As GoPickInRectangleStyle, coll As GoCollection, max As Integer) As GoCollection
            If coll Is Nothing Then coll = New GoCollection()
            For Each l As GoLayer In mLayers.mLayers
                If Not l.Visible Then Continue For
                For Each o As GoObject In l.mObjects
                    If coll.Count >= max Then Return coll
                    If InRectangle(o, rect, style) Then coll.Add(o)
                Next
            Next
            Return coll
        End Function

        Friend Shared Function InRectangle(o As GoObject, rect As RectangleF, style As GoPickInRectangleStyle) As Boolean
            If Not o.Visible Then Return False
            If (style And GoPickInRectangleStyle.SelectableOnly) <> 0 AndAlso Not o.Selectable AndAlso Not o.SelectionObject.Selectable Then Return False
            Dim b As RectangleF = o.Bounds
            If (style And GoPickInRectangleStyle.IntersectsBounds) <> 0 OrElse (style And GoPickInRectangleStyle.AnyContained) <> 0 Then
                Return rect.IntersectsWith(b) OrElse rect.Contains(b) OrElse (b.Width = 0 OrElse b.Height = 0) AndAlso RectangleF.Inflate(rect, 0.5F, 0.5F).IntersectsWith(RectangleF.Inflate(b, 0.5F, 0.5F))
            End If
            Return rect.Contains(b)
        End Function

        ''' <summary>A copy of the document with copies of all its objects (links are not reconnected).</summary>
        Public Function Copy() As GoDocument
            Dim d As New GoDocument()
            For Each l As GoLayer In mLayers.mLayers
                Dim target As GoLayer = If(l Is mDefaultLayer, d.mDefaultLayer, If(l Is mLinksLayer, d.LinksLayer, Nothing))
                If target Is Nothing Then
                    target = New GoLayer(d, Nothing)
                    d.mLayers.mLayers.Add(target)
                End If
                target.Visible = l.Visible
                target.AllowPrint = l.AllowPrint
                For Each o As GoObject In l.mObjects
                    Dim c As GoObject = o.Copy()
                    c.SkipsUndoManager = True
                    target.Add(c)
                    c.SkipsUndoManager = o.SkipsUndoManager
                Next
            Next
            Return d
        End Function

        Public Sub InvalidateViews()
            If mSuspendsUpdates Then Return
            For Each v As GoView In Views.ToArray()
                v.Invalidate()
            Next
        End Sub

        Public Property UndoManager As GoUndoManager
            Get
                Return mUndoManager
            End Get
            Set(value As GoUndoManager)
                If mUndoManager IsNot Nothing Then RemoveHandler Changed, AddressOf mUndoManager.DocumentChanged
                mUndoManager = value
                If value IsNot Nothing Then AddHandler Changed, AddressOf value.DocumentChanged
            End Set
        End Property

        Public Function StartTransaction() As Boolean
            If mUndoManager Is Nothing Then Return False
            Return mUndoManager.StartTransaction()
        End Function

        Public Function FinishTransaction(tname As String) As Boolean
            If mUndoManager Is Nothing Then Return False
            Return mUndoManager.EndTransaction(True, tname, tname)
        End Function

        ''' <summary>Ends the open transaction without recording it for undo; its changes stay.</summary>
        Public Function AbortTransaction() As Boolean
            If mUndoManager Is Nothing Then Return False
            Return mUndoManager.EndTransaction(False, "", "")
        End Function

        Friend Sub RaiseChanged(hint As Integer, subhint As Integer, obj As Object, oldI As Integer, oldVal As Object, oldRect As RectangleF, newI As Integer, newVal As Object, newRect As RectangleF)
            Dim e As New GoChangedEventArgs(Me, hint, subhint, TryCast(obj, GoObject), oldI, oldVal, oldRect, newI, newVal, newRect)
            RaiseEvent Changed(Me, e)
        End Sub
    End Class

    ''' <summary>The selected objects of a view; the first one is the primary selection.</summary>
    Public Class GoSelection
        Inherits GoCollection

        Private ReadOnly mView As GoView
        Friend ReadOnly HandleMap As New Dictionary(Of GoObject, GoObject)

        Public Sub New(view As GoView)
            mView = view
        End Sub

        Public ReadOnly Property View As GoView
            Get
                Return mView
            End Get
        End Property

        Public ReadOnly Property Primary As GoObject
            Get
                Return First
            End Get
        End Property

        Public Overrides Function Add(obj As GoObject) As GoObject
            If obj Is Nothing OrElse Contains(obj) Then Return obj
            MyBase.Add(obj)
            obj.OnGotSelection(Me)
            If mView IsNot Nothing Then
                mView.RaiseObjectGotSelection(obj)
                mView.Invalidate()
            End If
            Return obj
        End Function

        Public Overrides Sub Remove(obj As GoObject)
            If Not Contains(obj) Then Return
            MyBase.Remove(obj)
            obj.OnLostSelection(Me)
            RemoveHandles(obj)
            If mView IsNot Nothing Then
                mView.Invalidate()
            End If
        End Sub

        Public Overrides Sub Clear()
            For Each o As GoObject In CopyArray()
                Remove(o)
            Next
        End Sub

        ''' <summary>Makes obj the only selected object.</summary>
        Public Function [Select](obj As GoObject) As GoObject
            For Each o As GoObject In CopyArray()
                If o IsNot obj Then Remove(o)
            Next
            Return Add(obj)
        End Function

        Public Sub Toggle(obj As GoObject)
            If Contains(obj) Then Remove(obj) Else Add(obj)
        End Sub

        ''' <summary>Shows a handle around handleObj for the selected object.</summary>
        Friend Sub AddHandle(handleObj As GoObject, selectedObj As GoObject)
            HandleMap(handleObj) = selectedObj
            If mView IsNot Nothing Then mView.Invalidate()
        End Sub

        Friend Sub RemoveHandles(handleObj As GoObject)
            If HandleMap.Remove(handleObj) AndAlso mView IsNot Nothing Then mView.Invalidate()
        End Sub
    End Class

    ''' <summary>Mouse and keyboard state of a view, with the point in document coordinates.</summary>
    Public Class GoInputEventArgs
        Inherits EventArgs

        Public Sub New()
        End Sub

        Public Sub New(other As GoInputEventArgs)
            If other Is Nothing Then Return
            DocPoint = other.DocPoint
            ViewPoint = other.ViewPoint
            Buttons = other.Buttons
            Modifiers = other.Modifiers
            Delta = other.Delta
            Key = other.Key
            DoubleClick = other.DoubleClick
        End Sub

        Public Property DocPoint As PointF
        Public Property ViewPoint As Point
        Public Property Buttons As MouseButtons
        Public Property Modifiers As Keys
        Public Property Delta As Integer
        Public Property Key As Keys
        Public Property DoubleClick As Boolean

        Public ReadOnly Property Control As Boolean
            Get
                Return (Modifiers And Keys.Control) = Keys.Control
            End Get
        End Property

        Public ReadOnly Property Shift As Boolean
            Get
                Return (Modifiers And Keys.Shift) = Keys.Shift
            End Get
        End Property

        Public ReadOnly Property Alt As Boolean
            Get
                Return (Modifiers And Keys.Alt) = Keys.Alt
            End Get
        End Property
    End Class

    Public Class GoObjectEventArgs
        Inherits GoInputEventArgs

        Public Sub New(obj As GoObject, evt As GoInputEventArgs)
            MyBase.New(evt)
            GoObject = obj
        End Sub

        Public ReadOnly Property GoObject As GoObject
    End Class

    Public Delegate Sub GoObjectEventHandler(sender As Object, e As GoObjectEventArgs)

    Public Class GoSelectionEventArgs
        Inherits EventArgs

        Public Sub New(obj As GoObject)
            GoObject = obj
        End Sub

        Public ReadOnly Property GoObject As GoObject
    End Class

    Public Delegate Sub GoSelectionEventHandler(sender As Object, e As GoSelectionEventArgs)

    ''' <summary>One change of a document; it can put back the old or the new value.</summary>
    Public Class GoChangedEventArgs
        Inherits EventArgs
        Implements IGoUndoableEdit

        Friend Sub New(doc As GoDocument, hint As Integer, subhint As Integer, obj As GoObject, oldI As Integer, oldVal As Object, oldRect As RectangleF, newI As Integer, newVal As Object, newRect As RectangleF)
            Document = doc
            Me.Hint = hint
            Me.SubHint = subhint
            GoObject = obj
            OldInt = oldI
            OldValue = oldVal
            Me.OldRect = oldRect
            NewInt = newI
            NewValue = newVal
            Me.NewRect = newRect
        End Sub

        Public ReadOnly Property Document As GoDocument
        Public ReadOnly Property Hint As Integer
        Public ReadOnly Property SubHint As Integer
        Public ReadOnly Property GoObject As GoObject
        Public ReadOnly Property OldInt As Integer
        Public ReadOnly Property OldValue As Object
        Public ReadOnly Property OldRect As RectangleF
        Public ReadOnly Property NewInt As Integer
        Public ReadOnly Property NewValue As Object
        Public ReadOnly Property NewRect As RectangleF

        Public ReadOnly Property PresentationName As String Implements IGoUndoableEdit.PresentationName
            Get
                Return ""
            End Get
        End Property

        Public Function CanUndo() As Boolean Implements IGoUndoableEdit.CanUndo
            Return GoObject IsNot Nothing
        End Function

        Public Function CanRedo() As Boolean Implements IGoUndoableEdit.CanRedo
            Return GoObject IsNot Nothing
        End Function

        Public Sub Undo() Implements IGoUndoableEdit.Undo
            Apply(True)
        End Sub

        Public Sub Redo() Implements IGoUndoableEdit.Redo
            Apply(False)
        End Sub

        Private Sub Apply(undo As Boolean)
            If GoObject Is Nothing Then Return
            Select Case Hint
                Case GoLayer.InsertedObject
                    Dim l As GoLayer = CType(NewValue, GoLayer)
                    If undo Then l.Remove(GoObject) Else l.Add(GoObject)
                Case GoLayer.RemovedObject
                    Dim l As GoLayer = CType(OldValue, GoLayer)
                    If undo Then
                        l.Add(GoObject)
                        l.mObjects.Remove(GoObject)
                        l.mObjects.Insert(Math.Min(Math.Max(0, OldInt), l.mObjects.Count), GoObject)
                    Else
                        l.Remove(GoObject)
                    End If
                Case Else
                    GoObject.ChangeValue(Me, undo)
            End Select
        End Sub

        Public Sub Clear() Implements IGoUndoableEdit.Clear
        End Sub
    End Class

End Namespace
