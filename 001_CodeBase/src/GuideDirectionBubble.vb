''' <summary>
''' A form that shows a tip bubble beside a point on screen, with an arrow image whose side and
''' placement depend on a direction value, and which fades in after it appears. ShowTip resets the
''' form, applies colors and text, and sets the height from checkheight. It then positions the form
''' relative to the given point and shows it owned by FormGraphGuide, while Timer1 raises Opacity
''' step by step. The Paint handler draws a rounded background and a black border using the shared
''' helpers, which both build their outline with RoundedRectangle. Clicking label3 hides the bubble
''' and activates FormGraphGuide if it is visible, otherwise FORMMDI.
''' </summary>
Public Class GuideDirectionBubble
    ' show a popup tip after pointing a control
    Friend Enum pointDirectionEnum
        None = 0
        Up = 1
        Down = 2
        RightBottom = 3
        RightTop = 4
        Left = 5
        LeftBottom = 6
    End Enum
    ''' <summary>
    ''' A negative index leaves the number label blank; otherwise index 3 shows as "3.". pbRight is
    ''' made visible here because the None and LeftBottom cases hide it and nothing else turns it
    ''' back on.
    ''' </summary>
    Friend Sub ShowTip(ByVal index As Integer, ByVal text As String, ByVal loc As Point, ByVal direction As pointDirectionEnum)
        pbRight.Visible = True
        pbLeft.Visible = False
        If Me.Visible Then Me.Hide()
        ' The height is collapsed to 1 before Show, so the form starts tiny until SetBounds below
        ' applies the measured height.
        Me.Height = 1
        ' necessary for auto transparent
        lblDesc.ForeColor = GuideSettings.DirectionBubbleTextColor
        Label1.ForeColor = GuideSettings.DirectionBubbleArrowColor
        label3.ForeColor = GuideSettings.DirectionBubbleArrowColor

        lblDesc.Text = text
        If index < 0 Then
            Label1.Text = ""
        Else
            Label1.Text = CStr(index) & "."
        End If

        ' With a 5 ms interval and a 0.05 step per tick, the fade from 0 to 1 takes about 20
        ' ticks.
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 5
        Me.Opacity = 0
        Me.Show(FormGraphGuide)
        Me.Timer1.Start()

        ' The height must be applied before the Select, because the Down, RightBottom and
        ' LeftBottom positions subtract Me.Height from loc.Y.
        Dim haha As Single = checkheight()
        ' Only LeftBottom gets a 60 pixel minimum height; every other direction uses the measured
        ' value as it is.
        If haha < 60 And direction = pointDirectionEnum.LeftBottom Then
            haha = 60
        End If
        Me.SetBounds(Me.Left, Me.Top, Me.Width, CInt(haha))

        Select Case direction
            Case pointDirectionEnum.Down
                pbRight.Image = RENVEVIAJunctionImages.ReplaceColor(My.Resources.guidedownarrowyellow, GuideSettings.DirectionBubbleArrowColor)
                pbRight.Dock = DockStyle.Bottom
                ' The bubble sits above the point, with its bottom edge on loc.Y; for loc
                ' (100,300) and height 80 the top is at 220.
                Me.Location = New Point(loc.X, loc.Y - Me.Height)
            Case pointDirectionEnum.Left

                pbRight.Image = RENVEVIAJunctionImages.ReplaceColor(My.Resources.guideleftarrowyellow, GuideSettings.DirectionBubbleArrowColor)
                pbRight.Dock = DockStyle.Top
                ' The form's top-left corner goes exactly at loc, with the arrow docked at the
                ' top.
                Me.Location = loc
            Case pointDirectionEnum.RightBottom

                pbRight.Image = RENVEVIAJunctionImages.ReplaceColor(My.Resources.guiderightarrowyellow, GuideSettings.DirectionBubbleArrowColor)
                pbRight.Dock = DockStyle.Bottom
                ' The bottom edge is 26 pixels below loc.Y; for loc.Y 300 and height 80 the top is
                ' at 246.
                Me.Location = New Point(loc.X, loc.Y - Me.Height + 26)
            Case pointDirectionEnum.LeftBottom
                ' LeftBottom is the only case that uses pbLeft, and it hides pbRight so only one
                ' arrow shows.
                pbLeft.Image = RENVEVIAJunctionImages.ReplaceColor(My.Resources.guideleftarrowyellow, GuideSettings.DirectionBubbleArrowColor)
                pbLeft.Dock = DockStyle.Bottom
                pbRight.Visible = False
                pbLeft.Visible = True
                Me.Location = New Point(loc.X, loc.Y - Me.Height + 26)
            Case pointDirectionEnum.RightTop
                pbRight.Image = RENVEVIAJunctionImages.ReplaceColor(My.Resources.guiderightarrowyellow, GuideSettings.DirectionBubbleArrowColor)
                pbRight.Dock = DockStyle.Top
                Me.Location = loc
            Case pointDirectionEnum.None
                pbRight.Visible = False
                ' No arrow is shown; the top-left corner goes at loc.
                Me.Location = loc
        End Select

        ' Invalidate forces the rounded background to be repainted at the new size.
        Me.Invalidate()
    End Sub
    Private Sub label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles label3.Click
        Me.Hide()
        If FormGraphGuide.Visible Then
            FormGraphGuide.Activate()
        Else
            FORMMDI.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Measures lblDesc's text word-wrapped to the label's current width, using 1000 as an open
    ''' height limit, then adds top and bottom padding plus 12. For example, a measured height of 45
    ''' with no padding returns 57.
    ''' </summary>
    Public Function checkheight() As Single

        Dim grfPath As New System.Drawing.Drawing2D.GraphicsPath
        Dim G As System.Drawing.Graphics = Me.lblDesc.CreateGraphics
        Dim ProposedSize As New Size(Me.lblDesc.Width, 1000) ' Arbitrary size
        Dim PreferredSize As Integer = TextRenderer.MeasureText(Me.lblDesc.Text, Me.lblDesc.Font, ProposedSize, TextFormatFlags.WordBreak).Height + Me.lblDesc.Padding.Top
        G.Dispose()
        grfPath.Dispose()
        Return PreferredSize + Me.lblDesc.Padding.Bottom + 12

    End Function
    Private Sub GuideDirectionBubble_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The whole client area is cleared first, so the corners outside the rounded shape keep
        ' this color.
        e.Graphics.Clear(Color.LavenderBlush)
        Dim sb As New SolidBrush(GuideSettings.DirectionBubbleBackColor)
        Dim rc As Rectangle = Me.ClientRectangle
        ' Shrinking by 1 keeps the right and bottom border strokes inside the client area instead
        ' of one pixel past it.
        rc.Width -= 1
        rc.Height -= 1
        FillRoundedRectangle(e.Graphics, rc, sb, 5)
        sb.Dispose()
        DrawRoundedRectangle(e.Graphics, rc, Pens.Black, 5)
    End Sub
    Public Shared Sub FillRoundedRectangle(ByVal graphics As System.Drawing.Graphics, ByVal rectangle As System.Drawing.Rectangle, ByVal brush As System.Drawing.Brush, ByVal radius As Integer)
        ' Check arguments.
        If graphics Is Nothing Then Throw New System.ArgumentNullException("graphics")

        ' Set quality.
        Dim oldSmoothingMode As System.Drawing.Drawing2D.SmoothingMode = graphics.SmoothingMode
        ' The caller's smoothing mode is saved and restored, so the anti-aliasing applies only to
        ' this fill.
        graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

        ' Draw rectangle.
        Using graphicsPath As System.Drawing.Drawing2D.GraphicsPath = RoundedRectangle(rectangle, radius)
            graphics.FillPath(brush, graphicsPath)
        End Using

        ' Reset quality.
        graphics.SmoothingMode = oldSmoothingMode
    End Sub
    ''' <summary>
    ''' Builds a closed clockwise outline starting along the top edge. Each corner arc lies in a
    ''' square with sides of 2 × radius, and GraphicsPath joins each line end to the next arc start.
    ''' For radius 5, the corner squares are 10 pixels wide.
    ''' </summary>
    Public Shared Function RoundedRectangle(ByVal r As System.Drawing.Rectangle, ByVal radius As Integer) As System.Drawing.Drawing2D.GraphicsPath
        Dim graphicsPath As New System.Drawing.Drawing2D.GraphicsPath()
        Dim diameter As Integer = radius * 2

        graphicsPath.AddLine(r.Left + diameter, r.Top, r.Right - diameter, r.Top)
        graphicsPath.AddArc(System.Drawing.Rectangle.FromLTRB(r.Right - diameter, r.Top, r.Right, r.Top + diameter), -90.0F, 90.0F)
        graphicsPath.AddLine(r.Right, r.Top + diameter, r.Right, r.Bottom - diameter)
        graphicsPath.AddArc(System.Drawing.Rectangle.FromLTRB(r.Right - diameter, r.Bottom - diameter, r.Right, r.Bottom), 0.0F, 90.0F)
        graphicsPath.AddLine(r.Right - diameter, r.Bottom, r.Left + diameter, r.Bottom)
        graphicsPath.AddArc(System.Drawing.Rectangle.FromLTRB(r.Left, r.Bottom - diameter, r.Left + diameter, r.Bottom), 90.0F, 90.0F)
        graphicsPath.AddLine(r.Left, r.Bottom - diameter, r.Left, r.Top + diameter)
        graphicsPath.AddArc(System.Drawing.Rectangle.FromLTRB(r.Left, r.Top, r.Left + diameter, r.Top + diameter), 180.0F, 90.0F)

        graphicsPath.CloseFigure()

        Return graphicsPath
    End Function

    Public Shared Sub DrawRoundedRectangle(ByVal graphics As System.Drawing.Graphics, ByVal rectangle As System.Drawing.Rectangle, ByVal pen As System.Drawing.Pen, ByVal radius As Integer)
        ' Check arguments.
        If graphics Is Nothing Then Throw New System.ArgumentNullException("graphics")

        ' Set quality.
        Dim oldSmoothingMode As System.Drawing.Drawing2D.SmoothingMode = graphics.SmoothingMode
        ' The saved smoothing mode is restored after drawing, just as in FillRoundedRectangle.
        graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

        ' Draw rectangle.
        Using graphicsPath As System.Drawing.Drawing2D.GraphicsPath = RoundedRectangle(rectangle, radius)
            graphics.DrawPath(pen, graphicsPath)
        End Using

        ' Reset quality.
        graphics.SmoothingMode = oldSmoothingMode
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer stops once Opacity reaches 1; until then each tick adds 0.05.
        If Me.Opacity >= 1 Then
            Me.Timer1.Stop()
        Else
            Me.Opacity += 0.05
        End If
    End Sub

    Private Sub GuideDirectionBubble_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub


End Class
