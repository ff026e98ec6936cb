' Stand-in for Northwoods Go (GoDiagram): mouse tools of a view (GoTool, GoToolSelecting, GoToolDragging, GoToolRubberBanding).

Namespace Northwoods.Go

    ''' <summary>Handles the mouse and keyboard of a view while it is the view's Tool.</summary>
    <Serializable()> Public Class GoTool

        Private ReadOnly mView As GoView

        Public Sub New(view As GoView)
            mView = view
        End Sub

        Public ReadOnly Property View As GoView
            Get
                Return mView
            End Get
        End Property

        Public ReadOnly Property Selection As GoSelection
            Get
                Return mView.Selection
            End Get
        End Property

        Public ReadOnly Property LastInput As GoInputEventArgs
            Get
                Return mView.LastInput
            End Get
        End Property

        Public ReadOnly Property FirstInput As GoInputEventArgs
            Get
                Return mView.FirstInput
            End Get
        End Property

        Public Property CurrentObject As GoObject

        Public Overridable Sub Start()
        End Sub

        Public Overridable Sub [Stop]()
        End Sub

        ''' <summary>Stops this tool and gives the view back its default tool.</summary>
        Public Overridable Sub StopTool()
            If mView.Tool Is Me Then
                [Stop]()
                mView.Tool = mView.DefaultTool
                mView.Tool.Start()
            End If
        End Sub

        Public Overridable Sub DoMouseDown()
        End Sub

        Public Overridable Sub DoMouseMove()
        End Sub

        Public Overridable Sub DoMouseUp()
            StopTool()
        End Sub

        Public Overridable Sub DoKeyDown()
        End Sub

        ''' <summary>Lets a GoButton under the click run its Action.</summary>
        Friend Function DoAction(evt As GoInputEventArgs) As Boolean
            Dim o As GoObject = mView.PickObject(True, True, evt.DocPoint, False)
            While o IsNot Nothing
                If TypeOf o Is GoButton Then
                    Dim b As GoButton = CType(o, GoButton)
                    If Not b.ActionEnabled Then Return False
                    b.OnAction(mView, evt)
                    Return True
                End If
                o = o.Parent
            End While
            Return False
        End Function
    End Class

    ''' <summary>Selects on a click: the object under the pointer alone, or toggled/added with Control/Shift.</summary>
    <Serializable()> Public Class GoToolSelecting
        Inherits GoTool

        Public Sub New(view As GoView)
            MyBase.New(view)
        End Sub

        Public Overrides Sub Start()
            MyBase.Start()
        End Sub

        Public Overrides Sub [Stop]()
            MyBase.Stop()
        End Sub

        Public Overrides Sub DoMouseUp()
            Dim evt As GoInputEventArgs = LastInput
            If View.AllowSelect Then DoSelect(evt)
            DoClick(evt)
            StopTool()
        End Sub

        Public Overridable Sub DoSelect(evt As GoInputEventArgs)
            If Not View.AllowSelect Then Return
            Dim obj As GoObject = View.PickObject(True, False, evt.DocPoint, True)
            If evt.Control Then
                If obj IsNot Nothing Then Selection.Toggle(obj)
            ElseIf evt.Shift Then
                If obj IsNot Nothing Then Selection.Add(obj)
            ElseIf obj Is Nothing Then
                If evt.Buttons <> MouseButtons.Right OrElse View.ContextClickSingleSelection Then Selection.Clear()
            ElseIf Not Selection.Contains(obj) OrElse (evt.Buttons <> MouseButtons.Right OrElse View.ContextClickSingleSelection) Then
                Selection.Select(obj)
            End If
            CurrentObject = obj
            View.RaiseSelectionFinished()
        End Sub

        Public Overridable Sub DoClick(evt As GoInputEventArgs)
            If DoAction(evt) Then Return
            Dim obj As GoObject = View.PickObject(True, False, evt.DocPoint, False)
            View.RaiseObjectClicked(obj, evt)
        End Sub
    End Class

    ''' <summary>Moves the selection with the mouse inside one "Move Selection" transaction, snapping to the grid as the view asks.</summary>
    <Serializable()> Public Class GoToolDragging
        Inherits GoTool

        Private mLast As PointF
        Private mMoved As Boolean

        Public Sub New(view As GoView)
            MyBase.New(view)
        End Sub

        ''' <summary>
        ''' In this stub a drag always moves the selection, unlike Northwoods Go, where
        ''' GoToolDragging can also copy the selection when Control is held at the drop.
        ''' </summary>
        Public Overrides Sub Start()
            mLast = FirstInput.DocPoint
            mMoved = False
            View.StartTransaction()
        End Sub

        Public Overrides Sub DoMouseMove()
            Dim p As PointF = LastInput.DocPoint
            Dim offset As New SizeF(p.X - mLast.X, p.Y - mLast.Y)
            If offset.IsEmpty Then Return
            If View.DragsRealtime Then
                View.MoveSelection(offset, View.GridSnapDrag = GoViewSnapStyle.Jump)
                mMoved = True
                ' With jumping the object may land short of the pointer: measure from where it went.
                mLast = p
            End If
        End Sub

        Public Overrides Sub DoMouseUp()
            Dim p As PointF = LastInput.DocPoint
            Dim offset As New SizeF(p.X - mLast.X, p.Y - mLast.Y)
            If Not offset.IsEmpty OrElse View.GridSnapDrag = GoViewSnapStyle.After Then
                View.MoveSelection(offset, View.GridSnapDrag <> GoViewSnapStyle.None)
                mMoved = True
            End If
            StopTool()
        End Sub

        Public Overrides Sub [Stop]()
            If mMoved Then
                View.FinishTransaction("Move Selection")
                View.RaiseSelectionMoved()
            Else
                View.AbortTransaction()
            End If
            mMoved = False
        End Sub
    End Class

    ''' <summary>Draws a rectangle with the mouse and selects the objects it takes in, by the view's SelectInRectangleStyle.</summary>
    <Serializable()> Public Class GoToolRubberBanding
        Inherits GoTool

        Public Sub New(view As GoView)
            MyBase.New(view)
        End Sub

        Public ReadOnly Property Box As RectangleF
            Get
                Dim a As PointF = FirstInput.DocPoint, b As PointF = LastInput.DocPoint
                Return New RectangleF(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Abs(a.X - b.X), Math.Abs(a.Y - b.Y))
            End Get
        End Property

        Public Overrides Sub DoMouseMove()
            View.RubberBand = Box
            View.Invalidate()
        End Sub

        Public Overrides Sub DoMouseUp()
            Dim r As RectangleF = Box
            View.RubberBand = RectangleF.Empty
            If View.AllowSelect Then
                Dim coll As GoCollection = View.PickObjectsInRectangle(True, False, r, View.SelectInRectangleStyle, Nothing, Integer.MaxValue)
                If Not LastInput.Control AndAlso Not LastInput.Shift Then View.Selection.Clear()
                For Each o As GoObject In coll.CopyArray()
                    If o.Selectable Then
                        View.Selection.Add(o)
                    ElseIf o.SelectionObject IsNot Nothing AndAlso o.SelectionObject.Selectable Then
                        View.Selection.Add(o.SelectionObject)
                    End If
                Next
                View.RaiseSelectionFinished()
            End If
            View.Invalidate()
            StopTool()
        End Sub

        Public Overrides Sub [Stop]()
            View.RubberBand = RectangleF.Empty
        End Sub
    End Class

    ''' <summary>The default tool: a press and drag on a movable object drags it, on the background draws a rubber band; a click selects.</summary>
    Friend Class GoToolManager
        Inherits GoTool

        Private mDown As Boolean

        Public Sub New(view As GoView)
            MyBase.New(view)
        End Sub

        Public Overrides Sub DoMouseDown()
            mDown = True
        End Sub

        ''' <summary>
        ''' Only a plain left-button drag is handled here, and it can only start dragging or rubber
        ''' banding, unlike Northwoods Go, where GoToolManager searches the view's MouseDownTools,
        ''' MouseMoveTools and MouseUpTools lists for the first tool that can start, such as
        ''' resizing or linking.
        ''' </summary>
        Public Overrides Sub DoMouseMove()
            If Not mDown Then Return
            Dim a As Point = FirstInput.ViewPoint, b As Point = LastInput.ViewPoint
            If Math.Abs(a.X - b.X) < SystemInformation.DragSize.Width AndAlso Math.Abs(a.Y - b.Y) < SystemInformation.DragSize.Height Then Return
            If FirstInput.Buttons <> MouseButtons.Left Then Return
            mDown = False
            ' A drag on a view that allows no selecting neither moves nor selects: the program draws with it itself.
            If Not View.AllowSelect Then Return
            Dim obj As GoObject = View.PickObject(True, False, FirstInput.DocPoint, True)
            Dim next1 As GoTool = Nothing
            If obj IsNot Nothing Then
                If Not View.Selection.Contains(obj) Then
                    If FirstInput.Control OrElse FirstInput.Shift Then View.Selection.Add(obj) Else View.Selection.Select(obj)
                End If
                Dim d As GoObject = View.DraggedObject(obj)
                If View.AllowMove AndAlso d IsNot Nothing AndAlso d.Movable AndAlso View.Selection.Contains(obj) Then next1 = New GoToolDragging(View)
            Else
                next1 = New GoToolRubberBanding(View)
            End If
            If next1 Is Nothing Then Return
            View.Tool = next1
            next1.Start()
            next1.DoMouseMove()
        End Sub

        Public Overrides Sub DoMouseUp()
            If Not mDown Then Return
            mDown = False
            Dim t As New GoToolSelecting(View)
            If View.AllowSelect Then t.DoSelect(LastInput)
            t.DoClick(LastInput)
        End Sub

        Public Overrides Sub DoKeyDown()
            If Not View.AllowKey Then Return
            Dim evt As GoInputEventArgs = LastInput
            Dim d As Single = If(evt.Control, View.ArrowMoveSmall, View.ArrowMoveLarge)
            Dim offset As SizeF
            Select Case evt.Key
                Case Keys.Left : offset = New SizeF(-d, 0)
                Case Keys.Right : offset = New SizeF(d, 0)
                Case Keys.Up : offset = New SizeF(0, -d)
                Case Keys.Down : offset = New SizeF(0, d)
                Case Keys.Delete
                    If Not View.AllowDelete OrElse View.Selection.Count = 0 Then Return
                    View.StartTransaction()
                    For Each o As GoObject In View.Selection.CopyArray()
                        Dim top As GoObject = View.DraggedObject(o)
                        View.Document.Remove(top)
                    Next
                    View.FinishTransaction("Delete Selection")
                    Return
                Case Else
                    Return
            End Select
            If Not View.AllowMove OrElse View.Selection.Count = 0 Then Return
            View.StartTransaction()
            View.MoveSelection(offset, False)
            View.FinishTransaction("Move Selection")
            View.RaiseSelectionMoved()
        End Sub
    End Class

End Namespace
