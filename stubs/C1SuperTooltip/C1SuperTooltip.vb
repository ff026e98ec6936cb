' Stand-in for ComponentOne C1SuperTooltip: an owner-drawn WinForms ToolTip that shows the HTML text as plain text.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace C1.Win.C1SuperTooltip

    Public Enum BackgroundGradient
        None = 0
        Gold = 1
        Silver = 2
    End Enum

    Public Enum BackgroundImageLayout
        None = 0
        Tile = 1
        Center = 2
        Stretch = 3
        Zoom = 4
    End Enum

    Public Class PopupEventArgs
        Inherits EventArgs
        Public ReadOnly Control As Control
        ' Where the tip appears, in screen coordinates; a handler may move it.
        Public Location As Point
        Public Cancel As Boolean

        Public Sub New(ByVal control As Control, ByVal location As Point)
            Me.Control = control
            Me.Location = location
        End Sub
    End Class

    Public Class C1SuperTooltip
        Inherits Component

        Private ReadOnly _tip As New ToolTip
        Private _shownOn As Control
        Private _shownText As String

        Public Property BackColor As Color = SystemColors.Info
        Public Property ForeColor As Color = SystemColors.InfoText
        Public Property Font As Font = Control.DefaultFont
        ''' <summary>
        ''' BackgroundGradient, BackgroundImageLayout and RoundedCorners are only stored here:
        ''' OnTipDraw always fills a flat BackColor rectangle with a square border, while the C1
        ''' component paints the gradient, background image and rounded corners these properties
        ''' name.
        ''' </summary>
        Public Property BackgroundGradient As BackgroundGradient
        Public Property BackgroundImageLayout As BackgroundImageLayout
        Public Property RoundedCorners As Boolean
        Public Property MaximumWidth As Integer = 500

        Public Event Popup As EventHandler(Of PopupEventArgs)

        Public Sub New()
            _tip.OwnerDraw = True
            AddHandler _tip.Popup, AddressOf OnTipPopup
            AddHandler _tip.Draw, AddressOf OnTipDraw
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Active As Boolean
            Get
                Return _tip.Active
            End Get
            Set(ByVal value As Boolean)
                _tip.Active = value
            End Set
        End Property

        Public Sub SetToolTip(ByVal control As Control, ByVal text As String)
            _tip.SetToolTip(control, PlainText(text))
        End Sub

        Public Sub Show(ByVal text As String, ByVal control As Control, ByVal location As Point, ByVal duration As Integer)
            ShowAt(text, control, location, duration)
        End Sub

        Public Sub Show(ByVal text As String, ByVal control As Control, ByVal location As Point)
            ShowAt(text, control, location, 0)
        End Sub

        Public Sub Show(ByVal text As String, ByVal control As Control, ByVal x As Integer, ByVal y As Integer)
            ShowAt(text, control, New Point(x, y), 0)
        End Sub

        Public Sub Show(ByVal text As String, ByVal control As Control, ByVal duration As Integer)
            ShowAt(text, control, control.PointToClient(Cursor.Position), duration)
        End Sub

        Public Sub Show(ByVal text As String, ByVal control As Control)
            ShowAt(text, control, control.PointToClient(Cursor.Position), 0)
        End Sub

        ' A tooltip under a tool strip item, shown on the strip that holds it.
        Public Sub Show(ByVal text As String, ByVal item As ToolStripItem, ByVal duration As Integer)
            If item.Owner Is Nothing Then Exit Sub
            ShowAt(text, item.Owner, New Point(item.Bounds.Left, item.Bounds.Bottom), duration)
        End Sub

        Private Sub ShowAt(ByVal text As String, ByVal control As Control, ByVal location As Point, ByVal duration As Integer)
            If control Is Nothing Then Return
            Dim e As New PopupEventArgs(control, control.PointToScreen(location))
            RaiseEvent Popup(Me, e)
            If e.Cancel Then Return
            Dim pt As Point = control.PointToClient(e.Location)
            If _shownOn IsNot Nothing AndAlso _shownOn IsNot control Then _tip.Hide(_shownOn)
            _shownOn = control
            _shownText = PlainText(text)
            If duration > 0 Then
                _tip.Show(PlainText(text), control, pt, duration)
            Else
                _tip.Show(PlainText(text), control, pt)
            End If
        End Sub

        Public Sub Hide()
            If _shownOn IsNot Nothing Then _tip.Hide(_shownOn)
            _shownOn = Nothing
            _shownText = Nothing
        End Sub

        Public Sub Hide(ByVal control As Control)
            If control IsNot Nothing Then _tip.Hide(control)
            If control Is _shownOn Then _shownOn = Nothing : _shownText = Nothing
        End Sub

        ' HTML as plain text: rows and breaks become lines, cells tabs, tags go, entities are decoded.
        Friend Shared Function PlainText(ByVal html As String) As String
            If String.IsNullOrEmpty(html) OrElse html.IndexOf("<"c) < 0 Then Return If(html, "")
            Dim s As String = Regex.Replace(html, "\r?\n", " ")
            s = Regex.Replace(s, "<\s*(br|/tr|/p|/div|/h\d|/li)\b[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "</\s*t[dh]\s*>", vbTab, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]*>", "")
            s = Net.WebUtility.HtmlDecode(s)
            Return Regex.Replace(s, "[ \t]*\r\n", vbCrLf).Trim()
        End Function

        Private Sub OnTipPopup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs)
            Dim text As String = If(e.AssociatedControl Is _shownOn AndAlso _shownText IsNot Nothing, _shownText, _tip.GetToolTip(e.AssociatedControl))
            Dim sz As Size = TextRenderer.MeasureText(If(text, ""), Font, New Size(MaximumWidth, 0), TextFormatFlags.WordBreak Or TextFormatFlags.ExpandTabs)
            e.ToolTipSize = New Size(sz.Width + 8, sz.Height + 6)
        End Sub

        Private Sub OnTipDraw(ByVal sender As Object, ByVal e As DrawToolTipEventArgs)
            Using b As New SolidBrush(BackColor)
                e.Graphics.FillRectangle(b, e.Bounds)
            End Using
            ControlPaint.DrawBorder(e.Graphics, e.Bounds, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            Dim r As Rectangle = Rectangle.Inflate(e.Bounds, -4, -3)
            TextRenderer.DrawText(e.Graphics, e.ToolTipText, Font, r, ForeColor, TextFormatFlags.WordBreak Or TextFormatFlags.ExpandTabs)
        End Sub
    End Class

End Namespace
