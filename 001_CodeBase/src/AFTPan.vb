''' <summary>
''' The pan tool of the workspace and report diagrams: dragging with any mouse button held moves
''' the view's document position with the mouse. It stays the view's tool after the button is
''' released; the view's owner puts the default tool back.
''' </summary>
<Serializable()> Friend Class AFTPan
    Inherits Northwoods.Go.GoTool

    Private mDragging As Boolean
    Private mStartViewPoint As Point
    Private mStartDocPosition As PointF

    Public Sub New(ByVal View As Northwoods.Go.GoView)
        MyBase.New(View)
    End Sub

    Private Sub BeginDrag()
        mDragging = True
        mStartViewPoint = LastInput.ViewPoint
        mStartDocPosition = View.DocPosition
    End Sub

    Public Overrides Sub DoMouseDown()
        BeginDrag()
    End Sub

    ' A tool set up while the button is already down starts the drag at the first move.
    Public Overrides Sub DoMouseMove()
        If LastInput.Buttons = MouseButtons.None Then
            mDragging = False
            Exit Sub
        End If
        If Not mDragging Then BeginDrag()
        Dim s As Single = If(View.DocScale > 0, View.DocScale, 1)
        View.DocPosition = New PointF(mStartDocPosition.X - (LastInput.ViewPoint.X - mStartViewPoint.X) / s,
                                      mStartDocPosition.Y - (LastInput.ViewPoint.Y - mStartViewPoint.Y) / s)
    End Sub

    Public Overrides Sub DoMouseUp()
        mDragging = False
    End Sub

End Class
