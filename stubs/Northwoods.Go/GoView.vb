' Stand-in for Northwoods Go (GoDiagram): the view control (GoView) that shows a document, with grid, selection, mouse tools and printing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace Northwoods.Go

    ''' <summary>
    ''' Shows a document in a control, painting the view's background layer, then the document's
    ''' layers, then the view layer, at DocScale from DocPosition, with scroll bars sized from the
    ''' document's bounds. Mouse and key input is copied into LastInput and FirstInput and then
    ''' handed to the current tool. Picking searches the layers from front to back. Printing tiles
    ''' the document's bounds into pages at PrintScale. GoContextMenu finds the view that a menu
    ''' item belongs to.
    ''' </summary>
    Public Enum GoViewScrollBarVisibility
        Hide = 0
        Show = 1
        IfNeeded = 2
    End Enum

    ''' <summary>
    ''' Shows a GoDocument at DocScale from DocPosition (the document point at the top-left corner),
    ''' over a grid, with the selection's handles; the mouse selects, drags and rubber-bands through
    ''' tools.
    ''' </summary>
    Public Class GoView
        Inherits Control

        Private mDocument As GoDocument
        Private ReadOnly mSelection As GoSelection
        Private ReadOnly mBackgroundLayer As GoLayer
        Private ReadOnly mViewLayer As GoLayer
        Private mGrid As GoGrid
        Private mDocScale As Single = 1
        Private mDocPosition As PointF
        Private mTool As GoTool
        Private mDefaultTool As GoTool
        Private mLastInput As New GoInputEventArgs()
        Private mFirstInput As New GoInputEventArgs()
        Private mUpdateLevel As Integer
        Friend RubberBand As RectangleF = RectangleF.Empty

        Public Event ObjectGotSelection As GoSelectionEventHandler
        Public Event ObjectSingleClicked As GoObjectEventHandler
        Public Event ObjectDoubleClicked As GoObjectEventHandler
        Public Event SelectionFinished As EventHandler
        Public Event SelectionMoved As EventHandler
        Public Event ClipboardCopied As EventHandler
        Public Event DocumentChanged As GoChangedEventHandler

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = Color.White
            mSelection = New GoSelection(Me)
            mBackgroundLayer = New GoLayer(Nothing, Me)
            mViewLayer = New GoLayer(Nothing, Me)
            Grid = CreateGrid()
            Document = CreateDocument()
            mDefaultTool = New GoToolManager(Me)
            mTool = mDefaultTool
            mHBar.Dock = DockStyle.Bottom
            mVBar.Dock = DockStyle.Right
            mHBar.Visible = False
            mVBar.Visible = False
            Controls.Add(mHBar)
            Controls.Add(mVBar)
            AddHandler mHBar.Scroll, Sub(s, e) DocPosition = New PointF(mHBar.Value, mDocPosition.Y)
            AddHandler mVBar.Scroll, Sub(s, e) DocPosition = New PointF(mDocPosition.X, mVBar.Value)
        End Sub

        Private ReadOnly mHBar As New HScrollBar()
        Private ReadOnly mVBar As New VScrollBar()
        Private mUpdatingBars As Boolean

        ''' <summary>The size of the area that shows the document (the client area less the scroll bars).</summary>
        Private ReadOnly Property DisplaySize As Size
            Get
                Dim w As Integer = ClientSize.Width - If(mVBar.Visible, mVBar.Width, 0)
                Dim h As Integer = ClientSize.Height - If(mHBar.Visible, mHBar.Height, 0)
                Return New Size(Math.Max(0, w), Math.Max(0, h))
            End Get
        End Property

        ''' <summary>Sets the scroll bars' ranges from the document's bounds and the visible area.</summary>
        Private Sub UpdateScrollBars()
            If mUpdatingBars OrElse mDocument Is Nothing Then Return
            mUpdatingBars = True
            Try
                Dim vis As New RectangleF(mDocPosition, DocExtent)
                Dim b As RectangleF = mDocument.Bounds
                Dim all As RectangleF = If(b.IsEmpty, vis, RectangleF.Union(b, vis))
                SetBar(mHBar, mShowH, all.X, all.Right, vis.X, vis.Width)
                SetBar(mVBar, mShowV, all.Y, all.Bottom, vis.Y, vis.Height)
            Finally
                mUpdatingBars = False
            End Try
        End Sub

        Private Sub SetBar(bar As ScrollBar, show As GoViewScrollBarVisibility, lo As Single, hi As Single, pos As Single, page As Single)
            Dim needed As Boolean = lo < pos - 0.5F OrElse hi > pos + page + 0.5F
            bar.Visible = show = GoViewScrollBarVisibility.Show OrElse (show = GoViewScrollBarVisibility.IfNeeded AndAlso needed)
            If Not bar.Visible Then Return
            bar.Minimum = CInt(Math.Floor(lo))
            bar.Maximum = Math.Max(bar.Minimum, CInt(Math.Ceiling(hi)))
            bar.LargeChange = Math.Max(1, CInt(page))
            bar.SmallChange = Math.Max(1, CInt(page / 10))
            bar.Value = Math.Min(Math.Max(bar.Minimum, CInt(pos)), bar.Maximum)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars()
        End Sub

        Public Overridable Function CreateDocument() As GoDocument
            Return New GoDocument()
        End Function

        Public Overridable Function CreateGrid() As GoGrid
            Return New GoGrid()
        End Function

#Region "Document, layers, selection"
        Public Overridable Property Document As GoDocument
            Get
                Return mDocument
            End Get
            Set(value As GoDocument)
                If value Is Nothing OrElse value Is mDocument Then Return
                If mDocument IsNot Nothing Then
                    mSelection.Clear()
                    mDocument.Views.Remove(Me)
                    RemoveHandler mDocument.Changed, AddressOf OnDocumentChanged
                End If
                mDocument = value
                mDocument.Views.Add(Me)
                AddHandler mDocument.Changed, AddressOf OnDocumentChanged
                Invalidate()
            End Set
        End Property

        Private Sub OnDocumentChanged(sender As Object, e As GoChangedEventArgs)
            RaiseEvent DocumentChanged(Me, e)
        End Sub

        Public ReadOnly Property Selection As GoSelection
            Get
                Return mSelection
            End Get
        End Property

        ''' <summary>The view's own objects drawn behind the document (the grid, a background picture).</summary>
        Public ReadOnly Property BackgroundLayer As GoLayer
            Get
                Return mBackgroundLayer
            End Get
        End Property

        ''' <summary>The view's own objects drawn in front of the document.</summary>
        Friend ReadOnly Property ViewLayer As GoLayer
            Get
                Return mViewLayer
            End Get
        End Property

        Public Property Grid As GoGrid
            Get
                Return mGrid
            End Get
            Set(value As GoGrid)
                If value Is Nothing Then Return
                Dim old As GoGrid = mGrid
                If old IsNot Nothing Then
                    value.CellSize = old.CellSize
                    value.Style = old.Style
                    value.SnapDrag = old.SnapDrag
                    value.SnapResize = old.SnapResize
                    value.LineColor = old.LineColor
                    value.LineWidth = old.LineWidth
                    value.LineDashStyle = old.LineDashStyle
                    value.MajorLineColor = old.MajorLineColor
                    value.MajorLineWidth = old.MajorLineWidth
                    value.MajorLineDashStyle = old.MajorLineDashStyle
                    value.MajorLineFrequency = old.MajorLineFrequency
                    value.Origin = old.Origin
                    value.OriginRelative = old.OriginRelative
                    mBackgroundLayer.Remove(old)
                End If
                mGrid = value
                value.Printable = False
                mBackgroundLayer.Add(value)
                mBackgroundLayer.MoveBefore(Nothing, value)
                Invalidate()
            End Set
        End Property
#End Region

#Region "Appearance and behaviour settings"
        Public Property PrimarySelectionColor As Color = Color.Chartreuse
        Public Property SecondarySelectionColor As Color = Color.Cyan
        Public Property NoFocusSelectionColor As Color = Color.Gainsboro
        Public Property ShadowColor As Color = Color.Gray
        Public Property PortGravity As Single = 100
        Public Property PaintGreekScale As Single = 0.2F
        Public Property PaintNothingScale As Single = 0.05F
        Public Property ArrowMoveLarge As Single = 10
        Public Property ArrowMoveSmall As Single = 1
        Public Property AllowSelect As Boolean = True
        Public Property AllowMove As Boolean = True
        Public Property AllowCopy As Boolean = True
        Public Property AllowDelete As Boolean = True
        Public Property AllowDragOut As Boolean = True
        Public Property AllowKey As Boolean = True
        Public Property AllowEdit As Boolean = True
        Public Property AllowInsert As Boolean = True
        Public Property AllowLink As Boolean = True
        Public Property AllowReshape As Boolean = True
        Public Property AllowResize As Boolean = True
        Public Property DragsRealtime As Boolean = True
        Public Property ExternalDragDropsOnEnter As Boolean
        Public Property ContextClickSingleSelection As Boolean = True
        Public Property Border3DStyle As Border3DStyle = Border3DStyle.Flat

        Private mDefaultCursor As Cursor = Cursors.Default
        ''' <summary>The cursor the view shows when no tool shows another; setting it shows it at once.</summary>
        Public Shadows Property DefaultCursor As Cursor
            Get
                Return mDefaultCursor
            End Get
            Set(value As Cursor)
                mDefaultCursor = value
                Cursor = value
            End Set
        End Property
        Public Property BorderStyle As BorderStyle = BorderStyle.None
        Private mShowH As GoViewScrollBarVisibility = GoViewScrollBarVisibility.IfNeeded
        Public Property ShowHorizontalScrollBar As GoViewScrollBarVisibility
            Get
                Return mShowH
            End Get
            Set(value As GoViewScrollBarVisibility)
                mShowH = value
                UpdateScrollBars()
            End Set
        End Property

        Private mShowV As GoViewScrollBarVisibility = GoViewScrollBarVisibility.IfNeeded
        Public Property ShowVerticalScrollBar As GoViewScrollBarVisibility
            Get
                Return mShowV
            End Get
            Set(value As GoViewScrollBarVisibility)
                mShowV = value
                UpdateScrollBars()
            End Set
        End Property
        Public Property ShowsNegativeCoordinates As Boolean = True
        Public Property SelectInRectangleStyle As GoPickInRectangleStyle = GoPickInRectangleStyle.SelectableOnlyContained
        Public Property PrintsViewObjects As Boolean
        Public Property PrintScale As Single = 1

        Public Property GridCellSize As SizeF
            Get
                Return mGrid.CellSize
            End Get
            Set(value As SizeF)
                mGrid.CellSize = value
                Invalidate()
            End Set
        End Property

        Public Property GridOrigin As PointF
            Get
                Return mGrid.Origin
            End Get
            Set(value As PointF)
                mGrid.Origin = value
                Invalidate()
            End Set
        End Property

        Public Property GridOriginRelative As Boolean
            Get
                Return mGrid.OriginRelative
            End Get
            Set(value As Boolean)
                mGrid.OriginRelative = value
                Invalidate()
            End Set
        End Property

        Public Property GridStyle As GoViewGridStyle
            Get
                Return mGrid.Style
            End Get
            Set(value As GoViewGridStyle)
                mGrid.Style = value
                Invalidate()
            End Set
        End Property

        Public Property GridSnapDrag As GoViewSnapStyle
            Get
                Return mGrid.SnapDrag
            End Get
            Set(value As GoViewSnapStyle)
                mGrid.SnapDrag = value
            End Set
        End Property

        Public Property GridSnapResize As GoViewSnapStyle
            Get
                Return mGrid.SnapResize
            End Get
            Set(value As GoViewSnapStyle)
                mGrid.SnapResize = value
            End Set
        End Property

        Public Property GridUnboundedSpots As Integer
            Get
                Return mGrid.UnboundedSpots
            End Get
            Set(value As Integer)
                mGrid.UnboundedSpots = value
            End Set
        End Property

        Public Property GridLineColor As Color
            Get
                Return mGrid.LineColor
            End Get
            Set(value As Color)
                mGrid.LineColor = value
                Invalidate()
            End Set
        End Property

        Public Property GridLineWidth As Single
            Get
                Return mGrid.LineWidth
            End Get
            Set(value As Single)
                mGrid.LineWidth = value
                Invalidate()
            End Set
        End Property

        Public Property GridLineDashStyle As DashStyle
            Get
                Return mGrid.LineDashStyle
            End Get
            Set(value As DashStyle)
                mGrid.LineDashStyle = value
                Invalidate()
            End Set
        End Property

        Public Property GridLineDashPattern As Single()
            Get
                Return mGrid.LineDashPattern
            End Get
            Set(value As Single())
                mGrid.LineDashPattern = value
                Invalidate()
            End Set
        End Property

        Public Property GridMajorLineColor As Color
            Get
                Return mGrid.MajorLineColor
            End Get
            Set(value As Color)
                mGrid.MajorLineColor = value
                Invalidate()
            End Set
        End Property

        Public Property GridMajorLineWidth As Single
            Get
                Return mGrid.MajorLineWidth
            End Get
            Set(value As Single)
                mGrid.MajorLineWidth = value
                Invalidate()
            End Set
        End Property

        Public Property GridMajorLineDashStyle As DashStyle
            Get
                Return mGrid.MajorLineDashStyle
            End Get
            Set(value As DashStyle)
                mGrid.MajorLineDashStyle = value
                Invalidate()
            End Set
        End Property

        Public Property GridMajorLineDashPattern As Single()
            Get
                Return mGrid.MajorLineDashPattern
            End Get
            Set(value As Single())
                mGrid.MajorLineDashPattern = value
                Invalidate()
            End Set
        End Property

        Public Property GridMajorLineFrequency As Size
            Get
                Return mGrid.MajorLineFrequency
            End Get
            Set(value As Size)
                mGrid.MajorLineFrequency = value
                Invalidate()
            End Set
        End Property
#End Region

#Region "Coordinates"
        Public Overridable Property DocScale As Single
            Get
                Return mDocScale
            End Get
            Set(value As Single)
                If value <= 0 OrElse value = mDocScale Then Return
                mDocScale = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The document point shown at the top-left corner of the view.</summary>
        Public Overridable Property DocPosition As PointF
            Get
                Return mDocPosition
            End Get
            Set(value As PointF)
                If Not ShowsNegativeCoordinates Then
                    value = New PointF(Math.Max(0, value.X), Math.Max(0, value.Y))
                End If
                If value = mDocPosition Then Return
                mDocPosition = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The size of the visible area in document units.</summary>
        Public ReadOnly Property DocExtent As SizeF
            Get
                Dim sz As Size = DisplaySize
                Return New SizeF(sz.Width / mDocScale, sz.Height / mDocScale)
            End Get
        End Property

        Public ReadOnly Property DocumentTopLeft As PointF
            Get
                Return mDocument.Bounds.Location
            End Get
        End Property

        Public ReadOnly Property DocumentSize As SizeF
            Get
                Return mDocument.Bounds.Size
            End Get
        End Property

        Public Function ConvertViewToDoc(p As Point) As PointF
            Return New PointF(mDocPosition.X + p.X / mDocScale, mDocPosition.Y + p.Y / mDocScale)
        End Function

        Public Function ConvertViewToDoc(r As Rectangle) As RectangleF
            Dim p As PointF = ConvertViewToDoc(r.Location)
            Return New RectangleF(p.X, p.Y, r.Width / mDocScale, r.Height / mDocScale)
        End Function

        Public Function ConvertDocToView(p As PointF) As Point
            Return New Point(CInt(Math.Round((p.X - mDocPosition.X) * mDocScale)), CInt(Math.Round((p.Y - mDocPosition.Y) * mDocScale)))
        End Function

        Public Function ConvertDocToView(r As RectangleF) As Rectangle
            Dim p As Point = ConvertDocToView(r.Location)
            Return New Rectangle(p.X, p.Y, CInt(Math.Round(r.Width * mDocScale)), CInt(Math.Round(r.Height * mDocScale)))
        End Function

        ''' <summary>The union of the bounds of the document's objects.</summary>
        Public Overridable Function ComputeDocumentBounds() As RectangleF
            Return mDocument.ComputeBounds()
        End Function

        ''' <summary>Sets DocScale and DocPosition so that the whole document (its bounds) fits the view.</summary>
        Public Overridable Sub RescaleToFit()
            Dim b As New RectangleF(DocumentTopLeft, DocumentSize)
            Dim sz As Size = DisplaySize
            If b.Width <= 0 OrElse b.Height <= 0 OrElse sz.Width <= 0 OrElse sz.Height <= 0 Then
                DocPosition = b.Location
                Return
            End If
            mDocScale = Math.Min(sz.Width / b.Width, sz.Height / b.Height)
            DocPosition = b.Location
            Invalidate()
        End Sub

        Public Sub ScrollRectangleToVisible(r As RectangleF)
            Dim ext As SizeF = DocExtent
            Dim p As PointF = mDocPosition
            If r.X < p.X OrElse r.Right > p.X + ext.Width Then p.X = r.X + r.Width / 2 - ext.Width / 2
            If r.Y < p.Y OrElse r.Bottom > p.Y + ext.Height Then p.Y = r.Y + r.Height / 2 - ext.Height / 2
            DocPosition = p
        End Sub

        ''' <summary>Scrolls by whole tenths of the visible area.</summary>
        Public Sub ScrollLine(dx As Single, dy As Single)
            Dim ext As SizeF = DocExtent
            DocPosition = New PointF(mDocPosition.X + dx * ext.Width / 10, mDocPosition.Y + dy * ext.Height / 10)
        End Sub
#End Region

#Region "Picking"
        Public Overridable Function PickObject(doc As Boolean, vw As Boolean, p As PointF, selectableOnly As Boolean) As GoObject
            Dim layers As New List(Of GoLayer)
            If vw Then layers.Add(mViewLayer)
            If doc Then
                Dim dl As New List(Of GoLayer)(mDocument.Layers.mLayers)
                dl.Reverse()
                layers.AddRange(dl)
            End If
            If vw Then layers.Add(mBackgroundLayer)
            For Each l As GoLayer In layers
                If Not l.Visible Then Continue For
                If selectableOnly AndAlso Not l.AllowSelect Then Continue For
                For i As Integer = l.mObjects.Count - 1 To 0 Step -1
                    Dim o As GoObject = l.mObjects(i)
                    If o Is mGrid OrElse Not o.Visible OrElse Not o.ContainsPoint(p) Then Continue For
                    If TypeOf o Is GoGroup Then
                        Dim c As GoObject = CType(o, GoGroup).PickChild(p, selectableOnly)
                        If c IsNot Nothing Then Return c
                    End If
                    If Not selectableOnly OrElse o.Selectable Then Return o
                Next
            Next
            Return Nothing
        End Function

        Public Overridable Function PickObjects(doc As Boolean, vw As Boolean, p As PointF, Optional selectableOnly As Boolean = False, Optional coll As GoCollection = Nothing, Optional max As Integer = Integer.MaxValue) As GoCollection
            If coll Is Nothing Then coll = New GoCollection()
            Dim layers As New List(Of GoLayer)
            If vw Then layers.Add(mViewLayer)
            If doc Then
                Dim dl As New List(Of GoLayer)(mDocument.Layers.mLayers)
                dl.Reverse()
                layers.AddRange(dl)
            End If
            For Each l As GoLayer In layers
                If Not l.Visible Then Continue For
                For i As Integer = l.mObjects.Count - 1 To 0 Step -1
                    If coll.Count >= max Then Return coll
                    Dim o As GoObject = l.mObjects(i)
                    If o.Visible AndAlso o.ContainsPoint(p) AndAlso (Not selectableOnly OrElse o.Selectable) Then coll.Add(o)
                Next
            Next
            Return coll
        End Function

        Public Overridable Function PickObjectsInRectangle(doc As Boolean, vw As Boolean, rect As RectangleF, style As GoPickInRectangleStyle, coll As GoCollection, max As Integer) As GoCollection
            If coll Is Nothing Then coll = New GoCollection()
            If doc Then mDocument.PickObjectsInRectangle(rect, style, coll, max)
            If vw Then
                For Each l As GoLayer In New GoLayer() {mBackgroundLayer, mViewLayer}
                    For Each o As GoObject In l.mObjects
                        If coll.Count >= max Then Return coll
                        If o IsNot mGrid AndAlso GoDocument.InRectangle(o, rect, style) Then coll.Add(o)
                    Next
                Next
            End If
            Return coll
        End Function

        ''' <summary>The grid point nearest p when the grid lets obj snap there, else p.</summary>
        Public Overridable Function SnapPoint(p As PointF, obj As GoObject) As PointF
            If mGrid.CanSnapPoint(p, obj, Me) Then Return mGrid.SnapPoint(p, obj, Me)
            Return p
        End Function

        ''' <summary>Selects every selectable object of the document.</summary>
        Public Overridable Sub SelectAll()
            For Each o As GoObject In mDocument.AllObjects()
                If Not o.Visible Then Continue For
                ' A node that is not selectable itself is selected through its selection object, as the rubber band does.
                If o.Selectable Then
                    mSelection.Add(o)
                ElseIf o.SelectionObject IsNot Nothing AndAlso o.SelectionObject.Selectable Then
                    mSelection.Add(o.SelectionObject)
                End If
            Next
            RaiseSelectionFinished()
        End Sub
#End Region

#Region "Transactions"
        Public Function StartTransaction() As Boolean
            Return mDocument.StartTransaction()
        End Function

        Public Function FinishTransaction(tname As String) As Boolean
            Return mDocument.FinishTransaction(tname)
        End Function

        Public Function AbortTransaction() As Boolean
            Return mDocument.AbortTransaction()
        End Function

        Public Overridable Function CanUndo() As Boolean
            Return mDocument.UndoManager IsNot Nothing AndAlso mDocument.UndoManager.CanUndo()
        End Function

        Public Overridable Sub Undo()
            If mDocument.UndoManager Is Nothing Then Return
            mSelection.Clear()
            mDocument.UndoManager.Undo()
            Invalidate()
        End Sub

        Public Overridable Sub Redo()
            If mDocument.UndoManager Is Nothing Then Return
            mSelection.Clear()
            mDocument.UndoManager.Redo()
            Invalidate()
        End Sub

        Public Sub BeginUpdate()
            mUpdateLevel += 1
        End Sub

        Public Sub EndUpdate()
            If mUpdateLevel > 0 Then mUpdateLevel -= 1
            If mUpdateLevel = 0 Then Invalidate()
        End Sub
#End Region

#Region "Events raised for objects and tools"
        Friend Sub RaiseObjectGotSelection(obj As GoObject)
            RaiseEvent ObjectGotSelection(Me, New GoSelectionEventArgs(obj))
        End Sub

        Friend Sub RaiseSelectionFinished()
            RaiseEvent SelectionFinished(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseSelectionMoved()
            RaiseEvent SelectionMoved(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseObjectClicked(obj As GoObject, evt As GoInputEventArgs)
            ' A right click on an object raises no event in this stub, while GoDiagram's view
            ' raises ObjectContextClicked for it.
            If obj Is Nothing OrElse evt.Buttons = MouseButtons.Right Then Return
            If evt.DoubleClick Then
                RaiseEvent ObjectDoubleClicked(Me, New GoObjectEventArgs(obj, evt))
            Else
                RaiseEvent ObjectSingleClicked(Me, New GoObjectEventArgs(obj, evt))
            End If
        End Sub
#End Region

#Region "Tools and input"
        Public Property Tool As GoTool
            Get
                Return mTool
            End Get
            Set(value As GoTool)
                mTool = If(value, mDefaultTool)
            End Set
        End Property

        Public Property DefaultTool As GoTool
            Get
                Return mDefaultTool
            End Get
            Set(value As GoTool)
                If value Is Nothing Then Return
                If mTool Is mDefaultTool Then mTool = value
                mDefaultTool = value
            End Set
        End Property

        Public ReadOnly Property LastInput As GoInputEventArgs
            Get
                Return mLastInput
            End Get
        End Property

        Public ReadOnly Property FirstInput As GoInputEventArgs
            Get
                Return mFirstInput
            End Get
        End Property

        Private Sub UpdateInput(target As GoInputEventArgs, e As MouseEventArgs, doubleClick As Boolean)
            target.ViewPoint = e.Location
            target.DocPoint = ConvertViewToDoc(e.Location)
            target.Buttons = e.Button
            target.Delta = e.Delta
            target.Modifiers = Control.ModifierKeys
            target.DoubleClick = doubleClick
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Focused Then Focus()
            UpdateInput(mLastInput, e, e.Clicks > 1)
            UpdateInput(mFirstInput, e, e.Clicks > 1)
            MyBase.OnMouseDown(e)
            mTool.DoMouseDown()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            UpdateInput(mLastInput, e, False)
            MyBase.OnMouseMove(e)
            mTool.DoMouseMove()
        End Sub

        ' The tool ends its gesture (the move committed, the band's selection made) before the view's MouseUp is raised.
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            UpdateInput(mLastInput, e, mFirstInput.DoubleClick)
            mTool.DoMouseUp()
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>
        ''' Here the wheel only updates LastInput and reaches no tool, so the view neither scrolls
        ''' nor zooms, unlike GoDiagram's view.
        ''' </summary>
        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            UpdateInput(mLastInput, e, False)
            MyBase.OnMouseWheel(e)
        End Sub

        Private Sub UpdateInput(e As DragEventArgs)
            mLastInput.ViewPoint = PointToClient(New Point(e.X, e.Y))
            mLastInput.DocPoint = ConvertViewToDoc(mLastInput.ViewPoint)
            mLastInput.Modifiers = Control.ModifierKeys
        End Sub

        Protected Overrides Sub OnDragEnter(e As DragEventArgs)
            UpdateInput(e)
            MyBase.OnDragEnter(e)
        End Sub

        Protected Overrides Sub OnDragOver(e As DragEventArgs)
            UpdateInput(e)
            MyBase.OnDragOver(e)
        End Sub

        Protected Overrides Sub OnDragDrop(e As DragEventArgs)
            UpdateInput(e)
            MyBase.OnDragDrop(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            mLastInput.Key = e.KeyCode
            mLastInput.Modifiers = e.Modifiers
            MyBase.OnKeyDown(e)
            If Not e.Handled Then mTool.DoKeyDown()
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Moves the selected objects by offset (document units), snapping their locations when snap is given.</summary>
        Friend Sub MoveSelection(offset As SizeF, snap As Boolean)
            Dim moved As New HashSet(Of GoObject)
            For Each sel As GoObject In mSelection.CopyArray()
                Dim o As GoObject = DraggedObject(sel)
                If o Is Nothing OrElse Not o.Movable OrElse moved.Contains(o) Then Continue For
                If o.Layer IsNot Nothing AndAlso Not o.Layer.AllowMove Then Continue For
                moved.Add(o)
                Dim orig As PointF = o.Location
                Dim target As New PointF(orig.X + offset.Width, orig.Y + offset.Height)
                If snap AndAlso mGrid.CanSnapPoint(target, o, Me) Then target = mGrid.SnapPoint(target, o, Me)
                o.DoMove(Me, orig, target)
            Next
        End Sub

        ''' <summary>What moves when obj is dragged: its node when it drags the node, else the top-level object.</summary>
        Friend Function DraggedObject(obj As GoObject) As GoObject
            Dim o As GoObject = obj
            If o.DragsNode Then
                Dim n As GoObject = o.ParentNode
                If n IsNot Nothing Then o = n
            End If
            While o.Parent IsNot Nothing AndAlso Not o.Parent.Selectable AndAlso Not (TypeOf o.Parent Is GoNode AndAlso o.DragsNode)
                If TypeOf o.Parent Is GoLabeledLink OrElse o.Parent.Parent Is Nothing Then Exit While
                o = o.Parent
            End While
            If TypeOf o Is GoLink AndAlso TypeOf o.Parent Is GoLabeledLink Then o = o.Parent
            Return o
        End Function
#End Region

#Region "Painting"
        Public Property IsPrinting As Boolean

        ''' <summary>The document area being painted (the visible area, or the page when printing).</summary>
        Friend Property PaintRect As RectangleF

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If mUpdateLevel > 0 Then Return
            UpdateScrollBars()
            Dim g As Graphics = e.Graphics
            Dim state As GraphicsState = g.Save()
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.ScaleTransform(mDocScale, mDocScale)
            g.TranslateTransform(-mDocPosition.X, -mDocPosition.Y)
            PaintView(g, New RectangleF(mDocPosition, DocExtent))
            ' Selection handles
            For Each kv As KeyValuePair(Of GoObject, GoObject) In mSelection.HandleMap
                Dim b As RectangleF = kv.Key.Bounds
                Dim c As Color = If(Not Focused, NoFocusSelectionColor, If(kv.Value Is mSelection.Primary, PrimarySelectionColor, SecondarySelectionColor))
                Using p As New Pen(c, 1 / mDocScale)
                    g.DrawRectangle(p, b.X - 2 / mDocScale, b.Y - 2 / mDocScale, b.Width + 4 / mDocScale, b.Height + 4 / mDocScale)
                End Using
            Next
            If Not RubberBand.IsEmpty Then
                Using p As New Pen(Color.Black, 1 / mDocScale)
                    p.DashStyle = DashStyle.Dot
                    g.DrawRectangle(p, RubberBand.X, RubberBand.Y, RubberBand.Width, RubberBand.Height)
                End Using
            End If
            g.Restore(state)
            If BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle)
        End Sub

        ''' <summary>Paints the background layer, the document's layers and the view layer into g (already in document coordinates).</summary>
        Protected Overridable Sub PaintView(g As Graphics, clipRect As RectangleF)
            PaintRect = clipRect
            If mDocScale < PaintNothingScale Then Return
            PaintLayer(g, mBackgroundLayer, clipRect)
            For Each l As GoLayer In mDocument.Layers.mLayers.ToArray()
                PaintLayer(g, l, clipRect)
            Next
            PaintLayer(g, mViewLayer, clipRect)
        End Sub

        Private Sub PaintLayer(g As Graphics, l As GoLayer, clipRect As RectangleF)
            If Not l.Visible Then Return
            If IsPrinting AndAlso Not l.AllowPrint Then Return
            If IsPrinting AndAlso l.View IsNot Nothing AndAlso Not PrintsViewObjects Then Return
            For Each o As GoObject In l.mObjects.ToArray()
                If Not o.Visible Then Continue For
                If IsPrinting AndAlso Not o.Printable Then Continue For
                If o Is mGrid Then
                    If mGrid.Style = GoViewGridStyle.None Then Continue For
                ElseIf Not RectangleF.Inflate(o.Bounds, 10, 10).IntersectsWith(clipRect) Then
                    Continue For
                End If
                Try
                    o.Paint(g, Me)
                Catch ex As Exception
                    ' One faulty object must not stop the rest of the picture.
                End Try
            Next
        End Sub

        ''' <summary>A picture of the visible part of the view.</summary>
        Public Function GetBitmap() As Bitmap
            Dim sz As Size = DisplaySize
            Dim bmp As New Bitmap(Math.Max(1, sz.Width), Math.Max(1, sz.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(BackColor)
                g.ScaleTransform(mDocScale, mDocScale)
                g.TranslateTransform(-mDocPosition.X, -mDocPosition.Y)
                PaintView(g, New RectangleF(mDocPosition, DocExtent))
            End Using
            Return bmp
        End Function

        ''' <summary>A picture, at the view's scale, of the objects of coll within bounds; transparent when asked.</summary>
        Public Function GetBitmapFromCollection(coll As GoCollection, bounds As RectangleF, transparent As Boolean) As Bitmap
            Dim w As Integer = Math.Max(1, CInt(Math.Ceiling(bounds.Width * mDocScale)))
            Dim h As Integer = Math.Max(1, CInt(Math.Ceiling(bounds.Height * mDocScale)))
            Dim bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(If(transparent, Color.Transparent, BackColor))
                g.ScaleTransform(mDocScale, mDocScale)
                g.TranslateTransform(-bounds.X, -bounds.Y)
                For Each o As GoObject In coll.CopyArray()
                    If o.Visible Then o.Paint(g, Me)
                Next
            End Using
            Return bmp
        End Function

        Public Function GetBitmapFromCollection(coll As GoCollection) As Bitmap
            Dim r As RectangleF = RectangleF.Empty
            For Each o As GoObject In coll.CopyArray()
                r = If(r.IsEmpty, o.Bounds, RectangleF.Union(r, o.Bounds))
            Next
            Return GetBitmapFromCollection(coll, r, False)
        End Function
#End Region

#Region "Printing"
        Private mPrintPages As List(Of RectangleF)
        Private mPrintPageIndex As Integer

        ''' <summary>The document area to print; PrintScale maps it onto pages.</summary>
        Public Overridable ReadOnly Property PrintDocumentSize As SizeF
            Get
                Dim b As RectangleF = ComputeDocumentBounds()
                Return New SizeF(b.Right, b.Bottom)
            End Get
        End Property

        ''' <summary>Prints the document through a PrintDocument, tiling it over as many pages as PrintScale needs.</summary>
        Public Overridable Sub Print()
            Using pd As New PrintDocument()
                pd.DocumentName = Name
                AddHandler pd.BeginPrint, AddressOf PrintBegin
                AddHandler pd.PrintPage, AddressOf PrintPage
                pd.Print()
            End Using
        End Sub

        Protected Overridable Sub PrintBegin(sender As Object, e As PrintEventArgs)
            mPrintPages = Nothing
            mPrintPageIndex = 0
        End Sub

        Protected Overridable Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim area As Rectangle = e.MarginBounds
            Dim scale As Single = If(PrintScale > 0, PrintScale, 1)
            If mPrintPages Is Nothing Then
                mPrintPages = New List(Of RectangleF)
                Dim b As RectangleF = ComputeDocumentBounds()
                Dim pw As Single = area.Width / scale, ph As Single = area.Height / scale
                If b.Width <= 0 OrElse b.Height <= 0 Then b = New RectangleF(b.Location, New SizeF(pw, ph))
                Dim y As Single = b.Y
                Do
                    Dim x As Single = b.X
                    Do
                        mPrintPages.Add(New RectangleF(x, y, pw, ph))
                        x += pw
                    Loop While x < b.Right
                    y += ph
                Loop While y < b.Bottom
            End If
            Dim page As RectangleF = mPrintPages(mPrintPageIndex)
            Dim g As Graphics = e.Graphics
            Dim state As GraphicsState = g.Save()
            g.SetClip(area)
            g.TranslateTransform(area.X, area.Y)
            g.ScaleTransform(scale, scale)
            g.TranslateTransform(-page.X, -page.Y)
            IsPrinting = True
            Try
                PaintView(g, page)
            Finally
                IsPrinting = False
                g.Restore(state)
            End Try
            mPrintPageIndex += 1
            e.HasMorePages = mPrintPageIndex < mPrintPages.Count
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso mDocument IsNot Nothing Then mDocument.Views.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Finds the view that a context-menu item belongs to.</summary>
    Public Class GoContextMenu
        Inherits ContextMenu

        Public Sub New(view As GoView)
            MyBase.New()
            Me.View = view
        End Sub

        Public ReadOnly Property View As GoView

        Public Shared Function FindView(item As MenuItem) As GoView
            If item Is Nothing Then Return Nothing
            Dim cm As ContextMenu = item.GetContextMenu()
            If cm Is Nothing Then Return Nothing
            If TypeOf cm Is GoContextMenu Then Return CType(cm, GoContextMenu).View
            Return TryCast(cm.SourceControl, GoView)
        End Function
    End Class

End Namespace
