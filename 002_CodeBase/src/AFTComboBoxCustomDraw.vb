' Draws the combo box's own face: a push-button background with a drop-down arrow at the right,
' replacing the normal look. The picture depends on two things: whether the list is open, and a
' hover flag that the mouse and selection overrides set and clear. Each time the flag changes, the
' control is invalidated so it repaints. The base paint then runs so that Paint handlers still
' fire.
Imports System.Windows.Forms


Friend Class AFTComboBoxCustomDraw
    Inherits AFTComboBox


    Private Mousedover As Boolean

    Friend Sub New()
        ' UserPaint routes all drawing through OnPaint, and Opaque skips erasing the background,
        ' so OnPaint must cover the whole client area itself.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.Opaque, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Try
            ' Four cases pick the state. With the list open, hover draws Hot and no hover draws
            ' Pressed. With the list closed, hover draws Hot and no hover draws Normal.
            If DroppedDown Then

                If Mousedover Then
                    ' The button rectangle is one pixel larger on every side. For a 100x21 client
                    ' it is (-1,-1,102,23), so the button's outer edge is drawn just outside the
                    ' visible area. The arrow takes the rightmost 18 pixels, x 82 to 100.
                    ButtonRenderer.DrawButton(e.Graphics, New Rectangle(Me.ClientRectangle.X - 1, Me.ClientRectangle.Y - 1, Me.ClientRectangle.Width + 2, Me.ClientRectangle.Height + 2), System.Windows.Forms.VisualStyles.PushButtonState.Hot)

                    ComboBoxRenderer.DrawDropDownButton(e.Graphics, New Rectangle(Me.ClientRectangle.Width - 18, Me.ClientRectangle.Y, 18, Me.ClientRectangle.Height), System.Windows.Forms.VisualStyles.ComboBoxState.Hot)
                Else
                    ButtonRenderer.DrawButton(e.Graphics, New Rectangle(Me.ClientRectangle.X - 1, Me.ClientRectangle.Y - 1, Me.ClientRectangle.Width + 2, Me.ClientRectangle.Height + 2), System.Windows.Forms.VisualStyles.PushButtonState.Pressed)

                    ComboBoxRenderer.DrawDropDownButton(e.Graphics, New Rectangle(Me.ClientRectangle.Width - 18, Me.ClientRectangle.Y, 18, Me.ClientRectangle.Height), System.Windows.Forms.VisualStyles.ComboBoxState.Pressed)
                End If
            Else
                If Mousedover Then
                    ButtonRenderer.DrawButton(e.Graphics, New Rectangle(Me.ClientRectangle.X - 1, Me.ClientRectangle.Y - 1, Me.ClientRectangle.Width + 2, Me.ClientRectangle.Height + 2), System.Windows.Forms.VisualStyles.PushButtonState.Hot)

                    ComboBoxRenderer.DrawDropDownButton(e.Graphics, New Rectangle(Me.ClientRectangle.Width - 18, Me.ClientRectangle.Y, 18, Me.ClientRectangle.Height), System.Windows.Forms.VisualStyles.ComboBoxState.Hot)
                Else
                    ButtonRenderer.DrawButton(e.Graphics, New Rectangle(Me.ClientRectangle.X - 1, Me.ClientRectangle.Y - 1, Me.ClientRectangle.Width + 2, Me.ClientRectangle.Height + 2), System.Windows.Forms.VisualStyles.PushButtonState.Normal)

                    ComboBoxRenderer.DrawDropDownButton(e.Graphics, New Rectangle(Me.ClientRectangle.Width - 18, Me.ClientRectangle.Y, 18, Me.ClientRectangle.Height), System.Windows.Forms.VisualStyles.ComboBoxState.Normal)
                End If
            End If

        Catch ex As Exception

        End Try


        ' Any error from the renderers is swallowed above, so this call always runs.
        MyBase.OnPaint(e)

    End Sub

    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
        Mousedover = True
        Me.Invalidate()
        MyBase.OnMouseHover(e)
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        Mousedover = True
        Me.Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        Mousedover = False
        Me.Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub
    Protected Overrides Sub OnDropDown(ByVal e As System.EventArgs)
        ' Hover is cleared on opening so the open list draws Pressed. After a pick it draws Normal
        ' until the mouse enters again.
        Mousedover = False
        Me.Invalidate()
        MyBase.OnDropDown(e)
    End Sub
    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As System.EventArgs)
        Mousedover = False
        Me.Invalidate()
        MyBase.OnSelectionChangeCommitted(e)
    End Sub

End Class
