Option Strict Off
Option Explicit On

''' <summary>
''' The Graph Guide window opened from the guide button of a graph's toolbar. It sits beside the
''' button and owns the numbered direction bubbles that point at the controls the guide steps
''' name (DirectionBubbles(n) is the bubble of step n, made on first use).
''' </summary>
Friend Class GuideFormGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>True while the window is being shown, so its events don't act on the graph.</summary>
    Friend loading As Boolean
    ''' <summary>True while the guide is being closed from outside (DeactivateGuide).</summary>
    Friend DeActivating As Boolean

    Private Bubbles As New Dictionary(Of Integer, GuideDirectionBubble)
    Private Umbrella As GuideUmbrella
    Private LastAnchor As Point

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.Text = "Graph Guide"
        Me.ClientSize = New Size(260, 120)
        Umbrella = New GuideUmbrella
        Umbrella.GuideCaption = "Graph Guide"
        Umbrella.Dock = DockStyle.Fill
        Me.Controls.Add(Umbrella)
    End Sub

    ''' <summary>The direction bubble of a guide step; made the first time it is asked for.</summary>
    Friend ReadOnly Property DirectionBubbles(ByVal Index As Integer) As GuideDirectionBubble
        Get
            Dim b As GuideDirectionBubble = Nothing
            If Not Bubbles.TryGetValue(Index, b) OrElse b.IsDisposed Then
                b = New GuideDirectionBubble
                Bubbles(Index) = b
            End If
            Return b
        End Get
    End Property

    ''' <summary>
    ''' Shows the window with its top right corner at the guide button (screen point Anchor).
    ''' </summary>
    Friend Sub ShowAndAnimate(ByVal Anchor As Point)
        LastAnchor = Anchor
        PlaceAt(Anchor)
        If Not Me.Visible Then Me.Show(FORMMDI)
        Me.BringToFront()
    End Sub

    ''' <summary>Hides the window and every direction bubble.</summary>
    Friend Sub HideAndAnimate()
        HideBubbles()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Moves the window back beside the active graph's guide button, as after the graph window
    ''' was moved or resized.
    ''' </summary>
    Friend Sub MoveForm()
        If FORMGraph IsNot Nothing AndAlso FORMGraph.tsb_GraphGuide.IsHandleCreated Then
            LastAnchor = FORMGraph.tsb_GraphGuide.PointToScreen(New Point(0, 0))
        End If
        PlaceAt(LastAnchor)
    End Sub

    ''' <summary>
    ''' Closes the guide from outside the graph (another window became active): the window and
    ''' bubbles are hidden and the graph's guide button is released.
    ''' </summary>
    Friend Sub DeactivateGuide()
        DeActivating = True
        Try
            HideAndAnimate()
            If FORMGraph IsNot Nothing Then FORMGraph.tb_gr_GraphGuide.Pressed = False
        Finally
            DeActivating = False
        End Try
    End Sub

    Private Sub PlaceAt(ByVal Anchor As Point)
        Dim x As Integer = Anchor.X - Me.Width
        Dim y As Integer = Anchor.Y
        Dim area As Rectangle = Screen.FromPoint(Anchor).WorkingArea
        If x < area.Left Then x = area.Left
        If y + Me.Height > area.Bottom Then y = area.Bottom - Me.Height
        Me.Location = New Point(x, y)
    End Sub

    ''' <summary>Hides the direction bubbles, leaving the guide window open.</summary>
    Friend Sub HideTooltips()
        HideBubbles()
    End Sub

    Private Sub HideBubbles()
        For Each b As GuideDirectionBubble In Bubbles.Values
            If Not b.IsDisposed AndAlso b.Visible Then b.Hide()
        Next
    End Sub

    Private Sub GuideFormGraph_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the user only hides the guide, so the graph can show it again.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            DeactivateGuide()
        End If
    End Sub

End Class
