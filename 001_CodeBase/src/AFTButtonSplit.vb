''' <summary>
''' A button with a drop-down part: a click on the arrow at its right opens SplitMenuStrip (or
''' SplitMenu) under the button; a click anywhere else is an ordinary Click.
''' </summary>
Public Class AFTButtonSplit
    Inherits Button

    Private Const SplitWidth As Integer = 18

    Public Property SplitMenu As ContextMenu
    Public Property SplitMenuStrip As ContextMenuStrip

    Private ReadOnly Property HasMenu As Boolean
        Get
            Return SplitMenuStrip IsNot Nothing OrElse SplitMenu IsNot Nothing
        End Get
    End Property

    Private Function InSplit(ByVal p As Point) As Boolean
        Return HasMenu AndAlso p.X >= Width - SplitWidth
    End Function

    Private mSplitClicked As Boolean

    Protected Overrides Sub OnMouseDown(mevent As MouseEventArgs)
        mSplitClicked = (mevent.Button = MouseButtons.Left AndAlso InSplit(mevent.Location))
        MyBase.OnMouseDown(mevent)
    End Sub

    Protected Overrides Sub OnMouseUp(mevent As MouseEventArgs)
        If mSplitClicked AndAlso InSplit(mevent.Location) Then
            Dim Below As New Point(0, Height)
            If SplitMenuStrip IsNot Nothing Then
                SplitMenuStrip.Show(Me, Below)
            Else
                SplitMenu.Show(Me, Below)
            End If
        End If
        MyBase.OnMouseUp(mevent)
    End Sub

    ' A click on the arrow opened the menu and is not passed on as Click.
    Protected Overrides Sub OnClick(e As EventArgs)
        If mSplitClicked Then
            mSplitClicked = False
            Exit Sub
        End If
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        If Not HasMenu Then Exit Sub
        Dim x As Integer = Width - SplitWidth
        pevent.Graphics.DrawLine(SystemPens.ControlDark, x, 4, x, Height - 5)
        Dim cx As Integer = x + SplitWidth \ 2
        Dim cy As Integer = Height \ 2
        pevent.Graphics.FillPolygon(If(Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText),
                                    New Point() {New Point(cx - 3, cy - 1), New Point(cx + 4, cy - 1), New Point(cx, cy + 3)})
    End Sub

End Class
