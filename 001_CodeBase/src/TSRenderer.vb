Class TSRenderer
    Inherits ToolStripProfessionalRenderer

    ''' <summary>
    ''' Custom rendereing function for ToolStrip that allows you to set the backcolor on the button MouseOverBackColor.  Does not change the background color.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)
        Dim Btn As ToolStripButton = CType(e.Item, ToolStripButton)
        'Change this to change buttons whose MouseOverBackground is changed
        If Not Btn Is Nothing And Btn.Name.StartsWith("tbc") Then
            Dim r As New Rectangle(Point.Empty, e.Item.Size)
            Using br As New SolidBrush(Btn.BackColor)
                e.Graphics.FillRectangle(br, r)
            End Using
        Else
            MyBase.OnRenderButtonBackground(e)
        End If
    End Sub
End Class
